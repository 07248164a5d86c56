<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Trans_Txt_For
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Trans_Txt_For))
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonCharge = New System.Windows.Forms.Button()
        Me.RichTextBoxFor = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(567, 332)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(136, 37)
        Me.ButtonExit.TabIndex = 0
        Me.ButtonExit.Text = "Sortie"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'ButtonCharge
        '
        Me.ButtonCharge.Location = New System.Drawing.Point(483, 12)
        Me.ButtonCharge.Name = "ButtonCharge"
        Me.ButtonCharge.Size = New System.Drawing.Size(200, 35)
        Me.ButtonCharge.TabIndex = 1
        Me.ButtonCharge.Text = "Charge et traite fichier TXT"
        Me.ButtonCharge.UseVisualStyleBackColor = True
        '
        'RichTextBoxFor
        '
        Me.RichTextBoxFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxFor.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBoxFor.Name = "RichTextBoxFor"
        Me.RichTextBoxFor.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.RichTextBoxFor.Size = New System.Drawing.Size(452, 357)
        Me.RichTextBoxFor.TabIndex = 2
        Me.RichTextBoxFor.Text = ""
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Enabled = False
        Me.RichTextBox1.Location = New System.Drawing.Point(470, 84)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(233, 211)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'Trans_Txt_For
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 381)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.RichTextBoxFor)
        Me.Controls.Add(Me.ButtonCharge)
        Me.Controls.Add(Me.ButtonExit)
        Me.Name = "Trans_Txt_For"
        Me.Text = "Transofrmation Texte fichier cassette Forth ( FOR )"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonCharge As System.Windows.Forms.Button
    Friend WithEvents RichTextBoxFor As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
