''' <summary>
''' Views and edits floppy images in the .hmd layout and copies cassette (.k7) programs onto them.
''' The whole image lives in Entire_File, addressed through Position as face, track, sector and
''' byte, and Affiche_data redraws one sector dump plus both faces' directories after every change.
''' Track 0 of each face holds a 53-entry name directory in sectors 1–2 and, from sector 2 offset
''' 400, a one-byte-per-sector allocation table where 0 is free, 127 reserved and other values are
''' file numbers. A cassette must first be loaded with ButtonK7; ButtonMEP_K7 then claims a
''' directory entry, turns the tape blocks into records and data, and writes them into free sectors.
''' </summary>
Public Class hmd_Main

    Private Sub ButtonQuit_Click(sender As Object, e As System.EventArgs) Handles ButtonQuit.Click
        ' Closing ends the dialog; under Mono, hiding it would leave the main window disabled.
        Me.Close()
    End Sub

    Dim hmd_name As String
    ''' <summary>
    ''' Default size is 70 tracks × 2 faces × 9 sectors × 512 bytes; opening a file resizes it to
    ''' that file's length.
    ''' </summary>
    Dim Entire_File(645119) As Byte
    Dim K7(654336) As Byte
    Dim longueurFichierK7 As Long
    ''' <summary>
    ''' Holds one tape block in indices 1..256; index 0 is never filled.
    ''' </summary>
    Dim data(256) As Byte

    Dim index_k7 As Integer
    Dim Long_Bloc As Integer
    ''' <summary>
    ''' Dol and Data_Disc collect records and payload bytes from the tape; Pt_DOL and Pt_DATA are
    ''' their next free indices.
    ''' </summary>
    Dim Dol(65536) As Byte
    Dim Data_Disc(327680) As Byte
    Dim Pt_DOL As Integer
    Dim Pt_DATA As Integer


    ''' <summary>
    ''' Write cursor used by Ecrit_octet, with NumFil as the number stamped into the allocation
    ''' table for each sector taken.
    ''' </summary>
    Dim Face_C As Integer
    Dim Piste_C As Integer
    Dim Sector_C As Integer
    Dim Offset_C As Integer
    Dim NumFil As Byte
    Dim Nom_Fic As String
    Dim Flag_video As Boolean


    Private Function Position(ByRef Face As Integer, ByRef Piste As Integer, ByRef Sector As Integer, ByRef Octet As Integer)
        ' Each track stores face 0 then face 1, 9216 bytes in all. Example: face 1, track 2,
        ' sector 3, byte 10 gives 4608 + 18432 + 1024 + 10 = 24074.
        Return (Face * 512 * 9) + (Piste * 512 * 9 * 2) + ((Sector - 1) * 512) + (Octet)
    End Function
    Private Sub Affiche_data()
        Dim Premier_Octet, count, i As Integer
        Dim textHexa As String
        Dim textChar As String
        LblFicHMD.Text = hmd_name

        RichTextBox1.Clear()
        count = 0
        textHexa = ""
        textChar = ""
        ' Dumps the 512 bytes of the sector named in the text boxes, 16 per line with a hex column
        ' and a character column.
        For index As Integer = Position(Val(TextBoxFace.Text), Val(TextBoxPiste.Text), Val(TextBoxSector.Text), 0) To Position(Val(TextBoxFace.Text), Val(TextBoxPiste.Text), Val(TextBoxSector.Text), 511)
            textHexa &= Caractere_hex(Entire_File(index)) & " "
            textChar &= Caractere_char(Entire_File(index))
            count = count + 1
            If count = 16 Then
                RichTextBox1.Text &= Caractere_hex((index / 16) - 1) & "-" & textHexa & " " & textChar & vbCrLf
                count = 0
                textHexa = ""
                textChar = ""
            End If
        Next
        RichTextBox2.Clear()
        For faces As Integer = 0 To 1
            If faces = 0 Then
                Add_Com(vbCrLf & "Directory disquette Face 0 :")
            Else
                Add_Com(vbCrLf & "Directory disquette Face 1 :")
            End If


            Add_Com(vbCrLf & "Nom disque: ")
            For i = 0 To 7
                RichTextBox2.Text &= Caractere_char(Entire_File(Position(faces, 0, 2, 384 + i)))
            Next
            Add_Com(vbCrLf)
            ' Each entry is 12 bytes, but only 256 bytes per sector are used: entry offsets from
            ' 256 continue at sector 2 offset 0. Entry 21 (offset 252) has 4 bytes in sector 1 and
            ' the rest at sector 2 offsets 0–6.
            For FIL_COUNT As Integer = 0 To 52
                If (FIL_COUNT * 12) < 256 Then
                    Premier_Octet = Entire_File(Position(faces, 0, 1, FIL_COUNT * 12))
                Else
                    Premier_Octet = Entire_File(Position(faces, 0, 2, (FIL_COUNT * 12) - 256))
                End If
                ' A zero first byte marks an empty entry.
                If Premier_Octet <> 0 Then
                    For i = 0 To 10
                        If (FIL_COUNT * 12) + i < 256 Then
                            RichTextBox2.Text &= Caractere_char(Entire_File(Position(faces, 0, 1, FIL_COUNT * 12 + i)))
                        Else
                            RichTextBox2.Text &= Caractere_char(Entire_File(Position(faces, 0, 2, (FIL_COUNT * 12) + i - 256)))
                        End If
                        If i = 7 Then
                            RichTextBox2.Text &= "."
                        End If
                    Next
                    ' File number is 53 minus the entry index, matching NumFil in Met_Nom; size is
                    ' 512 times the number of sectors tagged with it.
                    RichTextBox2.Text &= " -> " & Str(512 * Taille(faces, 53 - FIL_COUNT)) & " octets" & vbLf
                End If
            Next
        Next
    End Sub

    Private Function Taille(ByVal Fac As Integer, ByRef Numfill As Byte) As Integer
        Dim nb As Integer
        Dim i As Integer
        nb = 0
        For i = 0 To 620
            ' The 621 entries (69 tracks × 9 sectors) run from offset 400 up to 1020; Position
            ' adds linearly, so offsets past 511 fall in sector 3.
            If Entire_File(Position(Fac, 0, 2, (i + 400))) = Numfill Then
                nb = nb + 1
            End If
        Next
        Return (nb)
    End Function


    Private Sub ButtonOpen_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOpen.Click
        openFileDialogueHMD.Filter = "Fichier disquette| *.hmd"
        If openFileDialogueHMD.ShowDialog() <> DialogResult.OK Then Exit Sub
        hmd_name = openFileDialogueHMD.FileName
        ' The buffer is resized to the file's length, so an image of any size replaces the current
        ' one.
        FileOpen(1, hmd_name, OpenMode.Binary, OpenAccess.Read)
        ReDim Entire_File(FileLen(hmd_name) - 1)
        FileGet(1, Entire_File)
        FileClose(1)
        Affiche_data()


    End Sub

    Private Function Caractere_char(ByRef A As Byte) As String
        ' Only codes 33 to 121 are shown as characters; space and higher codes appear as dots.
        If A > 32 And A < 122 Then
            Return Chr(A)
        Else
            Return "."
        End If
    End Function

    Private Function Caractere_hex(ByRef A As String) As String
        ' Pads to exactly two hex digits, e.g. 5 gives "05".
        Return Microsoft.VisualBasic.Right("00" & Hex(A), 2)
    End Function

    Private Function Caractere_hex4(ByRef A As String) As String
        Return Microsoft.VisualBasic.Right("0000" & Hex(A), 4)
    End Function

    Private Sub Lecture_Click(sender As System.Object, e As System.EventArgs) Handles Lecture.Click
        Dim Face As Integer
        Dim Piste As Integer
        Dim Sector As Integer
        Dim offset, Pos_read As Integer

        Face = Val(TextBoxFace.Text)
        Piste = Val(TextBoxPiste.Text)
        Sector = Val(TextBoxSector.Text)
        offset = Val(TextBoxOffset.Text)

        Pos_read = Position(Face, Piste, Sector, offset)
        Resultat.Text = Hex(Pos_read)
        ' Position is not checked against the image length before indexing.
        Value.Text = Hex(Entire_File(Pos_read))
        Affiche_data()
    End Sub


    Private Sub ButtonK7_Click(sender As System.Object, e As System.EventArgs) Handles ButtonK7.Click

        Dim i, count As Integer
        Dim adr, List, Col_character As String

        openFileDialogueHMD.Filter = "Fichier cassette| *.k7;*.K7"
        openFileDialogueHMD.FileName = "basic3x_hrx.k7"
        If openFileDialogueHMD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            longueurFichierK7 = New System.IO.FileInfo(openFileDialogueHMD.FileName).Length
            ReDim K7(longueurFichierK7 - 1)
            FileOpen(1, openFileDialogueHMD.FileName, OpenMode.Binary, OpenAccess.Read)
            FileGet(1, K7)
            FileClose(1)
            RichTextBox3.Clear()
            count = 0
            List = ""
            Col_character = ""

            adr = ""
            If longueurFichierK7 = 0 Then Exit Sub
            For i = 0 To longueurFichierK7 - 1
                List &= Caractere_hex(K7(i)) & " "
                Col_character &= Caractere_char(K7(i))
                count = count + 1
                If count = 16 Then
                    ' When count reaches 16, i is the line's last byte, so i - 15 is its first;
                    ' e.g. i = 31 gives "0010".
                    adr &= Caractere_hex4(i - 15) & "-" & List & vbCrLf
                    count = 0
                    List = ""
                    Col_character = ""
                End If
            Next
            ' After the loop i equals the length, so i - count is the partial line's start: 20
            ' bytes leave count 4 and address 20 - 4 = 16.
            If count <> 0 Then
                adr &= Caractere_hex4(i - count) & "-" & List & vbCrLf
            End If
            RichTextBox3.Text = adr

        End If
    End Sub

    Private Sub ButtonNewHMD_Click(sender As System.Object, e As System.EventArgs) Handles ButtonNewHMD.Click
        Dim I As Integer
        Dim dialog As New hmd_DialogNewDisc
        If dialog.ShowDialog() = DialogResult.OK Then
            ReDim Entire_File(645119) ' une image ouverte avant peut être plus courte
            For I = 0 To 645119
                ' Track 0 sectors 1–3 of each face (bytes 0–1535 and 4608–6143) start at zero,
                ' covering directory, name and allocation table; everything else is filled with
                ' E5.
                If (I < Position(0, 0, 3, 512)) _
                Or ((I >= Position(1, 0, 1, 0)) And (I < Position(1, 0, 3, 512))) Then
                    Entire_File(I) = 0
                Else
                    Entire_File(I) = &HE5
                End If
            Next
            ' Marks allocation entries 0–2, i.e. track 0 sectors 1–3, as reserved so
            ' cherche_secteur never hands them out.
            Entire_File(Position(0, 0, 2, 400)) = 127
            Entire_File(Position(0, 0, 2, 401)) = 127
            Entire_File(Position(0, 0, 2, 402)) = 127
            ' Only the first 8 characters are stored at offsets 384–391; shorter names leave the
            ' remaining bytes zero.
            For I = 1 To Len(dialog.TextBoxF0.Text)
                If I <= 8 Then
                    Entire_File(Position(0, 0, 2, 383 + I)) = Asc(Mid(dialog.TextBoxF0.Text, I, 1))
                End If
            Next

            Entire_File(Position(1, 0, 2, 400)) = 127
            Entire_File(Position(1, 0, 2, 401)) = 127
            Entire_File(Position(1, 0, 2, 402)) = 127
            For I = 1 To Len(dialog.TextBoxF1.Text)
                If I <= 8 Then
                    Entire_File(Position(1, 0, 2, 383 + I)) = Asc(Mid(dialog.TextBoxF1.Text, I, 1))
                End If
            Next
            Affiche_data()
        End If
    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        SaveFileDialogHMD.Filter = "Fichier disquette| *.hmd"
        ' Proposes the name of the last opened file as the default.
        SaveFileDialogHMD.FileName = openFileDialogueHMD.FileName
        If SaveFileDialogHMD.ShowDialog() = DialogResult.OK Then
            FileOpen(1, SaveFileDialogHMD.FileName, OpenMode.Binary, OpenAccess.Write)
            ' Writes the whole buffer, whatever its current length.
            FilePut(1, Entire_File)
            FileClose(1)
        End If
    End Sub

    Private Function Prend_Octet_K7() As Byte
        Dim Valeur As Byte
        ' Reads from index_k7 and advances it, so every caller consumes the tape in sequence.
        Valeur = K7(index_k7)
        index_k7 = index_k7 + 1
        Return (Valeur)
    End Function


    Private Sub Lit_Bloc_K7()
        ' A leading length byte of 0 means a full block of 256 bytes.
        Long_Bloc = Prend_Octet_K7()
        If Long_Bloc = 0 Then Long_Bloc = 256

        For i As Integer = 1 To Long_Bloc
            data(i) = Prend_Octet_K7()
        Next
    End Sub

    Private Sub Ecrit_DOL(ByVal Code As Byte, ByVal ADR0 As Byte, ByVal ADR1 As Byte, ByVal LON0 As Byte, ByVal LON1 As Byte, ByVal VAL0 As Byte, ByVal FIN As Byte)
        ' Each record is seven bytes: code, two address bytes, two length bytes, a value and a
        ' final byte.
        Dol(Pt_DOL) = Code
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = ADR0
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = ADR1
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = LON0
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = LON1
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = VAL0
        Pt_DOL = Pt_DOL + 1
        Dol(Pt_DOL) = FIN
        Pt_DOL = Pt_DOL + 1
    End Sub

    Private Sub Ecrit_DATA(ByVal Taille As Integer, ByRef Bloc() As Byte)
        For i As Integer = 1 To Taille
            Data_Disc(Pt_DATA) = Bloc(i)
            Pt_DATA = Pt_DATA + 1
        Next
    End Sub

    Private Sub Add_Com(ByVal Chaine As String)
        RichTextBox2.Text &= Chaine
    End Sub

    Private Sub Lit_K7()
        Dim Adr0 As Byte
        Dim Adr1 As Byte
        Dim Lon0 As Byte
        Dim Lon1 As Byte
        Dim Val0 As Byte
        Dim Adr_Bloc As Integer
        Dim Flag_vidage As Boolean
        Dim Lon_Reste As Integer
        Flag_video = False
        Flag_vidage = False

        ' With the checkbox set, a fixed F9 record is emitted before any tape record.
        If CheckHector1.Checked Then
            Ecrit_DOL(&HF9, 4, 8, 1, 0, 1, 1)
        End If

        Do
            Lit_Bloc_K7()
            ' index_k7 starts at 0, so it equals Long_Bloc + 1 only after the very first block.
            If index_k7 = Long_Bloc + 1 Then ' premier bloc lu
                Add_Com("TOL Cassette :")
            End If
            Add_Com(vbCrLf)
            Add_Com(Caractere_hex4(index_k7 - 6))
            Add_Com("  ")
            Add_Com(Caractere_hex(data(Long_Bloc)))

            ' The block's last byte gives its type: FE header with a one-byte value block
            ' following, FD program descriptor, FF data header followed by payload blocks.
            If data(Long_Bloc) = &HFE Then
                Adr0 = data(1)
                Adr1 = data(2)
                Lon0 = data(3)
                Lon1 = data(4)
                Lit_Bloc_K7()
                ' The value block must hold exactly one byte; otherwise conversion stops with what
                ' was collected so far.
                If Long_Bloc <> 1 Then
                    MsgBox("Erreur 1")
                    Exit Sub
                End If
                Val0 = data(1)
                Adr_Bloc = Adr0 + (256 * Adr1)
                ' Addresses 2048 and 2056 switch Flag_video on or off, and no DOL record is
                ' written for that header.
                If Adr_Bloc = 2048 Then
                    Flag_video = True
                    Flag_vidage = True
                End If
                If Adr_Bloc = 2056 Then
                    Flag_video = False
                    Flag_vidage = True
                End If

                If Not Flag_video And Not Flag_vidage Then Ecrit_DOL(&HF9, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                If Flag_video And Not Flag_vidage Then
                    ' While Flag_video is set, headers for addresses from 49152 up use code F7
                    ' instead of F9.
                    If Adr_Bloc >= 49152 Then
                        Ecrit_DOL(&HF7, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                    Else
                        Ecrit_DOL(&HF9, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                    End If
                End If
                Flag_vidage = False
            ElseIf data(Long_Bloc) = &HFD Then
                Adr0 = data(1)
                Adr1 = data(2)
                Lon0 = data(3)
                Lon1 = data(4)
                ' A non-zero address marks a binary program, address 0 a Basic one.
                If Adr0 <> 0 Or Adr1 <> 0 Then
                    Val0 = &H1  'Binary
                Else
                    Val0 = 0   'Basic
                End If
                ' The FA record puts the length bytes before the address bytes, the reverse of the
                ' other records.
                Ecrit_DOL(&HFA, Lon0, Lon1, Adr0, Adr1, Val0, 0)
            ElseIf data(Long_Bloc) = &HFF Then
                Adr0 = data(1)
                Adr1 = data(2)
                Lon0 = data(3)
                Lon1 = data(4)
                ' Payload blocks are read until their lengths cover this declared length; e.g. 600
                ' is met by blocks of 256, 256 and 88 (344, 88, then 0).
                Lon_Reste = Lon0 + (256 * Lon1)
                Val0 = 0
                Adr_Bloc = Adr0 + (256 * Adr1)
                Add_Com(Caractere_hex4(Lon_Reste))
                ' Data headers use FC, or F8 when Flag_video is set and the address is 49152 or
                ' above.
                If Not Flag_video Then Ecrit_DOL(&HFC, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                If Flag_video Then
                    If Adr_Bloc >= 49152 Then
                        Ecrit_DOL(&HF8, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                    Else
                        Ecrit_DOL(&HFC, Adr0, Adr1, Lon0, Lon1, Val0, 0)
                    End If
                End If
                Do
                    Lit_Bloc_K7()
                    If Long_Bloc = 0 Then Long_Bloc = 256
                    Add_Com("-")
                    Add_Com(Caractere_hex(Long_Bloc))
                    Lon_Reste = Lon_Reste - Long_Bloc
                    Ecrit_DATA(Long_Bloc, data)
                Loop Until Lon_Reste <= 0
            End If

        Loop Until longueurFichierK7 <= index_k7
    End Sub

    Private Sub Ecrit_octet(ByVal Value As Byte)

        ' When a sector fills, the next free one is claimed at once, so a total that ends exactly
        ' on a sector boundary still claims one extra sector.
        Entire_File(Position(Face_C, Piste_C, Sector_C, Offset_C)) = Value
        Offset_C = Offset_C + 1
        If Offset_C >= 512 Then
            Offset_C = 0
            cherche_secteur()
        End If
    End Sub

    Private Sub cherche_secteur()
        ' Premier secteur libre (0) de la table de la face, qui reçoit le numéro du fichier.
        For i As Integer = 0 To 620
            ' The first zero entry is taken and stamped with NumFil; e.g. entry 11 gives track 1,
            ' sector 3.
            If Entire_File(Position(Face_C, 0, 2, 400 + i)) = 0 Then
                Entire_File(Position(Face_C, 0, 2, 400 + i)) = NumFil
                Piste_C = i \ 9
                Sector_C = (i Mod 9) + 1
                Exit Sub
            End If
        Next
        ' End terminates the whole application, not just this conversion.
        MsgBox("pas de place pour le fichier sur cette face ")
        End
    End Sub

    Private Sub Met_Nom()
        Dim I As Integer = -1
        Dim Code As Integer
        Dim Num_Octet As Byte
        Dim Lettre As Byte
        ' Scans entries 0 to 52 for one whose first byte is zero, using the same 256-byte split
        ' across sectors 1 and 2 as Affiche_data.
        Do
            I = I + 1
            Code = I * 12
            If Code < 256 Then
                Num_Octet = Entire_File(Position(Face_C, 0, 1, Code))
            Else
                Num_Octet = Entire_File(Position(Face_C, 0, 2, Code - 256))
            End If
        Loop Until ((I >= 52) Or (Num_Octet = 0))
        If Num_Octet <> 0 Then
            MsgBox("pas de place pour un nom sur cette face ")
            End
        End If
        ' Entry 0 gets file number 53 and entry 52 gets 1.
        NumFil = 53 - I
        For k As Integer = 0 To 10
            Code = I * 12 + k
            If k <> 11 Then
                ' Nom_Fic is padded to 11 characters by the caller, so Mid always returns one
                ' character; spaces are stored as 0.
                Lettre = Asc(Mid(Nom_Fic, k + 1, 1))
                If Lettre = 32 Then Lettre = 0
            Else
                Lettre = 0
            End If
            If Code < 256 Then
                Entire_File(Position(Face_C, 0, 1, Code)) = Lettre
            Else
                Entire_File(Position(Face_C, 0, 2, Code - 256)) = Lettre
            End If

        Next
    End Sub


    Private Sub Ecrit_Disc()
        ' Sector_C 0 is never used for writing, because cherche_secteur sets a real track and
        ' sector before the first byte.
        Piste_C = 0
        Sector_C = 0
        Offset_C = 0
        cherche_secteur()
        ' Records are written first, then payload; the final byte appended by Ecrit_DOL is not
        ' copied.
        For i As Integer = 0 To Pt_DOL - 2
            Ecrit_octet(Dol(i))
        Next
        For i As Integer = 0 To Pt_DATA - 1
            Ecrit_octet(Data_Disc(i))
        Next
    End Sub
    Private Sub ButtonMEP_K7_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMEP_K7.Click
        Dim dialog As New hmd_DialogMEPK7
        If dialog.ShowDialog() = DialogResult.OK Then
            If dialog.RadioFace0.Checked = True Then
                Face_C = 0
            Else
                Face_C = 1
            End If

            ' Name and extension are padded with spaces and cut to 8 and 3 characters, giving the
            ' 11 characters Met_Nom expects.
            Nom_Fic = Microsoft.VisualBasic.Left((dialog.TextNom.Text + "        "), 8)
            Nom_Fic = Nom_Fic & Microsoft.VisualBasic.Left(dialog.TextExt.Text + "   ", 3)
            NumFil = 0
            index_k7 = 0
            Pt_DOL = 0
            Pt_DATA = 0
            ' Met_Nom must run first because it sets NumFil, which cherche_secteur stamps into the
            ' table; Lit_K7 reads the cassette loaded earlier through ButtonK7.
            Met_Nom()
            Lit_K7()
            Ecrit_Disc()
        End If
    End Sub

    Private Sub hmd_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Scrolling follows the state of the main form's menu option at load time.
        Me.AutoScroll = MainForm.AscenseurSurFrameToolStripMenuItem.Checked
    End Sub
End Class
