' Converts a plain text source into fixed-size Forth screens written to a .FOR file, shows the
' same output in RichTextBoxFor, and can then mount the result as the emulator's cassette.
' ButtonCharge picks the text file and hands its path to Traduit, which does all the work in one
' pass. Each source line is padded to one or two 38-character rows, a screen is a 24-character
' header plus rows 1 to 21, and a scan of each line for ':' ';' '[' ']' decides how the next
' screen break is written.
Imports System.IO

Public Class Trans_Txt_For
    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        Me.Close()

    End Sub

    Private Sub ButtonCharge_Click(sender As Object, e As EventArgs) Handles ButtonCharge.Click
        Dim ofd As New OpenFileDialog() With {
        .Filter = "Fichier Texte| *.txt"
        }
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        Traduit(ofd.FileName)
    End Sub

    ''' <summary>
    ''' Writes the text file NomFichier as Forth screens into the .FOR file of the same name.
    ''' </summary>
    Friend Sub Traduit(ByVal NomFichier As String)
        Dim Ligne, Chaine_temp, Nom_Sortie As String
        Dim Lg, pt, holdlg As Integer
        Dim Definition, Interprete As Boolean
        Dim srm As StreamReader
        Dim swm As StreamWriter
        Dim place As Integer
        Dim Ecran As Integer

        ' The output path replaces everything after the last dot with .FOR, so prog.txt becomes
        ' prog.FOR.
        Nom_Sortie = Microsoft.VisualBasic.Left(NomFichier, NomFichier.LastIndexOf("."))
        Nom_Sortie = Nom_Sortie + ".FOR"

        srm = New StreamReader(NomFichier)
        swm = New StreamWriter(Nom_Sortie)
        Ecran = 1
        place = 1
        Definition = False
        Interprete = False
        swm.Write(Microsoft.VisualBasic.Left("Ecran No " & Ecran & Microsoft.VisualBasic.Space(20), 24))
        RichTextBoxFor.Text = RichTextBoxFor.Text & Microsoft.VisualBasic.Left("Ecran No " & Ecran & Microsoft.VisualBasic.Space(38), 24) & vbCrLf
        Chaine_temp = ""
        Do While Not (srm.EndOfStream)
            Ligne = srm.ReadLine()
            Lg = Ligne.Length
            ' Lines over 72 characters would need more than two rows, so conversion stops with
            ' both files closed and the .FOR keeping only what was already written.
            If Ligne.Length > 72 Then
                MsgBox("Ligne trop longue" & vbCrLf & Ligne & vbCrLf & " => Recommencez !")
                srm.Close()
                swm.Close()
                Exit Sub
            End If
            ' pt rounds the length up to whole rows: 50 characters gives holdlg 12 and pt 76, two
            ' rows, while an empty line gives pt 0 and writes nothing.
            holdlg = Lg Mod 38
            If holdlg <> 0 Then
                pt = Lg + (38 - holdlg)
            Else
                pt = Lg
            End If
            ' place can only be 20 or 21 here, since a line adds at most two rows to a place of 19
            ' or less. The padding always totals 38*(22-place) characters and ends in -->. At
            ' place 20 that is 70 spaces plus ' [ -->'. The '[' is added when breaking inside an
            ' open definition.
            If place > 19 Then
                If Definition And Not Interprete Then
                    Chaine_temp = Microsoft.VisualBasic.Space(38 * (22 - place) - 6) & " [ -->"
                Else
                    Chaine_temp = Microsoft.VisualBasic.Space(38 * (22 - place) - 4) & " -->"
                End If
                swm.Write(Chaine_temp)
                RichTextBoxFor.Text = RichTextBoxFor.Text & Chaine_temp
                Ecran = Ecran + 1
                swm.Write(Microsoft.VisualBasic.Left("Ecran No " & Ecran & Microsoft.VisualBasic.Space(20), 24))
                RichTextBoxFor.Text = RichTextBoxFor.Text & Microsoft.VisualBasic.Left("Ecran No " & Ecran & Microsoft.VisualBasic.Space(38), 24) & vbCrLf
                place = 1
            End If

            ' The first line of a screen that follows a break inside a definition gets the
            ' matching '] ' prefix, and pt is recomputed for the two extra characters: a
            ' 37-character line becomes 39 and takes two rows.
            If place = 1 And Definition And Ecran <> 1 And Not Interprete Then
                Ligne = "] " & Ligne
                Lg = Lg + 2
                pt = Math.Ceiling(Lg / 38) * 38
            End If

            Chaine_temp = Microsoft.VisualBasic.Left(Ligne & Microsoft.VisualBasic.Space(38), pt)
            place = place + pt / 38
            RichTextBoxFor.Text = RichTextBoxFor.Text & Chaine_temp
            swm.Write(Chaine_temp)

            ' The flags are updated after the line is written, so they only affect the next screen
            ' break; a repeated ':' or ']' leaves them unchanged.
            If Lg > 0 Then
                For pt = 0 To Lg - 1
                    Select Case Ligne(pt)
                        Case Is = ":"
                            If Definition Then

                            Else
                                Definition = True
                            End If
                        Case Is = ";"
                            If Definition Then
                                Definition = False
                            Else

                            End If
                        Case Is = "["
                            If Interprete Then

                            Else
                                Interprete = True
                            End If
                        Case Is = "]"
                            If Interprete Then
                                Interprete = False
                            Else

                            End If
                    End Select
                Next
            End If
        Loop

        ' The last screen is padded to its full 21 rows but gets no --> marker.
        If place <> 22 Then
            pt = (22 - place) * 38
            Chaine_temp = Microsoft.VisualBasic.Space(pt)
            swm.Write(Chaine_temp)
        End If
        srm.Close()
        swm.Close()
        If MsgBox("Done !" & vbCrLf & " On la charge dans VBHector ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            MainForm.Magneto.Init_Cassette(Nom_Sortie)
            MainForm.Nom_K7 = Nom_Sortie
            MainForm.ToolStripStatus_K7.Text = "K7 : " & Path.GetFileName(Nom_Sortie) & " "
            My.Settings.File_K7 = Nom_Sortie
        End If

    End Sub
End Class
