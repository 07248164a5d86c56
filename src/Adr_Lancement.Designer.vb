<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Adr_Lancement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Adr_Lancement))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextAdr_PC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextAdr_Chgmt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextAdr_SP = New System.Windows.Forms.TextBox()
        Me.CheckSP = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextAdr_B = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButtonBP_4200 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(419, 256)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'TextAdr_PC
        '
        Me.TextAdr_PC.Location = New System.Drawing.Point(270, 37)
        Me.TextAdr_PC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextAdr_PC.Name = "TextAdr_PC"
        Me.TextAdr_PC.Size = New System.Drawing.Size(61, 22)
        Me.TextAdr_PC.TabIndex = 4
        Me.TextAdr_PC.Text = "4200"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Adresse de lancement  d'Hector (PC)  = "
        '
        'TextAdr_Chgmt
        '
        Me.TextAdr_Chgmt.Location = New System.Drawing.Point(270, 76)
        Me.TextAdr_Chgmt.Margin = New System.Windows.Forms.Padding(4)
        Me.TextAdr_Chgmt.Name = "TextAdr_Chgmt"
        Me.TextAdr_Chgmt.Size = New System.Drawing.Size(61, 22)
        Me.TextAdr_Chgmt.TabIndex = 5
        Me.TextAdr_Chgmt.Text = "4200"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 80)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Adresse de chargement du fichier = "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(274, 11)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "(Hexa)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 176)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Valeur SP ="
        Me.Label4.Visible = False
        '
        'TextAdr_SP
        '
        Me.TextAdr_SP.Location = New System.Drawing.Point(270, 173)
        Me.TextAdr_SP.Margin = New System.Windows.Forms.Padding(4)
        Me.TextAdr_SP.Name = "TextAdr_SP"
        Me.TextAdr_SP.Size = New System.Drawing.Size(61, 22)
        Me.TextAdr_SP.TabIndex = 8
        Me.TextAdr_SP.Text = "A000"
        Me.TextAdr_SP.Visible = False
        '
        'CheckSP
        '
        Me.CheckSP.AutoSize = True
        Me.CheckSP.Location = New System.Drawing.Point(29, 175)
        Me.CheckSP.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckSP.Name = "CheckSP"
        Me.CheckSP.Size = New System.Drawing.Size(115, 20)
        Me.CheckSP.TabIndex = 10
        Me.CheckSP.Text = "Modif Reg SP "
        Me.CheckSP.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(360, 61)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "@ 6000"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextAdr_B
        '
        Me.TextAdr_B.Location = New System.Drawing.Point(270, 116)
        Me.TextAdr_B.Margin = New System.Windows.Forms.Padding(4)
        Me.TextAdr_B.Name = "TextAdr_B"
        Me.TextAdr_B.Size = New System.Drawing.Size(159, 22)
        Me.TextAdr_B.TabIndex = 12
        Me.TextAdr_B.Text = "FFFF"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 119)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(240, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Breakpoint (Adr en Hexa ou symbole) ="
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(534, 112)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 30)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "@ A000"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButtonBP_4200
        '
        Me.ButtonBP_4200.Location = New System.Drawing.Point(437, 112)
        Me.ButtonBP_4200.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonBP_4200.Name = "ButtonBP_4200"
        Me.ButtonBP_4200.Size = New System.Drawing.Size(89, 30)
        Me.ButtonBP_4200.TabIndex = 15
        Me.ButtonBP_4200.Text = "@ 4200"
        Me.ButtonBP_4200.UseVisualStyleBackColor = True
        '
        'Adr_Lancement
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(630, 300)
        Me.Controls.Add(Me.ButtonBP_4200)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextAdr_B)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckSP)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextAdr_SP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextAdr_Chgmt)
        Me.Controls.Add(Me.TextAdr_PC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Adr_Lancement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Saisissez l'adresse de lancement du Z80 ( registre PC ) "
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextAdr_PC As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextAdr_Chgmt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextAdr_SP As System.Windows.Forms.TextBox
    Friend WithEvents CheckSP As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextAdr_B As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButtonBP_4200 As System.Windows.Forms.Button
End Class
