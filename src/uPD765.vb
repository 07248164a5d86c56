''' <summary>
''' Emulates a floppy disk controller over two in-memory disk images. Command bytes are written one
''' by one through Ecrit_Registre until Longueur_Cmd says the command is complete; Execution_Cmde
''' then dispatches it, and the command either finishes at once or enters a data phase. In that
''' phase each byte moves through Lecture_DMA or Ecriture_DMA between the bus and Fd0 or Fd1. An NMI
''' is requested between bytes and INT at the end of the sector. Results are then read back one at a
''' time with Lecture_Registre, while Lecture_Status reports the phase through Main. Status_uPD,
''' Nb_cmd and the Command and Result buffers are shared by all these calls, so every handler resets
''' Nb_cmd and sets the next phase itself; with Demande_Trace_FD set, each step is appended to
''' Strg_FdC765.
''' </summary>
Public Module uPD765

    Private Nb_cmd, Nb_Resu, Pointeur_ecriture As Byte
    Private Cmd As Byte = 0
    Private ST0, ST1, ST2, ST3 As Byte
    Private NCN, EQT, GPL, STP, HLT, ND, HUT, SRT, DTL, SC, D As Byte
    Private US, C, H, R, N As Byte
    Private Status_uPD As State_uPD
    Private Main As Byte
    Private Command(9) As Byte
    Private Result(9) As Byte
    Private PCN(4) As Byte
    ''' <summary>
    ''' Fd0 is the image for unit 0 and Fd1 for every other unit number; Adresse maps head, track,
    ''' sector and byte to an index in them.
    ''' </summary>
    Public Fd0(819200) As Byte
    Public Fd1(819200) As Byte
    Public DiskA_type, DiskB_type As Type_Disk
    ''' <summary>
    ''' Position inside the sector being transferred; set to 0 when a transfer starts or completes.
    ''' </summary>
    Private Octet_Courant As Integer = 0
    Public Strg_FdC765 As String = "Test FdC" & vbCrLf
    Public Strg_SN As String = "Suivi SN76477" & vbCrLf & "Attention, Fréquences approximatives." & vbCrLf
    Public Demande_Trace_FD As Boolean = False
    Public Demande_Trace_MEA As Boolean = False

    Dim Tempo_INT As New Timer()
    Dim Tempo_NMI As New Timer()

    Public Enum State_uPD
        Commande = 1
        Execute = 2
        Resultat = 3
    End Enum
    Public Enum Type_Disk
        HE2 = 1
        HE8 = 2
        HE7 = 3
        HMD = 4
    End Enum

    ''' <summary>
    ''' Total byte count of each command, first byte included, indexed by its low four bits:
    ''' &amp;H46 gives index 6 and 9 bytes, the command plus Command(1) to Command(8) as read by
    ''' Read_data.
    ''' </summary>
    Dim Longueur_Cmd As Byte() = New Byte(31) {1, 1, 9, 3, 2, 9, 9, 2, 1, 9, 2, 1, 9, 6, 1, 3, 1, 9, 1, 1, 1, 1, 9, 1, 1, 9, 1, 1, 1, 9, 1, 1}

    ''' <summary>
    ''' Sectors are 512 bytes apart. For HE8, head 1, track 2, sector 3, byte 5 gives 5120 + 20480 +
    ''' 1536 + 5 = 27141. HE2 ignores the head and uses 5120 bytes per track; other types use 4608
    ''' per head and 9216 per track.
    ''' </summary>
    Private Function Adresse(ByRef Face As Byte, ByRef Piste As Byte, ByRef Secteur As Byte, ByRef octet As Integer, TypeDsk As Type_Disk) As Integer

        If TypeDsk = Type_Disk.HE2 Then
            Adresse = Piste * 16 * 16 * 20 + Secteur * 512 + octet
        ElseIf TypeDsk = Type_Disk.HE8 Then
            Adresse = Face * 16 * 16 * 20 + Piste * 16 * 16 * 40 + Secteur * 512 + octet
        Else
            Adresse = Face * 16 * 16 * 18 + Piste * 16 * 16 * 36 + Secteur * 512 + octet
        End If

    End Function

    ''' <summary>
    ''' Returns to the command phase with Main at &amp;H80 and clears the INT and NMI requests
    ''' shared with the rest of the emulator.
    ''' </summary>
    Public Sub Init_uPD()

        Status_uPD = State_uPD.Commande

        Nb_cmd = 0
        Nb_Resu = 0
        Cmd = 0

        NCN = 0
        EQT = 0
        GPL = 0
        STP = 0
        HLT = 0
        ND = 0
        HUT = 0
        SRT = 0
        DTL = 0
        SC = 0
        D = 0
        PCN(0) = 0
        PCN(1) = 0
        PCN(2) = 0
        PCN(3) = 0

        ST0 = 0
        ST1 = 0
        ST2 = 0
        ST3 = 0

        C = 0
        H = 0
        R = 0
        N = 0

        Octet_Courant = 0

        Main = &H80

        Disc2_NMI = False
        Disc2_INT = False

    End Sub

    Public Sub Lance_interrup_uPD()
        If Demande_Trace_FD Then Strg_FdC765 &= " INT Demandée par le uPD ! " & vbCrLf
        Disc2_INT = True
    End Sub

    ''' <summary>
    ''' Only raises the NMI flag and records the delay in Wait_Time_NMI: 160 when a transfer starts
    ''' and 20 between bytes.
    ''' </summary>
    Public Sub Lance_NMI_uPD(ByRef Wait_Time As Long)
        Disc2_NMI = True
        Wait_Time_NMI = Wait_Time
    End Sub

    ''' <summary>
    ''' Returns 0 outside the result phase. Each read hands out the next Result byte; after the last
    ''' of Nb_Resu, such as the seventh after Read data, the controller returns to the command
    ''' phase.
    ''' </summary>
    Public Function Lecture_Registre() As Byte
        Dim Reg As Byte

        If Status_uPD <> State_uPD.Resultat Then
            Lecture_Registre = 0
        Else
            Reg = Result(Pointeur_ecriture)
            Lecture_Registre = Reg
            Pointeur_ecriture = Pointeur_ecriture + 1
            If Pointeur_ecriture >= Nb_Resu Then
                Status_uPD = State_uPD.Commande
                Main = &H80
            End If
            If Demande_Trace_FD Then Strg_FdC765 &= "<- " & MainForm.Caractere_hex(Reg) & vbCrLf
        End If

    End Function

    ''' <summary>
    ''' Main is &amp;H80 while commands are accepted, &amp;HC0 while result bytes wait, and 0 during
    ''' a data transfer.
    ''' </summary>
    Public Function Lecture_Status() As Byte

        Lecture_Status = Main

    End Function

    ''' <summary>
    ''' Ignored outside the execution phase. A sector of 256*N bytes gets an NMI after each byte but
    ''' the last. The last byte switches to the result phase and raises INT instead. With N 2 that
    ''' is 511 NMIs and then one INT; with N 0 the first byte ends the transfer.
    ''' </summary>
    Public Sub Ecriture_DMA(ByRef Octet As Byte)

        If Status_uPD = State_uPD.Execute Then
            If US = 0 Then
                Fd0(Adresse(H, C, R, Octet_Courant, DiskA_type)) = Octet
            Else
                Fd1(Adresse(H, C, R, Octet_Courant, DiskB_type)) = Octet
            End If
            Octet_Courant = Octet_Courant + 1
            If Octet_Courant >= (256 * N) Then
                Octet_Courant = 0
                Status_uPD = State_uPD.Resultat
                Main = &HC0
                Call Lance_interrup_uPD()
            Else
                Dim WT As Long = 20
                Call Lance_NMI_uPD(WT)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same address, counter and NMI or INT sequence as Ecriture_DMA, and returns 0
    ''' outside the execution phase.
    ''' </summary>
    Public Function Lecture_DMA() As Byte
        Dim Reg As Byte

        If Status_uPD <> State_uPD.Execute Then
            Lecture_DMA = 0
        Else
            If Demande_Trace_FD Then
                Strg_FdC765 &= "."
            End If
            If US = 0 Then
                Reg = Fd0(Adresse(H, C, R, Octet_Courant, DiskA_type))
            Else
                Reg = Fd1(Adresse(H, C, R, Octet_Courant, DiskB_type))
            End If
            Lecture_DMA = Reg

            Octet_Courant = Octet_Courant + 1
            If Octet_Courant >= (256 * N) Then
                Octet_Courant = 0
                Status_uPD = State_uPD.Resultat
                Main = &HC0
                Call Lance_interrup_uPD()
            Else
                Dim WT As Long = 20
                Call Lance_NMI_uPD(WT)

            End If
        End If

    End Function

    ''' <summary>
    ''' Bytes are stored until the count for the first byte's command is reached, and then the
    ''' command runs; bytes written in any other phase are dropped. A lone &amp;H08 completes at
    ''' once as Sense interrupt status.
    ''' </summary>
    Public Sub Ecrit_Registre(ByRef Valeur As Byte)

        If Status_uPD = State_uPD.Commande Then
            Command(Nb_cmd) = Valeur
            Cmd = Command(0) And &HF
            If Demande_Trace_FD Then Strg_FdC765 &= MainForm.Caractere_hex(Valeur) & " "
            If Longueur_Cmd(Cmd) = Nb_cmd + 1 Then
                Status_uPD = State_uPD.Execute
                Call Execution_Cmde()
            Else
                Nb_cmd = Nb_cmd + 1
            End If
        End If

    End Sub

    Public Sub Specify()
        HUT = Command(1) And &HF
        SRT = (Command(1) >> 4) And &HF
        HLT = (Command(2) >> 1) And &H7F
        ND = Command(2) And &H1
        Main = &H80
        ST3 = &H20
        Status_uPD = State_uPD.Commande
        Nb_cmd = 0
    End Sub

    ''' <summary>
    ''' Having no unit byte, it reports ST0 and the cylinder of the unit left in US by the previous
    ''' command, then clears bit 1 of ST0, which Seek_Head sets.
    ''' </summary>
    Public Sub Sense_interrupt_status()

        Main = &HC0
        Result(0) = ST0
        Result(1) = PCN(US)
        Nb_Resu = 2
        Pointeur_ecriture = 0
        Status_uPD = State_uPD.Resultat
        ST0 = ST0 And Not &H2
        ST3 = &H28
        Nb_cmd = 0

    End Sub
    Public Sub Sense_Drive_Status()

        Main = &HC0
        Result(0) = ST3
        Nb_Resu = 1
        Pointeur_ecriture = 0
        Status_uPD = State_uPD.Resultat
        Nb_cmd = 0
        ST0 = 0
        SC = 0

    End Sub
    ''' <summary>
    ''' The transfer starts only when the unit's recorded cylinder equals C, and the result bytes
    ''' are prepared now to be read after the last data byte. Otherwise the command ends at once
    ''' with error status and INT.
    ''' </summary>
    Public Sub Read_data()
        US = Command(1) And &H3
        C = Command(2)
        H = Command(3)
        R = Command(4)
        N = Command(5)
        EQT = Command(6)
        GPL = Command(7)
        DTL = Command(8)

        If PCN(US) = C Then
            Main = &H0
            ST0 = 0
            ST1 = 0
            ST2 = 0
            ST3 = &H28
            Result(0) = ST0
            Result(1) = ST1
            Result(2) = ST2
            Result(3) = C
            Result(4) = H
            Result(5) = R
            Result(6) = N
            Octet_Courant = 0
            Nb_Resu = 7
            Pointeur_ecriture = 0
            Status_uPD = State_uPD.Execute
            Nb_cmd = 0
            Dim WT As Long = 160
            Call Lance_NMI_uPD(WT)
        Else
            Main = &HC0
            ST0 = &HFF
            ST1 = 4
            ST2 = 0
            ST3 = &H28
            Result(0) = ST0
            Result(1) = ST1
            Result(2) = ST2
            Result(3) = C
            Result(4) = H
            Result(5) = R
            Result(6) = N
            Nb_Resu = 7
            Pointeur_ecriture = 0
            Status_uPD = State_uPD.Resultat
            Nb_cmd = 0
            Call Lance_interrup_uPD()
        End If

    End Sub

    ''' <summary>
    ''' Unlike Read_data, no cylinder check is made before entering the transfer.
    ''' </summary>
    Public Sub Write_data()

        US = Command(1) And &H3
        C = Command(2)
        H = Command(3)
        R = Command(4)
        N = Command(5)
        EQT = Command(6)
        GPL = Command(7)
        DTL = Command(8)
        Main = &H0
        ST0 = 0
        ST1 = 0
        ST2 = 0
        ST3 = &H28
        Result(0) = ST0
        Result(1) = ST1
        Result(2) = ST2
        Result(3) = C
        Result(4) = H
        Result(5) = R
        Result(6) = N
        Octet_Courant = 0
        Nb_Resu = 7
        Pointeur_ecriture = 0
        Status_uPD = State_uPD.Execute
        Nb_cmd = 0
        Dim WT As Long = 160
        Call Lance_NMI_uPD(WT)

    End Sub

    ''' <summary>
    ''' The seek completes instantly: PCN takes the new cylinder, ST0 gets bit 1 for Sense interrupt
    ''' status to report, and INT is raised with no result bytes.
    ''' </summary>
    Public Sub Seek_Head()

        US = Command(1) And &H3
        NCN = Command(2)
        PCN(US) = NCN
        Main = &H80
        Nb_Resu = 0
        Pointeur_ecriture = 0
        ST0 = &H2
        ST1 = 0
        ST2 = 0
        ST3 = 0
        Status_uPD = State_uPD.Commande
        Nb_cmd = 0
        Call Lance_interrup_uPD()
    End Sub

    Public Sub Recalibrate()

        US = Command(1) And &H3
        C = 0
        PCN(US) = 0
        Main = &H80
        ST0 = &H20
        ST1 = 0
        ST2 = 0
        ST3 = &H20
        Status_uPD = State_uPD.Commande
        Nb_cmd = 0
        Call Lance_interrup_uPD()

    End Sub
    ''' <summary>
    ''' C, H and R are not taken from this command and keep their last values, so the data bytes
    ''' that follow go through Ecriture_DMA to that sector's address, counted with the new N.
    ''' </summary>
    Public Sub Format_Track()

        US = Command(1) And &H3
        N = Command(2)
        SC = Command(3)
        GPL = Command(4)
        D = Command(5)
        Main = &H0
        ST0 = 0
        ST1 = 0
        ST2 = 0
        ST3 = &H28
        Result(0) = ST0
        Result(1) = ST1
        Result(2) = ST2
        Result(3) = C
        Result(4) = H
        Result(5) = R
        Result(6) = N
        Octet_Courant = 0
        Nb_Resu = 7
        Pointeur_ecriture = 0
        Status_uPD = State_uPD.Execute
        Nb_cmd = 0

        Dim WT As Long = 160
        Call Lance_NMI_uPD(WT)

    End Sub

    ''' <summary>
    ''' Codes reaching Case Else, such as a first byte whose low bits are 0 or &amp;HE, end with a
    ''' single result byte &amp;H80 and no interrupt.
    ''' </summary>
    Public Sub Execution_Cmde()
        If Demande_Trace_FD Then Strg_FdC765 &= vbCrLf & "   => "
        Select Case Cmd
            Case &H2
                If Demande_Trace_FD Then Strg_FdC765 &= "Read a track" & vbCrLf
            Case &H3
                If Demande_Trace_FD Then Strg_FdC765 &= "Specify" & vbCrLf
                Call Specify()
            Case &H4
                If Demande_Trace_FD Then Strg_FdC765 &= "Sense Drive Status" & vbCrLf
                Call Sense_Drive_Status()
            Case &H5
                If Demande_Trace_FD Then Strg_FdC765 &= "Write data" & vbCrLf
                Call Write_data()
            Case &H6
                If Demande_Trace_FD Then Strg_FdC765 &= "Read data" & vbCrLf
                Call Read_data()

            Case &H7
                If Demande_Trace_FD Then Strg_FdC765 &= "Recalibrate" & vbCrLf
                Call Recalibrate()
            Case &H8
                If Demande_Trace_FD Then Strg_FdC765 &= "Sense interrupt status" & vbCrLf
                Call Sense_interrupt_status()
            Case &H9
                If Demande_Trace_FD Then Strg_FdC765 &= "Write deleted data" & vbCrLf
            Case &HA
                If Demande_Trace_FD Then Strg_FdC765 &= "read ID" & vbCrLf
            Case &HC
                If Demande_Trace_FD Then Strg_FdC765 &= "Read deleted data" & vbCrLf
            Case &HD
                If Demande_Trace_FD Then Strg_FdC765 &= "Format a track" & vbCrLf
                Call Format_Track()
            Case &HF
                If Demande_Trace_FD Then Strg_FdC765 &= "Seek" & vbCrLf
                Call Seek_Head()
            Case &H11
                If Demande_Trace_FD Then Strg_FdC765 &= "Scan equal" & vbCrLf
            Case &H19
                If Demande_Trace_FD Then Strg_FdC765 &= "Scan low or equal" & vbCrLf
            Case &H1D
                If Demande_Trace_FD Then Strg_FdC765 &= "Scan high or equal" & vbCrLf
            Case Else
                If Demande_Trace_FD Then Strg_FdC765 &= "Erreur sur commande passée !" & vbCrLf
                ST0 = &H80 ' Commande invalide
                Status_uPD = State_uPD.Resultat
                Main = &HC0
                Result(0) = ST0
                Nb_Resu = 1
                Pointeur_ecriture = 0
                Nb_cmd = 0
        End Select

    End Sub

End Module
