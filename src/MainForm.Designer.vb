Partial Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

#End Region

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TailleAffichageÉcranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AscenseurSurFrameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AncienneVersionAffichageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcranOldTouchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AncunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Niveau1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Niveau2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemImprimante = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.FichierOuvrirK7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RembobinerK7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEnregistrerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEnregistrerK7MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuD7_A = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuD7_B = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SauvegardeDisquetteAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SauvegardeDisquetteBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopieDécranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopieÉcranToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopieÉcranJPGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopieÉcranHREnBinaireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopieÉcranBREnBinaireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MACHINEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HardResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuResetHec = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuResetD2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.VitesseDeSimulationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.INT10msToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_80 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_110 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_120 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParamétrageFiltreSonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuClavier = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ROMDeDebugDisc2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmulationJOY0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmulationJOY1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSauveDump = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestitutionDumpMémoireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CompilationZ80ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpPASMOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SauvegardeZoneMémoireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargementBinaireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuSaisie = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuCollerTexte = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaisieTexteLenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartDebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TraceDesCommandesUPD765ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraceToolStripMenuSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.TousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RienToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.VCOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OneShotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttackDecayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvellopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MixerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuMEA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuHelpSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugAY8912ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DebugAvancéToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContinuerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetBreakpointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NouvelleAdresseDessassemblageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DéplierLaPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertisseurAudioVidéoMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilitaireHMD312ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBin2K7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexteFORToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpriteÉditeurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatus_A = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_B = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatus_K7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBoxFiltre = New System.Windows.Forms.CheckBox()
        Me.PanelSon = New System.Windows.Forms.Panel()
        Me.Num_Buff = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PanelLancement = New System.Windows.Forms.Panel()
        Me.RadioButtonHRP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHRX = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMX40 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMX80 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMD = New System.Windows.Forms.RadioButton()
        Me.RadioButtonArd = New System.Windows.Forms.RadioButton()
        Me.GroupChoix = New System.Windows.Forms.GroupBox()
        Me.PictureBoxLancement = New System.Windows.Forms.PictureBox()
        Me.hectorDisplay = New System.Windows.Forms.Panel()
        Me.CheckAU10 = New System.Windows.Forms.CheckBox()
        Me.CheckAU11 = New System.Windows.Forms.CheckBox()
        Me.CheckAU9 = New System.Windows.Forms.CheckBox()
        Me.CheckAU12 = New System.Windows.Forms.CheckBox()
        Me.CheckAU8 = New System.Windows.Forms.CheckBox()
        Me.CheckAU13 = New System.Windows.Forms.CheckBox()
        Me.CheckAU7 = New System.Windows.Forms.CheckBox()
        Me.CheckAU14 = New System.Windows.Forms.CheckBox()
        Me.CheckAU6 = New System.Windows.Forms.CheckBox()
        Me.CheckAU15 = New System.Windows.Forms.CheckBox()
        Me.CheckAU5 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CheckAU4 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckAU3 = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CheckAU2 = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.CheckAU1 = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.CheckAU0 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.NumericMixer = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.NumericEnveloppe = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ButtonA_Mixer = New System.Windows.Forms.Button()
        Me.ButtonB_Mixer = New System.Windows.Forms.Button()
        Me.ButtonC_Mixer = New System.Windows.Forms.Button()
        Me.CheckForceMixer = New System.Windows.Forms.CheckBox()
        Me.Labeldeb = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupSN76477 = New System.Windows.Forms.GroupBox()
        Me.TB_AY_nfo = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ButtonReduit = New System.Windows.Forms.Button()
        Me.ButtonTrace = New System.Windows.Forms.Button()
        Me.Bp_Chrg_Symbl = New System.Windows.Forms.Button()
        Me.ButtonContinu = New System.Windows.Forms.Button()
        Me.ButtonStep = New System.Windows.Forms.Button()
        Me.CheckC = New System.Windows.Forms.CheckBox()
        Me.TextHLp = New System.Windows.Forms.Label()
        Me.CheckS = New System.Windows.Forms.CheckBox()
        Me.TextHL = New System.Windows.Forms.Label()
        Me.CheckZ = New System.Windows.Forms.CheckBox()
        Me.TextPC = New System.Windows.Forms.Label()
        Me.CheckP = New System.Windows.Forms.CheckBox()
        Me.TextSP = New System.Windows.Forms.Label()
        Me.CheckN = New System.Windows.Forms.CheckBox()
        Me.TextIX = New System.Windows.Forms.Label()
        Me.CheckH = New System.Windows.Forms.CheckBox()
        Me.TextIY = New System.Windows.Forms.Label()
        Me.TextDEp = New System.Windows.Forms.Label()
        Me.InterBar = New System.Windows.Forms.ProgressBar()
        Me.TextDE = New System.Windows.Forms.Label()
        Me.TextBCp = New System.Windows.Forms.Label()
        Me.TextBC = New System.Windows.Forms.Label()
        Me.TextAFp = New System.Windows.Forms.Label()
        Me.TextAF = New System.Windows.Forms.Label()
        Me.ButtonBreakpoint = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LabelROM = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TraceK7 = New System.Windows.Forms.RichTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelRAM = New System.Windows.Forms.Label()
        Me.ComboTrace = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ButtonDump = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_Data_Read = New System.Windows.Forms.Label()
        Me.ButtonModifMem = New System.Windows.Forms.Button()
        Me.Label_Data_Write = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_R_Ready = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_W_ready = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckTrace = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ButtonP100 = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonM100 = New System.Windows.Forms.Button()
        Me.ButtonDessass = New System.Windows.Forms.Button()
        Me.ComboZ80 = New System.Windows.Forms.ComboBox()
        Me.Desass = New System.Windows.Forms.RichTextBox()
        Me.LabelTStatesMax = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PanelDebug = New System.Windows.Forms.Panel()
        Me.ButtonSetAnimation = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.LabelTState_Intruc = New System.Windows.Forms.Label()
        Me.LabelTSTATE = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.PanelSon.SuspendLayout()
        CType(Me.Num_Buff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLancement.SuspendLayout()
        Me.GroupChoix.SuspendLayout()
        CType(Me.PictureBoxLancement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hectorDisplay.SuspendLayout()
        CType(Me.NumericMixer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericEnveloppe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSN76477.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelDebug.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.MACHINEToolStripMenuItem, Me.ToolStripMenuItem5, Me.DebugToolStripMenuItem, Me.IntToolStripMenuItem, Me.ToolStripMenuItem2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1795, 28)
        Me.MenuStrip1.TabIndex = 66
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TailleAffichageÉcranToolStripMenuItem, Me.AscenseurSurFrameToolStripMenuItem, Me.ToolStripSeparator1, Me.AncienneVersionAffichageToolStripMenuItem, Me.EcranOldTouchToolStripMenuItem, Me.ToolStripSeparator10, Me.ToolStripMenuItemImprimante, Me.ToolStripSeparator12, Me.FichierOuvrirK7ToolStripMenuItem, Me.RembobinerK7ToolStripMenuItem, Me.ToolStripEnregistrerMenuItem, Me.ToolStripEnregistrerK7MenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuD7_A, Me.ToolStripMenuD7_B, Me.ToolStripSeparator3, Me.SauvegardeDisquetteAToolStripMenuItem, Me.SauvegardeDisquetteBToolStripMenuItem, Me.ToolStripSeparator11, Me.CopieDécranToolStripMenuItem, Me.ToolStripMenuItem3, Me.QuitterToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(66, 24)
        Me.ToolStripMenuItem1.Text = "Fichier"
        '
        'TailleAffichageÉcranToolStripMenuItem
        '
        Me.TailleAffichageÉcranToolStripMenuItem.Name = "TailleAffichageÉcranToolStripMenuItem"
        Me.TailleAffichageÉcranToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.TailleAffichageÉcranToolStripMenuItem.Text = "Grande taille écran"
        '
        'AscenseurSurFrameToolStripMenuItem
        '
        Me.AscenseurSurFrameToolStripMenuItem.Name = "AscenseurSurFrameToolStripMenuItem"
        Me.AscenseurSurFrameToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.AscenseurSurFrameToolStripMenuItem.Text = "Ascenseur fenêtre"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(281, 6)
        '
        'AncienneVersionAffichageToolStripMenuItem
        '
        Me.AncienneVersionAffichageToolStripMenuItem.Name = "AncienneVersionAffichageToolStripMenuItem"
        Me.AncienneVersionAffichageToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.AncienneVersionAffichageToolStripMenuItem.Text = "Ancienne Version Affichage"
        '
        'EcranOldTouchToolStripMenuItem
        '
        Me.EcranOldTouchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AncunToolStripMenuItem, Me.Niveau1ToolStripMenuItem, Me.Niveau2ToolStripMenuItem})
        Me.EcranOldTouchToolStripMenuItem.Name = "EcranOldTouchToolStripMenuItem"
        Me.EcranOldTouchToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.EcranOldTouchToolStripMenuItem.Text = "Ecran effet vintage"
        '
        'AncunToolStripMenuItem
        '
        Me.AncunToolStripMenuItem.Name = "AncunToolStripMenuItem"
        Me.AncunToolStripMenuItem.Size = New System.Drawing.Size(154, 26)
        Me.AncunToolStripMenuItem.Text = "Aucun"
        '
        'Niveau1ToolStripMenuItem
        '
        Me.Niveau1ToolStripMenuItem.Name = "Niveau1ToolStripMenuItem"
        Me.Niveau1ToolStripMenuItem.Size = New System.Drawing.Size(154, 26)
        Me.Niveau1ToolStripMenuItem.Text = "Niveau 1"
        '
        'Niveau2ToolStripMenuItem
        '
        Me.Niveau2ToolStripMenuItem.Name = "Niveau2ToolStripMenuItem"
        Me.Niveau2ToolStripMenuItem.Size = New System.Drawing.Size(154, 26)
        Me.Niveau2ToolStripMenuItem.Text = "Niveau 2 "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(281, 6)
        '
        'ToolStripMenuItemImprimante
        '
        Me.ToolStripMenuItemImprimante.Name = "ToolStripMenuItemImprimante"
        Me.ToolStripMenuItemImprimante.Size = New System.Drawing.Size(284, 26)
        Me.ToolStripMenuItemImprimante.Text = "Imprimante"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(281, 6)
        '
        'FichierOuvrirK7ToolStripMenuItem
        '
        Me.FichierOuvrirK7ToolStripMenuItem.Name = "FichierOuvrirK7ToolStripMenuItem"
        Me.FichierOuvrirK7ToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.FichierOuvrirK7ToolStripMenuItem.Text = "Ouvrir Fichier K7"
        '
        'RembobinerK7ToolStripMenuItem
        '
        Me.RembobinerK7ToolStripMenuItem.Name = "RembobinerK7ToolStripMenuItem"
        Me.RembobinerK7ToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.RembobinerK7ToolStripMenuItem.Text = "Rembobiner K7"
        '
        'ToolStripEnregistrerMenuItem
        '
        Me.ToolStripEnregistrerMenuItem.Name = "ToolStripEnregistrerMenuItem"
        Me.ToolStripEnregistrerMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.ToolStripEnregistrerMenuItem.Text = "Enregistrement cassette WAV"
        '
        'ToolStripEnregistrerK7MenuItem
        '
        Me.ToolStripEnregistrerK7MenuItem.Name = "ToolStripEnregistrerK7MenuItem"
        Me.ToolStripEnregistrerK7MenuItem.Size = New System.Drawing.Size(284, 26)
        Me.ToolStripEnregistrerK7MenuItem.Text = "Enregistrement cassette K7"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(281, 6)
        '
        'ToolStripMenuD7_A
        '
        Me.ToolStripMenuD7_A.Name = "ToolStripMenuD7_A"
        Me.ToolStripMenuD7_A.Size = New System.Drawing.Size(284, 26)
        Me.ToolStripMenuD7_A.Text = "Ouvrir Disquette A:"
        '
        'ToolStripMenuD7_B
        '
        Me.ToolStripMenuD7_B.Name = "ToolStripMenuD7_B"
        Me.ToolStripMenuD7_B.Size = New System.Drawing.Size(284, 26)
        Me.ToolStripMenuD7_B.Text = "Ouvrir Disquette B:"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(281, 6)
        '
        'SauvegardeDisquetteAToolStripMenuItem
        '
        Me.SauvegardeDisquetteAToolStripMenuItem.Name = "SauvegardeDisquetteAToolStripMenuItem"
        Me.SauvegardeDisquetteAToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.SauvegardeDisquetteAToolStripMenuItem.Text = "Sauvegarde disquette A:"
        '
        'SauvegardeDisquetteBToolStripMenuItem
        '
        Me.SauvegardeDisquetteBToolStripMenuItem.Name = "SauvegardeDisquetteBToolStripMenuItem"
        Me.SauvegardeDisquetteBToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.SauvegardeDisquetteBToolStripMenuItem.Text = "Sauvegarde disquette B:"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(281, 6)
        '
        'CopieDécranToolStripMenuItem
        '
        Me.CopieDécranToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopieÉcranToolStripMenuItem, Me.CopieÉcranJPGToolStripMenuItem, Me.CopieÉcranHREnBinaireToolStripMenuItem, Me.CopieÉcranBREnBinaireToolStripMenuItem})
        Me.CopieDécranToolStripMenuItem.Name = "CopieDécranToolStripMenuItem"
        Me.CopieDécranToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.CopieDécranToolStripMenuItem.Text = "Copie d'écran"
        '
        'CopieÉcranToolStripMenuItem
        '
        Me.CopieÉcranToolStripMenuItem.Name = "CopieÉcranToolStripMenuItem"
        Me.CopieÉcranToolStripMenuItem.Size = New System.Drawing.Size(265, 26)
        Me.CopieÉcranToolStripMenuItem.Text = "Copie écran BMP"
        '
        'CopieÉcranJPGToolStripMenuItem
        '
        Me.CopieÉcranJPGToolStripMenuItem.Name = "CopieÉcranJPGToolStripMenuItem"
        Me.CopieÉcranJPGToolStripMenuItem.Size = New System.Drawing.Size(265, 26)
        Me.CopieÉcranJPGToolStripMenuItem.Text = "Copie écran JPG"
        '
        'CopieÉcranHREnBinaireToolStripMenuItem
        '
        Me.CopieÉcranHREnBinaireToolStripMenuItem.Name = "CopieÉcranHREnBinaireToolStripMenuItem"
        Me.CopieÉcranHREnBinaireToolStripMenuItem.Size = New System.Drawing.Size(265, 26)
        Me.CopieÉcranHREnBinaireToolStripMenuItem.Text = "Copie écran HR en binaire"
        '
        'CopieÉcranBREnBinaireToolStripMenuItem
        '
        Me.CopieÉcranBREnBinaireToolStripMenuItem.Name = "CopieÉcranBREnBinaireToolStripMenuItem"
        Me.CopieÉcranBREnBinaireToolStripMenuItem.Size = New System.Drawing.Size(265, 26)
        Me.CopieÉcranBREnBinaireToolStripMenuItem.Text = "Copie écran BR en binaire"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(281, 6)
        '
        'QuitterToolStripMenuItem
        '
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        Me.QuitterToolStripMenuItem.Size = New System.Drawing.Size(284, 26)
        Me.QuitterToolStripMenuItem.Text = "Quitter"
        '
        'MACHINEToolStripMenuItem
        '
        Me.MACHINEToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HardResetToolStripMenuItem, Me.ToolStripMenuResetHec, Me.ToolStripMenuResetD2, Me.ToolStripSeparator8, Me.VitesseDeSimulationToolStripMenuItem, Me.ToolStripSeparator16, Me.ParamétrageFiltreSonToolStripMenuItem, Me.ToolStripMenuClavier, Me.ToolStripMenuItem7, Me.ROMDeDebugDisc2ToolStripMenuItem, Me.ToolStripMenuItem6, Me.EmulationJOY0ToolStripMenuItem, Me.EmulationJOY1ToolStripMenuItem})
        Me.MACHINEToolStripMenuItem.Name = "MACHINEToolStripMenuItem"
        Me.MACHINEToolStripMenuItem.Size = New System.Drawing.Size(79, 24)
        Me.MACHINEToolStripMenuItem.Text = "Machine"
        '
        'HardResetToolStripMenuItem
        '
        Me.HardResetToolStripMenuItem.Name = "HardResetToolStripMenuItem"
        Me.HardResetToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.HardResetToolStripMenuItem.Text = "Hard Reset"
        '
        'ToolStripMenuResetHec
        '
        Me.ToolStripMenuResetHec.Name = "ToolStripMenuResetHec"
        Me.ToolStripMenuResetHec.Size = New System.Drawing.Size(302, 26)
        Me.ToolStripMenuResetHec.Text = "Reset Hector"
        '
        'ToolStripMenuResetD2
        '
        Me.ToolStripMenuResetD2.Name = "ToolStripMenuResetD2"
        Me.ToolStripMenuResetD2.Size = New System.Drawing.Size(302, 26)
        Me.ToolStripMenuResetD2.Text = "Reset Disc 2"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(299, 6)
        '
        'VitesseDeSimulationToolStripMenuItem
        '
        Me.VitesseDeSimulationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_1, Me.ToolStripMenuItem_5, Me.ToolStripMenuItem_10, Me.INT10msToolStripMenuItem, Me.ToolStripMenuItem_80, Me.ToolStripMenuItem_90, Me.ToolStripMenuItem_100, Me.ToolStripMenuItem_110, Me.ToolStripMenuItem_120, Me.ToolStripMenuItem_150, Me.ToolStripMenuItem_200})
        Me.VitesseDeSimulationToolStripMenuItem.Name = "VitesseDeSimulationToolStripMenuItem"
        Me.VitesseDeSimulationToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.VitesseDeSimulationToolStripMenuItem.Text = "Vitesse d'exécution Z80 Hector"
        '
        'ToolStripMenuItem_1
        '
        Me.ToolStripMenuItem_1.Name = "ToolStripMenuItem_1"
        Me.ToolStripMenuItem_1.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_1.Text = "1 %                    (50KHz)"
        '
        'ToolStripMenuItem_5
        '
        Me.ToolStripMenuItem_5.Name = "ToolStripMenuItem_5"
        Me.ToolStripMenuItem_5.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_5.Text = "5%                     (250KHz)"
        '
        'ToolStripMenuItem_10
        '
        Me.ToolStripMenuItem_10.Name = "ToolStripMenuItem_10"
        Me.ToolStripMenuItem_10.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_10.Text = "10 %                  (500KHz)"
        '
        'INT10msToolStripMenuItem
        '
        Me.INT10msToolStripMenuItem.Name = "INT10msToolStripMenuItem"
        Me.INT10msToolStripMenuItem.Size = New System.Drawing.Size(257, 26)
        Me.INT10msToolStripMenuItem.Text = "Hector BR en HR"
        '
        'ToolStripMenuItem_80
        '
        Me.ToolStripMenuItem_80.Name = "ToolStripMenuItem_80"
        Me.ToolStripMenuItem_80.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_80.Text = "80 %                  (4MHz)"
        '
        'ToolStripMenuItem_90
        '
        Me.ToolStripMenuItem_90.Name = "ToolStripMenuItem_90"
        Me.ToolStripMenuItem_90.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_90.Text = "90 %                  (4.5MHz)"
        '
        'ToolStripMenuItem_100
        '
        Me.ToolStripMenuItem_100.Checked = True
        Me.ToolStripMenuItem_100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_100.Name = "ToolStripMenuItem_100"
        Me.ToolStripMenuItem_100.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_100.Text = "100 %                (5MHz)"
        '
        'ToolStripMenuItem_110
        '
        Me.ToolStripMenuItem_110.Name = "ToolStripMenuItem_110"
        Me.ToolStripMenuItem_110.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_110.Text = "110 %                (5.5MHz)"
        '
        'ToolStripMenuItem_120
        '
        Me.ToolStripMenuItem_120.Name = "ToolStripMenuItem_120"
        Me.ToolStripMenuItem_120.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_120.Text = "120 %                (6MHz)"
        '
        'ToolStripMenuItem_150
        '
        Me.ToolStripMenuItem_150.Name = "ToolStripMenuItem_150"
        Me.ToolStripMenuItem_150.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_150.Text = "150 %                (7.5MHz)"
        '
        'ToolStripMenuItem_200
        '
        Me.ToolStripMenuItem_200.Name = "ToolStripMenuItem_200"
        Me.ToolStripMenuItem_200.Size = New System.Drawing.Size(257, 26)
        Me.ToolStripMenuItem_200.Text = "200 %                (10MHz)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(299, 6)
        '
        'ParamétrageFiltreSonToolStripMenuItem
        '
        Me.ParamétrageFiltreSonToolStripMenuItem.Name = "ParamétrageFiltreSonToolStripMenuItem"
        Me.ParamétrageFiltreSonToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.ParamétrageFiltreSonToolStripMenuItem.Text = "Paramétrage filtre son"
        '
        'ToolStripMenuClavier
        '
        Me.ToolStripMenuClavier.Name = "ToolStripMenuClavier"
        Me.ToolStripMenuClavier.Size = New System.Drawing.Size(302, 26)
        Me.ToolStripMenuClavier.Text = "Paramétrage clavier"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(302, 26)
        Me.ToolStripMenuItem7.Text = "Repertoires fichier HectorDuino"
        '
        'ROMDeDebugDisc2ToolStripMenuItem
        '
        Me.ROMDeDebugDisc2ToolStripMenuItem.Name = "ROMDeDebugDisc2ToolStripMenuItem"
        Me.ROMDeDebugDisc2ToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.ROMDeDebugDisc2ToolStripMenuItem.Text = "ROM de debug Disc 2"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(299, 6)
        '
        'EmulationJOY0ToolStripMenuItem
        '
        Me.EmulationJOY0ToolStripMenuItem.Name = "EmulationJOY0ToolStripMenuItem"
        Me.EmulationJOY0ToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.EmulationJOY0ToolStripMenuItem.Text = "Emulation JOY(0)"
        '
        'EmulationJOY1ToolStripMenuItem
        '
        Me.EmulationJOY1ToolStripMenuItem.Name = "EmulationJOY1ToolStripMenuItem"
        Me.EmulationJOY1ToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.EmulationJOY1ToolStripMenuItem.Text = "Emulation JOY(1)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuSauveDump, Me.RestitutionDumpMémoireToolStripMenuItem, Me.ToolStripSeparator9, Me.CompilationZ80ToolStripMenuItem, Me.HelpPASMOToolStripMenuItem, Me.ToolStripSeparator4, Me.SauvegardeZoneMémoireToolStripMenuItem, Me.ChargementBinaireToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuSaisie, Me.ToolStripMenuCollerTexte, Me.SaisieTexteLenteToolStripMenuItem})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(83, 24)
        Me.ToolStripMenuItem5.Text = "Mémoire"
        '
        'ToolStripMenuSauveDump
        '
        Me.ToolStripMenuSauveDump.Name = "ToolStripMenuSauveDump"
        Me.ToolStripMenuSauveDump.Size = New System.Drawing.Size(314, 26)
        Me.ToolStripMenuSauveDump.Text = "Sauvegarde dump machine"
        '
        'RestitutionDumpMémoireToolStripMenuItem
        '
        Me.RestitutionDumpMémoireToolStripMenuItem.Name = "RestitutionDumpMémoireToolStripMenuItem"
        Me.RestitutionDumpMémoireToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.RestitutionDumpMémoireToolStripMenuItem.Text = "Restitution dump machine"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(311, 6)
        '
        'CompilationZ80ToolStripMenuItem
        '
        Me.CompilationZ80ToolStripMenuItem.Name = "CompilationZ80ToolStripMenuItem"
        Me.CompilationZ80ToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.CompilationZ80ToolStripMenuItem.Text = "Compilation Z80 (PASMO)"
        '
        'HelpPASMOToolStripMenuItem
        '
        Me.HelpPASMOToolStripMenuItem.Name = "HelpPASMOToolStripMenuItem"
        Me.HelpPASMOToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.HelpPASMOToolStripMenuItem.Text = "Help PASMO"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(311, 6)
        '
        'SauvegardeZoneMémoireToolStripMenuItem
        '
        Me.SauvegardeZoneMémoireToolStripMenuItem.Name = "SauvegardeZoneMémoireToolStripMenuItem"
        Me.SauvegardeZoneMémoireToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.SauvegardeZoneMémoireToolStripMenuItem.Text = "Sauvegarde binaire"
        '
        'ChargementBinaireToolStripMenuItem
        '
        Me.ChargementBinaireToolStripMenuItem.Name = "ChargementBinaireToolStripMenuItem"
        Me.ChargementBinaireToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.ChargementBinaireToolStripMenuItem.Text = "Chargement binaire"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(311, 6)
        '
        'ToolStripMenuSaisie
        '
        Me.ToolStripMenuSaisie.Name = "ToolStripMenuSaisie"
        Me.ToolStripMenuSaisie.Size = New System.Drawing.Size(314, 26)
        Me.ToolStripMenuSaisie.Text = "Saisie Automatique depuis fichier"
        '
        'ToolStripMenuCollerTexte
        '
        Me.ToolStripMenuCollerTexte.Name = "ToolStripMenuCollerTexte"
        Me.ToolStripMenuCollerTexte.Size = New System.Drawing.Size(314, 26)
        Me.ToolStripMenuCollerTexte.Text = "Coller Texte automatique"
        '
        'SaisieTexteLenteToolStripMenuItem
        '
        Me.SaisieTexteLenteToolStripMenuItem.Name = "SaisieTexteLenteToolStripMenuItem"
        Me.SaisieTexteLenteToolStripMenuItem.Size = New System.Drawing.Size(314, 26)
        Me.SaisieTexteLenteToolStripMenuItem.Text = "Saisie texte lente"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartDebugToolStripMenuItem, Me.ToolStripSeparator5, Me.TraceDesCommandesUPD765ToolStripMenuItem, Me.TraceToolStripMenuSN, Me.ToolStripMenuMEA, Me.ToolStripSeparator13, Me.ToolStripMenuHelpSN, Me.DebugAY8912ToolStripMenuItem, Me.ToolStripSeparator6, Me.DebugAvancéToolStripMenuItem, Me.ContinuerToolStripMenuItem, Me.SetBreakpointToolStripMenuItem, Me.NouvelleAdresseDessassemblageToolStripMenuItem, Me.DéplierLaPageToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(68, 24)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'StartDebugToolStripMenuItem
        '
        Me.StartDebugToolStripMenuItem.Name = "StartDebugToolStripMenuItem"
        Me.StartDebugToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.StartDebugToolStripMenuItem.Text = "Start Debug"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(366, 6)
        '
        'TraceDesCommandesUPD765ToolStripMenuItem
        '
        Me.TraceDesCommandesUPD765ToolStripMenuItem.Name = "TraceDesCommandesUPD765ToolStripMenuItem"
        Me.TraceDesCommandesUPD765ToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.TraceDesCommandesUPD765ToolStripMenuItem.Text = "Trace des commandes uPD765 / WD 1793"
        '
        'TraceToolStripMenuSN
        '
        Me.TraceToolStripMenuSN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TousToolStripMenuItem, Me.RienToolStripMenuItem, Me.ToolStripSeparator14, Me.VCOToolStripMenuItem, Me.SLFToolStripMenuItem, Me.NoiseToolStripMenuItem, Me.OneShotToolStripMenuItem, Me.OutputToolStripMenuItem, Me.AttackDecayToolStripMenuItem, Me.EnvellopToolStripMenuItem, Me.MixerToolStripMenuItem})
        Me.TraceToolStripMenuSN.Name = "TraceToolStripMenuSN"
        Me.TraceToolStripMenuSN.Size = New System.Drawing.Size(369, 26)
        Me.TraceToolStripMenuSN.Text = "Trace état sn76477"
        '
        'TousToolStripMenuItem
        '
        Me.TousToolStripMenuItem.Name = "TousToolStripMenuItem"
        Me.TousToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.TousToolStripMenuItem.Text = "Tous"
        '
        'RienToolStripMenuItem
        '
        Me.RienToolStripMenuItem.Name = "RienToolStripMenuItem"
        Me.RienToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.RienToolStripMenuItem.Text = "Rien"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(178, 6)
        '
        'VCOToolStripMenuItem
        '
        Me.VCOToolStripMenuItem.Name = "VCOToolStripMenuItem"
        Me.VCOToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.VCOToolStripMenuItem.Text = "VCO"
        '
        'SLFToolStripMenuItem
        '
        Me.SLFToolStripMenuItem.Name = "SLFToolStripMenuItem"
        Me.SLFToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.SLFToolStripMenuItem.Text = "SLF"
        '
        'NoiseToolStripMenuItem
        '
        Me.NoiseToolStripMenuItem.Name = "NoiseToolStripMenuItem"
        Me.NoiseToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.NoiseToolStripMenuItem.Text = "Noise"
        '
        'OneShotToolStripMenuItem
        '
        Me.OneShotToolStripMenuItem.Name = "OneShotToolStripMenuItem"
        Me.OneShotToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.OneShotToolStripMenuItem.Text = "One Shot"
        '
        'OutputToolStripMenuItem
        '
        Me.OutputToolStripMenuItem.Name = "OutputToolStripMenuItem"
        Me.OutputToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.OutputToolStripMenuItem.Text = "Output"
        '
        'AttackDecayToolStripMenuItem
        '
        Me.AttackDecayToolStripMenuItem.Name = "AttackDecayToolStripMenuItem"
        Me.AttackDecayToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.AttackDecayToolStripMenuItem.Text = "Attack/Decay"
        '
        'EnvellopToolStripMenuItem
        '
        Me.EnvellopToolStripMenuItem.Name = "EnvellopToolStripMenuItem"
        Me.EnvellopToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.EnvellopToolStripMenuItem.Text = "Envellop"
        '
        'MixerToolStripMenuItem
        '
        Me.MixerToolStripMenuItem.Name = "MixerToolStripMenuItem"
        Me.MixerToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.MixerToolStripMenuItem.Text = "Mixer"
        '
        'ToolStripMenuMEA
        '
        Me.ToolStripMenuMEA.Name = "ToolStripMenuMEA"
        Me.ToolStripMenuMEA.Size = New System.Drawing.Size(369, 26)
        Me.ToolStripMenuMEA.Text = "Trace état MEA8000"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(366, 6)
        '
        'ToolStripMenuHelpSN
        '
        Me.ToolStripMenuHelpSN.Name = "ToolStripMenuHelpSN"
        Me.ToolStripMenuHelpSN.Size = New System.Drawing.Size(369, 26)
        Me.ToolStripMenuHelpSN.Text = "Help sn76477"
        '
        'DebugAY8912ToolStripMenuItem
        '
        Me.DebugAY8912ToolStripMenuItem.Name = "DebugAY8912ToolStripMenuItem"
        Me.DebugAY8912ToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.DebugAY8912ToolStripMenuItem.Text = "Debug AY 8912"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(366, 6)
        '
        'DebugAvancéToolStripMenuItem
        '
        Me.DebugAvancéToolStripMenuItem.Name = "DebugAvancéToolStripMenuItem"
        Me.DebugAvancéToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.DebugAvancéToolStripMenuItem.Text = "Debug avancé"
        '
        'ContinuerToolStripMenuItem
        '
        Me.ContinuerToolStripMenuItem.Name = "ContinuerToolStripMenuItem"
        Me.ContinuerToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.ContinuerToolStripMenuItem.Text = "Continuer"
        '
        'SetBreakpointToolStripMenuItem
        '
        Me.SetBreakpointToolStripMenuItem.Name = "SetBreakpointToolStripMenuItem"
        Me.SetBreakpointToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.SetBreakpointToolStripMenuItem.Text = "Set Breakpoint"
        '
        'NouvelleAdresseDessassemblageToolStripMenuItem
        '
        Me.NouvelleAdresseDessassemblageToolStripMenuItem.Name = "NouvelleAdresseDessassemblageToolStripMenuItem"
        Me.NouvelleAdresseDessassemblageToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.NouvelleAdresseDessassemblageToolStripMenuItem.Text = "Nouvelle adresse de dessassemblage"
        '
        'DéplierLaPageToolStripMenuItem
        '
        Me.DéplierLaPageToolStripMenuItem.Name = "DéplierLaPageToolStripMenuItem"
        Me.DéplierLaPageToolStripMenuItem.Size = New System.Drawing.Size(369, 26)
        Me.DéplierLaPageToolStripMenuItem.Text = "Déplier la page -->"
        '
        'IntToolStripMenuItem
        '
        Me.IntToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertisseurAudioVidéoMenu, Me.UtilitaireHMD312ToolStripMenuItem, Me.ToolStripMenuItem8, Me.ToolStripMenuBin2K7, Me.TexteFORToolStripMenuItem, Me.SpriteÉditeurToolStripMenuItem})
        Me.IntToolStripMenuItem.Name = "IntToolStripMenuItem"
        Me.IntToolStripMenuItem.Size = New System.Drawing.Size(86, 24)
        Me.IntToolStripMenuItem.Text = "Utilitaires"
        '
        'ConvertisseurAudioVidéoMenu
        '
        Me.ConvertisseurAudioVidéoMenu.Name = "ConvertisseurAudioVidéoMenu"
        Me.ConvertisseurAudioVidéoMenu.Size = New System.Drawing.Size(269, 26)
        Me.ConvertisseurAudioVidéoMenu.Text = "Convertisseur Audio/Vidéo"
        '
        'UtilitaireHMD312ToolStripMenuItem
        '
        Me.UtilitaireHMD312ToolStripMenuItem.Name = "UtilitaireHMD312ToolStripMenuItem"
        Me.UtilitaireHMD312ToolStripMenuItem.Size = New System.Drawing.Size(269, 26)
        Me.UtilitaireHMD312ToolStripMenuItem.Text = "Utilitaire HMD (3""1/2)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(269, 26)
        Me.ToolStripMenuItem8.Text = "Transfert K7->WAV"
        '
        'ToolStripMenuBin2K7
        '
        Me.ToolStripMenuBin2K7.Name = "ToolStripMenuBin2K7"
        Me.ToolStripMenuBin2K7.Size = New System.Drawing.Size(269, 26)
        Me.ToolStripMenuBin2K7.Text = "Binaire -> K7"
        '
        'TexteFORToolStripMenuItem
        '
        Me.TexteFORToolStripMenuItem.Name = "TexteFORToolStripMenuItem"
        Me.TexteFORToolStripMenuItem.Size = New System.Drawing.Size(269, 26)
        Me.TexteFORToolStripMenuItem.Text = "Texte -> FOR"
        '
        'SpriteÉditeurToolStripMenuItem
        '
        Me.SpriteÉditeurToolStripMenuItem.Name = "SpriteÉditeurToolStripMenuItem"
        Me.SpriteÉditeurToolStripMenuItem.Size = New System.Drawing.Size(269, 26)
        Me.SpriteÉditeurToolStripMenuItem.Text = "Sprite éditeur"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(30, 24)
        Me.ToolStripMenuItem2.Text = "?"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(124, 26)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(124, 26)
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatus_A, Me.ToolStripStatus_B, Me.ToolStripStatus_K7})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1025)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1795, 26)
        Me.StatusStrip1.TabIndex = 72
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatus_A
        '
        Me.ToolStripStatus_A.Name = "ToolStripStatus_A"
        Me.ToolStripStatus_A.Size = New System.Drawing.Size(591, 20)
        Me.ToolStripStatus_A.Spring = True
        Me.ToolStripStatus_A.Text = "---"
        Me.ToolStripStatus_A.ToolTipText = "Disquette insérée dans le lecteur A: du Disc 2"
        '
        'ToolStripStatus_B
        '
        Me.ToolStripStatus_B.Name = "ToolStripStatus_B"
        Me.ToolStripStatus_B.Size = New System.Drawing.Size(591, 20)
        Me.ToolStripStatus_B.Spring = True
        Me.ToolStripStatus_B.Text = "---"
        Me.ToolStripStatus_B.ToolTipText = "Disquette insérée dans le lecteur B: du Disc 2"
        '
        'ToolStripStatus_K7
        '
        Me.ToolStripStatus_K7.Name = "ToolStripStatus_K7"
        Me.ToolStripStatus_K7.Size = New System.Drawing.Size(591, 20)
        Me.ToolStripStatus_K7.Spring = True
        Me.ToolStripStatus_K7.Text = "---"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(222, 9)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 16)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "XXX"
        '
        'CheckBoxFiltre
        '
        Me.CheckBoxFiltre.AutoSize = True
        Me.CheckBoxFiltre.Location = New System.Drawing.Point(4, 6)
        Me.CheckBoxFiltre.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxFiltre.Name = "CheckBoxFiltre"
        Me.CheckBoxFiltre.Size = New System.Drawing.Size(83, 20)
        Me.CheckBoxFiltre.TabIndex = 84
        Me.CheckBoxFiltre.Text = "Filtre son"
        Me.CheckBoxFiltre.UseVisualStyleBackColor = True
        '
        'PanelSon
        '
        Me.PanelSon.Controls.Add(Me.Label9)
        Me.PanelSon.Controls.Add(Me.CheckBoxFiltre)
        Me.PanelSon.Location = New System.Drawing.Point(187, 943)
        Me.PanelSon.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelSon.Name = "PanelSon"
        Me.PanelSon.Size = New System.Drawing.Size(551, 32)
        Me.PanelSon.TabIndex = 125
        Me.PanelSon.Visible = False
        '
        'Num_Buff
        '
        Me.Num_Buff.Location = New System.Drawing.Point(904, 21)
        Me.Num_Buff.Margin = New System.Windows.Forms.Padding(4)
        Me.Num_Buff.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.Num_Buff.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_Buff.Name = "Num_Buff"
        Me.Num_Buff.Size = New System.Drawing.Size(41, 22)
        Me.Num_Buff.TabIndex = 82
        Me.Num_Buff.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(689, 23)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(192, 16)
        Me.Label22.TabIndex = 83
        Me.Label22.Text = "Taille buffer 20ms DirectSound:"
        '
        'PanelLancement
        '
        Me.PanelLancement.Controls.Add(Me.Label22)
        Me.PanelLancement.Controls.Add(Me.Num_Buff)
        Me.PanelLancement.Location = New System.Drawing.Point(16, 864)
        Me.PanelLancement.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLancement.Name = "PanelLancement"
        Me.PanelLancement.Size = New System.Drawing.Size(956, 71)
        Me.PanelLancement.TabIndex = 124
        '
        'RadioButtonHRP
        '
        Me.RadioButtonHRP.AutoSize = True
        Me.RadioButtonHRP.Location = New System.Drawing.Point(11, 26)
        Me.RadioButtonHRP.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonHRP.Name = "RadioButtonHRP"
        Me.RadioButtonHRP.Size = New System.Drawing.Size(77, 20)
        Me.RadioButtonHRP.TabIndex = 0
        Me.RadioButtonHRP.TabStop = True
        Me.RadioButtonHRP.Text = "HR Plus"
        Me.RadioButtonHRP.UseVisualStyleBackColor = True
        '
        'RadioButtonHRX
        '
        Me.RadioButtonHRX.AutoSize = True
        Me.RadioButtonHRX.Location = New System.Drawing.Point(120, 26)
        Me.RadioButtonHRX.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonHRX.Name = "RadioButtonHRX"
        Me.RadioButtonHRX.Size = New System.Drawing.Size(56, 20)
        Me.RadioButtonHRX.TabIndex = 0
        Me.RadioButtonHRX.Text = "HRX"
        Me.RadioButtonHRX.UseVisualStyleBackColor = True
        '
        'RadioButtonMX40
        '
        Me.RadioButtonMX40.AutoSize = True
        Me.RadioButtonMX40.Location = New System.Drawing.Point(208, 26)
        Me.RadioButtonMX40.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMX40.Name = "RadioButtonMX40"
        Me.RadioButtonMX40.Size = New System.Drawing.Size(61, 20)
        Me.RadioButtonMX40.TabIndex = 0
        Me.RadioButtonMX40.TabStop = True
        Me.RadioButtonMX40.Text = "MX40"
        Me.RadioButtonMX40.UseVisualStyleBackColor = True
        '
        'RadioButtonMX80
        '
        Me.RadioButtonMX80.AutoSize = True
        Me.RadioButtonMX80.Location = New System.Drawing.Point(303, 26)
        Me.RadioButtonMX80.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMX80.Name = "RadioButtonMX80"
        Me.RadioButtonMX80.Size = New System.Drawing.Size(61, 20)
        Me.RadioButtonMX80.TabIndex = 0
        Me.RadioButtonMX80.Text = "MX80"
        Me.RadioButtonMX80.UseVisualStyleBackColor = True
        '
        'RadioButtonMD
        '
        Me.RadioButtonMD.AutoSize = True
        Me.RadioButtonMD.Location = New System.Drawing.Point(397, 26)
        Me.RadioButtonMD.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonMD.Name = "RadioButtonMD"
        Me.RadioButtonMD.Size = New System.Drawing.Size(96, 20)
        Me.RadioButtonMD.TabIndex = 1
        Me.RadioButtonMD.Text = "Mini disque"
        Me.RadioButtonMD.UseVisualStyleBackColor = True
        '
        'RadioButtonArd
        '
        Me.RadioButtonArd.AutoSize = True
        Me.RadioButtonArd.Location = New System.Drawing.Point(525, 26)
        Me.RadioButtonArd.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonArd.Name = "RadioButtonArd"
        Me.RadioButtonArd.Size = New System.Drawing.Size(103, 20)
        Me.RadioButtonArd.TabIndex = 2
        Me.RadioButtonArd.Text = "HectorDuino"
        Me.RadioButtonArd.UseVisualStyleBackColor = True
        '
        'GroupChoix
        '
        Me.GroupChoix.Controls.Add(Me.RadioButtonArd)
        Me.GroupChoix.Controls.Add(Me.RadioButtonMD)
        Me.GroupChoix.Controls.Add(Me.RadioButtonMX80)
        Me.GroupChoix.Controls.Add(Me.RadioButtonMX40)
        Me.GroupChoix.Controls.Add(Me.RadioButtonHRX)
        Me.GroupChoix.Controls.Add(Me.RadioButtonHRP)
        Me.GroupChoix.Location = New System.Drawing.Point(23, 864)
        Me.GroupChoix.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupChoix.Name = "GroupChoix"
        Me.GroupChoix.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupChoix.Size = New System.Drawing.Size(649, 60)
        Me.GroupChoix.TabIndex = 55
        Me.GroupChoix.TabStop = False
        Me.GroupChoix.Text = "Choix machine"
        '
        'PictureBoxLancement
        '
        Me.PictureBoxLancement.Image = My.Resources.Resources.Presentation
        Me.PictureBoxLancement.InitialImage = My.Resources.Resources.Presentation
        Me.PictureBoxLancement.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxLancement.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxLancement.Name = "PictureBoxLancement"
        Me.PictureBoxLancement.Size = New System.Drawing.Size(955, 826)
        Me.PictureBoxLancement.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLancement.TabIndex = 80
        Me.PictureBoxLancement.TabStop = False
        '
        'hectorDisplay
        '
        Me.hectorDisplay.AutoScroll = True
        Me.hectorDisplay.AutoScrollMinSize = New System.Drawing.Size(225, 225)
        Me.hectorDisplay.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.hectorDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hectorDisplay.Controls.Add(Me.PictureBoxLancement)
        Me.hectorDisplay.Location = New System.Drawing.Point(16, 32)
        Me.hectorDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.hectorDisplay.Name = "hectorDisplay"
        Me.hectorDisplay.Size = New System.Drawing.Size(959, 830)
        Me.hectorDisplay.TabIndex = 63
        '
        'CheckAU10
        '
        Me.CheckAU10.AutoSize = True
        Me.CheckAU10.Location = New System.Drawing.Point(644, 73)
        Me.CheckAU10.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU10.Name = "CheckAU10"
        Me.CheckAU10.Size = New System.Drawing.Size(122, 20)
        Me.CheckAU10.TabIndex = 102
        Me.CheckAU10.Text = "AU10-VCO Res"
        Me.CheckAU10.UseVisualStyleBackColor = True
        '
        'CheckAU11
        '
        Me.CheckAU11.AutoSize = True
        Me.CheckAU11.Location = New System.Drawing.Point(788, 73)
        Me.CheckAU11.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU11.Name = "CheckAU11"
        Me.CheckAU11.Size = New System.Drawing.Size(134, 20)
        Me.CheckAU11.TabIndex = 103
        Me.CheckAU11.Text = "AU11-Decay Res"
        Me.CheckAU11.UseVisualStyleBackColor = True
        '
        'CheckAU9
        '
        Me.CheckAU9.AutoSize = True
        Me.CheckAU9.Location = New System.Drawing.Point(500, 71)
        Me.CheckAU9.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU9.Name = "CheckAU9"
        Me.CheckAU9.Size = New System.Drawing.Size(111, 20)
        Me.CheckAU9.TabIndex = 101
        Me.CheckAU9.Text = "AU9-SLF Res"
        Me.CheckAU9.UseVisualStyleBackColor = True
        '
        'CheckAU12
        '
        Me.CheckAU12.AutoSize = True
        Me.CheckAU12.Location = New System.Drawing.Point(356, 154)
        Me.CheckAU12.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU12.Name = "CheckAU12"
        Me.CheckAU12.Size = New System.Drawing.Size(117, 20)
        Me.CheckAU12.TabIndex = 104
        Me.CheckAU12.Text = "AU12-VCO Sel"
        Me.CheckAU12.UseVisualStyleBackColor = True
        '
        'CheckAU8
        '
        Me.CheckAU8.AutoSize = True
        Me.CheckAU8.Location = New System.Drawing.Point(356, 71)
        Me.CheckAU8.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU8.Name = "CheckAU8"
        Me.CheckAU8.Size = New System.Drawing.Size(121, 20)
        Me.CheckAU8.TabIndex = 100
        Me.CheckAU8.Text = "AU8-AttackRes"
        Me.CheckAU8.UseVisualStyleBackColor = True
        '
        'CheckAU13
        '
        Me.CheckAU13.AutoSize = True
        Me.CheckAU13.Location = New System.Drawing.Point(500, 153)
        Me.CheckAU13.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU13.Name = "CheckAU13"
        Me.CheckAU13.Size = New System.Drawing.Size(143, 20)
        Me.CheckAU13.TabIndex = 105
        Me.CheckAU13.Text = "AU13-OneShotCap"
        Me.CheckAU13.UseVisualStyleBackColor = True
        '
        'CheckAU7
        '
        Me.CheckAU7.AutoSize = True
        Me.CheckAU7.Location = New System.Drawing.Point(788, 118)
        Me.CheckAU7.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU7.Name = "CheckAU7"
        Me.CheckAU7.Size = New System.Drawing.Size(89, 20)
        Me.CheckAU7.TabIndex = 99
        Me.CheckAU7.Text = "AU7-Env2"
        Me.CheckAU7.UseVisualStyleBackColor = True
        '
        'CheckAU14
        '
        Me.CheckAU14.AutoSize = True
        Me.CheckAU14.Location = New System.Drawing.Point(644, 154)
        Me.CheckAU14.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU14.Name = "CheckAU14"
        Me.CheckAU14.Size = New System.Drawing.Size(109, 20)
        Me.CheckAU14.TabIndex = 106
        Me.CheckAU14.Text = "AU14-Enable"
        Me.CheckAU14.UseVisualStyleBackColor = True
        '
        'CheckAU6
        '
        Me.CheckAU6.AutoSize = True
        Me.CheckAU6.Location = New System.Drawing.Point(644, 119)
        Me.CheckAU6.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU6.Name = "CheckAU6"
        Me.CheckAU6.Size = New System.Drawing.Size(93, 20)
        Me.CheckAU6.TabIndex = 98
        Me.CheckAU6.Text = "AU6-Env-1"
        Me.CheckAU6.UseVisualStyleBackColor = True
        '
        'CheckAU15
        '
        Me.CheckAU15.AutoSize = True
        Me.CheckAU15.Location = New System.Drawing.Point(788, 153)
        Me.CheckAU15.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU15.Name = "CheckAU15"
        Me.CheckAU15.Size = New System.Drawing.Size(116, 20)
        Me.CheckAU15.TabIndex = 107
        Me.CheckAU15.Text = "AU15-VCO Ctrl"
        Me.CheckAU15.UseVisualStyleBackColor = True
        '
        'CheckAU5
        '
        Me.CheckAU5.AutoSize = True
        Me.CheckAU5.Location = New System.Drawing.Point(500, 119)
        Me.CheckAU5.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU5.Name = "CheckAU5"
        Me.CheckAU5.Size = New System.Drawing.Size(95, 20)
        Me.CheckAU5.TabIndex = 97
        Me.CheckAU5.Text = "AU5-HP ??"
        Me.CheckAU5.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(352, 15)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 16)
        Me.Label25.TabIndex = 109
        Me.Label25.Text = "2000 (8192)"
        '
        'CheckAU4
        '
        Me.CheckAU4.AutoSize = True
        Me.CheckAU4.Location = New System.Drawing.Point(356, 119)
        Me.CheckAU4.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU4.Name = "CheckAU4"
        Me.CheckAU4.Size = New System.Drawing.Size(123, 20)
        Me.CheckAU4.TabIndex = 96
        Me.CheckAU4.Text = "AU4-Noise Res"
        Me.CheckAU4.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(496, 15)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 16)
        Me.Label26.TabIndex = 110
        Me.Label26.Text = "2001"
        '
        'CheckAU3
        '
        Me.CheckAU3.AutoSize = True
        Me.CheckAU3.Location = New System.Drawing.Point(788, 38)
        Me.CheckAU3.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU3.Name = "CheckAU3"
        Me.CheckAU3.Size = New System.Drawing.Size(123, 20)
        Me.CheckAU3.TabIndex = 95
        Me.CheckAU3.Text = "AU3-Noise Cap"
        Me.CheckAU3.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(640, 15)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 16)
        Me.Label27.TabIndex = 111
        Me.Label27.Text = "2002"
        '
        'CheckAU2
        '
        Me.CheckAU2.AutoSize = True
        Me.CheckAU2.Location = New System.Drawing.Point(644, 38)
        Me.CheckAU2.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU2.Name = "CheckAU2"
        Me.CheckAU2.Size = New System.Drawing.Size(115, 20)
        Me.CheckAU2.TabIndex = 94
        Me.CheckAU2.Text = "AU2-VCO Cap"
        Me.CheckAU2.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(784, 15)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 16)
        Me.Label28.TabIndex = 112
        Me.Label28.Text = "2003"
        '
        'CheckAU1
        '
        Me.CheckAU1.AutoSize = True
        Me.CheckAU1.Location = New System.Drawing.Point(500, 37)
        Me.CheckAU1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU1.Name = "CheckAU1"
        Me.CheckAU1.Size = New System.Drawing.Size(111, 20)
        Me.CheckAU1.TabIndex = 93
        Me.CheckAU1.Text = "AU1-SLF Cap"
        Me.CheckAU1.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(784, 96)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 16)
        Me.Label29.TabIndex = 113
        Me.Label29.Text = "2803"
        '
        'CheckAU0
        '
        Me.CheckAU0.AutoSize = True
        Me.CheckAU0.Location = New System.Drawing.Point(356, 38)
        Me.CheckAU0.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckAU0.Name = "CheckAU0"
        Me.CheckAU0.Size = New System.Drawing.Size(110, 20)
        Me.CheckAU0.TabIndex = 92
        Me.CheckAU0.Text = "AU0-A/D Cap"
        Me.CheckAU0.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(352, 96)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(81, 16)
        Me.Label30.TabIndex = 114
        Me.Label30.Text = "2800 (10240)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(175, 71)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 16)
        Me.Label24.TabIndex = 91
        Me.Label24.Text = "Mixer"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(496, 96)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 16)
        Me.Label31.TabIndex = 115
        Me.Label31.Text = "2801"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(163, 37)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(73, 16)
        Me.Label23.TabIndex = 90
        Me.Label23.Text = "Enveloppe"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(640, 96)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 16)
        Me.Label32.TabIndex = 116
        Me.Label32.Text = "2802"
        '
        'NumericMixer
        '
        Me.NumericMixer.Location = New System.Drawing.Point(248, 69)
        Me.NumericMixer.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericMixer.Name = "NumericMixer"
        Me.NumericMixer.Size = New System.Drawing.Size(79, 22)
        Me.NumericMixer.TabIndex = 89
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(941, 121)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(28, 16)
        Me.Label33.TabIndex = 117
        Me.Label33.Text = "128"
        '
        'NumericEnveloppe
        '
        Me.NumericEnveloppe.Location = New System.Drawing.Point(248, 34)
        Me.NumericEnveloppe.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericEnveloppe.Name = "NumericEnveloppe"
        Me.NumericEnveloppe.Size = New System.Drawing.Size(79, 22)
        Me.NumericEnveloppe.TabIndex = 87
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(949, 156)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(21, 16)
        Me.Label34.TabIndex = 118
        Me.Label34.Text = "64"
        '
        'ButtonA_Mixer
        '
        Me.ButtonA_Mixer.Location = New System.Drawing.Point(11, 64)
        Me.ButtonA_Mixer.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonA_Mixer.Name = "ButtonA_Mixer"
        Me.ButtonA_Mixer.Size = New System.Drawing.Size(32, 28)
        Me.ButtonA_Mixer.TabIndex = 119
        Me.ButtonA_Mixer.Text = "A  Mixer"
        Me.ButtonA_Mixer.UseVisualStyleBackColor = True
        Me.ButtonA_Mixer.Visible = False
        '
        'ButtonB_Mixer
        '
        Me.ButtonB_Mixer.Location = New System.Drawing.Point(51, 64)
        Me.ButtonB_Mixer.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonB_Mixer.Name = "ButtonB_Mixer"
        Me.ButtonB_Mixer.Size = New System.Drawing.Size(32, 28)
        Me.ButtonB_Mixer.TabIndex = 120
        Me.ButtonB_Mixer.Text = "B  Mixer"
        Me.ButtonB_Mixer.UseVisualStyleBackColor = True
        Me.ButtonB_Mixer.Visible = False
        '
        'ButtonC_Mixer
        '
        Me.ButtonC_Mixer.Location = New System.Drawing.Point(91, 64)
        Me.ButtonC_Mixer.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonC_Mixer.Name = "ButtonC_Mixer"
        Me.ButtonC_Mixer.Size = New System.Drawing.Size(32, 28)
        Me.ButtonC_Mixer.TabIndex = 121
        Me.ButtonC_Mixer.Text = "C  Mixer"
        Me.ButtonC_Mixer.UseVisualStyleBackColor = True
        Me.ButtonC_Mixer.Visible = False
        '
        'CheckForceMixer
        '
        Me.CheckForceMixer.AutoSize = True
        Me.CheckForceMixer.Location = New System.Drawing.Point(8, 36)
        Me.CheckForceMixer.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckForceMixer.Name = "CheckForceMixer"
        Me.CheckForceMixer.Size = New System.Drawing.Size(99, 20)
        Me.CheckForceMixer.TabIndex = 122
        Me.CheckForceMixer.Text = "Force Mixer"
        Me.CheckForceMixer.UseVisualStyleBackColor = True
        '
        'Labeldeb
        '
        Me.Labeldeb.AutoSize = True
        Me.Labeldeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labeldeb.Location = New System.Drawing.Point(275, 12)
        Me.Labeldeb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labeldeb.Name = "Labeldeb"
        Me.Labeldeb.Size = New System.Drawing.Size(33, 18)
        Me.Labeldeb.TabIndex = 120
        Me.Labeldeb.Text = "0.00"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(177, 15)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(85, 16)
        Me.Label35.TabIndex = 123
        Me.Label35.Text = "Tension A/D:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(319, 14)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(16, 16)
        Me.Label36.TabIndex = 124
        Me.Label36.Text = "V"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(941, 39)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(28, 16)
        Me.Label40.TabIndex = 125
        Me.Label40.Text = "128"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(949, 75)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(21, 16)
        Me.Label39.TabIndex = 126
        Me.Label39.Text = "64"
        '
        'GroupSN76477
        '
        Me.GroupSN76477.Controls.Add(Me.Label39)
        Me.GroupSN76477.Controls.Add(Me.Label40)
        Me.GroupSN76477.Controls.Add(Me.Label36)
        Me.GroupSN76477.Controls.Add(Me.Label35)
        Me.GroupSN76477.Controls.Add(Me.Labeldeb)
        Me.GroupSN76477.Controls.Add(Me.CheckForceMixer)
        Me.GroupSN76477.Controls.Add(Me.ButtonC_Mixer)
        Me.GroupSN76477.Controls.Add(Me.ButtonB_Mixer)
        Me.GroupSN76477.Controls.Add(Me.ButtonA_Mixer)
        Me.GroupSN76477.Controls.Add(Me.Label34)
        Me.GroupSN76477.Controls.Add(Me.NumericEnveloppe)
        Me.GroupSN76477.Controls.Add(Me.Label33)
        Me.GroupSN76477.Controls.Add(Me.NumericMixer)
        Me.GroupSN76477.Controls.Add(Me.Label32)
        Me.GroupSN76477.Controls.Add(Me.Label23)
        Me.GroupSN76477.Controls.Add(Me.Label31)
        Me.GroupSN76477.Controls.Add(Me.Label24)
        Me.GroupSN76477.Controls.Add(Me.Label30)
        Me.GroupSN76477.Controls.Add(Me.CheckAU0)
        Me.GroupSN76477.Controls.Add(Me.Label29)
        Me.GroupSN76477.Controls.Add(Me.CheckAU1)
        Me.GroupSN76477.Controls.Add(Me.Label28)
        Me.GroupSN76477.Controls.Add(Me.CheckAU2)
        Me.GroupSN76477.Controls.Add(Me.Label27)
        Me.GroupSN76477.Controls.Add(Me.CheckAU3)
        Me.GroupSN76477.Controls.Add(Me.Label26)
        Me.GroupSN76477.Controls.Add(Me.CheckAU4)
        Me.GroupSN76477.Controls.Add(Me.Label25)
        Me.GroupSN76477.Controls.Add(Me.CheckAU5)
        Me.GroupSN76477.Controls.Add(Me.CheckAU15)
        Me.GroupSN76477.Controls.Add(Me.CheckAU6)
        Me.GroupSN76477.Controls.Add(Me.CheckAU14)
        Me.GroupSN76477.Controls.Add(Me.CheckAU7)
        Me.GroupSN76477.Controls.Add(Me.CheckAU13)
        Me.GroupSN76477.Controls.Add(Me.CheckAU8)
        Me.GroupSN76477.Controls.Add(Me.CheckAU12)
        Me.GroupSN76477.Controls.Add(Me.CheckAU9)
        Me.GroupSN76477.Controls.Add(Me.CheckAU11)
        Me.GroupSN76477.Controls.Add(Me.CheckAU10)
        Me.GroupSN76477.Location = New System.Drawing.Point(1025, 754)
        Me.GroupSN76477.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupSN76477.Name = "GroupSN76477"
        Me.GroupSN76477.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupSN76477.Size = New System.Drawing.Size(983, 183)
        Me.GroupSN76477.TabIndex = 119
        Me.GroupSN76477.TabStop = False
        Me.GroupSN76477.Text = "Debug SN76477"
        '
        'TB_AY_nfo
        '
        Me.TB_AY_nfo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_AY_nfo.Location = New System.Drawing.Point(7, 23)
        Me.TB_AY_nfo.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_AY_nfo.Multiline = True
        Me.TB_AY_nfo.Name = "TB_AY_nfo"
        Me.TB_AY_nfo.Size = New System.Drawing.Size(755, 48)
        Me.TB_AY_nfo.TabIndex = 90
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(387, -1)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(137, 19)
        Me.Label38.TabIndex = 112
        Me.Label38.Text = "Registre AY 8912"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.TB_AY_nfo)
        Me.GroupBox4.Location = New System.Drawing.Point(995, 678)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(769, 86)
        Me.GroupBox4.TabIndex = 122
        Me.GroupBox4.TabStop = False
        '
        'ButtonReduit
        '
        Me.ButtonReduit.Location = New System.Drawing.Point(537, 518)
        Me.ButtonReduit.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonReduit.Name = "ButtonReduit"
        Me.ButtonReduit.Size = New System.Drawing.Size(180, 31)
        Me.ButtonReduit.TabIndex = 52
        Me.ButtonReduit.Text = "<< Reduire (et continuer)"
        Me.ButtonReduit.UseVisualStyleBackColor = True
        '
        'ButtonTrace
        '
        Me.ButtonTrace.Location = New System.Drawing.Point(539, 482)
        Me.ButtonTrace.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonTrace.Name = "ButtonTrace"
        Me.ButtonTrace.Size = New System.Drawing.Size(180, 31)
        Me.ButtonTrace.TabIndex = 52
        Me.ButtonTrace.Text = "Trace ON"
        Me.ButtonTrace.UseVisualStyleBackColor = True
        '
        'Bp_Chrg_Symbl
        '
        Me.Bp_Chrg_Symbl.Location = New System.Drawing.Point(536, 555)
        Me.Bp_Chrg_Symbl.Margin = New System.Windows.Forms.Padding(4)
        Me.Bp_Chrg_Symbl.Name = "Bp_Chrg_Symbl"
        Me.Bp_Chrg_Symbl.Size = New System.Drawing.Size(180, 31)
        Me.Bp_Chrg_Symbl.TabIndex = 52
        Me.Bp_Chrg_Symbl.Text = "Charger symboles"
        Me.Bp_Chrg_Symbl.UseVisualStyleBackColor = True
        '
        'ButtonContinu
        '
        Me.ButtonContinu.Location = New System.Drawing.Point(539, 446)
        Me.ButtonContinu.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonContinu.Name = "ButtonContinu"
        Me.ButtonContinu.Size = New System.Drawing.Size(180, 31)
        Me.ButtonContinu.TabIndex = 52
        Me.ButtonContinu.Text = "Continuer..."
        Me.ButtonContinu.UseVisualStyleBackColor = True
        '
        'ButtonStep
        '
        Me.ButtonStep.Enabled = False
        Me.ButtonStep.Location = New System.Drawing.Point(539, 409)
        Me.ButtonStep.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonStep.Name = "ButtonStep"
        Me.ButtonStep.Size = New System.Drawing.Size(180, 31)
        Me.ButtonStep.TabIndex = 51
        Me.ButtonStep.Text = "Pas à Pas"
        Me.ButtonStep.UseVisualStyleBackColor = True
        '
        'CheckC
        '
        Me.CheckC.AutoSize = True
        Me.CheckC.Location = New System.Drawing.Point(517, 5)
        Me.CheckC.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckC.Name = "CheckC"
        Me.CheckC.Size = New System.Drawing.Size(80, 20)
        Me.CheckC.TabIndex = 59
        Me.CheckC.Text = "C - Carry"
        Me.CheckC.UseVisualStyleBackColor = True
        '
        'TextHLp
        '
        Me.TextHLp.AutoSize = True
        Me.TextHLp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextHLp.Location = New System.Drawing.Point(706, 196)
        Me.TextHLp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextHLp.Name = "TextHLp"
        Me.TextHLp.Size = New System.Drawing.Size(16, 18)
        Me.TextHLp.TabIndex = 50
        Me.TextHLp.Text = "0"
        '
        'CheckS
        '
        Me.CheckS.AutoSize = True
        Me.CheckS.Location = New System.Drawing.Point(602, 27)
        Me.CheckS.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckS.Name = "CheckS"
        Me.CheckS.Size = New System.Drawing.Size(83, 20)
        Me.CheckS.TabIndex = 59
        Me.CheckS.Text = "S - Signe"
        Me.CheckS.UseVisualStyleBackColor = True
        '
        'TextHL
        '
        Me.TextHL.AutoSize = True
        Me.TextHL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextHL.Location = New System.Drawing.Point(611, 196)
        Me.TextHL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextHL.Name = "TextHL"
        Me.TextHL.Size = New System.Drawing.Size(16, 18)
        Me.TextHL.TabIndex = 50
        Me.TextHL.Text = "0"
        '
        'CheckZ
        '
        Me.CheckZ.AutoSize = True
        Me.CheckZ.Location = New System.Drawing.Point(517, 27)
        Me.CheckZ.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckZ.Name = "CheckZ"
        Me.CheckZ.Size = New System.Drawing.Size(75, 20)
        Me.CheckZ.TabIndex = 59
        Me.CheckZ.Text = "Z - Zero"
        Me.CheckZ.UseVisualStyleBackColor = True
        '
        'TextPC
        '
        Me.TextPC.AutoSize = True
        Me.TextPC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextPC.Location = New System.Drawing.Point(611, 100)
        Me.TextPC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextPC.Name = "TextPC"
        Me.TextPC.Size = New System.Drawing.Size(16, 18)
        Me.TextPC.TabIndex = 50
        Me.TextPC.Text = "0"
        '
        'CheckP
        '
        Me.CheckP.AutoSize = True
        Me.CheckP.Location = New System.Drawing.Point(517, 48)
        Me.CheckP.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckP.Name = "CheckP"
        Me.CheckP.Size = New System.Drawing.Size(136, 20)
        Me.CheckP.TabIndex = 59
        Me.CheckP.Text = "P - Parity/overflow"
        Me.CheckP.UseVisualStyleBackColor = True
        '
        'TextSP
        '
        Me.TextSP.AutoSize = True
        Me.TextSP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextSP.Location = New System.Drawing.Point(611, 324)
        Me.TextSP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextSP.Name = "TextSP"
        Me.TextSP.Size = New System.Drawing.Size(16, 18)
        Me.TextSP.TabIndex = 50
        Me.TextSP.Text = "0"
        '
        'CheckN
        '
        Me.CheckN.AutoSize = True
        Me.CheckN.Location = New System.Drawing.Point(517, 70)
        Me.CheckN.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckN.Name = "CheckN"
        Me.CheckN.Size = New System.Drawing.Size(123, 20)
        Me.CheckN.TabIndex = 59
        Me.CheckN.Text = "N - Soustraction"
        Me.CheckN.UseVisualStyleBackColor = True
        '
        'TextIX
        '
        Me.TextIX.AutoSize = True
        Me.TextIX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextIX.Location = New System.Drawing.Point(611, 260)
        Me.TextIX.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextIX.Name = "TextIX"
        Me.TextIX.Size = New System.Drawing.Size(16, 18)
        Me.TextIX.TabIndex = 50
        Me.TextIX.Text = "0"
        '
        'CheckH
        '
        Me.CheckH.AutoSize = True
        Me.CheckH.Location = New System.Drawing.Point(602, 5)
        Me.CheckH.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckH.Name = "CheckH"
        Me.CheckH.Size = New System.Drawing.Size(82, 20)
        Me.CheckH.TabIndex = 59
        Me.CheckH.Text = "H - HalfC"
        Me.CheckH.UseVisualStyleBackColor = True
        '
        'TextIY
        '
        Me.TextIY.AutoSize = True
        Me.TextIY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextIY.Location = New System.Drawing.Point(611, 292)
        Me.TextIY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextIY.Name = "TextIY"
        Me.TextIY.Size = New System.Drawing.Size(16, 18)
        Me.TextIY.TabIndex = 50
        Me.TextIY.Text = "0"
        '
        'TextDEp
        '
        Me.TextDEp.AutoSize = True
        Me.TextDEp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextDEp.Location = New System.Drawing.Point(706, 228)
        Me.TextDEp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextDEp.Name = "TextDEp"
        Me.TextDEp.Size = New System.Drawing.Size(16, 18)
        Me.TextDEp.TabIndex = 50
        Me.TextDEp.Text = "0"
        '
        'InterBar
        '
        Me.InterBar.Location = New System.Drawing.Point(765, 561)
        Me.InterBar.Margin = New System.Windows.Forms.Padding(4)
        Me.InterBar.Name = "InterBar"
        Me.InterBar.Size = New System.Drawing.Size(369, 15)
        Me.InterBar.TabIndex = 67
        Me.InterBar.Visible = False
        '
        'TextDE
        '
        Me.TextDE.AutoSize = True
        Me.TextDE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextDE.Location = New System.Drawing.Point(611, 228)
        Me.TextDE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextDE.Name = "TextDE"
        Me.TextDE.Size = New System.Drawing.Size(16, 18)
        Me.TextDE.TabIndex = 50
        Me.TextDE.Text = "0"
        '
        'TextBCp
        '
        Me.TextBCp.AutoSize = True
        Me.TextBCp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextBCp.Location = New System.Drawing.Point(706, 164)
        Me.TextBCp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextBCp.Name = "TextBCp"
        Me.TextBCp.Size = New System.Drawing.Size(16, 18)
        Me.TextBCp.TabIndex = 50
        Me.TextBCp.Text = "0"
        '
        'TextBC
        '
        Me.TextBC.AutoSize = True
        Me.TextBC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextBC.Location = New System.Drawing.Point(611, 164)
        Me.TextBC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextBC.Name = "TextBC"
        Me.TextBC.Size = New System.Drawing.Size(16, 18)
        Me.TextBC.TabIndex = 50
        Me.TextBC.Text = "0"
        '
        'TextAFp
        '
        Me.TextAFp.AutoSize = True
        Me.TextAFp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextAFp.Location = New System.Drawing.Point(706, 132)
        Me.TextAFp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextAFp.Name = "TextAFp"
        Me.TextAFp.Size = New System.Drawing.Size(16, 18)
        Me.TextAFp.TabIndex = 50
        Me.TextAFp.Text = "0"
        '
        'TextAF
        '
        Me.TextAF.AutoSize = True
        Me.TextAF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TextAF.Location = New System.Drawing.Point(611, 132)
        Me.TextAF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TextAF.Name = "TextAF"
        Me.TextAF.Size = New System.Drawing.Size(16, 18)
        Me.TextAF.TabIndex = 50
        Me.TextAF.Text = "0"
        '
        'ButtonBreakpoint
        '
        Me.ButtonBreakpoint.Location = New System.Drawing.Point(539, 373)
        Me.ButtonBreakpoint.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonBreakpoint.Name = "ButtonBreakpoint"
        Me.ButtonBreakpoint.Size = New System.Drawing.Size(180, 31)
        Me.ButtonBreakpoint.TabIndex = 74
        Me.ButtonBreakpoint.Text = "Breakpoint"
        Me.ButtonBreakpoint.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Label14.Location = New System.Drawing.Point(767, 545)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(148, 15)
        Me.Label14.TabIndex = 48
        Me.Label14.Text = "Temps avant interruption :"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(659, 257)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 16)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "Page ROM:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(513, 324)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Registre SP :"
        '
        'LabelROM
        '
        Me.LabelROM.AutoSize = True
        Me.LabelROM.Location = New System.Drawing.Point(737, 257)
        Me.LabelROM.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelROM.Name = "LabelROM"
        Me.LabelROM.Size = New System.Drawing.Size(15, 16)
        Me.LabelROM.TabIndex = 76
        Me.LabelROM.Text = "X"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(513, 196)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Registre HL :"
        '
        'TraceK7
        '
        Me.TraceK7.Cursor = System.Windows.Forms.Cursors.Default
        Me.TraceK7.Font = New System.Drawing.Font("Courier New", 7.5!)
        Me.TraceK7.Location = New System.Drawing.Point(760, 39)
        Me.TraceK7.Margin = New System.Windows.Forms.Padding(4)
        Me.TraceK7.Name = "TraceK7"
        Me.TraceK7.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.TraceK7.Size = New System.Drawing.Size(385, 475)
        Me.TraceK7.TabIndex = 57
        Me.TraceK7.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(659, 283)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "Page RAM:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(513, 292)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 16)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Registre IY :"
        '
        'LabelRAM
        '
        Me.LabelRAM.AutoSize = True
        Me.LabelRAM.Location = New System.Drawing.Point(737, 283)
        Me.LabelRAM.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRAM.Name = "LabelRAM"
        Me.LabelRAM.Size = New System.Drawing.Size(15, 16)
        Me.LabelRAM.TabIndex = 78
        Me.LabelRAM.Text = "X"
        '
        'ComboTrace
        '
        Me.ComboTrace.AutoCompleteCustomSource.AddRange(New String() {"Z80 Hector", "Z80 Disc 2"})
        Me.ComboTrace.DisplayMember = "1"
        Me.ComboTrace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTrace.FormattingEnabled = True
        Me.ComboTrace.Items.AddRange(New Object() {"Trace uPD765", "Trace cassette"})
        Me.ComboTrace.Location = New System.Drawing.Point(837, 7)
        Me.ComboTrace.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboTrace.Name = "ComboTrace"
        Me.ComboTrace.Size = New System.Drawing.Size(231, 24)
        Me.ComboTrace.TabIndex = 71
        Me.ComboTrace.Tag = "Z80"
        Me.ComboTrace.ValueMember = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(284, 603)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(117, 16)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "Disc2_data_read="
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(661, 228)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 16)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "DE'  :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(669, 603)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 16)
        Me.Label20.TabIndex = 48
        Me.Label20.Text = "Disc2_data_write="
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(661, 196)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 16)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "HL'  :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(459, 603)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 16)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Disc2_data_r_ready="
        '
        'ButtonDump
        '
        Me.ButtonDump.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ButtonDump.Location = New System.Drawing.Point(797, 522)
        Me.ButtonDump.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonDump.Name = "ButtonDump"
        Me.ButtonDump.Size = New System.Drawing.Size(120, 22)
        Me.ButtonDump.TabIndex = 73
        Me.ButtonDump.Text = "Adresse DUMP"
        Me.ButtonDump.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(821, 603)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(140, 16)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "Disc2_data_w_ready="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(661, 164)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "BC'  :"
        '
        'Label_Data_Read
        '
        Me.Label_Data_Read.AutoSize = True
        Me.Label_Data_Read.Location = New System.Drawing.Point(404, 603)
        Me.Label_Data_Read.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Data_Read.Name = "Label_Data_Read"
        Me.Label_Data_Read.Size = New System.Drawing.Size(21, 16)
        Me.Label_Data_Read.TabIndex = 50
        Me.Label_Data_Read.Text = "00"
        '
        'ButtonModifMem
        '
        Me.ButtonModifMem.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ButtonModifMem.Location = New System.Drawing.Point(925, 522)
        Me.ButtonModifMem.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonModifMem.Name = "ButtonModifMem"
        Me.ButtonModifMem.Size = New System.Drawing.Size(167, 22)
        Me.ButtonModifMem.TabIndex = 79
        Me.ButtonModifMem.Text = "Modification mémoire"
        Me.ButtonModifMem.UseVisualStyleBackColor = True
        '
        'Label_Data_Write
        '
        Me.Label_Data_Write.AutoSize = True
        Me.Label_Data_Write.Location = New System.Drawing.Point(791, 603)
        Me.Label_Data_Write.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Data_Write.Name = "Label_Data_Write"
        Me.Label_Data_Write.Size = New System.Drawing.Size(21, 16)
        Me.Label_Data_Write.TabIndex = 50
        Me.Label_Data_Write.Text = "00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(661, 132)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 16)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "AF'  :"
        '
        'Label_R_Ready
        '
        Me.Label_R_Ready.AutoSize = True
        Me.Label_R_Ready.Location = New System.Drawing.Point(600, 603)
        Me.Label_R_Ready.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_R_Ready.Name = "Label_R_Ready"
        Me.Label_R_Ready.Size = New System.Drawing.Size(49, 16)
        Me.Label_R_Ready.TabIndex = 50
        Me.Label_R_Ready.Text = "FALSE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(513, 164)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Registre BC :"
        '
        'Label_W_ready
        '
        Me.Label_W_ready.AutoSize = True
        Me.Label_W_ready.Location = New System.Drawing.Point(972, 603)
        Me.Label_W_ready.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_W_ready.Name = "Label_W_ready"
        Me.Label_W_ready.Size = New System.Drawing.Size(49, 16)
        Me.Label_W_ready.TabIndex = 50
        Me.Label_W_ready.Text = "FALSE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(513, 260)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Registre IX :"
        '
        'CheckTrace
        '
        Me.CheckTrace.AutoSize = True
        Me.CheckTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.CheckTrace.Location = New System.Drawing.Point(831, 577)
        Me.CheckTrace.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckTrace.Name = "CheckTrace"
        Me.CheckTrace.Size = New System.Drawing.Size(269, 20)
        Me.CheckTrace.TabIndex = 68
        Me.CheckTrace.Text = "Trace rapide (pas de dessassemblage)"
        Me.CheckTrace.UseVisualStyleBackColor = True
        Me.CheckTrace.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(513, 228)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 16)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Registre DE :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(513, 100)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 16)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Registre PC :"
        '
        'ButtonP100
        '
        Me.ButtonP100.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonP100.Location = New System.Drawing.Point(749, 522)
        Me.ButtonP100.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonP100.Name = "ButtonP100"
        Me.ButtonP100.Size = New System.Drawing.Size(44, 22)
        Me.ButtonP100.TabIndex = 120
        Me.ButtonP100.Text = "+100"
        Me.ButtonP100.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(1074, 4)
        Me.ButtonClear.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(59, 28)
        Me.ButtonClear.TabIndex = 86
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(513, 132)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Registre A  :"
        '
        'ButtonM100
        '
        Me.ButtonM100.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonM100.Location = New System.Drawing.Point(1099, 522)
        Me.ButtonM100.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonM100.Name = "ButtonM100"
        Me.ButtonM100.Size = New System.Drawing.Size(41, 22)
        Me.ButtonM100.TabIndex = 121
        Me.ButtonM100.Text = "-100"
        Me.ButtonM100.UseVisualStyleBackColor = True
        '
        'ButtonDessass
        '
        Me.ButtonDessass.Location = New System.Drawing.Point(0, 598)
        Me.ButtonDessass.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonDessass.Name = "ButtonDessass"
        Me.ButtonDessass.Size = New System.Drawing.Size(212, 31)
        Me.ButtonDessass.TabIndex = 74
        Me.ButtonDessass.Text = "Autre adresse dessassemblage"
        Me.ButtonDessass.UseVisualStyleBackColor = True
        '
        'ComboZ80
        '
        Me.ComboZ80.AutoCompleteCustomSource.AddRange(New String() {"Z80 Hector", "Z80 Disc 2"})
        Me.ComboZ80.DisplayMember = "1"
        Me.ComboZ80.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboZ80.FormattingEnabled = True
        Me.ComboZ80.Items.AddRange(New Object() {"Z80 Hector", "Z80 Disc 2"})
        Me.ComboZ80.Location = New System.Drawing.Point(93, 4)
        Me.ComboZ80.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboZ80.Name = "ComboZ80"
        Me.ComboZ80.Size = New System.Drawing.Size(144, 24)
        Me.ComboZ80.TabIndex = 71
        Me.ComboZ80.Tag = "Z80"
        Me.ComboZ80.ValueMember = "0"
        '
        'Desass
        '
        Me.Desass.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Desass.Location = New System.Drawing.Point(4, 37)
        Me.Desass.Margin = New System.Windows.Forms.Padding(4)
        Me.Desass.Name = "Desass"
        Me.Desass.Size = New System.Drawing.Size(499, 553)
        Me.Desass.TabIndex = 54
        Me.Desass.Text = ""
        '
        'LabelTStatesMax
        '
        Me.LabelTStatesMax.AutoSize = True
        Me.LabelTStatesMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTStatesMax.Location = New System.Drawing.Point(690, 351)
        Me.LabelTStatesMax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTStatesMax.Name = "LabelTStatesMax"
        Me.LabelTStatesMax.Size = New System.Drawing.Size(49, 15)
        Me.LabelTStatesMax.TabIndex = 122
        Me.LabelTStatesMax.Text = "100001"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(513, 353)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(67, 16)
        Me.Label37.TabIndex = 123
        Me.Label37.Text = "TState/int:"
        '
        'PanelDebug
        '
        Me.PanelDebug.Controls.Add(Me.ButtonSetAnimation)
        Me.PanelDebug.Controls.Add(Me.Label41)
        Me.PanelDebug.Controls.Add(Me.LabelTState_Intruc)
        Me.PanelDebug.Controls.Add(Me.LabelTStatesMax)
        Me.PanelDebug.Controls.Add(Me.LabelTSTATE)
        Me.PanelDebug.Controls.Add(Me.Label37)
        Me.PanelDebug.Controls.Add(Me.Desass)
        Me.PanelDebug.Controls.Add(Me.ComboZ80)
        Me.PanelDebug.Controls.Add(Me.ButtonDessass)
        Me.PanelDebug.Controls.Add(Me.ButtonM100)
        Me.PanelDebug.Controls.Add(Me.Label5)
        Me.PanelDebug.Controls.Add(Me.ButtonClear)
        Me.PanelDebug.Controls.Add(Me.ButtonP100)
        Me.PanelDebug.Controls.Add(Me.Label11)
        Me.PanelDebug.Controls.Add(Me.Label10)
        Me.PanelDebug.Controls.Add(Me.CheckTrace)
        Me.PanelDebug.Controls.Add(Me.Label3)
        Me.PanelDebug.Controls.Add(Me.Label_W_ready)
        Me.PanelDebug.Controls.Add(Me.Label4)
        Me.PanelDebug.Controls.Add(Me.Label_R_Ready)
        Me.PanelDebug.Controls.Add(Me.Label1)
        Me.PanelDebug.Controls.Add(Me.Label_Data_Write)
        Me.PanelDebug.Controls.Add(Me.ButtonModifMem)
        Me.PanelDebug.Controls.Add(Me.Label_Data_Read)
        Me.PanelDebug.Controls.Add(Me.Label2)
        Me.PanelDebug.Controls.Add(Me.Label21)
        Me.PanelDebug.Controls.Add(Me.ButtonDump)
        Me.PanelDebug.Controls.Add(Me.Label17)
        Me.PanelDebug.Controls.Add(Me.Label12)
        Me.PanelDebug.Controls.Add(Me.Label20)
        Me.PanelDebug.Controls.Add(Me.Label13)
        Me.PanelDebug.Controls.Add(Me.Label16)
        Me.PanelDebug.Controls.Add(Me.ComboTrace)
        Me.PanelDebug.Controls.Add(Me.LabelRAM)
        Me.PanelDebug.Controls.Add(Me.Label6)
        Me.PanelDebug.Controls.Add(Me.Label19)
        Me.PanelDebug.Controls.Add(Me.TraceK7)
        Me.PanelDebug.Controls.Add(Me.Label7)
        Me.PanelDebug.Controls.Add(Me.LabelROM)
        Me.PanelDebug.Controls.Add(Me.Label8)
        Me.PanelDebug.Controls.Add(Me.Label15)
        Me.PanelDebug.Controls.Add(Me.Label14)
        Me.PanelDebug.Controls.Add(Me.ButtonBreakpoint)
        Me.PanelDebug.Controls.Add(Me.TextAF)
        Me.PanelDebug.Controls.Add(Me.TextAFp)
        Me.PanelDebug.Controls.Add(Me.TextBC)
        Me.PanelDebug.Controls.Add(Me.TextBCp)
        Me.PanelDebug.Controls.Add(Me.TextDE)
        Me.PanelDebug.Controls.Add(Me.InterBar)
        Me.PanelDebug.Controls.Add(Me.TextDEp)
        Me.PanelDebug.Controls.Add(Me.TextIY)
        Me.PanelDebug.Controls.Add(Me.CheckH)
        Me.PanelDebug.Controls.Add(Me.TextIX)
        Me.PanelDebug.Controls.Add(Me.CheckN)
        Me.PanelDebug.Controls.Add(Me.TextSP)
        Me.PanelDebug.Controls.Add(Me.CheckP)
        Me.PanelDebug.Controls.Add(Me.TextPC)
        Me.PanelDebug.Controls.Add(Me.CheckZ)
        Me.PanelDebug.Controls.Add(Me.TextHL)
        Me.PanelDebug.Controls.Add(Me.CheckS)
        Me.PanelDebug.Controls.Add(Me.TextHLp)
        Me.PanelDebug.Controls.Add(Me.CheckC)
        Me.PanelDebug.Controls.Add(Me.ButtonStep)
        Me.PanelDebug.Controls.Add(Me.ButtonContinu)
        Me.PanelDebug.Controls.Add(Me.Bp_Chrg_Symbl)
        Me.PanelDebug.Controls.Add(Me.ButtonTrace)
        Me.PanelDebug.Controls.Add(Me.ButtonReduit)
        Me.PanelDebug.Location = New System.Drawing.Point(548, 14)
        Me.PanelDebug.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelDebug.Name = "PanelDebug"
        Me.PanelDebug.Size = New System.Drawing.Size(1152, 638)
        Me.PanelDebug.TabIndex = 123
        '
        'ButtonSetAnimation
        '
        Me.ButtonSetAnimation.Location = New System.Drawing.Point(710, 8)
        Me.ButtonSetAnimation.Name = "ButtonSetAnimation"
        Me.ButtonSetAnimation.Size = New System.Drawing.Size(106, 23)
        Me.ButtonSetAnimation.TabIndex = 126
        Me.ButtonSetAnimation.Text = "Variable..."
        Me.ButtonSetAnimation.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(659, 308)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(91, 16)
        Me.Label41.TabIndex = 126
        Me.Label41.Text = "TState instruc."
        '
        'LabelTState_Intruc
        '
        Me.LabelTState_Intruc.AutoSize = True
        Me.LabelTState_Intruc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTState_Intruc.Location = New System.Drawing.Point(693, 327)
        Me.LabelTState_Intruc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTState_Intruc.Name = "LabelTState_Intruc"
        Me.LabelTState_Intruc.Size = New System.Drawing.Size(21, 15)
        Me.LabelTState_Intruc.TabIndex = 125
        Me.LabelTState_Intruc.Text = "45"
        '
        'LabelTSTATE
        '
        Me.LabelTSTATE.AutoSize = True
        Me.LabelTSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTSTATE.Location = New System.Drawing.Point(617, 351)
        Me.LabelTSTATE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTSTATE.Name = "LabelTSTATE"
        Me.LabelTSTATE.Size = New System.Drawing.Size(51, 15)
        Me.LabelTSTATE.TabIndex = 124
        Me.LabelTSTATE.Text = "45001 / "
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1795, 1051)
        Me.Controls.Add(Me.GroupChoix)
        Me.Controls.Add(Me.PanelSon)
        Me.Controls.Add(Me.PanelLancement)
        Me.Controls.Add(Me.PanelDebug)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupSN76477)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.hectorDisplay)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VB Hector  - v4.6"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PanelSon.ResumeLayout(False)
        Me.PanelSon.PerformLayout()
        CType(Me.Num_Buff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLancement.ResumeLayout(False)
        Me.PanelLancement.PerformLayout()
        Me.GroupChoix.ResumeLayout(False)
        Me.GroupChoix.PerformLayout()
        CType(Me.PictureBoxLancement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hectorDisplay.ResumeLayout(False)
        CType(Me.NumericMixer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericEnveloppe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSN76477.ResumeLayout(False)
        Me.GroupSN76477.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.PanelDebug.ResumeLayout(False)
        Me.PanelDebug.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
