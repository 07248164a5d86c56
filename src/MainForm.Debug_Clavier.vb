' Refreshes the emulator's debugger panel and turns PC key presses into the emulated keyboard
' matrix. Affichage_Debug picks one of two Z80 cores from the combo box and can copy its
' registers, flags and T-state counters to labels. It then disassembles around PC, marks the
' current instruction, shows the disc interface state and adds the chosen trace.
' Creation_Data_Dump builds Strg_Dump from watched variables in the main CPU's memory. ClavierON00
' clears bits in one of eight keyboard row bytes for a pressed key, and ClavierOFF00 sets every
' row back to FF on any key release.
Imports System.Data.SqlTypes
Imports System.Globalization
Imports System.IO.Ports

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Processeur Z80

    Private Old_tstate_for_debug As Long

    ''' <summary>
    ''' When Update_Register is False the labels are left alone and only the listing, disc and trace
    ''' parts run. Old_tstate_for_debug serves both cores, so the elapsed count is always measured
    ''' from the last refresh, whichever core that was.
    ''' </summary>
    Public Sub Affichage_Debug(ByVal Update_Register As Boolean)
        Dim text As String
        Dim char1 As Char, char2 As Char
        Dim adr As Integer
        Dim Byte1 As Integer
        Dim Index_Char_1 As Integer
        Dim Index_Char_2 As Integer
        Dim text2 As String
        Dim Instruction As String, Octets As String, Ligne As String
        Dim cpu As Z80
        Dim local_intruction As Long
        Dim Nb_Instructions As Integer
        Dim ProcAcutel As Boolean
        Dim ProviderDE As New System.Globalization.CultureInfo("de-DE")

        Index_Char_1 = 0
        Index_Char_2 = 0
        char1 = " "
        char2 = " "

        ' Only the exact combo text "Z80 Hector" selects Proc; any other text selects Proc_Disc2.
        ' This flag also decides below whether symbol names are looked up.
        ProcAcutel = (ComboZ80.Text = "Z80 Hector")
        If ProcAcutel Then
            cpu = Proc
        Else
            cpu = Proc_Disc2
        End If

        If Update_Register Then

            ' 16-bit registers go through Caractere_hex4 and 8-bit ones through Caractere_hex.
            ' TextAF gets only A, and TextBC joins the B and C strings.
            TextPC.Text = Caractere_hex4(CInt(cpu.regPC.ToString))
            TextAF.Text = Caractere_hex(CInt(cpu.regA.ToString))
            TextBC.Text = Caractere_hex(CInt(cpu.regB.ToString)) + Caractere_hex(CInt(cpu.regC.ToString))
            TextDE.Text = Caractere_hex4(CInt(cpu.regDE.ToString))
            TextHL.Text = Caractere_hex4(CInt(cpu.regHL.ToString))
            TextIX.Text = Caractere_hex4(CInt(cpu.regIX.ToString))
            TextIY.Text = Caractere_hex4(CInt(cpu.regIY.ToString))
            TextSP.Text = Caractere_hex4(CInt(cpu.regSP.ToString))
            TextAFp.Text = Caractere_hex4(CInt(cpu.regAF_.ToString))
            TextBCp.Text = Caractere_hex4(CInt(cpu.regBC_.ToString))
            TextDEp.Text = Caractere_hex4(CInt(cpu.regDE_.ToString))
            TextHLp.Text = Caractere_hex4(CInt(cpu.regHL_.ToString))

            ' A flag box is ticked when its flag field is nonzero.
            CheckC.Checked = cpu.fC <> 0
            CheckN.Checked = cpu.fN <> 0
            CheckZ.Checked = cpu.fZ <> 0
            CheckP.Checked = cpu.fPV <> 0
            CheckH.Checked = cpu.fH <> 0
            CheckS.Checked = cpu.fS <> 0

            ' The ROM page label is only updated on the MX80, MX40 and MD machines.
            If Choix = MX80 Or Choix = MX40 Or Choix = MD Then
                LabelROM.Text = ActivRomPage.ToString
            End If

            ' Choix is tested as a Boolean here, so any nonzero machine value shows the video page
            ' letter: P for page 0, V otherwise.
            If Choix Then
                If ActivVideoPage = 0 Then
                    LabelRAM.Text = "P"
                Else
                    LabelRAM.Text = "V"
                End If
            End If

            If ProcAcutel Then 
                ' The "N0" format with the de-DE culture groups thousands with dots, so 70000
                ' T-states show as "70.000".
                LabelTStatesMax.Text = TstatesPerInterrupt.ToString("N0", ProviderDE)
                LabelTSTATE.Text = local_tstates.ToString("N0", ProviderDE) & " /"
                ' Old_tstate_for_debug is the count seen at the previous register refresh, so
                ' this shows the T-states elapsed since then.
                local_intruction = local_tstates - Old_tstate_for_debug
                Old_tstate_for_debug = local_tstates
                LabelTState_Intruc.Text = local_intruction.ToString("N0", ProviderDE)
            Else                
                LabelTStatesMax.Text = TstatesPerInterruptDisc
                LabelTSTATE.Text = local_tstatesDisc.ToString("N0", ProviderDE) & " /"
                local_intruction = local_tstatesDisc - Old_tstate_for_debug
                Old_tstate_for_debug = local_tstatesDisc
                LabelTState_Intruc.Text = local_intruction.ToString("N0", ProviderDE)                
            End If
        End If

        'Affichage de la sauvegarde
        If CheckTrace.Checked = True And ModeTrace = True Then Exit Sub

        ' adr keeps the real PC because the listing loops below move regPC to disassemble. It is
        ' put back after each pass and at the end.
        adr = cpu.regPC
        Desass.Text = ""

        ' Nb_Instructions is the number of instructions decoded per pass: 31 in trace mode, 128
        ' otherwise.
        If ModeTrace Then
            Nb_Instructions = 31
        Else
            Nb_Instructions = 128
        End If
       
        ' Z80 instructions have different lengths, so decoding from a byte before PC may not land
        ' on PC. Each pass starts one byte later, from PC-12 up to PC+1, and the first pass whose
        ' decoding hits adr exactly ends the loop. Example: PC=1000h, k=0 starts at 0FF4h, and
        ' four 3-byte instructions reach 1000h. If no pass hits adr, the k=13 text (from PC+1) is
        ' shown with no marker.
        For k = 0 To 13
            cpu.regPC = adr
            cpu.regPC -= 12 - k

            ' The mask wraps starts below zero to the top of memory: PC=5 with k=0 gives -7, which
            ' becomes FFF9h.
            cpu.regPC = cpu.regPC And 65535
            text = ""
            text2 = ""
            char1 = " "
            char2 = " "
            Index_Char_2 = -1
            Index_Char_1 = -1
            For i = 1 To Nb_Instructions
                'Pour etre sur d'avoir un symbole par adresse
                Byte1 = cpu.regPC

                ' text2 is kept so a line break is added only when Symb actually added a symbol
                ' name for this address.
                text2 = text
                If ProcAcutel Then
                    text = text & Symb(Byte1)
                End If

                If text <> text2 Then
                    text = text & vbCrLf
                End If

                Instruction = cpu.desa_Z80()

                'Affichage des octets
                Octets = ""
                ' Up to four bytes are shown, and positions past the instruction end get two
                ' spaces so columns stay aligned. Example: a 2-byte instruction at 8000h leaves
                ' regPC at 8002h, so 8000h and 8001h are printed and the other two are padded.
                For j = Byte1 To Byte1 + 3
                    If j <= cpu.regPC - 1 Then
                        Octets = Octets & Caractere_hex(cpu.peekb(j))
                    Else
                        Octets = Octets & "  "
                    End If

                Next j

                Ligne = Caractere_hex4(Byte1) & " " & Octets & char1 & Instruction & char2 & vbCrLf

                'Activation du curseur
                If Byte1 = adr Then
                    ' The current instruction's line is rebuilt between ">" and "<" markers. Its
                    ' position in the text is kept in Index_Char_1 and Index_Char_2 for the
                    ' highlight below.
                    char1 = ChrW(62)
                    char2 = ChrW(60)
                    Ligne = Caractere_hex4(Byte1) & " " & Octets & char1 & Instruction & char2 & vbCrLf
                    ' 44 is past the outer loop's limit of 13, so this pass finishes its lines and
                    ' then no other start is tried.
                    k = 44
                    If i <> 1 Then
                        Index_Char_1 = text.Length - i
                    Else
                        Index_Char_1 = 0
                    End If
                    Index_Char_2 = Ligne.Length - 1
                    ' The markers go back to spaces so the lines after the current instruction
                    ' carry blanks.
                    char1 = ChrW(32)
                    char2 = ChrW(32)
                End If
                text = text & Ligne

                ' The listing stops at the top of memory instead of decoding past FFFFh.
                If cpu.regPC >= 65535 Then Exit For
            Next i
            cpu.regPC = adr
        Next k

        Desass.Font = New Font("Courier New", Desass.Font.Size, FontStyle.Regular)
        Desass.Text = text

        Desass.Font = New Font("Courier New", Desass.Font.Size, FontStyle.Italic)

        ' Index_Char_1 stays at -1 when no pass reached PC, so no line is highlighted.
        If Index_Char_1 >= 0 Then
            Desass.SelectionStart = Index_Char_1
            Desass.SelectionLength = Index_Char_2
            ' Sous Mono la sélection n'est parfois pas prise (longueur 0) : la police lèverait alors une exception.
            If Desass.SelectionLength > 0 Then Desass.SelectionFont = New Font("Courier New", Desass.Font.Size, Desass.Font.Style Or FontStyle.Bold Or FontStyle.Underline)
        End If

        ' PC must be back at the saved address so the selected core continues from where it
        ' stopped.
        cpu.regPC = adr

        ' The disc handshake and data values come from the Arduino object when the machine is ARD,
        ' and from Disc2 otherwise.
        If Choix <> ARD Then
            Label_R_Ready.Text = Disc2.Disc2_data_r_ready.ToString
            Label_W_ready.Text = Disc2.Disc2_data_w_ready.ToString
            Label_Data_Read.Text = Caractere_hex(Disc2.Disc2_data_read)
            Label_Data_Write.Text = Caractere_hex(Disc2.Disc2_data_write)
        Else
            Label_R_Ready.Text = Arduino.Disc2_data_r_ready.ToString
            Label_W_ready.Text = Arduino.Disc2_data_w_ready.ToString
            Label_Data_Read.Text = Caractere_hex(Arduino.Disc2_data_read)
            Label_Data_Write.Text = Caractere_hex(Arduino.Disc2_data_write)
        End If

        ' The trace box is only updated when the form is wider than 1100 pixels.
        If Width <= 1100 Then Exit Sub
        ' Device traces are appended and their buffer emptied, so each chunk appears once. The
        ' animation table and the default dump replace the whole text with a newly built
        ' Strg_Dump.
        Select Case ComboTrace.Text
            Case "Trace uPD765"
                TraceK7.Text &= uPD765.Strg_FdC765
                uPD765.Strg_FdC765 = ""

            Case "Trace WD1793"
                TraceK7.Text &= WD1793.Strg_FdC1793
                WD1793.Strg_FdC1793 = ""

            Case "Trace sn76477"
                TraceK7.Text &= uPD765.Strg_SN
                uPD765.Strg_SN = ""

            Case "Trace MEA8000"
                TraceK7.Text &= MEA8000.Strg_MEA
                MEA8000.Strg_MEA = ""

            Case "Trace cassette"
                TraceK7.Text &= Magneto.Liste_Bloc
                Magneto.Liste_Bloc = ""
            Case "Trace Arduino"
                TraceK7.Text &= Arduino.Strg_ARD
                Arduino.Strg_ARD = ""
            Case "Table d'animation"
                Creation_Data_Dump()
                TraceK7.Text = Strg_Dump
            Case Else
                Dump()
                TraceK7.Text = Strg_Dump

        End Select
    End Sub

    ''' <summary>
    ''' Goes through the first Nb_Variable_Dump entries of the parallel tables Table_Mot_Var (type
    ''' code), Table_Adr_Var and Table_Name_Var. Memory is always read from Proc, whichever core the
    ''' debugger shows. A type code outside 0 to 4 adds no line.
    ''' </summary>
    Public Sub Creation_Data_Dump()
        Dim byte1 As Integer
        Dim byte2 As Integer
        Dim byte3 As Integer
        Dim tmp As String
        Dim val As Integer

        If Nb_Variable_Dump = 0 Then
            Strg_Dump = "Saisissez des symboles à ajouter"
            Exit Sub
        End If

        Strg_Dump = "Liste de variables :" & vbCrLf
        For i = 0 To Nb_Variable_Dump - 1
            Select Case Table_Mot_Var(i)
                Case 0 'Byte
                    byte1 = Proc.peekb(Table_Adr_Var(i))
                    Strg_Dump &= Table_Name_Var(i) & "-" & Caractere_hex4(Table_Adr_Var(i)) & "=>" & Caractere_hex(byte1) & " (" & byte1 & ")" & vbCrLf
                Case 1 'word/integer
                    byte1 = Proc.peekb(Table_Adr_Var(i) + 0)
                    byte2 = Proc.peekb(Table_Adr_Var(i) + 1)
                    ' Words are little-endian: bytes 34h,12h give 1234h, shown as 4660.
                    byte1 = byte2 * 256 + byte1
                    Strg_Dump &= Table_Name_Var(i) & "-" & Caractere_hex4(Table_Adr_Var(i)) & "=>" & Caractere_hex4(byte1) & " (" & byte1 & ")" & vbCrLf
                Case 2 'Fixed 8.8
                    byte1 = Proc.peekb(Table_Adr_Var(i) + 0)
                    byte2 = Proc.peekb(Table_Adr_Var(i) + 1)
                    byte1 = byte2 * 256 + byte1
                    ' The 8.8 value is stored like a word, and its text comes from
                    ' FromFixed88ToString.
                    Strg_Dump &= Table_Name_Var(i) & "-" & Caractere_hex4(Table_Adr_Var(i)) & "=>" & Caractere_hex4(byte1) & " (8.8=" & FromFixed88ToString(byte1) & ")" & vbCrLf

                Case 3 'Float 24
                    byte1 = Proc.peekb(Table_Adr_Var(i) + 0)
                    byte2 = Proc.peekb(Table_Adr_Var(i) + 1)
                    byte3 = Proc.peekb(Table_Adr_Var(i) + 2)
                    ' The hex text keeps memory order, while the decimal is put together low byte
                    ' first: bytes 01h,02h,03h show "010203" and 030201h = 197121.
                    tmp = Caractere_hex(byte1) & Caractere_hex(byte2) & Caractere_hex(byte3)
                    val = byte3 * &H10000 + byte2 * &H100 + byte1
                    Strg_Dump &= Table_Name_Var(i) & "-" & Caractere_hex4(Table_Adr_Var(i)) & "=>" & tmp & " (" & val & ")" & vbCrLf

                Case 4 'Fixed 16.8
                    byte1 = Proc.peekb(Table_Adr_Var(i) + 0)
                    byte2 = Proc.peekb(Table_Adr_Var(i) + 1)
                    byte3 = Proc.peekb(Table_Adr_Var(i) + 2)
                    ' Here the first byte is the most significant: bytes 01h,02h,03h give 010203h
                    ' = 66051, which is passed to FromFixed168ToString.
                    val = byte1 * &H10000 + byte2 * &H100 + byte3
                    Strg_Dump &= Table_Name_Var(i) & "-" & Caractere_hex4(Table_Adr_Var(i)) & "=>" & Caractere_hex(byte1) & Caractere_hex(byte2) & Caractere_hex(byte3) & " (16.8=" & FromFixed168ToString(val) & ")" & vbCrLf

            End Select
        Next i
    End Sub

    ''' <summary>
    ''' Rows are active-low, so FF means no key in that row is pressed. Every row is reset on any
    ''' release, so releasing one key also releases any others still held. Releasing Ctrl also
    ''' clears the joystick action.
    ''' </summary>
    Public Sub ClavierOFF00(ByVal e As KeyEventArgs)
        Dim val As Integer

        val = &HFF
        Global.Hector.Hector.keyboard(0) = &HFF
        Global.Hector.Hector.keyboard(1) = val
        Global.Hector.Hector.keyboard(2) = val
        Global.Hector.Hector.keyboard(3) = val
        Global.Hector.Hector.keyboard(4) = val
        Global.Hector.Hector.keyboard(5) = val
        Global.Hector.Hector.keyboard(6) = val
        Global.Hector.Hector.keyboard(7) = &HFF

        If e.KeyValue = Keys.ControlKey Then m_Action = 0
    End Sub

    ''' <summary>
    ''' Each key maps to a row index i (0 to 7) and a bit mask val, and the row is written as Not
    ''' val. The whole row byte is replaced, so only the latest key in a row shows as pressed.
    ''' Example: D gives row 4 with every bit set except bit 6.
    ''' </summary>
    Private Sub ClavierON00(ByVal e As KeyEventArgs)
        Dim val As Integer
        Dim i As Integer
        Select Case e.KeyValue
            Case Keys.Space
                val = 2
                i = 0
            'Pavé numérique
            Case Keys.D0
                val = 4
                i = 1
            Case Keys.D1
                val = 2
                i = 1
            Case Keys.D2
                val = 1
                i = 1
            Case Keys.D3
                val = &H80
                i = 2
            Case Keys.D4
                val = &H40
                i = 2
            Case Keys.D5
                val = &H20
                i = 2
            Case Keys.D6
                val = &H10
                i = 2
            Case Keys.D7
                val = 8
                i = 2
            Case Keys.D8
                val = 4
                i = 2
            Case Keys.D9
                val = 2
                i = 2

            'Remap 0
            Case Keys.NumPad0
                val = &H4
                i = 0

            Case Keys.ShiftKey ' OK
                val = &H80
                i = 0

            ' RESET sets no row or mask, so val and i stay 0 and row 0 is then written as Not 0,
            ' with all of its keys released.
            Case Keys.Escape 'RESET
                Proc.Z80Reset(local_tstates, TstatesPerInterrupt)
                ActivRomPage = 0
                ActivVideoPage = 0
                Resolution = 1
                Arduino.Reset()
            Case Keys.Back ' OK
                val = &H10
                i = 0
            'touche egal
            Case Keys.Oemplus
                val = &H20
                i = 3

            'QWERTY
            'touche shift
            Case Keys.A
                val = 2
                i = 3
            Case Keys.B
                val = 1
                i = 3
            Case Keys.C
                val = 128
                i = 4
            Case Keys.D
                val = 64
                i = 4
            Case Keys.E
                val = 32
                i = 4
            Case Keys.F
                val = 16
                i = 4
            Case Keys.G
                val = 8
                i = 4
            Case Keys.H
                val = 4
                i = 4
            Case Keys.I
                val = 2
                i = 4
            Case Keys.J
                val = 1
                i = 4
            Case Keys.K
                val = &H80
                i = 5
            Case Keys.L
                val = &H40
                i = 5
            Case Keys.M
                val = &H20
                i = 5
            Case Keys.N
                val = &H10
                i = 5
            Case Keys.O
                val = 8
                i = 5
            Case Keys.P
                val = 4
                i = 5
            Case Keys.Q
                val = 2
                i = 5
            Case Keys.R
                val = 1
                i = 5
            Case Keys.S
                val = &H80
                i = 6
            Case Keys.T
                val = &H40
                i = 6
            Case Keys.U
                val = &H20
                i = 6
            Case Keys.V
                val = &H10
                i = 6
            Case Keys.W
                val = 8
                i = 6
            Case Keys.X
                val = 4
                i = 6
            Case Keys.Y
                val = 2
                i = 6
            Case Keys.Z
                val = 1
                i = 6

            Case Keys.Oemcomma
                val = &H40
                i = 1
            Case Keys.OemPeriod
                val = &H80
                i = 3
            Case Keys.Tab
                val = 8
                i = 0

            Case Keys.Oem8
                val = &H10
                i = 1
            'touche µ
            Case Keys.Capital ' OK
                val = &H20
                i = 0
            Case Keys.OemPipe
                val = 1
                i = 0
            Case Keys.OemSemicolon
                val = &H8
                i = 3

            Case Keys.OemOpenBrackets ' OK Shift G
                val = &H80
                i = 1
            Case Keys.Add
                val = &H80
                i = 1


            'Joystick
            Case Keys.Left
                If Joy_Select = 0 Then
                    val = 1
                    i = 7
                Else
                    val = &H10
                    i = 7
                End If
            Case Keys.Up
                If Joy_Select = 0 Then
                    val = 4
                    i = 7
                Else
                    val = &H40
                    i = 7
                End If
            Case Keys.Right
                If Joy_Select = 0 Then
                    val = 2
                    i = 7
                Else
                    val = &H20
                    i = 7
                End If
            Case Keys.Down
                If Joy_Select = 0 Then
                    val = 8
                    i = 7
                Else
                    val = &H80
                    i = 7
                End If

            ' Ctrl only sets the joystick action (1 or 8, by Joy_Select) and leaves before the
            ' matrix write. ClavierOFF00 puts it back to 0.
            Case Keys.ControlKey ' Ctrl gauche
                If Joy_Select = 0 Then
                    m_Action = 1
                Else
                    m_Action = 8
                End If
                Exit Sub

            ' Enter has no body, so like unmapped keys it leaves val and i at 0, and row 0 is
            ' written with all bits set.
            Case Keys.Enter
                            

            Case Else
                val = 0
                i = 0
        End Select
        Global.Hector.Hector.keyboard(i) = Not val
        ' Modifiers must equal Control or Shift alone, so with both held neither bit is cleared.
        ' Ctrl clears bit 6 of row 0, and Shift clears bit 7, the same bit as the ShiftKey case.
        If e.Modifiers = Keys.Control Then
            Global.Hector.Hector.keyboard(0) = (Not &H40) And Global.Hector.Hector.keyboard(0)
        End If
        If e.Modifiers = Keys.Shift Then
            Global.Hector.Hector.keyboard(0) = (Not &H80) And Global.Hector.Hector.keyboard(0)
        End If
    End Sub
End Class
