''' <summary>
''' Display window whose quit button's handler simply closes the form.
''' </summary>
Public Class Aff_GPL

    Private Sub ButtonQuit_Click(sender As System.Object, e As System.EventArgs) Handles ButtonQuit.Click

        Me.Close()

    End Sub
End Class
