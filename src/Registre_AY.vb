''' <summary>
''' Saisie d'un registre de l'AY-3-8912 depuis le panneau de debug : numéro (0 à 15) et valeur
''' (0 à 255), en décimal ; l'appelant lit Tb_Num_reg et Tb_Val avec Val.
''' </summary>
Public Class Registre_AY

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
