''' <summary>
''' Dialog for entering start addresses as text. OK and Cancel set DialogResult before closing, so
''' the caller can read the outcome. The SP checkbox shows or hides its label and field, and the
''' preset buttons fill in fixed address values.
''' </summary>
Public Class Adr_Lancement

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckSP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckSP.CheckedChanged

        Label4.Visible = CheckSP.Checked
        TextAdr_SP.Visible = CheckSP.Checked

    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        TextAdr_Chgmt.Text = "6000"
        TextAdr_PC.Text = "6000"
        CheckSP.Checked = True


        ' This repeats the visibility sync because CheckedChanged does not fire when the box was
        ' already checked. Without it, the SP label and field could stay hidden.
        Label4.Visible = CheckSP.Checked
        TextAdr_SP.Visible = CheckSP.Checked
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        TextAdr_B.Text = "A000"

    End Sub


    Private Sub ButtonBP_4200_Click(sender As System.Object, e As System.EventArgs) Handles ButtonBP_4200.Click

        TextAdr_B.Text = "4200"


    End Sub
End Class
