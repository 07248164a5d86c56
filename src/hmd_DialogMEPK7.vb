''' <summary>
''' Gives a Windows Forms dialog that reports OK or Cancel through DialogResult, trims two text
''' boxes to at most eight and three characters, and keeps two radio buttons in opposite states.
''' </summary>
Public Class hmd_DialogMEPK7

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextNom_TextChanged(sender As Object, e As EventArgs) Handles TextNom.TextChanged
        ' Keeps the rightmost eight characters, so typing "I" after "ABCDEFGH" leaves "BCDEFGHI";
        ' the reassignment raises TextChanged again, but the length is then eight, so it stops.
        If TextNom.Text.Length > 8 Then TextNom.Text = Microsoft.VisualBasic.Right(TextNom.Text, 8)
    End Sub
    Private Sub TextExt_TextChanged(sender As Object, e As EventArgs) Handles TextExt.TextChanged
        ' Same right-trim at three characters, so "ABCD" becomes "BCD".
        If TextExt.Text.Length > 3 Then TextExt.Text = Microsoft.VisualBasic.Right(TextExt.Text, 3)
    End Sub
    Private Sub RadioFace0_CheckedChanged(sender As Object, e As EventArgs) Handles RadioFace0.CheckedChanged
        ' Each side's handler sets the other; the echoed write leaves this one unchanged, so the
        ' chain ends.
        RadioFace1.Checked = (Not RadioFace0.Checked)
    End Sub
    Private Sub RadioFace1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioFace1.CheckedChanged
        RadioFace0.Checked = (Not RadioFace1.Checked)
    End Sub
End Class
