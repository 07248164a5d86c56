' Runs the emulated Hector machine's main loop and handles the tape, disk and screenshot menu
' commands. Run_Hector steps the main Z80 one instruction at a time and turns the T-states that
' pass into screen copies and sound samples. It raises the frame interrupt when local_tstates
' reaches TstatesPerInterrupt, and every Nb_Buff frames it hands a fixed-length block of samples
' to a DirectSound secondary buffer, waiting on that buffer's notification event to pace the loop.
' Between main-CPU steps, Run_Disc2 advances the disk controller's own Z80 and delivers its
' delayed INT and NMI, or the Arduino model is stepped instead on Hector_HRD_sd. The disk handlers
' copy raw images to and from Fd0, Fd1 or WD1793.Fd, and the dialogs turn sound off with
' __Son(False) while they are open.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports SharpDX.DirectSound
Imports SharpDX.Multimedia

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Puts ROM and video paging back to 0 and resolution to 1, then resets the disk-controller
    ''' Z80, the Arduino model and Init_WD in that order.
    ''' </summary>
    Private Sub Reset_Hector()
        ActivRomPage = 0
        ActivVideoPage = 0
        Resolution = 1
        Reset_Disc2()
        Arduino.Reset()
        Init_WD()
    End Sub

    ''' <summary>
    ''' Runs until Quitting is set or the debugger stops it without trace mode; it can be called
    ''' again to resume, and it rebuilds the DirectSound objects on each entry.
    ''' </summary>
    Public Sub Run_Hector()

        Static Init_Son As Boolean = False
        ' Static, so the count of frames since the last sound write carries over when the loop is
        ' left for the debugger and entered again.
        Static Cmpt_Interrupt As Integer

        Dim Nb_Echant_Frame As Integer
        Dim Buffer_Length As Integer

        Dim Nb_Buff As Integer
        Dim InterruptIndex As Integer
        Dim Sample As Short

        Dim Affichage_Frame As Char
        Dim Times As Long

        Dim Nb_tstates_echantillon As Double
        Dim Cmpt_tstate_echantillon As Double
        Dim Local_tstate_next_echantillon As Long
        Dim NbTCycle As Long

        Dim Echant_Total As Integer
        Dim Count_echant As Integer
        Dim Buffer_SN As Int16
        Dim Somme As Integer

        Dim Index_Rotation As Integer

        ' Samples per 50 Hz frame, using integer division: a SampleRate of 44100 gives 882.
        Nb_Echant_Frame = SampleRate \ 50
        Nb_tstates_echantillon = 0
        Cmpt_tstate_echantillon = 0

        ' One sound write covers Nb_Buff frames: with Nb_Buff 2 and 882 samples per frame,
        ' Echant_Total is 1764 samples and Count_echant is 3528 bytes of 16-bit mono.
        Nb_Buff = Num_Buff.Value
        Buffer_Length = Nb_Buff * 2
        Echant_Total = Nb_Echant_Frame * Nb_Buff
        Count_echant = Echant_Total * 2

        Sample = 0

        ' Only on the first launch: the ROM is loaded and the trace list is filled, with the
        ' fourth entry naming the disk chip that each machine choice uses.
        If PanelLancement.Visible = True Then
            LoadROM()

            ComboTrace.Items.Clear()
            If Choix = emulateur.thomsonTO8 Then
                ComboTrace.Items.AddRange(New Object() {
                    "Dump Mémoire Programme", "Dump Mémoire Vidéo", "Table d'animation",
                    "Trace WD1793", "Trace cassette", "Trace sn76477", "Trace MEA8000"})

            ElseIf Choix = emulateur.Hector_HRD_sd Then
                ComboTrace.Items.AddRange(New Object() {
                    "Dump Mémoire Programme", "Dump Mémoire Vidéo", "Table d'animation",
                    "Trace Arduino", "Trace cassette", "Trace sn76477", "Trace MEA8000"})
            Else
                ComboTrace.Items.AddRange(New Object() {
                    "Dump Mémoire Programme", "Dump Mémoire Vidéo", "Table d'animation",
                    "Trace uPD765", "Trace cassette", "Trace sn76477", "Trace MEA8000"})
            End If
            ComboTrace.Text = "Dump Mémoire Programme"
        End If

        Quitting = False
        PanelLancement.Visible = False
        GroupChoix.Visible = False
        PanelSon.Visible = True

        ' Holds exactly one write's worth of samples, indices 0 to Echant_Total - 1, and is reused
        ' for every write.
        Dim Buffer_SN_Array(Echant_Total - 1) As Int16

        '-------- SOUND ------------

        If True Or Z80_Lance_Hector = False Then

            ' À la reprise après un arrêt du debugger, ceux de l'appel précédent sont libérés.
            If Not IsNothing(_dev) Then
                _secondaryBuffer.Dispose()
                _primaryBuffer.Dispose()
                _dev.Dispose()
                Notification_Sound.Dispose()
            End If
            ' Priority level is needed so that the primary buffer's format can be set below.
            _dev = New SharpDX.DirectSound.DirectSound()
            _dev.SetCooperativeLevel(Me.Handle, CooperativeLevel.Priority)

            Dim waveFmt = New WaveFormat(SampleRate, 16, 1)

            Dim primaryDesc = New SoundBufferDescription()
            primaryDesc.AlgorithmFor3D = Guid.Empty
            primaryDesc.Flags = BufferFlags.PrimaryBuffer

            Dim secondaryDesc = New SoundBufferDescription()
            ' Room for Buffer_Length chunks of Count_echant bytes each, where one chunk is one
            ' write; the example above gives 4 × 3528 = 14112 bytes.
            secondaryDesc.BufferBytes = Buffer_Length * Count_echant
            secondaryDesc.AlgorithmFor3D = Guid.Empty
            ' ControlPositionNotify is required by SetNotificationPositions, and StickyFocus keeps
            ' the buffer audible when another window has focus.
            secondaryDesc.Flags = BufferFlags.ControlPositionNotify Or
                                  BufferFlags.StickyFocus Or
                                  BufferFlags.Software
            secondaryDesc.Format = waveFmt

            _primaryBuffer = New PrimarySoundBuffer(_dev, primaryDesc)
            _primaryBuffer.Format = waveFmt
            _secondaryBuffer = New SecondarySoundBuffer(_dev, secondaryDesc)

            Dim stream As SharpDX.DataStream
            Dim waveData As New SharpDX.DataStream(10, True, True)
            waveData.Close()

            ' With LockFlags.EntireBuffer the whole buffer is locked whatever size is passed, so
            ' the loop below fills all of it.
            stream = _secondaryBuffer.Lock(0, Count_echant, LockFlags.EntireBuffer, waveData)

            Dim i As Integer
            Dim silenceValue As Int16

            silenceValue = 0
            ' Writes Int16 zeros two bytes at a time, so playback starts from silence.
            For i = 0 To stream.Length - 2 Step 2
                stream.Write(silenceValue)
            Next i

            ' One auto-reset event is shared by every notification position, so each time the play
            ' cursor passes an offset, exactly one WaitOne in the loop is released.
            Notification_Sound = New AutoResetEvent(False)

            Dim notifies(Buffer_Length - 1) As NotificationPosition

            Dim SecOff As Integer

            SecOff = 6 ' One Loop are finished
            ' Each offset sits 6 bytes before the end of a chunk: with Count_echant 3528 the
            ' offsets are 3522, 7050, 10578 and 14106.
            For i = 0 To Buffer_Length - 1
                notifies(i) = New NotificationPosition

                'ATTENTION sensible aux frameskip et au off set notifies(i).Offset = (i + 1) * Count_echant - SecOff
                'sinon saccades

                notifies(i).Offset = ((i + 1) * Count_echant) - SecOff

                notifies(i).WaitHandle = Notification_Sound
            Next i

            ' Set while the buffer is not playing yet, as DirectSound requires for notification
            ' positions.
            _secondaryBuffer.SetNotificationPositions(notifies)

            _secondaryBuffer.Unlock(stream, waveData)

            '----------------------
            Nb_tstates_echantillon = TstatesPerInterrupt / Nb_Echant_Frame
            ' Sample spacing is kept as a Double so fractional T-states accumulate without drift;
            ' the MEA8000 spacing is an integer 1/1280 of a frame.
            NbTCycle = TstatesPerInterrupt \ 1280

            ' The AY chip is rendered at the same SampleRate, so one RenderByte call matches one
            ' output sample.
            AY.AY8912_init(1500000, SampleRate, 8)

            ' Le tampon qui vient d'être créé ne joue pas encore.
            Old_Status_Play = False
            __Son(True)
        End If

        ' The disk controller is initialised once; the flag keeps a resume from the debugger from
        ' resetting it.
        If Z80_Lance_Disc2 = False Then
            Init_uPD()
            Z80_Lance_Disc2 = True
        End If

        ' The first output sample and the first MEA8000 sample are both scheduled one spacing
        ' ahead of the current T-state.
        Cmpt_tstate_echantillon += Nb_tstates_echantillon
        Local_tstate_next_echantillon = local_tstates + NbTCycle

        InterruptIndex = 0

        ' InterruptTimer is the baseline for the per-frame sleep computed after each interrupt;
        ' the stopwatch is for the FPS count.
        InterruptTimer = timeGetTime()
        stopwatch.Start()

        Do

            ' Each pass steps the main CPU once; everything below is driven by how far
            ' local_tstates has moved.
            Proc.execute_OneShot(local_tstates)

            ' T-states per screen copy for each resolution; Resolution 0 picks the BR value and
            ' any other value the HR one.
            Nb_Tstate_For_Video_HR = SpeedHR / 14592 '364800 / 25
            Nb_Tstate_For_Video_BR = SpeedBR / 2496 '124800 / 50.08Hz

            If Resolution = 0 Then
                Nb_Tstate_For_Video = Nb_Tstate_For_Video_BR
            Else
                Nb_Tstate_For_Video = Nb_Tstate_For_Video_HR
            End If

            ' local_tstates drops when the frame interrupt subtracts TstatesPerInterrupt; rebasing
            ' to one video period back makes the next delta exactly Nb_Tstate_For_Video, so the
            ' wrap adds one period.
            If local_tstates < Old_tstate_for_video Then 'Reset local_tstates
                Old_tstate_for_video = (local_tstates - Nb_Tstate_For_Video)
            End If

            Cmpt_Video += (local_tstates - Old_tstate_for_video)
            Old_tstate_for_video = local_tstates

            ' A While rather than an If, so a step that spans several video periods gets several
            ' copies; the remainder stays in Cmpt_Video.
            While Cmpt_Video > Nb_Tstate_For_Video
                Copy_Screen()
                Cmpt_Video -= Nb_Tstate_For_Video
            End While

            '-----------------------------SAMPLE------------------
            'value low people ear ; value high people ear
            'Arkanoid   : Tstate 672
            'Black Belt : Tstate 488
            'UChicago   : Tstate 416-448
            'commando   : Tstate 512
            'Laser Zone : Tstate 768 ou 1536+/-100 abs(local_tstates-Local_tstate_next_echantillon)

            If Math.Abs(local_tstates - Local_tstate_next_echantillon) < 200 And local_tstates > Local_tstate_next_echantillon Then
                ' A new MEA8000 value is taken only when local_tstates is past the target by less
                ' than 200 T-states; otherwise Sample keeps its old value and is mixed into every
                ' output sample.
                Sample = mea8000_echantillon()
                Local_tstate_next_echantillon += NbTCycle
                ' The target wraps by the frame length so that it lines up with local_tstates
                ' after the interrupt rebases it.
                If (Local_tstate_next_echantillon > TstatesPerInterrupt) Then Local_tstate_next_echantillon -= TstatesPerInterrupt
            End If

            ' One output sample per pass when the threshold is passed; if a step crossed two
            ' thresholds, the next pass is still past the new threshold and produces the second
            ' sample.
            If local_tstates > Cmpt_tstate_echantillon Then

                'SN76477 --------------
                Buffer_SN = 20000 ' Initialise à 0n des le Reset
                ' The base level is 20000, or 0 when Bit_Son is set.
                If Bit_Son = True Then Buffer_SN = 0 'Onu chicago
                ' While the tape motor runs, the output is only the tape signal scaled by 40; the
                ' SN76477, AY and MEA8000 are not mixed in.
                If Magneto.MotorON = True Then

                    '???? Pas de son, mais durée du cassette fake a 1536 tstate

                    Buffer_SN = Son_K7 * 40

                Else
                    'Laser Zone sample fraiching
                    Dim Echant As Short
                    ' The AY value is halved and subtracted, while the SN76477 and MEA8000 values
                    ' are added to the base level.
                    Echant = AY.RenderByte()
                    Buffer_SN = Buffer_SN + Son_Sn76477() + Sample - (Echant / 2)
                End If

                ' Echant_Fltr is a ring of Filtre_Prof samples, and the newest sample goes at
                ' Filtre_Index.
                Echant_Fltr(Filtre_Index) = Buffer_SN
                Somme = 0
                ' Weighted average over the last Filtre_Prof samples. h(0) weights the newest
                ' sample, h(1) the oldest, and the rest follow in order of age;
                ' Filtre_KhMoyen scales the sum back down.
                For i As Integer = 0 To Filtre_Prof - 1 : Somme += Echant_Fltr((Filtre_Index + i) Mod Filtre_Prof) * h(i) : Next
                ' / gives a Double, which is rounded back to Integer when assigned.
                Somme = Somme / Filtre_KhMoyen
                ' Slot Echant_Total - 1 is filled only by the padding below. Once the chunk is
                ' full, further samples are discarded and Filtre_Index stops advancing, so each
                ' new sample overwrites the same filter slot.
                If InterruptIndex < Echant_Total - 1 Then 'evite d'écraser le premier echantillon
                    If (CheckBoxFiltre.Checked = True) Then
                        ' The checkbox chooses, per sample, between the filtered value and the raw
                        ' mix.
                        Buffer_SN_Array(InterruptIndex) = Somme ' Filtre et Buffer de 10ms
                    Else
                        Buffer_SN_Array(InterruptIndex) = Buffer_SN ' Filtre et Buffer de 10ms
                    End If
                    Filtre_Index = (Filtre_Index + 1) Mod Filtre_Prof
                    InterruptIndex += 1
                End If

                ' The sample threshold wraps with the frame, the same way as the MEA8000 target.
                Cmpt_tstate_echantillon += Nb_tstates_echantillon
                If Cmpt_tstate_echantillon > TstatesPerInterrupt Then Cmpt_tstate_echantillon -= TstatesPerInterrupt

            End If

            '---------------------

            If local_tstatesDisc < TstatesPerInterruptDisc And Choix <> emulateur.Hector_HRD_sd And Choix <> emulateur.thomsonTO8 Then Run_Disc2()
            ' On HRD_sd the Arduino model is stepped once per main-CPU step; on other machines
            ' except the TO8, Run_Disc2 runs only while the disk clock is below its own period.
            If Choix = emulateur.Hector_HRD_sd Then Arduino.OneCycle()

            If local_tstates >= TstatesPerInterrupt Then
                ' interrupt returns the T-states it used; subtracting the frame length first keeps
                ' the overshoot. For example, a period of 100000, local_tstates at 100012 and 13
                ' for the interrupt leave 25.
                local_tstates = local_tstates - TstatesPerInterrupt + Proc.interrupt()
                frameCount += 1

                elapsedTime = stopwatch.ElapsedMilliseconds / 1000.0F
                ' FPS is the count of frames in the last second or more, taken when the stopwatch
                ' reaches one second.
                If elapsedTime >= 1 Then
                    FPS = frameCount
                    frameCount = 0
                    stopwatch.Restart()
                End If

                If Debug_SN = True Then
                    Dim Rise_Fall_Time As Single
                    Rise_Fall_Time = ValeurAD / 100.0
                    Labeldeb.Text = Format((Rise_Fall_Time), "0.00")
                End If

                'Affichage Trace sn76477
                If SN76477.DBG And (ComboTrace.Text = "Trace sn76477") Then
                    ' SN76477 trace text is gathered elsewhere and moved into the trace box once
                    ' per frame.
                    TraceK7.Text += Strg_SN
                    Strg_SN = ""
                End If

                If Ancienne_Version_Affichage = True Then
                    ScreenPaintOld()
                Else
                    ScreenPaint()
                End If

                ' UI events, including the menu handlers in this class, run here once per frame,
                ' inside the emulation loop; Quitting is checked right after so a close request
                ' stops it.
                My.Application.DoEvents()
                If Quitting Then  ' Si fermeture fenetre: Buggueeeeeee !!!!
                    Exit Do
                End If

                ' Keyboard state is read once per frame.
                Clavier2()

                ' The length of the next frame is chosen after each interrupt; the BR speed is
                ' used only when Resolution is 0 and Arduino.Fonction is 0.
                If Resolution = 0 And Arduino.Fonction = 0 Then
                    TstatesPerInterrupt = SpeedBR
                Else
                    TstatesPerInterrupt = SpeedHR
                End If

                Init_Son = True

                ' The sample spacing follows the new frame length, so each frame still yields
                ' about Nb_Echant_Frame samples.
                Nb_tstates_echantillon = TstatesPerInterrupt / Nb_Echant_Frame

                ' Counts frames since the last sound write; the write happens once it reaches
                ' Nb_Buff.
                Cmpt_Interrupt += 1 'Pour evite de bloquer ici si unlock raté.
                Times = timeGetTime()
                ' Milliseconds left in a 20 ms frame: if the last frame took 7 ms, lsleep is 13.
                lsleep = 1000 \ 50 - (Times - InterruptTimer) ' 19 : evite + saccade
                InterruptTimer = Times

                ' Compteur_T1T2 rises once per sound write, so the status line and error counters
                ' refresh every 51 writes.
                If Compteur_T1T2 > 50 Then
                    Compteur_T1T2 = 0
                    Label9.Text = " FPS:" & FPS.ToString &
                        ", Synchro vidéo:" & Cpt_Error_Frame.ToString
                    Cpt_Error_Frame = 0
                    ERROR_ATT_SON = 0
                    ERROR_BUFF_NR = 0
                    Label10.Select()

                    If Magneto.MotorON Then
                        ' Cycles | / - \ on each refresh while the motor runs; Case Else sets -1
                        ' so that the increment brings it back to 0.
                        Select Case Index_Rotation
                            Case 0 : Affichage_Frame = "|"c
                            Case 1 : Affichage_Frame = "/"c
                            Case 2 : Affichage_Frame = "-"c
                            Case Else : Affichage_Frame = "\"c : Index_Rotation = -1
                        End Select
                        Index_Rotation += 1
                    Else
                        Affichage_Frame = "*"c
                    End If

                    ' Replaces the last character of the status text, which is the trailing space
                    ' added when a tape is loaded.
                    ToolStripStatus_K7.Text = Microsoft.VisualBasic.Left(ToolStripStatus_K7.Text,
                                ToolStripStatus_K7.Text.Length - 1) & Affichage_Frame
                End If

                ' Frames before the write frame sleep for lsleep - 2 ms when that is over 1 ms (13
                ' gives 11); the write frame is paced by the notification wait instead.
                If Cmpt_Interrupt < Nb_Buff Then
                    lsleep -= 2
                    If lsleep > 1 Then Thread.Sleep(lsleep) ' 1 < 2 (=2 Xp ) < 8 =15 (=16 Xp)
                    If Quitting = True Then Exit Sub
                Else
                    '------------ SOUND ------------
                    If InterruptIndex < Echant_Total Then

                        Dim Dernier_Echant As Int16

                        'Ajustement du Buffer si nombre d'echantillon sup ou inferieur
                        If InterruptIndex > 1 Then
                            ' From index 2 on, the last stored sample is repeated; at 0 or 1, the
                            ' last slot is used, which still holds the padding of the previous
                            ' write.
                            Dernier_Echant = Buffer_SN_Array(InterruptIndex - 1)
                        Else
                            Dernier_Echant = Buffer_SN_Array(Echant_Total - 1)
                        End If

                        ' Fewer samples than Echant_Total arrived over these frames, so the
                        ' gap is filled by repeating the last sample and counted in ERROR_BUFF_NR.
                        ' Surplus samples are dropped by the mixer's InterruptIndex check, so
                        ' every write has the same length.
                        While InterruptIndex < Echant_Total
                            Buffer_SN_Array(InterruptIndex) = Dernier_Echant
                            InterruptIndex += 1
                            ERROR_BUFF_NR += 1
                        End While
                    End If

                    '--------------------

                    T1 = timeGetTime()
                    If Debuggage = False Then
                        ' Blocks until the play cursor passes a notification offset, or for at
                        ' most 1000 ms; it is skipped while debugging so stepping is not
                        ' throttled.
                        Notification_Sound.WaitOne(1000, True) ' wait T2
                    End If
                    ' Writes the whole array at the current write cursor, so every write has the
                    ' same byte length.
                    _secondaryBuffer.Write(Buffer_SN_Array, 0, LockFlags.FromWriteCursor)

                    T2 = timeGetTime()
                    ' A wait and write within one timer tick means the event was already set, so
                    ' the buffer was not being kept ahead.
                    If (T2 - T1) = 0 Then ERROR_ATT_SON += 1

                    Compteur_T1T2 += 1
                    ' Both counters restart, so the next Nb_Buff frames fill the array from index
                    ' 0.
                    Cmpt_Interrupt = 0
                    InterruptIndex = 0
                End If
                ' Lets the disk-side period below wrap once per main frame.
                Interrupt_ok = False
            End If

            If Not Choix = emulateur.Hector_HRD_sd Then
                ' Run_Disc2 stops once the disk clock reaches its period, and this wrap happens
                ' only once per main frame, so the disk Z80 cannot run ahead; clearing the
                ' Need_Loop flags releases any INT or NMI deferred into the new period.
                If local_tstatesDisc >= TstatesPerInterruptDisc And Not Interrupt_ok Then
                    local_tstatesDisc -= TstatesPerInterruptDisc
                    Interrupt_ok = True
                    Need_Loop_INT = False
                    Need_Loop_NMI = False
                End If
            End If

            ' A breakpoint on either CPU's program counter switches to debug mode and refreshes
            ' the debugger controls.
            If Proc.regPC = Adr_Break_Hector Then
                Debuggage = True
                Mise_a_jour_controles()
            End If
            If Proc_Disc2.regPC = Adr_Break_Disc2 Then
                Debuggage = True
                Mise_a_jour_controles()
            End If

            ' In trace mode the loop keeps stepping one instruction per pass, with the frame
            ' position shown on InterBar; otherwise the loop ends and sound stays off.
            If Debuggage Then
                __Son(False)
                Affichage_Debug(True)
                If ModeTrace = True Then
                    InterBar.Maximum = TstatesPerInterrupt + 100
                    InterBar.Value = 50 + local_tstates
                    If Ancienne_Version_Affichage = True Then
                        ScreenPaint()
                    Else
                        ScreenPaintOld()
                    End If
                    My.Application.DoEvents()
                    If Quitting Then Exit Sub
                Else
                    Exit Do ' end
                End If
            Else
                __Son(True)
            End If

            ' Set after the first pass, marking the main CPU as started.
            Z80_Lance_Hector = True

        Loop

    End Sub

    ''' <summary>
    ''' Steps the disk-controller Z80 once and delivers its INT and NMI after a delay in T-states,
    ''' holding a request that falls past the end of the disk period until that period wraps in
    ''' Run_Hector.
    ''' </summary>
    Private Sub Run_Disc2()

        Proc_Disc2.execute_OneShot(local_tstatesDisc)

        'Lancement Cycle INT
        If (Disc2_INT = True And Armed_INT = False And Disc2_RNMI = True) Then
            ' INT fires 15 T-states after the request; with a period of 1000 and the clock at 990,
            ' the target 1005 wraps to 5 and Need_Loop_INT holds it until the next period.
            Tstate_for_int = local_tstatesDisc + 15
            If Tstate_for_int >= TstatesPerInterruptDisc Then
                Tstate_for_int -= TstatesPerInterruptDisc
                Need_Loop_INT = True
            Else
                Need_Loop_INT = False
            End If
            Armed_INT = True
            Disc2_INT = False
        End If

        'INT Run after NMI In Ducobra
        If (Armed_INT = True And local_tstatesDisc > Tstate_for_int And Need_Loop_INT = False) Or Interrupt_Decale = True Then
            Armed_INT = False
            local_tstatesDisc += Proc_Disc2.interrupt()
            If Proc_Disc2.regPC = 56 Then ' Cas Existant 3 opcode avant RET ?????????? w ?????????? INT en cours a 0x39
                Interrupt_Decale = False
            Else
                Interrupt_Decale = True
            End If
        End If

        'Lancement Cycle NMI
        If (Disc2_NMI = True And Armed_NMI = False And Disc2_RNMI = True) Then
            ' NMI uses the same arming and wrapping, with Wait_Time_NMI as the delay.
            Tstate_for_nmi = local_tstatesDisc + Wait_Time_NMI
            If Tstate_for_nmi >= TstatesPerInterruptDisc Then
                Tstate_for_nmi -= TstatesPerInterruptDisc
                Need_Loop_NMI = True
            Else
                Need_Loop_NMI = False
            End If
            Armed_NMI = True
            Disc2_NMI = False
        End If

        If Armed_NMI = True And local_tstatesDisc > Tstate_for_nmi And Need_Loop_NMI = False Then
            Armed_NMI = False
            local_tstatesDisc += Proc_Disc2.NMI()
        End If

    End Sub

    ''' <summary>
    ''' Zeroes the disk clock before the reset, clears both data-ready flags and BST, and
    ''' re-initialises the uPD765 model.
    ''' </summary>
    Public Sub Reset_Disc2()
        local_tstatesDisc = 0
        Proc_Disc2.Z80Reset(local_tstatesDisc, TstatesPerInterruptDisc)
        BST = False
        Disc2.Disc2_data_r_ready = False
        Disc2.Disc2_data_w_ready = False
        Init_uPD()
    End Sub

    Private Sub FichierOuvrirK7ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FichierOuvrirK7ToolStripMenuItem.Click
        ' Both recording modes are stopped and unchecked before a new tape is chosen.
        __Son(False)
        Enregistre_WAV = False
        Enregistre_K7 = False
        ToolStripEnregistrerMenuItem.Checked = Enregistre_WAV
        ToolStripEnregistrerK7MenuItem.Checked = Enregistre_K7
        New_cassette()
        __Son(True)
    End Sub

    Private Sub RembobinerK7ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RembobinerK7ToolStripMenuItem.Click
        __Son(False)
        Enregistre_WAV = False
        Enregistre_K7 = False
        ToolStripEnregistrerMenuItem.Checked = Enregistre_WAV
        ToolStripEnregistrerK7MenuItem.Checked = Enregistre_K7
        If Len(Nom_K7) Then
            ' Rewinding reloads the same file with Init_Cassette; the status text ends with a
            ' space that the spinner in Run_Hector overwrites.
            Magneto.Init_Cassette(Nom_K7)
            ToolStripStatus_K7.Text = "K7 : " & Microsoft.VisualBasic.Right(Nom_K7, Nom_K7.Length _
            - InStrRev(Nom_K7, "\")) & " "

            __Son(True)
        End If

    End Sub

    Private Sub New_cassette()
        Dim ofd = New OpenFileDialog()
        ofd.Filter = ("Cassette Image Files (*.K7, *.FOR)|*.K7;*.FOR;*.k7;*.for")
        ofd.Title = ("Choisir un fichier K7 classique ou FORTH")
        ofd.ShowDialog()
        ' Cancelling leaves FileName empty: nothing is loaded and the current tape stays.
        If Len(ofd.FileName) = 0 Then Exit Sub
        Nom_K7 = ofd.FileName
        If Len(Nom_K7) Then
            Magneto.Init_Cassette(Nom_K7)
            ' Keeps the text after the last backslash: "C:\k7\game.k7" has length 13 and its last
            ' backslash at 6, so Right takes 7 characters, "game.k7".
            ToolStripStatus_K7.Text = "K7 : " & Microsoft.VisualBasic.Right(ofd.FileName, ofd.FileName.Length _
            - InStrRev(Nom_K7, "\")) & " "
            ' The path is stored in the settings.
            My.Settings.File_K7 = Nom_K7
        End If
    End Sub

    Private Sub ToolStripEnregistrerMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripEnregistrerMenuItem.Click
        ' Toggles WAV recording and always clears K7 recording, so at most one mode is active.
        If Enregistre_WAV = True Then Enregistre_WAV = False Else Enregistre_WAV = True
        Enregistre_K7 = False
        ToolStripEnregistrerMenuItem.Checked = Enregistre_WAV
        ToolStripEnregistrerK7MenuItem.Checked = Enregistre_K7
        If Enregistre_WAV = True Then ToolStripStatus_K7.Text = "...enregistrement WAV..."
        If (Enregistre_WAV = False) Then ToolStripStatus_K7.Text = "......"
    End Sub

    Private Sub ToolStripEnregistrerK7MenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripEnregistrerK7MenuItem.Click
        ' Toggles K7 recording and always clears WAV recording.
        If Enregistre_K7 = True Then Enregistre_K7 = False Else Enregistre_K7 = True
        Enregistre_WAV = False
        ToolStripEnregistrerMenuItem.Checked = Enregistre_WAV
        ToolStripEnregistrerK7MenuItem.Checked = Enregistre_K7
        If Enregistre_K7 = True Then ToolStripStatus_K7.Text = "...enregistrement K7..."
        If (Enregistre_K7 = False) Then ToolStripStatus_K7.Text = "......"
    End Sub


    Private Sub ToolStripMenuD7_A_Click(sender As Object, e As EventArgs) Handles ToolStripMenuD7_A.Click

        Dim ofd = New OpenFileDialog()
        __Son(False)
        ' The TO8 uses a different filter and loads into drive index 2, which is backed by
        ' WD1793.Fd.
        If Choix <> emulateur.thomsonTO8 Then ' Hector ou to8
            ofd.Filter = "Disquette Image Files (*.IMG, *.HE2, *.HE7, *.HE8)|*.IMG;*.HE2;*.HE7;*.HE8"
        Else
            ofd.Filter = "Disquette Image Files (*.IMG, *.HMD, *.ANA)|*.IMG;*.HMD;*.ANA"
        End If

        ofd.Title = "Choisir un fichier disquette pour lecteur A:"
        ofd.ShowDialog()

        If Len(ofd.FileName) = 0 Then
            __Son(True)
            Exit Sub
        End If

        If Choix <> emulateur.thomsonTO8 Then ' Hector ou to8
            Ouvre_Disquette(ofd.FileName, 0, DiskA_type)
        Else
            ' For the TO8, Nothing is passed as the type, so no disk type is kept; the image is
            ' recognised only by its size.
            Ouvre_Disquette(ofd.FileName, 2, Nothing) ' Pas de choix du Type de Disquette
        End If

        ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(ofd.FileName, ofd.FileName.Length _
        - InStrRev(ofd.FileName, "\"))
        __Son(True)
    End Sub

    Private Sub ToolStripMenuD7_B_Click(sender As Object, e As EventArgs) Handles ToolStripMenuD7_B.Click

        Dim ofd = New OpenFileDialog()
        __Son(False)
        If Not Choix = emulateur.thomsonTO8 Then

            ofd.Filter = "Disquette Image Files (*.IMG, *.HE2, *.HE7, *.HE8)|*.IMG;*.HE2;*.HE7;*.HE8"
            ofd.Title = "Choisir un fichier disquette pour lecteur B:"
            ofd.ShowDialog()

            If Len(ofd.FileName) = 0 Then
                __Son(True)
                Exit Sub
            End If

            Ouvre_Disquette(ofd.FileName, 1, DiskB_type)
            ToolStripStatus_B.Text = "B:  " & Microsoft.VisualBasic.Right(ofd.FileName, ofd.FileName.Length _
            - InStrRev(ofd.FileName, "\"))
        Else
            ' The TO8 machine has only one drive, so drive B is refused.
            MsgBox("Désolé, 1 seul lecteur sur le mini disque !", , "Erreur !")
        End If
        __Son(True)
    End Sub

    ''' <summary>
    ''' Loads a raw disk image into the array for drive 0, 1 or 2 byte for byte; the type is taken
    ''' from the file size and returned through the ByRef argument, and a missing file does nothing.
    ''' </summary>
    Public Sub Ouvre_Disquette(ByRef Nom_Disquette As String, ByVal Lecteur As Byte, ByRef [Type] As Type_Disk)

        Dim Dimension As Integer
        Dim i As Integer
        Dim fi As New IO.FileInfo(Nom_Disquette)

        If fi.Exists Then

            Const file_size_HE2 As Integer = 204800, file_size_HE7 As Integer = 737280
            Const file_size_HE8 As Integer = 819200

            ' Sizes map to types: 204800 to HE2, 819200 to HE8, 737280 to HE7, and 645120 is
            ' accepted for drive 2 without a type. Any other size warns, keeps the previous type
            ' and still loads.
            If fi.Length = file_size_HE2 Then
                [Type] = Type_Disk.HE2
            ElseIf fi.Length = file_size_HE8 Then
                [Type] = Type_Disk.HE8
            ElseIf fi.Length = file_size_HE7 Then
                [Type] = Type_Disk.HE7
            ElseIf Lecteur = 2 And fi.Length = 645120 Then ' Disquette TO8 au format RAW (640K)
            Else
                MsgBox("Aie, ce ne semble pas être un fichier disquette au format RAW, je tente quand même le chargement !!", , "Oups...")
            End If

            Dim ReadBytes() As Byte

            ' Dimension is the last index, so the copy below needs a target array at least as long
            ' as the file.
            Dimension = fi.Length - 1

            ReDim ReadBytes(Dimension)

            ReadBytes = My.Computer.FileSystem.ReadAllBytes(Nom_Disquette)

            If Lecteur = 0 Then
                For i = 0 To Dimension
                    Fd0(i) = ReadBytes(i)
                Next i
                My.Settings.File_A = Nom_Disquette
            ElseIf Lecteur = 1 Then
                For i = 0 To Dimension
                    Fd1(i) = ReadBytes(i)
                Next i
                My.Settings.File_B = Nom_Disquette
            ElseIf Lecteur = 2 Then
                For i = 0 To Dimension
                    WD1793.Fd(i) = ReadBytes(i)
                Next i
                ' The drive 2 image is also remembered as File_A.
                My.Settings.File_A = Nom_Disquette
            End If
        End If

    End Sub

    Private Sub SauvegardeDisquetteAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SauvegardeDisquetteAToolStripMenuItem.Click

        Dim sfd = New SaveFileDialog()
        __Son(False)
        ' With AddExtension off, the file is saved under exactly the name typed.
        sfd.AddExtension = False

        If Choix <> emulateur.thomsonTO8 Then
            sfd.Filter = "Disquette Image Files (*.IMG, *.HE2, *.HE7, *.HE8)|*.IMG;*.HE2;*.HE7;*.HE8"
        Else
            sfd.Filter = "Disquette Image Files (*.HMD, *.IMG, *.ANA)|*.HMD;*.IMG;*.ANA"
        End If
        sfd.Title = "Choisir un nom de fichier pour enregistrer le lecteur A:"

        Dim Resultat As DialogResult = sfd.ShowDialog()

        ' An empty name or Cancel returns with sound back on and nothing saved.
        If Len(sfd.FileName) = 0 Or Resultat = DialogResult.Cancel Then
            __Son(True)
            Exit Sub
        End If

        If Choix <> emulateur.thomsonTO8 Then
            Sauve_disquette(sfd.FileName, 0, DiskA_type)
        Else
            ' TO8 images are always saved at the HMD size from WD1793.Fd.
            Sauve_disquette(sfd.FileName, 2, Type_Disk.HMD)
        End If
        __Son(True)
    End Sub

    Private Sub SauvegardeDisquetteBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SauvegardeDisquetteBToolStripMenuItem.Click

        Dim sfd = New SaveFileDialog()
        __Son(False)
        sfd.AddExtension = False

        If Not Choix = emulateur.thomsonTO8 Then
            sfd.Filter = "Disquette Image Files (*.IMG, *.HE2, *.HE7, *.HE8)|*.IMG;*.HE2;*.HE7;*.HE8"
        Else
            MsgBox("Pas de disquette B: sur le mini disque", , "Erreur !")
            __Son(True)
            Exit Sub
        End If

        sfd.Title = "Choisir un nom de fichier pour enregistrer le lecteur B:"
        Dim Resultat As DialogResult = sfd.ShowDialog()

        If Not (Len(sfd.FileName) = 0 Or Resultat = DialogResult.Cancel) Then
            Sauve_disquette(sfd.FileName, 1, DiskB_type)
            __Son(True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the first nombre_bytes of the chosen drive's array to a new file, with the size taken
    ''' from the disk type, then updates the drive labels in the status bar.
    ''' </summary>
    Private Sub Sauve_disquette(ByRef Nom_Disquette As String, ByVal Lecteur As Byte, ByRef [Type] As Type_Disk)

        Dim i As Integer
        Dim fi As New IO.FileInfo(Nom_Disquette)
        Dim nombre_bytes As Integer
        Dim WriteBytes() As Byte

        ' Any type other than these four leaves nombre_bytes at 0, so the array is empty and so is
        ' the file.
        If [Type] = Type_Disk.HE2 Then
            nombre_bytes = 204800
        ElseIf [Type] = Type_Disk.HE8 Then
            nombre_bytes = 819200
        ElseIf [Type] = Type_Disk.HE7 Then
            nombre_bytes = 737280
        ElseIf [Type] = Type_Disk.HMD Then
            nombre_bytes = 645120
        End If

        ' The old file is deleted first, so the new one has exactly nombre_bytes bytes.
        If IO.File.Exists(fi.FullName) Then
            '' Utilise la methode DELETE de la class IO.File
            IO.File.Delete(fi.FullName)
        End If

        ReDim WriteBytes(nombre_bytes - 1)

        If Lecteur = 0 Then
            For i = 0 To nombre_bytes - 1
                WriteBytes(i) = Fd0(i)
            Next i
        ElseIf Lecteur = 1 Then
            For i = 0 To nombre_bytes - 1
                WriteBytes(i) = Fd1(i)
            Next i
        ElseIf Lecteur = 2 Then
            For i = 0 To nombre_bytes - 1
                WriteBytes(i) = WD1793.Fd(i)
            Next i
        End If

        My.Computer.FileSystem.WriteAllBytes(Nom_Disquette, WriteBytes, False)

        ' On HRD_sd the status bar shows the Arduino SD directory instead of image names; for
        ' drive 2, B shows "---".
        If Not Choix = emulateur.Hector_HRD_sd Then
            If Lecteur = 0 Then
                ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(Nom_Disquette, Nom_Disquette.Length - InStrRev(Nom_Disquette, "\"))
            ElseIf Lecteur = 1 Then
                ToolStripStatus_B.Text = "B:  " & Microsoft.VisualBasic.Right(Nom_Disquette, Nom_Disquette.Length - InStrRev(Nom_Disquette, "\"))
            ElseIf Lecteur = 2 Then
                ToolStripStatus_A.Text = "A:  " & Microsoft.VisualBasic.Right(Nom_Disquette, Nom_Disquette.Length - InStrRev(Nom_Disquette, "\"))
                ToolStripStatus_B.Text = "---"
            End If
        Else
            ToolStripStatus_A.Text = "SD :" & Arduino.Directory
            ToolStripStatus_B.Text = ""
        End If

    End Sub

    Private Sub CopieÉcranToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopieÉcranToolStripMenuItem.Click
        Save_Copie_Ecran("BMP")
    End Sub

    Private Sub CopieÉcranJPGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopieÉcranJPGToolStripMenuItem.Click
        Save_Copie_Ecran("JPG")
    End Sub

    ''' <summary>
    ''' Enregistre l'écran Hector dans le dossier courant, sans dialogue (Clavier2 l'appelle à chaque
    ''' frame où la touche est tenue : le nom à la seconde près évite d'en faire des centaines).
    ''' </summary>
    Public Sub Save_Copie_Ecran(ByVal Format_Image As String)
        ' Nothing is saved until the Screen bitmap exists.
        If Screen Is Nothing Then Exit Sub
        Dim Nom As String = "Ecran_" & Format(Now, "yyyyMMdd_HHmmss")
        ' Any format other than "JPG" is saved as BMP.
        If Format_Image = "JPG" Then
            Screen.Save(Nom & ".jpg", Imaging.ImageFormat.Jpeg)
        Else
            Screen.Save(Nom & ".bmp", Imaging.ImageFormat.Bmp)
        End If
    End Sub

End Class
