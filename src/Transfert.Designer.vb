<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Transfert
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSinusMono8 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LabelNom = New System.Windows.Forms.Label()
        Me.Button_Quit = New System.Windows.Forms.Button()
        Me.Label2ligne = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckPhase = New System.Windows.Forms.CheckBox()
        Me.CheckBR = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_option = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxZero = New System.Windows.Forms.TextBox()
        Me.TextBoxUn = New System.Windows.Forms.TextBox()
        Me.TextBoxSynchro = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonTimingP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTimingS = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxFE = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxAmorce = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBlocText = New System.Windows.Forms.TextBox()
        Me.RadioForth = New System.Windows.Forms.RadioButton()
        Me.RadioBloc = New System.Windows.Forms.RadioButton()
        Me.RichHelper = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSinusMono8
        '
        Me.btnSinusMono8.Location = New System.Drawing.Point(95, 175)
        Me.btnSinusMono8.Name = "btnSinusMono8"
        Me.btnSinusMono8.Size = New System.Drawing.Size(158, 23)
        Me.btnSinusMono8.TabIndex = 1
        Me.btnSinusMono8.Text = "Lancer conversion"
        Me.btnSinusMono8.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(23, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Choisir fichier K7"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LabelNom
        '
        Me.LabelNom.AutoSize = True
        Me.LabelNom.Location = New System.Drawing.Point(20, 109)
        Me.LabelNom.Name = "LabelNom"
        Me.LabelNom.Size = New System.Drawing.Size(179, 13)
        Me.LabelNom.TabIndex = 3
        Me.LabelNom.Text = "Choisissez au préalable un fichier K7"
        '
        'Button_Quit
        '
        Me.Button_Quit.Location = New System.Drawing.Point(336, 370)
        Me.Button_Quit.Name = "Button_Quit"
        Me.Button_Quit.Size = New System.Drawing.Size(76, 28)
        Me.Button_Quit.TabIndex = 4
        Me.Button_Quit.Text = "Quitter"
        Me.Button_Quit.UseVisualStyleBackColor = True
        '
        'Label2ligne
        '
        Me.Label2ligne.AutoSize = True
        Me.Label2ligne.Location = New System.Drawing.Point(20, 143)
        Me.Label2ligne.Name = "Label2ligne"
        Me.Label2ligne.Size = New System.Drawing.Size(10, 13)
        Me.Label2ligne.TabIndex = 5
        Me.Label2ligne.Text = "."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 229)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(400, 23)
        Me.ProgressBar1.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(10, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "-"
        '
        'CheckPhase
        '
        Me.CheckPhase.AutoSize = True
        Me.CheckPhase.Location = New System.Drawing.Point(430, 10)
        Me.CheckPhase.Name = "CheckPhase"
        Me.CheckPhase.Size = New System.Drawing.Size(187, 17)
        Me.CheckPhase.TabIndex = 10
        Me.CheckPhase.Text = "Inverser la phase du signal produit"
        Me.CheckPhase.UseVisualStyleBackColor = True
        '
        'CheckBR
        '
        Me.CheckBR.AutoSize = True
        Me.CheckBR.Location = New System.Drawing.Point(27, 57)
        Me.CheckBR.Name = "CheckBR"
        Me.CheckBR.Size = New System.Drawing.Size(242, 17)
        Me.CheckBR.TabIndex = 11
        Me.CheckBR.Text = "Obtimisation nb cycles inter-bloc hors FE (4/8)"
        Me.CheckBR.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(283, 55)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 20)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Text = "4"
        Me.TextBox1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-2, 392)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "XYZ - 07/11/2009 - 01/01/2016"
        '
        'Button_option
        '
        Me.Button_option.Location = New System.Drawing.Point(282, 12)
        Me.Button_option.Name = "Button_option"
        Me.Button_option.Size = New System.Drawing.Size(126, 28)
        Me.Button_option.TabIndex = 15
        Me.Button_option.Text = "Options avancées >>"
        Me.Button_option.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxZero)
        Me.GroupBox1.Controls.Add(Me.TextBoxUn)
        Me.GroupBox1.Controls.Add(Me.TextBoxSynchro)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.RadioButtonTimingP)
        Me.GroupBox1.Controls.Add(Me.RadioButtonTimingS)
        Me.GroupBox1.Location = New System.Drawing.Point(430, 229)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(306, 174)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Timing Bit"
        '
        'TextBoxZero
        '
        Me.TextBoxZero.Location = New System.Drawing.Point(200, 136)
        Me.TextBoxZero.Name = "TextBoxZero"
        Me.TextBoxZero.Size = New System.Drawing.Size(77, 20)
        Me.TextBoxZero.TabIndex = 2
        '
        'TextBoxUn
        '
        Me.TextBoxUn.Location = New System.Drawing.Point(200, 101)
        Me.TextBoxUn.Name = "TextBoxUn"
        Me.TextBoxUn.Size = New System.Drawing.Size(77, 20)
        Me.TextBoxUn.TabIndex = 2
        '
        'TextBoxSynchro
        '
        Me.TextBoxSynchro.Location = New System.Drawing.Point(200, 68)
        Me.TextBoxSynchro.Name = "TextBoxSynchro"
        Me.TextBoxSynchro.Size = New System.Drawing.Size(77, 20)
        Me.TextBoxSynchro.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Zéro        = 0.6ms"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Un          = 0.9ms"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(280, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "ms"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(280, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "ms"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "ms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Synchro  = 1.5ms"
        '
        'RadioButtonTimingP
        '
        Me.RadioButtonTimingP.AutoSize = True
        Me.RadioButtonTimingP.Location = New System.Drawing.Point(200, 28)
        Me.RadioButtonTimingP.Name = "RadioButtonTimingP"
        Me.RadioButtonTimingP.Size = New System.Drawing.Size(90, 17)
        Me.RadioButtonTimingP.TabIndex = 0
        Me.RadioButtonTimingP.TabStop = True
        Me.RadioButtonTimingP.Text = "Personnalisés"
        Me.RadioButtonTimingP.UseVisualStyleBackColor = True
        '
        'RadioButtonTimingS
        '
        Me.RadioButtonTimingS.AutoSize = True
        Me.RadioButtonTimingS.Location = New System.Drawing.Point(6, 28)
        Me.RadioButtonTimingS.Name = "RadioButtonTimingS"
        Me.RadioButtonTimingS.Size = New System.Drawing.Size(139, 17)
        Me.RadioButtonTimingS.TabIndex = 0
        Me.RadioButtonTimingS.TabStop = True
        Me.RadioButtonTimingS.Text = "Standard (Doc. Monitrix)"
        Me.RadioButtonTimingS.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "."
        '
        'TextBoxFE
        '
        Me.TextBoxFE.Location = New System.Drawing.Point(283, 84)
        Me.TextBoxFE.Name = "TextBoxFE"
        Me.TextBoxFE.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxFE.TabIndex = 18
        Me.TextBoxFE.Text = "150"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(243, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Nombre de cycle de synchro aprés bloc FE (150) :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 115)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Nombre de cycle de synchro de l'amorce (768) :"
        '
        'TextBoxAmorce
        '
        Me.TextBoxAmorce.Location = New System.Drawing.Point(283, 113)
        Me.TextBoxAmorce.Name = "TextBoxAmorce"
        Me.TextBoxAmorce.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxAmorce.TabIndex = 20
        Me.TextBoxAmorce.Text = "768"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBlocText)
        Me.GroupBox2.Controls.Add(Me.RadioForth)
        Me.GroupBox2.Controls.Add(Me.RadioBloc)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TextBoxFE)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TextBoxAmorce)
        Me.GroupBox2.Controls.Add(Me.CheckBR)
        Me.GroupBox2.Location = New System.Drawing.Point(430, 39)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 179)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Gestion des Blocs"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(71, 159)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(185, 13)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "(822 = écran FORTH, 0 = 1 seul bloc)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 140)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Taille du bloc texte (en octet)"
        '
        'TextBlocText
        '
        Me.TextBlocText.Location = New System.Drawing.Point(283, 138)
        Me.TextBlocText.Name = "TextBlocText"
        Me.TextBlocText.Size = New System.Drawing.Size(48, 20)
        Me.TextBlocText.TabIndex = 23
        Me.TextBlocText.Text = "822"
        '
        'RadioForth
        '
        Me.RadioForth.AutoSize = True
        Me.RadioForth.Location = New System.Drawing.Point(200, 19)
        Me.RadioForth.Name = "RadioForth"
        Me.RadioForth.Size = New System.Drawing.Size(131, 17)
        Me.RadioForth.TabIndex = 22
        Me.RadioForth.TabStop = True
        Me.RadioForth.Text = "Bloc à taille fixe (Forth)"
        Me.RadioForth.UseVisualStyleBackColor = True
        '
        'RadioBloc
        '
        Me.RadioBloc.AutoSize = True
        Me.RadioBloc.Checked = True
        Me.RadioBloc.Location = New System.Drawing.Point(6, 19)
        Me.RadioBloc.Name = "RadioBloc"
        Me.RadioBloc.Size = New System.Drawing.Size(144, 17)
        Me.RadioBloc.TabIndex = 3
        Me.RadioBloc.TabStop = True
        Me.RadioBloc.Text = "Par Blocs standard (TOL)"
        Me.RadioBloc.UseVisualStyleBackColor = True
        '
        'RichHelper
        '
        Me.RichHelper.Location = New System.Drawing.Point(12, 268)
        Me.RichHelper.Name = "RichHelper"
        Me.RichHelper.Size = New System.Drawing.Size(400, 96)
        Me.RichHelper.TabIndex = 23
        Me.RichHelper.Text = ""
        '
        'Transfert
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(787, 407)
        Me.Controls.Add(Me.RichHelper)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_option)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckPhase)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2ligne)
        Me.Controls.Add(Me.Button_Quit)
        Me.Controls.Add(Me.LabelNom)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnSinusMono8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Transfert"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfert K7 => WAV (Hector) - dev_xy"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSinusMono8 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LabelNom As System.Windows.Forms.Label
    Friend WithEvents Button_Quit As System.Windows.Forms.Button
    Friend WithEvents Label2ligne As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckPhase As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBR As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button_option As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTimingP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTimingS As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSynchro As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxZero As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUn As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFE As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmorce As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioForth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBloc As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBlocText As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RichHelper As System.Windows.Forms.RichTextBox

End Class
