''' <summary>
''' Dialog that lets the user pick one preset write and returns it through three public strings:
''' Adr_Ch holds an address, Oct a value and Nb a length. Every preset button goes through
''' Set_Leave, which fills all three fields and closes the dialog with DialogResult OK. A caller
''' should therefore read the fields only after ShowDialog returns OK. Cancel closes without
''' touching the fields, so they keep whatever they held before.
''' </summary>
Public Class Bin2K7_Helper
    Public Adr_Ch, Nb, Oct As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The fields are set before Close, so they are already filled in when ShowDialog returns to
    ''' the caller.
    ''' </summary>
    Private Sub Set_Leave(ByVal Adr As String, ByVal Value As String, ByVal Lgt As String)
        Adr_Ch = Adr
        Oct = Value
        Nb = Lgt
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_HR_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HR_P.Click
        Set_Leave("0808", "1", "1")
    End Sub

    Private Sub Button_HR_V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HR_V.Click
        Set_Leave("0800", "1", "1")
    End Sub
    Private Sub Button_BR_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BR_P.Click
        Set_Leave("080C", "1", "1")
    End Sub

    Private Sub Button_BR_V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BR_V.Click
        Set_Leave("0804", "1", "1")
    End Sub

    Private Sub Button_C0C2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_C0C2.Click
        Dim x As Byte
        ' Each index is masked to three bits, with C0 in bits 0–2 and C2 in bits 3–5. For example,
        ' indexes 2 and 5 give 2 + 40 = 42, which is sent as "2A".
        x = (ComboBoxC0.SelectedIndex And 7) + ((ComboBoxC2.SelectedIndex And 7) << 3)
        ' In hexadecimal, as Bin2K7 reads its fields.
        Set_Leave("1000", Hex(x), "1")

    End Sub
    Private Sub ButtonC1C3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonC1C3.Click
        Dim x As Byte
        x = (ComboBoxC1.SelectedIndex And 7) + ((ComboBoxC3.SelectedIndex And 7) << 3)
        If CheckBoxHT.Checked = True Then
            ' Bit 6 is free after the two 3-bit fields, so adding &H40 sets it, and the sum stays
            ' at most 127.
            x = x + &H40
        End If
        Set_Leave("1800", Hex(x), "1")

    End Sub

    Private Sub ButtonBandH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBandH.Click
        Set_Leave("C000", "11", "1900")

    End Sub

    Private Sub ButtonDecoB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDecoB.Click
        Set_Leave("DF00", "22", "1900")

    End Sub

    Private Sub ButtonCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCls.Click
        Set_Leave("C000", "0", "3800")
    End Sub
End Class
