''' <summary>
''' Copies the dialog's debug and trace choices and two break addresses into shared MainForm fields
''' when OK is clicked, then closes the dialog.
''' </summary>
Public Class AdvDebug

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The H and D2 boxes feed one shared flag, so checking either one turns it on.
        MainForm.Debuggage = (CheckDebug_H.Checked Or CheckDebug_D2.Checked)
        MainForm.ModeTrace = (CheckTrace_H.Checked Or CheckTrace_D2.Checked)
        ' The text gets leading zeros and is uppercased before MainForm's converter reads it.
        Dim Strg_Value As String = UCase("0000" & TextAdr_H.Text)
        Dim Value As Integer = MainForm.Conv_Strg_To_Int(Strg_Value)
        MainForm.Adr_Break_Hector = Value

        Strg_Value = UCase("0000" & TextAdr_D2.Text)
        Value = MainForm.Conv_Strg_To_Int(Strg_Value)
        MainForm.Adr_Break_Disc2 = Value

        Me.Close()
    End Sub

    Private Sub TextAdr_D2_TextChanged(sender As Object, e As EventArgs) Handles TextAdr_D2.TextChanged

    End Sub
End Class
