' Coeur d'exécution du Z80 (processeur de l'Hector et processeur du Disc 2).
' Une instruction par appel de execute_OneShot ; les instructions de bloc font une itération
' par appel et se répètent en reculant PC de 2. Le désassembleur (desa_Z80) est dans
' Z80.Desassembleur.vb, autre partie de la même classe.

Partial Public Class Z80

    ' Bits du registre F
    Private Const FLAG_C As Integer = &H1
    ''' <summary>
    ''' FLAG_N is set by Sub_A, Sbc_A, Cp_A, Sbc_HL, Bloc_CP, CPL and the Tab_Dec entries, and Add_A
    ''' and Adc_A clear it; Daa reads it back to decide whether to subtract or add its correction.
    ''' </summary>
    Private Const FLAG_N As Integer = &H2
    Private Const FLAG_PV As Integer = &H4
    ''' <summary>
    ''' FLAG_3 and FLAG_5 copy bits 3 and 5 of some value, and each operation picks the source: the
    ''' 8-bit result in Tab_SZ53, the operand in Cp_A, the high byte of the address in indexed BIT,
    ''' and A plus the copied byte in Bloc_LD.
    ''' </summary>
    Private Const FLAG_3 As Integer = &H8
    Private Const FLAG_H As Integer = &H10
    Private Const FLAG_5 As Integer = &H20
    Private Const FLAG_Z As Integer = &H40
    Private Const FLAG_S As Integer = &H80

    ' Tables de drapeaux précalculées (communes à tous les processeurs, en lecture seule)
    Private Shared ReadOnly Tab_SZ53(255) As Integer   'S, Z, bits 5 et 3 d'un octet
    ''' <summary>
    ''' Adds PV when the byte holds an even number of 1 bits, so Tab_SZ53P(0) is 44h (Z and PV); the
    ''' logic operations, rotations, IN and RRD/RLD take their flags from it.
    ''' </summary>
    Private Shared ReadOnly Tab_SZ53P(255) As Integer  'idem + parité
    ''' <summary>
    ''' Indexed by the value after the increment and holds everything except C, which Inc8 carries
    ''' over. Example index 80h: S from bit 7, PV because 7Fh+1 overflowed into the sign, H because
    ''' the low nibble wrapped to 0, giving 94h.
    ''' </summary>
    Private Shared ReadOnly Tab_Inc(255) As Integer    'drapeaux de INC (sauf C), indexé par le résultat
    ''' <summary>
    ''' Indexed by the value after the decrement, with N always set. Example index 7Fh: bits 5 and 3
    ''' give 28h, plus N, PV (80h−1 crossed the sign) and H (low nibble F means a borrow from bit
    ''' 4), giving 3Eh.
    ''' </summary>
    Private Shared ReadOnly Tab_Dec(255) As Integer    'drapeaux de DEC (sauf C), indexé par le résultat

    ' Registres
    Private zA, zF, zB, zC, zD, zE, zH, zL As Integer
    ''' <summary>
    ''' These four hold whole 16-bit values kept in 0..FFFFh by masking at each update, while A..L
    ''' are separate bytes that the code pairs on the fly as (B &lt;&lt; 8) Or C.
    ''' </summary>
    Private zIX, zIY, zSP, zPC As Integer
    ''' <summary>
    ''' Each alternate pair is stored packed with its first register in the high byte; EX AF,AF' and
    ''' EXX swap them with the split live registers.
    ''' </summary>
    Private zAF2, zBC2, zDE2, zHL2 As Integer 'jeu alternatif
    Private zI As Integer
    ''' <summary>
    ''' Incremented and masked to 7 bits on each opcode fetch in execute_OneShot, on each prefixed
    ''' second byte and on each interrupt acknowledge, so bit 7 can never come from counting.
    ''' </summary>
    Private zR As Integer  '7 bits bas du registre R (compteur de rafraîchissement)
    ''' <summary>
    ''' Holds the value 0 or 80h; LD A,R rebuilds R as zR Or zR7.
    ''' </summary>
    Private zR7 As Integer 'bit 7 de R, fixé seulement par LD R,A
    Private IFF1, IFF2 As Boolean
    ''' <summary>
    ''' interrupt() treats 0 and 1 alike (jump to 38h) and 2 as a vector read; the ED IM opcodes are
    ''' the only writers besides Z80Reset.
    ''' </summary>
    Private Mode_IM As Integer
    ''' <summary>
    ''' execute_OneShot clears it first and HALT sets it again, so it is true only while the last
    ''' instruction run was HALT; interrupt and NMI then step PC past the HALT byte before pushing
    ''' it.
    ''' </summary>
    Private Halte As Boolean       'HALT en cours : PC reste sur l'instruction HALT
    ''' <summary>
    ''' Cleared at the start of every execute_OneShot, so it lasts exactly from EI until the
    ''' following instruction has run; interrupt() refuses while it is set.
    ''' </summary>
    Private EI_Attente As Boolean  'vrai juste après EI : pas d'interruption avant la fin de l'instruction suivante
    ''' <summary>
    ''' A Boolean field starts at False, so until Init_Processeur(True) is called an instance reads
    ''' and writes the Disc 2 bus.
    ''' </summary>
    Private Proc_Hector As Boolean 'vrai : Z80 de l'Hector, faux : Z80 du Disc 2

    ''' <summary>
    ''' Runs once for the type before any instance is used; every table entry depends only on its
    ''' index byte, so the tables can be shared by both processors.
    ''' </summary>
    Shared Sub New()
        Dim i, s, p, n, bit As Integer
        For i = 0 To 255
            ' S, 5 and 3 sit at the same positions as the byte's own bits, so a mask is enough: i
            ' = A8h gives s = A8h, and i = 0 adds Z to give 40h.
            s = i And (FLAG_S Or FLAG_5 Or FLAG_3)
            If i = 0 Then s = s Or FLAG_Z
            Tab_SZ53(i) = s
            ' p is the XOR of the eight bits; p = 0 means an even count, which sets PV.
            p = 0
            n = i
            For bit = 0 To 7
                p = p Xor (n And 1)
                n >>= 1
            Next
            If p = 0 Then Tab_SZ53P(i) = s Or FLAG_PV Else Tab_SZ53P(i) = s
            ' INC and DEC never take parity; PV marks only the signed overflow, which can happen
            ' only at result 80h for INC and 7Fh for DEC.
            Tab_Inc(i) = s
            If i = &H80 Then Tab_Inc(i) = Tab_Inc(i) Or FLAG_PV
            If (i And &HF) = 0 Then Tab_Inc(i) = Tab_Inc(i) Or FLAG_H
            Tab_Dec(i) = s Or FLAG_N
            If i = &H7F Then Tab_Dec(i) = Tab_Dec(i) Or FLAG_PV
            If (i And &HF) = &HF Then Tab_Dec(i) = Tab_Dec(i) Or FLAG_H
        Next
    End Sub

#Region "Registres vus de l'extérieur (débogueur)"

    ''' <summary>
    ''' The register properties serve the debugger; each setter masks to 8 or 16 bits so the fields
    ''' keep the range the execution code assumes, e.g. regA = 1FFh stores FFh.
    ''' </summary>
    Public Property regPC As Integer
        Get
            Return zPC
        End Get
        Set(value As Integer)
            zPC = value And &HFFFF
        End Set
    End Property

    Public Property regA As Integer
        Get
            Return zA
        End Get
        Set(value As Integer)
            zA = value And &HFF
        End Set
    End Property

    Public Property regB As Integer
        Get
            Return zB
        End Get
        Set(value As Integer)
            zB = value And &HFF
        End Set
    End Property

    Public Property regC As Integer
        Get
            Return zC
        End Get
        Set(value As Integer)
            zC = value And &HFF
        End Set
    End Property

    ''' <summary>
    ''' D and E live as separate bytes; the getter joins them and the setter splits, e.g. 1234h
    ''' gives D = 12h and E = 34h.
    ''' </summary>
    Public Property regDE As Integer
        Get
            Return (zD << 8) Or zE
        End Get
        Set(value As Integer)
            zD = (value >> 8) And &HFF
            zE = value And &HFF
        End Set
    End Property

    Public Property regHL As Integer
        Get
            Return (zH << 8) Or zL
        End Get
        Set(value As Integer)
            zH = (value >> 8) And &HFF
            zL = value And &HFF
        End Set
    End Property

    Public Property regIX As Integer
        Get
            Return zIX
        End Get
        Set(value As Integer)
            zIX = value And &HFFFF
        End Set
    End Property

    Public Property regIY As Integer
        Get
            Return zIY
        End Get
        Set(value As Integer)
            zIY = value And &HFFFF
        End Set
    End Property

    Public Property regSP As Integer
        Get
            Return zSP
        End Get
        Set(value As Integer)
            zSP = value And &HFFFF
        End Set
    End Property

    ''' <summary>
    ''' The alternate pairs are set packed; the high byte becomes A, B, D or H at the next EX AF,AF'
    ''' or EXX.
    ''' </summary>
    Public Property regAF_ As Integer
        Get
            Return zAF2
        End Get
        Set(value As Integer)
            zAF2 = value And &HFFFF
        End Set
    End Property

    Public Property regBC_ As Integer
        Get
            Return zBC2
        End Get
        Set(value As Integer)
            zBC2 = value And &HFFFF
        End Set
    End Property

    Public Property regDE_ As Integer
        Get
            Return zDE2
        End Get
        Set(value As Integer)
            zDE2 = value And &HFFFF
        End Set
    End Property

    Public Property regHL_ As Integer
        Get
            Return zHL2
        End Get
        Set(value As Integer)
            zHL2 = value And &HFFFF
        End Set
    End Property

    ''' <summary>
    ''' Each flag property reads one bit of zF; the setters go through Met_Drapeau so the other bits
    ''' of F are left as they were.
    ''' </summary>
    Public Property fC As Boolean
        Get
            Return (zF And FLAG_C) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_C, value)
        End Set
    End Property

    Public Property fN As Boolean
        Get
            Return (zF And FLAG_N) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_N, value)
        End Set
    End Property

    Public Property fPV As Boolean
        Get
            Return (zF And FLAG_PV) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_PV, value)
        End Set
    End Property

    Public Property fH As Boolean
        Get
            Return (zF And FLAG_H) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_H, value)
        End Set
    End Property

    Public Property fZ As Boolean
        Get
            Return (zF And FLAG_Z) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_Z, value)
        End Set
    End Property

    Public Property fS As Boolean
        Get
            Return (zF And FLAG_S) <> 0
        End Get
        Set(value As Boolean)
            Met_Drapeau(FLAG_S, value)
        End Set
    End Property

    ''' <summary>
    ''' Sets or clears only the bits in masque; zF stays within 0..FFh as long as masque does.
    ''' </summary>
    Private Sub Met_Drapeau(ByVal masque As Integer, ByVal valeur As Boolean)
        If valeur Then
            zF = zF Or masque
        Else
            zF = zF And Not masque
        End If
    End Sub

