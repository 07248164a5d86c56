<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Convertisseur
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
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LabelListBMP = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LabelDi = New System.Windows.Forms.Label()
        Me.TrackDi = New System.Windows.Forms.TrackBar()
        Me.ButtonChange = New System.Windows.Forms.Button()
        Me.L1 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button16k = New System.Windows.Forms.Button()
        Me.NumericSource = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericTemps = New System.Windows.Forms.NumericUpDown()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LabelHec2 = New System.Windows.Forms.Label()
        Me.LabelWav = New System.Windows.Forms.Label()
        Me.ButtonTrait = New System.Windows.Forms.Button()
        Me.ButtonSav = New System.Windows.Forms.Button()
        Me.ButtonWav = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Freq_Out = New System.Windows.Forms.NumericUpDown()
        Me.RichTB = New System.Windows.Forms.RichTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ButtonDest = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LabelPath = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButtonSon = New System.Windows.Forms.Button()
        Me.Resol_H = New System.Windows.Forms.NumericUpDown()
        Me.TNomExt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckNb = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BClear = New System.Windows.Forms.Button()
        Me.Bffmpeg = New System.Windows.Forms.Button()
        Me.LGamma = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LLarg = New System.Windows.Forms.Label()
        Me.NumericRemp = New System.Windows.Forms.NumericUpDown()
        Me.NumericFrag = New System.Windows.Forms.NumericUpDown()
        Me.Process1 = New System.Diagnostics.Process()
        Me.LabelHec = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TNomFile = New System.Windows.Forms.TextBox()
        Me.NumericNombre = New System.Windows.Forms.NumericUpDown()
        Me.NumericStart = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LLong = New System.Windows.Forms.Label()
        Me.CheckBR = New System.Windows.Forms.CheckBox()
        Me.Trace = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LabelFFMPEG = New System.Windows.Forms.Label()
        Me.BPExit = New System.Windows.Forms.Button()
        Me.TrackGamma = New System.Windows.Forms.TrackBar()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button285 = New System.Windows.Forms.Button()
        Me.CheckSon = New System.Windows.Forms.CheckBox()
        Me.NumericDamp = New System.Windows.Forms.NumericUpDown()
        Me.NumericScie = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioBase = New System.Windows.Forms.RadioButton()
        Me.RadioSD = New System.Windows.Forms.RadioButton()
        Me.RadioScie = New System.Windows.Forms.RadioButton()
        Me.RadioDamp = New System.Windows.Forms.RadioButton()
        Me.RadioSAM = New System.Windows.Forms.RadioButton()
        Me.Check1_6 = New System.Windows.Forms.CheckBox()
        Me.NumericResample = New System.Windows.Forms.NumericUpDown()
        CType(Me.TrackDi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericTemps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Freq_Out, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resol_H, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericRemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericFrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericDamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericScie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericResample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1135, 123)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(121, 13)
        Me.Label16.TabIndex = 117
        Me.Label16.Text = "Frequence WAV source"
        '
        'LabelListBMP
        '
        Me.LabelListBMP.AutoSize = True
        Me.LabelListBMP.Location = New System.Drawing.Point(196, 421)
        Me.LabelListBMP.Name = "LabelListBMP"
        Me.LabelListBMP.Size = New System.Drawing.Size(22, 13)
        Me.LabelListBMP.TabIndex = 116
        Me.LabelListBMP.Text = "xxx"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(101, 421)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Répertoire listbmp"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(7, 417)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 25)
        Me.Button2.TabIndex = 114
        Me.Button2.Text = "2-change"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LabelDi
        '
        Me.LabelDi.AutoSize = True
        Me.LabelDi.Location = New System.Drawing.Point(1202, 392)
        Me.LabelDi.Name = "LabelDi"
        Me.LabelDi.Size = New System.Drawing.Size(38, 13)
        Me.LabelDi.TabIndex = 113
        Me.LabelDi.Text = "WAV :"
        Me.LabelDi.Visible = False
        '
        'TrackDi
        '
        Me.TrackDi.Location = New System.Drawing.Point(1058, 408)
        Me.TrackDi.Maximum = 100
        Me.TrackDi.Name = "TrackDi"
        Me.TrackDi.Size = New System.Drawing.Size(328, 45)
        Me.TrackDi.TabIndex = 112
        Me.TrackDi.Value = 50
        Me.TrackDi.Visible = False
        '
        'ButtonChange
        '
        Me.ButtonChange.Location = New System.Drawing.Point(7, 390)
        Me.ButtonChange.Name = "ButtonChange"
        Me.ButtonChange.Size = New System.Drawing.Size(88, 25)
        Me.ButtonChange.TabIndex = 111
        Me.ButtonChange.Text = "1-change"
        Me.ButtonChange.UseVisualStyleBackColor = True
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(101, 393)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(112, 13)
        Me.L1.TabIndex = 110
        Me.L1.Text = "Emplacement ffmpeg :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(868, 384)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 13)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = "HEC :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(868, 351)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 108
        Me.Label18.Text = "WAV :"
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(1274, 139)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(83, 19)
        Me.Button44.TabIndex = 107
        Me.Button44.Text = "<- 44100Hz"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button16k
        '
        Me.Button16k.Location = New System.Drawing.Point(1272, 187)
        Me.Button16k.Name = "Button16k"
        Me.Button16k.Size = New System.Drawing.Size(83, 19)
        Me.Button16k.TabIndex = 106
        Me.Button16k.Text = "<- 16000Hz"
        Me.Button16k.UseVisualStyleBackColor = True
        '
        'NumericSource
        '
        Me.NumericSource.Location = New System.Drawing.Point(1138, 139)
        Me.NumericSource.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericSource.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericSource.Name = "NumericSource"
        Me.NumericSource.Size = New System.Drawing.Size(128, 20)
        Me.NumericSource.TabIndex = 105
        Me.NumericSource.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericSource.Value = New Decimal(New Integer() {59169, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1135, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(161, 13)
        Me.Label17.TabIndex = 104
        Me.Label17.Text = "Temps maxi du sample(seconde)"
        '
        'NumericTemps
        '
        Me.NumericTemps.Location = New System.Drawing.Point(1138, 77)
        Me.NumericTemps.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.NumericTemps.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericTemps.Name = "NumericTemps"
        Me.NumericTemps.Size = New System.Drawing.Size(128, 20)
        Me.NumericTemps.TabIndex = 103
        Me.NumericTemps.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericTemps.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(876, 546)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(420, 19)
        Me.ProgressBar1.TabIndex = 101
        '
        'LabelHec2
        '
        Me.LabelHec2.AutoSize = True
        Me.LabelHec2.Location = New System.Drawing.Point(912, 384)
        Me.LabelHec2.Name = "LabelHec2"
        Me.LabelHec2.Size = New System.Drawing.Size(16, 13)
        Me.LabelHec2.TabIndex = 100
        Me.LabelHec2.Text = "..."
        '
        'LabelWav
        '
        Me.LabelWav.AutoSize = True
        Me.LabelWav.Location = New System.Drawing.Point(912, 351)
        Me.LabelWav.Name = "LabelWav"
        Me.LabelWav.Size = New System.Drawing.Size(16, 13)
        Me.LabelWav.TabIndex = 99
        Me.LabelWav.Text = "..."
        '
        'ButtonTrait
        '
        Me.ButtonTrait.Location = New System.Drawing.Point(1165, 476)
        Me.ButtonTrait.Name = "ButtonTrait"
        Me.ButtonTrait.Size = New System.Drawing.Size(221, 25)
        Me.ButtonTrait.TabIndex = 98
        Me.ButtonTrait.Text = "3- Lancer Traitement"
        Me.ButtonTrait.UseVisualStyleBackColor = True
        '
        'ButtonSav
        '
        Me.ButtonSav.Location = New System.Drawing.Point(1007, 289)
        Me.ButtonSav.Name = "ButtonSav"
        Me.ButtonSav.Size = New System.Drawing.Size(102, 36)
        Me.ButtonSav.TabIndex = 97
        Me.ButtonSav.Text = "2-Sauve Hec"
        Me.ButtonSav.UseVisualStyleBackColor = True
        '
        'ButtonWav
        '
        Me.ButtonWav.Location = New System.Drawing.Point(876, 289)
        Me.ButtonWav.Name = "ButtonWav"
        Me.ButtonWav.Size = New System.Drawing.Size(102, 38)
        Me.ButtonWav.TabIndex = 96
        Me.ButtonWav.Text = "1-Charge WAV"
        Me.ButtonWav.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(1134, 170)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 13)
        Me.Label19.TabIndex = 95
        Me.Label19.Text = "Fréquence son a créer"
        '
        'Freq_Out
        '
        Me.Freq_Out.Location = New System.Drawing.Point(1138, 186)
        Me.Freq_Out.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Freq_Out.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Freq_Out.Name = "Freq_Out"
        Me.Freq_Out.Size = New System.Drawing.Size(128, 20)
        Me.Freq_Out.TabIndex = 94
        Me.Freq_Out.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Freq_Out.Value = New Decimal(New Integer() {59169, 0, 0, 0})
        '
        'RichTB
        '
        Me.RichTB.Location = New System.Drawing.Point(866, 55)
        Me.RichTB.Name = "RichTB"
        Me.RichTB.Size = New System.Drawing.Size(263, 224)
        Me.RichTB.TabIndex = 93
        Me.RichTB.Text = "..."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(270, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(301, 42)
        Me.Label15.TabIndex = 92
        Me.Label15.Text = "MONTAGE FILM"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(1079, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 42)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "SON"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(850, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(10, 545)
        Me.RichTextBox1.TabIndex = 90
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = ""
        '
        'ButtonDest
        '
        Me.ButtonDest.Location = New System.Drawing.Point(7, 471)
        Me.ButtonDest.Name = "ButtonDest"
        Me.ButtonDest.Size = New System.Drawing.Size(88, 25)
        Me.ButtonDest.TabIndex = 89
        Me.ButtonDest.Text = "4-Seleciton"
        Me.ButtonDest.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(100, 474)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 13)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "Rep.destination :"
        '
        'LabelPath
        '
        Me.LabelPath.AutoSize = True
        Me.LabelPath.Location = New System.Drawing.Point(189, 474)
        Me.LabelPath.Name = "LabelPath"
        Me.LabelPath.Size = New System.Drawing.Size(180, 13)
        Me.LabelPath.TabIndex = 87
        Me.LabelPath.Text = "Selectionnez le répertoire destination"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(100, 447)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "Fichier son :"
        '
        'ButtonSon
        '
        Me.ButtonSon.Location = New System.Drawing.Point(7, 444)
        Me.ButtonSon.Name = "ButtonSon"
        Me.ButtonSon.Size = New System.Drawing.Size(88, 25)
        Me.ButtonSon.TabIndex = 85
        Me.ButtonSon.Text = "3-Seleciton"
        Me.ButtonSon.UseVisualStyleBackColor = True
        '
        'Resol_H
        '
        Me.Resol_H.Location = New System.Drawing.Point(132, 28)
        Me.Resol_H.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.Resol_H.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Resol_H.Name = "Resol_H"
        Me.Resol_H.Size = New System.Drawing.Size(75, 20)
        Me.Resol_H.TabIndex = 7
        Me.Resol_H.Value = New Decimal(New Integer() {51, 0, 0, 0})
        '
        'TNomExt
        '
        Me.TNomExt.Location = New System.Drawing.Point(258, 502)
        Me.TNomExt.Name = "TNomExt"
        Me.TNomExt.Size = New System.Drawing.Size(34, 20)
        Me.TNomExt.TabIndex = 84
        Me.TNomExt.Text = "vid"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Nb Octets de large:"
        '
        'CheckNb
        '
        Me.CheckNb.AutoSize = True
        Me.CheckNb.Location = New System.Drawing.Point(190, 296)
        Me.CheckNb.Name = "CheckNb"
        Me.CheckNb.Size = New System.Drawing.Size(93, 17)
        Me.CheckNb.TabIndex = 76
        Me.CheckNb.Text = "Noir  et  Blanc"
        Me.CheckNb.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(294, 247)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "Fini !"
        Me.Label10.Visible = False
        '
        'BClear
        '
        Me.BClear.Location = New System.Drawing.Point(427, 530)
        Me.BClear.Name = "BClear"
        Me.BClear.Size = New System.Drawing.Size(105, 44)
        Me.BClear.TabIndex = 74
        Me.BClear.Text = "7-Efface rep."
        Me.BClear.UseVisualStyleBackColor = True
        '
        'Bffmpeg
        '
        Me.Bffmpeg.Location = New System.Drawing.Point(9, 530)
        Me.Bffmpeg.Name = "Bffmpeg"
        Me.Bffmpeg.Size = New System.Drawing.Size(105, 44)
        Me.Bffmpeg.TabIndex = 73
        Me.Bffmpeg.Text = "5-Lance ffmpeg"
        Me.Bffmpeg.UseVisualStyleBackColor = True
        '
        'LGamma
        '
        Me.LGamma.AutoSize = True
        Me.LGamma.Location = New System.Drawing.Point(96, 300)
        Me.LGamma.Name = "LGamma"
        Me.LGamma.Size = New System.Drawing.Size(39, 13)
        Me.LGamma.TabIndex = 72
        Me.LGamma.Text = "Label4"
        Me.LGamma.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Largeur en pixel :"
        '
        'LLarg
        '
        Me.LLarg.AutoSize = True
        Me.LLarg.Location = New System.Drawing.Point(132, 66)
        Me.LLarg.Name = "LLarg"
        Me.LLarg.Size = New System.Drawing.Size(34, 13)
        Me.LLarg.TabIndex = 9
        Me.LLarg.Text = "LLarg"
        '
        'NumericRemp
        '
        Me.NumericRemp.Location = New System.Drawing.Point(379, 253)
        Me.NumericRemp.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericRemp.Name = "NumericRemp"
        Me.NumericRemp.Size = New System.Drawing.Size(82, 20)
        Me.NumericRemp.TabIndex = 77
        Me.NumericRemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericRemp.Value = New Decimal(New Integer() {1330, 0, 0, 0})
        '
        'NumericFrag
        '
        Me.NumericFrag.Location = New System.Drawing.Point(379, 196)
        Me.NumericFrag.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericFrag.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericFrag.Name = "NumericFrag"
        Me.NumericFrag.Size = New System.Drawing.Size(82, 20)
        Me.NumericFrag.TabIndex = 80
        Me.NumericFrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericFrag.Value = New Decimal(New Integer() {1350, 0, 0, 0})
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'LabelHec
        '
        Me.LabelHec.AutoSize = True
        Me.LabelHec.Location = New System.Drawing.Point(170, 447)
        Me.LabelHec.Name = "LabelHec"
        Me.LabelHec.Size = New System.Drawing.Size(175, 13)
        Me.LabelHec.TabIndex = 82
        Me.LabelHec.Text = "Selectionnez un fichier son à 16khz"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 505)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 13)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = "Nom fichier produit  :"
        '
        'TNomFile
        '
        Me.TNomFile.Location = New System.Drawing.Point(152, 502)
        Me.TNomFile.Name = "TNomFile"
        Me.TNomFile.Size = New System.Drawing.Size(100, 20)
        Me.TNomFile.TabIndex = 81
        Me.TNomFile.Text = "film"
        '
        'NumericNombre
        '
        Me.NumericNombre.Location = New System.Drawing.Point(379, 139)
        Me.NumericNombre.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericNombre.Name = "NumericNombre"
        Me.NumericNombre.Size = New System.Drawing.Size(82, 20)
        Me.NumericNombre.TabIndex = 78
        Me.NumericNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumericStart
        '
        Me.NumericStart.Location = New System.Drawing.Point(379, 82)
        Me.NumericStart.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericStart.Name = "NumericStart"
        Me.NumericStart.Size = New System.Drawing.Size(82, 20)
        Me.NumericStart.TabIndex = 79
        Me.NumericStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(379, 234)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Seuil Remplissage  :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(379, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 13)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Nb images (0=full):"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Longueur en pixel :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(379, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 13)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "1er image à  utiliser :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(379, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Seuil Fragmentation  :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 300)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Gamma :"
        Me.Label2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.LLong)
        Me.GroupBox1.Controls.Add(Me.Resol_H)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.LLarg)
        Me.GroupBox1.Location = New System.Drawing.Point(591, 444)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(237, 121)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Résolution de l'image créée par FFMPEG"
        '
        'LLong
        '
        Me.LLong.AutoSize = True
        Me.LLong.Location = New System.Drawing.Point(132, 102)
        Me.LLong.Name = "LLong"
        Me.LLong.Size = New System.Drawing.Size(37, 13)
        Me.LLong.TabIndex = 11
        Me.LLong.Text = "LLong"
        '
        'CheckBR
        '
        Me.CheckBR.AutoSize = True
        Me.CheckBR.Location = New System.Drawing.Point(379, 310)
        Me.CheckBR.Name = "CheckBR"
        Me.CheckBR.Size = New System.Drawing.Size(122, 17)
        Me.CheckBR.TabIndex = 64
        Me.CheckBR.Text = "BR coché / HR non"
        Me.CheckBR.UseVisualStyleBackColor = True
        '
        'Trace
        '
        Me.Trace.Location = New System.Drawing.Point(507, 55)
        Me.Trace.Name = "Trace"
        Me.Trace.Size = New System.Drawing.Size(321, 319)
        Me.Trace.TabIndex = 63
        Me.Trace.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(7, 50)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(256, 236)
        Me.PictureBox1.TabIndex = 62
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(171, 530)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 44)
        Me.Button1.TabIndex = 61
        Me.Button1.Text = "6-Lance Calcul"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LabelFFMPEG
        '
        Me.LabelFFMPEG.AutoSize = True
        Me.LabelFFMPEG.Location = New System.Drawing.Point(214, 393)
        Me.LabelFFMPEG.Name = "LabelFFMPEG"
        Me.LabelFFMPEG.Size = New System.Drawing.Size(22, 13)
        Me.LabelFFMPEG.TabIndex = 60
        Me.LabelFFMPEG.Text = "xxx"
        '
        'BPExit
        '
        Me.BPExit.Location = New System.Drawing.Point(1311, 542)
        Me.BPExit.Name = "BPExit"
        Me.BPExit.Size = New System.Drawing.Size(75, 25)
        Me.BPExit.TabIndex = 59
        Me.BPExit.Text = "Exit"
        Me.BPExit.UseVisualStyleBackColor = True
        '
        'TrackGamma
        '
        Me.TrackGamma.Location = New System.Drawing.Point(7, 319)
        Me.TrackGamma.Maximum = 255
        Me.TrackGamma.Name = "TrackGamma"
        Me.TrackGamma.Size = New System.Drawing.Size(350, 45)
        Me.TrackGamma.TabIndex = 66
        Me.TrackGamma.Value = 192
        Me.TrackGamma.Visible = False
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(1274, 164)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(83, 19)
        Me.Button66.TabIndex = 118
        Me.Button66.Text = "<- 66666Hz"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Button285
        '
        Me.Button285.Location = New System.Drawing.Point(1273, 207)
        Me.Button285.Name = "Button285"
        Me.Button285.Size = New System.Drawing.Size(83, 19)
        Me.Button285.TabIndex = 119
        Me.Button285.Text = "<- 28500Hz"
        Me.Button285.UseVisualStyleBackColor = True
        '
        'CheckSon
        '
        Me.CheckSon.AutoSize = True
        Me.CheckSon.Location = New System.Drawing.Point(379, 333)
        Me.CheckSon.Name = "CheckSon"
        Me.CheckSon.Size = New System.Drawing.Size(116, 17)
        Me.CheckSon.TabIndex = 120
        Me.CheckSon.Text = "Sans son si coché "
        Me.CheckSon.UseVisualStyleBackColor = True
        '
        'NumericDamp
        '
        Me.NumericDamp.Location = New System.Drawing.Point(965, 451)
        Me.NumericDamp.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericDamp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericDamp.Name = "NumericDamp"
        Me.NumericDamp.Size = New System.Drawing.Size(53, 20)
        Me.NumericDamp.TabIndex = 122
        Me.NumericDamp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericDamp.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericDamp.Visible = False
        '
        'NumericScie
        '
        Me.NumericScie.Location = New System.Drawing.Point(965, 476)
        Me.NumericScie.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericScie.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericScie.Name = "NumericScie"
        Me.NumericScie.Size = New System.Drawing.Size(53, 20)
        Me.NumericScie.TabIndex = 125
        Me.NumericScie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericScie.Value = New Decimal(New Integer() {16, 0, 0, 0})
        Me.NumericScie.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioBase)
        Me.GroupBox2.Controls.Add(Me.RadioSD)
        Me.GroupBox2.Controls.Add(Me.RadioScie)
        Me.GroupBox2.Controls.Add(Me.RadioDamp)
        Me.GroupBox2.Controls.Add(Me.RadioSAM)
        Me.GroupBox2.Location = New System.Drawing.Point(871, 408)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 115)
        Me.GroupBox2.TabIndex = 126
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Encodeur"
        '
        'RadioBase
        '
        Me.RadioBase.AutoSize = True
        Me.RadioBase.Location = New System.Drawing.Point(15, 11)
        Me.RadioBase.Name = "RadioBase"
        Me.RadioBase.Size = New System.Drawing.Size(49, 17)
        Me.RadioBase.TabIndex = 4
        Me.RadioBase.TabStop = True
        Me.RadioBase.Text = "Base"
        Me.RadioBase.UseVisualStyleBackColor = True
        '
        'RadioSD
        '
        Me.RadioSD.AutoSize = True
        Me.RadioSD.Location = New System.Drawing.Point(15, 81)
        Me.RadioSD.Name = "RadioSD"
        Me.RadioSD.Size = New System.Drawing.Size(82, 17)
        Me.RadioSD.TabIndex = 3
        Me.RadioSD.TabStop = True
        Me.RadioSD.Text = "Sigma Delta"
        Me.RadioSD.UseVisualStyleBackColor = True
        '
        'RadioScie
        '
        Me.RadioScie.AutoSize = True
        Me.RadioScie.Location = New System.Drawing.Point(15, 63)
        Me.RadioScie.Name = "RadioScie"
        Me.RadioScie.Size = New System.Drawing.Size(46, 17)
        Me.RadioScie.TabIndex = 2
        Me.RadioScie.TabStop = True
        Me.RadioScie.Text = "Scie"
        Me.RadioScie.UseVisualStyleBackColor = True
        '
        'RadioDamp
        '
        Me.RadioDamp.AutoSize = True
        Me.RadioDamp.Location = New System.Drawing.Point(15, 44)
        Me.RadioDamp.Name = "RadioDamp"
        Me.RadioDamp.Size = New System.Drawing.Size(53, 17)
        Me.RadioDamp.TabIndex = 1
        Me.RadioDamp.TabStop = True
        Me.RadioDamp.Text = "Damp"
        Me.RadioDamp.UseVisualStyleBackColor = True
        '
        'RadioSAM
        '
        Me.RadioSAM.AutoSize = True
        Me.RadioSAM.Location = New System.Drawing.Point(15, 27)
        Me.RadioSAM.Name = "RadioSAM"
        Me.RadioSAM.Size = New System.Drawing.Size(149, 17)
        Me.RadioSAM.TabIndex = 0
        Me.RadioSAM.TabStop = True
        Me.RadioSAM.Text = "Algo _sam_ (noise shaper)"
        Me.RadioSAM.UseVisualStyleBackColor = True
        '
        'Check1_6
        '
        Me.Check1_6.AutoSize = True
        Me.Check1_6.Location = New System.Drawing.Point(1159, 243)
        Me.Check1_6.Name = "Check1_6"
        Me.Check1_6.Size = New System.Drawing.Size(215, 17)
        Me.Check1_6.TabIndex = 127
        Me.Check1_6.Text = "Fontionnement 1/6eme (11khz->66KHz)"
        Me.Check1_6.UseVisualStyleBackColor = True
        '
        'NumericResample
        '
        Me.NumericResample.Location = New System.Drawing.Point(1223, 266)
        Me.NumericResample.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.NumericResample.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericResample.Name = "NumericResample"
        Me.NumericResample.Size = New System.Drawing.Size(43, 20)
        Me.NumericResample.TabIndex = 128
        Me.NumericResample.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericResample.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Convertisseur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1398, 579)
        Me.Controls.Add(Me.NumericResample)
        Me.Controls.Add(Me.Check1_6)
        Me.Controls.Add(Me.NumericScie)
        Me.Controls.Add(Me.NumericDamp)
        Me.Controls.Add(Me.CheckSon)
        Me.Controls.Add(Me.Button285)
        Me.Controls.Add(Me.Button66)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.LabelListBMP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.LabelDi)
        Me.Controls.Add(Me.TrackDi)
        Me.Controls.Add(Me.ButtonChange)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Button44)
        Me.Controls.Add(Me.Button16k)
        Me.Controls.Add(Me.NumericSource)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.NumericTemps)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LabelHec2)
        Me.Controls.Add(Me.LabelWav)
        Me.Controls.Add(Me.ButtonTrait)
        Me.Controls.Add(Me.ButtonSav)
        Me.Controls.Add(Me.ButtonWav)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Freq_Out)
        Me.Controls.Add(Me.RichTB)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.ButtonDest)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LabelPath)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ButtonSon)
        Me.Controls.Add(Me.TNomExt)
        Me.Controls.Add(Me.CheckNb)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.BClear)
        Me.Controls.Add(Me.Bffmpeg)
        Me.Controls.Add(Me.LGamma)
        Me.Controls.Add(Me.NumericRemp)
        Me.Controls.Add(Me.NumericFrag)
        Me.Controls.Add(Me.LabelHec)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TNomFile)
        Me.Controls.Add(Me.NumericNombre)
        Me.Controls.Add(Me.NumericStart)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBR)
        Me.Controls.Add(Me.Trace)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LabelFFMPEG)
        Me.Controls.Add(Me.BPExit)
        Me.Controls.Add(Me.TrackGamma)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "Convertisseur"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Convertisseur"
        CType(Me.TrackDi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericTemps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Freq_Out, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resol_H, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericRemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericFrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericNombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackGamma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericDamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericScie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericResample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LabelListBMP As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LabelDi As System.Windows.Forms.Label
    Friend WithEvents TrackDi As System.Windows.Forms.TrackBar
    Friend WithEvents ButtonChange As System.Windows.Forms.Button
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button16k As System.Windows.Forms.Button
    Friend WithEvents NumericSource As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents NumericTemps As System.Windows.Forms.NumericUpDown
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelHec2 As System.Windows.Forms.Label
    Friend WithEvents LabelWav As System.Windows.Forms.Label
    Friend WithEvents ButtonTrait As System.Windows.Forms.Button
    Friend WithEvents ButtonSav As System.Windows.Forms.Button
    Friend WithEvents ButtonWav As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Freq_Out As System.Windows.Forms.NumericUpDown
    Friend WithEvents RichTB As System.Windows.Forms.RichTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonDest As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LabelPath As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ButtonSon As System.Windows.Forms.Button
    Friend WithEvents Resol_H As System.Windows.Forms.NumericUpDown
    Friend WithEvents TNomExt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckNb As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BClear As System.Windows.Forms.Button
    Friend WithEvents Bffmpeg As System.Windows.Forms.Button
    Friend WithEvents LGamma As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LLarg As System.Windows.Forms.Label
    Friend WithEvents NumericRemp As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericFrag As System.Windows.Forms.NumericUpDown
    Friend WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents LabelHec As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TNomFile As System.Windows.Forms.TextBox
    Friend WithEvents NumericNombre As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LLong As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBR As System.Windows.Forms.CheckBox
    Friend WithEvents Trace As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LabelFFMPEG As System.Windows.Forms.Label
    Friend WithEvents BPExit As System.Windows.Forms.Button
    Friend WithEvents TrackGamma As System.Windows.Forms.TrackBar
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button285 As System.Windows.Forms.Button
    Friend WithEvents CheckSon As System.Windows.Forms.CheckBox
    Friend WithEvents NumericDamp As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericScie As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioScie As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDamp As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSAM As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBase As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSD As System.Windows.Forms.RadioButton
    Friend WithEvents Check1_6 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericResample As System.Windows.Forms.NumericUpDown

End Class
