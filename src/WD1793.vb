Public Module WD1793
    '-----------------------------------------------------------
    '  entrées/sorties fdc     page 52 (II.3.3)
    '-----------------------------------------------------------
    Dim Status As Byte
    Public Fd(706560) As Byte
    Dim Actual_Face As Byte
    Dim Octet As Integer
    Dim Actual_Commande As Byte
    Dim Actual_Step_Direction As Boolean
    Dim Track_Status As Byte
    Public Strg_FdC1793 As String = "Test FdC WD1793" & vbCrLf

    'IBM 3740

    'Track length : 7440 octets
    '***********************
    'Gap Intra Secteur : 26 octets, longueur : 19 octets
    'DAM (ID) : 6 octets
    'DATA : 128 octets
    'Gap Extra Secteur : 60 octets

    'Track length : 1 Face, 4608 octets
    '***********************
    ',Gap Intra Secteur : 8 octets, longueur : 74-6=68 octets
    'DAM (ID) : 6 octets
    'DATA : 512 octets
    'Gap Extra Secteur : 86 octets



    ' To access the different flags we use this bit-level index
    Dim NOT_READY As Byte = 7
    Dim PROTECT As Byte = 6
    Dim HEAD_LOADED As Byte = 5
    Dim SEEK_ERROR As Byte = 4
    Dim CRC_ERROR As Byte = 3
    Dim TRACK_00 As Byte = 2
    Dim INDEX As Byte = 1
    Dim BUSY As Byte = 0

    ' Write Commands
    Dim WRITE_PPROTECT As Byte = 6
    Dim RECORD_TYPE As Byte = 5
    ' Reading Commands
    Dim WRITE_FAULT As Byte = 5
    Dim RECORD_NOT_FOUND As Byte = 4
    Dim LOST_DATA As Byte = 2
    Dim DRQ As Byte = 1

    Dim R_Track As Byte
    Dim R_Sector As Byte
    Dim R_Data As Byte

    Dim _ERROR As Byte = &H0
    Dim _RESTORE As Byte = &H1
    Dim _SEEK As Byte = &H2
    Dim _STEP As Byte = &H3
    Dim _STEPIN As Byte = &H4
    Dim _STEPOUT As Byte = &H5
    Dim _READSECTOR As Byte = &H6
    Dim _WRITESECTOR As Byte = &H7
    Dim _READADR As Byte = &H8
    Dim _READTRACK As Byte = &H9
    Dim _WRITETRACK As Byte = &HA
    Dim _FORCEINT As Byte = &HB

    ''' <summary>
    ''' Byte offset in Fd. Each track takes 9216 bytes: face 0, then face 1, each 4608 bytes (9
    ''' sectors of 512). Sectors count from 1. Example: face 1, track 2, sector 3, byte 10 gives
    ''' 4608 + 18432 + 1024 + 10 = 24074.
    ''' </summary>
    Private Function Adresse(ByRef Face As Byte, ByRef Piste As Byte, ByRef Secteur As Byte, ByRef octet As Integer) As Integer
        Return Face * 4608 + Piste * 9216 + (Secteur - 1) * 512 + octet
    End Function

    Private Function Is_Bit(ByRef Octet As Byte, ByVal Rang As Byte) As Boolean
        ' Rang And 7 keeps the shift within the byte.
        If (Octet >> (Rang And 7)) And 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub Put_Bit(ByRef Octet As Byte, ByVal Rang As Byte, ByVal State As Boolean)

        Dim mask As Byte = 1 << Rang

        If State Then

            Octet = Octet Or mask

        Else

            mask = Not mask
            Octet = Octet And mask

        End If

    End Sub

    Public Sub Init_WD()

        R_Track = 0
        R_Sector = 1
        R_Data = 0
        R_Track = 0
        R_Sector = &H1
        Octet = &H0
        Actual_Commande = _ERROR
        ' True is the inward step direction used by StepCmd.
        Actual_Step_Direction = True

    End Sub

    Public Sub wd17xx_command_w(ByVal Cmd As Byte)
        If uPD765.Demande_Trace_FD Then
            Strg_FdC1793 = Strg_FdC1793 & "Commande = " & MainForm.Caractere_hex(Cmd) & vbCrLf
        End If

        ' Force interrupt is recorded before the BUSY test, so it is taken even while a transfer
        ' is running.
        If (Cmd And &HF0) = &HD0 Then
            Actual_Commande = _FORCEINT
            Put_Bit(Status, BUSY, False)
            Exit Sub
        End If


        ' An interrupt will stop whatever it is doing

        ' Is the controller busy
        If Is_Bit(Status, BUSY) Then
            Exit Sub
        End If
        If (Cmd And &HF0) = &H0 Then
            Actual_Commande = _RESTORE
            RestoreCmd()
            If uPD765.Demande_Trace_FD Then Strg_FdC1793 = Strg_FdC1793 & "RESTORE => Octet " & Octet &
                ", Track " & R_Track & ", Sector " & R_Sector & vbCrLf
        End If

        If (Cmd And &HF0) = &H10 Then
            Actual_Commande = _SEEK
            Seek()
        End If
        ' Step commands are decoded on the top three bits because bit 4 is the update flag.
        If (Cmd And &HE0) = &H20 Then
            Actual_Commande = _STEP
            StepCmd(Cmd)
        End If
        If (Cmd And &HE0) = &H40 Then
            Actual_Commande = _STEPIN
            StepSens(1)
        End If
        If (Cmd And &HE0) = &H60 Then
            Actual_Commande = _STEPOUT
            StepSens(0)
        End If
        ' Read and write sector leave the low five bits as flags.
        If (Cmd And &HE0) = &H80 Then
            Actual_Commande = _READSECTOR
            ReadCmd(Cmd)
        End If
        If (Cmd And &HE0) = &HA0 Then
            Actual_Commande = _WRITESECTOR
            WriteCmd(Cmd)
        End If
        If (Cmd And &HE0) = &HC0 Then
            Actual_Commande = _READADR
            MsgBox("Commande non implanté : Read Adress", MsgBoxStyle.OkOnly, "Oups...")
        End If
        If (Cmd And &HF0) = &HE0 Then
            Actual_Commande = _READTRACK
            MsgBox("Commande non implanté : Read Track", MsgBoxStyle.OkOnly, "Oups...")
        End If
        If (Cmd And &HF0) = &HF0 Then
            Actual_Commande = _WRITETRACK
            WriteTrack()
        End If

    End Sub


    Public Sub wd17xx_Side_Select(ByVal Face As Byte)
        Actual_Face = Face
    End Sub
    Private Sub WriteTrack()
        Track_Status = 0 'test

        ' Track_Status 0 starts the format state machine in wd17xx_data_w at the leading gap.
        Octet = &H0
        Status = &H0
        Put_Bit(Status, BUSY, True)
        Put_Bit(Status, DRQ, True) ' Demande de data
        Put_Bit(Status, HEAD_LOADED, True)
        If R_Track = 0 Then
            Put_Bit(Status, TRACK_00, True)
        Else
            Put_Bit(Status, TRACK_00, False)
        End If

    End Sub

    Private Sub WriteCmd(ByRef Cmd As Byte)
        ' Transfer starts at byte 0 of the sector given by R_Track and R_Sector, so both registers
        ' must be set before the command.
        Octet = &H0
        R_Sector = R_Sector
        R_Track = R_Track
        Status = &H0
        Put_Bit(Status, BUSY, True)
        Put_Bit(Status, DRQ, True) ' Demande de data
        Put_Bit(Status, HEAD_LOADED, True)
        If R_Track = 0 Then
            Put_Bit(Status, TRACK_00, True)
        Else
            Put_Bit(Status, TRACK_00, False)
        End If
    End Sub
    Private Sub ReadCmd(ByRef Cmd As Byte)
        Octet = &H0
        R_Sector = R_Sector
        R_Track = R_Track
        Status = &H0
        Put_Bit(Status, BUSY, True)
        Put_Bit(Status, DRQ, True) ' Demande de data
        Put_Bit(Status, HEAD_LOADED, True)
        If R_Track = 0 Then
            Put_Bit(Status, TRACK_00, True)
        Else
            Put_Bit(Status, TRACK_00, False)
        End If
    End Sub
    ''' <summary>
    ''' Restore leaves BUSY clear and Actual_Commande idle, so data bytes written after it are not
    ''' stored in the image.
    ''' </summary>
    Private Sub RestoreCmd()

        'OK Restore sets the head on track 0. It's equivalent to doing a step command to track 0, but faster.

        Init_WD()

        Status = &H0
        Octet = 0
        Put_Bit(Status, DRQ, True) ' Demande de data
        Put_Bit(Status, TRACK_00, True)
        Actual_Commande = _ERROR

    End Sub
    Private Sub Seek()
        ' The target track comes from the data register, which wd17xx_data_w sets on every byte.
        ' Tracks 0 to 68 are accepted. Above that, SEEK_ERROR is set and R_Track is kept.
        If R_Data < 69 Then
            Actual_Step_Direction = (R_Track < R_Data)
            R_Track = R_Data
            Status = &H0
            Put_Bit(Status, TRACK_00, (R_Track = 0))
            Put_Bit(Status, DRQ, True)
        Else
            Actual_Commande = _ERROR
            Status = &H0
            Put_Bit(Status, SEEK_ERROR, True)
            Put_Bit(Status, DRQ, True)
        End If
        Actual_Commande = _ERROR
    End Sub

    ''' <summary>
    ''' Sens 1 steps toward track 68, and 0 steps toward track 0.
    ''' </summary>
    Private Sub StepSens(ByVal Sens As Byte)

        'Sens = true vers 68, false vers 0;

        If Sens = 1 Then
            If R_Track + 1 < 69 Then
                R_Track += 1
                Actual_Step_Direction = True
                R_Track = R_Track
                Status = &H0
                Put_Bit(Status, TRACK_00, (R_Track = 0))
                Put_Bit(Status, DRQ, True)
            Else
                Actual_Commande = _ERROR
                Status = &H0
                Put_Bit(Status, SEEK_ERROR, True)
                Put_Bit(Status, DRQ, True)
            End If
        Else
            If R_Track > 0 Then
                R_Track -= 1
                Actual_Step_Direction = (R_Track < R_Track)
                R_Track = R_Track
                Status = &H0
                Put_Bit(Status, TRACK_00, (R_Track = 0))
                Put_Bit(Status, DRQ, True)
            Else
                Actual_Commande = _ERROR
                Status = &H0
                Put_Bit(Status, SEEK_ERROR, True)
                Put_Bit(Status, DRQ, True)
            End If
        End If

        If uPD765.Demande_Trace_FD Then
            Strg_FdC1793 = Strg_FdC1793 & "Step IN/OUT " & Sens & " (1= vers 68, 0 vers 0), ->Track :" & R_Track & vbCrLf

        End If

        Actual_Commande = _ERROR

    End Sub

    Private Sub StepCmd(ByVal Cmd As Byte)
        Dim Flag As Boolean = False

        ' If the current step direction is in, increment current track, Othrerwise decrement.
        If (Actual_Step_Direction) Then
            If (R_Track + 1 < 69) Then
                R_Track += 1
                Flag = False
            Else
                Actual_Commande = _ERROR
                Flag = True
            End If
        Else
            If (R_Track - 1 >= 0) Then
                R_Track -= 1
                Flag = False
            Else
                Actual_Commande = _ERROR
                Flag = True
            End If
        End If

        '   if U flag is set then update track reg
        If (Cmd And &H10) = &H10 Then
            R_Track = R_Track
        End If

        Status = &H0

        Put_Bit(Status, TRACK_00, (R_Track = 0))
        Put_Bit(Status, SEEK_ERROR, Flag)
        Put_Bit(Status, DRQ, True)
        Actual_Commande = _ERROR

    End Sub

    Public Sub wd17xx_track_w(ByVal Value As Byte)

        If uPD765.Demande_Trace_FD Then
            Strg_FdC1793 = Strg_FdC1793 & "Set Track = " & Value & vbCrLf
        End If
        R_Track = Value
    End Sub
    Public Sub wd17xx_sector_w(ByVal Value As Byte)
        If uPD765.Demande_Trace_FD Then
            Strg_FdC1793 = Strg_FdC1793 & "Set Sector = " & Value & vbCrLf
        End If
        R_Sector = Value
    End Sub
    Public Sub wd17xx_data_w(ByVal Value As Byte)
        ' Static so the counters survive between byte writes during one format.
        Static Track_Cpt As Integer
        Static Track_Status_Write As Integer

        R_Data = Value


        If Actual_Commande = _WRITESECTOR Then
            'Le Format ds la piste est Gap/DAM/FINDAM/Data/Gap
            'Ici on a déjà le Gap, le DAM et son Findam
            'En attente de DATA
            Fd(Adresse(Actual_Face, R_Track, R_Sector, Octet)) = Value
            If uPD765.Demande_Trace_FD Then Strg_FdC1793 = Strg_FdC1793 & "Ecriture data " & Octet & " = " & MainForm.Caractere_hex(Value) & vbCrLf
            Octet += 1
        End If

        If Actual_Commande = _WRITETRACK Then

            ' States are tested from 2 down to 0. A byte that changes the state is then not
            ' handled again by the next state's block in the same call.
            If Track_Status = 2 Then
                If Track_Cpt < 512 Then
                    Fd(Adresse(Actual_Face, R_Track, R_Sector, Track_Cpt)) = Value
                    If uPD765.Demande_Trace_FD And (Track_Cpt = 0) Then
                        Strg_FdC1793 = Strg_FdC1793 & "@ " & Track_Cpt & " => dans disquette! F=" & Actual_Face & " T=" & R_Track & " S=" & R_Sector & " v=" & Value & vbCrLf
                    End If
                End If
                Track_Cpt += 1
                ' Each sector pass is 567 bytes. The first 512 go to the image and the rest are
                ' CRC and gap. Octet is set to -1 because it is incremented at the end of this
                ' call.
                If Track_Cpt >= 567 Then
                    Track_Status_Write += 1
                    Octet = -1
                    ' Track_Status_Write starts at 1, so going past 9 means nine sectors are
                    ' written and the track is done.
                    If Track_Status_Write > 9 Then
                        Track_Status = 4
                    Else
                        Track_Status = 1
                    End If
                End If
            End If
            If Track_Status = 1 Then
                ' Within the ID field, the byte at count 18 becomes the sector number for the data
                ' that follows.
                If Octet = 18 Then
                    R_Sector = Value
                End If
                If Octet >= 58 Then
                    Track_Status = 2
                    Track_Cpt = 0
                    Octet = 0
                End If
            End If


            If Track_Status = 0 Then
                ' Leading gap of 146 bytes before the first ID field.
                If Octet >= 146 Then
                    Track_Status = 1
                    Octet = 0
                    Track_Status_Write = 1
                End If
            End If
            Octet += 1
        End If


        'OK : Le Format d'une piste est pas ex la piste 0 Plan 0 = 
        '1 Starting GAP1 of 30 Gap (0)
        'Repeat 26 times:
        '    a. Sector ID Field Gap of 6 Gap (1)
        '    b. 6-byte ID field DAM (ID) (1)
        '    c. 2-byte CRC (Ignored) Contenu du Sector (1)
        '    d. Sector gap of 11 bytes Gap (2)
        '   e. 6-byte AM Field DAM (Find) (2)
        '
        '    f. DATA Field (1)

        '    g.   2 - byte CRC Gap (3)

        '2 Sector Gap 3 of 27 Gap (3)
        '3 Ending GAP2 of 246 Gap (4)

    End Sub

    Public Function wd17xx_status_r(ByVal Value As Integer) As Byte
        'The WD1793 contains the following six registers : a Status Register, Track Register, Sector Register, DATA Register and an additional register called the Command Register.

        If Actual_Commande = _READSECTOR Or Actual_Commande = _WRITESECTOR Then
            ' A sector transfer ends only here. Once 512 bytes have passed, the next status read
            ' clears BUSY and DRQ and returns to idle, so the guest must poll status.
            If Octet > 511 Then
                Actual_Commande = _ERROR
                Status = 0
            End If
        End If

        If Actual_Commande = _WRITETRACK Then

            ' State 4 is reached after the ninth sector in wd17xx_data_w.
            If Track_Status = 4 Then
                Actual_Commande = _ERROR
                Status = 0
            End If
        End If
        Return Status

    End Function
    Public Function wd17xx_track_r(ByVal Value As Integer) As Byte
        Return R_Track
    End Function
    Public Function wd17xx_sector_r(ByVal Value As Integer) As Byte
        Return R_Sector
    End Function
    Public Function wd17xx_data_r(ByVal Value As Integer) As Byte

        Dim Resultat As Byte = 0

        ' Outside a sector read the result is 0, but Octet still advances.
        If Actual_Commande = _READSECTOR Then

            Resultat = Fd(Adresse(Actual_Face, R_Track, R_Sector, Octet))

        End If

        If uPD765.Demande_Trace_FD Then Strg_FdC1793 = Strg_FdC1793 & "Lecture data " & Octet & " = " & MainForm.Caractere_hex(Resultat) & vbCrLf

        Octet += 1
        Return Resultat
    End Function
End Module
