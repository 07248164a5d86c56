''' <summary>
''' Builds a cassette image in memory from blocks the user adds one at a time, and saves it as a .K7
''' file. The block type chosen in the combo box decides which inputs are shown. ButtonAjout_Click
''' reads those inputs, grows K7 by the block's exact size, and appends the bytes through PushOctet
''' and PushWord, which advance PointeurK7. Every block starts with the byte 05, two little-endian
''' words and a type byte: FF for data, FE for fill, FD for end. After each add, Taille and
''' PointeurK7 are equal while K7 holds one spare element; saving trims that spare element, writes
''' the file and resets the buffer, as Clear does.
''' </summary>
Public Class Bin2K7
    Dim Type_Bloc As String
    ''' <summary>
    ''' Cassette image under construction; its upper bound is Taille, so it always has one element
    ''' more than the bytes pushed.
    ''' </summary>
    Dim K7() As Byte
    ''' <summary>
    ''' Index of the next free byte in K7, which is also the count of bytes written so far.
    ''' </summary>
    Dim PointeurK7 As Integer
    ''' <summary>
    ''' Sum of the sizes of all blocks added since load, clear or save; K7 is grown to this bound
    ''' before each block is pushed.
    ''' </summary>
    Dim Taille As Integer = 0
    ''' <summary>
    ''' File contents for the current FF block, or Nothing when the file was refused as too large.
    ''' </summary>
    Dim Buff() As Byte
    ''' <summary>
    ''' Values parsed from the text boxes; for an FF block F_Long is replaced by the file length,
    ''' and for FE it is the repeat count.
    ''' </summary>
    Dim Adr_Charg, Adr_Lanc, Adr_Pile, F_Long As UShort
    Dim Octet As Byte
    ''' <summary>
    ''' Only shown in the history log; changed by the helper dialog and reset on load and clear.
    ''' </summary>
    Public Resol_EC As String = "HR" 'Résolution en cours  de l'écran
    Public Page_EC As String = "Prg"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Visible = False
    End Sub

    Private Sub File_Binary_Click(sender As Object, e As EventArgs)
        OpenFileDialogBinairy.ShowDialog()
        TextBox_Binary.Text = OpenFileDialogBinairy.FileName
        If IO.File.Exists(TextBox_Binary.Text) = False Then  'le fichier n'existe pas
            TextBox_Binary.Text = "error..."
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The first two characters of the item text pick the block type. FF shows the load address and
    ''' file picker; FE shows the load address, count, byte and helper button; FD shows the launch
    ''' and stack addresses. Text starting with anything else keeps the previous layout but still
    ''' sets Type_Bloc.
    ''' </summary>
    Private Sub ComboBoxTypeBloc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTypeBloc.SelectedIndexChanged
        Type_Bloc = Microsoft.VisualBasic.Left(ComboBoxTypeBloc.Text, 2)
        Select Case Type_Bloc
            Case "FF"
                Label_Adr_Charg.Visible = True
                Label_Long.Visible = False
                Label_Adr_Lanc.Visible = False
                Label_Adr_Pile.Visible = False
                Label_Binary.Visible = True
                Label_Octet.Visible = False
                TextBox_Adr_Charg.Visible = True
                TextBox_Long.Visible = False
                TextBox_Adr_Lanc.Visible = False
                TextBox_Adr_Pile.Visible = False
                TextBox_Binary.Visible = True
                TextBox_Octet.Visible = False
                ButtonHelper.Visible = False
                Buttonopen.Visible = True
            Case "FE"
                Label_Adr_Charg.Visible = True
                Label_Long.Visible = True
                Label_Adr_Lanc.Visible = False
                Label_Adr_Pile.Visible = False
                Label_Binary.Visible = False
                Label_Octet.Visible = True
                TextBox_Adr_Charg.Visible = True
                TextBox_Long.Visible = True
                TextBox_Adr_Lanc.Visible = False
                TextBox_Adr_Pile.Visible = False
                TextBox_Binary.Visible = False
                TextBox_Octet.Visible = True
                ButtonHelper.Visible = True
                Buttonopen.Visible = False
            Case "FD"
                Label_Adr_Charg.Visible = False
                Label_Long.Visible = False
                Label_Adr_Lanc.Visible = True
                Label_Adr_Pile.Visible = True
                Label_Binary.Visible = False
                Label_Octet.Visible = False
                TextBox_Adr_Charg.Visible = False
                TextBox_Long.Visible = False
                TextBox_Adr_Lanc.Visible = True
                TextBox_Adr_Pile.Visible = True
                TextBox_Binary.Visible = False
                TextBox_Octet.Visible = False
                ButtonHelper.Visible = False
                Buttonopen.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Starts with an empty image: one spare element and the write pointer at zero, matching the
    ''' initial value of Taille.
    ''' </summary>
    Private Sub Bin2K7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PointeurK7 = 0
        ReDim K7(0)
        Resol_EC = "HR" 'Résolution en cours  de l'écran
        Page_EC = "Prg" 'page active  de l'écran
    End Sub

    ''' <summary>
    ''' Loads the selected file into Buff and sets F_Long to its length. Files above 49151 bytes are
    ''' refused, which also keeps the length within the UShort F_Long.
    ''' </summary>
    Private Sub Lecture_Binary()
        Dim MonFichier As New IO.FileInfo(TextBox_Binary.Text)

        If MonFichier.Length > 49151 Then
            MsgBox("Taille de fichier trop importante ! sortie !", MsgBoxStyle.Exclamation, "Pas possible, trop gros")
            Buff = Nothing ' rien de lu : l'appelant n'ajoute pas le bloc
            Exit Sub
        End If
        F_Long = MonFichier.Length
        ReDim Buff(0 To F_Long - 1)
        Buff = My.Computer.FileSystem.ReadAllBytes(TextBox_Binary.Text) ' lit le fichier dans Buff()
    End Sub

    ''' <summary>
    ''' There is no bounds check, so the caller must have grown K7 to hold the byte first.
    ''' </summary>
    Private Sub PushOctet(Octet As Byte)
        K7(PointeurK7) = Octet
        PointeurK7 += 1
    End Sub

    ''' <summary>
    ''' Writes the low byte first; for example, &amp;H1234 becomes 34 then 12.
    ''' </summary>
    Private Sub PushWord(Word As UShort)
        PushOctet(Word And &HFF)
        PushOctet((Word >> 8) And &HFF)
    End Sub

    ''' <summary>
    ''' Appends one block of the selected type. Every input box is parsed, visible or not, before
    ''' the type is looked at.
    ''' </summary>
    Private Sub ButtonAjout_Click(sender As Object, e As EventArgs) Handles ButtonAjout.Click

        Dim Longueur, Sm_Long, Sm_Long_Msf As UShort

        Longueur = 0
        Sm_Long = 0
        Sm_Long_Msf = 0

        ' Type_Bloc stays Nothing until the combo box has been used once.
        If IsNothing(Type_Bloc) = True Then
            MsgBox("Selectionnez d'abord un type de bloc !", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        Adr_Charg = MainForm.Conv_Strg_To_Int(TextBox_Adr_Charg.Text)
        Adr_Lanc = MainForm.Conv_Strg_To_Int(TextBox_Adr_Lanc.Text)
        Adr_Pile = MainForm.Conv_Strg_To_Int(TextBox_Adr_Pile.Text)
        Octet = MainForm.Conv_Strg_To_Int(TextBox_Octet.Text)
        F_Long = MainForm.Conv_Strg_To_Int(TextBox_Long.Text)

        If Type_Bloc = "FF" Then  'le fichier n'existe pas
            If IO.File.Exists(TextBox_Binary.Text) = False Then
                MsgBox("Pas de fichier trouvé !!" & vbNewLine & "désolé...", MsgBoxStyle.Exclamation, "Pas possible, pas trouvé")
                TextBox_Binary.Text = "error..."
                Exit Sub
            End If
        End If

        Select Case Type_Bloc

            Case "FF"
                Lecture_Binary()
                If IsNothing(Buff) = True Then Exit Sub
                Historik.AppendText("Bloc FF, @charg=" & MainForm.Caractere_hex4(Adr_Charg) & " Longueur=" & MainForm.Caractere_hex4(F_Long))
                ' An FF block's size is 6 header bytes, plus 257 bytes per full 256-byte chunk
                ' (length byte plus data), plus one length byte and the remainder for a last
                ' partial chunk. For a 300-byte file, Sm_Long_Msf = 1 and Sm_Long = 44, giving 6 +
                ' 257 + 44 + 1 = 308.
                Sm_Long_Msf = (F_Long >> 8)
                Sm_Long = F_Long - (Sm_Long_Msf * 256)
                If Sm_Long <> 0 Then
                    Longueur = (6 + (Sm_Long_Msf * 257) + Sm_Long) + 1
                Else
                    Longueur = (6 + (Sm_Long_Msf * 257))
                End If
                Taille += Longueur
                ReDim Preserve K7(Taille)
                PushOctet(&H5US)   'Type sur 5 octets
                PushWord(Adr_Charg)  'Adresse de chargement
                PushWord(F_Long)  'longueur
                PushOctet(&HFFUS)   'Type Bloc data
                ' A length byte precedes each 256-byte chunk. A value of 0 stands for a full chunk
                ' of 256; otherwise it is the count left, such as 44 before the last chunk of a
                ' 300-byte file.
                For i As Integer = 0 To F_Long - 1
                    If (i And 255) = 0 Then
                        If F_Long - i >= 256 Then
                            PushOctet(&H0US)
                        Else
                            PushOctet(F_Long - i)
                        End If
                    End If
                    PushOctet(Buff(i))
                Next
                K7(0) = K7(0) 'simple pour voir le contenu du tableau dans les watch !

            Case "FD"
                Historik.AppendText("Bloc FD, @pile=" & MainForm.Caractere_hex4(Adr_Pile) & " @lancement=" & MainForm.Caractere_hex4(Adr_Lanc))
                ' An FD block is only its 6-byte header.
                Taille += 6
                ReDim Preserve K7(Taille)
                PushOctet(&H5US)   'Type sur 5 octets
                PushWord(Adr_Lanc)  'Adresse de lancement
                PushWord(Adr_Pile)  'Adresse de pile
                PushOctet(&HFDUS)   'Type Bloc fin de cassette

            Case "FE"
                Historik.AppendText("Bloc FE, @Chargement=" & MainForm.Caractere_hex4(Adr_Charg) & " Nombre de duplication=" & F_Long.ToString & "(dec)")
                ' An FE block is the 6-byte header plus a data length of 1 and the byte to repeat.
                Taille += 8
                ReDim Preserve K7(Taille)
                PushOctet(&H5US)   'Type sur 5 octets
                PushWord(Adr_Charg)  'Adresse de chargement
                PushWord(F_Long)  'Nombre de duplication
                PushOctet(&HFEUS)   'Type Bloc duplication mot
                PushOctet(&H1US)   ' longueur du DATA (ici uniquement 1 octet !)
                PushOctet(Octet)   ' L'octet à dupliquer 

        End Select

        ' Logs the page and resolution last set through the helper, followed by the running image
        ' size.
        Historik.AppendText(vbNewLine & "     => Page : " & Page_EC & ", Résolution en cours :" & Resol_EC & " (si changements créés avec HELP!)" & vbNewLine)
        Historik.AppendText(vbNewLine & "     => Taille =" & Taille.ToString & vbNewLine)

    End Sub

    ''' <summary>
    ''' Drops every block and restores the defaults used at load.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        ReDim K7(0)
        PointeurK7 = 0
        Taille = 0
        Resol_EC = "HR" 'Résolution en cours  de l'écran
        Page_EC = "Prg" 'page active  de l'écran
        Historik.Text = "Recommencez !" & vbNewLine
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Dim saveFileDialog As SaveFileDialog
        ' PointeurK7 is zero when no block has been added since load, clear or save.
        If PointeurK7 < 1 Then
            MsgBox("Créez d'abord des blocs !", MsgBoxStyle.OkOnly, "Erreur !")
            Exit Sub
        End If
        saveFileDialog = New SaveFileDialog
        With saveFileDialog
            .Filter = "Fichier à sauvegarder (*.K7)|*.K7"
            .Title = "Choisir un nom de fichier pour enregistrer le fichier K7"
            'si on clique dans Enregistrer
            If (.ShowDialog() <> DialogResult.Cancel) Then
                If IO.File.Exists(.FileName) Then IO.File.Delete(.FileName)
                ' K7 keeps one spare byte past Taille: only the PointeurK7 bytes pushed go on the tape.
                ReDim Preserve K7(PointeurK7 - 1)
                My.Computer.FileSystem.WriteAllBytes(.FileName, K7, False) 'écrit K7 dans le-fichier!
                ' After a save the image starts over, but unlike Clear, Resol_EC and Page_EC keep
                ' their values.
                ReDim K7(0)
                PointeurK7 = 0
                Taille = 0
                Historik.Text = "Vous pouvez recommencez !" & vbNewLine
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills the FE inputs from the helper dialog when it returns OK. Three known load addresses
    ''' also set the page and resolution reported in the log; any other address leaves them
    ''' unchanged.
    ''' </summary>
    Private Sub ButtonHelper_Click(sender As Object, e As EventArgs) Handles ButtonHelper.Click
        Dim Resultat As Bin2K7_Helper
        Resultat = New Bin2K7_Helper 'appel de la fenetre helper
        If Resultat.ShowDialog() = DialogResult.OK Then
            TextBox_Adr_Charg.Text = Resultat.Adr_Ch
            TextBox_Octet.Text = Resultat.Oct
            TextBox_Long.Text = Resultat.Nb
            Select Case Resultat.Adr_Ch
                Case "0800" 'en mode 200x100 page 0
                    Resol_EC = "HR" 'Résolution en cours  de l'écran
                    Page_EC = "Vidéo" 'page active  de l'écran

                Case "0808"
                    Resol_EC = "HR" 'Résolution en cours  de l'écran
                    Page_EC = "Prg" 'page active  de l'écran

                Case "080C"
                    Resol_EC = "BR" 'Résolution en cours  de l'écran
                    Page_EC = "Prg" 'page active  de l'écran
            End Select

        End If
    End Sub

    ''' <summary>
    ''' A path that does not exist is replaced by "error...", which makes the existence check in
    ''' ButtonAjout_Click refuse the FF block.
    ''' </summary>
    Private Sub Buttonopen_Click(sender As Object, e As EventArgs) Handles Buttonopen.Click
        OpenFileDialogBinairy.ShowDialog()
        TextBox_Binary.Text = OpenFileDialogBinairy.FileName
        If IO.File.Exists(TextBox_Binary.Text) = False Then  'le fichier n'existe pas
            TextBox_Binary.Text = "error..."
            Exit Sub
        End If
    End Sub
End Class
