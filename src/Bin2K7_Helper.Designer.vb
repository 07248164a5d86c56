<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bin2K7_Helper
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RichTextHelp = New System.Windows.Forms.RichTextBox()
        Me.Button_HR_P = New System.Windows.Forms.Button()
        Me.Button_HR_V = New System.Windows.Forms.Button()
        Me.Button_BR_P = New System.Windows.Forms.Button()
        Me.Button_BR_V = New System.Windows.Forms.Button()
        Me.Button_C0C2 = New System.Windows.Forms.Button()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.ButtonC1C3 = New System.Windows.Forms.Button()
        Me.ComboBoxC0 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxC2 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxC1 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxC3 = New System.Windows.Forms.ComboBox()
        Me.CheckBoxHT = New System.Windows.Forms.CheckBox()
        Me.ButtonBandH = New System.Windows.Forms.Button()
        Me.ButtonDecoB = New System.Windows.Forms.Button()
        Me.ButtonCls = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(688, 300)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'RichTextHelp
        '
        Me.RichTextHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextHelp.Location = New System.Drawing.Point(12, 12)
        Me.RichTextHelp.Name = "RichTextHelp"
        Me.RichTextHelp.ReadOnly = True
        Me.RichTextHelp.Size = New System.Drawing.Size(512, 23)
        Me.RichTextHelp.TabIndex = 3
        Me.RichTextHelp.Text = "Prédifinition de quelques fonctions utiles pour le bloc FE (Remplissage avec une " & _
    "donnée)"
        '
        'Button_HR_P
        '
        Me.Button_HR_P.Location = New System.Drawing.Point(12, 78)
        Me.Button_HR_P.Name = "Button_HR_P"
        Me.Button_HR_P.Size = New System.Drawing.Size(423, 23)
        Me.Button_HR_P.TabIndex = 5
        Me.Button_HR_P.Text = "Passage en HR, Page PROGRAMME"
        Me.Button_HR_P.UseVisualStyleBackColor = True
        '
        'Button_HR_V
        '
        Me.Button_HR_V.Location = New System.Drawing.Point(12, 107)
        Me.Button_HR_V.Name = "Button_HR_V"
        Me.Button_HR_V.Size = New System.Drawing.Size(423, 23)
        Me.Button_HR_V.TabIndex = 6
        Me.Button_HR_V.Text = "Passage en HR, Page VIDEO"
        Me.Button_HR_V.UseVisualStyleBackColor = True
        '
        'Button_BR_P
        '
        Me.Button_BR_P.Location = New System.Drawing.Point(12, 136)
        Me.Button_BR_P.Name = "Button_BR_P"
        Me.Button_BR_P.Size = New System.Drawing.Size(423, 23)
        Me.Button_BR_P.TabIndex = 7
        Me.Button_BR_P.Text = "Passage en BR, Page PROGRAMME"
        Me.Button_BR_P.UseVisualStyleBackColor = True
        '
        'Button_BR_V
        '
        Me.Button_BR_V.Location = New System.Drawing.Point(12, 165)
        Me.Button_BR_V.Name = "Button_BR_V"
        Me.Button_BR_V.Size = New System.Drawing.Size(423, 23)
        Me.Button_BR_V.TabIndex = 8
        Me.Button_BR_V.Text = "Passage en BR, Page VIDEO"
        Me.Button_BR_V.UseVisualStyleBackColor = True
        '
        'Button_C0C2
        '
        Me.Button_C0C2.Location = New System.Drawing.Point(12, 194)
        Me.Button_C0C2.Name = "Button_C0C2"
        Me.Button_C0C2.Size = New System.Drawing.Size(423, 23)
        Me.Button_C0C2.TabIndex = 9
        Me.Button_C0C2.Text = "Définition couleur 0 et 2"
        Me.Button_C0C2.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Location = New System.Drawing.Point(441, 199)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(61, 13)
        Me.RichTextBox2.TabIndex = 10
        Me.RichTextBox2.Text = "Couleur 0 :"
        '
        'RichTextBox4
        '
        Me.RichTextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox4.Location = New System.Drawing.Point(588, 199)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.ReadOnly = True
        Me.RichTextBox4.Size = New System.Drawing.Size(61, 13)
        Me.RichTextBox4.TabIndex = 14
        Me.RichTextBox4.Text = "Couleur 2 :"
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox3.Location = New System.Drawing.Point(588, 228)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ReadOnly = True
        Me.RichTextBox3.Size = New System.Drawing.Size(61, 13)
        Me.RichTextBox3.TabIndex = 19
        Me.RichTextBox3.Text = "Couleur 3 :"
        '
        'RichTextBox5
        '
        Me.RichTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox5.Location = New System.Drawing.Point(441, 228)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.ReadOnly = True
        Me.RichTextBox5.Size = New System.Drawing.Size(61, 13)
        Me.RichTextBox5.TabIndex = 17
        Me.RichTextBox5.Text = "Couleur 1 :"
        '
        'ButtonC1C3
        '
        Me.ButtonC1C3.Location = New System.Drawing.Point(12, 223)
        Me.ButtonC1C3.Name = "ButtonC1C3"
        Me.ButtonC1C3.Size = New System.Drawing.Size(423, 23)
        Me.ButtonC1C3.TabIndex = 16
        Me.ButtonC1C3.Text = "Définition couleur 1 et 3"
        Me.ButtonC1C3.UseVisualStyleBackColor = True
        '
        'ComboBoxC0
        '
        Me.ComboBoxC0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxC0.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxC0.FormattingEnabled = True
        Me.ComboBoxC0.Items.AddRange(New Object() {"0 Noir", "1 Rouge", "2 Vert", "3 Jaune", "4 Bleu", "5 Magenta", "6 Cyan", "7 Blanc"})
        Me.ComboBoxC0.Location = New System.Drawing.Point(502, 196)
        Me.ComboBoxC0.Name = "ComboBoxC0"
        Me.ComboBoxC0.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxC0.TabIndex = 21
        Me.ComboBoxC0.Text = "0 Noir"
        '
        'ComboBoxC2
        '
        Me.ComboBoxC2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxC2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxC2.FormattingEnabled = True
        Me.ComboBoxC2.Items.AddRange(New Object() {"0 Noir", "1 Rouge", "2 Vert", "3 Jaune", "4 Bleu", "5 Magenta", "6 Cyan", "7 Blanc"})
        Me.ComboBoxC2.Location = New System.Drawing.Point(656, 196)
        Me.ComboBoxC2.Name = "ComboBoxC2"
        Me.ComboBoxC2.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxC2.TabIndex = 22
        Me.ComboBoxC2.Text = "0 Noir"
        '
        'ComboBoxC1
        '
        Me.ComboBoxC1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxC1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxC1.FormattingEnabled = True
        Me.ComboBoxC1.Items.AddRange(New Object() {"0 Noir", "1 Rouge", "2 Vert", "3 Jaune", "4 Bleu", "5 Magenta", "6 Cyan", "7 Blanc"})
        Me.ComboBoxC1.Location = New System.Drawing.Point(502, 225)
        Me.ComboBoxC1.Name = "ComboBoxC1"
        Me.ComboBoxC1.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxC1.TabIndex = 23
        Me.ComboBoxC1.Text = "0 Noir"
        '
        'ComboBoxC3
        '
        Me.ComboBoxC3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxC3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxC3.FormattingEnabled = True
        Me.ComboBoxC3.Items.AddRange(New Object() {"0 Noir", "1 Rouge", "2 Vert", "3 Jaune", "4 Bleu", "5 Magenta", "6 Cyan", "7 Blanc"})
        Me.ComboBoxC3.Location = New System.Drawing.Point(655, 223)
        Me.ComboBoxC3.Name = "ComboBoxC3"
        Me.ComboBoxC3.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxC3.TabIndex = 24
        Me.ComboBoxC3.Text = "0 Noir"
        '
        'CheckBoxHT
        '
        Me.CheckBoxHT.AutoSize = True
        Me.CheckBoxHT.Location = New System.Drawing.Point(738, 225)
        Me.CheckBoxHT.Name = "CheckBoxHT"
        Me.CheckBoxHT.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxHT.TabIndex = 25
        Me.CheckBoxHT.Text = "Half Tone (2)"
        Me.CheckBoxHT.UseVisualStyleBackColor = True
        '
        'ButtonBandH
        '
        Me.ButtonBandH.Location = New System.Drawing.Point(12, 281)
        Me.ButtonBandH.Name = "ButtonBandH"
        Me.ButtonBandH.Size = New System.Drawing.Size(423, 23)
        Me.ButtonBandH.TabIndex = 26
        Me.ButtonBandH.Text = "Bande décorative HAUTE (HR)"
        Me.ButtonBandH.UseVisualStyleBackColor = True
        '
        'ButtonDecoB
        '
        Me.ButtonDecoB.Location = New System.Drawing.Point(12, 310)
        Me.ButtonDecoB.Name = "ButtonDecoB"
        Me.ButtonDecoB.Size = New System.Drawing.Size(423, 23)
        Me.ButtonDecoB.TabIndex = 27
        Me.ButtonDecoB.Text = "Bande décorative BASSE (HR)"
        Me.ButtonDecoB.UseVisualStyleBackColor = True
        '
        'ButtonCls
        '
        Me.ButtonCls.Location = New System.Drawing.Point(12, 252)
        Me.ButtonCls.Name = "ButtonCls"
        Me.ButtonCls.Size = New System.Drawing.Size(423, 23)
        Me.ButtonCls.TabIndex = 28
        Me.ButtonCls.Text = "Efface écran (HR)"
        Me.ButtonCls.UseVisualStyleBackColor = True
        '
        'Bin2K7_Helper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(846, 341)
        Me.Controls.Add(Me.ButtonCls)
        Me.Controls.Add(Me.ButtonDecoB)
        Me.Controls.Add(Me.ButtonBandH)
        Me.Controls.Add(Me.CheckBoxHT)
        Me.Controls.Add(Me.ComboBoxC3)
        Me.Controls.Add(Me.ComboBoxC1)
        Me.Controls.Add(Me.ComboBoxC2)
        Me.Controls.Add(Me.ComboBoxC0)
        Me.Controls.Add(Me.RichTextBox3)
        Me.Controls.Add(Me.RichTextBox5)
        Me.Controls.Add(Me.ButtonC1C3)
        Me.Controls.Add(Me.RichTextBox4)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.Button_C0C2)
        Me.Controls.Add(Me.Button_BR_V)
        Me.Controls.Add(Me.Button_BR_P)
        Me.Controls.Add(Me.Button_HR_V)
        Me.Controls.Add(Me.Button_HR_P)
        Me.Controls.Add(Me.RichTextHelp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Bin2K7_Helper"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bin2K7_Helper"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RichTextHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_HR_P As System.Windows.Forms.Button
    Friend WithEvents Button_HR_V As System.Windows.Forms.Button
    Friend WithEvents Button_BR_P As System.Windows.Forms.Button
    Friend WithEvents Button_BR_V As System.Windows.Forms.Button
    Friend WithEvents Button_C0C2 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox5 As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonC1C3 As System.Windows.Forms.Button
    Friend WithEvents ComboBoxC0 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxC2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxC1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxC3 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxHT As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonBandH As System.Windows.Forms.Button
    Friend WithEvents ButtonDecoB As System.Windows.Forms.Button
    Friend WithEvents ButtonCls As System.Windows.Forms.Button
End Class
