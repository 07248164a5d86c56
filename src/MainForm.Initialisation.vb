' Sets up the emulator's main form. It holds the main Z80 and the disc-controller Z80, the
' cassette, debugger flags, the keyboard map, the audio filter taps and small hex/decimal
' formatting helpers. Loading the form calls Hard_Reset, which clears memory, resets both
' processors and the floppy controller, and reads the saved settings and the binary keyboard map
' through Lect_Param before Init_Machine runs. LoadROM chooses the ROM page and microcode files
' from Choix, ends the program if any are absent, copies them into memory and mounts the disc
' images. Closing the form writes the settings and keyboard map back through Save_Param, then
' disposes the DirectSound objects and sets Quitting.
Option Strict Off
Option Explicit On

Imports System.Convert
Imports System.IO
Imports System.Media
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Imaging
Imports SharpDX.DirectSound
Imports System.Runtime.InteropServices
Imports SharpDX.Multimedia

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    'Default Z80
    Public Proc As New Z80

    'Cassette Recorder
    Public Magneto As New K7
    ''' <summary>
    ''' Full path of the mounted cassette image. Lect_Param fills it only when the saved K7 file
    ''' still exists.
    ''' </summary>
    Public Nom_K7 As String = ""

    'Disc 2
    Public Proc_Disc2 As New Z80
    Public Cpt_warn As Integer
    Public Quitting As Boolean = False
    Public Debuggage As Boolean = False
    Public ModeTrace As Boolean = False
    ''' <summary>
    ''' Both breakpoint addresses start at &amp;H30000, which is outside the 0..&amp;HFFFF range a
    ''' Z80 address can hold.
    ''' </summary>
    Public Adr_Break_Hector As Integer = &H30000
    Public Adr_Break_Disc2 As Integer = &H30000

    Public Z80_Lance_Disc2 As Boolean = False
    Public Z80_Lance_Hector As Boolean = False

    ''' <summary>
    ''' Hard_Reset loads SpeedHR into TstatesPerInterrupt; SpeedBR is not applied in this file.
    ''' </summary>
    Public SpeedBR As Integer = 45000
    Public SpeedHR As Integer = 100000

    Dim Grande_Fenetre_H As Integer = 855
    Dim Grande_Fenetre_W As Integer = 1850
    Dim Grande_Fenetre_H_ay As Integer = 855
    Dim Grande_Fenetre_W_ay As Integer = 1550
    Dim Petite_Fenetre_H As Integer = 855
    Dim Petite_Fenetre_W As Integer = 765

    Dim Taille As Integer = 2
    Public Choix As Integer = 5
    Public m_Action As Integer = 0
    Dim Joy_Select As Integer = 0

    Dim frameCount As Integer = 0
    Dim elapsedTime As Single = 0
    Dim stopwatch As New Stopwatch()

    Dim Armed_INT As Boolean = False
    Dim Interrupt_Decale As Boolean = False

    Dim Armed_NMI As Boolean = False
    Dim NMI_Decale As Boolean = False

    Public Bit_Son As Boolean = False
    Dim Had_Focus As Boolean = True
    Dim AdresseBaseDump As Integer = 0

    ''' <summary>
    ''' ADR_SYMB and SYM_SYMB are parallel tables with Nb_Maxi + 1 = 3001 slots each, because VB
    ''' array bounds are inclusive. Slot i pairs an address with its symbol name. Unused slots hold
    ''' 0 and Nothing.
    ''' </summary>
    Dim Nb_Maxi As Integer = 3000
    Dim ADR_SYMB(Nb_Maxi) As Integer
    Dim SYM_SYMB(Nb_Maxi) As String

    Dim Strg_Variable_Dump As String = ""
    Dim Nb_Variable_Dump As Integer = 0
    ''' <summary>
    ''' The four variable-dump tables are parallel, with 25 entries each (indices 0..24).
    ''' </summary>
    Dim Table_Name_Var(24) As String
    Dim Table_Adr_Var(24) As Integer
    Dim Table_Video_Var(24) As Boolean
    Dim Table_Mot_Var(24) As Integer

    Public SampleRate As Integer = 176400
    Dim Saisie(0) As Byte
    Dim Saisie_EC As Boolean = False
    Dim Speed_Text As Integer = 2

    ''' <summary>
    ''' One keyboard mapping entry. It holds the Hector key code, up to three PC key codes, whether
    ''' shift is allowed, the key's label, and the Integers Gauche, Haut, Droit and bas.
    ''' </summary>
    Structure Touche
        Dim code_Hector As Integer
        Dim code_PC As Integer
        Dim code_PC_1 As Integer
        Dim code_PC_2 As Integer
        Dim Maj_autorise As Boolean
        Dim Touche_Hector As String
        Dim Gauche, Haut, Droit, bas As Integer
    End Structure


    ''' <summary>
    ''' 13 x 7 = 91 entries. The whole array is read from and written to keyboard.ini with
    ''' FileGet/FilePut in binary mode, so any change to Touche's fields changes the file layout
    ''' that existing keyboard.ini files must match.
    ''' </summary>
    Public Key(12, 6) As Touche

    Public Taille_Microcode As Integer = 0

    ''' <summary>
    ''' Filtre_Prof = 9 gives 10 filter taps, indices 0..9. Both h and Echant_Fltr are sized from
    ''' it.
    ''' </summary>
    Public Filtre_Prof As Integer = 9
    Public h(Filtre_Prof) As Integer
    Dim Echant_Fltr(Filtre_Prof) As Integer

    Public Debug_SN As Boolean = False
    Public Debug_AY As Boolean = False
    Dim Old_Status_Play As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Function Caractere_char(ByRef A As Byte) As String
        ' Only byte values 33..121 are shown as characters, so space (32) and 'z' (122) and above
        ' become ".". Example: 65 gives "A", 10 gives ".".
        If A > 32& And A < 122 Then
            Caractere_char = Chr(A)
        Else
            Caractere_char = "."
        End If
    End Function

    Public Function Caractere_hex(ByRef A As Integer) As String
        ' Pads with zeros, then keeps the last two hex digits. Example: 5 gives "05"; 300 (&H12C)
        ' is cut to "2C".
        Caractere_hex = Microsoft.VisualBasic.Right("00" & Hex(A), 2)
    End Function

    Public Function Caractere_hex4(ByRef A As Integer) As String
        ' Same as Caractere_hex but four digits wide. Example: 255 gives "00FF"; &H12345 gives
        ' "2345".
        Caractere_hex4 = Microsoft.VisualBasic.Right("0000" & Hex(A), 4)
    End Function


    Public Function ASCII_to_HEX(ByVal C As String) As Integer
        Dim A, B As Integer
        ' " 0" is compared as a string. Every digit "0".."9" sorts above it because "0" is greater
        ' than a space, so single digits go through Val. Lowercase letters and any other character
        ' match no branch and return 0, since B starts at 0. Conv_Strg_To_Int upper-cases its
        ' input before calling this.
        If C > " 0" And C <= "9" Then
            B = Val(C)
        ElseIf C = "A" Then
            B = 10
        ElseIf C = "B" Then
            B = 11
        ElseIf C = "C" Then
            B = 12
        ElseIf C = "D" Then
            B = 13
        ElseIf C = "E" Then
            B = 14
        ElseIf C = "F" Then
            B = 15
        End If
        ASCII_to_HEX = B
    End Function

    Public Function Caractere_Dec(ByRef A As Integer) As String
        ' Two-digit decimal with leading zero. Example: 7 gives "07"; 123 keeps only "23".
        Caractere_Dec = Microsoft.VisualBasic.Right("00" & Convert.ToString(A), 2)
    End Function

    Public Function Conv_Strg_To_Int(ByVal Conv As String) As Integer
        Dim B, C, C1, C2, C3, C4 As Integer
        ' Prefixing "0000" guarantees at least four characters, and only the last four are read as
        ' hex digits. Example: "1a" becomes "00001A", giving digits 0,0,1,10 and the result 26.
        ' "12345" gives &H2345 = 9029. Characters that are not hex digits count as 0.
        Conv = UCase("0000" & Conv)
        B = Conv.Length
        C1 = ASCII_to_HEX(Mid(Conv, B - 3, 1))
        C2 = ASCII_to_HEX(Mid(Conv, B - 2, 1))
        C3 = ASCII_to_HEX(Mid(Conv, B - 1, 1))
        C4 = ASCII_to_HEX(Mid(Conv, B, 1))
        Conv_Strg_To_Int = 0 + C1 * 4096 + C2 * 256 + C3 * 16 + C4 * 1
    End Function

    Private Sub Param_Filtre()

        ' Ten integer coefficients, symmetric so that h(n) = h(9 - n). Hard_Reset calls this as
        ' its last step.
        h(0) = 1738
        h(1) = 636
        h(2) = 711
        h(3) = 769
        h(4) = 798
        h(5) = 798
        h(6) = 769
        h(7) = 711
        h(8) = 636
        h(9) = 1738

        ' Filtre_KhMoyen receives the sum of the taps: 2 x (1738 + 636 + 711 + 769 + 798) = 9304.
        Filtre_KhMoyen = 0
        For n = 0 To Filtre_Prof
            Filtre_KhMoyen += h(n)
        Next

    End Sub

    Private Sub LoadROM()

        Dim File_ROM0 As String
        Dim File_ROM1 As String
        Dim File_ROM2 As String
        Dim File_Microcode As String

        ' Chooses the three ROM page files from Choix. HRP and HRX use one file for all three
        ' pages, MD reuses its first file for page 2, and ARD loads the MX40 pages. Any other
        ' Choix value falls back to the MX80 files.
        Select Case Choix
            Case HRP
                File_ROM0 = "hector2hrp.rom"
                File_ROM1 = File_ROM0
                File_ROM2 = File_ROM0
                LabelRAM.Visible = False
                LabelROM.Visible = False
                Label15.Visible = False
                Label19.Visible = False
            Case HRX
                File_ROM0 = "hector2hrx.rom"
                File_ROM1 = File_ROM0
                File_ROM2 = File_ROM0
                LabelRAM.Visible = False
                Label19.Visible = False
            Case MX40
                File_ROM0 = "mx40c_page0.rom"
                File_ROM1 = "mx40c_page1.rom"
                File_ROM2 = "mx40c_page2.rom"
            Case MX80
                File_ROM0 = "mx80c_page0.rom"
                File_ROM1 = "mx80c_page1.rom"
                File_ROM2 = "mx80c_page2.rom"
            Case MD
                File_ROM0 = "rommd1.bin"
                File_ROM1 = "rommd2.bin"
                File_ROM2 = File_ROM0
            Case ARD
                File_ROM0 = "mx40c_page0.rom"
                File_ROM1 = "mx40c_page1.rom"
                File_ROM2 = "mx40c_page2.rom"
            Case Else
                File_ROM0 = "mx80c_page0.rom"
                File_ROM1 = "mx80c_page1.rom"
                File_ROM2 = "mx80c_page2.rom"
        End Select

        ' Every machine except ARD takes the Disc2 microcode; the debug variant D8DBK.BIN is
        ' chosen when its menu item is checked.
        If Choix <> ARD Then
            If ROMDeDebugDisc2ToolStripMenuItem.Checked Then
                File_Microcode = "D8DBK.BIN"
            Else
                File_Microcode = "D800K.BIN"
            End If
        Else
            File_Microcode = "micro.bin"
        End If

        ' The debug ROM menu is disabled once the microcode file has been chosen.
        ROMDeDebugDisc2ToolStripMenuItem.Enabled = False

        ' If neither level is checked, Video_Style_Vintage keeps the value Lect_Param read from
        ' the settings.
        If Niveau1ToolStripMenuItem.Checked Then
            Video_Style_Vintage = 1
        End If
        If Niveau2ToolStripMenuItem.Checked Then
            Video_Style_Vintage = 2
        End If
        Ancienne_Version_Affichage = AncienneVersionAffichageToolStripMenuItem.Checked

        ' Collects the name of every missing file so the message lists them all, not just the
        ' first.
        Dim Erreur_file As String = vbCrLf & "Missing files:" & vbCrLf

        If Dir(File_ROM0) = "" Then
            Erreur_file = Erreur_file & File_ROM0 & vbCrLf
        End If
        If Dir(File_ROM1) = "" Then
            Erreur_file = Erreur_file & File_ROM1 & vbCrLf
        End If
        If Dir(File_ROM2) = "" Then
            Erreur_file = Erreur_file & File_ROM2 & vbCrLf
        End If
        If Dir(File_Microcode) = "" Then
            Erreur_file = Erreur_file & File_Microcode & vbCrLf
        End If

        ' Each required file is checked again here. If any is missing, the message box names the
        ' current directory, and End stops the program at once.
        If Dir(File_ROM0) = "" Or Dir(File_ROM1) = "" Or Dir(File_ROM2) = "" Or Dir(File_Microcode) = "" Then
            MsgBox("Error: Could not find required ROM image in '" & CurDir() & "\'." & Erreur_file, MsgBoxStyle.Critical, "Hector")
            End
        End If

        ' Copies the file's bytes into mem_P0 from index 0. ReadAllBytes replaces the array
        ' allocated on the line before, so File_size only sets how many bytes are copied. The same
        ' pattern is repeated for pages 1 and 2 and the microcode.
        Dim File_size As Integer = (My.Computer.FileSystem.GetFileInfo(File_ROM0).Length)
        Dim bytes(File_size) As Byte
        bytes = My.Computer.FileSystem.ReadAllBytes(File_ROM0)
        For i = 0 To File_size - 1
            mem_P0(i) = bytes(i)
        Next

        File_size = (My.Computer.FileSystem.GetFileInfo(File_ROM1).Length)
        ReDim bytes(File_size)
        bytes = My.Computer.FileSystem.ReadAllBytes(File_ROM1)
        For i = 0 To File_size - 1
            mem_P1(i) = bytes(i)
        Next

        File_size = (My.Computer.FileSystem.GetFileInfo(File_ROM2).Length)
        ReDim bytes(File_size)
        bytes = My.Computer.FileSystem.ReadAllBytes(File_ROM2)
        For i = 0 To File_size - 1
            mem_P2(i) = bytes(i)
        Next

        File_size = (My.Computer.FileSystem.GetFileInfo(File_Microcode).Length)
        ReDim bytes(File_size)
        bytes = My.Computer.FileSystem.ReadAllBytes(File_Microcode)
        ' The microcode goes to Disc2.MemROM, or to Arduino.MemROM for ARD, and its length is kept
        ' in Taille_Microcode.
        For i = 0 To File_size - 1
            If Choix <> ARD Then
                Disc2.MemROM(i) = bytes(i)
            Else
                Arduino.MemROM(i) = bytes(i)
            End If
        Next

        Taille_Microcode = File_size

        ' Enables the disc menus and mounts images per machine. HRX and MX models use drive
        ' indices 0 and 1, MD uses index 2 for its single drive, and HRP and ARD mount nothing.
        ' When a saved image path no longer exists, a default image is opened instead and the
        ' status text is not set here.
        Select Case Choix
            Case HRP
                ToolStripMenuD7_A.Enabled = False
                ToolStripMenuD7_B.Enabled = False
                SauvegardeDisquetteAToolStripMenuItem.Enabled = False
                SauvegardeDisquetteBToolStripMenuItem.Enabled = False
                ToolStripMenuItem7.Enabled = False
                ToolStripStatus_A.Text = ""
                ToolStripStatus_B.Text = ""
            Case HRX, MX40, MX80
                Dim File_Disc_A As String
                Dim File_Disc_B As String
                ToolStripMenuD7_A.Enabled = True
                ToolStripMenuD7_B.Enabled = True
                SauvegardeDisquetteAToolStripMenuItem.Enabled = True
                SauvegardeDisquetteBToolStripMenuItem.Enabled = True
                ToolStripMenuItem7.Enabled = False
                If IO.File.Exists(My.Settings.File_A) Then
                    File_Disc_A = My.Settings.File_A
                    ' Shows only the file name after the last backslash. Example: "C:\d\x.img" has
                    ' length 10 and its last "\" is at 5, so Right keeps 5 characters, giving
                    ' "x.img".
                    ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(File_Disc_A, File_Disc_A.Length - InStrRev(File_Disc_A, "\"))
                Else
                    File_Disc_A = "mea_F1_2.IMG"
                End If
                Ouvre_Disquette(File_Disc_A, 0, uPD765.DiskA_type)
                If IO.File.Exists(My.Settings.File_B) Then
                    File_Disc_B = My.Settings.File_B
                    ToolStripStatus_B.Text = "B:  " & Microsoft.VisualBasic.Right(File_Disc_B, File_Disc_B.Length - InStrRev(File_Disc_B, "\"))
                Else
                    File_Disc_B = "SYSTEMMX.IMG"
                End If
                Ouvre_Disquette(File_Disc_B, 1, uPD765.DiskB_type)
            Case MD
                Dim File_Disc_A As String
                ToolStripMenuD7_A.Enabled = True
                ToolStripMenuD7_B.Enabled = False
                SauvegardeDisquetteAToolStripMenuItem.Enabled = True
                SauvegardeDisquetteBToolStripMenuItem.Enabled = False
                ToolStripMenuItem7.Enabled = False
                ToolStripStatus_A.TextAlign = ContentAlignment.TopLeft
                ToolStripStatus_A.TextImageRelation = TextImageRelation.Overlay
                If IO.File.Exists(My.Settings.File_A) Then
                    File_Disc_A = My.Settings.File_A
                    ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(File_Disc_A, File_Disc_A.Length - InStrRev(File_Disc_A, "\"))
                Else
                    File_Disc_A = "vb.img"
                End If
                Ouvre_Disquette(File_Disc_A, 2, uPD765.DiskA_type)
                ToolStripStatus_B.Text = ""
            Case ARD  ' Arduino
                ToolStripMenuD7_A.Enabled = False
                ToolStripMenuD7_B.Enabled = False
                SauvegardeDisquetteAToolStripMenuItem.Enabled = False
                SauvegardeDisquetteBToolStripMenuItem.Enabled = False
                ToolStripMenuItem7.Enabled = True
                ToolStripStatus_A.Text = "SD :" & Arduino.Directory
                ToolStripStatus_B.Text = ""
        End Select

    End Sub

    Private Sub Lect_Param()

        ' Choix must be read here before Init_Machine and LoadROM use it. Hard_Reset keeps that
        ' order.
        Choix = My.Settings.Choix_Machine

        If IO.File.Exists(My.Settings.File_A) Then
            ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(My.Settings.File_A, My.Settings.File_A.Length - InStrRev(My.Settings.File_A, "\"))
        End If
        If IO.File.Exists(My.Settings.File_B) Then
            ToolStripStatus_B.Text = "B:  " & Microsoft.VisualBasic.Right(My.Settings.File_B, My.Settings.File_B.Length - InStrRev(My.Settings.File_B, "\"))
        End If
        If IO.File.Exists(My.Settings.File_K7) Then
            ToolStripStatus_K7.Text = "K7:  " & Microsoft.VisualBasic.Right(My.Settings.File_K7, My.Settings.File_K7.Length - InStrRev(My.Settings.File_K7, "\")) & " "
            Nom_K7 = My.Settings.File_K7
            Magneto.Init_Cassette(My.Settings.File_K7)
        Else
            ToolStripStatus_K7.Text = "K7: --- "
        End If

        Arduino.Directory = My.Settings.Repertoire_SD

        ' Lets pending window messages run so the status labels set above can repaint before the
        ' keyboard file is read.
        Application.DoEvents()

        Dim FileIO As New Microsoft.VisualBasic.FileIO.FileSystem
        Dim fnum As Integer = FreeFile()
        FileOpen(fnum, "keyboard.ini", OpenMode.Binary)
        ' Reads all 91 Touche records from keyboard.ini in one binary read, in the same layout
        ' Save_Param writes.
        FileGet(fnum, Key)
        FileClose(fnum)

        TailleAffichageÉcranToolStripMenuItem.Checked = My.Settings.Taille_Ecran
        ROMDeDebugDisc2ToolStripMenuItem.Checked = My.Settings.Debug_Rom
        Video_Style_Vintage = My.Settings.VintageScreen
        Select Case Video_Style_Vintage
            Case 1
                AncunToolStripMenuItem.Checked = False
                Niveau1ToolStripMenuItem.Checked = True
                Niveau2ToolStripMenuItem.Checked = False
            Case 2
                AncunToolStripMenuItem.Checked = False
                Niveau1ToolStripMenuItem.Checked = False
                Niveau2ToolStripMenuItem.Checked = True
            Case Else
                AncunToolStripMenuItem.Checked = True
                Niveau1ToolStripMenuItem.Checked = False
                Niveau2ToolStripMenuItem.Checked = False
        End Select
        AncienneVersionAffichageToolStripMenuItem.Checked = My.Settings.Ancien_Screen

        ' Applies the window size after the screen-size menu state has been restored from the
        ' settings.
        Changement_Taille()

    End Sub

    Private Sub Save_Param()

        My.Settings.Choix_Machine = Choix
        My.Settings.Taille_Ecran = TailleAffichageÉcranToolStripMenuItem.Checked
        My.Settings.Debug_Rom = ROMDeDebugDisc2ToolStripMenuItem.Checked
        My.Settings.VintageScreen = Video_Style_Vintage
        My.Settings.Ancien_Screen = AncienneVersionAffichageToolStripMenuItem.Checked
        My.Settings.Repertoire_SD = Arduino.Directory

        ' Settings are saved before keyboard.ini is written.
        My.Settings.Save()

        Dim FileIO As New Microsoft.VisualBasic.FileIO.FileSystem
        ' Sound is turned off before the keyboard file is written.
        __Son(False)

        Dim fnum As Integer = FreeFile()
        Dim exist As Boolean = IO.File.Exists("keyboard.ini")
        FileOpen(fnum, "keyboard.ini", OpenMode.Binary)
        ' Overwrites keyboard.ini from its start with the whole Key array.
        FilePut(fnum, Key)
        FileClose(fnum)

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Clearing the screen bitmap first makes hectorDisplay_Paint skip drawing while the form
        ' closes.
        Hector.Screen = Nothing

        Save_Param()

        ' DirectSound objects exist only if the device was created. Sound is stopped before the
        ' secondary buffer, primary buffer and device are disposed, in that order.
        If Not IsNothing(_dev) Then
            __Son(False)
            ' Dispose of the device and buffers
            _secondaryBuffer.Dispose()
            _primaryBuffer.Dispose()
            _dev.Dispose()
        End If

        ' Quitting is set last, after settings are saved and sound is released.
        Quitting = True

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Hard_Reset()

    End Sub

    Private Sub Hard_Reset()

        Dim I As Integer
        ' SetStyle is a protected Control method, so it is invoked through reflection. It turns on
        ' user painting with double buffering and redraw on resize for the display control.
        hectorDisplay.GetType().GetMethod("SetStyle",
                                          Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(hectorDisplay,
                   New Object() {ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.DoubleBuffer, True})

        Dim toolTip1 As New System.Windows.Forms.ToolTip()

        toolTip1.SetToolTip(Num_Buff, "Nombre de buffer DirectSound :" & vbCrLf & "Si vous avez des plop plop sur le son lors de l'exécution, augmentez le nombre de buffers." & vbCrLf & "Hélas cela augmente la latence du son." & vbCrLf & "Valeur idéale : 1, les valeurs supérieurs feront un son moins bon" & vbCrLf & " chaque buffer fait 20ms")
        toolTip1.SetToolTip(CheckBoxFiltre, "Filtrage du son" & vbCrLf & "Si vous avez trop de souffle lors de l'exécution, notament lors de vidéo" & vbCrLf & "et audio de l'émulation HectorDuino, mettez en place le filtre.")

        Changement_Taille()
        ComboZ80.Text = "Z80 Hector"
        ComboTrace.Text = "Dump Mémoire"

        ' The main Z80 is initialised with True and the disc Z80 below with False; both are then
        ' reset with Z80Reset(0, 0).
        Proc.Init_Processeur(True)
        Proc.Z80Reset(0, 0)

        ' Clears the 64K of mem_H and mem_P0 and the first 16K of mem_P1 and mem_P2.
        For I = 0 To 65535
            mem_H(I) = 0
            mem_P0(I) = 0
            If I < 16384 Then
                mem_P1(I) = 0
                mem_P2(I) = 0
            End If
        Next

        Arduino.Reset()

        ActivRomPage = &H0
        ActivVideoPage = &H0
        Resolution = 1

        Proc_Disc2.Init_Processeur(False)
        Proc_Disc2.Z80Reset(0, 0)

        WD1793.Init_WD()

        ' T-states per interrupt: SpeedHR (100000) for the main machine and 80000 for the disc
        ' processor.
        TstatesPerInterrupt = SpeedHR
        TstatesPerInterruptDisc = 80000

        ' Settings must be read first, because they set Choix and the menu states that
        ' Mise_a_jour_controles and Init_Machine depend on.
        Lect_Param()
        Mise_a_jour_controles()

        Init_Machine()

        ' Checks the radio button matching Choix and clears the others. If Choix matches none of
        ' the six, the buttons are left unchanged.
        If Choix = MD Then
            RadioButtonMD.Checked = True
            RadioButtonMX80.Checked = False
            RadioButtonMX40.Checked = False
            RadioButtonHRX.Checked = False
            RadioButtonHRP.Checked = False
            RadioButtonArd.Checked = False
        ElseIf Choix = MX80 Then
            RadioButtonMD.Checked = False
            RadioButtonMX80.Checked = True
            RadioButtonMX40.Checked = False
            RadioButtonHRX.Checked = False
            RadioButtonHRP.Checked = False
            RadioButtonArd.Checked = False
        ElseIf Choix = MX40 Then
            RadioButtonMD.Checked = False
            RadioButtonMX80.Checked = False
            RadioButtonMX40.Checked = True
            RadioButtonHRX.Checked = False
            RadioButtonHRP.Checked = False
            RadioButtonArd.Checked = False
        ElseIf Choix = HRX Then
            RadioButtonMD.Checked = False
            RadioButtonMX80.Checked = False
            RadioButtonMX40.Checked = False
            RadioButtonHRX.Checked = True
            RadioButtonHRP.Checked = False
            RadioButtonArd.Checked = False
        ElseIf Choix = HRP Then
            RadioButtonMD.Checked = False
            RadioButtonMX80.Checked = False
            RadioButtonMX40.Checked = False
            RadioButtonHRX.Checked = False
            RadioButtonHRP.Checked = True
            RadioButtonArd.Checked = False
        ElseIf Choix = ARD Then
            RadioButtonMD.Checked = False
            RadioButtonMX80.Checked = False
            RadioButtonMX40.Checked = False
            RadioButtonHRX.Checked = False
            RadioButtonHRP.Checked = False
            RadioButtonArd.Checked = True
        End If

        Param_Filtre()

    End Sub

    Private Sub MainForm_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Had_Focus follows window activation; the Deactivate handler below clears it.
        Had_Focus = True
    End Sub

    Private Sub MainForm_Desactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Had_Focus = False
    End Sub

    Private Sub Mise_a_jour_controles()

        ' A width under 1100 means the debug side of the form is folded away, so the debug buttons
        ' are disabled and the trace controls hidden. The menu text then offers to unfold the
        ' page.
        If Me.Width < 1100 Then
            ButtonContinu.Enabled = False
            ButtonContinu.Text = "Debug"
            ButtonTrace.Enabled = False
            ButtonTrace.Text = "Trace ON"
            ButtonStep.Enabled = False
            InterBar.Visible = False
            CheckTrace.Visible = False
            Label14.Visible = False
            DéplierLaPageToolStripMenuItem.Text = "Déplier la page -->"
        Else
            DéplierLaPageToolStripMenuItem.Text = "Replier la page (et continuer) <--"
            ButtonTrace.Enabled = True
            ButtonStep.Enabled = True
            ButtonContinu.Enabled = True
            ' The trace bar, check box and label are visible only when both Debuggage and
            ' ModeTrace are true.
            If Debuggage Then
                ButtonContinu.Text = "Continuer"
                If ModeTrace Then
                    ButtonTrace.Text = "Trace OFF"
                    InterBar.Visible = True
                    CheckTrace.Visible = True
                    Label14.Visible = True
                Else
                    ButtonTrace.Text = "Trace ON"
                    InterBar.Visible = False
                    CheckTrace.Visible = False
                    Label14.Visible = False
                End If
            Else
                ButtonContinu.Text = "Debug"
                ButtonTrace.Text = "Trace ON"
                InterBar.Visible = False
                CheckTrace.Visible = False
                Label14.Visible = False
            End If
        End If

        ' Joy_Select 0 checks JOY0; any other value checks JOY1.
        If Joy_Select = 0 Then
            EmulationJOY0ToolStripMenuItem.Checked = True
            EmulationJOY1ToolStripMenuItem.Checked = False
        Else
            EmulationJOY0ToolStripMenuItem.Checked = False
            EmulationJOY1ToolStripMenuItem.Checked = True
        End If

        ' The two trace menu items mirror the Demande_Trace_FD and Demande_Trace_MEA flags.
        TraceDesCommandesUPD765ToolStripMenuItem.Checked = Demande_Trace_FD
        ToolStripMenuMEA.Checked = Demande_Trace_MEA

    End Sub

    Private Sub hectorDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles hectorDisplay.Paint

        ' Nothing is drawn until a screen bitmap exists, and nothing is drawn once FormClosing has
        ' cleared it.
        If Not Screen Is Nothing Then

            Dim g As Graphics = e.Graphics

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

            ' Stretches the bitmap over the whole control with nearest-neighbour sampling, so each
            ' emulated pixel stays a sharp block at any window size.
            e.Graphics.DrawImage(Screen, 0, 0, hectorDisplay.Width, hectorDisplay.Height)
        End If

    End Sub

    Public Function Symb(ByRef Adrr As Integer) As String

        If Adrr = 41453 Then
            Adrr = Adrr
        End If

        ' Returns the name at the first slot holding this address. Unused slots hold address 0 and
        ' a Nothing name, so If(…, "") turns a hit on such a slot into an empty string.
        Dim index As Integer = Array.IndexOf(ADR_SYMB, Adrr)
        If index <> -1 Then
            Return If(SYM_SYMB(index), "")
        Else
            Return ""
        End If

    End Function

    Public Function AdresSymbol(ByRef Symbol As String) As Integer

        ' Returns the address at the first slot with this exact name. An unknown symbol gives 0,
        ' which cannot be told apart from a symbol defined at address 0.
        Dim index As Integer = Array.IndexOf(SYM_SYMB, Symbol)
        If index <> -1 Then
            Return ADR_SYMB(index)
        Else
            Return 0
        End If

    End Function


End Class
