<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTitre = New System.Windows.Forms.Label()
        Me.LabelTexte = New System.Windows.Forms.Label()
        Me.ButtonGPL = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelTitre
        '
        Me.LabelTitre.AutoSize = True
        Me.LabelTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelTitre.Location = New System.Drawing.Point(12, 12)
        Me.LabelTitre.Name = "LabelTitre"
        Me.LabelTitre.Text = "Emulateur Hector"
        '
        'LabelTexte
        '
        Me.LabelTexte.Location = New System.Drawing.Point(14, 44)
        Me.LabelTexte.Name = "LabelTexte"
        Me.LabelTexte.Size = New System.Drawing.Size(330, 70)
        Me.LabelTexte.Text = "Emulation des Hector HR+, HRX, MX40, MX80, Mini-disque et HectorDuino, avec le Disc 2, les circuits son (AY-3-8912, SN76477, MEA8000), la cassette, l'imprimante et le debugger." & vbCrLf & "Logiciel libre sous licence GPL."
        '
        'ButtonGPL
        '
        Me.ButtonGPL.Location = New System.Drawing.Point(14, 140)
        Me.ButtonGPL.Name = "ButtonGPL"
        Me.ButtonGPL.Size = New System.Drawing.Size(110, 25)
        Me.ButtonGPL.TabIndex = 1
        Me.ButtonGPL.Text = "Licence GPL..."
        Me.ButtonGPL.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(269, 140)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'AboutBox
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(358, 178)
        Me.Controls.Add(Me.LabelTitre)
        Me.Controls.Add(Me.LabelTexte)
        Me.Controls.Add(Me.ButtonGPL)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "A propos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelTitre As System.Windows.Forms.Label
    Friend WithEvents LabelTexte As System.Windows.Forms.Label
    Friend WithEvents ButtonGPL As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button

End Class
