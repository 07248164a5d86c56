Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub ButtonGPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGPL.Click
        Dim Licence As New Aff_GPL
        Licence.ShowDialog()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
