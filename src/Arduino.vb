''' <summary>
''' Emulates the controller side of a disk interface that talks to the emulated machine through a
''' one-byte mailbox in each direction. Disc2_data_write with Disc2_data_w_ready carries bytes out,
''' and Disc2_data_read with Disc2_data_r_ready carries bytes in. OneCycle is a state machine that
''' advances at most one small step per call, so the host must call it repeatedly. It waits for a
''' sync byte, sends the microcode from MemROM, prints a banner, then loops: read and echo a command
''' line, parse it with Analyse_Commande, and run it through Execute_Commande. Every command handler
''' and low-level helper is itself a resumable step machine that returns True only on the call where
''' it completes. Their step counters (PAS, Pas_Fonction, PAS_SP, PAS_SP_N1) are module or Static
''' state, so only one helper chain may be in progress at a time.
''' </summary>
Public Module Arduino
    ''' <summary>
    ''' Set by the other side when Disc2_data_read holds a new byte; readers here clear it once they
    ''' have taken the byte.
    ''' </summary>
    Public Disc2_data_r_ready As Boolean
    Public Disc2_data_read As Byte
    ''' <summary>
    ''' True while Disc2_data_write holds a byte not yet consumed; every sender here waits for it to
    ''' go False before posting the next byte.
    ''' </summary>
    Public Disc2_data_w_ready As Boolean
    Public Disc2_data_write As Byte
    ''' <summary>
    ''' Declared with upper bound 4096, so it holds 4097 bytes; OneCycle sends only the first
    ''' MainForm.Taille_Microcode of them.
    ''' </summary>
    Public MemROM() As Byte = New Byte(4096) {}
    ''' <summary>
    ''' Main state of OneCycle: 0-3 sync and microcode transfer, 4-7 banner and prompt, 8-9 key
    ''' input and echo, 100 command execution.
    ''' </summary>
    Dim PAS As Integer
    ''' <summary>
    ''' Index of the next MemROM byte during the microcode transfer.
    ''' </summary>
    Dim Index_Envoi As Integer = 0
    Dim Carac As Byte       ' caractère envoyer par Hector
    Dim Commande As String  ' Ligne de commande
    ''' <summary>
    ''' Byte index shared by whichever command is running (file, block, player or directory entry
    ''' position); each command resets it in its first steps.
    ''' </summary>
    Dim Pointeur As Integer
    ''' <summary>
    ''' Selects the video-memory variant of LOAD, SAVE, POKE and PEEK, which sets the high bit of
    ''' the message byte, for example &amp;H2 becomes &amp;H82. For DIR it turns on filtering by
    ''' name suffix.
    ''' </summary>
    Dim PVideo As Boolean = False
    ''' <summary>
    ''' Command code chosen by Analyse_Commande and dispatched by Execute_Commande; 97-99 are the
    ''' help, syntax-error and unknown-command paths.
    ''' </summary>
    Public Fonction As Integer = 0
    ''' <summary>
    ''' Step of the running command handler; Analyse_Commande sets it to 0 before each command, so
    ''' handlers that finish without resetting it still start cleanly next time.
    ''' </summary>
    Dim Pas_Fonction As Integer = 0
    ''' <summary>
    ''' Words of the command line: index 0 is the command, 1-4 are its parameters. Index 5 is
    ''' cleared but never filled by the parser.
    ''' </summary>
    Dim Param_Fonction(5) As String
    ''' <summary>
    ''' Log text that only grows here: sync, end of microcode and each parsed command are appended
    ''' with CRLF.
    ''' </summary>
    Public Strg_ARD As String
    Dim PAS_SP As Integer = 0      ' Disc2_data_w
    ''' <summary>
    ''' Step counter for Ecrit_Ligne and Ecrit_Octet; since both use it, neither may start while the
    ''' other is mid-way.
    ''' </summary>
    Dim PAS_SP_N1 As Integer = 0   ' Disc2_data_w
    ''' <summary>
    ''' Characters still to send for the line in progress in Ecrit_Ligne.
    ''' </summary>
    Public Index As Integer = 0
    ''' <summary>
    ''' Root folder of the simulated card; every file path is built from it and checked by Dans_SD
    ''' to stay under it.
    ''' </summary>
    Public Directory As String = "SD/"
    ''' <summary>
    ''' Current subfolder relative to Directory, either "" for the root or of the form "/A/B/" with
    ''' a leading and trailing slash, as built by CD and trimmed by CD__.
    ''' </summary>
    Dim Local_Dir As String = ""
    ''' <summary>
    ''' Position 0-3 inside the four-byte groups streamed by VIDEO step 12.
    ''' </summary>
    Public Flag As Byte = 0


    ''' <summary>
    ''' One step of the main machine per call. The microcode transfer goes through the mailbox
    ''' directly rather than through Envoi_Octet, since PAS_SP is not yet in use at that point.
    ''' </summary>
    Sub OneCycle()
        Select Case PAS
            Case 0
                ' Any incoming byte moves on to the check; only &HAA is accepted as the sync.
                If Disc2_data_r_ready Then PAS += 1
            Case 1
                If Disc2_data_read = &HAA Then
                    Disc2_data_r_ready = False
                    PAS += 1
                    Strg_ARD &= "Synchro reçue" & vbCrLf
                    Index_Envoi = 0
                Else
                    ' The sync byte was not &HAA, so the machine goes back to waiting for a byte.
                    PAS = 0
                End If
            Case 2
                ' States 2 and 3 alternate once per byte: post one byte, then wait until the other
                ' side clears w_ready before posting the next.
                Disc2_data_write = MemROM(Index_Envoi)
                Disc2_data_w_ready = True
                PAS += 1
            Case 3
                If Disc2_data_w_ready = False Then
                    Index_Envoi += 1
                    ' For example, with Taille_Microcode = 3, bytes 0, 1 and 2 are sent; after the
                    ' third is consumed the index reaches 3 and the banner starts.
                    If Index_Envoi >= MainForm.Taille_Microcode Then
                        PAS += 1
                        Strg_ARD &= "Microcode send!" & vbCrLf
                        Index_Envoi = 0
                    Else
                        PAS -= 1
                    End If
                End If
            Case 4 ' Saut de ligne
                If Ecrit_Ligne("  ") Then PAS += 1
            Case 5 ' Ecriture de la version
                If Ecrit_Ligne("JJ Cyvelix - veldeto    31/12/2015") Then PAS += 1
            Case 6
                If Ecrit_Ligne("Type 'HELP' for futher assistance") Then PAS += 1
            Case 7
                ' Ecrit_Phrase adds no line end, so the prompt ">" stays on the same line as the
                ' typed command.
                If Ecrit_Phrase(" " & vbCrLf & ">") Then
                    PAS += 1
                    Commande = ""
                End If
            Case 8
                ' Recup_Caractere requests one key and returns True on the call where the key code
                ' arrives.
                If Recup_Caractere(Carac) Then
                    PAS += 1
                    ' A CR is not stored in the command text but still goes to state 9 to be
                    ' echoed and to end the line.
                    If Carac <> &HD Then
                        Commande = Commande & Chr(Carac)     ' rajoute le caractère
                    End If
                    ' The backspace itself was just appended, so removing two characters deletes
                    ' it and the character before it. For example, "AB" plus backspace has length
                    ' 3 and becomes "A".
                    If Carac = 8 Then      ' Back Space
                        If Commande.Length > 2 Then
                            Commande = Microsoft.VisualBasic.Left(Commande, Commande.Length - 2)
                        Else
                            ' When the backspace is the only character (length 1), PAS goes back
                            ' to 8 and nothing is echoed. With exactly one real character before
                            ' it (length 2), the line is emptied and the backspace is still
                            ' echoed.
                            If Commande.Length < 2 Then
                                PAS = 8 ' annule cet effacement car on etait déjà au premier cara
                            End If
                            Commande = "" ' annule la ligne entière
                        End If
                    End If
                End If
            Case 9
                ' Echoes the received key; Ecrit_Caractere needs several calls before it returns
                ' True.
                If Ecrit_Caractere(Carac) Then
                    If Carac = 8 Then Carac = Carac
                    ' A CR is echoed first, then turned into LF and echoed again in state 9, so
                    ' the screen gets CR LF before the command runs.
                    If Carac = 10 Then
                        ' Lancer l'analyse de la commande
                        PAS = 100
                        Analyse_Commande(Commande)
                        Commande = ""
                    Else
                        If Carac = 13 Then
                            Carac = 10
                            PAS = 9
                        Else
                            PAS = 8
                        End If
                    End If
                End If
            ' Execute_Commande is called on every cycle until the handler reports completion; then
            ' the prompt is printed again.
            Case 100
                If Execute_Commande() Then PAS = 7
        End Select
    End Sub

    ''' <summary>
    ''' LOAD/VLOAD: reads Param_Fonction(1) from the card and sends a header, then the file. The
    ''' header is a message byte, the length high and low, and the load address high and low from
    ''' Param_Fonction(2).
    ''' </summary>
    Private Function LOAD() As Boolean    ' load file ADR
        Dim fini As Boolean = False
        Static Adr As Integer
        Static AdrL, AdrH As Byte
        Static LngL, LngH As Byte
        Static Fichier() As Byte
        Select Case Pas_Fonction
            Case 0
                Pas_Fonction += 1
                Pointeur = 0
                ' The address is split into two bytes here; AdrH keeps only the low 8 bits of Adr
                ' >> 8, so the address is expected to be within 0-FFFF.
                Adr = MainForm.Conv_Strg_To_Int(Param_Fonction(2))
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
            Case 1
                If Ecrit_Ligne("File name : " & Param_Fonction(1)) Then
                    Pas_Fonction += 1
                    Try
                        Fichier = FileIO.FileSystem.ReadAllBytes(Chemin_SD(Param_Fonction(1)))
                        ' The file must fit between Adr and the end of the 64 KB space. For
                        ' example, at Adr &H4200 (16896) at most 48640 bytes are accepted.
                        If Fichier.Length > 65536 - Adr Then
                            Pas_Fonction = 99
                        Else
                            LngH = Fichier.Length >> 8
                            LngL = Fichier.Length And &HFF
                        End If
                    Catch
                        Pas_Fonction = 98
                    End Try
                End If
            Case 2
                If Ecrit_Ligne("Adress to load (video): " & Hex(Adr)) Then Pas_Fonction += 1
            Case 3
                Dim mess As Byte
                ' Video variant differs only by the high bit of the message byte.
                If PVideo Then mess = &H82 Else mess = &H2
                If Envoi_Octet(mess) Then Pas_Fonction += 1
            Case 4
                If Envoi_Octet(LngH) Then Pas_Fonction += 1
            Case 5
                If Envoi_Octet(LngL) Then Pas_Fonction += 1
            Case 6
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1
            Case 7
                ' Un fichier vide n'a pas d'octet à envoyer : l'étape 8 est sautée
                If Envoi_Octet(AdrL) Then Pas_Fonction += If(Fichier.Length = 0, 2, 1)
                Adr = 0
            Case 8
                ' One file byte per completed Envoi_Octet; Pointeur counts bytes sent.
                If Envoi_Octet(Fichier(Pointeur)) Then
                    Pointeur += 1
                    If Pointeur >= Fichier.Length Then
                        Pas_Fonction += 1
                    End If
                End If
            ' Completion is reported here without resetting Pas_Fonction; Analyse_Commande resets
            ' it before the next command.
            Case 9
                Pas_Fonction += 1
                fini = True
            ' A read failure, including a path rejected by Chemin_SD, ends up here.
            Case 98
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case 99
                If Ecrit_Ligne("Error file too big!") Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' SAVE/VSAVE: sends a message byte, length high and low, and address high and low. It then
    ''' reads Len bytes back through Lit_Octet and writes them to Param_Fonction(1), replacing any
    ''' existing file.
    ''' </summary>
    Private Function SAVE() As Boolean    ' save file adrh adrl len
        Dim fini As Boolean = False
        Static AdrL, AdrH As Byte
        Static LENL, LENH As Byte
        Static Adr, Len As Integer
        Static Bloc() As Byte
        Select Case Pas_Fonction
            Case 0
                Pas_Fonction += 1
                Pointeur = 0
                Adr = MainForm.Conv_Strg_To_Int(Param_Fonction(2))
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
                ' Len comes from Param_Fonction(3); the length header is sent before the address,
                ' the reverse of the order in LOAD's header.
                Len = MainForm.Conv_Strg_To_Int(Param_Fonction(3))
                LENH = Len >> 8
                LENL = Len And &HFF
                ' Adr + Len must stay at most 65536, so the block ends at FFFF at the latest. The
                ' block below is still sized even when this error path is chosen.
                If Len + Adr > 65536 Then Pas_Fonction = 99
                ReDim Bloc(0 To Len - 1)
            Case 1
                Dim mess As Byte
                ' Video variant differs only by the high bit of the message byte.
                If PVideo Then mess = &H83 Else mess = &H3
                If Envoi_Octet(mess) Then Pas_Fonction += 1
            Case 2
                If Envoi_Octet(LENH) Then Pas_Fonction += 1
            Case 3
                If Envoi_Octet(LENL) Then Pas_Fonction += 1
            Case 4
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1
            Case 5
                ' Une longueur nulle n'a pas d'octet à lire : l'étape 6 est sautée
                If Envoi_Octet(AdrL) Then Pas_Fonction += If(Len = 0, 2, 1)
                Adr = 0
            Case 6
                ' Each incoming byte is stored straight into the next slot of Bloc.
                If Lit_Octet(Bloc(Pointeur)) Then
                    Pointeur += 1
                    If Pointeur >= Len Then
                        Pas_Fonction += 1
                    End If
                End If
            Case 7
                Pas_Fonction += 1
                Try
                    ' WriteAllBytes with append False overwrites an existing file.
                    FileIO.FileSystem.WriteAllBytes(Chemin_SD(Param_Fonction(1)), Bloc, False)
                Catch
                    ' Catch overrides the increment above, so a write failure prints the error
                    ' instead of finishing silently.
                    Pas_Fonction = 98
                End Try
            Case 8
                Pas_Fonction = 0
                fini = True
            Case 98
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case 99
                If Ecrit_Ligne("Memory area too big!") Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Sends a player program to address &amp;H8000 using the same header as LOAD (message 2,
    ''' length, address). It then streams the film file in four-byte groups, pacing each byte on a
    ''' countdown value from the other side. SON picks Player.bin when True, PlayerM.bin otherwise.
    ''' </summary>
    Private Function VIDEO(ByRef SON As Boolean) As Boolean
        Dim fini As Boolean = False
        Static AdrL, AdrH As Byte
        Static lng, lngl As Byte
        Static Bloc() As Byte
        Select Case Pas_Fonction
            Case 0  ' Initialisation 
                Pas_Fonction += 1
                Pointeur = 0
                Dim adr As Integer = &H8000
                AdrH = adr >> 8
                AdrL = adr And &HFF
            Case 1  '  Lecture fichier LOADER 
                Pas_Fonction += 1
                Try
                    ' Player files are read from the working folder, not through Chemin_SD, so
                    ' they are not looked up under Directory.
                    If SON Then Bloc = FileIO.FileSystem.ReadAllBytes("Player.bin") Else Bloc = FileIO.FileSystem.ReadAllBytes("PlayerM.bin")
                    lng = Bloc.Length >> 8
                    lngl = Bloc.Length And &HFF
                Catch
                    Pas_Fonction = 97   ' Le fichier n'existe pas
                End Try
            Case 2  '  Ecriture de la longueur 
                ' Message 2 is the same byte LOAD sends for normal memory, so the player is loaded
                ' like a plain LOAD at &H8000.
                If Envoi_Octet(2) Then Pas_Fonction += 1
            Case 3  '  Ecriture de la longueur 
                If Envoi_Octet(lng) Then Pas_Fonction += 1
            Case 4  '  Ecriture de la longueur 
                If Envoi_Octet(lngl) Then Pas_Fonction += 1
            Case 5  '   Ecriture du High d'adresse 
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1
            Case 6  '   Ecriture du Low d'adresse 
                If Envoi_Octet(AdrL) Then Pas_Fonction += 1
            Case 7 ' Ecriture code player
                ' Sends the player byte by byte; Pointeur counts bytes sent.
                If Envoi_Octet(Bloc(Pointeur)) Then
                    Pointeur += 1
                    If Pointeur >= Bloc.Length Then
                        Pas_Fonction += 1
                    End If
                End If
            Case 8  '  Lecture fichier DATA
                Pas_Fonction += 1
                ' Pointeur is reset so the film is streamed from its first byte.
                Pointeur = 0
            Case 9  '  Lecture fichier DATA
                If Ecrit_Ligne("Film name : " & Param_Fonction(1)) Then
                    Pas_Fonction += 1
                    Try
                        Bloc = FileIO.FileSystem.ReadAllBytes(Chemin_SD(Param_Fonction(1)))
                    Catch
                        Pas_Fonction = 98
                    End Try
                End If
                If Bloc.Length < 1 Then
                    Pas_Fonction = 98
                End If
            Case 10  '  Envoi de la commande &HD
                ' Marks the start of streaming; Flag starts the four-byte group at position 0.
                If Envoi_Octet(&HD) Then
                    Pas_Fonction += 1
                    Flag = 0
                End If
            Case 11 ' Attente
                Pas_Fonction += 1
            Case 12 ' ETAPE 2BIS lecture en continue
                ' In each group, bytes are accepted as Disc2_data_read counts down 4, 3, 2, 1. The
                ' first byte of the whole film goes through Envoi_Octet; later bytes are written
                ' into the mailbox without setting w_ready.
                Select Case Flag
                    Case 0
                        If Pointeur = 0 Then
                            If Envoi_Octet(Bloc(Pointeur)) Then
                                Pointeur += 1
                                Flag = 1
                            End If
                        Else
                            ' &HEE is left in the mailbox until the other side shows 4, which
                            ' starts the next group.
                            Disc2_data_write = &HEE
                            If Disc2_data_w_ready = False And Disc2_data_read = 4 Then
                                Disc2_data_write = Bloc(Pointeur)
                                Pointeur += 1
                                Flag = 1
                            End If
                        End If
                    Case 1
                        If Disc2_data_w_ready = False And Disc2_data_read = 3 Then
                            Disc2_data_write = Bloc(Pointeur)
                            Pointeur += 1
                            Flag += 1
                        End If
                    Case 2
                        If Disc2_data_read = 2 Then
                            Disc2_data_write = Bloc(Pointeur)
                            Pointeur += 1
                            Flag += 1
                        End If
                    Case 3
                        If Disc2_data_read = 1 Then
                            Disc2_data_write = Bloc(Pointeur)
                            Pointeur += 1
                            ' The end of the film is only checked after the fourth byte of a
                            ' group.
                            If Pointeur >= Bloc.Length Then
                                Pas_Fonction += 1
                            End If
                            Flag = 0
                        End If
                End Select
            Case 13 ' Message sortie
                ' Both closing messages go out through Ecrit_Ligne before the command reports
                ' completion.
                If Ecrit_Ligne("Fin de la video!" & vbLf) Then Pas_Fonction += 1
            Case 14 ' fin 
                Dim lingne As String
                lingne = "Ceci est une demonstration, 'presque' a l'identique de la realite MAIS les " & " timing ne sont pas respectes !" & vbCrLf &
                    "Ils dependent de votre PC !" & vbCrLf &
                    "PS : En basse resolution cela ce " & "      termine par un reset..." & vbCrLf
                If Ecrit_Ligne(lingne) Then
                    Pas_Fonction = 0
                    fini = True
                End If

            Case 97   ' fichier player.bin existe?
                If Ecrit_Ligne("File player.bin exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case 98 ' message fichier error
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If

            Case 99
                If Ecrit_Ligne("Error file too big!") Then
                    Pas_Fonction = 0
                    fini = True
                End If

        End Select
        Return fini
    End Function


    ''' <summary>
    ''' Lists the entries of Directory &amp; Local_Dir, one line each. Directories are printed after
    ''' Pen(3) and files after Pen(2), and the pen is set back to 2 at the end.
    ''' </summary>
    Private Function DIR() As Boolean
        Dim fini As Boolean = False
        Static fichier() As String
        Static slash As Boolean
        Select Case Pas_Fonction
            Case 0
                If Ecrit_Ligne("Execution de la commande DIR") Then Pas_Fonction += 1
            Case 1
                Try
                    ' TopDirectoryOnly, so subfolders are listed but not entered.
                    fichier = System.IO.Directory.GetFileSystemEntries(Directory & Local_Dir, "*.*", System.IO.SearchOption.TopDirectoryOnly)
                Catch
                    ReDim fichier(0)
                    ' Préfixé comme les vraies entrées, pour que l'étape 2 n'en garde que "error"
                    fichier(0) = Directory & Local_Dir & "error"
                End Try
                Pas_Fonction += 1
                ' Starts at -1 because step 2 increments before use, making the first entry index
                ' 0.
                Pointeur = -1
            Case 2 ' entrée fichier
                Pointeur += 1
                ' After the last entry, Pas_Fonction is set to 4 and then incremented at the end
                ' of this step, landing on 5 to restore the pen. An empty folder goes straight
                ' there.
                If Pointeur >= fichier.Length Then
                    Pas_Fonction = 4
                Else
                    ' Checked before the name is shortened, while it is still a full path that
                    ' Exists can resolve.
                    slash = System.IO.Directory.Exists(fichier(Pointeur))
                    'effacer le Directory
                    Dim strg As String = Directory & Local_Dir
                    ' Removes the Directory & Local_Dir prefix. For example, "SD/" & "" & "\GAMES"
                    ' keeps "\GAMES", and the leading separator is stripped next.
                    fichier(Pointeur) = Microsoft.VisualBasic.Right(fichier(Pointeur), fichier(Pointeur).Length - strg.Length)
                    ' efface le premier "\"
                    If Microsoft.VisualBasic.Left(fichier(Pointeur), 1) = "\" Or Microsoft.VisualBasic.Left(fichier(Pointeur), 1) = "/" Then fichier(Pointeur) = Microsoft.VisualBasic.Right(fichier(Pointeur), fichier(Pointeur).Length - 1)
                    ' test si c'est un fichier film
                    If PVideo Then
                        ' With the filter on, only names ending in Param_Fonction(1) are shown,
                        ' ignoring case; for example, "DIR VID" keeps "BICHE.VID". Exit Select
                        ' skips the increment, so the next call tries the next entry.
                        If UCase(Microsoft.VisualBasic.Right(fichier(Pointeur), Param_Fonction(1).Length)) <> UCase(Param_Fonction(1)) Then
                            Exit Select
                        End If
                    End If
                    ' remplace les "\" par des "/"
                    fichier(Pointeur) = Replace(fichier(Pointeur), "\", "/")
                End If ' test d'arret
                Pas_Fonction += 1
            Case 3 ' Envoi bleu pour les repertoires
                ' Pen(3) for a directory, Pen(2) for a file, set before each line.
                If slash Then
                    If Pen(3) Then Pas_Fonction += 1
                Else
                    If Pen(2) Then Pas_Fonction += 1
                End If
            Case 4  ' affiche la ligne
                If Ecrit_Ligne(fichier(Pointeur)) Then
                    Pas_Fonction = 2
                    ' When the listing failed, the single entry has become "error" after prefix
                    ' removal, so the loop stops after printing it.
                    If fichier(0) = "error" Then Pas_Fonction = 5
                End If
            Case 5  ' retour à la couleur de départ
                If Pen(2) Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Completes in one call. The new Local_Dir is accepted only if it still resolves under
    ''' Directory; whether the folder exists is not checked.
    ''' </summary>
    Private Function CD() As Boolean

        ' For example, from "" with "GAMES" this gives "/GAMES/", and from "/GAMES/" with "SUB" it
        ' gives "/GAMES/SUB/".
        Dim nouveau As String = If(Local_Dir = "", "/", Local_Dir) & Param_Fonction(1) & "/"
        If Dans_SD(Directory & nouveau) Then Local_Dir = nouveau
        Return True
    End Function

    ''' <summary>
    ''' Goes up one level by cutting Local_Dir after the slash before its trailing one; completes in
    ''' one call.
    ''' </summary>
    Private Function CD__() As Boolean
        Dim i As Integer
        If Local_Dir.Length < 2 Then
            i = -1
        Else
            ' The search starts before the trailing slash. For "/GAMES/SUB/" (length 11) it starts
            ' at index 9 and finds index 6, so Left keeps "/GAMES/".
            i = Local_Dir.LastIndexOf("/", Local_Dir.Length - 2)
        End If
        ' For "/GAMES/" the slash found is at index 0, which is not above 0, so Local_Dir returns
        ' to the root "".
        If i > 0 Then
            Local_Dir = Microsoft.VisualBasic.Left(Local_Dir, i + 1)
        Else
            Local_Dir = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prints the raw bytes of Param_Fonction(1), each sent as a displayed character with no added
    ''' line ends.
    ''' </summary>
    Private Function Type_File() As Boolean
        Dim fini As Boolean = False
        Static Bloc() As Byte
        Select Case Pas_Fonction
            Case 0
                Pas_Fonction += 1
                Pointeur = 0
            Case 1
                If Ecrit_Ligne("Type File name : " & Param_Fonction(1)) Then
                    Pas_Fonction += 1
                    Try
                        Bloc = FileIO.FileSystem.ReadAllBytes(Chemin_SD(Param_Fonction(1)))
                        If Bloc.Length = 0 Then Pas_Fonction += 1 ' fichier vide : rien à afficher
                    Catch
                        Pas_Fonction = 98
                    End Try
                End If
            Case 2
                ' Each byte goes out through Ecrit_Caractere, so control codes in the file reach
                ' the screen as they are.
                If Ecrit_Caractere(Bloc(Pointeur)) Then
                    Pointeur += 1
                    If Pointeur >= Bloc.Length Then
                        Pas_Fonction += 1
                    End If
                End If
            Case 3
                Pas_Fonction += 1
                fini = True
            Case 98
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case 99
                If Ecrit_Ligne("Error file too big!") Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Reached for Fonction 99. It leaves Pas_Fonction at 1, which Analyse_Commande clears before
    ''' the next command.
    ''' </summary>
    Private Function REDO() As Boolean
        Dim fini As Boolean = False
        Select Case Pas_Fonction
            Case 0   'Commande inconue
                If Ecrit_Phrase("Commande inconnue" & vbCrLf) Then Pas_Fonction += 1
            Case 1
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Reached for Fonction 98, set when a known command has the wrong number of parameters.
    ''' </summary>
    Private Function SYNTAXE() As Boolean
        Dim fini As Boolean = False
        Select Case Pas_Fonction
            Case 0   'Erreur de syntaxe
                If Ecrit_Phrase("Syntax Error" & vbCrLf) Then Pas_Fonction += 1
            Case 1
                fini = True
                Pas_Fonction = 0
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Sends message 0 followed by the address high and low bytes taken from Param_Fonction(1).
    ''' </summary>
    Private Function GO() As Boolean
        Dim fini As Boolean = False
        Static AdrH, AdrL As Byte
        Select Case Pas_Fonction
            Case 0
                Dim Adr As Integer = MainForm.Conv_Strg_To_Int(Param_Fonction(1))
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
                Pas_Fonction += 1
            Case 1  'Envoi du Message SET ADR
                If Envoi_Octet(&H0) Then Pas_Fonction += 1
            Case 2
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1 ' Hi
            Case 3
                If Envoi_Octet(AdrL) Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Prints a line, then sends message &amp;HB followed by five more bytes, one per completed
    ''' Envoi_Octet.
    ''' </summary>
    Private Function CODE() As Boolean
        Dim fini As Boolean = False
        Static AdrH, AdrL, Octet As Byte
        Static Donnee As Integer = 0
        Select Case Pas_Fonction
            Case 0
                If Ecrit_Ligne("Execution de la commande CODE") Then Pas_Fonction += 1
            Case 1
                Dim Adr As Integer = MainForm.Conv_Strg_To_Int(Param_Fonction(1))
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
                Octet = MainForm.Conv_Strg_To_Int(Param_Fonction(2))
                Pas_Fonction += 1
            Case 2  'Envoi du Message CODE
                If Envoi_Octet(&HB) Then Pas_Fonction += 1
            Case 3      ' Adr_Haute
                If Envoi_Octet(&H21) Then Pas_Fonction += 1
            Case 4      ' Adr_Basse
                If Envoi_Octet(&H10) Then Pas_Fonction += 1
            Case 5      'NBR
                If Envoi_Octet(&H81) Then Pas_Fonction += 1
            Case 6      'Longueur (1 octet donc 01)
                If Envoi_Octet(&H1) Then Pas_Fonction += 1
            Case 7      'Octet DATA
                If Envoi_Octet(&H44) Then Pas_Fonction += 1
            Case 8
                Pas_Fonction = 0
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Sends the single message byte 1 and finishes on the next call.
    ''' </summary>
    Private Function RESETCMD() As Boolean
        Dim fini As Boolean = False
        Select Case Pas_Fonction
            Case 0
                If Envoi_Octet(&H1) Then Pas_Fonction += 1
            Case 1
                Pas_Fonction = 0
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' POKE/VPOKE: sends message, address high, address low, value; the value is converted to a
    ''' Byte from Param_Fonction(2).
    ''' </summary>
    Private Function Poke() As Boolean    ' poke ADR VAL
        Dim fini As Boolean = False
        Static AdrL, AdrH As Byte
        Static Octet As Byte
        Select Case Pas_Fonction
            Case 0
                If PVideo Then
                    If Ecrit_Ligne("Execution de la commande VPOKE") Then Pas_Fonction += 1
                Else
                    If Ecrit_Ligne("Execution de la commande POKE") Then Pas_Fonction += 1
                End If
            Case 1
                Dim Adr As Integer = MainForm.Conv_Strg_To_Int(Param_Fonction(1))
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
                Octet = MainForm.Conv_Strg_To_Int(Param_Fonction(2))
                Pas_Fonction += 1

            Case 2
                Dim mess As Byte
                ' Video variant differs only by the high bit of the message byte.
                If PVideo Then mess = &H89 Else mess = &H9
                If Envoi_Octet(mess) Then Pas_Fonction += 1
            Case 3
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1
            Case 4
                If Envoi_Octet(AdrL) Then Pas_Fonction += 1
            Case 5
                If Envoi_Octet(Octet) Then Pas_Fonction += 1
            Case 6
                Pas_Fonction = 0
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' PEEK/VPEEK: sends message and address, waits for one byte back through Lit_Octet, and prints
    ''' it in hex.
    ''' </summary>
    Private Function Peek() As Boolean    ' peek ADR
        Dim fini As Boolean = False
        Static AdrL, AdrH, Octet As Byte
        Static Donnee As Integer
        Select Case Pas_Fonction
            Case 0
                If PVideo Then
                    If Ecrit_Ligne("Execution de la commande VPEEK") Then Pas_Fonction += 1
                Else
                    If Ecrit_Ligne("Execution de la commande PEEK") Then Pas_Fonction += 1
                End If
            Case 1
                Donnee = MainForm.Conv_Strg_To_Int(Param_Fonction(1))
                AdrH = Donnee >> 8
                AdrL = Donnee And &HFF
                Pas_Fonction += 1
            Case 2
                Dim mess As Byte
                ' Video variant differs only by the high bit of the message byte.
                If PVideo Then mess = &H8A Else mess = &HA
                If Envoi_Octet(mess) Then Pas_Fonction += 1
            Case 3
                If Envoi_Octet(AdrH) Then Pas_Fonction += 1
            Case 4
                If Envoi_Octet(AdrL) Then Pas_Fonction += 1
            Case 5
                ' Waits across as many calls as needed for the other side to set
                ' Disc2_data_r_ready.
                If Lit_Octet(Octet) Then Pas_Fonction += 1
            Case 6
                If PVideo Then
                    ' Hex gives uppercase digits without leading zeros; for example, address 49152
                    ' and value 63 print " VPEEK(C000) =3F".
                    If Ecrit_Ligne(" VPEEK(" & Hex(Donnee) & ") =" & Hex(Octet)) Then Pas_Fonction += 1
                Else
                    If Ecrit_Ligne(" PEEK(" & Hex(Donnee) & ") =" & Hex(Octet)) Then Pas_Fonction += 1
                End If
            Case 7
                Pas_Fonction = 0
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Prints the help text line by line with pen changes, and pauses at step 23 until a key
    ''' arrives through Recup_Caractere.
    ''' </summary>
    Private Function HELP() As Boolean
        Dim fini As Boolean = False
        Dim Octet As Byte
        Select Case Pas_Fonction
            Case 0
                If Ecrit_Ligne("Available commands are:") Then Pas_Fonction += 1
            Case 1
                If Pen(3) Then Pas_Fonction += 1 'blue
            Case 2
                If Ecrit_Ligne("POKE ADR VAL  : write VAL at ADR") Then Pas_Fonction += 1
            Case 3
                If Ecrit_Ligne("VPOKE ADR VAL : write video page") Then Pas_Fonction += 1
            Case 4
                If Ecrit_Ligne("PEEK ADR      : Read memory") Then Pas_Fonction += 1
            Case 5
                If Ecrit_Ligne("VPEEK ADR     : Read video memory") Then Pas_Fonction += 1
            Case 6
                If Ecrit_Ligne("LOAD file AD  : load file>memory") Then Pas_Fonction += 1
            Case 7
                If Ecrit_Ligne("VLOAD file ADR: file>video memory") Then Pas_Fonction += 1
            Case 8
                If Ecrit_Ligne("SAVE file Adr Len : save memory>file") Then Pas_Fonction += 1
            Case 9
                If Ecrit_Ligne("VSAVE file ADR Len: >video memory") Then Pas_Fonction += 1
            Case 10
                If Ecrit_Ligne("TYPE file     : Display file") Then Pas_Fonction += 1
            Case 11
                If Ecrit_Ligne("DIR           : List current directory") Then Pas_Fonction += 1
            Case 12
                If Ecrit_Ligne("CD nnnn       : enter in directory") Then Pas_Fonction += 1
            Case 13
                If Ecrit_Ligne("CD..          : up directory") Then Pas_Fonction += 1
            Case 14
                If Ecrit_Ligne("DEL           : delete file") Then Pas_Fonction += 1
            Case 15
                If Ecrit_Ligne("GO  ADR       : Launch at ADR") Then Pas_Fonction += 1
            Case 16
                If Ecrit_Ligne("CLS           : Clear The Screen") Then Pas_Fonction += 1
            Case 17
                If Ecrit_Ligne("RESET         : RESET Hector") Then Pas_Fonction += 1
            Case 18
                If Ecrit_Ligne("HELP          : Here we are!") Then Pas_Fonction += 1
            Case 19
                If Ecrit_Ligne(" All data in hexa!") Then Pas_Fonction += 1
            Case 20
                If Pen(1) Then Pas_Fonction += 1
            Case 21
                If Ecrit_Ligne("Example" & vbCrLf & "LOAD B3X 4200 adress are always 4200") Then Pas_Fonction += 1
            Case 22
                If Ecrit_Phrase("Press any key...") Then
                    Pas_Fonction += 1
                End If
            Case 23
                ' The key code is read only to resume; Octet is discarded.
                If Recup_Caractere(Octet) Then       ' Attend un caractère
                    Pas_Fonction += 1
                End If
            Case 24
                If Pen(3) Then Pas_Fonction += 1
            Case 25
                If Ecrit_Ligne(vbCrLf & "VIDEO  xxx.vid : " & vbCrLf & "    play video file with sound") Then Pas_Fonction += 1
            Case 26
                If Ecrit_Ligne(vbCrLf & "VIDEOM xxx.vid : " & vbCrLf & "     play video file without sound") Then Pas_Fonction += 1
            Case 27
                If Pen(1) Then Pas_Fonction += 1
            Case 28
                If Ecrit_Ligne(" ->Example") Then Pas_Fonction += 1
            Case 29
                If Ecrit_Ligne("VIDEO BICHE.VID ") Then Pas_Fonction += 1
            Case 30
                If Pen(3) Then Pas_Fonction += 1
            Case 31
                If Ecrit_Ligne("play xxx.snd : play sound file") Then Pas_Fonction += 1
            Case 32
                If Pen(1) Then Pas_Fonction += 1
            Case 33
                If Ecrit_Ligne(" ->Example") Then Pas_Fonction += 1
            Case 34
                If Ecrit_Ligne("PLAY LEJ.SND ") Then Pas_Fonction += 1
            Case 35
                If Pen(2) Then Pas_Fonction += 1
            Case 36
                If Ecrit_Ligne(vbCrLf & "Have FUN !!! " & vbCrLf & "VeldeTo") Then
                    fini = True
                    Pas_Fonction = 0
                End If
            Case Else
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Sends message &amp;H4, whose step comment says it clears the screen; completion is reported
    ''' as soon as the byte is posted.
    ''' </summary>
    Private Function CLS() As Boolean
        Dim fini As Boolean = False
        Select Case Pas_Fonction
            Case 0  'Envoi du Message &H4 (efface l'écran)
                If Envoi_Octet(&H4) Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case Else
                Pas_Fonction = 0
                fini = True
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Sends message &amp;HF twice, then streams the file with a handshake that alternates &amp;H54
    ''' and &amp;H44. It measures the elapsed time and prints the byte rate.
    ''' </summary>
    Private Function Play() As Boolean
        Dim fini As Boolean = False
        Static Compteur As ULong = 0
        Static l As ULong = 0
        Static Fichier() As Byte
        Static t1, t2 As DateTime
        Static Message As Byte = 255
        Static v As String
        Select Case Pas_Fonction
            Case 0
                If Ecrit_Ligne("Execution de la commande PLAY : " & vbCrLf & "File name : " & Param_Fonction(1)) Then
                    Pointeur = 0
                    Pas_Fonction += 1
                    Try
                        Fichier = FileIO.FileSystem.ReadAllBytes(Chemin_SD(Param_Fonction(1)))
                        l = Fichier.Length
                        ' Files shorter than 6 bytes are refused through the error step 99.
                        If l < 6 Then Pas_Fonction = 99
                    Catch
                        Pas_Fonction = 98
                    End Try
                End If
            Case 1  ' CHARGEMENT
                ' t1 is set here and set again after the second &HF, so timing covers only the
                ' streaming.
                If Envoi_Octet(&HF) Then
                    Pas_Fonction += 1
                    t1 = Now
                End If
            Case 2  ' PLAY
                If Envoi_Octet(&HF) Then
                    Pointeur = 0
                    Pas_Fonction += 1
                    t1 = Now
                    Message = &H54  ' M="T"
                End If
            Case 3  ' DEBUT DU HAND-SHAKING et envoi des données
                ' The current token sits in the mailbox until the other side answers with the
                ' other token, which lets it tell new bytes from repeats.
                Disc2_data_write = Message
                Dim DEF As Byte
                If Message = &H54 Then DEF = &H44 Else DEF = &H54
                ' The answer must equal the opposite token and the mailbox must have been
                ' consumed; then one file byte replaces the token.
                If Disc2_data_w_ready = False And Disc2_data_read = DEF Then
                    Message = DEF
                    Disc2_data_write = Fichier(Pointeur)
                    Pointeur += 1
                    ' A file byte with bit 0 set ends the stream, so the file's last byte is
                    ' expected to be odd.
                    If (Disc2_data_write And 1) = 1 Then
                        Pas_Fonction += 1
                    End If
                End If
            Case 4  ' calcul des temps
                t2 = Now
                ' Ticks are 100 ns units, so l × 10,000,000 / Ticks is bytes per second. For
                ' example, 59169 bytes in exactly one second (10,000,000 ticks) gives Freq =
                ' 59169.
                Dim t As TimeSpan = t2 - t1
                If t.Ticks > 0 Then
                    ' l is the whole file length, not the count of bytes actually sent before the
                    ' stop byte.
                    v = "Temps mis :" & t.ToString & "  soit : " & l.ToString & vbCrLf & " Freq =" & Int(l * 10000000 / t.Ticks)
                    v &= vbCrLf & "Sur Hector reel Freq = 59169 hz"
                Else
                    v = "???"
                End If
                Pas_Fonction += 1
            Case 5
                If Ecrit_Ligne(v) Then
                    Pointeur = 0
                    Pas_Fonction += 1
                End If
            Case 6
                Pas_Fonction = 0
                Compteur = 0
                fini = True
            Case 98
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
            Case 99
                If Ecrit_Ligne("Error file too big!") Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function


    ''' <summary>
    ''' Returns False on every call; no Fonction code in Execute_Commande dispatches to it.
    ''' </summary>
    Private Function Batch() As Boolean
        Dim fini As Boolean = False
        Return fini
    End Function

    ''' <summary>
    ''' Deletes Param_Fonction(1) under the current folder in one step; a missing file or a rejected
    ''' path prints "File exist?".
    ''' </summary>
    Private Function DEL() As Boolean
        Dim fini As Boolean = False
        Select Case Pas_Fonction
            Case 0
                Try
                    ' The increment comes after the delete, so any exception leaves it undone and
                    ' the Catch picks the error step.
                    FileIO.FileSystem.DeleteFile(Chemin_SD(Param_Fonction(1)))
                    Pas_Fonction += 1
                Catch
                    Pas_Fonction = 98
                End Try
            Case 1
                fini = True
            Case 98
                If Ecrit_Ligne("File exist?") Then
                    Pas_Fonction = 0
                    fini = True
                End If
        End Select
        Return fini
    End Function

    ''' <summary>
    ''' Tests whether a path resolves inside Directory, after "..", "." and mixed separators are
    ''' normalised by GetFullPath.
    ''' </summary>
    Private Function Dans_SD(ByVal Chemin As String) As Boolean
        Try
            ' Trailing separators are trimmed and exactly one is added. Thus "SD" and "SD/"
            ' compare the same, and a sibling such as "SDX" cannot pass as a prefix of "SD\".
            Dim base As String = System.IO.Path.GetFullPath(If(Directory = "", ".", Directory)).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
            Dim complet As String = System.IO.Path.GetFullPath(If(Chemin = "", ".", Chemin)).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
            ' The prefix test ignores case; any path that GetFullPath cannot handle is treated as
            ' outside.
            Return complet.StartsWith(base, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds Directory &amp; Local_Dir &amp; "/" &amp; Nom, for example "SD/" &amp; "/GAMES/"
    ''' &amp; "/" &amp; "B3X". A path that leaves the SD root throws IOException, which every
    ''' caller's Catch reports like a missing file.
    ''' </summary>
    Private Function Chemin_SD(ByVal Nom As String) As String
        Dim chemin As String = Directory & Local_Dir & "/" & Nom
        If Not Dans_SD(chemin) Then Throw New System.IO.IOException()
        Return chemin
    End Function

    ''' <summary>
    ''' Dispatches the current Fonction to its handler. OneCycle calls it once per cycle in state
    ''' 100 until it returns True.
    ''' </summary>
    Function Execute_Commande() As Boolean
        ' Passed to VIDEO as SON: VIDEO uses Player.bin, VIDEOM uses PlayerM.bin.
        Const demo As Boolean = True
        Const norm As Boolean = False
        Dim FIN As Boolean = False     ' Tant que cette fonction retourne FALSE le message est renvoyer
        Select Case Fonction
            Case 1         'DISK2
                FIN = DIR()
            Case 2
                FIN = LOAD()
            Case 3
                FIN = GO()
            Case 4
                FIN = CODE()
            Case 5
                FIN = Poke()
            Case 6
                FIN = CLS()
            Case 7
                FIN = RESETCMD()
            Case 8
                FIN = Peek()
            Case 9
                FIN = SAVE()
            Case 10
                FIN = Play()
            Case 11
                FIN = DEL()
            Case 20
                FIN = VIDEO(demo)
            Case 21
                FIN = VIDEO(norm)
            Case 23
                FIN = CD()
            Case 24
                FIN = CD__()
            Case 30
                FIN = Type_File()
            Case 97
                FIN = HELP()
            Case 98
                FIN = SYNTAXE()
            Case 99
                FIN = REDO()
            ' An unlisted code finishes at once, so the prompt returns without output.
            Case Else
                FIN = True
        End Select
        Return FIN
    End Function


    ''' <summary>
    ''' Splits the line on spaces into Param_Fonction, then picks Fonction and PVideo from the first
    ''' word and the parameter count j.
    ''' </summary>
    Sub Analyse_Commande(ByRef Ligne As String)
        'Exemple code &HC000 &HFF
        '               1    2     3
        Dim trouver As Boolean = False
        Dim Cara As String
        Dim i As Integer
        Dim j As Integer = 0
        Dim espace As Boolean = False
        Strg_ARD &= "Commande : " & Ligne & vbCrLf
        ' Every command handler starts from step 0.
        Pas_Fonction = 0
        Param_Fonction(0) = ""
        Param_Fonction(1) = ""
        Param_Fonction(2) = ""
        Param_Fonction(3) = ""
        Param_Fonction(4) = ""
        Param_Fonction(5) = ""
        ' Mid is 1-based, hence the loop from 1 to Length.
        For i = 1 To Ligne.Length
            Cara = Microsoft.VisualBasic.Strings.Mid(Ligne, i, 1)
            ' j grows only on a space that follows a non-space, so leading and repeated spaces are
            ' ignored. A trailing space still counts, so "GO 4200 " ends with j = 2.
            If Cara = " " And espace = True Then
                j += 1
                ' Words after the fifth are appended to Param_Fonction(4) with no separator.
                If j > 4 Then j = 4
                espace = False
            End If
            If Cara <> " " Then Param_Fonction(j) &= Cara : espace = True
        Next
        If UCase(Param_Fonction(0)) = "DIR" Then
            Fonction = 1
            trouver = True
            ' With exactly one parameter of 1 to 3 characters, DIR filters by that suffix; a
            ' longer parameter lists everything unfiltered.
            If j = 1 And Param_Fonction(1).Length < 4 And Param_Fonction(1).Length > 0 Then PVideo = True Else PVideo = False
            If j > 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "LOAD" Then
            Fonction = 2
            PVideo = False
            trouver = True
            If j <> 2 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "VLOAD" Then
            Fonction = 2
            trouver = True
            PVideo = True
            If j <> 2 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "GO" Then
            Fonction = 3
            If j <> 1 Then Fonction = 98
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "CODE" Then
            Fonction = 4
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "POKE" Then
            Fonction = 5
            PVideo = False
            If j <> 2 Then Fonction = 98
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "VPOKE" Then
            Fonction = 5
            PVideo = True
            If j <> 2 Then Fonction = 98
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "CLS" Then
            Fonction = 6
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "RESET" Then
            Fonction = 7
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "PEEK" Then
            Fonction = 8
            PVideo = False
            If j <> 1 Then Fonction = 98
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "VPEEK" Then
            Fonction = 8
            PVideo = True
            If j <> 1 Then Fonction = 98
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "SAVE" Then
            Fonction = 9
            PVideo = False
            trouver = True
            If j <> 3 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "VSAVE" Then
            Fonction = 9
            PVideo = True
            trouver = True
            If j <> 3 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "PLAY" Then
            Fonction = 10
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "DEL" Then
            Fonction = 11
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "HELP" Then
            Fonction = 97
            trouver = True
        End If
        If UCase(Param_Fonction(0)) = "VIDEO" Then
            Fonction = 20
            PVideo = False
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "VIDEOM" Then
            Fonction = 21
            PVideo = False
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "CD" Then
            Fonction = 23
            PVideo = False
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "CD.." Then
            Fonction = 24
            PVideo = False
            trouver = True
            If j <> 0 Then Fonction = 98
        End If
        If UCase(Param_Fonction(0)) = "TYPE" Then
            Fonction = 30
            PVideo = False
            trouver = True
            If j <> 1 Then Fonction = 98
        End If
        ' Applied last, so more than three parameters reports an unknown command even for a known
        ' word. For example, "SAVE F 1 2 3" gives j = 4 and Fonction 99.
        If trouver = False Or j > 3 Then Fonction = 99
    End Sub

    ''' <summary>
    ''' Returns every step counter to its start and empties the mailbox, so the next OneCycle calls
    ''' wait for the sync byte again.
    ''' </summary>
    Sub Reset()
        PAS = 0
        PAS_SP = 0
        PAS_SP_N1 = 0
        Pas_Fonction = 0
        Fonction = 0
        Index = 0
        Dim d As Byte = 0
        Dim raz As Boolean = True
        ' Recup_Caractere, Ecrit_Phrase and Pen keep their counters in local Statics, reachable
        ' only through their reset argument.
        Recup_Caractere(d, raz)
        Ecrit_Phrase("", raz)
        Pen(0, raz)
        ' Clearing the module PAS_SP above also restarts Ecrit_Caractere, Envoi_Octet and
        ' Lit_Octet, which have no reset argument.
        Pointeur = 0
        Disc2_data_w_ready = False
        Disc2_data_r_ready = False
        Disc2_data_write = 0
        Disc2_data_read = 0
    End Sub
#Region "Appels fonction unitaire"

    ''' <summary>
    ''' Asks for a key by posting &amp;H5, then waits for the reply byte; returns True only on the
    ''' call that delivers it into Octet.
    ''' </summary>
    Private Function Recup_Caractere(ByRef Octet As Byte, Optional ByRef Reset As Boolean = False) As Boolean  ' Retourne TRUE quand le caractére est recu
        ' This Static shadows the module PAS_SP, so key requests keep their own step apart from
        ' the byte helpers.
        Static PAS_SP As Integer = 0
        Dim TRAITEMENT As Boolean = False
        ' The reset call returns True without touching Octet or the mailbox.
        If Reset Then PAS_SP = 0 : Return True
        Recup_Caractere = False
        Select Case PAS_SP
            Case 0  ' attente libération canal
                If Not Disc2_data_w_ready Then PAS_SP += 1
            Case 1  'Envoi du Message KEY
                Disc2_data_write = &H5
                Disc2_data_w_ready = True
                PAS_SP += 1
            Case 2  'attente reception touche pressée
                ' Any byte that arrives while waiting is taken as the key.
                If Disc2_data_r_ready Then  ' attendre la valeur de la touche pressée
                    Octet = Disc2_data_read
                    Disc2_data_r_ready = False
                    TRAITEMENT = True
                    PAS_SP = 0
                End If
        End Select
        Recup_Caractere = TRAITEMENT
    End Function

#End Region

#Region "Appels unitaire faible Level"

    ''' <summary>
    ''' Sends each character of Phrase through Ecrit_Caractere with no line end added. The caller
    ''' must pass the same text on every call until it returns True.
    ''' </summary>
    Private Function Ecrit_Phrase(ByRef Phrase As String, Optional ByRef Reset As Boolean = False) As Boolean    ' Renvoie true quand l'ecriture est terminée
        ' Static, shadowing the module PAS_SP; the characters themselves still go through the
        ' module PAS_SP inside Ecrit_Caractere.
        Static PAS_SP As Integer = 0
        Static n As Integer = 0
        Dim TRAITEMENT As Boolean = False
        If Reset Then PAS_SP = 0 : Return True
        Ecrit_Phrase = False
        Select Case PAS_SP
            Case 0
                ' n is the number of characters still to send, captured on the first call.
                n = Phrase.Length
                PAS_SP += 1
            Case 1  ' ecriture de la Phrase
                ' Position Length - n + 1 walks forward through the text. For "ab", n = 2 picks
                ' position 1 ("a"), then n = 1 picks position 2 ("b").
                If Ecrit_Caractere(Asc(Mid(Phrase, Phrase.Length - n + 1, 1))) Then PAS_SP += 1 'Ecrit le caractere et arret si la ligne est complete
            Case 2
                n -= 1
                ' After the last character, the step returns to 0 so the next phrase starts fresh.
                If n > 0 Then
                    PAS_SP = 1
                Else
                    PAS_SP = 0
                    TRAITEMENT = True
                End If
        End Select
        Ecrit_Phrase = TRAITEMENT
    End Function

    ''' <summary>
    ''' Sends message &amp;H9, the address high and low bytes and Value, using PAS_SP_N1 for its
    ''' steps.
    ''' </summary>
    Private Function Ecrit_Octet(ByRef Adr As Integer, ByRef Value As Byte) As Boolean
        Static AdrL As Byte
        Static AdrH As Byte
        Dim TRAITEMENT As Boolean = False
        ' Shares PAS_SP_N1 with Ecrit_Ligne, so it must not run while a line is half written.
        Select Case PAS_SP_N1
            Case 0
                AdrH = Adr >> 8
                AdrL = Adr And &HFF
                PAS_SP_N1 += 1
            Case 1  'Envoi du Message &H9
                If Envoi_Octet(&H9) Then PAS_SP_N1 += 1
            Case 2  'Envoi de AdrH puis AdrL puis la valeur
                If Envoi_Octet(AdrH) Then PAS_SP_N1 += 1
            Case 3
                If Envoi_Octet(AdrL) Then PAS_SP_N1 += 1
            Case 4
                If Envoi_Octet(Value) Then PAS_SP_N1 += 1
            Case 5
                PAS_SP_N1 = 0
                TRAITEMENT = True
        End Select
        Return TRAITEMENT
    End Function

    ''' <summary>
    ''' Like Ecrit_Phrase, but kept in the module fields PAS_SP_N1 and Index, and it ends the text
    ''' with CR then LF. Since the step only returns to 0 at the very end, the same text must be
    ''' passed until True is returned.
    ''' </summary>
    Private Function Ecrit_Ligne(ByRef Phrase As String) As Boolean    ' Renvoie true quand l'ecriture est terminée
        Dim TRAITEMENT As Boolean = False
        ' Steps: 0 take the length, 1-2 send each character, 3 CR, 4 LF.
        Select Case PAS_SP_N1
            Case 0
                Index = Phrase.Length
                PAS_SP_N1 += 1
            Case 1  ' ecriture de la Phrase
                ' Same forward walk as Ecrit_Phrase: Index counts down, so position Length - Index
                ' + 1 moves from the first character to the last.
                If Ecrit_Caractere(Asc(Mid(Phrase, Phrase.Length - Index + 1, 1))) Then PAS_SP_N1 += 1 'Ecrit le caractere et arret si la ligne est complete
            Case 2
                Index -= 1
                If Index > 0 Then
                    PAS_SP_N1 = 1
                Else
                    PAS_SP_N1 += 1
                End If
            ' CR and LF are sent as separate displayed characters after the text.
            Case 3
                If Ecrit_Caractere(13) Then PAS_SP_N1 += 1
            Case 4
                If Ecrit_Caractere(10) Then
                    PAS_SP_N1 = 0
                    TRAITEMENT = True
                End If
        End Select
        Return TRAITEMENT
    End Function

    ''' <summary>
    ''' Sends one displayed character as two mailbox bytes, &amp;H6 then the code, each posted only
    ''' once the mailbox is free. It returns True as soon as the code is posted, not when it is
    ''' consumed.
    ''' </summary>
    Private Function Ecrit_Caractere(ByVal Code_Ascii As Byte) As Boolean
        Dim TRAITEMENT As Boolean = False
        ' Uses the module PAS_SP, the same counter as Envoi_Octet and Lit_Octet, so these three
        ' must not be interleaved.
        Select Case PAS_SP
            Case 0
                If Disc2_data_w_ready = False Then PAS_SP += 1 Else Ecrit_Caractere = False
            Case 1  'Envoi du Message d'affichage
                Disc2_data_write = &H6
                Disc2_data_w_ready = True
                PAS_SP += 1
            Case 2
                If Disc2_data_w_ready = False Then PAS_SP += 1 Else Ecrit_Caractere = False
            Case 3
                ' The next sender's wait on w_ready makes sure this byte is consumed before
                ' anything else is posted.
                Disc2_data_write = Code_Ascii
                Disc2_data_w_ready = True
                PAS_SP = 0
                TRAITEMENT = True
        End Select
        Return TRAITEMENT
    End Function

    ''' <summary>
    ''' Sets the drawing colour by posting &amp;HB then Color, with the same four-step pacing as
    ''' Ecrit_Caractere but its own Static step counter.
    ''' </summary>
    Private Function Pen(ByVal Color As Byte, Optional ByRef Reset As Boolean = False) As Boolean
        Static PAS_SP As Integer = 0
        Dim TRAITEMENT As Boolean = False
        If Reset Then PAS_SP = 0 : Return True
        Select Case PAS_SP
            Case 0
                If Disc2_data_w_ready = False Then PAS_SP += 1 Else Pen = False
            Case 1  'Envoi du Message PEN
                Disc2_data_write = &HB
                Disc2_data_w_ready = True
                PAS_SP += 1
            Case 2
                If Disc2_data_w_ready = False Then PAS_SP += 1 Else Pen = False
            Case 3
                Disc2_data_write = Color
                Disc2_data_w_ready = True
                PAS_SP = 0
                TRAITEMENT = True
        End Select
        Return TRAITEMENT
    End Function

    ''' <summary>
    ''' Posts one byte once the mailbox is free: the first call can only see the mailbox empty, and
    ''' the posting happens on a later call.
    ''' </summary>
    Private Function Envoi_Octet(ByVal Octet As Byte) As Boolean
        ' Renvoi true si l'octet est renvoyé
        Dim TRAITEMENT As Boolean = False
        ' Shares the module PAS_SP with Ecrit_Caractere and Lit_Octet; each leaves it at 0 when
        ' done, so a finished call never blocks the next helper.
        Select Case PAS_SP
            Case 0
                If Disc2_data_w_ready = False Then PAS_SP += 1 Else Envoi_Octet = False
            Case 1
                Disc2_data_write = Octet
                Disc2_data_w_ready = True
                PAS_SP = 0
                TRAITEMENT = True
        End Select
        Return TRAITEMENT
    End Function

    ''' <summary>
    ''' Takes one incoming byte: it waits for r_ready, then on the next call copies the byte and
    ''' clears the flag so the other side can send again.
    ''' </summary>
    Private Function Lit_Octet(ByRef Octet As Byte) As Boolean
        Dim TRAITEMENT As Boolean = False
        Select Case PAS_SP
            Case 0  ' attente libération canal
                If Disc2_data_r_ready Then PAS_SP += 1
            Case 1
                Octet = Disc2_data_read
                Disc2_data_r_ready = False
                PAS_SP = 0
                TRAITEMENT = True
        End Select
        Return TRAITEMENT
    End Function

#End Region

End Module
