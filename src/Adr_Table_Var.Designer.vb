<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Adr_Table_Var
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButtonProg = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVideo = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox8_8 = New System.Windows.Forms.CheckBox()
        Me.RadioButton24b = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMot = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOctet = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Adr_Symb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCharge = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Choix de l'adresse à surveiller  :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(347, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Vous pouvez saisir soit l'adresse directement (en HEXA), "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(467, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Soit saisir directement son symbole (telque importé, via PASMO par exemple)"
        '
        'RadioButtonProg
        '
        Me.RadioButtonProg.AutoSize = True
        Me.RadioButtonProg.Location = New System.Drawing.Point(11, 26)
        Me.RadioButtonProg.Name = "RadioButtonProg"
        Me.RadioButtonProg.Size = New System.Drawing.Size(154, 20)
        Me.RadioButtonProg.TabIndex = 3
        Me.RadioButtonProg.TabStop = True
        Me.RadioButtonProg.Text = "Mémoire programme"
        Me.RadioButtonProg.UseVisualStyleBackColor = True
        '
        'RadioButtonVideo
        '
        Me.RadioButtonVideo.AutoSize = True
        Me.RadioButtonVideo.Location = New System.Drawing.Point(11, 54)
        Me.RadioButtonVideo.Name = "RadioButtonVideo"
        Me.RadioButtonVideo.Size = New System.Drawing.Size(118, 20)
        Me.RadioButtonVideo.TabIndex = 4
        Me.RadioButtonVideo.TabStop = True
        Me.RadioButtonVideo.Text = "Mémoire vidéo"
        Me.RadioButtonVideo.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonProg)
        Me.GroupBox1.Controls.Add(Me.RadioButtonVideo)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(236, 87)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mémoire (Hector uniquement)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox8_8)
        Me.GroupBox2.Controls.Add(Me.RadioButton24b)
        Me.GroupBox2.Controls.Add(Me.RadioButtonMot)
        Me.GroupBox2.Controls.Add(Me.RadioButtonOctet)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(314, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(274, 107)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Taille variable"
        '
        'CheckBox8_8
        '
        Me.CheckBox8_8.AutoSize = True
        Me.CheckBox8_8.Checked = True
        Me.CheckBox8_8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8_8.Location = New System.Drawing.Point(143, 48)
        Me.CheckBox8_8.Name = "CheckBox8_8"
        Me.CheckBox8_8.Size = New System.Drawing.Size(93, 20)
        Me.CheckBox8_8.TabIndex = 3
        Me.CheckBox8_8.Text = "Visu en 8.8"
        Me.CheckBox8_8.UseVisualStyleBackColor = True
        '
        'RadioButton24b
        '
        Me.RadioButton24b.AutoSize = True
        Me.RadioButton24b.Location = New System.Drawing.Point(10, 75)
        Me.RadioButton24b.Name = "RadioButton24b"
        Me.RadioButton24b.Size = New System.Drawing.Size(107, 20)
        Me.RadioButton24b.TabIndex = 2
        Me.RadioButton24b.TabStop = True
        Me.RadioButton24b.Text = "Mot de 24bits"
        Me.RadioButton24b.UseVisualStyleBackColor = True
        '
        'RadioButtonMot
        '
        Me.RadioButtonMot.AutoSize = True
        Me.RadioButtonMot.Location = New System.Drawing.Point(10, 48)
        Me.RadioButtonMot.Name = "RadioButtonMot"
        Me.RadioButtonMot.Size = New System.Drawing.Size(107, 20)
        Me.RadioButtonMot.TabIndex = 1
        Me.RadioButtonMot.TabStop = True
        Me.RadioButtonMot.Text = "Mot de 16bits"
        Me.RadioButtonMot.UseVisualStyleBackColor = True
        '
        'RadioButtonOctet
        '
        Me.RadioButtonOctet.AutoSize = True
        Me.RadioButtonOctet.Location = New System.Drawing.Point(10, 21)
        Me.RadioButtonOctet.Name = "RadioButtonOctet"
        Me.RadioButtonOctet.Size = New System.Drawing.Size(59, 20)
        Me.RadioButtonOctet.TabIndex = 0
        Me.RadioButtonOctet.TabStop = True
        Me.RadioButtonOctet.Text = "Octet"
        Me.RadioButtonOctet.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(167, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "(ou16.8)"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(367, 317)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(97, 40)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(484, 317)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(94, 40)
        Me.ButtonCancel.TabIndex = 8
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Adr_Symb
        '
        Me.Adr_Symb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Adr_Symb.Location = New System.Drawing.Point(181, 234)
        Me.Adr_Symb.Name = "Adr_Symb"
        Me.Adr_Symb.Size = New System.Drawing.Size(203, 30)
        Me.Adr_Symb.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Adresse/symbole :"
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(12, 311)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(117, 46)
        Me.ButtonSave.TabIndex = 11
        Me.ButtonSave.Text = "Sauvegarde Table"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonCharge
        '
        Me.ButtonCharge.Location = New System.Drawing.Point(135, 311)
        Me.ButtonCharge.Name = "ButtonCharge"
        Me.ButtonCharge.Size = New System.Drawing.Size(117, 46)
        Me.ButtonCharge.TabIndex = 12
        Me.ButtonCharge.Text = "Charge Table"
        Me.ButtonCharge.UseVisualStyleBackColor = True
        '
        'Adr_Table_Var
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 369)
        Me.Controls.Add(Me.ButtonCharge)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Adr_Symb)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Adr_Table_Var"
        Me.Text = "Choix variable à ajouter à la liste de surveillance"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents RadioButtonProg As RadioButton
    Friend WithEvents RadioButtonVideo As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButtonMot As RadioButton
    Friend WithEvents RadioButtonOctet As RadioButton
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents Adr_Symb As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonCharge As Button
    Friend WithEvents CheckBox8_8 As CheckBox
    Friend WithEvents RadioButton24b As RadioButton
    Friend WithEvents Label5 As Label
End Class
