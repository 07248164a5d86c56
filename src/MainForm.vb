' Declares the class-level state of the main emulator window and holds no executable logic. Long
' tstate counters and durations pace interrupts, a second disc clock and video refresh, alongside
' error and timing counters, an input-buffer pointer and size, and an audio filter index and
' average. SharpDX DirectSound fields hold the sound device, its primary and secondary buffers,
' and an AutoResetEvent. The WithEvents fields hold the menu items and the debug-panel controls
' built by the designer. Three Declare statements bring in Win32 functions for millisecond time,
' thread sleeping and asynchronous key state. Because the class is Partial, every member here is
' shared with the rest of MainForm.
Imports SharpDX.Multimedia
Imports SharpDX.DirectSound

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These counts and durations are Long, which is 64-bit in VB.NET, so accumulated tstate totals
    ''' can pass Integer's 2,147,483,647 limit without overflowing.
    ''' </summary>
    Public TstatesPerInterrupt As Long          'amount of tstates between interrupts
    Public InterruptTimer As Long               'duration of one interrupt
    Public lsleep As Long                       'ammount of time to spend sleepin each pass
    Public FPS As Integer                           'Frame par seconde

    'Temps
    Public local_tstates As Long
    ''' <summary>
    ''' Dim at class scope is Private, so unlike the Public local_tstates this value can only be
    ''' read or written inside MainForm.
    ''' </summary>
    Dim Old_tstate_for_video As Long

    ''' <summary>
    ''' Six distinct compile-time Integer codes, 0 through 5, usable directly as Select Case labels
    ''' and readable from outside as MainForm.HRP and so on.
    ''' </summary>
    Public Const HRP As Integer = 0
    Public Const HRX As Integer = 1
    Public Const MX40 As Integer = 2
    Public Const MX80 As Integer = 3
    Public Const MD As Integer = 4
    Public Const ARD As Integer = 5

    ''' <summary>
    ''' The members have explicit values 4 and 5 rather than starting at 0, so a variable of this
    ''' type that was never assigned holds 0 and matches neither member.
    ''' </summary>
    Public Enum emulateur
        thomsonTO8 = 4
        Hector_HRD_sd = 5
    End Enum

    ''' <summary>
    ''' Both fields start at their defaults, 0 and False, until assigned.
    ''' </summary>
    Public Video_Style_Vintage As Integer
    Dim Ancienne_Version_Affichage As Boolean

    'Gestion du disc2
    Public TstatesPerInterruptDisc As Long          'amount of tstates between interrupts
    ''' <summary>
    ''' This pair is separate from TstatesPerInterrupt and InterruptTimer, so the disc clock can be
    ''' paced independently of the main one. local_tstatesDisc below is its private running counter.
    ''' </summary>
    Public InterruptTimerDisc As Long               'duration of one interrupt
    Dim local_tstatesDisc As Long

    'Cprimptage des FPS

    'Nombre d'erreurs sur la frame
    Public Cpt_Error_Frame As Integer

    'Interruption
    Dim Tstate_for_int As Long
    ''' <summary>
    ''' Both flags start False, so nothing is treated as pending until code sets them.
    ''' </summary>
    Dim Need_Loop_INT As Boolean
    Dim Interrupt_ok As Boolean

    Public ValeurAD As Integer 'Valeur de la conversion an/num
    Dim Cmpt_Video As Double
    ''' <summary>
    ''' In VB.NET a trailing As clause applies to every name in the list, so all three are Double,
    ''' as is Cmpt_Video above. Tstate amounts per video period can therefore hold fractional
    ''' values.
    ''' </summary>
    Dim Nb_Tstate_For_Video_HR, Nb_Tstate_For_Video_BR, Nb_Tstate_For_Video As Double

    ''' <summary>
    ''' Mirrors the Tstate_for_int and Need_Loop_INT pair for a second interrupt kind. The counter
    ''' starts at 0 and the flag at False.
    ''' </summary>
    Dim Tstate_for_nmi As Long
    Dim Need_Loop_NMI As Boolean


    ''' <summary>
    ''' Public Integer, unlike the Long tstate fields, so it shares the value range of timeGetTime's
    ''' Integer result.
    ''' </summary>
    Public Old_Execution_Time As Integer
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string, until it is first assigned.
    ''' </summary>
    Dim Strg_Dump As String
    ''' <summary>
    ''' The single As clause makes all four names Long. Compteur_T1T2 below is a separate counter.
    ''' </summary>
    Dim T1, T2, ERROR_ATT_SON, ERROR_BUFF_NR As Long
    Dim Compteur_T1T2 As Long

    ''' <summary>
    ''' SharpDX DirectSound objects, all Nothing until created. In DirectSound the secondary buffer
    ''' is the one filled with samples, and it is mixed into the primary buffer for output.
    ''' </summary>
    Private _dev As DirectSound
    Dim SoundBufferDescription As SoundBufferDescription
    ''' <summary>
    ''' An AutoResetEvent releases a single waiting thread for each Set and then resets itself, so
    ''' one signal wakes one wait.
    ''' </summary>
    Private Notification_Sound As Threading.AutoResetEvent
    Private _primaryBuffer As PrimarySoundBuffer
    Private _secondaryBuffer As SecondarySoundBuffer


    ''' <summary>
    ''' Both start at 0, so the input buffer is described as empty until code sets a size.
    ''' </summary>
    Dim Pointeur_Saisie As Integer  'Pointeur courant 
    Dim Taille_Saisie As Integer    'Taille du buffer de saisie 

    'Definition des touches 
    'Output audio
    Dim Filtre_Index As Integer 'Index des echantillons  
    ''' <summary>
    ''' Public Integer, so the stored average can hold only whole values.
    ''' </summary>
    Public Filtre_KhMoyen As Integer  'Moyenne Journaliere : somme de l'ensemble des echantillons audio pour la frame * Freq echantillonage / Freq horloge d'entrée

    'Requise par le concepteur
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets MainForm attach handlers through Handles clauses. Assigning a different
    ''' object to one of these fields detaches the handlers from the old object and attaches them to
    ''' the new one.
    ''' </summary>
    Friend WithEvents EnvellopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MixerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpPASMOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebugAY8912ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuBin2K7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SauvegardeZoneMémoireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelSon As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TailleAffichageÉcranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FichierOuvrirK7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RembobinerK7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEnregistrerMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEnregistrerK7MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuD7_A As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuD7_B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SauvegardeDisquetteAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SauvegardeDisquetteBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopieDécranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopieÉcranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopieÉcranHREnBinaireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopieÉcranBREnBinaireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuitterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MACHINEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HardResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuResetHec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuResetD2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VitesseDeSimulationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_110 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_120 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_150 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The audio check boxes and their labels are declared in descending order. Field declaration
    ''' order has no effect on the form's layout or tab order.
    ''' </summary>
    Friend WithEvents CheckAU4 As CheckBox
    Friend WithEvents Label26 As Label
    Friend WithEvents CheckAU3 As CheckBox
    Friend WithEvents Label27 As Label
    Friend WithEvents CheckAU2 As CheckBox
    Friend WithEvents Label28 As Label
    Friend WithEvents CheckAU1 As CheckBox
    Friend WithEvents Label29 As Label
    Friend WithEvents CheckAU0 As CheckBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents NumericMixer As NumericUpDown
    Friend WithEvents Label33 As Label
    Friend WithEvents NumericEnveloppe As NumericUpDown
    Friend WithEvents Label34 As Label
    Friend WithEvents ButtonA_Mixer As Button
    Friend WithEvents ButtonB_Mixer As Button
    Friend WithEvents ButtonC_Mixer As Button
    Friend WithEvents CheckForceMixer As CheckBox
    Friend WithEvents Labeldeb As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label39 As Label
    ''' <summary>
    ''' Public access is not needed for these controls: Friend WithEvents makes them visible only
    ''' within the same assembly.
    ''' </summary>
    Friend WithEvents GroupSN76477 As GroupBox
    Friend WithEvents TB_AY_nfo As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonReduit As System.Windows.Forms.Button
    Friend WithEvents ButtonTrace As System.Windows.Forms.Button
    Friend WithEvents Bp_Chrg_Symbl As System.Windows.Forms.Button
    Friend WithEvents ButtonContinu As System.Windows.Forms.Button
    Friend WithEvents ButtonStep As System.Windows.Forms.Button
    ''' <summary>
    ''' The flag check boxes are interleaved with register labels for HL, PC, SP, IX, IY, DE, BC and
    ''' AF and their primed counterparts. Only the properties set on each control decide where it
    ''' appears.
    ''' </summary>
    Friend WithEvents CheckC As System.Windows.Forms.CheckBox
    Friend WithEvents TextHLp As System.Windows.Forms.Label
    Friend WithEvents CheckS As System.Windows.Forms.CheckBox
    Friend WithEvents TextHL As System.Windows.Forms.Label
    Friend WithEvents CheckZ As System.Windows.Forms.CheckBox
    Friend WithEvents TextPC As System.Windows.Forms.Label
    Friend WithEvents CheckP As System.Windows.Forms.CheckBox
    Friend WithEvents TextSP As System.Windows.Forms.Label
    Friend WithEvents CheckN As System.Windows.Forms.CheckBox
    Friend WithEvents TextIX As System.Windows.Forms.Label
    Friend WithEvents CheckH As System.Windows.Forms.CheckBox
    Friend WithEvents TextIY As System.Windows.Forms.Label
    Friend WithEvents TextDEp As System.Windows.Forms.Label
    Friend WithEvents InterBar As System.Windows.Forms.ProgressBar
    Friend WithEvents TextDE As System.Windows.Forms.Label
    Friend WithEvents TextBCp As System.Windows.Forms.Label
    Friend WithEvents TextBC As System.Windows.Forms.Label
    Friend WithEvents TextAFp As System.Windows.Forms.Label
    Friend WithEvents TextAF As System.Windows.Forms.Label
    Friend WithEvents ButtonBreakpoint As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelROM As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TraceK7 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelRAM As System.Windows.Forms.Label
    Friend WithEvents ComboTrace As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ButtonDump As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label_Data_Read As System.Windows.Forms.Label
    Friend WithEvents ButtonModifMem As System.Windows.Forms.Button
    Friend WithEvents Label_Data_Write As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_R_Ready As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_W_ready As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckTrace As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ButtonP100 As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonM100 As System.Windows.Forms.Button
    Friend WithEvents ButtonDessass As System.Windows.Forms.Button
    Friend WithEvents ComboZ80 As System.Windows.Forms.ComboBox
    Friend WithEvents Desass As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' These later controls are typed without the System.Windows.Forms prefix. That resolves only
    ''' because the namespace is imported at project level, since this file imports only SharpDX
    ''' namespaces.
    ''' </summary>
    Friend WithEvents LabelTStatesMax As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents PanelDebug As Panel
    Friend WithEvents AncienneVersionAffichageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Niveau1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Niveau2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AncunToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LabelTSTATE As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents LabelTState_Intruc As Label
    Friend WithEvents SaisieTexteLenteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonSetAnimation As Button

    ''' <summary>
    ''' timeGetTime returns milliseconds since system start as an unsigned 32-bit value that wraps
    ''' after about 49.7 days. Declared as Integer, any reading above 2,147,483,647 comes back
    ''' negative.
    ''' </summary>
    Public Declare Function timeGetTime Lib "winmm.dll" () As Integer
    ''' <summary>
    ''' Blocks the calling thread for at least the given number of milliseconds. If called on the UI
    ''' thread, the form stops repainting and answering input for that time.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32.dll" (ByVal dwMilliseconds As Integer)
    ''' <summary>
    ''' The most significant bit of the returned Short is set while the key is down, so a negative
    ''' result means pressed. The physical key state is read whichever window has focus.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "User32.dll" (ByVal vKey As Integer) As Short
End Class
