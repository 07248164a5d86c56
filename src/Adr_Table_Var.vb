''' <summary>
''' Dialog whose buttons all close it; Cancel, Save and Load first write a fixed marker text into
''' Adr_Symb, OK leaves that text as it is, and loading checks two radio buttons.
''' </summary>
Public Class Adr_Table_Var
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub


    Private Sub Adr_Table_Var_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set on every load, so these two options start checked each time the form opens.
        RadioButtonProg.Checked = True
        RadioButtonOctet.Checked = True
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Cancel overwrites Adr_Symb with "0000", unlike OK, which keeps the current text.
        Adr_Symb.Text = "0000"
        Me.Close()
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Adr_Symb.Text = "Sauve_Load_tableVariabletoto"
        Me.Close()
    End Sub

    Private Sub ButtonCharge_Click(sender As Object, e As EventArgs) Handles ButtonCharge.Click
        Adr_Symb.Text = "Load_Sauve_tableVariabletoto"
        Me.Close()
    End Sub
End Class
