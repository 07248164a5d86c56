' Emulates the machine's memory map, I/O registers, video conversion, cassette recording and
' sound-chip control, all through module-level state shared with MainForm and the sound and disk
' modules. MemR and MemW route each CPU access: below &H4000 reads return keyboard rows, the
' &H3000 multi-purpose port or a switched ROM page, writes there go to IO_Machine, and from &HC000
' up the mem_H video page overlays main memory when ActivVideoPage is 1. IO_Machine, outb and inb
' decode memory-mapped and 8-bit port registers into palette, resolution, ROM page, tape motor,
' printer, disk and SN76477 state, the last pushed to the chip by Mise_A_Jour_Etat then
' Update_Sound. Copy_Screen converts one video byte per call into Ecran_Hector, and ScreenPaint
' turns that buffer into the Screen bitmap and rewinds Copy_Screen's indexes, so each frame's
' Copy_Screen calls must come before its ScreenPaint. Init_Machine must run first to fill the
' colour tables, keyboard rows and SN76477 pin table.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.IO
Imports SharpDX.DirectSound
Imports System.Threading
Imports System.Drawing.Drawing2D


Imports SharpDX.Multimedia
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

''' <summary>
''' Every member is shared module state, so the CPU loop, the display and the sound code all see the
''' same memory, palette and control flags without passing them around.
''' </summary>
Public Module Hector

    ''' <summary>
    ''' Main 64K address space; MemR reads it for every address first, and ROM pages or the video
    ''' page then replace that value where they apply.
    ''' </summary>
    Public mem_P0(65535) As Byte
    ''' <summary>
    ''' ROM page read for addresses below &amp;H4000 when ActivRomPage is 1; the upper bound 16384
    ''' gives room for every index up to &amp;H3FFF.
    ''' </summary>
    Public mem_P1(16384) As Byte
    ''' <summary>
    ''' ROM page read for addresses below &amp;H4000 when ActivRomPage is 2.
    ''' </summary>
    Public mem_P2(16384) As Byte
    ''' <summary>
    ''' Video page: sized for the full address space but only reached at &amp;HC000 and above, and
    ''' only while ActivVideoPage is 1.
    ''' </summary>
    Public mem_H(65535) As Byte
    ''' <summary>
    ''' Each byte holds two 4-bit colour indexes, the high nibble being the left pixel; Copy_Screen
    ''' fills it and ScreenPaint reads it back in the same order.
    ''' </summary>
    Private Ecran_Hector(114688) As Byte 'Buffer circulaire : 16K de memoire ECRAN_H vidéo 3 bit/pixel 240*228/2 octets (ca prend de la place non ?)
    ''' <summary>
    ''' Next video-page address Copy_Screen converts in resolutions 1 and 2; ScreenPaint sets it
    ''' back to &amp;HC000 after every frame.
    ''' </summary>
    Public Index_Haute As Integer = &HC000
    ''' <summary>
    ''' Next main-memory address Copy_Screen converts in resolution 0, reset to &amp;H4000 after
    ''' every frame.
    ''' </summary>
    Public Index_Basse As Integer = &H4000
    ''' <summary>
    ''' Upper bound of Imp; raised by 1000 each time Pt_Imp passes it.
    ''' </summary>
    Public Taille_Imp As Long = 1000 'Taille du buffer pour l'impression
    Public Imp(Taille_Imp) As Char
    Public Pt_Imp As Long 'Pointeur courant du buffer imprimante
    ''' <summary>
    ''' Latches of the 8255 ports; PortCl_8255 only ever keeps the low nibble of what is written to
    ''' port &amp;HF2.
    ''' </summary>
    Public PortA_8255 As Byte, PortB_8255 As Byte, PortCl_8255 As Byte, PortCh_8255 As Byte
    ''' <summary>
    ''' 0 leaves mem_P0 visible below &amp;H4000, 1 selects mem_P1 and 2 selects mem_P2.
    ''' </summary>
    Public ActivRomPage As Integer
    Public ActivVideoPage As Integer

    ''' <summary>
    ''' Top five bits of the last write to &amp;H3000; its bits &amp;H38 choose what a read of
    ''' &amp;H3000 returns.
    ''' </summary>
    Public State3000 As Integer
    ''' <summary>
    ''' Color versions of Base_Color, indexed by the nibbles stored in Ecran_Hector.
    ''' </summary>
    Private Couleurs(15) As Color

    ''' <summary>
    ''' Counter advanced by each read of &amp;H3000 and wrapped from 127 back to 0; IO_Machine uses
    ''' it as the time base for cassette edges.
    ''' </summary>
    Dim m_CK_signal As Byte = 0


    ''' <summary>
    ''' Rows returned for reads of &amp;H3800 to &amp;H3807; only entries 0 to 7 are read or
    ''' initialised.
    ''' </summary>
    Public keyboard(8) As Integer
    Structure RGBColor
        Dim R As Byte, G As Byte, B As Byte
    End Structure


    ''' <summary>
    ''' Chooses the recording format; a recording starts only when one of these flags is set as the
    ''' motor bit rises.
    ''' </summary>
    Public Enregistre_WAV As Boolean = False
    Public Enregistre_K7 As Boolean = False
    ''' <summary>
    ''' True between the motor-on and motor-off writes of a recording.
    ''' </summary>
    Private Enregistre_en_cours As Boolean = False
    ''' <summary>
    ''' Next free index in WAVEOUT or K7OUT; reset to 0 when a recording starts and used as the
    ''' length when it is saved.
    ''' </summary>
    Private Position_Enregistre As Integer
    ' Octet en cours de réception, nombre de ses bits reçus et premier front descendant déjà vu,
    ' pour l'enregistrement K7 : remis à zéro au départ de chaque enregistrement.
    Private current_byte As Byte = &H0
    Private cpt_recep_bit As Byte = 0
    Private Etat As Boolean = False
    ''' <summary>
    ''' Sample levels written to WAVEOUT for a high and a low cassette output.
    ''' </summary>
    Private Const Phase_ON As Short = 16300
    Private Const Phase_OFF As Short = -16300
    Public SON_WAVEOUT As Short
    ''' <summary>
    ''' One 16-bit sample per entry; reallocated at each WAV recording start and trimmed to the
    ''' recorded length on save.
    ''' </summary>
    Public WAVEOUT(100000000) As Short 'Buffer 1h 16 bit 44,1 Khz mono
    ''' <summary>
    ''' One decoded byte per entry; reallocated at each K7 recording start.
    ''' </summary>
    Public K7OUT(100000000) As Byte 'Buffer 1h
    ''' <summary>
    ''' Last value read from MainForm.Magneto.Lecture_Port through &amp;H3000.
    ''' </summary>
    Public Son_K7 As Integer = 0


    ''' <summary>
    ''' Register number chosen by writes to port 2 (low four bits only), used by port 0 writes and
    ''' port &amp;HFD reads.
    ''' </summary>
    Public AYSoundRegister As Long
    ''' <summary>
    ''' Entries 0 to 7 are full-intensity colours and 8 to 15 the same at half level; colour 2 uses
    ''' the upper half while Half_Tone is set.
    ''' </summary>
    Private Base_Color(16) As RGBColor
    Private Palette As ColorPalette
    ''' <summary>
    ''' Set from bit &amp;H40 of writes to &amp;H1800; adds 8 to colour 2's index.
    ''' </summary>
    Public Half_Tone As Boolean
    ''' <summary>
    ''' The four current palette entries; iColors holds their Base_Color indexes, which Copy_Screen
    ''' writes into Ecran_Hector.
    ''' </summary>
    Public colors(4) As RGBColor
    Public iColors(4) As Byte
    ''' <summary>
    ''' Last value written to &amp;H1000, kept so a later &amp;H1800 write can recompute colour 2
    ''' when Half_Tone changes.
    ''' </summary>
    Public colors_0_2 As Integer
    Public Screen As Bitmap
    ''' <summary>
    ''' 0 reads the low-resolution screen from mem_P0, 1 the 240-wide 4-colour screen and 2 the
    ''' 480-wide one-bit screen from mem_H.
    ''' </summary>
    Public Resolution As Integer
    Public gcBufferBits(122880) As Byte

    ''' <summary>
    ''' Two values per SN76477 pin: column 1 is used when the controlling flag is True and column 0
    ''' when it is False.
    ''' </summary>
    Public Table_Pin_Value(29, 1) As Double

    ''' <summary>
    ''' Low three bits of the last &amp;H3000 write, split by Update_Sound into mixer inputs A (bit
    ''' 2), B (bit 0) and C (bit 1).
    ''' </summary>
    Public m_ValMixer As Integer
    Public m_Pot0, m_Pot1 As Byte
    ''' <summary>
    ''' Sixteen sound-control flags taken from bits 7 and 6 of writes to &amp;H2000-&amp;H2003 and
    ''' &amp;H2800-&amp;H2803.
    ''' </summary>
    Public m_AU(17) As Boolean

    ''' <summary>
    ''' Returns a byte as the CPU sees it. An address outside 0 to &amp;HFFFF resets
    ''' MainForm.Proc.regPC to 0 and, because Adr is ByRef, also rewrites the caller's address to 0.
    ''' The main-memory value is read first and then replaced by the keyboard, the &amp;H3000 port,
    ''' a ROM page or the video page in that order.
    ''' </summary>
    Function MemR(ByRef Adr As Integer) As Integer
        Dim B As Integer
        If (Adr >= &H10000 Or Adr < 0) Then
            MainForm.Proc.regPC = 0
            Adr = 0
        End If
        B = mem_P0(Adr)

        If Adr < &H4000 Then
            ' Eight keyboard rows, one per address from &H3800.
            If Adr >= &H3800 And Adr <= &H3807 Then
                Return keyboard(Adr - &H3800)
            ElseIf Adr = &H3000 Then
                ' Every read of this address moves the clock used to time cassette edges, so the
                ' CPU's polling rate sets the time scale of recordings.
                m_CK_signal += 1
                If m_CK_signal > 127 Then
                    m_CK_signal = 0
                End If

                'Generique address 3000-37FF
                Select Case State3000 And &H38
                    Case &H8
                        ' Bit 0 of MainForm.m_Action reads as 0 when set and &H80 when clear; the
                        ' &H20 case does the same with bit 1.
                        If (MainForm.m_Action And 1) Then
                            Return &H0
                        Else
                            Return &H80
                        End If
                    Case &H10
                        Return m_Pot0
                    Case &H20
                        If (MainForm.m_Action And 2) Then
                            Return &H0
                        Else
                            Return &H80
                        End If
                    Case &H28
                        Return m_Pot1
                    Case &H38
                        'Hector 3 - Magnéto K7
                        If Not (Enregistre_WAV Or Enregistre_K7) Then
                            Son_K7 = MainForm.Magneto.Lecture_Port
                            Return Son_K7
                        Else
                            Return m_CK_signal
                        End If
                    ' The remaining selections, 0, &H18 and &H30, read as 0.
                    Case Else
                        Return &H0
                End Select
            ElseIf ActivRomPage = 1 Then
                B = mem_P1(Adr)
            ElseIf ActivRomPage = 2 Then
                B = mem_P2(Adr)
            End If
        End If

        ' The video page hides main memory from &HC000 up only while ActivVideoPage is 1.
        If Adr >= &HC000 Then
            If ActivVideoPage = 1 Then
                B = mem_H(Adr)
            End If
        End If
        Return B
    End Function

    ''' <summary>
    ''' Writes below &amp;H4000 never reach memory; they are decoded as I/O. From &amp;HC000 up they
    ''' go to mem_H only while the video page is active.
    ''' </summary>
    Sub MemW(ByRef Adr As Integer, ByRef Value As Byte)
        If Adr < &H4000 Then
            IO_Machine(Adr, Value)
        ElseIf Adr >= &HC000 And ActivVideoPage = 1 Then
            mem_H(Adr) = Value
        Else
            mem_P0(Adr) = Value
        End If
    End Sub

    ''' <summary>
    ''' Decodes memory-mapped register writes. Son_Enr keeps the previous &amp;H1000 value so
    ''' changes of its bit 7 can be detected, and Son_Enr_last holds the m_CK_signal value at the
    ''' last such change.
    ''' </summary>
    Sub IO_Machine(ByRef Adr As Integer, ByRef Value As Byte)
        Static Son_Enr As Byte = 0
        Static Son_Enr_last As Byte = 0

        Dim b As Integer

        Select Case Adr
            ' &H800 and &H0 select the video page without changing the resolution; &H804, &H808
            ' and &H80C also set it, except on MX80.
            Case &H800
                ActivVideoPage = 1
            Case &H0
                ActivVideoPage = 1
            Case &H804
                ActivVideoPage = 1
                If MainForm.Choix <> MainForm.MX80 Then Resolution = 0
            Case &H808
                ActivVideoPage = 0
                If MainForm.Choix <> MainForm.MX80 Then Resolution = 1
            Case &H80C
                ActivVideoPage = 0
                If MainForm.Choix <> MainForm.MX80 Then Resolution = 0
            ' Bits 0-2 give colour 0, bits 3-5 colour 2, bit 6 the tape motor and bit 7 the
            ' cassette output. Example: &H5A gives colour 0 index 2, colour 2 index 3 (11 with
            ' Half_Tone) and motor on with bit 7 low.
            Case &H1000
                colors_0_2 = Value 'Sauvegarde pour le module de commande SN76477

                If Half_Tone Then
                    iColors(2) = (((colors_0_2 >> 3) And 7) + 8)
                    colors(2) = Base_Color(iColors(2))
                Else
                    iColors(2) = ((colors_0_2 >> 3) And 7)
                    colors(2) = Base_Color(iColors(2))
                End If

                iColors(0) = (Value And 7)
                colors(0) = Base_Color(iColors(0))

                ' Any non-zero result of the mask converts to True.
                MainForm.Magneto.MotorON = (Value And &H40)

                'Arrete un enregistrement en cours sur OFF Motor
                If (((Value And &H40) = 0) And Enregistre_en_cours) Then
                    Enregistre_en_cours = False
                    If Enregistre_WAV Then
                        Enregistrement_Wave()
                    Else
                        Enregistrement_K7()
                    End If
                End If

                'Démarre un enregistrement sur l'activation du bit MOTOR
                If (((Value And &H40) <> 0) And (Enregistre_WAV Or Enregistre_K7) And Not Enregistre_en_cours) Then
                    Enregistre_en_cours = True
                    Position_Enregistre = 0
                    If Enregistre_WAV Then
                        ReDim WAVEOUT(100000000)
                    Else
                        ReDim K7OUT(100000000)
                        current_byte = 0 : cpt_recep_bit = 0 : Etat = False
                    End If
                End If

                ' Only a change of bit 7 counts as an edge; the new level is passed with the ticks
                ' elapsed since the previous edge.
                If (Value And &H80) <> (Son_Enr And &H80) Then
                    Dim tps As Integer
                    ' The counter wraps after 127 back to 0, so an edge that spans the wrap is
                    ' measured through it. Example: last edge at 120 and now 5 gives 128 - 120 + 5
                    ' = 13 ticks.
                    If m_CK_signal < Son_Enr_last Then tps = 128 - Son_Enr_last + m_CK_signal Else tps = m_CK_signal - Son_Enr_last
                    ' The edge time becomes the reference for the next interval.
                    Son_Enr_last = m_CK_signal
                    If Enregistre_WAV Then
                        Remplir_bit_WAVE(Value And &H80, tps)
                    Else
                        Remplir_bit_K7(Value And &H80, tps)
                    End If
                End If
                ' Stored after the edge test so the next write is compared with this one.
                Son_Enr = Value

            ' Bits 0-2 give colour 1, bits 3-5 colour 3, bit 6 Half_Tone, and bit 7 clear sets
            ' MainForm.Bit_Son.
            Case &H1800
                iColors(3) = ((Value >> 3) And 7)
                colors(3) = Base_Color(iColors(3))

                iColors(1) = (Value And 7)
                colors(1) = Base_Color(iColors(1))

                If (Value And &H40) Then
                    Half_Tone = True
                Else
                    Half_Tone = False
                End If

                ' Colour 2 depends on Half_Tone, so it is recomputed from the saved &H1000 value
                ' whenever this register changes.
                If Half_Tone Then
                    iColors(2) = (((colors_0_2 >> 3) And 7) + 8)
                    colors(2) = Base_Color(iColors(2))
                Else
                    iColors(2) = ((colors_0_2 >> 3) And 7)
                    colors(2) = Base_Color(iColors(2))
                End If
                MainForm.Bit_Son = (Value And &H80) = 0

            ' Each of these addresses latches two sound-control flags through Mise_A_Jour_Etat.
            Case &H2000 To &H2003
                Mise_A_Jour_Etat(Adr, Value)

            Case &H2800 To &H2803
                Mise_A_Jour_Etat(Adr, Value)

            ' The top five bits select what reads of &H3000 return in MemR; only the low three
            ' reach the sound mixer.
            Case &H3000
                State3000 = (Value And &HF8)
                Mise_A_Jour_Etat(Adr, Value And &H7)

            ' Writes to the keyboard range are ignored.
            Case &H3800 To &H3FFF
                'Gestion clavier

        End Select

    End Sub

    ''' <summary>
    ''' Appends samples at the new level for the elapsed ticks. Example: Time 13 gives 13 * 2.797...
    ''' = 36.36, stored as 36 samples of Phase_ON or Phase_OFF. A Time of 0 adds nothing.
    ''' </summary>
    Private Sub Remplir_bit_WAVE(ByVal State As Boolean, ByVal Time As Integer)

        Dim nb_echantillons As Integer

        'Fréquence Arduino/Hector Hp*2.797335870599429
        nb_echantillons = Time * 2.797335870599429

        If State Then

            SON_WAVEOUT = Phase_ON

        Else
            SON_WAVEOUT = Phase_OFF

        End If

        For i = &H1 To nb_echantillons
            WAVEOUT(Position_Enregistre) = SON_WAVEOUT
            Position_Enregistre += 1
        Next


    End Sub

    ''' <summary>
    ''' Decodes bits from falling edges only, least significant bit first. Example: a low pulse of
    ''' 12 ticks as the third bit adds 2 ^ 2 = 4 to current_byte, and after eight valid bits the
    ''' byte goes to K7OUT.
    ''' </summary>
    Private Sub Remplir_bit_K7(ByVal State As Boolean, ByVal Time As Integer)

        Dim bit_recep As Byte = &H0
        Dim valid_bit As Boolean = False


        'Detect bit
        If State = False Then
            ' 11 to 15 ticks read as 1 and 3 to 10 as 0; up to 2 or above 15 is ignored without
            ' advancing the bit count.
            Select Case Time
                Case Is <= 15
                    If Time > 10 Then
                        valid_bit = True
                        bit_recep = 2 ^ cpt_recep_bit
                    ElseIf Time > 2 Then
                        valid_bit = True
                        bit_recep = 0
                    End If
            End Select

            ' Etat is False only until the first falling edge of the recording. That edge has no
            ' earlier reference, so it is skipped.
            If valid_bit = True And Etat = True Then

                current_byte = current_byte Or bit_recep
                cpt_recep_bit += 1

                If cpt_recep_bit > 7 Then

                    K7OUT(Position_Enregistre) = current_byte
                    current_byte = 0
                    cpt_recep_bit = 0
                    Position_Enregistre += 1

                End If

            End If

            ' Rising edges never reach here, so Etat only becomes True on the first falling edge.
            Etat = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the recorded samples as a mono 16-bit 44100 Hz PCM WAV file behind a 44-byte header;
    ''' when the dialog returns no file name, nothing is written and the samples are left until the
    ''' next recording reallocates them.
    ''' </summary>
    Sub Enregistrement_Wave()

        Dim SaveFileDialog1 As New SaveFileDialog
        'Bloc d'initiatlisation d'enregistrement
        'le filtrage sur plusieurs types ("|")

        SaveFileDialog1.Title = "Choisisez un fichier pour l'enregistrement du WAVE"
        SaveFileDialog1.Filter = "WAV File|*.wav"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then

            Dim ChunkID As String
            Dim Length As Integer

            Dim use_PCM As Short
            'Format propre au WAV

            'Corps du format WAV
            'ENTETE

            ChunkID = "RIFF"
            Dim Format As String = "WAVE"
            Dim Subchunk1ID As String = "fmt "
            Dim Subchunk1Size As Integer = 16 'Pour PCM=16
            Dim AudioFormat As Short = 1 ' Pour PCM=1
            Dim NumChannels As Short
            Dim SampleRate As Integer
            Dim ByteRate As Integer
            Dim BlockAlign As Short
            Dim BitsPerSample As Short
            Dim Subchunk2ID As String = "data"
            Dim Subchunk2Size As Integer

            Dim nameFichier = SaveFileDialog1.FileName

            ChunkID = "RIFF"
            Format = "WAVE"
            Subchunk1ID = "fmt "
            Subchunk1Size = 16
            AudioFormat = 1 ' lineaire
            NumChannels = 1 'Mono/Stéréo

            SampleRate = 44100
            BitsPerSample = 16

            ' 1 * 44100 * 2 = 88200 bytes per second and a block of 2 bytes per sample.
            ByteRate = NumChannels * SampleRate * (BitsPerSample / 8)
            BlockAlign = NumChannels * (BitsPerSample / 8)

            Subchunk2ID = "data"

            ' Matches the trimmed array below, whose upper bound Position_Enregistre + 4 gives
            ' Position_Enregistre + 5 samples of 2 bytes. Example: 1000 samples give 2010 data
            ' bytes and a RIFF size of 2046 (total minus the 8-byte RIFF header).
            Subchunk2Size = NumChannels * (Position_Enregistre + 5) * 2
            Length = Subchunk2Size + 44 - 8

            'problème avec la définition des variables structurées string array byte array on double!

            If Dir(nameFichier) <> "" Then

                ' Deleting first keeps a shorter recording from leaving bytes of an older, longer
                ' file at its end.
                Kill(nameFichier) 'pour eviter les messages "variables définies localement...."
            End If

            Dim file_no As Integer : file_no = FreeFile()

            FileOpen(file_no, nameFichier, OpenMode.Binary, OpenAccess.Default)

            ' Header fields are written in RIFF order; Integer fields take 4 bytes and Short
            ' fields 2.
            FilePut(file_no, ChunkID, , False)   'Format RIFF
            FilePut(file_no, Length) 'Taille du fichier chunksize
            FilePut(file_no, Format, , False)   'Format WAVE
            FilePut(file_no, Subchunk1ID, , False) 'Debut description format "fmt "
            FilePut(file_no, Subchunk1Size) 'Taille pour PCM 16
            FilePut(file_no, AudioFormat) 'oir Format Audio
            FilePut(file_no, NumChannels) 'Mono/Stereo
            FilePut(file_no, SampleRate) 'Valeur echantillonage  44,1 Khz
            FilePut(file_no, ByteRate) 'Debit sonore
            FilePut(file_no, BlockAlign) 'Nb de Byte par échantilloné
            FilePut(file_no, BitsPerSample) ' 8/16 bit PCM
            FilePut(file_no, Subchunk2ID, , False) ' Début de la section data

            FilePut(file_no, Subchunk2Size) 'Taille des données
            'Fin de l'entete

            ReDim Preserve WAVEOUT(Position_Enregistre + 4)

            FilePut(file_no, WAVEOUT)
            FileClose(file_no) 'Ferme le fichier...

        End If

    End Sub

    ''' <summary>
    ''' Writes the decoded bytes as a raw K7 or FORTH cassette file; a bit count left over from an
    ''' unfinished byte is not saved.
    ''' </summary>
    Sub Enregistrement_K7()

        Dim SaveFileDialog1 As New SaveFileDialog
        'Bloc d'initiatlisation d'enregistrement
        'le filtrage sur plusieurs types ("|")

        SaveFileDialog1.Title = "Choisisez un fichier pour l'enregistrement du fichier K7"
        SaveFileDialog1.Filter = "Cassette classique|*.K7|Cassette FORTH|*.FOR"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then

            Dim nameFichier = SaveFileDialog1.FileName

            If Dir(nameFichier) <> "" Then

                Kill(nameFichier) 'pour eviter les messages "variables définies localement...."
            End If

            Dim file_no As Integer : file_no = FreeFile()

            FileOpen(file_no, nameFichier, OpenMode.Binary, OpenAccess.Default)

            ' Keeps only complete bytes; with no byte recorded the array becomes empty.
            ReDim Preserve K7OUT(Position_Enregistre - 1)

            FilePut(file_no, K7OUT)
            FileClose(file_no) 'Ferme le fichier...

        End If

    End Sub

    ''' <summary>
    ''' Handles writes to the 8-bit port space; only the low byte of Port counts, so &amp;H1F0 acts
    ''' as &amp;HF0. Disk-controller ports 4 to 8 react only when MainForm.Choix is MD, and several
    ''' ROM and video ports depend on the model.
    ''' </summary>
    Sub outb(ByVal Port As Integer, ByVal outbyte As Byte, Optional ByVal tstates As Integer = 0)
        Port = Port And &HFF

        If Port < &HF0 Then
            Port = Port
        End If

        Select Case Port
            Case 0
                ' Writes the byte into the register chosen earlier through port 2.
                AY.AYWriteReg(AYSoundRegister, outbyte)
                If MainForm.Debug_AY Then MainForm.Affiche_Debug_AY()
            Case 2
                AYSoundRegister = outbyte And &HF
                If MainForm.Debug_AY Then MainForm.Affiche_Debug_AY()

            Case 4 'WD1793 SELECTEUR DE COMMANDE
                If MainForm.Choix = MainForm.MD Then WD1793.wd17xx_command_w(outbyte)
            Case 5 'WD1793 REGISTRE TRACK
                If MainForm.Choix = MainForm.MD Then WD1793.wd17xx_track_w(outbyte)
            Case 6 'WD1793 REGISTRE SECTOR
                If MainForm.Choix = MainForm.MD Then WD1793.wd17xx_sector_w(outbyte)
            Case 7 'WD1793 REGISTRE D'INFO
                If MainForm.Choix = MainForm.MD Then WD1793.wd17xx_data_w(outbyte)
            Case 8 'selecteur 2 face, 2 rom
                ' Bit &H20 set maps ROM page 0, clear maps page 1; bit &H10 selects disk side 1 or
                ' 0.
                If MainForm.Choix = MainForm.MD Then
                    If (outbyte And &H20) = &H20 Then
                        ActivRomPage = 0
                    Else
                        ActivRomPage = 1
                    End If
                    If (outbyte And &H10) = &H10 Then
                        WD1793.wd17xx_Side_Select(1)
                    Else
                        WD1793.wd17xx_Side_Select(0)
                    End If
                End If
            Case 64 '&H40 'Selecteur Page ROM 0 ROM Basic par défaut 
                ActivRomPage = 0
            Case 65 '&H41 'Selecteur Page ROM 1 Basic + Monitor
                ' Choosing page 1 also forces the 240-wide video mode.
                ActivRomPage = 1
                Resolution = 1
            Case 66 '&H42 'Selecteur Page ROM 2 pour Telemoniteur 7 
                If MainForm.Choix = MainForm.MX80 Then ActivRomPage = 2

            Case 68 '&H44 'Selecteur Page ROM 2
                If MainForm.Choix = MainForm.MX40 Or MainForm.Choix = MainForm.ARD Then ActivRomPage = 2
            Case 73 '&H49 'Set Mode vidéo
                If MainForm.Choix = MainForm.MX80 Then Resolution = 2
            Case 75 '&H4B 'Set Mode vidéo
                If MainForm.Choix = MainForm.MX80 Then Resolution = 2
            Case &HE0 'effacement du buffer imp
                MEA8000.mea8000_w(outbyte, 0)
                ' effacement du buffer son

            Case &HE1 'effacement du buffer son
                MEA8000.mea8000_w(outbyte, 1)
                'état de lecture

            Case &HF0 'port A PIO 1
                ' The byte written to port A is also handed to the disk side: Arduino on ARD,
                ' Disc2 on every other model.
                PortA_8255 = outbyte

                If MainForm.Choix <> MainForm.ARD Then
                    Disc2.Disc2_data_read = PortA_8255
                Else
                    Arduino.Disc2_data_read = PortA_8255
                End If
            Case &HF1 'port B PIO 1
                PortB_8255 = outbyte
            Case &HF2 'port C PIO 1
                PortCl_8255 = outbyte And &HF

                'Flag buffer Disquette en écriture
                If (outbyte And &H2) = 0 Then
                    If MainForm.Choix <> MainForm.ARD Then
                        Disc2.Disc2_data_w_ready = False
                    Else
                        Arduino.Disc2_data_w_ready = False
                    End If
                End If

                'Flag buffer disquette lecture
                If (outbyte And &H4) Then
                Else
                    If MainForm.Choix <> MainForm.ARD Then
                        Disc2.Disc2_data_r_ready = True
                    Else
                        Arduino.Disc2_data_r_ready = True
                    End If

                End If

            Case &HFF 'Reg 3 8255

                ' Bit 0 low appends port A as a character to the printer buffer. Example: when
                ' Pt_Imp reaches 1001 it passes Taille_Imp = 1000, which becomes 2000 and Imp is
                ' enlarged keeping its content.
                If (outbyte And &H1) = &H0 Then
                    Imp(Pt_Imp) = Chr(PortA_8255)
                    Pt_Imp += 1
                    If Pt_Imp > Taille_Imp Then
                        Taille_Imp += 1000
                        ReDim Preserve Imp(Taille_Imp)
                    End If
                End If

            Case &HF3 'Fin MODULE IMPRIMANTEs

        End Select

    End Sub

    ''' <summary>
    ''' Returns 0 for any port not handled below. Reading port &amp;HF1 on a non-MD model consumes
    ''' the byte from Disc2 or Arduino and clears its write-ready flag.
    ''' </summary>
    Function inb(ByVal port As Integer) As Integer
        Dim regB As Byte = 0
        port = port And &HFF
        Select Case port
            Case 4 '08 'WD1793 POLL STATUS

                If MainForm.Choix = MainForm.MD Then regB = WD1793.wd17xx_status_r(0)

            Case 5 '&H9 'WD1793 POLL TRACK

                If MainForm.Choix = MainForm.MD Then regB = WD1793.wd17xx_track_r(0)

            Case 6 '&HA 'WD1793 POLL SECTOR

                If MainForm.Choix = MainForm.MD Then regB = WD1793.wd17xx_sector_r(0)

            Case 7 '&HB 'WD1793 POLL DATA

                If MainForm.Choix = MainForm.MD Then regB = WD1793.wd17xx_data_r(0)

            Case &HE0 'Etat du buffer Imprimante lenght=0 Pret
                regB = MEA8000.mea8000_r(0)
            Case &HE1 'Etat du Buffer audio 
                regB = MEA8000.mea8000_r(1)
            Case &HF0 'port A PIO 8255

                regB = PortA_8255

            Case &HF1 'port B PIO 8255
                If MainForm.Choix <> MainForm.MD Then
                    If MainForm.Choix <> MainForm.ARD Then
                        PortB_8255 = Disc2.Disc2_data_write
                        Disc2.Disc2_data_w_ready = False
                    Else
                        PortB_8255 = Arduino.Disc2_data_write
                        Arduino.Disc2_data_w_ready = False
                    End If
                    regB = PortB_8255
                End If


            Case &HF2 'port C PIO 8255, b4 : occupé disque, b6 : disk prêt R, b7 : KPS2
                ' Ready flags are added to the low nibble. Example: PortCl_8255 = 5 with both
                ' flags set reads as 5 + 16 + 32 = 53.
                regB = PortCl_8255 And &HF

                If MainForm.Choix <> MainForm.MD Then
                    If MainForm.Choix <> MainForm.ARD Then
                        If Disc2.Disc2_data_w_ready Then
                            regB = regB + 16
                        End If
                        If Disc2.Disc2_data_r_ready Then
                            regB = regB + 32
                        End If
                    Else
                        If Arduino.Disc2_data_w_ready Then
                            regB = regB + 16
                        End If
                        If Arduino.Disc2_data_r_ready Then
                            regB = regB + 32
                        End If
                    End If
                End If

            Case &HF3 'Fin MODULE IMPRIMANTE

                regB = &H0
            Case &HFD
                ' Returns the selected register straight away, bypassing regB.
                Return AY.AYPSG.Regs(AYSoundRegister)

        End Select

        Return regB

    End Function
    ''' <summary>
    ''' Converts one video byte per call into Ecran_Hector at the position of its address, so the
    ''' caller spreads these calls over a frame. Past the end of video memory each call only
    ''' increments MainForm.Cpt_Error_Frame.
    ''' </summary>
    Public Sub Copy_Screen()
        Dim i, j As Integer
        Dim k As Byte
        Dim B = New Byte(7) {}
        Select Case Resolution
            Case 1 ' 240 x 230 16 couleurs
                If Index_Haute >= &HF900 Then
                    MainForm.Cpt_Error_Frame += 1
                Else
                    k = mem_H(Index_Haute)

                    ' Splits the byte into four 2-bit values, lowest bits first. Example: &HE4
                    ' gives B(0) = 0, B(1) = 1, B(2) = 2, B(3) = 3.
                    For i = &H0 To &H3
                        B(i) = k And &H3
                        k = (k And &HFFFC) >> 2

                    Next

                    ' Two output bytes per video byte; B(0) goes into the high nibble, so the
                    ' lowest bits are the leftmost pixel. Example: &HC010 lands at index 32.
                    j = (Index_Haute - &HC000) * 2
                    Ecran_Hector(j) = iColors(B(1)) + iColors(B(0)) * 16
                    Ecran_Hector(j + 1) = iColors(B(3)) + iColors(B(2)) * 16
                    Index_Haute += 1
                End If

            Case 2 '480 x 230 monocrome
                If Index_Haute >= &HF900 Then
                    MainForm.Cpt_Error_Frame += 1
                Else
                    k = mem_H(Index_Haute)

                    ' Eight one-bit pixels, lowest bit first, each mapped to colour index 0 or 7
                    ' and packed two per output byte, four output bytes per video byte.
                    For i = &H0 To &H7
                        B(i) = k And &H1
                        k = (k And &HFFFE) >> 1

                    Next

                    j = (Index_Haute - &HC000) * 4
                    Ecran_Hector(j) = B(0) * 7 * 16 + B(1) * 7

                    Ecran_Hector(j + 1) = B(2) * 7 * 16 + B(3) * 7

                    Ecran_Hector(j + 2) = B(4) * 7 * 16 + B(5) * 7

                    Ecran_Hector(j + 3) = B(6) * 7 * 16 + B(7) * 7

                    Index_Haute += 1

                End If
            Case Else
                ' Low resolution reads main memory from &H4000 up to &H49C0 inclusive.
                If Index_Basse > &H49C0 Then
                    MainForm.Cpt_Error_Frame += 1
                Else
                    k = mem_P0(Index_Basse)

                    For i = &H0 To &H3
                        B(i) = k And &H3
                        k = (k And &HFFFC) >> 2

                    Next

                    j = (Index_Basse - &H4000) * 2
                    Ecran_Hector(j) = iColors(B(1)) + iColors(B(0)) * 16
                    Ecran_Hector(j + 1) = iColors(B(3)) + iColors(B(2)) * 16
                    Index_Basse += 1

                End If

        End Select

    End Sub
    ''' <summary>
    ''' Builds a bitmap of the given format and copies w * h / 2 bytes from data straight to the
    ''' start of its pixels, two 4-bit pixels per byte.
    ''' </summary>
    Public Function CopyDataToBitmap(ByVal w As Integer, ByVal h As Integer, ByRef data As Byte(), ByRef f As PixelFormat) As Bitmap
        Dim ret = New Bitmap(w, h, f)
        Dim bmData = New BitmapData()
        bmData = ret.LockBits(New Rectangle(0, 0, ret.Width, ret.Height), ImageLockMode.[WriteOnly], f)
        Marshal.Copy(data, 0, bmData.Scan0, w * h / 2)
        ret.UnlockBits(bmData)
        Return ret
    End Function
    ''' <summary>
    ''' Turns Ecran_Hector into the Screen bitmap, drawing two pixels per source byte and then
    ''' skipping Step_index bytes per row. Example in resolution 1: 120 bytes drawn plus 8 skipped =
    ''' 128, which is one &amp;H40-byte row of video memory doubled by Copy_Screen.
    ''' </summary>
    Public Sub ScreenPaint()
        Static cpt_flash As Integer = 0
        Dim Largeur As Integer
        Dim Hauteur As Integer
        Dim Step_index As Integer
        Select Case Resolution
            Case 1
                Largeur = 240
                Hauteur = 230
                Step_index = &H8

            Case 2
                Largeur = 480
                Hauteur = 230
                Step_index = &H10

            Case Else
                Largeur = 114
                Hauteur = 77
                Step_index = &H7

        End Select

        Dim Bmp = New Bitmap(Largeur, Hauteur, PixelFormat.Format24bppRgb)
        Dim Bmp_Data = Bmp.LockBits(New Rectangle(0, 0, Bmp.Width, Bmp.Height), ImageLockMode.WriteOnly, Bmp.PixelFormat)

        Dim num_bytes As Integer

        num_bytes = Bmp_Data.Stride * Bmp.Height
        Dim Argb_Values(num_bytes) As Byte
        Dim i, i_index, j_index As Integer
        Dim fact_grise As Single
        Dim gris As Boolean = True
        Dim color_index As Integer

        Dim RatioGrisCarree As Single
        Dim decalage_flash As Integer

        If Screen IsNot Nothing Then
            Screen.Dispose()
            Screen = Nothing
        End If

        i = 0
        RatioGrisCarree = 0.75
        ' cpt_flash runs from 1 to 64, so decalage_flash moves from 0 to 16 and slowly shifts
        ' which rows are dimmed.
        cpt_flash += 1
        If cpt_flash > 64 Then cpt_flash = 1
        decalage_flash = CInt(cpt_flash / 4)

        For j_index = 0 To Hauteur - 1

            Dim ligne_grise As Integer
            If Resolution > 0 Then
                ' With the vintage style on, rows whose value is 1 to 3 are dimmed to 75%.
                ' Example: with no shift in resolution 1, rows 1, 2 and 3 of every 16; in low
                ' resolution three rows of every four.
                ligne_grise = (j_index + decalage_flash) And 15
            Else
                ligne_grise = (j_index + decalage_flash) And 3
            End If

            fact_grise = If(MainForm.Video_Style_Vintage <> 0 And ligne_grise > 0 And ligne_grise < 4, RatioGrisCarree, 1)

            i_index = j_index * Bmp_Data.Stride

            For ii = 0 To Largeur - 1 Step 2

                color_index = Ecran_Hector(i)
                i += 1

                Dim p1 As Color = Couleurs((color_index And &HF0) >> 4)
                Dim p2 As Color = Couleurs(color_index And &HF)

                p1 = Color.FromArgb(255, CInt(p1.R * fact_grise), CInt(p1.G * fact_grise), CInt(p1.B * fact_grise))
                p2 = Color.FromArgb(255, CInt(p2.R * fact_grise), CInt(p2.G * fact_grise), CInt(p2.B * fact_grise))

                ' 24-bit pixels are stored blue, green, red; the high nibble gives the left pixel.
                Argb_Values(i_index + ii * 3) = p1.B
                Argb_Values(i_index + ii * 3 + 1) = p1.G
                Argb_Values(i_index + ii * 3 + 2) = p1.R

                Argb_Values(i_index + (ii + 1) * 3) = p2.B
                Argb_Values(i_index + (ii + 1) * 3 + 1) = p2.G
                Argb_Values(i_index + (ii + 1) * 3 + 2) = p2.R

            Next

            i += Step_index
        Next

        Marshal.Copy(Argb_Values, 0, Bmp_Data.Scan0, num_bytes)
        Bmp.UnlockBits(Bmp_Data)

        ' When no overflow was counted, Cpt_Error_Frame gets the distance between the last
        ' converted address and the end of video memory, zero or negative. Example: Index_Haute at
        ' &HF800 gives -256.
        If MainForm.Cpt_Error_Frame < 1 Then
            If Resolution > 0 Then
                MainForm.Cpt_Error_Frame = Index_Haute - &HF900
            Else
                MainForm.Cpt_Error_Frame = Index_Basse - &H49C0
            End If
        End If

        ' Rewinds Copy_Screen for the next frame.
        Index_Haute = &HC000
        Index_Basse = &H4000

        ' Style 2 draws the frame inside rounded corners; otherwise a copy is kept so the working
        ' bitmap can be disposed.
        If MainForm.Video_Style_Vintage = 2 Then
            Screen = Hector.DessineImageDansCadreArrondi(Bmp, Largeur, Hauteur)
        Else
            Screen = CType(Bmp.Clone, Bitmap)
        End If

        Bmp.Dispose()
        MainForm.hectorDisplay.Invalidate()

    End Sub

    ''' <summary>
    ''' Draws the source inside a rounded rectangle inset by 6 pixels (3 in low resolution) with
    ''' corner arcs of 40 pixels, on a black fill. With the sizes ScreenPaint passes, ratioY minus 2
    ''' is below zero, so ratioX decides the scale. Example for 240 x 230: inset 228 x 218, ratio
    ''' 0.95, image 228 x 218 at (6, 6).
    ''' </summary>
    Public Function DessineImageDansCadreArrondi(bmpSource As Bitmap, largeurCadre As Integer, hauteurCadre As Integer) As Bitmap
        ' Créer une nouvelle image avec la taille du cadre
        Dim bmpResultat As New Bitmap(largeurCadre, hauteurCadre)
        ' Créer un contexte graphique à partir de l'image
        Using g As Graphics = Graphics.FromImage(bmpResultat)
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            ' Créer un chemin graphique avec des coins arrondis
            Dim espaceExterne = 6
            If Resolution = 0 Then espaceExterne = 3
            Dim rect As New Rectangle(espaceExterne, espaceExterne, largeurCadre - 2 * espaceExterne, hauteurCadre - 2 * espaceExterne)
            Dim arrondi = 40
            Dim cheminArrondi As New GraphicsPath()
            cheminArrondi.AddArc(rect.Left, rect.Top, arrondi, arrondi, 180, 90)
            cheminArrondi.AddArc(rect.Right - arrondi, rect.Top, arrondi, arrondi, 270, 90)
            cheminArrondi.AddArc(rect.Right - arrondi, rect.Bottom - arrondi, arrondi, arrondi, 0, 90)
            cheminArrondi.AddArc(rect.Left, rect.Bottom - arrondi, arrondi, arrondi, 90, 90)
            cheminArrondi.CloseFigure()
            ' Définir la région de l'image originale dans le graphique
            g.SetClip(cheminArrondi)
            ' Calculer la mise à l'échelle pour remplir l'espace et préserver le rapport d'aspect
            Dim ratioX As Single = rect.Width / bmpSource.Width
            Dim ratioY As Single = (rect.Height / bmpSource.Height) - 2
            Dim ratio As Single = Math.Max(ratioX, ratioY)
            ' Calculer la nouvelle largeur et hauteur après redimensionnement
            Dim newWidth As Integer = CInt(bmpSource.Width * ratio)
            Dim newHeight As Integer = CInt(bmpSource.Height * ratio)
            ' Calculer la position d'affichage pour centrer l'image dans le cadre
            Dim displayX As Integer = rect.Left + (rect.Width - newWidth) \ 2
            Dim displayY As Integer = rect.Top + (rect.Height - newHeight) \ 2
            ' Dessiner un fond noir dans le cadre arrondi'
            Dim g_black As System.Drawing.Color
            g_black = Color.Black
            g.Clear(g_black)
            ' Dessiner l'image à l'intérieur du cadre arrondi, remplissant l'espace
            g.DrawImage(bmpSource, New Rectangle(displayX, displayY, newWidth, newHeight))
            ' Réinitialiser la région de l'image pour permettre de dessiner au-delà du cadre arrondi
            g.ResetClip()
            ' Dessiner le cadre arrondi autour de l'image
            Dim Crayon As New Pen(g_black, 1)
            g.DrawPath(Crayon, cheminArrondi)
            Crayon.Dispose()
            cheminArrondi.Dispose()
        End Using
        ' Retourner l'image résultante
        Return bmpResultat
    End Function


    ''' <summary>
    ''' Builds Screen by reading the whole video memory at once as 4-bit indexed data holding the
    ''' raw 2-bit pixel values, then sets the first four palette entries from colors. Each
    ''' &amp;H40-byte row yields 60 bytes in resolution 1, and rows from &amp;HC000 to &amp;HF8C0
    ''' give the 228 rows of the bitmap.
    ''' </summary>
    Public Sub ScreenPaintOld()

        Dim Y As Integer

        Dim Bmp As Bitmap

        Dim Offset_index As Integer

        Dim i As Integer


        'Parcours précis de la mémoire videot
        Select Case Resolution

            Case 1 ' 240 x 230 16 couleurs

                Offset_index = &HC000
                Do
                    For Z = 0 To &HF0 \ 4 - 1
                        Y = mem_H(Z + Offset_index)

                        'GRISé
                        'octet de donnée -> Pixel=b1b0 B3b2
                        Dim Pixel_0, Pixel_1, Pixel_2, Pixel_3 As Integer

                        Pixel_0 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        Pixel_1 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        gcBufferBits(i) = Pixel_1 + Pixel_0 * 16
                        Pixel_2 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        Pixel_3 = Y And &H3

                        gcBufferBits(i + 1) = Pixel_3 + Pixel_2 * 16

                        i += 2
                    Next
                    Offset_index += &H40
                Loop Until Offset_index > &HF8C0

                Screen = CopyDataToBitmap(240, 228, gcBufferBits, PixelFormat.Format4bppIndexed)

            Case 2 '480 x 230 monocrome

                Offset_index = &HC000
                Do
                    For Z = 0 To &HF0 \ 4 - 1

                        Y = mem_H(Z + Offset_index)

                        For jj = 0 To 3

                            Dim Pixel_0, Pixel_1 As Integer

                            ' Each one-bit pixel is doubled to 0 or 2, so lit pixels use palette
                            ' entry 2.
                            Pixel_0 = (Y And &H1) << 1
                            Y = (Y And &HFFFE) \ 2
                            Pixel_1 = (Y And &H1) << 1
                            Y = (Y And &HFFFE) \ 2
                            gcBufferBits(i) = Pixel_1 + Pixel_0 * 16
                            i += 1

                        Next

                    Next
                    Offset_index += &H40

                Loop Until Offset_index > &HF900

                Screen = CopyDataToBitmap(480, 228, gcBufferBits, PixelFormat.Format4bppIndexed)

            Case Else

                Offset_index = &H4000
                Do
                    ' Low resolution reads 28 bytes per &H20 row, giving the 112 pixels of width.
                    For Z = 0 To &H70 \ 4 - 1

                        Y = mem_P0(Z + Offset_index)

                        Dim Pixel_0, Pixel_1, Pixel_2, Pixel_3 As Integer

                        Pixel_0 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        Pixel_1 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        gcBufferBits(i) = Pixel_1 + Pixel_0 * 16
                        Pixel_2 = Y And &H3
                        Y = (Y And &HFFFC) \ 4
                        Pixel_3 = Y And &H3

                        gcBufferBits(i + 1) = Pixel_3 + Pixel_2 * 16

                        i += 2

                    Next
                    Offset_index += &H20
                Loop Until Offset_index > &H49C0

                Screen = CopyDataToBitmap(112, 77, gcBufferBits, PixelFormat.Format4bppIndexed)

        End Select

        Index_Haute = &HC000
        Index_Basse = &H4000

        ' The palette is read, edited and assigned back, because changes to the returned
        ' ColorPalette only take effect once it is set on the image.
        Palette = Screen.Palette

        Palette.Entries(0) = Color.FromArgb(255, colors(0).R, colors(0).G, colors(0).B)
        Palette.Entries(1) = Color.FromArgb(255, colors(1).R, colors(1).G, colors(1).B)
        Palette.Entries(2) = Color.FromArgb(255, colors(2).R, colors(2).G, colors(2).B)
        Palette.Entries(3) = Color.FromArgb(255, colors(3).R, colors(3).G, colors(3).B)

        Screen.Palette = Palette

        MainForm.hectorDisplay.Invalidate()

    End Sub

    ''' <summary>
    ''' Fills the colour tables, sets every keyboard row to &amp;HFF and resets the SN76477 and
    ''' MEA8000. In the colour table bit 0 of the index is red, bit 1 green and bit 2 blue. Example:
    ''' 5 gives (255, 0, 255), and 13 the same at 128.
    ''' </summary>
    Public Sub Init_Machine()
        Dim I_val As Integer 'indice
        Base_Color(0).R = 0
        Base_Color(0).G = 0
        Base_Color(0).B = 0

        Base_Color(1).R = 255
        Base_Color(1).G = 0
        Base_Color(1).B = 0

        Base_Color(2).R = 0
        Base_Color(2).G = 255
        Base_Color(2).B = 0

        Base_Color(3).R = 255
        Base_Color(3).G = 255
        Base_Color(3).B = 0

        Base_Color(4).R = 0
        Base_Color(4).G = 0
        Base_Color(4).B = 255

        Base_Color(5).R = 255
        Base_Color(5).G = 0
        Base_Color(5).B = 255

        Base_Color(6).R = 0
        Base_Color(6).G = 255
        Base_Color(6).B = 255

        Base_Color(7).R = 255
        Base_Color(7).G = 255
        Base_Color(7).B = 255

        Base_Color(8).R = 0
        Base_Color(8).G = 0
        Base_Color(8).B = 0 '-- noir

        Base_Color(9).R = 128
        Base_Color(9).G = 0
        Base_Color(9).B = 0 '--Rouge foncé

        Base_Color(10).R = 0
        Base_Color(10).G = 128
        Base_Color(10).B = 0 '-- vert

        Base_Color(11).R = 128
        Base_Color(11).G = 128
        Base_Color(11).B = 0 '-- jaune foncé

        Base_Color(12).R = 0
        Base_Color(12).G = 0
        Base_Color(12).B = 128
        '-- bleu foncé
        Base_Color(13).R = 128
        Base_Color(13).G = 0
        Base_Color(13).B = 128
        '-- bleu violet Foncé

        Base_Color(14).R = 0
        Base_Color(14).G = 128
        Base_Color(14).B = 128
        '-- bleu

        Base_Color(15).R = 128
        Base_Color(15).G = 128
        Base_Color(15).B = 128
        '--gris foncé

        For I_val = 0 To 15

            Couleurs(I_val) = Color.FromArgb(255, Base_Color(I_val).R, Base_Color(I_val).G, Base_Color(I_val).B)

        Next
        Half_Tone = False
        keyboard(0) = &HFF '3800
        keyboard(1) = &HFF '3801
        keyboard(2) = &HFF '3802
        keyboard(3) = &HFF '3803
        keyboard(4) = &HFF '3804
        keyboard(5) = &HFF '3805
        keyboard(6) = &HFF '3806
        keyboard(7) = &HFF '3807

        Init_Value_SN76477_Hector()
        ' Set after Init_Value_SN76477_Hector has cleared all flags; the enable line is still
        ' driven with the False value of pin 9, which is 1.
        m_AU(14) = True
        SN76477.sn76477_enable_w(m_Pin_Value(9, False))
        MEA8000.mea8000_init_tables()
        MEA8000.DEVICE_RESET_MEA8000()

    End Sub

    ''' <summary>
    ''' Fills both states of each SN76477 pin used, through the SN76477.RES_K and CAP_U helpers or
    ''' plain numbers; pins not listed stay 0. It then clears every flag and the mixer and sends the
    ''' starting values to the chip.
    ''' </summary>
    Sub Init_Value_SN76477_Hector()
        Table_Pin_Value(7, 1) = SN76477.RES_K(180)
        Table_Pin_Value(7, 0) = SN76477.RES_K(142)

        '// Set SLF R/C network values(2 different hector config)
        'This was with the new game start music sounds
        Table_Pin_Value(8, 0) = SN76477.CAP_U(0.47)
        Table_Pin_Value(8, 1) = SN76477.CAP_U(1.47)

        '10K Resistance en Parallele - Hector sur SN76477 n_RC 13
        Table_Pin_Value(10, 1) = SN76477.RES_K(180) * 0.9
        Table_Pin_Value(10, 0) = SN76477.RES_K(32.054)
        '// Set attack R/C network values on hector board R101=30K on Pin SN=14
        Table_Pin_Value(21, 0) = SN76477.CAP_U(0.035)
        Table_Pin_Value(21, 1) = SN76477.CAP_U(0.9)

        '// Set decay R/C network values on Hector Pin SN76477 N_RC17 R_102 =15K
        'With High R we have high value R_120 = 300K
        '// VCO/NOISE/SLF & MIXER/ENVELOPE TIME CONSTANTS 

        '// Set Pitch voltage values 
        '// Set VCO R/C network values on Pin SN76477 N_Cre 
        Table_Pin_Value(20, 1) = SN76477.RES_K(300.0)
        Table_Pin_Value(20, 0) = SN76477.RES_K(50)
        '// Set VCO Frequency capacitor on Pin SN76477 N_RC 15
        Table_Pin_Value(17, 1) = SN76477.CAP_N(59.4)
        Table_Pin_Value(17, 0) = SN76477.CAP_N(6.4)
        '// Set noise filter R/C network values on Hector Pin SN76477 N_RC20
        Table_Pin_Value(18, 1) = SN76477.RES_K(500)
        Table_Pin_Value(18, 0) = SN76477.RES_K(115)
        Table_Pin_Value(16, 0) = 0.33
        Table_Pin_Value(16, 1) = 1.48
        Table_Pin_Value(19, 0) = 0
        Table_Pin_Value(19, 1) = 1.48
        Table_Pin_Value(22, 0) = 0
        Table_Pin_Value(22, 1) = 1
        Table_Pin_Value(23, 0) = 0
        Table_Pin_Value(23, 1) = 5
        Table_Pin_Value(9, 0) = 1
        Table_Pin_Value(9, 1) = 0
        ' 58160_B1
        Table_Pin_Value(11, 0) = SN76477.RES_K(100)
        Table_Pin_Value(11, 1) = SN76477.RES_K(75)

        'HECTOR valeurs
        Table_Pin_Value(6, 0) = SN76477.CAP_U(0.39)
        Table_Pin_Value(6, 1) = SN76477.CAP_U(0.6) '10k + 0.6

        Table_Pin_Value(5, 1) = SN76477.RES_K(3.3)
        Table_Pin_Value(5, 0) = SN76477.RES_K(1.76)
        Table_Pin_Value(4, 0) = SN76477.RES_K(47)
        Table_Pin_Value(12, 0) = SN76477.RES_K(100)

        Table_Pin_Value(3, 0) = 0
        Table_Pin_Value(1, 0) = 0
        Table_Pin_Value(1, 1) = 1
        Table_Pin_Value(28, 0) = 0
        Table_Pin_Value(28, 1) = 1

        m_AU(0) = False
        m_AU(1) = False
        m_AU(2) = False
        m_AU(3) = False
        m_AU(4) = False
        m_AU(5) = False
        m_AU(6) = False
        m_AU(7) = False
        m_AU(8) = False
        m_AU(9) = False
        m_AU(10) = False
        m_AU(11) = False
        m_AU(12) = False
        m_AU(13) = False
        m_AU(14) = False
        m_AU(15) = False
        m_ValMixer = 0

        SN76477.sample_rate = MainForm.SampleRate

        SN76477.sn76477_slf_cap_voltage_w(-1)
        SN76477.sn76477_attack_decay_cap_voltage_w(-1)
        SN76477.sn76477_enable_w(m_Pin_Value(9, False))
    End Sub
    ''' <summary>
    ''' Returns column 1 of the pin's row when State is True and column 0 otherwise; with no
    ''' declared type the result is an Object. Example: pin 9 gives 0 for True and 1 for False.
    ''' </summary>
    Public Function m_Pin_Value(ByRef Pin_Number As Integer, ByVal State As Boolean)

        If State Then
            m_Pin_Value = Table_Pin_Value(Pin_Number, 1)
        Else
            m_Pin_Value = Table_Pin_Value(Pin_Number, 0)
        End If

    End Function

    ''' <summary>
    ''' Sends every pin value chosen by the current flags to the SN76477, so any flag change is
    ''' applied in full. Example: m_ValMixer = 5 sets mixer A to 1, B to 1 and C to 0.
    ''' </summary>
    Public Sub Update_Sound()
        SN76477.sn76477_mixer_a_w((m_ValMixer And &H4) >> 2)
        SN76477.sn76477_mixer_b_w(m_ValMixer And &H1)
        SN76477.sn76477_mixer_c_w((m_ValMixer And &H2) >> 1)

        ' end of envelope
        '// Connected to Gnd
        If m_AU(12) Then
            SN76477.sn76477_vco_res_w(m_Pin_Value(18, m_AU(10)))
        Else
            SN76477.sn76477_vco_res_w(m_Pin_Value(18, m_AU(10)))
        End If

        SN76477.sn76477_vco_cap_w(m_Pin_Value(17, m_AU(2)))
        SN76477.sn76477_pitch_voltage_w(m_Pin_Value(19, m_AU(15)))
        SN76477.sn76477_vco_voltage_w(m_Pin_Value(16, m_AU(15)))

        SN76477.sn76477_vco_w(m_Pin_Value(22, m_AU(12)))
        'DDRC6  WB  03C0h  FMSTART    Start FM SFX  wm_AU(6) DDRC7  WC  07C0h  FMSLF    Enable external slf 
        SN76477.sn76477_slf_res_w(m_Pin_Value(20, m_AU(9)))
        SN76477.sn76477_slf_cap_w(m_Pin_Value(21, m_AU(1)))

        SN76477.sn76477_one_shot_cap_voltage_w(m_Pin_Value(23, m_AU(13)))

        SN76477.sn76477_amplitude_res_w(m_Pin_Value(11, m_AU(5)))

        SN76477.sn76477_attack_res_w(m_Pin_Value(10, m_AU(8)))
        SN76477.sn76477_decay_res_w(m_Pin_Value(7, m_AU(11)))

        SN76477.sn76477_attack_decay_cap_w(m_Pin_Value(8, m_AU(0)))

        'SFX NOISE

        SN76477.sn76477_noise_filter_res_w(m_Pin_Value(5, m_AU(4)))
        SN76477.sn76477_noise_filter_cap_w(m_Pin_Value(6, m_AU(3)))
        ' Pins 4 and 12 always use their False value; only that column is filled.
        SN76477.sn76477_noise_clock_res_w(m_Pin_Value(4, False))
        SN76477.sn76477_feedback_res_w(m_Pin_Value(12, False))
        SN76477.sn76477_envelope_1_w(m_Pin_Value(1, m_AU(6)))
        SN76477.sn76477_envelope_2_w(m_Pin_Value(28, m_AU(7)))

        ' Enable follows m_AU(14): True sends pin 9's value 0, False sends 1.
        SN76477.sn76477_enable_w(m_Pin_Value(9, m_AU(14)))

    End Sub
    '************************************************


    Public Sub Mise_A_Jour_Etat(ByRef Adresse As Integer, ByRef Value As Byte)

        ' Each control address sets two flags from bits 7 and 6: &H2000 + n sets m_AU(n) and
        ' m_AU(n + 8), &H2800 + n sets m_AU(n + 4) and m_AU(n + 12). Example: &HC0 written to
        ' &H2801 sets m_AU(5) and m_AU(13). Update_Sound runs after every call, whatever the
        ' address.
        Select Case Adresse
            Case &H2000 'PB0 (DDRB0) Pitch Voltage

                m_AU(0) = (Value And &H80) = &H80
                m_AU(8) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2001 'PB1 Atteck Timing C constant      DDRB1
                m_AU(1) = (Value And &H80) = &H80
                m_AU(9) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2002 'PB2 Inhibit VCO Pulses DDRB2
                m_AU(2) = (Value And &H80) = &H80
                m_AU(10) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2003 'CE_ND  PB3 DDRB3 Enable SN76477
                m_AU(3) = (Value And &H80) = &H80
                m_AU(11) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2800 ' PC0 DDRC0  Start sound effect  Avec le K10C IRQ
                m_AU(4) = (Value And &H80) = &H80
                m_AU(12) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2801 ' PC1 DDRC1 Modulate VCO frequency 
                m_AU(5) = (Value And &H80) = &H80
                m_AU(13) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2802 ' PC2 DDRC21 Enable External Envelope 
                m_AU(6) = (Value And &H80) = &H80
                m_AU(14) = (Value And &H40) = &H40
                Aff_AU()

            Case &H2803 'PC3 DDRC3  Enable Attack Decay
                m_AU(7) = (Value And &H80) = &H80
                m_AU(15) = (Value And &H40) = &H40
                Aff_AU()
            Case &H3000
                ' While MainForm.CheckForceMixer is checked, the program cannot change the mixer
                ' and the user's setting stays.
                If (Not MainForm.CheckForceMixer.Checked) Then
                    m_ValMixer = (Value And &H7)
                End If
                Aff_AU()

        End Select
        Update_Sound()

    End Sub
    ''' <summary>
    ''' Copies the flags, mixer and envelope mode to the debug controls, only while
    ''' MainForm.Debug_SN is set.
    ''' </summary>
    Private Sub Aff_AU()
        If MainForm.Debug_SN Then
            MainForm.CheckAU0.Checked = m_AU(0)
            MainForm.CheckAU1.Checked = m_AU(1)
            MainForm.CheckAU2.Checked = m_AU(2)
            MainForm.CheckAU3.Checked = m_AU(3)
            MainForm.CheckAU4.Checked = m_AU(4)
            MainForm.CheckAU5.Checked = m_AU(5)
            MainForm.CheckAU6.Checked = m_AU(6)
            MainForm.CheckAU7.Checked = m_AU(7)
            MainForm.CheckAU8.Checked = m_AU(8)
            MainForm.CheckAU9.Checked = m_AU(9)
            MainForm.CheckAU10.Checked = m_AU(10)
            MainForm.CheckAU11.Checked = m_AU(11)
            MainForm.CheckAU12.Checked = m_AU(12)
            MainForm.CheckAU13.Checked = m_AU(13)
            MainForm.CheckAU14.Checked = m_AU(14)
            MainForm.CheckAU15.Checked = m_AU(15)

            MainForm.CheckAU1.Checked = m_AU(1)
            MainForm.CheckAU1.Checked = m_AU(1)
            MainForm.CheckAU1.Checked = m_AU(1)
            MainForm.CheckAU1.Checked = m_AU(1)

            MainForm.NumericMixer.Value = m_ValMixer
            MainForm.NumericEnveloppe.Value = SN76477.envelope_mode

        End If
    End Sub
    ''' <summary>
    ''' Returns the next sound sample produced by SN76477.STREAM_UPDATE.
    ''' </summary>
    Public Function Son_Sn76477() As Short
        Return SN76477.STREAM_UPDATE()
    End Function


End Module
