''' <summary>
''' Dialog whose OK and Cancel buttons set the matching DialogResult and close it. Each edit to
''' TextBoxF0 copies its whole text into TextBoxF1, replacing anything typed there.
''' </summary>
Public Class hmd_DialogNewDisc

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextBoxF0_TextChanged(sender As Object, e As EventArgs) Handles TextBoxF0.TextChanged
        Me.TextBoxF1.Text = Me.TextBoxF0.Text
    End Sub
End Class
