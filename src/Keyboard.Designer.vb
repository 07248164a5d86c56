<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Keyboard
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Keyboard))
        Me.PictureKeybd = New System.Windows.Forms.PictureBox()
        Me.Info_Touche = New System.Windows.Forms.Label()
        Me.CodePC = New System.Windows.Forms.Label()
        Me.Code_PC = New System.Windows.Forms.Label()
        Me.ButtonAssocier = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.BJoyH = New System.Windows.Forms.Button()
        Me.BJoyB = New System.Windows.Forms.Button()
        Me.BJoyD = New System.Windows.Forms.Button()
        Me.BJoyG = New System.Windows.Forms.Button()
        Me.BFire = New System.Windows.Forms.Button()
        Me.ButtonCopie = New System.Windows.Forms.Button()
        Me.BPotM = New System.Windows.Forms.Button()
        Me.BPotP = New System.Windows.Forms.Button()
        Me.Info_Ok = New System.Windows.Forms.TextBox()
        Me.TimerDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Code_Pc_New = New System.Windows.Forms.Label()
        Me.CodePC_New = New System.Windows.Forms.Label()
        Me.BDebug = New System.Windows.Forms.Button()
        CType(Me.PictureKeybd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'PictureKeybd
        Me.PictureKeybd.Image = CType(resources.GetObject("PictureKeybd.Image"), System.Drawing.Image)
        Me.PictureKeybd.InitialImage = CType(resources.GetObject("PictureKeybd.InitialImage"), System.Drawing.Image)
        Me.PictureKeybd.Location = New System.Drawing.Point(12, 12)
        Me.PictureKeybd.Name = "PictureKeybd"
        Me.PictureKeybd.Size = New System.Drawing.Size(787, 633)
        Me.PictureKeybd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureKeybd.TabIndex = 0
        Me.PictureKeybd.TabStop = False
        'Info_Touche
        Me.Info_Touche.AutoSize = True
        Me.Info_Touche.Location = New System.Drawing.Point(934, 210)
        Me.Info_Touche.Name = "Info_Touche"
        Me.Info_Touche.Size = New System.Drawing.Size(10, 13)
        Me.Info_Touche.TabIndex = 7
        Me.Info_Touche.Text = "."
        'CodePC
        Me.CodePC.AutoSize = True
        Me.CodePC.Location = New System.Drawing.Point(999, 237)
        Me.CodePC.Name = "CodePC"
        Me.CodePC.Size = New System.Drawing.Size(10, 13)
        Me.CodePC.TabIndex = 10
        Me.CodePC.Text = "."
        'Code_PC
        Me.Code_PC.AutoSize = True
        Me.Code_PC.Location = New System.Drawing.Point(1030, 237)
        Me.Code_PC.Name = "Code_PC"
        Me.Code_PC.Size = New System.Drawing.Size(10, 13)
        Me.Code_PC.TabIndex = 11
        Me.Code_PC.Text = "."
        'ButtonAssocier
        Me.ButtonAssocier.CausesValidation = False
        Me.ButtonAssocier.Location = New System.Drawing.Point(888, 414)
        Me.ButtonAssocier.Name = "ButtonAssocier"
        Me.ButtonAssocier.Size = New System.Drawing.Size(168, 42)
        Me.ButtonAssocier.TabIndex = 12
        Me.ButtonAssocier.TabStop = False
        Me.ButtonAssocier.Text = "Associer"
        Me.ButtonAssocier.UseVisualStyleBackColor = True
        'ButtonOK
        Me.ButtonOK.Location = New System.Drawing.Point(1008, 574)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(129, 61)
        Me.ButtonOK.TabIndex = 13
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        'BJoyH
        Me.BJoyH.Location = New System.Drawing.Point(277, 574)
        Me.BJoyH.Name = "BJoyH"
        Me.BJoyH.Size = New System.Drawing.Size(76, 21)
        Me.BJoyH.TabIndex = 20
        Me.BJoyH.TabStop = False
        Me.BJoyH.Text = "Joy ^"
        Me.BJoyH.UseVisualStyleBackColor = True
        'BJoyB
        Me.BJoyB.Location = New System.Drawing.Point(277, 601)
        Me.BJoyB.Name = "BJoyB"
        Me.BJoyB.Size = New System.Drawing.Size(76, 21)
        Me.BJoyB.TabIndex = 21
        Me.BJoyB.TabStop = False
        Me.BJoyB.Text = "Joy v"
        Me.BJoyB.UseVisualStyleBackColor = True
        'BJoyD
        Me.BJoyD.Location = New System.Drawing.Point(359, 586)
        Me.BJoyD.Name = "BJoyD"
        Me.BJoyD.Size = New System.Drawing.Size(76, 21)
        Me.BJoyD.TabIndex = 22
        Me.BJoyD.TabStop = False
        Me.BJoyD.Text = "Joy ->"
        Me.BJoyD.UseVisualStyleBackColor = True
        'BJoyG
        Me.BJoyG.BackColor = System.Drawing.Color.Gainsboro
        Me.BJoyG.Location = New System.Drawing.Point(195, 586)
        Me.BJoyG.Name = "BJoyG"
        Me.BJoyG.Size = New System.Drawing.Size(76, 21)
        Me.BJoyG.TabIndex = 23
        Me.BJoyG.TabStop = False
        Me.BJoyG.Text = "<- Joy"
        Me.BJoyG.UseVisualStyleBackColor = False
        'BFire
        Me.BFire.Location = New System.Drawing.Point(317, 519)
        Me.BFire.Name = "BFire"
        Me.BFire.Size = New System.Drawing.Size(76, 21)
        Me.BFire.TabIndex = 24
        Me.BFire.TabStop = False
        Me.BFire.Text = "Fire"
        Me.BFire.UseVisualStyleBackColor = True
        'ButtonCopie
        Me.ButtonCopie.Location = New System.Drawing.Point(72, 519)
        Me.ButtonCopie.Name = "ButtonCopie"
        Me.ButtonCopie.Size = New System.Drawing.Size(96, 21)
        Me.ButtonCopie.TabIndex = 25
        Me.ButtonCopie.TabStop = False
        Me.ButtonCopie.Text = "Copie d'écran"
        Me.ButtonCopie.UseVisualStyleBackColor = True
        'BPotM
        Me.BPotM.Location = New System.Drawing.Point(673, 500)
        Me.BPotM.Name = "BPotM"
        Me.BPotM.Size = New System.Drawing.Size(62, 21)
        Me.BPotM.TabIndex = 26
        Me.BPotM.TabStop = False
        Me.BPotM.Text = "Pot -"
        Me.BPotM.UseVisualStyleBackColor = True
        'BPotP
        Me.BPotP.Location = New System.Drawing.Point(673, 466)
        Me.BPotP.Name = "BPotP"
        Me.BPotP.Size = New System.Drawing.Size(62, 21)
        Me.BPotP.TabIndex = 25
        Me.BPotP.TabStop = False
        Me.BPotP.Text = "Pot +"
        Me.BPotP.UseVisualStyleBackColor = True
        'Info_Ok
        Me.Info_Ok.BackColor = System.Drawing.Color.Lime
        Me.Info_Ok.Location = New System.Drawing.Point(929, 462)
        Me.Info_Ok.Name = "Info_Ok"
        Me.Info_Ok.Size = New System.Drawing.Size(90, 20)
        Me.Info_Ok.TabIndex = 27
        Me.Info_Ok.Text = "Ok !!!"
        Me.Info_Ok.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Info_Ok.Visible = False
        'TimerDisplay
        Me.TimerDisplay.Interval = 1000
        'TextBox1
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.CausesValidation = False
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(805, 80)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(339, 266)
        Me.TextBox1.TabIndex = 28
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        'Code_Pc_New
        Me.Code_Pc_New.AutoSize = True
        Me.Code_Pc_New.Location = New System.Drawing.Point(965, 263)
        Me.Code_Pc_New.Name = "Code_Pc_New"
        Me.Code_Pc_New.Size = New System.Drawing.Size(10, 13)
        Me.Code_Pc_New.TabIndex = 30
        Me.Code_Pc_New.Text = "."
        'CodePC_New
        Me.CodePC_New.AutoSize = True
        Me.CodePC_New.Location = New System.Drawing.Point(934, 263)
        Me.CodePC_New.Name = "CodePC_New"
        Me.CodePC_New.Size = New System.Drawing.Size(10, 13)
        Me.CodePC_New.TabIndex = 29
        Me.CodePC_New.Text = "."
        'BDebug
        Me.BDebug.Location = New System.Drawing.Point(175, 519)
        Me.BDebug.Name = "BDebug"
        Me.BDebug.Size = New System.Drawing.Size(96, 21)
        Me.BDebug.TabIndex = 31
        Me.BDebug.TabStop = False
        Me.BDebug.Text = "Debuggage"
        Me.BDebug.UseVisualStyleBackColor = True
        'Keyboard
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1149, 647)
        Me.Controls.Add(Me.BDebug)
        Me.Controls.Add(Me.Code_Pc_New)
        Me.Controls.Add(Me.CodePC_New)
        Me.Controls.Add(Me.ButtonCopie)
        Me.Controls.Add(Me.BPotM)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.BPotP)
        Me.Controls.Add(Me.ButtonAssocier)
        Me.Controls.Add(Me.BJoyG)
        Me.Controls.Add(Me.BJoyH)
        Me.Controls.Add(Me.Info_Ok)
        Me.Controls.Add(Me.BFire)
        Me.Controls.Add(Me.BJoyB)
        Me.Controls.Add(Me.BJoyD)
        Me.Controls.Add(Me.Code_PC)
        Me.Controls.Add(Me.CodePC)
        Me.Controls.Add(Me.Info_Touche)
        Me.Controls.Add(Me.PictureKeybd)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Keyboard"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Keyboard"
        CType(Me.PictureKeybd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureKeybd As System.Windows.Forms.PictureBox
    Friend WithEvents Info_Touche As System.Windows.Forms.Label
    Friend WithEvents CodePC As System.Windows.Forms.Label
    Friend WithEvents Code_PC As System.Windows.Forms.Label
    Friend WithEvents ButtonAssocier As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents BJoyH As System.Windows.Forms.Button
    Friend WithEvents BJoyB As System.Windows.Forms.Button
    Friend WithEvents BJoyD As System.Windows.Forms.Button
    Friend WithEvents BJoyG As System.Windows.Forms.Button
    Friend WithEvents BFire As System.Windows.Forms.Button
    Friend WithEvents ButtonCopie As System.Windows.Forms.Button
    Friend WithEvents BPotM As System.Windows.Forms.Button
    Friend WithEvents BPotP As System.Windows.Forms.Button
    Friend WithEvents Info_Ok As System.Windows.Forms.TextBox
    Friend WithEvents TimerDisplay As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Code_Pc_New As System.Windows.Forms.Label
    Friend WithEvents CodePC_New As System.Windows.Forms.Label
    Friend WithEvents BDebug As System.Windows.Forms.Button
End Class
