Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem_200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParamétrageFiltreSonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuClavier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EmulationJOY0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmulationJOY1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImprimante As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AscenseurSurFrameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TexteFORToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpriteÉditeurToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ROMDeDebugDisc2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents INT10msToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopieÉcranJPGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EcranOldTouchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Num_Buff As NumericUpDown
    Friend WithEvents Label22 As Label
    Friend WithEvents PanelLancement As Panel
    Friend WithEvents RadioButtonHRP As RadioButton
    Friend WithEvents RadioButtonHRX As RadioButton
    Friend WithEvents RadioButtonMX40 As RadioButton
    Friend WithEvents RadioButtonMX80 As RadioButton
    Friend WithEvents RadioButtonMD As RadioButton
    Friend WithEvents RadioButtonArd As RadioButton
    Friend WithEvents GroupChoix As GroupBox
    Friend WithEvents PictureBoxLancement As PictureBox
    Friend WithEvents hectorDisplay As Panel
    Friend WithEvents CheckAU10 As CheckBox
    Friend WithEvents CheckAU11 As CheckBox
    Friend WithEvents CheckAU9 As CheckBox
    Friend WithEvents CheckAU12 As CheckBox
    Friend WithEvents CheckAU8 As CheckBox
    Friend WithEvents CheckAU13 As CheckBox
    Friend WithEvents CheckAU7 As CheckBox
    Friend WithEvents CheckAU14 As CheckBox
    Friend WithEvents CheckAU6 As CheckBox
    Friend WithEvents CheckAU15 As CheckBox
    Friend WithEvents CheckAU5 As CheckBox
    Friend WithEvents Label25 As Label
End Class