#End Region

#Region "Initialisation"

    ''' <summary>
    ''' Choisit le bus du processeur : True pour le Z80 de l'Hector, False pour celui du Disc 2.
    ''' </summary>
    Public Sub Init_Processeur(ByVal Hector_Proc As Boolean)
        ' This choice routes every LitMem, EcrMem, LitPort and EcrPort call, and peekb, for this
        ' instance, so it has to be made before the first execute_OneShot.
        Proc_Hector = Hector_Proc
    End Sub

    ''' <summary>
    ''' RESET : PC à 0, interruptions interdites, mode 0, pas de HALT. Ne touche pas la mémoire.
    ''' </summary>
    Public Sub Z80Reset(ByVal tstates As Long, ByVal tstates_frame As Long)
        ' Only the listed state is set; B to L, IX, IY and the alternate set keep their previous
        ' values.
        zPC = 0
        zI = 0
        zR = 0
        zR7 = 0
        IFF1 = False
        IFF2 = False
        Mode_IM = 0
        Halte = False
        EI_Attente = False
        zA = &HFF
        zF = &HFF
        zSP = &HFFFF
    End Sub

#End Region

#Region "Bus mémoire et ports"

    ''' <summary>
    ''' The byte is masked so callers can shift and OR it into words without stray high bits.
    ''' </summary>
    Private Function LitMem(ByVal adr As Integer) As Integer
        If Proc_Hector Then
            Return Hector.MemR(adr) And &HFF
        Else
            Return Disc2.MemR(adr) And &HFF
        End If
    End Function

    Private Sub EcrMem(ByVal adr As Integer, ByVal valeur As Integer)
        If Proc_Hector Then
            ' Masking first keeps CByte in 0..255, where it cannot overflow; the Disc 2 side is
            ' given the masked Integer.
            Hector.MemW(adr, CByte(valeur And &HFF))
        Else
            Disc2.MemW(adr, valeur And &HFF)
        End If
    End Sub

    Private Function LitPort(ByVal port As Integer) As Integer
        If Proc_Hector Then
            ' The port number is the full 16-bit value built by the caller (high byte from A or
            ' B), passed on unchanged.
            Return Hector.inb(port) And &HFF
        Else
            Return Disc2.inb(port) And &HFF
        End If
    End Function

    Private Sub EcrPort(ByVal port As Integer, ByVal valeur As Integer)
        If Proc_Hector Then
            Hector.outb(port, CByte(valeur And &HFF))
        Else
            Disc2.outb(port, valeur And &HFF)
        End If
    End Sub

    ''' <summary>
    ''' Lecture d'un octet de la mémoire de ce processeur, sans effet de bord (débogueur,
    ''' désassembleur). Pour l'Hector, même carte que Hector.MemR, sans passer par elle : la lecture
    ''' de 3000h y fait avancer la cassette ; ici 3000h rend l'octet de la mémoire.
    ''' </summary>
    Public Function peekb(ByVal adr As Integer) As Integer
        ' Wraps the address, then rebuilds the Hector memory map by hand from the keyboard rows,
        ' the active ROM page, the video page and mem_P0.
        adr = adr And &HFFFF
        If Not Proc_Hector Then Return Disc2.MemR(adr) And &HFF
        If adr < &H4000 Then
            ' The eight bytes from 3800h to 3807h come from Hector.keyboard, index adr − 3800h.
            If adr >= &H3800 And adr <= &H3807 Then Return Hector.keyboard(adr - &H3800) And &HFF
            ' An ActivRomPage other than 1 or 2 falls through to mem_P0 below.
            If Hector.ActivRomPage = 1 Then Return Hector.mem_P1(adr)
            If Hector.ActivRomPage = 2 Then Return Hector.mem_P2(adr)
        ElseIf adr >= &HC000 And Hector.ActivVideoPage = 1 Then
            Return Hector.mem_H(adr)
        End If
        Return Hector.mem_P0(adr)
    End Function

    ' Octet suivant à PC
    Private Function Octet_PC() As Integer
        ' Reads before advancing, and PC wraps from FFFFh to 0.
        Dim v As Integer = LitMem(zPC)
        zPC = (zPC + 1) And &HFFFF
        Return v
    End Function

    ' Mot de 16 bits suivant à PC (poids faible d'abord)
    Private Function Mot_PC() As Integer
        ' Low byte first, each step with its own wrap, so an operand starting at FFFFh takes its
        ' high byte from 0.
        Dim v As Integer = LitMem(zPC)
        zPC = (zPC + 1) And &HFFFF
        v = v Or (LitMem(zPC) << 8)
        zPC = (zPC + 1) And &HFFFF
        Return v
    End Function

    Private Function LitMot(ByVal adr As Integer) As Integer
        ' Low byte at adr, high byte at adr+1 wrapped, the same layout Empile writes.
        Return LitMem(adr) Or (LitMem((adr + 1) And &HFFFF) << 8)
    End Function

    Private Sub EcrMot(ByVal adr As Integer, ByVal valeur As Integer)
        ' Writes low then high; an address of FFFFh puts the high byte at 0.
        EcrMem(adr, valeur And &HFF)
        EcrMem((adr + 1) And &HFFFF, valeur >> 8)
    End Sub

    Private Sub Empile(ByVal valeur As Integer)
        ' High byte goes to SP−1, then low to SP−2, so the word reads back little-endian from SP
        ' with Depile or LitMot(zSP). Example: SP = 0 writes FFFFh then FFFEh and leaves SP at
        ' FFFEh.
        zSP = (zSP - 1) And &HFFFF
        EcrMem(zSP, valeur >> 8)
        zSP = (zSP - 1) And &HFFFF
        EcrMem(zSP, valeur And &HFF)
    End Sub

    Private Function Depile() As Integer
        ' Exact reverse of Empile: low byte at SP, high at SP+1, and SP rises by 2 with wrap.
        Dim v As Integer = LitMem(zSP)
        zSP = (zSP + 1) And &HFFFF
        v = v Or (LitMem(zSP) << 8)
        zSP = (zSP + 1) And &HFFFF
        Return v
    End Function

    ' Adresse (IX+d) ou (IY+d), d lu à PC
    Private Function Adr_Index(ByVal xy As Integer) As Integer
        ' (d Xor 80h) − 80h sign-extends the byte: d = FEh gives 7Eh − 80h = −2, so IX = 1000h
        ' addresses 0FFEh. The byte read is the next one at PC, so callers must call this at the
        ' point where the displacement sits in the instruction.
        Dim d As Integer = Octet_PC()
        Return (xy + ((d Xor &H80) - &H80)) And &HFFFF
    End Function

#End Region

