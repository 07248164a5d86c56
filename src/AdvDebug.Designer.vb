<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvDebug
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvDebug))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextAdr_H = New System.Windows.Forms.TextBox()
        Me.CheckTrace_H = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckDebug_H = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextAdr_D2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckTrace_D2 = New System.Windows.Forms.CheckBox()
        Me.CheckDebug_D2 = New System.Windows.Forms.CheckBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextAdr_H)
        Me.GroupBox1.Controls.Add(Me.CheckTrace_H)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CheckDebug_H)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 171)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hector"
        '
        'TextAdr_H
        '
        Me.TextAdr_H.Location = New System.Drawing.Point(126, 112)
        Me.TextAdr_H.Name = "TextAdr_H"
        Me.TextAdr_H.Size = New System.Drawing.Size(47, 20)
        Me.TextAdr_H.TabIndex = 2
        Me.TextAdr_H.Text = "0000"
        '
        'CheckTrace_H
        '
        Me.CheckTrace_H.AutoSize = True
        Me.CheckTrace_H.Location = New System.Drawing.Point(6, 72)
        Me.CheckTrace_H.Name = "CheckTrace_H"
        Me.CheckTrace_H.Size = New System.Drawing.Size(76, 17)
        Me.CheckTrace_H.TabIndex = 0
        Me.CheckTrace_H.Text = "Trace Z80"
        Me.CheckTrace_H.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Adresse Breakpoint"
        '
        'CheckDebug_H
        '
        Me.CheckDebug_H.AutoSize = True
        Me.CheckDebug_H.Location = New System.Drawing.Point(6, 35)
        Me.CheckDebug_H.Name = "CheckDebug_H"
        Me.CheckDebug_H.Size = New System.Drawing.Size(104, 17)
        Me.CheckDebug_H.TabIndex = 0
        Me.CheckDebug_H.Text = "Debuggage Z80"
        Me.CheckDebug_H.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextAdr_D2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CheckTrace_D2)
        Me.GroupBox2.Controls.Add(Me.CheckDebug_D2)
        Me.GroupBox2.Location = New System.Drawing.Point(322, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(236, 171)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Disc 2"
        '
        'TextAdr_D2
        '
        Me.TextAdr_D2.Location = New System.Drawing.Point(127, 112)
        Me.TextAdr_D2.Name = "TextAdr_D2"
        Me.TextAdr_D2.Size = New System.Drawing.Size(47, 20)
        Me.TextAdr_D2.TabIndex = 2
        Me.TextAdr_D2.Text = "0000"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Adresse Breakpoint"
        '
        'CheckTrace_D2
        '
        Me.CheckTrace_D2.AutoSize = True
        Me.CheckTrace_D2.Location = New System.Drawing.Point(7, 72)
        Me.CheckTrace_D2.Name = "CheckTrace_D2"
        Me.CheckTrace_D2.Size = New System.Drawing.Size(76, 17)
        Me.CheckTrace_D2.TabIndex = 0
        Me.CheckTrace_D2.Text = "Trace Z80"
        Me.CheckTrace_D2.UseVisualStyleBackColor = True
        '
        'CheckDebug_D2
        '
        Me.CheckDebug_D2.AutoSize = True
        Me.CheckDebug_D2.Location = New System.Drawing.Point(7, 35)
        Me.CheckDebug_D2.Name = "CheckDebug_D2"
        Me.CheckDebug_D2.Size = New System.Drawing.Size(104, 17)
        Me.CheckDebug_D2.TabIndex = 0
        Me.CheckDebug_D2.Text = "Debuggage Z80"
        Me.CheckDebug_D2.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(439, 189)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(128, 34)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(305, 189)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(128, 34)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'AdvDebug
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(572, 230)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AdvDebug"
        Me.Text = "Debug Avancé"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents TextAdr_H As Windows.Forms.TextBox
    Friend WithEvents CheckTrace_H As Windows.Forms.CheckBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents CheckDebug_H As Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents TextAdr_D2 As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents CheckTrace_D2 As Windows.Forms.CheckBox
    Friend WithEvents CheckDebug_D2 As Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As Windows.Forms.Button
    Friend WithEvents ButtonOK As Windows.Forms.Button
End Class
