''' <summary>
''' Saisie d'une plage mémoire (début et fin en hexadécimal, mémoire vidéo ou programme) pour la
''' sauvegarde d'une zone mémoire.
''' </summary>
Public Class Plage_Adr

    Public Valid As Boolean = False
    Public Adr_chg As Integer
    Public Adr_Fin As Integer
    Public Flag_Video As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Adr_chg = MainForm.Conv_Strg_To_Int(TextAdr_Debut.Text)
        Adr_Fin = MainForm.Conv_Strg_To_Int(TextAdr_Fin.Text)
        Flag_Video = CheckVideo.Checked
        Valid = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Valid = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
