''' <summary>
''' Dialog whose GPL button opens a new Aff_GPL form modally until it closes, while OK simply closes
''' this box.
''' </summary>
Public Class AboutBox

    Private Sub ButtonGPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGPL.Click
        Dim Licence As New Aff_GPL
        Licence.ShowDialog()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
