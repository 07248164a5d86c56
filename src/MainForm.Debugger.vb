' Debugger half of the main form. It stops and resumes the emulated machine, steps or traces
' either the Hector Z80 (Proc) or the second Z80 (Proc_Disc2), and lets the user edit registers,
' flags and memory through small modal dialogs. The text of ComboZ80 decides which processor each
' handler acts on, and most edits end with Affichage_Debug to redraw the panel. Debuggage and
' ModeTrace are form-wide flags set and cleared here; any handler that restarts the machine queues
' Lancer_Hector with BeginInvoke so the click handler returns first. Symbol files fill the
' parallel arrays SYM_SYMB and ADR_SYMB, while binaries, PASMO builds and whole-memory dumps are
' loaded or saved from the menus.
Imports System.Collections.Concurrent
Imports System.IO.Ports

Imports SharpDX.DirectSound
Imports SharpDX.Multimedia
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Same steps as ParseLine below, so for the same line it yields the same label and value.
    ''' </summary>
    Public Sub ParseLineold(asciiLine As String, ByRef label As String, ByRef value As Integer)
        Dim equIndex As Integer = asciiLine.IndexOf("EQU")
        If equIndex <= 0 Then
            ' If "EQU" not found, clear label and value
            label = ""
            value = 0
            Exit Sub
        End If

        ' Extracting the label part before "equ"
        Dim labelPart As String = asciiLine.Substring(0, equIndex)

        ' Removing whitespace and tab from the label part
        labelPart = labelPart.Replace(" ", "").Replace(vbTab, "")

        ' Assigning the cleaned label to the label variable
        label = labelPart

        ' Extracting the value part after "equ"
        Dim valuePart As String = asciiLine.Substring(equIndex + 3)

        ' Removing leading and trailing whitespace
        valuePart = valuePart.Trim()

        ' Removing the trailing character 'h'
        If valuePart.EndsWith("H", StringComparison.OrdinalIgnoreCase) Then
            valuePart = valuePart.Substring(0, valuePart.Length - 1)
        End If

        ' Parsing the hexadecimal string to an integer value
        value = Convert.ToInt32(valuePart, 16)
    End Sub
    ''' <summary>
    ''' Splits an assembler symbol line such as "START EQU 0C000H" into label "START" and value
    ''' &amp;HC000 = 49152. The first occurrence of the upper-case "EQU" splits the line; the search
    ''' is case-sensitive, so a line with only "equ" is treated as having no symbol. A line that
    ''' starts with EQU (index 0) is also rejected, because it would leave an empty label.
    ''' </summary>
    Public Sub ParseLine(asciiLine As String, ByRef label As String, ByRef value As Integer)
        Dim equIndex As Integer = asciiLine.IndexOf("EQU")
        ' Both outputs are reset on rejection, so a caller filling an array gets an entry with
        ' label "" and value 0 for every such line.
        If equIndex <= 0 Then
            ' If "EQU" not found, clear label and value
            label = ""
            value = 0
            Exit Sub
        End If

        ' Extracting the label part before "equ"
        Dim labelPart As String = asciiLine.Substring(0, equIndex)

        ' Removing whitespace and tab from the label part
        labelPart = labelPart.Replace(" ", "").Replace(vbTab, "")

        ' Assigning the cleaned label to the label variable
        label = labelPart

        ' Extracting the value part after "equ"
        Dim valuePart As String = asciiLine.Substring(equIndex + 3)

        ' Removing leading and trailing whitespace
        valuePart = valuePart.Trim()

        ' Removing the trailing character 'h'
        If valuePart.EndsWith("H", StringComparison.OrdinalIgnoreCase) Then
            ' Only one trailing H or h is dropped: "0FFFFH" becomes "0FFFF", which is 65535. A
            ' value that is not valid hexadecimal after this makes Convert.ToInt32 throw, and that
            ' exception reaches the caller.
            valuePart = valuePart.Substring(0, valuePart.Length - 1)
        End If

        ' Parsing the hexadecimal string to an integer value
        value = Convert.ToInt32(valuePart, 16)
    End Sub

    ''' <summary>
    ''' Replaces the whole symbol table with the file's contents, one entry per line at the same
    ''' index as the line. The ReDim bound is Nb_Maxi, so each array holds nbLines + 1 slots and the
    ''' last slot keeps its default. Lines without a symbol still take a slot, holding "" and 0. The
    ''' count shown afterwards is the loop counter, which equals the number of lines read, not the
    ''' number of valid symbols. A line that fails to parse throws out of the loop and leaves the
    ''' table only partly filled.
    ''' </summary>
    Private Sub Charge_Symbol(ByRef fFileName As String)
        Dim result As String()
        result = IO.File.ReadAllLines(fFileName)
        Dim nbLines = result.Length
        Nb_Maxi = nbLines
        ' Plain ReDim, without Preserve, so symbols from any earlier file are dropped.
        ReDim ADR_SYMB(Nb_Maxi), SYM_SYMB(Nb_Maxi)
        Dim i As Integer
        For i = 0 To nbLines - 1
            ParseLine(result(i), SYM_SYMB(i), ADR_SYMB(i))
        Next
        MsgBox("Nombre de symboles importés: " & i)

    End Sub

    ''' <summary>
    ''' Streaming variant of the loader. It fills the table from index 1 upward, because iaddr is
    ''' incremented before each store, and grows both arrays by 1000 slots whenever the index
    ''' reaches Nb_Maxi. Only lines that split into exactly two parts on "EQU 0" are kept, so a
    ''' value must start with a 0.
    ''' </summary>
    Private Sub Charge_Symbol0(ByRef fFileName As String)
        Dim y As String ' read line
        Dim x(10) As String ' array(string)
        Dim laddr, iaddr As Integer

        Using mystream As New StreamReader(fFileName)

            y = (mystream.ReadLine())
            iaddr = 0
            While Not y Is Nothing

                ReDim x(-1)

                ' Tabs are removed before splitting, but spaces are not, so the label keeps any
                ' space before EQU, for example "START ".
                y = y.Replace(vbTab, "")

                ' The split consumes the leading 0 of the value: "START EQU 0C000H" gives "START "
                ' and "C000H", and the latter becomes &HC000 after every H is removed.
                x = Split(y, "EQU 0")
                If x.Length = 2 Then
                    Dim lSym = x(0)
                    laddr = Convert.ToInt32(x(1).Replace("H", ""), 16)
                    iaddr += 1
                    If iaddr >= Nb_Maxi Then
                        Nb_Maxi += 1000
                        ReDim Preserve ADR_SYMB(Nb_Maxi), SYM_SYMB(Nb_Maxi)
                    End If
                    ADR_SYMB(iaddr) = laddr
                    SYM_SYMB(iaddr) = lSym
                End If
                y = (mystream.ReadLine())


            End While
            MsgBox("Nombre de symboles importés: " & iaddr)

        End Using

    End Sub



    ''' <summary>
    ''' Debuggage is read before it is cleared, because it decides whether the machine must be
    ''' restarted. ModeTrace is also cleared first, so Continuer sees no trace in progress and
    ''' queues Lancer_Hector whenever the debugger had been open.
    ''' </summary>
    Private Sub Reduire_et_Continuer()
        Dim OldDebug = Debuggage
        ModeTrace = False
        Debuggage = False
        Me.Width = Petite_Fenetre_W
        If OldDebug Then Continuer()

    End Sub

    ''' <summary>
    ''' Sort du debugger et relance l'émulation là où elle s'était arrêtée.
    ''' </summary>
    Public Sub Continuer()
        ' En trace, Run_Hector tourne encore : sans le debug, sa boucle continue d'elle-même.
        Dim En_Trace As Boolean = ModeTrace
        Debuggage = False
        ModeTrace = False
        Mise_a_jour_controles()
        ' Relancée au retour du clic : sous Mono, le bouton ou le menu cliqué garderait la souris
        ' pendant toute l'émulation.
        If Not En_Trace Then BeginInvoke(New MethodInvoker(AddressOf Lancer_Hector))
    End Sub

    'Fait tourner la machine. Si la fenêtre a été fermée pendant ce temps, le DoEvents de
    'Run_Hector a avalé (sous Mono) la demande de fin de l'application : on finit ici.
    Private Sub Lancer_Hector()
        Run_Hector()
        ' Run_Hector only returns when the machine stops. If the form was disposed meanwhile, End
        ' terminates the whole application here, because no further close request will come.
        If IsDisposed Then End
    End Sub

    'Lancement de la machine choisie
    Private Sub PictureBoxLancement_Click(sender As Object, e As EventArgs) Handles PictureBoxLancement.Click
        ' Sous Mono, la souris resterait capturée par l'image pendant toute l'émulation.
        PictureBoxLancement.Capture = False
        PictureBoxLancement.Visible = False
        Lancer_Hector()
    End Sub

    Private Sub ComboTrace_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTrace.SelectedIndexChanged
        ' Changing the trace view reuses the processor-change handler, which resets the view's
        ' buttons and font and redraws; nothing happens while the debugger is closed.
        If Debuggage Then ComboZ80_SelectedIndexChanged(sender, e)
    End Sub

    'Entrée dans le debugger, ou reprise de l'émulation
    Private Sub ButtonContinu_Click(sender As Object, e As EventArgs) Handles ButtonContinu.Click, StartDebugToolStripMenuItem.Click, ContinuerToolStripMenuItem.Click
        ' One button toggles both ways: it leaves the debugger and resumes, or enters it and
        ' widens the window to show the panel.
        If Debuggage Then
            Continuer()
        Else
            Debuggage = True
            Changement_Taille()
            Mise_a_jour_controles()
        End If
    End Sub

    'Exécute une seule instruction du Z80 affiché
    Private Sub ButtonStep_Click(sender As Object, e As EventArgs) Handles ButtonStep.Click
        If ComboZ80.Text = "Z80 Hector" Then
            ' Each processor has its own T-state counter, passed to execute_OneShot along with the
            ' processor being stepped.
            Proc.execute_OneShot(local_tstates)
        Else
            Proc_Disc2.execute_OneShot(local_tstatesDisc)
        End If
        Affichage_Debug(True)
    End Sub

    'Trace : l'émulation continue en mettant à jour l'affichage du debugger
    Private Sub ButtonTrace_Click(sender As Object, e As EventArgs) Handles ButtonTrace.Click
        ' Turning trace on queues a run after the click returns. Turning it off only updates the
        ' controls here.
        ModeTrace = Not ModeTrace
        Mise_a_jour_controles()
        If ModeTrace Then BeginInvoke(New MethodInvoker(AddressOf Lancer_Hector))
    End Sub

    'Point d'arrêt sur une adresse (hexa) ou un symbole
    Private Sub ButtonBreakpoint_Click(sender As Object, e As EventArgs) Handles ButtonBreakpoint.Click, SetBreakpointToolStripMenuItem.Click
        ' InputBox returns "" on both Cancel and empty input, and the next line treats both as no
        ' change. Each processor has a single breakpoint address, and a new one replaces the old
        ' one.
        Dim Adresse As String = InputBox("Point d'arrêt pour le " & ComboZ80.Text & " :" & vbCr & vbCr & "Adresse en Hexadécimal ou symbole, svp.", "Point d'arrêt...", "")
        If Adresse = "" Then Exit Sub
        If ComboZ80.Text = "Z80 Hector" Then
            Adr_Break_Hector = Cherche_Symbole(Adresse)
        Else
            Adr_Break_Disc2 = Cherche_Symbole(Adresse)
        End If
    End Sub

    'Le désassemblage part du PC : la nouvelle adresse devient le PC du Z80 affiché
    Private Sub ButtonDessass_Click(sender As Object, e As EventArgs) Handles ButtonDessass.Click, NouvelleAdresseDessassemblageToolStripMenuItem.Click
        Dim Adresse As String = InputBox("Adresse de désassemblage pour le " & ComboZ80.Text & " :" & vbCr & vbCr & "Adresse en Hexadécimal ou symbole, svp.", "Désassemblage...", "")
        If Adresse = "" Then Exit Sub
        ' Le PC sert de curseur au désassemblage : il est remis après l'affichage
        Dim cpu As Z80 = If(ComboZ80.Text = "Z80 Hector", Proc, Proc_Disc2)
        Dim PC_Garde As Integer = cpu.regPC
        cpu.regPC = Cherche_Symbole(Adresse)
        Affichage_Debug(False)
        ' Restoring the saved PC makes the disassembly a display-only action; without it, the next
        ' step or continue would start at the typed address.
        cpu.regPC = PC_Garde
    End Sub

    Private Sub DéplierLaPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DéplierLaPageToolStripMenuItem.Click
        ' The width doubles as the state flag: below 1100 pixels the window counts as reduced and
        ' is expanded into the debugger, otherwise it is reduced and the machine resumes.
        If Me.Width < 1100 Then
            Debuggage = True
            Changement_Taille()
            Mise_a_jour_controles()
        Else
            Reduire_et_Continuer()
        End If
    End Sub

    Private Sub DebugAvancéToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugAvancéToolStripMenuItem.Click
        ' The debugger state is saved before the dialog because AdvDebug can change Debuggage.
        ' Only a change from open to closed restarts the machine.
        Dim Arrete As Boolean = Debuggage
        Dim FormAdvDebug As New AdvDebug
        FormAdvDebug.ShowDialog()
        If Debuggage Then Changement_Taille()
        Mise_a_jour_controles()
        ' Debug levé alors que la machine était arrêtée : elle repart
        If Arrete And Not Debuggage Then BeginInvoke(New MethodInvoker(AddressOf Lancer_Hector))
    End Sub

    Private Sub Bp_Chrg_Symbl_Click(sender As Object, e As EventArgs) Handles Bp_Chrg_Symbl.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Symboles PASMO (*.sym, *.txt)|*.sym;*.txt|Tous (*.*)|*.*"
        ofd.Title = "Choisir le fichier de symboles"
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Loading replaces the whole table, after which the panel is redrawn so the new names
        ' appear.
        Charge_Symbol(ofd.FileName)
        Affichage_Debug(True)
    End Sub

    'Charge un binaire à une adresse, fixe PC (et SP) et un éventuel point d'arrêt
    Private Sub ChargementBinaireToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChargementBinaireToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Fichier binaire (*.BIN)|*.BIN|Tous (*.*)|*.*"
        ofd.Title = "Choisir le fichier binaire à charger"
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Adresses As New Adr_Lancement
        ' Both dialogs must be confirmed before any byte is written, so cancelling either one
        ' leaves memory and registers untouched.
        If Adresses.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Adr As Integer = Conv_Strg_To_Int(Adresses.TextAdr_Chgmt.Text)
        For Each Octet As Byte In IO.File.ReadAllBytes(ofd.FileName)
            ' The address is masked to 16 bits, so a file that runs past FFFF wraps to 0000. For
            ' example, four bytes loaded at FFFE go to FFFE, FFFF, 0000 and 0001. Writes go
            ' through MemW rather than straight into the arrays.
            MemW(Adr And &HFFFF, Octet)
            Adr += 1
        Next
        ' Only the Hector processor receives the new PC and SP, and SP changes only when its box
        ' is ticked.
        Proc.regPC = Conv_Strg_To_Int(Adresses.TextAdr_PC.Text)
        If Adresses.CheckSP.Checked Then Proc.regSP = Conv_Strg_To_Int(Adresses.TextAdr_SP.Text)
        ' The breakpoint field is optional; an empty field keeps the current Hector breakpoint.
        If Adresses.TextAdr_B.Text <> "" Then Adr_Break_Hector = Cherche_Symbole(Adresses.TextAdr_B.Text)
        If Debuggage Then Affichage_Debug(True)
    End Sub

    'Assemble une source avec PASMO puis charge ses symboles
    Private Sub CompilationZ80ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompilationZ80ToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Source Z80 (*.asm)|*.asm|Tous (*.*)|*.*"
        ofd.Title = "Choisir la source à compiler avec PASMO"
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' ChangeExtension with Nothing strips the extension, so "prog.asm" yields the base "prog",
        ' and the outputs become "prog.bin" and "prog.sym" beside the source.
        Dim Base As String = IO.Path.ChangeExtension(ofd.FileName, Nothing)
        Dim Pasmo As New Process
        Pasmo.StartInfo.FileName = "pasmo"
        ' Each path is wrapped in double quotes so that folders containing spaces reach PASMO as
        ' single arguments.
        Pasmo.StartInfo.Arguments = "--bin """ & ofd.FileName & """ """ & Base & ".bin"" """ & Base & ".sym"""
        Pasmo.StartInfo.UseShellExecute = False
        Pasmo.StartInfo.RedirectStandardError = True
        ' The executable is looked up by name without shell execution, so "pasmo" must be
        ' reachable through PATH; if it cannot be started, Start throws.
        Pasmo.Start()
        ' Standard error is read to the end before WaitForExit so a full pipe cannot block the
        ' child while the form waits for it.
        Dim Erreurs As String = Pasmo.StandardError.ReadToEnd()
        Pasmo.WaitForExit()
        ' A non-zero exit code shows PASMO's error text and skips the symbol load, so the table
        ' from before the build stays in place.
        If Pasmo.ExitCode <> 0 Then
            MsgBox(Erreurs, MsgBoxStyle.Critical, "PASMO")
            Exit Sub
        End If
        MsgBox("Binaire : " & Base & ".bin", , "PASMO")
        ' The binary is not loaded into memory here; only the symbols are, and the binary goes
        ' through the binary-loading menu.
        Charge_Symbol(Base & ".sym")
        If Debuggage Then Affichage_Debug(True)
    End Sub

    Private Sub HelpPASMOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpPASMOToolStripMenuItem.Click
        MsgBox("Compilation Z80 : pasmo --bin source.asm source.bin source.sym" & vbCrLf & vbCrLf &
               "Le binaire se charge par Chargement binaire, et les symboles (LABEL EQU 0C000H) sont chargés dans le debugger." & vbCrLf &
               "PASMO doit être installé et accessible (PATH).", , "Help PASMO")
    End Sub

    'Dump machine : mémoire programme, vidéo et pages ROM 1 et 2
    Private Sub ToolStripMenuSauveDump_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSauveDump.Click
        Dim sfd As New SaveFileDialog
        sfd.Filter = "Dump machine (*.DMP)|*.DMP"
        sfd.Title = "Choisir un nom de fichier pour le dump machine"
        If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The dump is the four arrays concatenated in a fixed order, P0, then H, then P1, then P2,
        ' with no header. The restore below depends on this order and on the arrays keeping the
        ' same lengths.
        IO.File.WriteAllBytes(sfd.FileName, mem_P0.Concat(mem_H).Concat(mem_P1).Concat(mem_P2).ToArray())
    End Sub

    Private Sub RestitutionDumpMémoireToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestitutionDumpMémoireToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Dump machine (*.DMP)|*.DMP"
        ofd.Title = "Choisir le dump machine à restituer"
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Dump_Lu As Byte() = IO.File.ReadAllBytes(ofd.FileName)
        ' Each block is copied at the offset equal to the total length of the blocks before it. A
        ' file shorter than the four arrays makes Array.Copy throw partway through, after the
        ' earlier blocks have already been overwritten.
        Array.Copy(Dump_Lu, 0, mem_P0, 0, mem_P0.Length)
        Array.Copy(Dump_Lu, mem_P0.Length, mem_H, 0, mem_H.Length)
        Array.Copy(Dump_Lu, mem_P0.Length + mem_H.Length, mem_P1, 0, mem_P1.Length)
        Array.Copy(Dump_Lu, mem_P0.Length + mem_H.Length + mem_P1.Length, mem_P2, 0, mem_P2.Length)
        If Debuggage Then Affichage_Debug(True)
    End Sub

    Private Sub ToolStripMenuResetHec_Click(sender As Object, e As EventArgs) Handles ToolStripMenuResetHec.Click
        ' The processor is reset with its own T-state counter and interrupt period before the
        ' machine state is reset.
        Proc.Z80Reset(local_tstates, TstatesPerInterrupt)
        Reset_Hector()
        If Debuggage Then Affichage_Debug(True)
    End Sub

    Private Sub ToolStripMenuResetD2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuResetD2.Click
        ' Unlike the Hector reset, no redraw follows here.
        Reset_Disc2()
    End Sub

    Private Sub TraceDesCommandesUPD765ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TraceDesCommandesUPD765ToolStripMenuItem.Click
        ' Each of these menus flips a request flag and lets Mise_a_jour_controles reflect the new
        ' state.
        Demande_Trace_FD = Not Demande_Trace_FD
        Mise_a_jour_controles()
    End Sub

    Private Sub ToolStripMenuMEA_Click(sender As Object, e As EventArgs) Handles ToolStripMenuMEA.Click
        Demande_Trace_MEA = Not Demande_Trace_MEA
        Mise_a_jour_controles()
    End Sub

    Private Sub QuitterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitterToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub ButtonReduit_Click(sender As Object, e As EventArgs) Handles ButtonReduit.Click
        Reduire_et_Continuer()
    End Sub

    Private Sub ButtonDump_Click(sender As Object, e As EventArgs) Handles ButtonDump.Click
        Dim adrDUMP As String
        adrDUMP = InputBox("Adresse de DUMP pour le " & ComboZ80.Text & " :" & vbCr & vbCr & "Saisie en Hexadécimal, svp." & vbCrLf & " (Mémoire dans la page courante)", "Adresse DUMP...", "0000")
        ' The input is prefixed with "0000", so Cancel or an empty answer still gives the string
        ' "0000", and a short entry such as "C0" becomes "0000C0".
        adrDUMP = UCase("0000" & adrDUMP)
        AdresseBaseDump = Conv_Strg_To_Int(adrDUMP)

        ' Dump rebuilds Strg_Dump from AdresseBaseDump before the panel is redrawn.
        Dump()
        Affichage_Debug(False)

    End Sub


    Private Sub ButtonModifMem_Click(sender As Object, e As EventArgs) Handles ButtonModifMem.Click
        ' AdresseBaseDump is passed ByRef, so Modif_Mem's rounding of the address writes back into
        ' the dump base.
        Modif_Mem(AdresseBaseDump)
    End Sub

    Private Sub TraceK7_MouseDown(sender As Object, e As MouseEventArgs) Handles TraceK7.MouseDown

        ' The 12-character prefix test accepts both "Dump Mémoire" and "Dump Mémoire Vidéo".
        If Not Debuggage Or Not Strings.Left(ComboTrace.Text, 12) = "Dump Mémoire" Then Exit Sub
        Dim seg As Integer
        Dim xc, yc, Adr As Integer

        ' A character cell is taken as 5.8 pixels wide and 11.8 pixels high. Assigning the Double
        ' quotient to an Integer rounds it to the nearest whole number.
        xc = e.X / 5.8
        yc = e.Y / 11.8

        ' Columns 0 to 4 hold the "XXXX-" address, and each byte then takes three columns, " HH".
        ' Only clicks in columns 6 to 30 are kept, which excludes the address and the ASCII part.
        If xc <= 5 Or xc >= 31 Then Exit Sub
        seg = (xc - 4) / 3
        If seg > 8 Then seg = 8

        ' Worked example: e.X = 58 gives xc = 10 and seg = 2; e.Y = 24 gives yc = 2. The address
        ' is therefore base + 8 + 1, the second byte of the second row. Rows are counted from yc =
        ' 1.
        Adr = AdresseBaseDump + (yc - 1) * 8 + (seg - 1)
        Modif_Mem(Adr)

    End Sub

    Private Sub TraceK7_MouseMove(sender As Object, e As MouseEventArgs) Handles TraceK7.MouseMove
        ' The cross cursor uses an exact match on "Dump Mémoire", unlike the prefix test in
        ' MouseDown.
        If ComboTrace.Text <> "Dump Mémoire" Then TraceK7.Cursor = System.Windows.Forms.Cursors.Arrow : Exit Sub
        Dim xc As Integer
        xc = e.X / 5.8
        If xc <= 5 Or xc >= 31 Then TraceK7.Cursor = System.Windows.Forms.Cursors.Arrow : Exit Sub
        TraceK7.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub

    ''' <summary>
    ''' Produces 32 rows of 8 bytes, 256 bytes in all, starting at AdresseBaseDump. Each row reads
    ''' as "XXXX- HH HH ... &lt;-&gt; text". The dump stops at FFFF instead of wrapping.
    ''' </summary>
    Private Sub Dump()
        Dim yp, i As Integer
        Dim Strg_Ensemble, StrgHexa As String
        Dim MemByte As Integer
        Dim AdrD As Integer
        Dim ModeHector As Boolean
        Dim DumpVideo As Boolean
        Strg_Dump = ""

        ModeHector = (ComboZ80.Text = "Z80 Hector")
        DumpVideo = (ComboTrace.Text = "Dump Mémoire Vidéo")
        For yp = 0 To 31
            StrgHexa = ""
            Strg_Ensemble = ""
            AdrD = yp * 8 + AdresseBaseDump
            ' A row whose first address is past FFFF is not started. With a base of FFF8, one row
            ' is printed and the loop ends.
            If AdrD > 65535 Then Exit For

            Strg_Dump += Caractere_hex4(AdrD) & "-"
            For i = 0 To 7
                AdrD = yp * 8 + i + AdresseBaseDump
                ' La dernière ligne s'arrête à FFFF quand l'adresse de départ n'est pas multiple de 8.
                If AdrD > 65535 Then Exit For

                If ModeHector Then
                    ' On Hector, addresses below &HC000 and every address outside the video view
                    ' come from mem_P0. Only the video view reads C000 and above from mem_H.
                    If AdrD < 49152 Or ((AdrD >= 49152) And (Not DumpVideo)) Then
                        MemByte = mem_P0(AdrD)
                    Else
                        MemByte = mem_H(AdrD)
                    End If
                Else

                    ' The other processor's memory is read through Disc2.MemR rather than from an
                    ' array.
                    MemByte = Disc2.MemR(AdrD)

                End If


                StrgHexa += " " & Caractere_hex(MemByte)
                ' Only codes 33 to 122 are shown as characters. The space, control codes and
                ' anything above "z" become ".", which keeps the text column aligned.
                If MemByte > 32 And MemByte < 123 Then
                    Strg_Ensemble += Convert.ToChar(MemByte)
                Else
                    Strg_Ensemble += "."
                End If

            Next
            Strg_Dump += StrgHexa & " <-> " & Strg_Ensemble & vbCrLf
        Next
    End Sub

    ''' <summary>
    ''' The value is read from the same memory the dump shows, using the same video-page rule. The
    ''' dialog receives the current ROM and video pages as defaults.
    ''' </summary>
    Private Sub Modif_Mem(ByRef Adr_Modif As Integer)


        Dim FormModifMem As New Modif_Mem
        Dim MemByte As Integer
        Dim Oldpage As Integer
        Dim DumpVideo As Boolean
        DumpVideo = (ComboTrace.Text = "Dump Mémoire Vidéo")

        ' Index 0 of ComboZ80 is the Hector processor. For the other processor, the page selectors
        ' are hidden because they do not apply.
        If ComboZ80.SelectedIndex = 0 Then
            If Adr_Modif < 49152 Or ((Adr_Modif >= 49152) And (Not DumpVideo)) Then
                MemByte = mem_P0(Adr_Modif)
            Else
                MemByte = mem_H(Adr_Modif)
            End If

        Else
            MemByte = Disc2.MemR(Adr_Modif)
            FormModifMem.ComboBoxROM.Visible = False
            FormModifMem.ComboBoxRAM.Visible = False
        End If

        FormModifMem.TextBoxAdress.Text = Caractere_hex4(Adr_Modif)
        FormModifMem.ComboBoxROM.SelectedIndex = ActivRomPage
        FormModifMem.ComboBoxRAM.SelectedIndex = ActivVideoPage
        FormModifMem.TextBoxValueH.Text = Caractere_hex(MemByte)
        FormModifMem.TextBoxValueD.Text = MemByte
        FormModifMem.LabelNom.Text = ComboZ80.Text

        FormModifMem.ShowDialog()
        If FormModifMem.Validation_Status Then
            ' The dialog's pages are active only for the single write, so that MemW goes to the
            ' chosen page. The previous pages are restored right after.
            Oldpage = ActivRomPage
            Dim Oldpage_ram As Integer
            Oldpage_ram = ActivVideoPage

            ActivRomPage = FormModifMem.ComboBoxROM.SelectedIndex
            ActivVideoPage = FormModifMem.ComboBoxRAM.SelectedIndex
            Adr_Modif = Conv_Strg_To_Int(FormModifMem.TextBoxAdress.ToString)
            ' CByte throws on values outside 0 to 255, so an out-of-range entry aborts before any
            ' write.
            MemByte = CByte(CInt(FormModifMem.TextBoxValueD.Text))

            If ComboZ80.SelectedIndex = 0 Then
                MemW(Adr_Modif, CByte(MemByte))
            Else
                Disc2.MemW(Adr_Modif, MemByte)
            End If

            ActivRomPage = Oldpage
            ActivVideoPage = Oldpage_ram

            ' Masking with 65520 (&HFFF0) rounds down to a multiple of 16, for example &HC123 to
            ' &HC120. Because the parameter is ByRef, the caller's variable receives this value.
            Adr_Modif = Adr_Modif And 65520
            Affichage_Debug(False)

            ' The screen is repainted only when video page 1 was chosen and the address is at C000
            ' or above.
            If FormModifMem.ComboBoxRAM.SelectedIndex = 1 And Adr_Modif >= 49152 Then

                If Ancienne_Version_Affichage Then
                    ScreenPaint()
                Else
                    ScreenPaintOld()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Each register handler follows the same pattern: the dialog opens with the displayed text,
    ''' and only OK writes the converted value to the selected processor and redraws.
    ''' </summary>
    Private Sub TextPC_Click(sender As Object, e As EventArgs) Handles TextPC.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "PC"
        FormModifReg.LabelValueReg.Text = TextPC.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regPC = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regPC = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If

    End Sub

    Private Sub TextAF_Click(sender As Object, e As EventArgs) Handles TextAF.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "A"
        FormModifReg.LabelValueReg.Text = TextAF.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                ' Only the A register is written; the flags half is edited through the flag
                ' checkboxes.
                Proc.regA = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regA = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextAFp_Click(sender As Object, e As EventArgs) Handles TextAFp.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "AF'"
        FormModifReg.LabelValueReg.Text = TextAFp.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regAF_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regAF_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextBC_Click(sender As Object, e As EventArgs) Handles TextBC.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "BC"
        FormModifReg.LabelValueReg.Text = TextBC.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                ' The pair is split into bytes: &H1234 gives C = &H34 and B = (&H1200) / 256 =
                ' &H12. The mask makes the division exact.
                Proc.regC = Conv_Strg_To_Int(FormModifReg.TextValReg.Text) And 255
                Proc.regB = (Conv_Strg_To_Int(FormModifReg.TextValReg.Text) And 65280) / 256
            Else
                Proc_Disc2.regC = Conv_Strg_To_Int(FormModifReg.TextValReg.Text) And 255
                Proc_Disc2.regB = (Conv_Strg_To_Int(FormModifReg.TextValReg.Text) And 65280) / 256
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextDE_Click(sender As Object, e As EventArgs) Handles TextDE.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "DE"
        FormModifReg.LabelValueReg.Text = TextDE.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regDE = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regDE = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextBCp_Click(sender As Object, e As EventArgs) Handles TextBCp.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "BC'"
        FormModifReg.LabelValueReg.Text = TextBCp.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regBC_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regBC_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If
            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextHL_Click(sender As Object, e As EventArgs) Handles TextHL.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "HL"
        FormModifReg.LabelValueReg.Text = TextHL.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regHL = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regHL = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextHLp_Click(sender As Object, e As EventArgs) Handles TextHLp.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "HL'"
        FormModifReg.LabelValueReg.Text = TextHLp.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regHL_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regHL_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub


    Private Sub TextDEp_Click(sender As Object, e As EventArgs) Handles TextDEp.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "DE'"
        FormModifReg.LabelValueReg.Text = TextDEp.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regDE_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regDE_ = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If
            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextIX_Click(sender As Object, e As EventArgs) Handles TextIX.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "IX"
        FormModifReg.LabelValueReg.Text = TextIX.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regIX = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regIX = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextIY_Click(sender As Object, e As EventArgs) Handles TextIY.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "IY"
        FormModifReg.LabelValueReg.Text = TextIY.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regIY = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regIY = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    Private Sub TextSP_Click(sender As Object, e As EventArgs) Handles TextSP.Click
        Dim FormModifReg As New Modif_Reg


        FormModifReg.LabelNomReg.Text = "SP"
        FormModifReg.LabelValueReg.Text = TextSP.Text
        FormModifReg.TextValReg.Text = FormModifReg.LabelValueReg.Text
        FormModifReg.LabelNom.Text = ComboZ80.Text

        If FormModifReg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.regSP = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            Else
                Proc_Disc2.regSP = Conv_Strg_To_Int(FormModifReg.TextValReg.Text)
            End If

            Affichage_Debug(True)
        End If
    End Sub

    ''' <summary>
    ''' WinForms toggles Checked before raising Click, so S_bit describes the state the user just
    ''' asked for. On OK, the flag is inverted rather than set from Checked, which assumes the box
    ''' matched the flag before the click. The redraw runs in both cases.
    ''' </summary>
    Private Sub CheckC_Click(sender As Object, e As EventArgs) Handles CheckC.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "CARRY"
        If CheckC.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fC = Not Proc.fC
            Else
                Proc_Disc2.fC = Not Proc_Disc2.fC
            End If

        End If
        Affichage_Debug(True)
    End Sub

    Private Sub CheckH_Click(sender As Object, e As EventArgs) Handles CheckH.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "HALF-CARRY"
        If CheckH.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fH = Not Proc.fH
            Else
                Proc_Disc2.fH = Not Proc_Disc2.fH
            End If

        End If
        Affichage_Debug(True)
    End Sub

    Private Sub CheckZ_Click(sender As Object, e As EventArgs) Handles CheckZ.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "ZERO"
        If CheckZ.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fZ = Not Proc.fZ
            Else
                Proc_Disc2.fZ = Not Proc_Disc2.fZ
            End If

        End If
        Affichage_Debug(True)
    End Sub

    Private Sub CheckS_Click(sender As Object, e As EventArgs) Handles CheckS.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "Signe"
        If CheckS.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fS = Not Proc.fS
            Else
                Proc_Disc2.fS = Not Proc_Disc2.fS
            End If

        End If
        Affichage_Debug(True)
    End Sub


    Private Sub CheckP_Click(sender As Object, e As EventArgs) Handles CheckP.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "PARITY / OVERFLOW"
        If CheckP.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fPV = Not Proc.fPV
            Else
                Proc_Disc2.fPV = Not Proc_Disc2.fPV
            End If

        End If
        Affichage_Debug(True)
    End Sub

    Private Sub CheckN_Click(sender As Object, e As EventArgs) Handles CheckN.Click
        Dim S_bit, Nom_bit As String
        Nom_bit = "NEGATIVE"
        If CheckN.Checked Then
            S_bit = "True"
        Else
            S_bit = "False"
        End If
        If MsgBox("Garder le changement du bit " & Nom_bit & " en " & S_bit & " ? ", vbOKCancel, " Changer le bit " & Nom_bit & "  ?") = vbOK Then

            If ComboZ80.Text = "Z80 Hector" Then
                Proc.fN = Not Proc.fN
            Else
                Proc_Disc2.fN = Not Proc_Disc2.fN
            End If
        End If
        Affichage_Debug(True)
    End Sub

    Private Sub ComboZ80_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboZ80.SelectedIndexChanged
        TraceK7.Text = ""

        If Not ComboTrace.Text = "Table d'animation" Then
            ButtonDump.Visible = True
            ' Dump navigation is shown for memory views and hidden for the animation table. The
            ' memory-edit button stays visible in both.
            ButtonM100.Visible = True
            ButtonP100.Visible = True
            ButtonModifMem.Visible = True
            Dim f = TraceK7.Font
            ' The font is rebuilt because Font objects cannot be changed in place. Dump views use
            ' 7.5 point so that a full row fits.
            TraceK7.Font = New Font(f.FontFamily, 7.5, f.Style)
        Else
            ButtonDump.Visible = False
            ButtonM100.Visible = False
            ButtonP100.Visible = False
            ButtonModifMem.Visible = True
            Dim f = TraceK7.Font
            TraceK7.Font = New Font(f.FontFamily, 9, f.Style)

        End If

        Affichage_Debug(True)
    End Sub


    Private Sub RadioButtonHRX_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonHRX.CheckedChanged
        ' CheckedChanged fires both for the button being cleared and for the one being set, so
        ' Choix changes only on the set.
        If RadioButtonHRX.Checked Then Choix = HRX
    End Sub

    Private Sub RadioButtonHRP_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonHRP.CheckedChanged
        If RadioButtonHRP.Checked Then Choix = HRP
    End Sub

    Private Sub RadioButtonMX40_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonMX40.CheckedChanged
        If RadioButtonMX40.Checked Then Choix = MX40
    End Sub

    Private Sub RadioButtonMX80_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonMX80.CheckedChanged
        If RadioButtonMX80.Checked Then Choix = MX80
    End Sub

    Private Sub RadioButtonMD_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonMD.CheckedChanged
        Choix = MD
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Dim fbd As New FolderBrowserDialog

        ' Sound is paused while the modal dialog is open and resumed afterwards. The same bracket
        ' surrounds the other tool dialogs below.
        __Son(False)

        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Arduino.Directory = fbd.SelectedPath

        End If
        ' The status bar shows the directory whether or not a new one was chosen.
        ToolStripStatus_A.Text = "SD :" & Arduino.Directory
        ToolStripStatus_B.Text = ""

        __Son(True)
    End Sub

    Private Sub RadioButtonArd_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonArd.CheckedChanged
        If RadioButtonArd.Checked Then Choix = ARD
    End Sub

    Private Sub InfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoToolStripMenuItem.Click
        Dim FormInfo As New AboutBox
        FormInfo.Show()
    End Sub

    Private Sub ConvertisseurAudioVidéoMenu_Click(sender As Object, e As EventArgs) Handles ConvertisseurAudioVidéoMenu.Click
        Dim FormConverti As New Convertisseur
        __Son(False)
        FormConverti.ShowDialog()
        __Son(True)
    End Sub

    Private Sub UtilitaireHMD312ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UtilitaireHMD312ToolStripMenuItem.Click
        Dim FormCreaD As New hmd_Main
        __Son(False)
        FormCreaD.ShowDialog()
        __Son(True)
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Dim FormRemote As New Transfert
        __Son(False)
        FormRemote.ShowDialog()
        __Son(True)
    End Sub

    Private Sub ParamétrageFiltreSonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParamétrageFiltreSonToolStripMenuItem.Click

        Dim FormFiltre = New Filtre
        ' Show is not modal, so the sum below uses the coefficients as they are when the window
        ' opens. The loop is inclusive, adding Filtre_Prof + 1 values of h.
        FormFiltre.Show(Me)
        Filtre_KhMoyen = 0

        For i As Integer = 0 To Filtre_Prof

            Filtre_KhMoyen += h(i)

        Next i

    End Sub

    Private Sub __Son(Start As Boolean)

        ' Comparison is left-associative, so the test is (Old_Status_Play = Start) = True. The
        ' call returns at once when the requested state is already current.
        If Old_Status_Play = Start = True Then
            Exit Sub
        End If
        If Not IsNothing(_dev) Then


            If Start Then
                _secondaryBuffer.Play(0, PlayFlags.Looping)
            Else
                _secondaryBuffer.Stop()
            End If

        End If
        ' The state is recorded even when no sound device exists, so later calls still skip
        ' repeated requests.
        Old_Status_Play = Start

    End Sub
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        ' Every device's trace log and the dump variable counter are emptied before the shared
        ' text box is cleared.
        Arduino.Strg_ARD = ""
        WD1793.Strg_FdC1793 = ""
        uPD765.Strg_FdC765 = ""
        MEA8000.Strg_MEA = ""
        uPD765.Strg_SN = ""
        Nb_Variable_Dump = 0

        TraceK7.Text = ""

    End Sub
    Private Sub CheckAU8_Click(sender As Object, e As EventArgs) Handles CheckAU8.Click
        ' Each CheckAU box flips one entry of m_AU at the index in its name, from 0 to 14. No
        ' redraw follows.
        m_AU(8) = Not m_AU(8)
    End Sub

    Private Sub CheckAU0_Click(sender As Object, e As EventArgs) Handles CheckAU0.Click
        m_AU(0) = Not m_AU(0)
    End Sub

    Private Sub CheckAU1_Click(sender As Object, e As EventArgs) Handles CheckAU1.Click
        m_AU(1) = Not m_AU(1)
    End Sub

    Private Sub CheckAU9_Click(sender As Object, e As EventArgs) Handles CheckAU9.Click
        m_AU(9) = Not m_AU(9)
    End Sub

    Private Sub CheckAU2_Click(sender As Object, e As EventArgs) Handles CheckAU2.Click
        m_AU(2) = Not m_AU(2)
    End Sub

    Private Sub CheckAU10_Click(sender As Object, e As EventArgs) Handles CheckAU10.Click
        m_AU(10) = Not m_AU(10)
    End Sub

    Private Sub CheckAU3_Click(sender As Object, e As EventArgs) Handles CheckAU3.Click
        m_AU(3) = Not m_AU(3)
    End Sub

    Private Sub CheckAU11_Click(sender As Object, e As EventArgs) Handles CheckAU11.Click
        m_AU(11) = Not m_AU(11)
    End Sub

    Private Sub CheckAU4_Click(sender As Object, e As EventArgs) Handles CheckAU4.Click
        m_AU(4) = Not m_AU(4)
    End Sub

    Private Sub CheckAU12_Click(sender As Object, e As EventArgs) Handles CheckAU12.Click
        m_AU(12) = Not m_AU(12)
    End Sub

    Private Sub CheckAU5_Click(sender As Object, e As EventArgs) Handles CheckAU5.Click
        m_AU(5) = Not m_AU(5)
    End Sub

    Private Sub CheckAU13_Click(sender As Object, e As EventArgs) Handles CheckAU13.Click
        m_AU(13) = Not m_AU(13)
    End Sub

    Private Sub CheckAU6_Click(sender As Object, e As EventArgs) Handles CheckAU6.Click
        m_AU(6) = Not m_AU(6)
    End Sub

    Private Sub CheckAU14_Click(sender As Object, e As EventArgs) Handles CheckAU14.Click
        m_AU(14) = Not m_AU(14)
    End Sub

    Private Sub CheckAU7_Click(sender As Object, e As EventArgs) Handles CheckAU7.Click
        m_AU(7) = Not m_AU(7)
    End Sub

End Class
