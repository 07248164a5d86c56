''' <summary>
''' Shows, clears and saves the emulated printer output held in the shared buffer Imp, of which the
''' first Pt_Imp entries are valid. The form only reads and resets that buffer; the code that fills
''' it lies outside this class. On load, the entries are copied into the text box. Clearing resets
''' the count, and saving writes one byte per entry to a file the user picks.
''' </summary>
Public Class Imprimante

    Private Sub BSortie_Click(sender As Object, e As EventArgs) Handles BSortie.Click
        Close()
    End Sub

    Private Sub Imprimante_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RichTextBox1.Clear()
        ' The window shows the buffer as it is when the form opens; entries added afterwards are
        ' not shown until it is reopened.
        For I As Long = 0 To Pt_Imp - 1
            RichTextBox1.AppendText(Imp(I))
        Next
    End Sub

    Private Sub BEfface_Click(sender As Object, e As EventArgs) Handles BEfface.Click
        ' Resetting only the count is enough, because display and save both read entries below
        ' Pt_Imp.
        Pt_Imp = 0
        RichTextBox1.Clear()
    End Sub
    ' bouton sauvegarder listing

    Private Sub BSave_Click(sender As Object, e As EventArgs) Handles BSave.Click
        Dim Sauve_Fichier As New SaveFileDialog
        Dim I As Integer
        Dim Result As Integer
        Dim Buffer_Imp() As Byte

        Sauve_Fichier.DefaultExt = "TXT"
        Sauve_Fichier.AddExtension = False
        Sauve_Fichier.Filter = "Impression Hector (*.TXT)|*.TXT"
        Sauve_Fichier.Title = "Choisir un nom de fichier pour enregistrer le listing"
        Result = CInt(Sauve_Fichier.ShowDialog())
        ' An empty name also aborts.
        If Len(Sauve_Fichier.FileName) = 0 Or Result = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim Fichier_info As New IO.FileInfo(Sauve_Fichier.FileName)
        If IO.File.Exists(Fichier_info.FullName) Then
            IO.File.Delete(Fichier_info.FullName)
        End If
        ' With Pt_Imp = 0 this is ReDim(-1), an empty array, so an empty file is written.
        ReDim Buffer_Imp(CInt(Pt_Imp) - 1)
        For I = 0 To Pt_Imp - 1
            ' Asc keeps the code of each entry's first character, giving one byte per entry; a
            ' code above 255 would make CByte throw.
            Buffer_Imp(I) = CByte(Asc(Imp(I)))
        Next
        My.Computer.FileSystem.WriteAllBytes(Sauve_Fichier.FileName, Buffer_Imp, False)
    End Sub
End Class


