<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpriteEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpriteEditor))
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.Color0 = New System.Windows.Forms.ComboBox()
        Me.Color1 = New System.Windows.Forms.ComboBox()
        Me.Color3 = New System.Windows.Forms.ComboBox()
        Me.Color2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton0 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboTaille = New System.Windows.Forms.ComboBox()
        Me.ButtonGo = New System.Windows.Forms.Button()
        Me.ButtonVerticalG = New System.Windows.Forms.Button()
        Me.ButtonHorizonH = New System.Windows.Forms.Button()
        Me.Result = New System.Windows.Forms.RichTextBox()
        Me.Labelcolor0 = New System.Windows.Forms.Label()
        Me.Labelcolor1 = New System.Windows.Forms.Label()
        Me.Labelcolor2 = New System.Windows.Forms.Label()
        Me.Labelcolor3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckMask = New System.Windows.Forms.CheckBox()
        Me.RadioForth = New System.Windows.Forms.RadioButton()
        Me.RadioAsm = New System.Windows.Forms.RadioButton()
        Me.ButtonGenere = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FlipV = New System.Windows.Forms.Button()
        Me.FlipH = New System.Windows.Forms.Button()
        Me.FlipCentral = New System.Windows.Forms.Button()
        Me.Décalage = New System.Windows.Forms.Button()
        Me.Helper = New System.Windows.Forms.RichTextBox()
        Me.ButtonRotation = New System.Windows.Forms.Button()
        Me.ButtonLoadBMP = New System.Windows.Forms.Button()
        Me.Outils = New System.Windows.Forms.GroupBox()
        Me.Sortie = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Outils.SuspendLayout()
        Me.Sortie.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(969, 529)
        Me.ButtonExit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(108, 41)
        Me.ButtonExit.TabIndex = 0
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'Color0
        '
        Me.Color0.FormattingEnabled = True
        Me.Color0.Location = New System.Drawing.Point(11, 49)
        Me.Color0.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Color0.Name = "Color0"
        Me.Color0.Size = New System.Drawing.Size(151, 24)
        Me.Color0.TabIndex = 1
        '
        'Color1
        '
        Me.Color1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Color1.FormattingEnabled = True
        Me.Color1.Location = New System.Drawing.Point(11, 105)
        Me.Color1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(151, 24)
        Me.Color1.TabIndex = 2
        '
        'Color3
        '
        Me.Color3.FormattingEnabled = True
        Me.Color3.Location = New System.Drawing.Point(11, 220)
        Me.Color3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Color3.Name = "Color3"
        Me.Color3.Size = New System.Drawing.Size(151, 24)
        Me.Color3.TabIndex = 4
        '
        'Color2
        '
        Me.Color2.FormattingEnabled = True
        Me.Color2.Location = New System.Drawing.Point(11, 164)
        Me.Color2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Color2.Name = "Color2"
        Me.Color2.Size = New System.Drawing.Size(151, 24)
        Me.Color2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Couleur 0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Couleur 1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 201)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Couleur 3"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Couleur 2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton0)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(179, 25)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(124, 229)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Choix couleur"
        '
        'RadioButton0
        '
        Me.RadioButton0.AutoSize = True
        Me.RadioButton0.Location = New System.Drawing.Point(6, 27)
        Me.RadioButton0.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioButton0.Name = "RadioButton0"
        Me.RadioButton0.Size = New System.Drawing.Size(42, 20)
        Me.RadioButton0.TabIndex = 3
        Me.RadioButton0.Text = "- 0"
        Me.RadioButton0.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(6, 195)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(39, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "-3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(6, 142)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(39, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "-2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 83)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(39, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "-1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(481, 504)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(194, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Pour suspendre le trait, cliquez !"
        '
        'ComboTaille
        '
        Me.ComboTaille.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboTaille.FormattingEnabled = True
        Me.ComboTaille.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboTaille.IntegralHeight = False
        Me.ComboTaille.Items.AddRange(New Object() {"Sprite 8x8", "Sprite 12x12", "Sprite 16x16", "Sprite 20x20", "Sprite 32x32"})
        Me.ComboTaille.Location = New System.Drawing.Point(492, 420)
        Me.ComboTaille.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboTaille.Name = "ComboTaille"
        Me.ComboTaille.Size = New System.Drawing.Size(160, 28)
        Me.ComboTaille.TabIndex = 14
        Me.ComboTaille.Tag = ""
        Me.ComboTaille.Text = "Sprite 16x16"
        '
        'ButtonGo
        '
        Me.ButtonGo.Location = New System.Drawing.Point(513, 458)
        Me.ButtonGo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonGo.Name = "ButtonGo"
        Me.ButtonGo.Size = New System.Drawing.Size(113, 38)
        Me.ButtonGo.TabIndex = 15
        Me.ButtonGo.Text = "Go"
        Me.ButtonGo.UseVisualStyleBackColor = True
        '
        'ButtonVerticalG
        '
        Me.ButtonVerticalG.Location = New System.Drawing.Point(3, 329)
        Me.ButtonVerticalG.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonVerticalG.Name = "ButtonVerticalG"
        Me.ButtonVerticalG.Size = New System.Drawing.Size(97, 45)
        Me.ButtonVerticalG.TabIndex = 16
        Me.ButtonVerticalG.Text = "Symetrie V    G=>D"
        Me.ButtonVerticalG.UseVisualStyleBackColor = True
        '
        'ButtonHorizonH
        '
        Me.ButtonHorizonH.Location = New System.Drawing.Point(105, 357)
        Me.ButtonHorizonH.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonHorizonH.Name = "ButtonHorizonH"
        Me.ButtonHorizonH.Size = New System.Drawing.Size(92, 43)
        Me.ButtonHorizonH.TabIndex = 17
        Me.ButtonHorizonH.Text = "Symetrie H    H=>B"
        Me.ButtonHorizonH.UseVisualStyleBackColor = True
        '
        'Result
        '
        Me.Result.Location = New System.Drawing.Point(6, 23)
        Me.Result.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Result.Name = "Result"
        Me.Result.Size = New System.Drawing.Size(295, 387)
        Me.Result.TabIndex = 19
        Me.Result.Text = ""
        '
        'Labelcolor0
        '
        Me.Labelcolor0.AutoSize = True
        Me.Labelcolor0.Location = New System.Drawing.Point(136, 31)
        Me.Labelcolor0.Name = "Labelcolor0"
        Me.Labelcolor0.Size = New System.Drawing.Size(14, 16)
        Me.Labelcolor0.TabIndex = 20
        Me.Labelcolor0.Text = "0"
        '
        'Labelcolor1
        '
        Me.Labelcolor1.AutoSize = True
        Me.Labelcolor1.Location = New System.Drawing.Point(136, 87)
        Me.Labelcolor1.Name = "Labelcolor1"
        Me.Labelcolor1.Size = New System.Drawing.Size(14, 16)
        Me.Labelcolor1.TabIndex = 21
        Me.Labelcolor1.Text = "0"
        '
        'Labelcolor2
        '
        Me.Labelcolor2.AutoSize = True
        Me.Labelcolor2.Location = New System.Drawing.Point(136, 145)
        Me.Labelcolor2.Name = "Labelcolor2"
        Me.Labelcolor2.Size = New System.Drawing.Size(14, 16)
        Me.Labelcolor2.TabIndex = 22
        Me.Labelcolor2.Text = "0"
        '
        'Labelcolor3
        '
        Me.Labelcolor3.AutoSize = True
        Me.Labelcolor3.Location = New System.Drawing.Point(136, 201)
        Me.Labelcolor3.Name = "Labelcolor3"
        Me.Labelcolor3.Size = New System.Drawing.Size(14, 16)
        Me.Labelcolor3.TabIndex = 23
        Me.Labelcolor3.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckMask)
        Me.GroupBox2.Controls.Add(Me.RadioForth)
        Me.GroupBox2.Controls.Add(Me.RadioAsm)
        Me.GroupBox2.Controls.Add(Me.ButtonGenere)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 415)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(296, 100)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Génération"
        '
        'CheckMask
        '
        Me.CheckMask.AutoSize = True
        Me.CheckMask.Location = New System.Drawing.Point(10, 71)
        Me.CheckMask.Name = "CheckMask"
        Me.CheckMask.Size = New System.Drawing.Size(171, 20)
        Me.CheckMask.TabIndex = 22
        Me.CheckMask.Text = "Avec données de mask"
        Me.CheckMask.UseVisualStyleBackColor = True
        '
        'RadioForth
        '
        Me.RadioForth.AutoSize = True
        Me.RadioForth.Location = New System.Drawing.Point(10, 43)
        Me.RadioForth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioForth.Name = "RadioForth"
        Me.RadioForth.Size = New System.Drawing.Size(58, 20)
        Me.RadioForth.TabIndex = 21
        Me.RadioForth.Text = "Forth"
        Me.RadioForth.UseVisualStyleBackColor = True
        '
        'RadioAsm
        '
        Me.RadioAsm.AutoSize = True
        Me.RadioAsm.Checked = True
        Me.RadioAsm.Location = New System.Drawing.Point(10, 22)
        Me.RadioAsm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RadioAsm.Name = "RadioAsm"
        Me.RadioAsm.Size = New System.Drawing.Size(100, 20)
        Me.RadioAsm.TabIndex = 20
        Me.RadioAsm.TabStop = True
        Me.RadioAsm.Text = "Assembleur"
        Me.RadioAsm.UseVisualStyleBackColor = True
        '
        'ButtonGenere
        '
        Me.ButtonGenere.Location = New System.Drawing.Point(150, 26)
        Me.ButtonGenere.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonGenere.Name = "ButtonGenere"
        Me.ButtonGenere.Size = New System.Drawing.Size(140, 34)
        Me.ButtonGenere.TabIndex = 19
        Me.ButtonGenere.Text = "Génere data"
        Me.ButtonGenere.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(33, 261)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(129, 34)
        Me.ButtonSave.TabIndex = 25
        Me.ButtonSave.Text = "Sauve matrice"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLoad.Location = New System.Drawing.Point(175, 261)
        Me.ButtonLoad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(140, 34)
        Me.ButtonLoad.TabIndex = 26
        Me.ButtonLoad.Text = "Charge matrice"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(106, 299)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 45)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Symetrie H    B=>H"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(204, 325)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(99, 45)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "Symetrie V    G<=D"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FlipV
        '
        Me.FlipV.Location = New System.Drawing.Point(3, 398)
        Me.FlipV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FlipV.Name = "FlipV"
        Me.FlipV.Size = New System.Drawing.Size(97, 45)
        Me.FlipV.TabIndex = 16
        Me.FlipV.Text = "Flip V"
        Me.FlipV.UseVisualStyleBackColor = True
        '
        'FlipH
        '
        Me.FlipH.Location = New System.Drawing.Point(205, 398)
        Me.FlipH.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FlipH.Name = "FlipH"
        Me.FlipH.Size = New System.Drawing.Size(97, 45)
        Me.FlipH.TabIndex = 16
        Me.FlipH.Text = "Flip H"
        Me.FlipH.UseVisualStyleBackColor = True
        '
        'FlipCentral
        '
        Me.FlipCentral.Location = New System.Drawing.Point(105, 439)
        Me.FlipCentral.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FlipCentral.Name = "FlipCentral"
        Me.FlipCentral.Size = New System.Drawing.Size(97, 45)
        Me.FlipCentral.TabIndex = 16
        Me.FlipCentral.Text = "Flip Central"
        Me.FlipCentral.UseVisualStyleBackColor = True
        '
        'Décalage
        '
        Me.Décalage.Location = New System.Drawing.Point(3, 488)
        Me.Décalage.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Décalage.Name = "Décalage"
        Me.Décalage.Size = New System.Drawing.Size(126, 32)
        Me.Décalage.TabIndex = 29
        Me.Décalage.Text = "Décalage 1 pix >>"
        Me.Décalage.UseVisualStyleBackColor = True
        '
        'Helper
        '
        Me.Helper.Location = New System.Drawing.Point(370, 59)
        Me.Helper.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Helper.Name = "Helper"
        Me.Helper.Size = New System.Drawing.Size(402, 248)
        Me.Helper.TabIndex = 30
        Me.Helper.Text = resources.GetString("Helper.Text")
        '
        'ButtonRotation
        '
        Me.ButtonRotation.Location = New System.Drawing.Point(178, 488)
        Me.ButtonRotation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonRotation.Name = "ButtonRotation"
        Me.ButtonRotation.Size = New System.Drawing.Size(126, 32)
        Me.ButtonRotation.TabIndex = 31
        Me.ButtonRotation.Text = "Rotation"
        Me.ButtonRotation.UseVisualStyleBackColor = True
        '
        'ButtonLoadBMP
        '
        Me.ButtonLoadBMP.Location = New System.Drawing.Point(105, 524)
        Me.ButtonLoadBMP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ButtonLoadBMP.Name = "ButtonLoadBMP"
        Me.ButtonLoadBMP.Size = New System.Drawing.Size(97, 45)
        Me.ButtonLoadBMP.TabIndex = 32
        Me.ButtonLoadBMP.Text = "Load BMP 32x32x16"
        Me.ButtonLoadBMP.UseVisualStyleBackColor = True
        '
        'Outils
        '
        Me.Outils.Controls.Add(Me.Label1)
        Me.Outils.Controls.Add(Me.ButtonLoadBMP)
        Me.Outils.Controls.Add(Me.Color0)
        Me.Outils.Controls.Add(Me.ButtonRotation)
        Me.Outils.Controls.Add(Me.Color1)
        Me.Outils.Controls.Add(Me.Color2)
        Me.Outils.Controls.Add(Me.Décalage)
        Me.Outils.Controls.Add(Me.Color3)
        Me.Outils.Controls.Add(Me.Button1)
        Me.Outils.Controls.Add(Me.Label2)
        Me.Outils.Controls.Add(Me.Button2)
        Me.Outils.Controls.Add(Me.Label4)
        Me.Outils.Controls.Add(Me.ButtonLoad)
        Me.Outils.Controls.Add(Me.Label3)
        Me.Outils.Controls.Add(Me.ButtonSave)
        Me.Outils.Controls.Add(Me.GroupBox1)
        Me.Outils.Controls.Add(Me.ButtonVerticalG)
        Me.Outils.Controls.Add(Me.Labelcolor3)
        Me.Outils.Controls.Add(Me.FlipV)
        Me.Outils.Controls.Add(Me.Labelcolor2)
        Me.Outils.Controls.Add(Me.FlipH)
        Me.Outils.Controls.Add(Me.Labelcolor1)
        Me.Outils.Controls.Add(Me.FlipCentral)
        Me.Outils.Controls.Add(Me.Labelcolor0)
        Me.Outils.Controls.Add(Me.ButtonHorizonH)
        Me.Outils.Location = New System.Drawing.Point(12, 5)
        Me.Outils.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Outils.Name = "Outils"
        Me.Outils.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Outils.Size = New System.Drawing.Size(327, 581)
        Me.Outils.TabIndex = 33
        Me.Outils.TabStop = False
        Me.Outils.Text = "Outils"
        Me.Outils.Visible = False
        '
        'Sortie
        '
        Me.Sortie.Controls.Add(Me.GroupBox2)
        Me.Sortie.Controls.Add(Me.Result)
        Me.Sortie.Location = New System.Drawing.Point(781, 5)
        Me.Sortie.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Sortie.Name = "Sortie"
        Me.Sortie.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Sortie.Size = New System.Drawing.Size(320, 515)
        Me.Sortie.TabIndex = 10
        Me.Sortie.TabStop = False
        Me.Sortie.Text = "Resultats !"
        Me.Sortie.Visible = False
        '
        'SpriteEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1113, 589)
        Me.Controls.Add(Me.Sortie)
        Me.Controls.Add(Me.Outils)
        Me.Controls.Add(Me.Helper)
        Me.Controls.Add(Me.ButtonGo)
        Me.Controls.Add(Me.ComboTaille)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonExit)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "SpriteEditor"
        Me.Text = "Sprite Editor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Outils.ResumeLayout(False)
        Me.Outils.PerformLayout()
        Me.Sortie.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonExit As Button
    Friend WithEvents Color0 As ComboBox
    Friend WithEvents Color1 As ComboBox
    Friend WithEvents Color3 As ComboBox
    Friend WithEvents Color2 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton0 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboTaille As ComboBox
    Friend WithEvents ButtonGo As Button
    Friend WithEvents ButtonVerticalG As Button
    Friend WithEvents ButtonHorizonH As Button
    Friend WithEvents Result As RichTextBox
    Friend WithEvents Labelcolor0 As Label
    Friend WithEvents Labelcolor1 As Label
    Friend WithEvents Labelcolor2 As Label
    Friend WithEvents Labelcolor3 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioForth As RadioButton
    Friend WithEvents RadioAsm As RadioButton
    Friend WithEvents ButtonGenere As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonLoad As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents FlipV As Button
    Friend WithEvents FlipH As Button
    Friend WithEvents FlipCentral As Button
    Friend WithEvents Décalage As Button
    Friend WithEvents Helper As RichTextBox
    Friend WithEvents ButtonRotation As Button
    Friend WithEvents ButtonLoadBMP As Button
    Friend WithEvents Outils As GroupBox
    Friend WithEvents Sortie As GroupBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CheckMask As CheckBox
End Class
