<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Modif_Mem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Modif_Mem))
        Me.ButtonValid = New System.Windows.Forms.Button()
        Me.ButtonAnnul = New System.Windows.Forms.Button()
        Me.ComboBoxROM = New System.Windows.Forms.ComboBox()
        Me.ComboBoxRAM = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxValueH = New System.Windows.Forms.TextBox()
        Me.TextBoxAdress = New System.Windows.Forms.TextBox()
        Me.TextBoxValueD = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelNom = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonValid
        '
        Me.ButtonValid.Location = New System.Drawing.Point(331, 161)
        Me.ButtonValid.Name = "ButtonValid"
        Me.ButtonValid.Size = New System.Drawing.Size(75, 23)
        Me.ButtonValid.TabIndex = 6
        Me.ButtonValid.Text = "Validation"
        Me.ButtonValid.UseVisualStyleBackColor = True
        '
        'ButtonAnnul
        '
        Me.ButtonAnnul.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAnnul.Location = New System.Drawing.Point(412, 161)
        Me.ButtonAnnul.Name = "ButtonAnnul"
        Me.ButtonAnnul.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAnnul.TabIndex = 7
        Me.ButtonAnnul.Text = "Annulation"
        Me.ButtonAnnul.UseVisualStyleBackColor = True
        '
        'ComboBoxROM
        '
        Me.ComboBoxROM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxROM.Items.AddRange(New Object() {"Page 0", "Page 1", "Page 2"})
        Me.ComboBoxROM.Location = New System.Drawing.Point(166, 50)
        Me.ComboBoxROM.Name = "ComboBoxROM"
        Me.ComboBoxROM.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxROM.TabIndex = 4
        '
        'ComboBoxRAM
        '
        Me.ComboBoxRAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRAM.Items.AddRange(New Object() {"Programme", "Vidéo"})
        Me.ComboBoxRAM.Location = New System.Drawing.Point(308, 50)
        Me.ComboBoxRAM.Name = "ComboBoxRAM"
        Me.ComboBoxRAM.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxRAM.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Page mémoire ROM"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(305, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Page mémoire RAM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Adresse"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(235, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Valeur à modifier"
        '
        'TextBoxValueH
        '
        Me.TextBoxValueH.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxValueH.Location = New System.Drawing.Point(205, 105)
        Me.TextBoxValueH.Name = "TextBoxValueH"
        Me.TextBoxValueH.Size = New System.Drawing.Size(53, 26)
        Me.TextBoxValueH.TabIndex = 2
        Me.TextBoxValueH.Text = "XX"
        Me.TextBoxValueH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxAdress
        '
        Me.TextBoxAdress.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxAdress.Location = New System.Drawing.Point(37, 45)
        Me.TextBoxAdress.Name = "TextBoxAdress"
        Me.TextBoxAdress.Size = New System.Drawing.Size(53, 26)
        Me.TextBoxAdress.TabIndex = 1
        Me.TextBoxAdress.Text = "XXXX"
        Me.TextBoxAdress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxValueD
        '
        Me.TextBoxValueD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxValueD.Location = New System.Drawing.Point(301, 105)
        Me.TextBoxValueD.Name = "TextBoxValueD"
        Me.TextBoxValueD.Size = New System.Drawing.Size(53, 26)
        Me.TextBoxValueD.TabIndex = 3
        Me.TextBoxValueD.Text = "XXx"
        Me.TextBoxValueD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Hexadécimale"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(304, 134)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(51, 13)
        Me.label6.TabIndex = 3
        Me.label6.Text = "Décimale"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Hexadécimale"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 173)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(307, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "L'écriture en ROM ne sera pas prise en compte, mais les e/s le seront !"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Processeur :"
        '
        'LabelNom
        '
        Me.LabelNom.AutoSize = True
        Me.LabelNom.Location = New System.Drawing.Point(78, 5)
        Me.LabelNom.Name = "LabelNom"
        Me.LabelNom.Size = New System.Drawing.Size(21, 13)
        Me.LabelNom.TabIndex = 10
        Me.LabelNom.Text = "XX"
        '
        'Modif_Mem
        '
        Me.AcceptButton = Me.ButtonValid
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAnnul
        Me.ClientSize = New System.Drawing.Size(498, 188)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.LabelNom)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxAdress)
        Me.Controls.Add(Me.TextBoxValueD)
        Me.Controls.Add(Me.TextBoxValueH)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxRAM)
        Me.Controls.Add(Me.ComboBoxROM)
        Me.Controls.Add(Me.ButtonAnnul)
        Me.Controls.Add(Me.ButtonValid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Modif_Mem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modification Mémoire"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonValid As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnul As System.Windows.Forms.Button
    Friend WithEvents ComboBoxROM As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxRAM As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxValueH As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAdress As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxValueD As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LabelNom As System.Windows.Forms.Label
End Class