#Region "Interruptions"

    ''' <summary>
    ''' Interruption masquable. Rend les T-states consommés, 0 si elle est refusée (IFF1 à 0 ou
    ''' instruction qui suit EI). PC est alors sur la routine (38h en mode 0 et 1).
    ''' </summary>
    Public Function interrupt() As Integer
        ' Refused when IFF1 is clear or in the instruction just after EI; the caller gets 0
        ' T-states and no state changes.
        If Not IFF1 Or EI_Attente Then Return 0
        If Halte Then
            Halte = False
            ' PC points at the HALT byte, so the return address must skip it or RETI would halt
            ' again.
            zPC = (zPC + 1) And &HFFFF
        End If
        IFF1 = False
        IFF2 = False
        ' The acknowledge counts as one more R increment.
        zR = (zR + 1) And &H7F
        Empile(zPC)
        Select Case Mode_IM
            Case 2
                ' The vector is read as a word at (I << 8) Or FFh, i.e. the bus byte is taken as
                ' FFh: I = 20h reads the routine address from 20FFh and 2100h.
                zPC = LitMot((zI << 8) Or &HFF)
                Return 19
            Case Else
                ' Mode 0 : le bus porte FFh (RST 38h) ; mode 1 : 38h
                zPC = &H38
                Return 13
        End Select
    End Function

    ''' <summary>
    ''' Interruption non masquable : PC = 66h, IFF2 reçoit IFF1, IFF1 à 0. 11 T-states.
    ''' </summary>
    Public Function NMI() As Integer
        If Halte Then
            Halte = False
            zPC = (zPC + 1) And &HFFFF
        End If
        ' IFF1 is copied into IFF2 before it is cleared so RETN can restore the state from before
        ' the NMI; an NMI is never refused, even under EI_Attente.
        IFF2 = IFF1
        IFF1 = False
        zR = (zR + 1) And &H7F
        Empile(zPC)
        zPC = &H66
        Return 11
    End Function

#End Region

#Region "Opérations arithmétiques et logiques"

    Private Sub Add_A(ByVal v As Integer)
        ' r keeps bit 8 as carry. PV takes bit 7 of (A Xor Not v) And (A Xor r), true when both
        ' operands have the same sign and the result's differs, shifted right 5 to bit 2. Example
        ' A = 7Fh, v = 1: r = 80h, F = 80h|10h|04h = 94h (S, H, PV).
        Dim r As Integer = zA + v
        zF = Tab_SZ53(r And &HFF) Or ((r >> 8) And FLAG_C) Or ((zA Xor v Xor r) And FLAG_H) Or ((((zA Xor Not v) And (zA Xor r)) And &H80) >> 5)
        zA = r And &HFF
    End Sub

    Private Sub Adc_A(ByVal v As Integer)
        ' FLAG_C is bit 0, so zF And FLAG_C adds exactly 0 or 1.
        Dim r As Integer = zA + v + (zF And FLAG_C)
        zF = Tab_SZ53(r And &HFF) Or ((r >> 8) And FLAG_C) Or ((zA Xor v Xor r) And FLAG_H) Or ((((zA Xor Not v) And (zA Xor r)) And &H80) >> 5)
        zA = r And &HFF
    End Sub

    Private Sub Sub_A(ByVal v As Integer)
        ' A negative r shifts right with its sign, so (r >> 8) And FLAG_C gives 1 on borrow.
        ' Example A = 0, v = 1: r = −1, A = FFh, and S, H, N and C are set.
        Dim r As Integer = zA - v
        zF = Tab_SZ53(r And &HFF) Or FLAG_N Or ((r >> 8) And FLAG_C) Or ((zA Xor v Xor r) And FLAG_H) Or ((((zA Xor v) And (zA Xor r)) And &H80) >> 5)
        zA = r And &HFF
    End Sub

    Private Sub Sbc_A(ByVal v As Integer)
        ' Same as Sub_A with the old carry subtracted as 0 or 1; the XOR in the overflow test,
        ' unlike Add_A, flags operands of different signs.
        Dim r As Integer = zA - v - (zF And FLAG_C)
        zF = Tab_SZ53(r And &HFF) Or FLAG_N Or ((r >> 8) And FLAG_C) Or ((zA Xor v Xor r) And FLAG_H) Or ((((zA Xor v) And (zA Xor r)) And &H80) >> 5)
        zA = r And &HFF
    End Sub

    Private Sub And_A(ByVal v As Integer)
        zA = zA And v
        ' AND is the only logic operation that sets H.
        zF = Tab_SZ53P(zA) Or FLAG_H
    End Sub

    Private Sub Xor_A(ByVal v As Integer)
        zA = zA Xor v
        zF = Tab_SZ53P(zA)
    End Sub

    Private Sub Or_A(ByVal v As Integer)
        zA = zA Or v
        zF = Tab_SZ53P(zA)
    End Sub

    ' CP : les bits 5 et 3 viennent de l'opérande
    Private Sub Cp_A(ByVal v As Integer)
        Dim r As Integer = zA - v
        ' Flags as for Sub_A, but bits 5 and 3 come from the operand and A is left unchanged.
        zF = (Tab_SZ53(r And &HFF) And (FLAG_S Or FLAG_Z)) Or (v And (FLAG_5 Or FLAG_3)) Or FLAG_N Or ((r >> 8) And FLAG_C) Or ((zA Xor v Xor r) And FLAG_H) Or ((((zA Xor v) And (zA Xor r)) And &H80) >> 5)
    End Sub

    Private Function Inc8(ByVal v As Integer) As Integer
        ' Masking wraps FFh to 0, and Tab_Inc(0) then gives Z and H; C is kept from before.
        v = (v + 1) And &HFF
        zF = (zF And FLAG_C) Or Tab_Inc(v)
        Return v
    End Function

    Private Function Dec8(ByVal v As Integer) As Integer
        v = (v - 1) And &HFF
        zF = (zF And FLAG_C) Or Tab_Dec(v)
        Return v
    End Function

    Private Function Add16(ByVal a As Integer, ByVal b As Integer) As Integer
        Dim r As Integer = a + b
        ' S, Z and PV are kept; C is bit 16, H is the carry out of bit 11 (bit 12 of the XOR
        ' shifted to bit 4), and 5 and 3 come from the high byte. Example: 0FFFh + 1 gives 1000h
        ' with H set.
        zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or ((r >> 16) And FLAG_C) Or (((a Xor b Xor r) >> 8) And FLAG_H) Or ((r >> 8) And (FLAG_5 Or FLAG_3))
        Return r And &HFFFF
    End Function

    Private Sub Adc_HL(ByVal b As Integer)
        Dim a As Integer = (zH << 8) Or zL
        Dim r As Integer = a + b + (zF And FLAG_C)
        Dim rr As Integer = r And &HFFFF
        ' Unlike Add16, every flag is rebuilt: S, 5 and 3 from the high byte, H from bit 12 of the
        ' XOR, and PV from bit 15 of the overflow test shifted right 13 to bit 2.
        zF = ((r >> 16) And FLAG_C) Or ((rr >> 8) And (FLAG_S Or FLAG_5 Or FLAG_3)) Or (((a Xor b Xor r) >> 8) And FLAG_H) Or ((((a Xor Not b) And (a Xor r)) And &H8000) >> 13)
        ' Z has to be tested on all 16 bits, which the 8-bit tables cannot do.
        If rr = 0 Then zF = zF Or FLAG_Z
        zH = rr >> 8
        zL = rr And &HFF
    End Sub

    Private Sub Sbc_HL(ByVal b As Integer)
        Dim a As Integer = (zH << 8) Or zL
        Dim r As Integer = a - b - (zF And FLAG_C)
        Dim rr As Integer = r And &HFFFF
        ' Same layout as Adc_HL with N set and the subtraction overflow test; for SBC HL,HL with C
        ' clear, rr = 0 gives Z.
        zF = FLAG_N Or ((r >> 16) And FLAG_C) Or ((rr >> 8) And (FLAG_S Or FLAG_5 Or FLAG_3)) Or (((a Xor b Xor r) >> 8) And FLAG_H) Or ((((a Xor b) And (a Xor r)) And &H8000) >> 13)
        If rr = 0 Then zF = zF Or FLAG_Z
        zH = rr >> 8
        zL = rr And &HFF
    End Sub

    Private Sub Daa()
        Dim cor As Integer = 0
        Dim carry As Integer = zF And FLAG_C
        Dim demi As Integer = 0
        ' A correction of 6 fixes the low digit when H was set or the digit is above 9.
        If (zF And FLAG_H) <> 0 Or (zA And &HF) > 9 Then cor = 6
        ' 60h fixes the high digit when a carry came in or A is above 99h, and in that case the
        ' result always has carry set.
        If carry <> 0 Or zA > &H99 Then
            cor = cor Or &H60
            carry = FLAG_C
        End If
        ' After a subtraction (N set) the correction is taken away. Example after an addition: A =
        ' 0Fh, H and C clear gives cor = 6, A = 15h, and H is set because the low digit was above
        ' 9.
        If (zF And FLAG_N) <> 0 Then
            If (zF And FLAG_H) <> 0 And (zA And &HF) < 6 Then demi = FLAG_H
            zA = (zA - cor) And &HFF
        Else
            If (zA And &HF) > 9 Then demi = FLAG_H
            zA = (zA + cor) And &HFF
        End If
        zF = Tab_SZ53P(zA) Or carry Or demi Or (zF And FLAG_N)
    End Sub

    ' Rotations et décalages du groupe CB (0 RLC, 1 RRC, 2 RL, 3 RR, 4 SLA, 5 SRA, 6 SLL, 7 SRL)
    Private Function Rot_Dec(ByVal genre As Integer, ByVal v As Integer) As Integer
        Dim c As Integer
        Select Case genre
            Case 0
                c = v >> 7
                v = ((v << 1) Or c) And &HFF
            Case 1
                c = v And 1
                v = (v >> 1) Or (c << 7)
            Case 2
                c = v >> 7
                v = ((v << 1) Or (zF And FLAG_C)) And &HFF
            Case 3
                c = v And 1
                v = (v >> 1) Or ((zF And FLAG_C) << 7)
            Case 4
                c = v >> 7
                v = (v << 1) And &HFF
            Case 5
                c = v And 1
                ' SRA keeps bit 7, so the sign is copied down.
                v = (v >> 1) Or (v And &H80)
            Case 6
                c = v >> 7
                ' SLL shifts in a 1 at bit 0.
                v = ((v << 1) Or 1) And &HFF
            Case Else
                c = v And 1
                v = v >> 1
        End Select
        ' Every rotation here rebuilds F from the result: S, Z, 5, 3 and parity, with H and N
        ' cleared.
        zF = Tab_SZ53P(v) Or c
        Return v
    End Function

    ' BIT n : Z et P/V si le bit est à 0, S si bit 7 à 1, bits 5 et 3 de b53
    Private Sub Test_Bit(ByVal n As Integer, ByVal v As Integer, ByVal b53 As Integer)
        ' t And FLAG_S can be non-zero only for bit 7 set, since FLAG_S is 80h; C is kept and H
        ' always set.
        Dim t As Integer = v And (1 << n)
        zF = (zF And FLAG_C) Or FLAG_H Or (b53 And (FLAG_5 Or FLAG_3)) Or (t And FLAG_S)
        If t = 0 Then zF = zF Or FLAG_Z Or FLAG_PV
    End Sub

    ''' <summary>
    ''' Codes 0..5 are B..L and anything else reads A; code 6 means (HL) and is handled by the
    ''' callers before they get here.
    ''' </summary>
    Private Function Lit_Reg(ByVal n As Integer) As Integer
        Select Case n
            Case 0 : Return zB
            Case 1 : Return zC
            Case 2 : Return zD
            Case 3 : Return zE
            Case 4 : Return zH
            Case 5 : Return zL
            Case Else : Return zA
        End Select
    End Function

    ''' <summary>
    ''' Code 6 is ignored, so a caller may pass the register field of an opcode without testing for
    ''' (HL) first.
    ''' </summary>
    Private Sub Ecr_Reg(ByVal n As Integer, ByVal v As Integer)
        Select Case n
            Case 0 : zB = v
            Case 1 : zC = v
            Case 2 : zD = v
            Case 3 : zE = v
            Case 4 : zH = v
            Case 5 : zL = v
            Case 7 : zA = v
        End Select
    End Sub

#End Region

#Region "Exécution"

    ''' <summary>
    ''' Exécute une instruction et ajoute ses T-states à tstates.
    ''' </summary>
    Public Sub execute_OneShot(ByRef tstates As Long)
        ' Both flags are cleared before the opcode runs, so EI and HALT can set them again and
        ' interrupt() sees the state left by this instruction only.
        EI_Attente = False
        Halte = False
        ' The opcode is fetched at PC and PC advanced before Exec_Base, so relative jumps and
        ' pushed return addresses are measured from the following byte.
        Dim op As Integer = LitMem(zPC)
        zPC = (zPC + 1) And &HFFFF
        zR = (zR + 1) And &H7F
        tstates += Exec_Base(op)
    End Sub

    ' Instructions sans préfixe ; rend les T-states
    Private Function Exec_Base(ByVal op As Integer) As Integer
        Dim v, t As Integer
        ' Each case updates state and returns its T-states; conditional jumps, calls and returns
        ' give the longer count only when taken.
        Select Case op
            Case &H0 : Return 4 ' NOP
            Case &H1 ' LD BC,nn
                zC = Octet_PC()
                zB = Octet_PC()
                Return 10
            Case &H2 : EcrMem((zB << 8) Or zC, zA) : Return 7 ' LD (BC),A
            Case &H3 ' INC BC
                v = (((zB << 8) Or zC) + 1) And &HFFFF
                zB = v >> 8
                zC = v And &HFF
                Return 6
            Case &H4 : zB = Inc8(zB) : Return 4
            Case &H5 : zB = Dec8(zB) : Return 4
            Case &H6 : zB = Octet_PC() : Return 7
            Case &H7 ' RLCA
                ' After the rotation bit 0 holds the old bit 7, which is also the new carry, so
                ' one mask copies C together with bits 5 and 3.
                zA = ((zA << 1) Or (zA >> 7)) And &HFF
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or (zA And (FLAG_5 Or FLAG_3 Or FLAG_C))
                Return 4
            Case &H8 ' EX AF,AF'
                ' zAF2 keeps A in its high byte, the same packing PUSH AF uses.
                v = (zA << 8) Or zF
                zA = zAF2 >> 8
                zF = zAF2 And &HFF
                zAF2 = v
                Return 4
            Case &H9 ' ADD HL,BC
                v = Add16((zH << 8) Or zL, (zB << 8) Or zC)
                zH = v >> 8
                zL = v And &HFF
                Return 11
            Case &HA : zA = LitMem((zB << 8) Or zC) : Return 7 ' LD A,(BC)
            Case &HB ' DEC BC
                v = (((zB << 8) Or zC) - 1) And &HFFFF
                zB = v >> 8
                zC = v And &HFF
                Return 6
            Case &HC : zC = Inc8(zC) : Return 4
            Case &HD : zC = Dec8(zC) : Return 4
            Case &HE : zC = Octet_PC() : Return 7
            Case &HF ' RRCA
                t = zA And 1
                zA = (zA >> 1) Or (t << 7)
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or (zA And (FLAG_5 Or FLAG_3)) Or t
                Return 4

            Case &H10 ' DJNZ e
                ' The displacement is read even when no jump follows, so PC always ends past the
                ' operand; B is decremented before the test: B = 1 gives 0, no jump, 8 T-states.
                v = Octet_PC()
                zB = (zB - 1) And &HFF
                If zB <> 0 Then
                    ' Same sign extension as Adr_Index, relative to the address after the
                    ' instruction: FEh jumps back to the DJNZ itself.
                    zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                    Return 13
                End If
                Return 8
            Case &H11 ' LD DE,nn
                zE = Octet_PC()
                zD = Octet_PC()
                Return 10
            Case &H12 : EcrMem((zD << 8) Or zE, zA) : Return 7 ' LD (DE),A
            Case &H13 ' INC DE
                v = (((zD << 8) Or zE) + 1) And &HFFFF
                zD = v >> 8
                zE = v And &HFF
                Return 6
            Case &H14 : zD = Inc8(zD) : Return 4
            Case &H15 : zD = Dec8(zD) : Return 4
            Case &H16 : zD = Octet_PC() : Return 7
            Case &H17 ' RLA
                t = zA >> 7
                zA = ((zA << 1) Or (zF And FLAG_C)) And &HFF
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or (zA And (FLAG_5 Or FLAG_3)) Or t
                Return 4
            Case &H18 ' JR e
                v = Octet_PC()
                zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                Return 12
            Case &H19 ' ADD HL,DE
                v = Add16((zH << 8) Or zL, (zD << 8) Or zE)
                zH = v >> 8
                zL = v And &HFF
                Return 11
            Case &H1A : zA = LitMem((zD << 8) Or zE) : Return 7 ' LD A,(DE)
            Case &H1B ' DEC DE
                v = (((zD << 8) Or zE) - 1) And &HFFFF
                zD = v >> 8
                zE = v And &HFF
                Return 6
            Case &H1C : zE = Inc8(zE) : Return 4
            Case &H1D : zE = Dec8(zE) : Return 4
            Case &H1E : zE = Octet_PC() : Return 7
            Case &H1F ' RRA
                t = zA And 1
                zA = (zA >> 1) Or ((zF And FLAG_C) << 7)
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or (zA And (FLAG_5 Or FLAG_3)) Or t
                Return 4

            Case &H20 ' JR NZ,e
                v = Octet_PC()
                If (zF And FLAG_Z) = 0 Then
                    zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                    Return 12
                End If
                Return 7
            Case &H21 ' LD HL,nn
                zL = Octet_PC()
                zH = Octet_PC()
                Return 10
            Case &H22 ' LD (nn),HL
                ' Stored low byte first, the high byte one address up with wrap.
                v = Mot_PC()
                EcrMem(v, zL)
                EcrMem((v + 1) And &HFFFF, zH)
                Return 16
            Case &H23 ' INC HL
                v = (((zH << 8) Or zL) + 1) And &HFFFF
                zH = v >> 8
                zL = v And &HFF
                Return 6
            Case &H24 : zH = Inc8(zH) : Return 4
            Case &H25 : zH = Dec8(zH) : Return 4
            Case &H26 : zH = Octet_PC() : Return 7
            Case &H27 : Daa() : Return 4
            Case &H28 ' JR Z,e
                v = Octet_PC()
                If (zF And FLAG_Z) <> 0 Then
                    zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                    Return 12
                End If
                Return 7
            Case &H29 ' ADD HL,HL
                v = (zH << 8) Or zL
                v = Add16(v, v)
                zH = v >> 8
                zL = v And &HFF
                Return 11
            Case &H2A ' LD HL,(nn)
                v = Mot_PC()
                zL = LitMem(v)
                zH = LitMem((v + 1) And &HFFFF)
                Return 16
            Case &H2B ' DEC HL
                v = (((zH << 8) Or zL) - 1) And &HFFFF
                zH = v >> 8
                zL = v And &HFF
                Return 6
            Case &H2C : zL = Inc8(zL) : Return 4
            Case &H2D : zL = Dec8(zL) : Return 4
            Case &H2E : zL = Octet_PC() : Return 7
            Case &H2F ' CPL
                zA = zA Xor &HFF
                ' S, Z, PV and C are kept; H and N are set and bits 5 and 3 come from the new A.
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV Or FLAG_C)) Or FLAG_H Or FLAG_N Or (zA And (FLAG_5 Or FLAG_3))
                Return 4

            Case &H30 ' JR NC,e
                v = Octet_PC()
                If (zF And FLAG_C) = 0 Then
                    zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                    Return 12
                End If
                Return 7
            Case &H31 : zSP = Mot_PC() : Return 10 ' LD SP,nn
            Case &H32 : EcrMem(Mot_PC(), zA) : Return 13 ' LD (nn),A
            Case &H33 : zSP = (zSP + 1) And &HFFFF : Return 6 ' INC SP
            Case &H34 ' INC (HL)
                t = (zH << 8) Or zL
                EcrMem(t, Inc8(LitMem(t)))
                Return 11
            Case &H35 ' DEC (HL)
                t = (zH << 8) Or zL
                EcrMem(t, Dec8(LitMem(t)))
                Return 11
            Case &H36 : EcrMem((zH << 8) Or zL, Octet_PC()) : Return 10 ' LD (HL),n
            Case &H37 ' SCF
                zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_PV)) Or FLAG_C Or (zA And (FLAG_5 Or FLAG_3))
                Return 4
            Case &H38 ' JR C,e
                v = Octet_PC()
                If (zF And FLAG_C) <> 0 Then
                    zPC = (zPC + ((v Xor &H80) - &H80)) And &HFFFF
                    Return 12
                End If
                Return 7
            Case &H39 ' ADD HL,SP
                v = Add16((zH << 8) Or zL, zSP)
                zH = v >> 8
                zL = v And &HFF
                Return 11
            Case &H3A : zA = LitMem(Mot_PC()) : Return 13 ' LD A,(nn)
            Case &H3B : zSP = (zSP - 1) And &HFFFF : Return 6 ' DEC SP
            Case &H3C : zA = Inc8(zA) : Return 4
            Case &H3D : zA = Dec8(zA) : Return 4
            Case &H3E : zA = Octet_PC() : Return 7
            Case &H3F ' CCF : H reçoit l'ancien C
                ' The old C moved left 4 lands on H, then the XOR flips C: C = 1 gives H set and C
                ' clear.
                zF = ((zF And (FLAG_S Or FLAG_Z Or FLAG_PV Or FLAG_C)) Or ((zF And FLAG_C) << 4) Or (zA And (FLAG_5 Or FLAG_3))) Xor FLAG_C
                Return 4

            Case &H76 ' HALT : PC reste sur HALT jusqu'à une interruption
                Halte = True
                ' Stepping PC back makes every later execute_OneShot fetch HALT again at 4
                ' T-states each, until interrupt or NMI moves PC past it.
                zPC = (zPC - 1) And &HFFFF
                Return 4

            ' LD r,r' et opérations sur A
            Case &H40 : Return 4 ' LD B,B
            Case &H41 : zB = zC : Return 4 ' LD B,C
            Case &H42 : zB = zD : Return 4 ' LD B,D
            Case &H43 : zB = zE : Return 4 ' LD B,E
            Case &H44 : zB = zH : Return 4 ' LD B,H
            Case &H45 : zB = zL : Return 4 ' LD B,L
            Case &H46 : zB = LitMem((zH << 8) Or zL) : Return 7 ' LD B,(HL)
            Case &H47 : zB = zA : Return 4 ' LD B,A
            Case &H48 : zC = zB : Return 4 ' LD C,B
            Case &H49 : Return 4 ' LD C,C
            Case &H4A : zC = zD : Return 4 ' LD C,D
            Case &H4B : zC = zE : Return 4 ' LD C,E
            Case &H4C : zC = zH : Return 4 ' LD C,H
            Case &H4D : zC = zL : Return 4 ' LD C,L
            Case &H4E : zC = LitMem((zH << 8) Or zL) : Return 7 ' LD C,(HL)
            Case &H4F : zC = zA : Return 4 ' LD C,A
            Case &H50 : zD = zB : Return 4 ' LD D,B
            Case &H51 : zD = zC : Return 4 ' LD D,C
            Case &H52 : Return 4 ' LD D,D
            Case &H53 : zD = zE : Return 4 ' LD D,E
            Case &H54 : zD = zH : Return 4 ' LD D,H
            Case &H55 : zD = zL : Return 4 ' LD D,L
            Case &H56 : zD = LitMem((zH << 8) Or zL) : Return 7 ' LD D,(HL)
            Case &H57 : zD = zA : Return 4 ' LD D,A
            Case &H58 : zE = zB : Return 4 ' LD E,B
            Case &H59 : zE = zC : Return 4 ' LD E,C
            Case &H5A : zE = zD : Return 4 ' LD E,D
            Case &H5B : Return 4 ' LD E,E
            Case &H5C : zE = zH : Return 4 ' LD E,H
            Case &H5D : zE = zL : Return 4 ' LD E,L
            Case &H5E : zE = LitMem((zH << 8) Or zL) : Return 7 ' LD E,(HL)
            Case &H5F : zE = zA : Return 4 ' LD E,A
            Case &H60 : zH = zB : Return 4 ' LD H,B
            Case &H61 : zH = zC : Return 4 ' LD H,C
            Case &H62 : zH = zD : Return 4 ' LD H,D
            Case &H63 : zH = zE : Return 4 ' LD H,E
            Case &H64 : Return 4 ' LD H,H
            Case &H65 : zH = zL : Return 4 ' LD H,L
            Case &H66 : zH = LitMem((zH << 8) Or zL) : Return 7 ' LD H,(HL)
            Case &H67 : zH = zA : Return 4 ' LD H,A
            Case &H68 : zL = zB : Return 4 ' LD L,B
            Case &H69 : zL = zC : Return 4 ' LD L,C
            Case &H6A : zL = zD : Return 4 ' LD L,D
            Case &H6B : zL = zE : Return 4 ' LD L,E
            Case &H6C : zL = zH : Return 4 ' LD L,H
            Case &H6D : Return 4 ' LD L,L
            Case &H6E : zL = LitMem((zH << 8) Or zL) : Return 7 ' LD L,(HL)
            Case &H6F : zL = zA : Return 4 ' LD L,A
            Case &H70 : EcrMem((zH << 8) Or zL, zB) : Return 7 ' LD (HL),B
            Case &H71 : EcrMem((zH << 8) Or zL, zC) : Return 7 ' LD (HL),C
            Case &H72 : EcrMem((zH << 8) Or zL, zD) : Return 7 ' LD (HL),D
            Case &H73 : EcrMem((zH << 8) Or zL, zE) : Return 7 ' LD (HL),E
            Case &H74 : EcrMem((zH << 8) Or zL, zH) : Return 7 ' LD (HL),H
            Case &H75 : EcrMem((zH << 8) Or zL, zL) : Return 7 ' LD (HL),L
            Case &H77 : EcrMem((zH << 8) Or zL, zA) : Return 7 ' LD (HL),A
            Case &H78 : zA = zB : Return 4 ' LD A,B
            Case &H79 : zA = zC : Return 4 ' LD A,C
            Case &H7A : zA = zD : Return 4 ' LD A,D
            Case &H7B : zA = zE : Return 4 ' LD A,E
            Case &H7C : zA = zH : Return 4 ' LD A,H
            Case &H7D : zA = zL : Return 4 ' LD A,L
            Case &H7E : zA = LitMem((zH << 8) Or zL) : Return 7 ' LD A,(HL)
            Case &H7F : Return 4 ' LD A,A
            Case &H80 : Add_A(zB) : Return 4
            Case &H81 : Add_A(zC) : Return 4
            Case &H82 : Add_A(zD) : Return 4
            Case &H83 : Add_A(zE) : Return 4
            Case &H84 : Add_A(zH) : Return 4
            Case &H85 : Add_A(zL) : Return 4
            Case &H86 : Add_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &H87 : Add_A(zA) : Return 4
            Case &H88 : Adc_A(zB) : Return 4
            Case &H89 : Adc_A(zC) : Return 4
            Case &H8A : Adc_A(zD) : Return 4
            Case &H8B : Adc_A(zE) : Return 4
            Case &H8C : Adc_A(zH) : Return 4
            Case &H8D : Adc_A(zL) : Return 4
            Case &H8E : Adc_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &H8F : Adc_A(zA) : Return 4
            Case &H90 : Sub_A(zB) : Return 4
            Case &H91 : Sub_A(zC) : Return 4
            Case &H92 : Sub_A(zD) : Return 4
            Case &H93 : Sub_A(zE) : Return 4
            Case &H94 : Sub_A(zH) : Return 4
            Case &H95 : Sub_A(zL) : Return 4
            Case &H96 : Sub_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &H97 : Sub_A(zA) : Return 4
            Case &H98 : Sbc_A(zB) : Return 4
            Case &H99 : Sbc_A(zC) : Return 4
            Case &H9A : Sbc_A(zD) : Return 4
            Case &H9B : Sbc_A(zE) : Return 4
            Case &H9C : Sbc_A(zH) : Return 4
            Case &H9D : Sbc_A(zL) : Return 4
            Case &H9E : Sbc_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &H9F : Sbc_A(zA) : Return 4
            Case &HA0 : And_A(zB) : Return 4
            Case &HA1 : And_A(zC) : Return 4
            Case &HA2 : And_A(zD) : Return 4
            Case &HA3 : And_A(zE) : Return 4
            Case &HA4 : And_A(zH) : Return 4
            Case &HA5 : And_A(zL) : Return 4
            Case &HA6 : And_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &HA7 : And_A(zA) : Return 4
            Case &HA8 : Xor_A(zB) : Return 4
            Case &HA9 : Xor_A(zC) : Return 4
            Case &HAA : Xor_A(zD) : Return 4
            Case &HAB : Xor_A(zE) : Return 4
            Case &HAC : Xor_A(zH) : Return 4
            Case &HAD : Xor_A(zL) : Return 4
            Case &HAE : Xor_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &HAF : Xor_A(zA) : Return 4
            Case &HB0 : Or_A(zB) : Return 4
            Case &HB1 : Or_A(zC) : Return 4
            Case &HB2 : Or_A(zD) : Return 4
            Case &HB3 : Or_A(zE) : Return 4
            Case &HB4 : Or_A(zH) : Return 4
            Case &HB5 : Or_A(zL) : Return 4
            Case &HB6 : Or_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &HB7 : Or_A(zA) : Return 4
            Case &HB8 : Cp_A(zB) : Return 4
            Case &HB9 : Cp_A(zC) : Return 4
            Case &HBA : Cp_A(zD) : Return 4
            Case &HBB : Cp_A(zE) : Return 4
            Case &HBC : Cp_A(zH) : Return 4
            Case &HBD : Cp_A(zL) : Return 4
            Case &HBE : Cp_A(LitMem((zH << 8) Or zL)) : Return 7
            Case &HBF : Cp_A(zA) : Return 4

            Case &HC0 ' RET NZ
                ' On a single-line If, the statements after Then run only when the condition
                ' holds, so 11 is returned only for a taken RET; otherwise 5.
                If (zF And FLAG_Z) = 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HC1 ' POP BC
                v = Depile()
                zB = v >> 8
                zC = v And &HFF
                Return 10
            Case &HC2 ' JP NZ,nn
                v = Mot_PC()
                If (zF And FLAG_Z) = 0 Then zPC = v
                Return 10
            Case &HC3 : zPC = Mot_PC() : Return 10 ' JP nn
            Case &HC4 ' CALL NZ,nn
                v = Mot_PC()
                ' Mot_PC has already moved PC past the operand, so the pushed address is the
                ' instruction after the CALL.
                If (zF And FLAG_Z) = 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HC5 : Empile((zB << 8) Or zC) : Return 11 ' PUSH BC
            Case &HC6 : Add_A(Octet_PC()) : Return 7
            ' The RST opcodes push PC (already past the one-byte opcode) and jump to a fixed page
            ' 0 address.
            Case &HC7 : Empile(zPC) : zPC = &H0 : Return 11
            Case &HC8 ' RET Z
                If (zF And FLAG_Z) <> 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HC9 : zPC = Depile() : Return 10 ' RET
            Case &HCA ' JP Z,nn
                v = Mot_PC()
                If (zF And FLAG_Z) <> 0 Then zPC = v
                Return 10
            Case &HCB : Return Exec_CB()
            Case &HCC ' CALL Z,nn
                v = Mot_PC()
                If (zF And FLAG_Z) <> 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HCD ' CALL nn
                v = Mot_PC()
                Empile(zPC)
                zPC = v
                Return 17
            Case &HCE : Adc_A(Octet_PC()) : Return 7
            Case &HCF : Empile(zPC) : zPC = &H8 : Return 11

            Case &HD0 ' RET NC
                If (zF And FLAG_C) = 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HD1 ' POP DE
                v = Depile()
                zD = v >> 8
                zE = v And &HFF
                Return 10
            Case &HD2 ' JP NC,nn
                v = Mot_PC()
                If (zF And FLAG_C) = 0 Then zPC = v
                Return 10
            Case &HD3 ' OUT (n),A : A sur le poids fort du port
                v = Octet_PC()
                ' The port's high byte is A, so the same n reaches a different 16-bit port for
                ' each A value.
                EcrPort((zA << 8) Or v, zA)
                Return 11
            Case &HD4 ' CALL NC,nn
                v = Mot_PC()
                If (zF And FLAG_C) = 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HD5 : Empile((zD << 8) Or zE) : Return 11 ' PUSH DE
            Case &HD6 : Sub_A(Octet_PC()) : Return 7
            Case &HD7 : Empile(zPC) : zPC = &H10 : Return 11
            Case &HD8 ' RET C
                If (zF And FLAG_C) <> 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HD9 ' EXX
                ' Each live pair is packed, the alternate unpacked into the live bytes, then the
                ' packed copy stored, so the three exchanges need only one temporary.
                v = (zB << 8) Or zC
                zB = zBC2 >> 8
                zC = zBC2 And &HFF
                zBC2 = v
                v = (zD << 8) Or zE
                zD = zDE2 >> 8
                zE = zDE2 And &HFF
                zDE2 = v
                v = (zH << 8) Or zL
                zH = zHL2 >> 8
                zL = zHL2 And &HFF
                zHL2 = v
                Return 4
            Case &HDA ' JP C,nn
                v = Mot_PC()
                If (zF And FLAG_C) <> 0 Then zPC = v
                Return 10
            Case &HDB ' IN A,(n)
                v = Octet_PC()
                zA = LitPort((zA << 8) Or v)
                Return 11
            Case &HDC ' CALL C,nn
                v = Mot_PC()
                If (zF And FLAG_C) <> 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            ' zIX is passed ByRef, so every assignment to xy in Exec_Index writes IX directly; FDh
            ' does the same with zIY.
            Case &HDD : Return Exec_Index(zIX)
            Case &HDE : Sbc_A(Octet_PC()) : Return 7
            Case &HDF : Empile(zPC) : zPC = &H18 : Return 11

            Case &HE0 ' RET PO
                If (zF And FLAG_PV) = 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HE1 ' POP HL
                v = Depile()
                zH = v >> 8
                zL = v And &HFF
                Return 10
            Case &HE2 ' JP PO,nn
                v = Mot_PC()
                If (zF And FLAG_PV) = 0 Then zPC = v
                Return 10
            Case &HE3 ' EX (SP),HL
                ' Both stack bytes are read before either is written, so HL and the word at SP
                ' swap without loss.
                v = LitMem(zSP)
                t = LitMem((zSP + 1) And &HFFFF)
                EcrMem((zSP + 1) And &HFFFF, zH)
                EcrMem(zSP, zL)
                zL = v
                zH = t
                Return 19
            Case &HE4 ' CALL PO,nn
                v = Mot_PC()
                If (zF And FLAG_PV) = 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HE5 : Empile((zH << 8) Or zL) : Return 11 ' PUSH HL
            Case &HE6 : And_A(Octet_PC()) : Return 7
            Case &HE7 : Empile(zPC) : zPC = &H20 : Return 11
            Case &HE8 ' RET PE
                If (zF And FLAG_PV) <> 0 Then zPC = Depile() : Return 11
                Return 5
            ' PC takes the value of HL itself, with no memory read.
            Case &HE9 : zPC = (zH << 8) Or zL : Return 4 ' JP (HL)
            Case &HEA ' JP PE,nn
                v = Mot_PC()
                If (zF And FLAG_PV) <> 0 Then zPC = v
                Return 10
            Case &HEB ' EX DE,HL
                v = zD : zD = zH : zH = v
                v = zE : zE = zL : zL = v
                Return 4
            Case &HEC ' CALL PE,nn
                v = Mot_PC()
                If (zF And FLAG_PV) <> 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HED : Return Exec_ED()
            Case &HEE : Xor_A(Octet_PC()) : Return 7
            Case &HEF : Empile(zPC) : zPC = &H28 : Return 11

            Case &HF0 ' RET P
                If (zF And FLAG_S) = 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HF1 ' POP AF
                v = Depile()
                zA = v >> 8
                ' All eight bits of F come back, including 5 and 3.
                zF = v And &HFF
                Return 10
            Case &HF2 ' JP P,nn
                v = Mot_PC()
                If (zF And FLAG_S) = 0 Then zPC = v
                Return 10
            Case &HF3 ' DI
                IFF1 = False
                IFF2 = False
                Return 4
            Case &HF4 ' CALL P,nn
                v = Mot_PC()
                If (zF And FLAG_S) = 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HF5 : Empile((zA << 8) Or zF) : Return 11 ' PUSH AF
            Case &HF6 : Or_A(Octet_PC()) : Return 7
            Case &HF7 : Empile(zPC) : zPC = &H30 : Return 11
            Case &HF8 ' RET M
                If (zF And FLAG_S) <> 0 Then zPC = Depile() : Return 11
                Return 5
            Case &HF9 : zSP = (zH << 8) Or zL : Return 6 ' LD SP,HL
            Case &HFA ' JP M,nn
                v = Mot_PC()
                If (zF And FLAG_S) <> 0 Then zPC = v
                Return 10
            Case &HFB ' EI : pas d'interruption avant la fin de l'instruction suivante
                IFF1 = True
                IFF2 = True
                ' Both flip-flops are set at once, but EI_Attente keeps interrupt() refusing until
                ' the next instruction has run.
                EI_Attente = True
                Return 4
            Case &HFC ' CALL M,nn
                v = Mot_PC()
                If (zF And FLAG_S) <> 0 Then Empile(zPC) : zPC = v : Return 17
                Return 10
            Case &HFD : Return Exec_Index(zIY)
            Case &HFE : Cp_A(Octet_PC()) : Return 7
            ' Every other value from 0 to FEh has its own case, so only FFh reaches here.
            Case Else : Empile(zPC) : zPC = &H38 : Return 11 ' RST 38h (FFh)
        End Select
    End Function

    ' Préfixe CB : rotations, BIT, RES, SET
    Private Function Exec_CB() As Integer
        ' The second byte counts as a fetch for R; the low 3 bits choose the operand (6 = (HL)),
        ' the top 2 the group, and bits 3..5 the bit number or rotation kind.
        Dim op As Integer = Octet_PC()
        zR = (zR + 1) And &H7F
        Dim n As Integer = op And 7
        Dim adr, v As Integer
        If n = 6 Then
            adr = (zH << 8) Or zL
            v = LitMem(adr)
        Else
            v = Lit_Reg(n)
        End If
        Select Case op >> 6
            Case 0
                v = Rot_Dec((op >> 3) And 7, v)
            Case 1 ' BIT
                ' BIT writes nothing back, so it returns here; bits 5 and 3 are taken from the
                ' tested value itself, including for (HL).
                Test_Bit((op >> 3) And 7, v, v)
                If n = 6 Then Return 12
                Return 8
            Case 2 ' RES
                v = v And Not (1 << ((op >> 3) And 7))
            Case Else ' SET
                v = v Or (1 << ((op >> 3) And 7))
        End Select
        ' Rotations, RES and SET on (HL) write the byte back to the address read earlier; adr is
        ' set only on this path.
        If n = 6 Then
            EcrMem(adr, v)
            Return 15
        End If
        Ecr_Reg(n, v)
        Return 8
    End Function

    ' Préfixe ED
    Private Function Exec_ED() As Integer
        ' Like CB, the ED byte increments R; undefined codes fall to Case Else.
        Dim op As Integer = Octet_PC()
        zR = (zR + 1) And &H7F
        Dim v As Integer
        Select Case op
            Case &H40 : zB = In_C() : Return 12 ' IN B,(C)
            Case &H48 : zC = In_C() : Return 12
            Case &H50 : zD = In_C() : Return 12
            Case &H58 : zE = In_C() : Return 12
            Case &H60 : zH = In_C() : Return 12
            Case &H68 : zL = In_C() : Return 12
            ' The byte read only sets the flags through In_C; no register receives it.
            Case &H70 : In_C() : Return 12 ' IN F,(C) : drapeaux seulement
            Case &H78 : zA = In_C() : Return 12
            Case &H41 : EcrPort((zB << 8) Or zC, zB) : Return 12 ' OUT (C),B
            Case &H49 : EcrPort((zB << 8) Or zC, zC) : Return 12
            Case &H51 : EcrPort((zB << 8) Or zC, zD) : Return 12
            Case &H59 : EcrPort((zB << 8) Or zC, zE) : Return 12
            Case &H61 : EcrPort((zB << 8) Or zC, zH) : Return 12
            Case &H69 : EcrPort((zB << 8) Or zC, zL) : Return 12
            ' Writes 0 to port BC.
            Case &H71 : EcrPort((zB << 8) Or zC, 0) : Return 12 ' OUT (C),0
            Case &H79 : EcrPort((zB << 8) Or zC, zA) : Return 12
            Case &H42 : Sbc_HL((zB << 8) Or zC) : Return 15
            Case &H52 : Sbc_HL((zD << 8) Or zE) : Return 15
            Case &H62 : Sbc_HL((zH << 8) Or zL) : Return 15
            Case &H72 : Sbc_HL(zSP) : Return 15
            Case &H4A : Adc_HL((zB << 8) Or zC) : Return 15
            Case &H5A : Adc_HL((zD << 8) Or zE) : Return 15
            Case &H6A : Adc_HL((zH << 8) Or zL) : Return 15
            Case &H7A : Adc_HL(zSP) : Return 15
            Case &H43 : EcrMot(Mot_PC(), (zB << 8) Or zC) : Return 20 ' LD (nn),BC
            Case &H53 : EcrMot(Mot_PC(), (zD << 8) Or zE) : Return 20
            Case &H63 : EcrMot(Mot_PC(), (zH << 8) Or zL) : Return 20
            Case &H73 : EcrMot(Mot_PC(), zSP) : Return 20
            Case &H4B ' LD BC,(nn)
                v = LitMot(Mot_PC())
                zB = v >> 8
                zC = v And &HFF
                Return 20
            Case &H5B
                v = LitMot(Mot_PC())
                zD = v >> 8
                zE = v And &HFF
                Return 20
            Case &H6B
                v = LitMot(Mot_PC())
                zH = v >> 8
                zL = v And &HFF
                Return 20
            Case &H7B : zSP = LitMot(Mot_PC()) : Return 20
            Case &H44, &H4C, &H54, &H5C, &H64, &H6C, &H74, &H7C ' NEG
                ' Sub_A computes 0 − A with the normal subtraction flags: A = 1 gives FFh with S,
                ' H, N and C; A = 80h stays 80h with PV set.
                v = zA
                zA = 0
                Sub_A(v)
                Return 8
            Case &H45, &H4D, &H55, &H5D, &H65, &H6D, &H75, &H7D ' RETN, RETI
                ' RETN and RETI are handled alike: IFF1 is restored from IFF2, then PC is popped.
                IFF1 = IFF2
                zPC = Depile()
                Return 14
            ' The undocumented duplicate codes map to the same modes.
            Case &H46, &H4E, &H66, &H6E : Mode_IM = 0 : Return 8
            Case &H56, &H76 : Mode_IM = 1 : Return 8
            Case &H5E, &H7E : Mode_IM = 2 : Return 8
            Case &H47 : zI = zA : Return 9 ' LD I,A
            Case &H4F ' LD R,A
                zR = zA And &H7F
                zR7 = zA And &H80
                Return 9
            Case &H57 ' LD A,I
                zA = zI
                zF = (zF And FLAG_C) Or Tab_SZ53(zA)
                If IFF2 Then zF = zF Or FLAG_PV
                Return 9
            Case &H5F ' LD A,R
                ' The 7 counted bits are rejoined with the bit 7 last loaded by LD R,A.
                zA = zR Or zR7
                zF = (zF And FLAG_C) Or Tab_SZ53(zA)
                If IFF2 Then zF = zF Or FLAG_PV
                Return 9
            Case &H67 ' RRD
                ' The nibbles rotate right through A and (HL): A = 12h and (HL) = 34h give (HL) =
                ' 23h and A = 14h; the high nibble of A does not change.
                Dim adr As Integer = (zH << 8) Or zL
                v = LitMem(adr)
                EcrMem(adr, ((zA << 4) Or (v >> 4)) And &HFF)
                zA = (zA And &HF0) Or (v And &HF)
                zF = (zF And FLAG_C) Or Tab_SZ53P(zA)
                Return 18
            Case &H6F ' RLD
                ' Rotates the other way: A = 12h and (HL) = 34h give (HL) = 42h and A = 13h.
                Dim adr As Integer = (zH << 8) Or zL
                v = LitMem(adr)
                EcrMem(adr, ((v << 4) Or (zA And &HF)) And &HFF)
                zA = (zA And &HF0) Or (v >> 4)
                zF = (zF And FLAG_C) Or Tab_SZ53P(zA)
                Return 18
            Case &HA0 : Return Bloc_LD(1, False)  ' LDI
            Case &HA8 : Return Bloc_LD(-1, False) ' LDD
            Case &HB0 : Return Bloc_LD(1, True)   ' LDIR
            Case &HB8 : Return Bloc_LD(-1, True)  ' LDDR
            Case &HA1 : Return Bloc_CP(1, False)  ' CPI
            Case &HA9 : Return Bloc_CP(-1, False) ' CPD
            Case &HB1 : Return Bloc_CP(1, True)   ' CPIR
            Case &HB9 : Return Bloc_CP(-1, True)  ' CPDR
            Case &HA2 : Return Bloc_IN(1, False)  ' INI
            Case &HAA : Return Bloc_IN(-1, False) ' IND
            Case &HB2 : Return Bloc_IN(1, True)   ' INIR
            Case &HBA : Return Bloc_IN(-1, True)  ' INDR
            Case &HA3 : Return Bloc_OUT(1, False)  ' OUTI
            Case &HAB : Return Bloc_OUT(-1, False) ' OUTD
            Case &HB3 : Return Bloc_OUT(1, True)   ' OTIR
            Case &HBB : Return Bloc_OUT(-1, True)  ' OTDR
            ' Any ED code not listed costs 8 T-states and changes nothing except R and PC.
            Case Else : Return 8 ' ED non défini : NOP de 8 T-states
        End Select
    End Function

    ' IN r,(C)
    Private Function In_C() As Integer
        ' The port is the full BC value; C is kept and the other flags come from the byte read, as
        ' for an 8-bit logic result.
        Dim v As Integer = LitPort((zB << 8) Or zC)
        zF = (zF And FLAG_C) Or Tab_SZ53P(v)
        Return v
    End Function

    ' LDI / LDD / LDIR / LDDR : une itération
    Private Function Bloc_LD(ByVal sens As Integer, ByVal repete As Boolean) As Integer
        ' One byte moves from (HL) to (DE) and HL and DE step by sens (+1 or −1), then BC is
        ' decremented with wrap. BC = 0 at entry becomes FFFFh, so a repeated copy then runs for
        ' 65536 bytes.
        Dim hl As Integer = (zH << 8) Or zL
        Dim de As Integer = (zD << 8) Or zE
        Dim v As Integer = LitMem(hl)
        EcrMem(de, v)
        hl = (hl + sens) And &HFFFF
        de = (de + sens) And &HFFFF
        Dim bc As Integer = (((zB << 8) Or zC) - 1) And &HFFFF
        zH = hl >> 8 : zL = hl And &HFF
        zD = de >> 8 : zE = de And &HFF
        zB = bc >> 8 : zC = bc And &HFF
        ' The undocumented bits come from byte + A: bit 3 gives flag 3 and bit 1 moved up 4 gives
        ' flag 5; e.g. byte 02h with A = 0 sets flag 5 only. H and N end up clear.
        v += zA
        zF = (zF And (FLAG_S Or FLAG_Z Or FLAG_C)) Or (v And FLAG_3) Or ((v << 4) And FLAG_5)
        ' PV reports that BC is still non-zero after the decrement, whether or not the instruction
        ' repeats.
        If bc <> 0 Then
            zF = zF Or FLAG_PV
            If repete Then
                ' Stepping back over ED and its opcode makes the next execute_OneShot run the same
                ' instruction again, so interrupts can be taken between iterations; 21 T-states
                ' for a repeat, 16 for the last one.
                zPC = (zPC - 2) And &HFFFF
                Return 21
            End If
        End If
        Return 16
    End Function

    ' CPI / CPD / CPIR / CPDR : une itération
    Private Function Bloc_CP(ByVal sens As Integer, ByVal repete As Boolean) As Integer
        Dim hl As Integer = (zH << 8) Or zL
        Dim v As Integer = LitMem(hl)
        ' r keeps its sign; only S and Z are taken from it, and C is kept from before the compare.
        Dim r As Integer = zA - v
        hl = (hl + sens) And &HFFFF
        Dim bc As Integer = (((zB << 8) Or zC) - 1) And &HFFFF
        zH = hl >> 8 : zL = hl And &HFF
        zB = bc >> 8 : zC = bc And &HFF
        Dim demi As Integer = (zA Xor v Xor r) And FLAG_H
        ' Bits 5 and 3 come from A − byte − H, e.g. r = 10h with H set gives n = 0Fh: flag 3 from
        ' bit 3 and flag 5 from bit 1.
        Dim n As Integer = (r - (demi >> 4)) And &HFF
        zF = (zF And FLAG_C) Or FLAG_N Or (Tab_SZ53(r And &HFF) And (FLAG_S Or FLAG_Z)) Or demi Or (n And FLAG_3) Or ((n << 4) And FLAG_5)
        If bc <> 0 Then
            zF = zF Or FLAG_PV
            ' Repeats only while BC is non-zero and no match was found; r And FFh = 0 means A
            ' equalled the byte.
            If repete And (r And &HFF) <> 0 Then
                zPC = (zPC - 2) And &HFFFF
                Return 21
            End If
        End If
        Return 16
    End Function

    ' INI / IND / INIR / INDR : une itération
    Private Function Bloc_IN(ByVal sens As Integer, ByVal repete As Boolean) As Integer
        Dim hl As Integer = (zH << 8) Or zL
        ' The port is read with the B value from before the decrement; the byte then goes to (HL).
        Dim v As Integer = LitPort((zB << 8) Or zC)
        EcrMem(hl, v)
        zB = (zB - 1) And &HFF
        hl = (hl + sens) And &HFFFF
        zH = hl >> 8 : zL = hl And &HFF
        ' k adds the byte read to C stepped by sens (masked), the sum Drapeaux_Bloc_IO uses for H,
        ' C and PV.
        Drapeaux_Bloc_IO(v, v + ((zC + sens) And &HFF))
        ' Unlike LD and CP, these repeat on B alone: B = 0 at entry wraps to FFh and runs 256
        ' times.
        If repete And zB <> 0 Then
            zPC = (zPC - 2) And &HFFFF
            Return 21
        End If
        Return 16
    End Function

    ' OUTI / OUTD / OTIR / OTDR : une itération (B est décrémenté avant la sortie)
    Private Function Bloc_OUT(ByVal sens As Integer, ByVal repete As Boolean) As Integer
        Dim hl As Integer = (zH << 8) Or zL
        Dim v As Integer = LitMem(hl)
        ' B goes down before the write, so the port's high byte is the new B.
        zB = (zB - 1) And &HFF
        EcrPort((zB << 8) Or zC, v)
        hl = (hl + sens) And &HFFFF
        zH = hl >> 8 : zL = hl And &HFF
        ' Here k is the byte plus the new L, after HL has stepped.
        Drapeaux_Bloc_IO(v, v + zL)
        If repete And zB <> 0 Then
            zPC = (zPC - 2) And &HFFFF
            Return 21
        End If
        Return 16
    End Function

    Private Sub Drapeaux_Bloc_IO(ByVal v As Integer, ByVal k As Integer)
        ' S, Z, 5 and 3 come from the new B, N from bit 7 of the byte moved, and PV from the
        ' parity of (k And 7) Xor B.
        zF = Tab_SZ53(zB) Or ((v >> 6) And FLAG_N) Or (Tab_SZ53P((k And 7) Xor zB) And FLAG_PV)
        ' A sum above 255 sets H and C together; otherwise both stay clear from the assignment
        ' above.
        If k > 255 Then zF = zF Or FLAG_H Or FLAG_C
    End Sub

    ' Préfixes DD et FD : xy est IX ou IY. Les opcodes qui n'utilisent ni HL, ni H, ni L
    ' s'exécutent comme sans préfixe, 4 T-states de plus.
    Private Function Exec_Index(ByRef xy As Integer) As Integer
        ' The opcode after DD or FD counts for R; cases that touch H, L or (HL) are replaced here
        ' by IX or IY, their halves or (xy+d).
        Dim op As Integer = Octet_PC()
        Dim v, adr As Integer
        zR = (zR + 1) And &H7F
        Select Case op
            ' ADD IX,rr uses Add16 like ADD HL, so only H, C, 5 and 3 change.
            Case &H9 : xy = Add16(xy, (zB << 8) Or zC) : Return 15
            Case &H19 : xy = Add16(xy, (zD << 8) Or zE) : Return 15
            Case &H29 : xy = Add16(xy, xy) : Return 15
            Case &H39 : xy = Add16(xy, zSP) : Return 15
            Case &H21 : xy = Mot_PC() : Return 14
            Case &H22 : EcrMot(Mot_PC(), xy) : Return 20
            Case &H2A : xy = LitMot(Mot_PC()) : Return 20
            Case &H23 : xy = (xy + 1) And &HFFFF : Return 10
            Case &H2B : xy = (xy - 1) And &HFFFF : Return 10
            ' The high half goes through Inc8 and is put back; the low half is kept as it was.
            Case &H24 : xy = (Inc8(xy >> 8) << 8) Or (xy And &HFF) : Return 8
            Case &H25 : xy = (Dec8(xy >> 8) << 8) Or (xy And &HFF) : Return 8
            ' The immediate becomes the high half of IX or IY.
            Case &H26 : xy = (Octet_PC() << 8) Or (xy And &HFF) : Return 11
            Case &H2C : xy = (xy And &HFF00) Or Inc8(xy And &HFF) : Return 8
            Case &H2D : xy = (xy And &HFF00) Or Dec8(xy And &HFF) : Return 8
            Case &H2E : xy = (xy And &HFF00) Or Octet_PC() : Return 11
            Case &H34
                ' The displacement byte comes right after the opcode and Adr_Index reads it from
                ' PC.
                adr = Adr_Index(xy)
                EcrMem(adr, Inc8(LitMem(adr)))
                Return 23
            Case &H35
                adr = Adr_Index(xy)
                EcrMem(adr, Dec8(LitMem(adr)))
                Return 23
            Case &H36
                adr = Adr_Index(xy)
                ' For LD (xy+d),n the immediate follows the displacement, so Adr_Index must run
                ' before Octet_PC.
                EcrMem(adr, Octet_PC())
                Return 19

            ' LD r,IXH / LD r,IXL / LD r,(IX+d)
            Case &H44 : zB = xy >> 8 : Return 8
            Case &H45 : zB = xy And &HFF : Return 8
            Case &H46 : zB = LitMem(Adr_Index(xy)) : Return 19
            Case &H4C : zC = xy >> 8 : Return 8
            Case &H4D : zC = xy And &HFF : Return 8
            Case &H4E : zC = LitMem(Adr_Index(xy)) : Return 19
            Case &H54 : zD = xy >> 8 : Return 8
            Case &H55 : zD = xy And &HFF : Return 8
            Case &H56 : zD = LitMem(Adr_Index(xy)) : Return 19
            Case &H5C : zE = xy >> 8 : Return 8
            Case &H5D : zE = xy And &HFF : Return 8
            Case &H5E : zE = LitMem(Adr_Index(xy)) : Return 19
            Case &H60 : xy = (zB << 8) Or (xy And &HFF) : Return 8
            Case &H61 : xy = (zC << 8) Or (xy And &HFF) : Return 8
            Case &H62 : xy = (zD << 8) Or (xy And &HFF) : Return 8
            Case &H63 : xy = (zE << 8) Or (xy And &HFF) : Return 8
            Case &H64 : Return 8
            ' LD IXH,IXL copies the low half into the high half.
            Case &H65 : xy = ((xy And &HFF) << 8) Or (xy And &HFF) : Return 8
            ' With (xy+d) as source the destination is the real H; only the forms without
            ' displacement use the halves of xy.
            Case &H66 : zH = LitMem(Adr_Index(xy)) : Return 19
            Case &H67 : xy = (zA << 8) Or (xy And &HFF) : Return 8
            Case &H68 : xy = (xy And &HFF00) Or zB : Return 8
            Case &H69 : xy = (xy And &HFF00) Or zC : Return 8
            Case &H6A : xy = (xy And &HFF00) Or zD : Return 8
            Case &H6B : xy = (xy And &HFF00) Or zE : Return 8
            Case &H6C : xy = (xy And &HFF00) Or (xy >> 8) : Return 8
            Case &H6D : Return 8
            Case &H6E : zL = LitMem(Adr_Index(xy)) : Return 19
            Case &H6F : xy = (xy And &HFF00) Or zA : Return 8
            Case &H70 : EcrMem(Adr_Index(xy), zB) : Return 19
            Case &H71 : EcrMem(Adr_Index(xy), zC) : Return 19
            Case &H72 : EcrMem(Adr_Index(xy), zD) : Return 19
            Case &H73 : EcrMem(Adr_Index(xy), zE) : Return 19
            ' Likewise the stored byte here is the real H and L, not the halves of xy.
            Case &H74 : EcrMem(Adr_Index(xy), zH) : Return 19
            Case &H75 : EcrMem(Adr_Index(xy), zL) : Return 19
            Case &H77 : EcrMem(Adr_Index(xy), zA) : Return 19
            Case &H7C : zA = xy >> 8 : Return 8
            Case &H7D : zA = xy And &HFF : Return 8
            Case &H7E : zA = LitMem(Adr_Index(xy)) : Return 19

            ' Opérations sur A avec IXH, IXL, (IX+d)
            Case &H84 : Add_A(xy >> 8) : Return 8
            Case &H85 : Add_A(xy And &HFF) : Return 8
            ' ADD A,(xy+d): the arithmetic opcodes use the same helpers as Exec_Base, with the
            ' operand taken from the halves or (xy+d).
            Case &H86 : Add_A(LitMem(Adr_Index(xy))) : Return 19
            Case &H8C : Adc_A(xy >> 8) : Return 8
            Case &H8D : Adc_A(xy And &HFF) : Return 8
            Case &H8E : Adc_A(LitMem(Adr_Index(xy))) : Return 19
            Case &H94 : Sub_A(xy >> 8) : Return 8
            Case &H95 : Sub_A(xy And &HFF) : Return 8
            Case &H96 : Sub_A(LitMem(Adr_Index(xy))) : Return 19
            Case &H9C : Sbc_A(xy >> 8) : Return 8
            Case &H9D : Sbc_A(xy And &HFF) : Return 8
            Case &H9E : Sbc_A(LitMem(Adr_Index(xy))) : Return 19
            Case &HA4 : And_A(xy >> 8) : Return 8
            Case &HA5 : And_A(xy And &HFF) : Return 8
            Case &HA6 : And_A(LitMem(Adr_Index(xy))) : Return 19
            Case &HAC : Xor_A(xy >> 8) : Return 8
            Case &HAD : Xor_A(xy And &HFF) : Return 8
            Case &HAE : Xor_A(LitMem(Adr_Index(xy))) : Return 19
            Case &HB4 : Or_A(xy >> 8) : Return 8
            Case &HB5 : Or_A(xy And &HFF) : Return 8
            Case &HB6 : Or_A(LitMem(Adr_Index(xy))) : Return 19
            Case &HBC : Cp_A(xy >> 8) : Return 8
            Case &HBD : Cp_A(xy And &HFF) : Return 8
            Case &HBE : Cp_A(LitMem(Adr_Index(xy))) : Return 19

            ' xy is passed ByVal because DDCB and FDCB only address memory and never change IX or
            ' IY.
            Case &HCB : Return Exec_Index_CB(xy)
            Case &HE1 : xy = Depile() : Return 14 ' POP IX
            Case &HE3 ' EX (SP),IX
                ' The old stack word is read in full before both bytes are overwritten, high half
                ' at SP+1 and low half at SP.
                v = LitMot(zSP)
                EcrMem((zSP + 1) And &HFFFF, xy >> 8)
                EcrMem(zSP, xy And &HFF)
                xy = v
                Return 23
            Case &HE5 : Empile(xy) : Return 15 ' PUSH IX
            Case &HE9 : zPC = xy : Return 8 ' JP (IX)
            Case &HF9 : zSP = xy : Return 10 ' LD SP,IX
            Case &HDD, &HFD, &HED
                ' Préfixe suivi d'un autre préfixe : le premier compte comme un NOP
                zPC = (zPC - 1) And &HFFFF
                ' PC goes back to the second prefix, so the next execute_OneShot decodes it
                ' afresh; R is stepped back because that fetch will count it again.
                zR = (zR - 1) And &H7F
                Return 4
            Case Else
                ' The prefix is ignored and the opcode runs as in Exec_Base with its 4 T-states
                ' added; this also covers CB-free and ED-free opcodes not listed here.
                Return Exec_Base(op) + 4
        End Select
    End Function

    ' DDCB d op / FDCB d op : rotations, BIT, RES, SET sur (IX+d) ; les rotations, RES et SET
    ' recopient aussi le résultat dans le registre du code (non documenté) sauf pour (HL)
    Private Function Exec_Index_CB(ByVal xy As Integer) As Integer
        ' In DDCB d op the displacement comes before the final opcode, so Adr_Index must be called
        ' before Octet_PC reads op.
        Dim adr As Integer = Adr_Index(xy)
        Dim op As Integer = Octet_PC()
        Dim v As Integer = LitMem(adr)
        Select Case op >> 6
            Case 0
                v = Rot_Dec((op >> 3) And 7, v)
            Case 1 ' BIT : bits 5 et 3 du poids fort de l'adresse
                ' Bits 5 and 3 come from the high byte of the computed address; BIT writes nothing
                ' and costs 20 T-states.
                Test_Bit((op >> 3) And 7, v, adr >> 8)
                Return 20
            Case 2
                v = v And Not (1 << ((op >> 3) And 7))
            Case Else
                v = v Or (1 << ((op >> 3) And 7))
        End Select
        EcrMem(adr, v)
        ' The result goes to memory and, unless the register code is 6, also to that register
        ' through Ecr_Reg.
        If (op And 7) <> 6 Then Ecr_Reg(op And 7, v)
        Return 23
    End Function

#End Region

End Class
