<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Plage_Adr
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextAdr_Debut = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextAdr_Fin = New System.Windows.Forms.TextBox()
        Me.CheckVideo = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Adresse de début (hexa) :"
        '
        'TextAdr_Debut
        '
        Me.TextAdr_Debut.Location = New System.Drawing.Point(170, 12)
        Me.TextAdr_Debut.Name = "TextAdr_Debut"
        Me.TextAdr_Debut.Size = New System.Drawing.Size(60, 20)
        Me.TextAdr_Debut.TabIndex = 0
        Me.TextAdr_Debut.Text = "4000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Adresse de fin (hexa) :"
        '
        'TextAdr_Fin
        '
        Me.TextAdr_Fin.Location = New System.Drawing.Point(170, 40)
        Me.TextAdr_Fin.Name = "TextAdr_Fin"
        Me.TextAdr_Fin.Size = New System.Drawing.Size(60, 20)
        Me.TextAdr_Fin.TabIndex = 1
        Me.TextAdr_Fin.Text = "7FFF"
        '
        'CheckVideo
        '
        Me.CheckVideo.AutoSize = True
        Me.CheckVideo.Location = New System.Drawing.Point(15, 70)
        Me.CheckVideo.Name = "CheckVideo"
        Me.CheckVideo.TabIndex = 2
        Me.CheckVideo.Text = "Mémoire vidéo"
        Me.CheckVideo.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(74, 100)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 25)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(155, 100)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 25)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Annuler"
        '
        'Plage_Adr
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(244, 137)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextAdr_Debut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextAdr_Fin)
        Me.Controls.Add(Me.CheckVideo)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Plage_Adr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sauvegarde zone mémoire"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextAdr_Debut As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextAdr_Fin As System.Windows.Forms.TextBox
    Friend WithEvents CheckVideo As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
