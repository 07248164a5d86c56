''' <summary>
''' Edits one value from 0 to 255 through a hexadecimal and a decimal text box that mirror each
''' other; the valid button sets Validation_Status to True before closing, while cancel closes with
''' it left False, so callers read that field after the form closes.
''' </summary>
Public Class Modif_Mem

    Public Validation_Status As Boolean = False
    ''' <summary>
    ''' This is a guard: it is set to 1 before writing the other box, so that box's TextChanged
    ''' handler sees 1 and skips writing back.
    ''' </summary>
    Private Modif_Text_Value As Integer = 0

    Private Sub ButtonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonValid.Click

        Validation_Status = True
        Me.Close()
    End Sub

    Private Sub ButtonAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnul.Click

        Me.Close()
    End Sub

    Private Sub TextBoxValueH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxValueH.TextChanged

        If MainForm.Conv_Strg_To_Int(TextBoxValueH.Text) > 255 Then
            ' Resetting to "0" raises TextChanged again, and that pass copies 0 into the other
            ' box.
            TextBoxValueH.Text = "0"
            Exit Sub
        End If
        Select Case Modif_Text_Value
            Case 0
                Modif_Text_Value = 1
                TextBoxValueD.Text = MainForm.Conv_Strg_To_Int(TextBoxValueH.Text)
            Case Else
        End Select
        Modif_Text_Value = 0

    End Sub

    Private Sub TextBoxValueD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxValueD.TextChanged

        If Val(TextBoxValueD.Text) > 255 Then
            TextBoxValueD.Text = "0"
            Exit Sub
        End If
        Select Case Modif_Text_Value
            Case 0
                Modif_Text_Value = 1
                TextBoxValueH.Text = MainForm.Caractere_hex(Val(TextBoxValueD.Text))
            Case Else
        End Select
        Modif_Text_Value = 0

    End Sub
End Class
