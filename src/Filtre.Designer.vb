<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Filtre
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Num_H_9 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_8 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_7 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_6 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_5 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_1 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_2 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_3 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_4 = New System.Windows.Forms.NumericUpDown()
        Me.Num_H_0 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Button10_12 = New System.Windows.Forms.Button()
        Me.Button15_18 = New System.Windows.Forms.Button()
        Me.Button6_7 = New System.Windows.Forms.Button()
        Me.Button22_25 = New System.Windows.Forms.Button()
        Me.ButtonAppy = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Num_H_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_H_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(583, 358)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 24)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "Ok"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Num_H_9)
        Me.GroupBox1.Controls.Add(Me.Num_H_8)
        Me.GroupBox1.Controls.Add(Me.Num_H_7)
        Me.GroupBox1.Controls.Add(Me.Num_H_6)
        Me.GroupBox1.Controls.Add(Me.Num_H_5)
        Me.GroupBox1.Controls.Add(Me.Num_H_1)
        Me.GroupBox1.Controls.Add(Me.Num_H_2)
        Me.GroupBox1.Controls.Add(Me.Num_H_3)
        Me.GroupBox1.Controls.Add(Me.Num_H_4)
        Me.GroupBox1.Controls.Add(Me.Num_H_0)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 294)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Coefficients du Filtre"
        '
        'Num_H_9
        '
        Me.Num_H_9.Location = New System.Drawing.Point(70, 255)
        Me.Num_H_9.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_9.Name = "Num_H_9"
        Me.Num_H_9.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_9.TabIndex = 19
        '
        'Num_H_8
        '
        Me.Num_H_8.Location = New System.Drawing.Point(70, 231)
        Me.Num_H_8.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_8.Name = "Num_H_8"
        Me.Num_H_8.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_8.TabIndex = 18
        '
        'Num_H_7
        '
        Me.Num_H_7.Location = New System.Drawing.Point(70, 207)
        Me.Num_H_7.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_7.Name = "Num_H_7"
        Me.Num_H_7.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_7.TabIndex = 17
        '
        'Num_H_6
        '
        Me.Num_H_6.Location = New System.Drawing.Point(70, 183)
        Me.Num_H_6.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_6.Name = "Num_H_6"
        Me.Num_H_6.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_6.TabIndex = 16
        '
        'Num_H_5
        '
        Me.Num_H_5.Location = New System.Drawing.Point(70, 159)
        Me.Num_H_5.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_5.Name = "Num_H_5"
        Me.Num_H_5.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_5.TabIndex = 15
        '
        'Num_H_1
        '
        Me.Num_H_1.Location = New System.Drawing.Point(70, 63)
        Me.Num_H_1.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_1.Name = "Num_H_1"
        Me.Num_H_1.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_1.TabIndex = 14
        '
        'Num_H_2
        '
        Me.Num_H_2.Location = New System.Drawing.Point(70, 87)
        Me.Num_H_2.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_2.Name = "Num_H_2"
        Me.Num_H_2.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_2.TabIndex = 13
        '
        'Num_H_3
        '
        Me.Num_H_3.Location = New System.Drawing.Point(70, 111)
        Me.Num_H_3.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_3.Name = "Num_H_3"
        Me.Num_H_3.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_3.TabIndex = 12
        '
        'Num_H_4
        '
        Me.Num_H_4.Location = New System.Drawing.Point(70, 135)
        Me.Num_H_4.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_4.Name = "Num_H_4"
        Me.Num_H_4.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_4.TabIndex = 11
        '
        'Num_H_0
        '
        Me.Num_H_0.Location = New System.Drawing.Point(70, 39)
        Me.Num_H_0.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.Num_H_0.Name = "Num_H_0"
        Me.Num_H_0.Size = New System.Drawing.Size(85, 20)
        Me.Num_H_0.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 257)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "h(9) ="
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 233)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "h(8) ="
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 209)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "h(7) ="
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "h(6) ="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 161)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "h(5) ="
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "h(4) ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "h(3) ="
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "h(2) ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "h(1) ="
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "h(0) ="
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(666, 358)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 24)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Button10_12
        '
        Me.Button10_12.Location = New System.Drawing.Point(6, 66)
        Me.Button10_12.Name = "Button10_12"
        Me.Button10_12.Size = New System.Drawing.Size(103, 23)
        Me.Button10_12.TabIndex = 3
        Me.Button10_12.Text = "10Khz - 12KHz"
        Me.Button10_12.UseVisualStyleBackColor = True
        '
        'Button15_18
        '
        Me.Button15_18.Location = New System.Drawing.Point(6, 95)
        Me.Button15_18.Name = "Button15_18"
        Me.Button15_18.Size = New System.Drawing.Size(103, 23)
        Me.Button15_18.TabIndex = 3
        Me.Button15_18.Text = "15Khz - 18KHz"
        Me.Button15_18.UseVisualStyleBackColor = True
        '
        'Button6_7
        '
        Me.Button6_7.Location = New System.Drawing.Point(6, 37)
        Me.Button6_7.Name = "Button6_7"
        Me.Button6_7.Size = New System.Drawing.Size(103, 23)
        Me.Button6_7.TabIndex = 4
        Me.Button6_7.Text = "6Khz - 7KHz"
        Me.Button6_7.UseVisualStyleBackColor = True
        '
        'Button22_25
        '
        Me.Button22_25.Location = New System.Drawing.Point(6, 124)
        Me.Button22_25.Name = "Button22_25"
        Me.Button22_25.Size = New System.Drawing.Size(103, 23)
        Me.Button22_25.TabIndex = 5
        Me.Button22_25.Text = "22Khz - 25KHz"
        Me.Button22_25.UseVisualStyleBackColor = True
        '
        'ButtonAppy
        '
        Me.ButtonAppy.Location = New System.Drawing.Point(255, 300)
        Me.ButtonAppy.Name = "ButtonAppy"
        Me.ButtonAppy.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAppy.TabIndex = 6
        Me.ButtonAppy.Text = "Appliquer"
        Me.ButtonAppy.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Filtre
        Me.PictureBox1.Location = New System.Drawing.Point(376, 72)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(371, 275)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button6_7)
        Me.GroupBox2.Controls.Add(Me.Button10_12)
        Me.GroupBox2.Controls.Add(Me.Button15_18)
        Me.GroupBox2.Controls.Add(Me.Button22_25)
        Me.GroupBox2.Location = New System.Drawing.Point(231, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(124, 155)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Près-réglages"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(361, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Pour paramètrer le filtre,FIR passe-bas, mettez en place les 10 coefficients :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(386, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(156, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Principe du filtre FIR passe-bas:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(355, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "VbHector continu à fonctionner, cliquez sur Appliquer pour tester en ""live"""
        '
        'Filtre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 394)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonAppy)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "Filtre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Paramétres du filtre son"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Num_H_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_H_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Num_H_9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_H_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Button10_12 As System.Windows.Forms.Button
    Friend WithEvents Button15_18 As System.Windows.Forms.Button
    Friend WithEvents Button6_7 As System.Windows.Forms.Button
    Friend WithEvents Button22_25 As System.Windows.Forms.Button
    Friend WithEvents ButtonAppy As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