''' <summary>
''' Turns a cassette image file into the values of a port, which Lecture_Port returns one per call:
''' first a leader, then the bits of each block.
''' </summary>
Public Class K7
    Public MotorON As Boolean
    Private bK7(10) As Byte
    Private LenghtK7 As Integer
    Public Nb_Bloc As Integer = 0
    Public Liste_Bloc As String = ""
    Private Attente As Integer = 0
    Private Taille_Bloc_Init As Integer = 0
    Private Code_TOL As Integer
    Private Adresse As Integer
    Private Longueur As Integer
    Private Pointeur_Octet As Integer
    Private Pointeur_Bit As Integer
    ''' <summary>
    ''' 0 means stopped; from 1 up to 600 it counts leader calls; above 600 data bits are being
    ''' sent.
    ''' </summary>
    Public EtatK7 As Integer
    ''' <summary>
    ''' Each call adds 32 during the leader, 19 for a 1 bit and 9 for a 0 bit, so the step between
    ''' two reads encodes the bit.
    ''' </summary>
    Public CK_signal As Integer
    Private Flip_Flop As Integer = 128
    Private Forth As Boolean = False

    Public Sub Init_Cassette(ByVal Name_File As String)
        Dim buffer() As Byte
        ' A missing file leaves EtatK7 at 0, so later reads send no data.
        If Dir(Name_File) = "" Then
            EtatK7 = 0
            MsgBox("Erreur: fichier K7 introuvable" & Name_File & ".", MsgBoxStyle.Critical, "Hector")
            Exit Sub
        End If
        LenghtK7 = CType(FileLen(Name_File), Integer)
        ReDim bK7(LenghtK7)
        buffer = My.Computer.FileSystem.ReadAllBytes(Name_File)
        bK7 = buffer
        Pointeur_Bit = 0
        Pointeur_Octet = 0
        EtatK7 = 1 'K7 at work
        If Right(Name_File, 3).ToUpper = "FOR" Then
            Forth = True
        Else
            Forth = False
        End If
        Rembobine()
    End Sub
    ''' <summary>
    ''' Resets the pointers and restarts the leader; Liste_Bloc is not cleared, so the block list
    ''' keeps growing across rewinds.
    ''' </summary>
    Public Sub Rembobine()
        Pointeur_Bit = 0
        Pointeur_Octet = 0
        EtatK7 = 1
        Nb_Bloc = 0
        Code_TOL = 0
        Adresse = 0
        Longueur = 0
        Taille_Bloc_Init = 0
    End Sub
    Public Function Lecture_Port() As Integer
        ' These static locals keep, between calls, the byte being shifted, whether a block is
        ' under way and how many of its bytes remain.
        Static bit As Integer
        Static Preambule As Boolean = False
        Static Octet_Preambule As Integer = 0


        ' Starting from 1, the leader lasts 599 calls; at 600 the check further down begins a
        ' block.
        If (EtatK7 < 600 And EtatK7 > 0) Then
            CK_signal += 32
            EtatK7 += 1
        End If
        If (EtatK7 > 600) Then

            ' bloc BF ?
            If (Preambule = False And Forth = False) Then
                ' c'est un code magnétique BASIC
                ' Preambule = 0 donc on calcule
                If (Pointeur_Octet + 5) >= bK7.Length Then
                    ' A block must have its length byte plus five header bytes ahead.
                    MsgBox("La cassette a été entirement lue ! " & vbCrLf & " Veuillez rembobiner.", MsgBoxStyle.OkOnly, "K7 au bout ! ")
                    EtatK7 = 0
                    Return (-1)
                End If
                ' A length byte N means N data bytes plus itself, with 0 meaning 256: a byte of 5
                ' gives 6, and 0 gives 257.
                If (bK7(Pointeur_Octet) <> 0) Then
                    Octet_Preambule = bK7(Pointeur_Octet) + 1
                Else
                    Octet_Preambule = 257
                End If

                ' lire le code TOL
                If (bK7(Pointeur_Octet) = 5 And Longueur = 0) Then
                    ' Header fields are little-endian: bytes 01 and C0 at +1 and +2 give Adresse
                    ' &HC001.
                    If bK7.Length > Pointeur_Octet + 5 Then
                        Code_TOL = bK7(Pointeur_Octet + 5)
                    Else
                        Code_TOL = 0
                    End If
                    Adresse = bK7(Pointeur_Octet + 2) * 256 + bK7(Pointeur_Octet + 1)
                    Longueur = bK7(Pointeur_Octet + 4) * 256 + bK7(Pointeur_Octet + 3)
                    Liste_Bloc = Liste_Bloc & vbCrLf & "Code TOL :" & Hex(Code_TOL) & " Adresse =" & Hex(Adresse) & " Longueur =" & Hex(Longueur) & vbCrLf
                Else
                    ' sinon c'est un bloc data normal
                    Liste_Bloc = Liste_Bloc & " Data L:" & Hex(bK7(Pointeur_Octet))
                    ' For codes FB and FF, Longueur counts the bytes still expected, and at 0 the
                    ' next 5-byte block is read as a new header; other codes zero it at once.
                    Select Case Code_TOL
                        Case &HFB, &HFF
                            If bK7(Pointeur_Octet) > 0 Then
                                Longueur -= bK7(Pointeur_Octet)
                            Else
                                Longueur -= 256
                            End If
                        Case &HFD, &HFE
                            Longueur = 0 'fin de programme
                        Case Else
                            Longueur = 0 'inutile de poursuivre.
                    End Select

                End If
                Taille_Bloc_Init = Octet_Preambule
                Preambule = True
            End If 'If (Preambule = False) Then

            '  bloc FORTH
            If (Preambule = False And Forth = True) Then
                ' c'est un code magnétique Forth
                Octet_Preambule = 822 ' soit le nombre d'octet car c'est la taille éstandard d'un écran
                Liste_Bloc = Liste_Bloc & vbCrLf & "Ecran N°" & (Nb_Bloc + 1).ToString & " Longueur = 822 octets"
                Taille_Bloc_Init = Octet_Preambule
                ' Zero bytes between Forth screens are skipped before the screen starts.
                While (bK7(Pointeur_Octet) = 0)
                    Pointeur_Octet += 1
                    If Pointeur_Octet >= bK7.Length Then
                        MsgBox("La cassette a été entirement lue ! ", MsgBoxStyle.OkOnly, "K7 au bout ! ")
                        EtatK7 = 0
                        Return (-1)
                    End If
                End While
                Preambule = True
            End If
            ' fin bloc FORTH

            If Pointeur_Bit = 0 Then
                ' A new byte is loaded only at bit 0 and then shifted right, so the bits are sent
                ' low bit first.
                bit = bK7(Pointeur_Octet)
            End If
            If (bit And &H1) Then
                ' Example: CK_signal 110 plus 19 is 129, which the mask below reduces to 1.
                CK_signal += 19 'bit "1"
            Else
                CK_signal += 9  'bit "0"
            End If
            bit >>= 1
            Pointeur_Bit += 1
            If Pointeur_Bit >= 8 Then
                Pointeur_Bit = 0
                Pointeur_Octet += 1
                Octet_Preambule = Octet_Preambule - 1
                ' After the block's last byte, 596 gives 4 leader calls before the next block, 520
                ' (code &HFE) gives 80, and a Forth screen (10) gives 590.
                If Octet_Preambule <= 0 Then
                    Preambule = False
                    Nb_Bloc += 1
                    If Code_TOL <> 254 Then
                        EtatK7 = 596
                    Else
                        EtatK7 = 520
                    End If
                    If Taille_Bloc_Init = 822 Then
                        EtatK7 = 10
                    End If
                End If
            End If
            If Pointeur_Octet >= LenghtK7 Then
                EtatK7 = 0
                ' The count includes a block that was only partly read.
                Liste_Bloc = Liste_Bloc & vbCrLf & vbCrLf & "Nombre de bloc de donnés lus :" & If(Preambule, Nb_Bloc + 1, Nb_Bloc).ToString
            End If
        End If

        ' Clearing the bit pointer and Preambule makes the next call start a fresh block at the
        ' current byte.
        If EtatK7 = 600 Then
            EtatK7 += 1
            Pointeur_Bit = 0
            Preambule = False
        End If

        If (Flip_Flop = 0) Then
            Flip_Flop = 128
        Else
            Flip_Flop = 0
        End If
        ' The mask keeps the value in 0 to 127, so bit 7 comes from Flip_Flop alone, which toggles
        ' on every read.
        CK_signal = CK_signal And &H7F
        Lecture_Port = CK_signal + Flip_Flop
    End Function

End Class
