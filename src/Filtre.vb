''' <summary>
''' Lets the user edit ten filter coefficients held in MainForm.h through the numeric controls
''' Num_H_0 to Num_H_9. Opening the form copies MainForm.h into the controls, and the preset buttons
''' overwrite only the controls. OK and Apply write the controls back to MainForm.h and recompute
''' MainForm.Filtre_KhMoyen. Cancel closes without writing, so any edits or presets are discarded.
''' </summary>
Public Class Filtre

    ''' <summary>
    ''' Control Num_H_n is copied into MainForm.h(n), one by one.
    ''' </summary>
    Private Sub Load_Param()
        MainForm.h(0) = Num_H_0.Value
        MainForm.h(1) = Num_H_1.Value
        MainForm.h(2) = Num_H_2.Value
        MainForm.h(3) = Num_H_3.Value
        MainForm.h(4) = Num_H_4.Value
        MainForm.h(5) = Num_H_5.Value
        MainForm.h(6) = Num_H_6.Value
        MainForm.h(7) = Num_H_7.Value
        MainForm.h(8) = Num_H_8.Value
        MainForm.h(9) = Num_H_9.Value


        'Calcul du gain moyen du filtre
        '-------------------------------
        MainForm.Filtre_KhMoyen = 0

        ' The bound is inclusive, so Filtre_Prof + 1 coefficients are summed and nothing is
        ' divided. For example, with Filtre_Prof = 3 and the Button10_12 preset, the result is
        ' 1734 + 700 + 797 + 863 = 4094.
        For i As Integer = 0 To MainForm.Filtre_Prof Step 1
            MainForm.Filtre_KhMoyen += MainForm.h(i)
        Next i
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The values are stored before closing, because closing alone keeps nothing.
        Load_Param()
        Me.Close()
    End Sub

    Private Sub Filtre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This shows the values currently stored, so an earlier Apply or OK is reflected here.
        Num_H_0.Value = MainForm.h(0)
        Num_H_1.Value = MainForm.h(1)
        Num_H_2.Value = MainForm.h(2)
        Num_H_3.Value = MainForm.h(3)
        Num_H_4.Value = MainForm.h(4)
        Num_H_5.Value = MainForm.h(5)
        Num_H_6.Value = MainForm.h(6)
        Num_H_7.Value = MainForm.h(7)
        Num_H_8.Value = MainForm.h(8)
        Num_H_9.Value = MainForm.h(9)
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Every preset is symmetric, with h(0) = h(9) and h(4) = h(5). It changes only the controls
    ''' until OK or Apply is pressed.
    ''' </summary>
    Private Sub Button10_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10_12.Click
        Num_H_0.Value = 1734
        Num_H_1.Value = 700
        Num_H_2.Value = 797
        Num_H_3.Value = 863
        Num_H_4.Value = 899
        Num_H_5.Value = 899
        Num_H_6.Value = 863
        Num_H_7.Value = 797
        Num_H_8.Value = 700
        Num_H_9.Value = 1734
    End Sub

    Private Sub Button15_18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15_18.Click
        Num_H_0.Value = 2080
        Num_H_1.Value = 1860
        Num_H_2.Value = 2413
        Num_H_3.Value = 2844
        Num_H_4.Value = 3075
        Num_H_5.Value = 3075
        Num_H_6.Value = 2844
        Num_H_7.Value = 2413
        Num_H_8.Value = 1860
        Num_H_9.Value = 2080
    End Sub

    Private Sub Button6_7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6_7.Click
        Num_H_0.Value = 1575
        Num_H_1.Value = 221
        Num_H_2.Value = 229
        Num_H_3.Value = 234
        Num_H_4.Value = 238
        Num_H_5.Value = 238
        Num_H_6.Value = 234
        Num_H_7.Value = 229
        Num_H_8.Value = 221
        Num_H_9.Value = 1575

    End Sub
    Private Sub Button22_25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button22_25.Click
        Num_H_0.Value = 1476
        Num_H_1.Value = 4452
        Num_H_2.Value = 5670
        Num_H_3.Value = 8137
        Num_H_4.Value = 9102
        Num_H_5.Value = 9102
        Num_H_6.Value = 8137
        Num_H_7.Value = 5670
        Num_H_8.Value = 4452
        Num_H_9.Value = 1476
    End Sub

    ''' <summary>
    ''' This stores the values and updates the total while leaving the form open.
    ''' </summary>
    Private Sub ButtonAppy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAppy.Click
        Load_Param()
    End Sub

End Class
