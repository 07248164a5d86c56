''' <summary>
''' Converts a chosen cassette-image file into a 16-bit mono 44100 Hz WAV file by turning each bit
''' of each byte into one square-wave period. The file picker sets the source and destination paths
''' and reveals the convert button. The convert handler reads timings and gap lengths (built-in
''' defaults unless the form is wider than 400 pixels), then fills the shared buffer data through
''' Remplir_bit, which advances the shared index Lon. It finally writes a RIFF header from the F
''' fields, followed by the Lon samples. The other handlers only show, hide or preset option
''' controls.
''' </summary>
Public Class Transfert

    ''' <summary>
    ''' Both paths are set by Button1_Click; the convert button stays hidden until then, so
    ''' conversion never starts without them.
    ''' </summary>
    Dim sFile As String
    Dim dFile As String

    ''' <summary>
    ''' F1 to F13 are written in this order as the WAV header; the convert handler recomputes F2, F7
    ''' to F11 and F13 for each file.
    ''' </summary>
    Dim F1 As String = "RIFF"
    Dim F2 As Integer
    Dim F3 As String = "WAVE"
    Dim F4 As String = "fmt "
    Dim F5 As Integer = 16
    Dim F6 As Short = 1
    Dim F7 As Short
    Dim F8 As Integer
    Dim F9 As Integer
    Dim F10 As Short
    Dim F11 As Short
    Dim F12 As String = "data"
    Dim F13 As Integer

    Dim i1, i2 As Integer
    Dim S1, S2 As String

    Dim No_S, No_D As Integer

    ''' <summary>
    ''' Sample buffer that Remplir_bit fills at index Lon; the convert handler enlarges it before
    ''' writing and trims it to exactly Lon entries before saving.
    ''' </summary>
    Dim data(1) As Short

    Dim Lon As Integer

    Dim Phase_on, Phase_off As Short

    Dim HR_BR As Integer

    Dim Fixed_bloc As Boolean
    Dim Long_fixed_bloc As Integer

    ''' <summary>
    ''' Writes one period of L samples at data(Lon): indexes below L/2 get Phase_on and the rest get
    ''' Phase_off. For L = 66, i3 = 33, giving 32 samples of Phase_on and 34 of Phase_off. Lon ends
    ''' L higher, and the caller must already have room for them.
    ''' </summary>
    Private Sub Remplir_bit(ByVal L As Integer)
        Dim i3 As Integer = L / 2
        For i = 1 To L
            If i < i3 Then
                data(Lon) = Phase_on
            Else
                data(Lon) = Phase_off
            End If
            Lon += 1
        Next
    End Sub

    Private Sub btnSinusMono8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSinusMono8.Click
        Dim FS As Integer = 44100
        Dim Bits_Sample As Short = 16
        Dim Channels As Short = 1

        ' Phase inversion is honoured only while the advanced options are shown, that is when the
        ' form is wide.
        If (CheckPhase.Checked = True And Me.Width >= 400) Then
            Phase_on = -32000
            Phase_off = 32000
        Else
            Phase_on = 32000
            Phase_off = -32000
        End If

        Dim BSY As Integer
        Dim BS0 As Integer
        Dim BS1 As Integer

        ' With the built-in timings, 44100 * 1.5 / 1000 = 66.15 becomes 66 samples for sync, 17.64
        ' becomes 18 for a zero and 39.69 becomes 40 for a one. Val returns 0 for text that is not
        ' a number, and the check below rejects any result under 4.
        If (Me.Width < 400 Or RadioButtonTimingS.Checked = True) Then
            BSY = FS * 1.5 / 1000
            BS0 = FS * 0.4 / 1000
            BS1 = FS * 0.9 / 1000
        Else
            BSY = FS * Val(TextBoxSynchro.Text) / 1000
            BS0 = FS * Val(TextBoxZero.Text) / 1000
            BS1 = FS * Val(TextBoxUn.Text) / 1000
        End If

        Dim i, Lg_trap_synchro_B, Lg_trap_synchro_BF, Lg_trap_synchro_BT As Integer
        Dim bit_byte As Byte

        Dim Switch_bloc As Boolean
        Dim cpt_data As Integer
        Dim lg_bloc, lg_synchro, cpt_octet As Integer
        Dim last_byte, dernier_octet_prec As Byte
        Dim message As String

        ' Fewer than 4 samples would leave Remplir_bit with at most one sample in each half, so
        ' the conversion stops before any file is opened.
        If (BSY < 4 Or BS0 < 4 Or BS1 < 4) Then
            message = "Le temps pour "
            If BSY < 4 Then message += "la synchronisation "
            If BS0 < 4 Then message += "un bit à ZERO "
            If BS1 < 4 Then message += "un bit à UN "
            message += " est trop court !"

            MsgBox(message, 0 & 16, "Erreur sur les timings de bit!")
            Label2.Text = "Relancez la conversion avec de nouveaux paramétres !"
            Exit Sub
        End If

        If (Me.Width > 400 And CheckBR.Checked = True) Then
            ' The gap loops run from 0 to N, so subtracting 1 makes the typed value the exact
            ' number of sync periods; a typed 4 gives 4 periods, while the default of 80 gives 81.
            Lg_trap_synchro_B = CDbl(TextBox1.Text) - 1
            If Lg_trap_synchro_B <= 0 Then
                MsgBox("Nombre de cycle inter-bloc normal n'est pas correct !", 16 + 0, "Erreur sur le timing inter-bloc normal")
                Label2.Text = "Relancez la conversion avec de nouveaux paramétres !"
                Exit Sub
            End If
        Else
            Lg_trap_synchro_B = 80
        End If

        If (Me.Width > 400) Then
            Lg_trap_synchro_BF = CDbl(TextBoxFE.Text) - 1
            If Lg_trap_synchro_BF <= 0 Then
                MsgBox("Nombre de cycle inter-bloc (type FE) n'est pas correct !", 16 + 0, "Erreur sur le timing inter-bloc type FE")
                Label2.Text = "Relancez la conversion avec de nouveaux paramétres !"
                Exit Sub
            End If
        Else
            Lg_trap_synchro_BF = 140
        End If

        If (Me.Width > 400) Then
            Lg_trap_synchro_BT = CDbl(TextBoxAmorce.Text) - 1
            If Lg_trap_synchro_BT <= 0 Then
                MsgBox("Nombre de cycle d'amorce n'est pas correct !", 16 + 0, "Nombre de cycle d'amorce")
                Label2.Text = "Relancez la conversion avec de nouveaux paramétres !"
                Exit Sub
            End If
        Else
            Lg_trap_synchro_BT = 3000
        End If

        Fixed_bloc = RadioForth.Checked
        ' Read even when variable blocks are selected, so the box must hold an integer in every
        ' mode.
        Long_fixed_bloc = CInt(TextBlocText.Text)

        No_S = FreeFile()
        FileOpen(No_S, sFile, OpenMode.Binary)
        ProgressBar1.Maximum = FileLen(sFile)

        Label2.Text = "Phase 1 création des données"

        Lon = 0
        ' Marge de synchro : 1010 périodes, ou le plus long blanc choisi (N + 1 périodes) s'il dépasse.
        Dim Lg_marge As Integer = Math.Max(1010, Math.Max(Lg_trap_synchro_BT, Math.Max(Lg_trap_synchro_B, Lg_trap_synchro_BF)) + 1)
        Dim largeur As Integer = 1000000
        ReDim Preserve data(largeur + 1)

        ' Leader: Lg_trap_synchro_BT + 1 sync periods; by default 3001 * 66 = 198066 samples.
        For i = 0 To Lg_trap_synchro_BT
            Remplir_bit(BSY)
        Next

        FileWidth(No_S, 1)
        Switch_bloc = False
        cpt_data = 0

        While Not EOF(No_S)
            cpt_octet += 1

            ' Before each byte, keeps free at least two bytes of one-bits plus Lg_marge synchro
            ' periods; with defaults that is 40*16 + 1010*66 = 67300 samples. Any gap written
            ' after this byte has to fit in that headroom, so it grows by as many steps as needed.
            While Lon > largeur - (BS1 * 8 * 2) - (Lg_marge * BSY)
                largeur = largeur + 150000
                ReDim Preserve data(largeur + 1)

                ' The progress bar moves only when the buffer grows, and DoEvents keeps the form
                ' responsive during long conversions.
                ProgressBar1.Value = cpt_octet
                Application.DoEvents()
            End While

            FileGet(No_S, last_byte)

            ' Bits are emitted least significant first, each as one long (one) or short (zero)
            ' period.
            bit_byte = 1
            For i = 0 To 7
                If (last_byte And bit_byte) <> 0 Then 'on teste le bit
                    Remplir_bit(BS1)
                Else
                    Remplir_bit(BS0)
                End If
                bit_byte = bit_byte << 1 'on décale le bit testé d'un cran à gauche
            Next


            If Fixed_bloc = False Then
                If Switch_bloc = False Then
                    If (last_byte <> 0) Then
                        ' In variable mode the block's first byte gives the count of bytes that
                        ' follow it, so lg_bloc includes that byte. For example, 3 gives 4: a
                        ' length byte and three data bytes. A length byte of 0 means 256 data
                        ' bytes.
                        lg_bloc = last_byte + 1
                    Else
                        'default 00
                        lg_bloc = 257
                    End If
                    Switch_bloc = True
                    cpt_data += 1
                End If
            Else
                If Switch_bloc = False Then
                    If Long_fixed_bloc > 0 Then
                        ' In fixed mode every block has Long_fixed_bloc bytes; a value of 0 or
                        ' less becomes 1.
                        lg_bloc = Long_fixed_bloc
                    Else
                        lg_bloc = 1
                    End If
                    Switch_bloc = True
                    cpt_data += 1
                End If
            End If

            ' Decremented once for every byte, including the one that opened the block, so it
            ' reaches 0 right after the block's last byte.
            lg_bloc -= 1
            If lg_bloc = 0 Then
                If Fixed_bloc = False Then
                    ' dernier_octet_prec still holds the last byte of the previous block here, because
                    ' it is only updated after the gap below. So the FE gap follows the block after one
                    ' that ended with 254 (&HFE). The first block sees 0.
                    If dernier_octet_prec = 254 Then
                        lg_synchro = Lg_trap_synchro_BF
                    Else
                        lg_synchro = Lg_trap_synchro_B
                    End If
                Else
                    If Long_fixed_bloc > 0 Then
                        lg_synchro = Lg_trap_synchro_BT
                    Else
                        ' With no gap, Switch_bloc stays True and lg_bloc keeps going negative, so
                        ' no new block starts and the rest of the file is written without gaps.
                        lg_synchro = 0
                    End If
                End If
                If lg_synchro <> 0 Then
                    For i = 0 To lg_synchro
                        Remplir_bit(BSY)
                    Next
                    ' Clearing the flag makes the next byte read open a new block.
                    Switch_bloc = False
                    dernier_octet_prec = last_byte
                End If
            End If

        End While

        ' Trailer of 11 zero-bit periods, or 198 samples with the default timing.
        For i = 0 To 10 'un peu d'additionnel jusqu'a 10 fois plus de blanc, pour suivre la bande FE FF
            Remplir_bit(BS0)
        Next

        ' Deleting first matters because a binary open does not truncate, so a longer earlier file
        ' would leave stale bytes after the new data.
        If Dir(dFile) <> "" Then
            Kill(dFile)
        End If

        No_D = FreeFile()
        FileOpen(No_D, dFile, OpenMode.Binary)

        Label2.Text = "Phase 2 écriture du fichier, nb bloc =" & cpt_data
        Application.DoEvents()

        F1 = "RIFF"
        F2 = F2
        F3 = F3
        F4 = F4
        F5 = 16
        F6 = 1
        F7 = Channels
        F8 = FS
        ' For mono 16-bit output at 44100 Hz this gives 88200 bytes per second and 2 bytes per
        ' sample frame.
        F9 = Channels * FS * (Bits_Sample / 8)
        F10 = Channels * (Bits_Sample / 8)
        F11 = Bits_Sample
        F12 = "data"
        ' Data size in bytes: 2 per sample. F2 adds the 44-byte header and removes the 8 bytes
        ' taken by the RIFF tag and F2 itself.
        F13 = Channels * Lon * 2
        F2 = F13 + 44 - 8

        FilePut(No_D, F1, , False)
        FilePut(No_D, F2)
        FilePut(No_D, F3, , False)
        FilePut(No_D, F4, , False)
        FilePut(No_D, F5)
        FilePut(No_D, F6)
        FilePut(No_D, F7)
        FilePut(No_D, F8)
        FilePut(No_D, F9)
        FilePut(No_D, F10)
        FilePut(No_D, F11)
        FilePut(No_D, F12, , False)
        FilePut(No_D, F13)

        ' Exactly the Lon samples announced in F13, so the file ends with the data chunk.
        ReDim Preserve data(Lon - 1)


        ' Samples go out as 16-bit little-endian values, right after the header.
        FilePut(No_D, data)
        FileClose(No_S)
        FileClose(No_D)

    End Sub

    Private Sub Button_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Quit.Click
        ' Closing ends the dialog; under Mono, hiding it would leave the main window disabled.
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim OFD As New OpenFileDialog
        With OFD
            .InitialDirectory = "C:\MinGW\MESS\Cassette"
            .Title = "Choisir un fichier source K7"
            .Filter = "Fichiers cassette HECTOR (*.k7)|*.k7;*.K7"
            .ShowDialog()
        End With

        If Err.Number = 32755 Then
            End
        End If
        ' Cancelling leaves FileName empty: nothing is chosen (End would close the emulator too).
        If Len(OFD.FileName) = 0 Then
            Exit Sub
        End If

        sFile = OFD.FileName

        LabelNom.Text = sFile
        ' Removes the last two characters and appends "wav", so "GAME.k7" becomes "GAME.wav" in
        ' the same folder.
        dFile = Microsoft.VisualBasic.Left(sFile, Len(sFile) - 2) + "wav"
        Label2ligne.Text = dFile
        Label1.Text = "sera transformé en : "

        Label10.Text = "Le fichier cassette :"

        OFD = Nothing
        ' Showing the convert button only after a file has been picked keeps sFile and dFile set
        ' before conversion.
        btnSinusMono8.Visible = True
    End Sub

    Private Sub CheckBR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBR.CheckedChanged
        If CheckBR.Checked = True Then
            TextBox1.Visible = True
            ' Preset of 4 normal gap periods, which the conversion turns into a loop bound of 3.
            TextBox1.Text = 4
        Else
            TextBox1.Visible = False
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 434 is below the 400-pixel threshold used by the conversion, so built-in timings and gap
        ' lengths apply until the options are opened.
        Me.Width = 434
        TextBoxSynchro.Text = "1.75"
        TextBoxUn.Text = "1.15"
        TextBoxZero.Text = "0.55"
        RadioButtonTimingS.Checked = True
        TextBoxSynchro.Visible = False
        TextBoxUn.Visible = False
        TextBoxZero.Visible = False
        Label7.Visible = False
        Label8.Visible = False
        Label9.Visible = False
        TextBlocText.Visible = False
        Label13.Visible = False

        RichHelper.Text = " Cet utilitaire permet de re créer des fichiers WAV avec des fichiers K7 et FOR" & ControlChars.CrLf
        RichHelper.Text += " L'extention K7 est pour les fichiers de cassette classique et" & ControlChars.CrLf
        RichHelper.Text += " l'extention FOR pour les sauvegardes d'écran FORTH de 822 octets" & ControlChars.CrLf
        RichHelper.Text += " Les timings peuvent être ajustés." & ControlChars.CrLf
        RichHelper.Text += "Pour mémoire les bloc FE sont des blocs de remplissage et donc utilisent le Z80 d'Hector lors du chargement des cassettes, un blanc de synchro est donc nécessaire lors du chargement !" & ControlChars.CrLf
        RichHelper.Text += " L'inversion de phase permet d'inverser le signal (+ et -) du fichier WAV pour prévenir les câbles croisés"

    End Sub

    Private Sub Button_option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_option.Click
        ' Opening the options moves the width above 400, which makes the conversion read the
        ' custom gaps, the phase choice and, if selected, the custom timings.
        If Me.Width <= 435 Then
            Me.Width = 800
            Button_option.Text = "Options avancées <<"
        Else
            Me.Width = 435
            Button_option.Text = "Options avancées >>"
        End If
    End Sub

    Private Sub RadioButtonTimingS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTimingS.CheckedChanged
        ' The custom timing boxes are shown only while RadioButtonTimingP is checked, matching the
        ' conversion, which uses them only when RadioButtonTimingS is unchecked.
        If RadioButtonTimingP.Checked = True Then
            TextBoxSynchro.Visible = True
            TextBoxUn.Visible = True
            TextBoxZero.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
        Else
            TextBoxSynchro.Visible = False
            TextBoxUn.Visible = False
            TextBoxZero.Visible = False
            Label7.Visible = False
            Label8.Visible = False
            Label9.Visible = False
        End If
    End Sub

    Private Sub RadioBloc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBloc.CheckedChanged
        ' Variable-block mode shows the normal and FE gap settings; the other mode shows the fixed
        ' block length box instead.
        If RadioBloc.Checked = True Then
            TextBlocText.Visible = False
            Label13.Visible = False
            Label14.Visible = False
            Label11.Visible = True
            TextBoxFE.Visible = True
            TextBox1.Visible = CheckBR.Checked
            CheckBR.Visible = True
        Else
            TextBlocText.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label11.Visible = False
            TextBoxFE.Visible = False
            TextBox1.Visible = False
            CheckBR.Visible = False
        End If
    End Sub
End Class
