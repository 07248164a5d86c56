Imports Xunit
Imports System.Reflection
Imports M = Hector.Hector

' Le Z80 du programme (Z80.vb) sur le bus de l'Hector : le code est placé en RAM (5000h, sans
' entrée/sortie ni page vidéo), la pile en 7F00h ; chaque Pas() est un execute_OneShot.
Public Class Z80Tests

    Private Const Code As Integer = &H5000
    Private ReadOnly cpu As New Global.Hector.Z80

    Public Sub New()
        M.ActivRomPage = 0
        M.ActivVideoPage = 0
        cpu.Init_Processeur(True)
        cpu.Z80Reset(0, 0)
        cpu.regSP = &H7F00
        cpu.fS = False : cpu.fZ = False : cpu.fH = False : cpu.fPV = False : cpu.fN = False : cpu.fC = False
    End Sub

    ' Octets en hexadécimal séparés par des espaces, placés à adr ; PC = Code
    Private Sub Charge(octets As String, Optional adr As Integer = Code)
        Dim b() As String = octets.Split(" "c)
        For i = 0 To b.Length - 1
            M.MemW(adr + i, CByte(Convert.ToInt32(b(i), 16)))
        Next
        cpu.regPC = Code
    End Sub

    ' Exécute n instructions, rend les T-states
    Private Function Pas(Optional n As Integer = 1) As Long
        Dim t As Long = 0
        For i = 1 To n
            cpu.execute_OneShot(t)
        Next
        Return t
    End Function

    ' Drapeaux "SZHPNC", un tiret pour un drapeau à 0
    Private Function Drapeaux() As String
        Return If(cpu.fS, "S", "-") & If(cpu.fZ, "Z", "-") & If(cpu.fH, "H", "-") &
               If(cpu.fPV, "P", "-") & If(cpu.fN, "N", "-") & If(cpu.fC, "C", "-")
    End Function

    ' --- Arithmétique et logique 8 bits (A op B) ---
    <Theory>
    <InlineData("80", &H7F, &H1, False, &H80, "S-HP--")>   ' ADD A,B : débordement
    <InlineData("80", &HFF, &H1, False, &H0, "-ZH--C")>
    <InlineData("88", &H7F, &H0, True, &H80, "S-HP--")>    ' ADC A,B
    <InlineData("90", &H80, &H1, False, &H7F, "--HPN-")>   ' SUB B
    <InlineData("98", &H0, &H0, True, &HFF, "S-H-NC")>     ' SBC A,B
    <InlineData("B8", &H5, &H6, False, &H5, "S-H-NC")>     ' CP B : A inchangé
    <InlineData("A0", &HF0, &HF, True, &H0, "-ZHP--")>     ' AND B
    <InlineData("A8", &HFF, &HF, True, &HF0, "S--P--")>    ' XOR B
    <InlineData("B0", &H1, &H2, False, &H3, "---P--")>     ' OR B
    <InlineData("3C", &H7F, &H0, True, &H80, "S-HP-C")>    ' INC A : C conservé
    <InlineData("3D", &H1, &H0, False, &H0, "-Z--N-")>     ' DEC A
    <InlineData("3D", &H80, &H0, False, &H7F, "--HPN-")>
    <InlineData("ED 44", &H1, &H0, False, &HFF, "S-H-NC")> ' NEG
    <InlineData("07", &H81, &H0, False, &H3, "-----C")>    ' RLCA
    <InlineData("1F", &H1, &H0, False, &H0, "-----C")>     ' RRA : Z non touché
    <InlineData("CB 17", &H80, &H0, False, &H0, "-Z-P-C")> ' RL A
    <InlineData("CB 2F", &H81, &H0, False, &HC0, "S--P-C")> ' SRA A
    <InlineData("CB 37", &H80, &H0, False, &H1, "-----C")> ' SLL A (non documenté)
    <InlineData("CB 3F", &H1, &H0, False, &H0, "-Z-P-C")>  ' SRL A
    <InlineData("2F", &H5A, &H0, False, &HA5, "--H-N-")>   ' CPL
    Public Sub Operations_8_bits(op As String, a As Integer, b As Integer, c As Boolean, attendu As Integer, drap As String)
        cpu.regA = a : cpu.regB = b : cpu.fC = c
        Charge(op)
        Pas()
        Assert.Equal(attendu, cpu.regA)
        Assert.Equal(drap, Drapeaux())
    End Sub

    ' --- 16 bits : ADD HL, ADC HL, SBC HL (HL op DE) ---
    <Theory>
    <InlineData("19", &HFFFF, &H1, False, &H0, "--H--C", 11)>      ' ADD : S, Z, P/V non touchés
    <InlineData("ED 5A", &H7FFF, &H0, True, &H8000, "S-HP--", 15)> ' ADC HL,DE
    <InlineData("ED 5A", &HFFFF, &H1, False, &H0, "-ZH--C", 15)>
    <InlineData("ED 52", &H0, &H1, False, &HFFFF, "S-H-NC", 15)>  ' SBC HL,DE
    <InlineData("ED 52", &H8000, &H0, True, &H7FFF, "--HPN-", 15)>
    Public Sub Operations_16_bits(op As String, hl As Integer, de As Integer, c As Boolean, attendu As Integer, drap As String, duree As Integer)
        cpu.regHL = hl : cpu.regDE = de : cpu.fC = c
        Charge(op)
        Assert.Equal(duree, Pas())
        Assert.Equal(attendu, cpu.regHL)
        Assert.Equal(drap, Drapeaux())
    End Sub

    ' --- DAA après ADD A,B ou SUB B ---
    <Theory>
    <InlineData("80", &H15, &H27, &H42, "--HP--")>
    <InlineData("80", &H99, &H1, &H0, "-ZHP-C")>
    <InlineData("90", &H10, &H1, &H9, "---PN-")>
    <InlineData("90", &H0, &H1, &H99, "S--PNC")>
    Public Sub Daa_corrige_en_BCD(op As String, a As Integer, b As Integer, attendu As Integer, drap As String)
        cpu.regA = a : cpu.regB = b
        Charge(op & " 27")
        Pas(2)
        Assert.Equal(attendu, cpu.regA)
        Assert.Equal(drap, Drapeaux())
    End Sub

    ' --- BIT, SET, RES sur (IX+d), et la copie non documentée dans le registre ---
    <Fact>
    Public Sub Bit_Set_Res_indexes()
        M.MemW(&H6005, 0)
        ' LD IX,6000h ; SET 3,(IX+5) ; BIT 3,(IX+5) ; RES 3,(IX+5) ; BIT 3,(IX+5) ; SET 0,(IX+5),A
        Charge("DD 21 00 60 DD CB 05 DE DD CB 05 5E DD CB 05 9E DD CB 05 5E DD CB 05 C7")
        Assert.Equal(14, Pas())
        Assert.Equal(23, Pas())
        Assert.Equal(8, M.MemR(&H6005))
        Assert.Equal(20, Pas())
        Assert.False(cpu.fZ)
        Pas()
        Assert.Equal(0, M.MemR(&H6005))
        Pas()
        Assert.True(cpu.fZ)
        Assert.True(cpu.fH)
        Pas()
        Assert.Equal(1, M.MemR(&H6005))
        Assert.Equal(1, cpu.regA)
        ' BIT 7,A : S suit le bit testé
        cpu.regA = &H80
        Charge("CB 7F")
        Assert.Equal(8, Pas())
        Assert.Equal("S-H---", Drapeaux())
    End Sub

    ' --- Instructions de bloc : une itération par appel, répétition par PC-2 ---
    <Fact>
    Public Sub Ldir_copie_et_se_repete()
        For i = 0 To 2 : M.MemW(&H6000 + i, CByte(&H11 * (i + 1))) : Next
        cpu.regHL = &H6000 : cpu.regDE = &H6100 : cpu.regB = 0 : cpu.regC = 3
        Charge("ED B0 00")
        Assert.Equal(21, Pas())
        Assert.Equal(Code, cpu.regPC)
        Assert.True(cpu.fPV)
        Assert.Equal(21, Pas())
        Assert.Equal(16, Pas())
        Assert.Equal(Code + 2, cpu.regPC)
        Assert.False(cpu.fPV)
        Assert.Equal(&H6003, cpu.regHL)
        Assert.Equal(&H6103, cpu.regDE)
        Assert.Equal(0, cpu.regC)
        Assert.Equal(&H33, M.MemR(&H6102))
    End Sub

    <Fact>
    Public Sub Cpir_s_arrete_sur_l_octet_trouve()
        For i = 0 To 4 : M.MemW(&H6000 + i, CByte(i + 1)) : Next
        cpu.regHL = &H6000 : cpu.regB = 0 : cpu.regC = 5 : cpu.regA = 3
        Charge("ED B1")
        Assert.Equal(21 + 21 + 16, Pas(3))
        Assert.Equal(Code + 2, cpu.regPC)
        Assert.True(cpu.fZ)
        Assert.True(cpu.fPV) ' BC = 2, pas à 0
        Assert.True(cpu.fN)
        Assert.Equal(&H6003, cpu.regHL)
        Assert.Equal(2, cpu.regC)
        ' LDDR : vers le bas
        cpu.regHL = &H6004 : cpu.regDE = &H6204 : cpu.regB = 0 : cpu.regC = 2
        Charge("ED B8")
        Pas(2)
        Assert.Equal(&H4, M.MemR(&H6203))
        Assert.Equal(&H6002, cpu.regHL)
    End Sub

    ' --- Sauts, appels et retours ---
    <Theory>
    <InlineData("C2", False, True, 10)> ' JP NZ,nn
    <InlineData("C2", True, False, 10)>
    <InlineData("CC", True, True, 17)>  ' CALL Z,nn
    <InlineData("CC", False, False, 10)>
    <InlineData("20", False, True, 12)> ' JR NZ,e
    <InlineData("20", True, False, 7)>
    <InlineData("C8", True, True, 11)>  ' RET Z
    <InlineData("C8", False, False, 5)>
    Public Sub Conditions_selon_Z(op As String, z As Boolean, pris As Boolean, duree As Integer)
        ' pile : adresse de retour 5040h pour RET
        M.MemW(&H7F00, &H40) : M.MemW(&H7F01, &H50)
        Dim cible As Integer = Code + &H40
        If op = "20" Then Charge(op & " 3E") Else Charge(op & " 40 50")
        cpu.fZ = z
        Assert.Equal(duree, Pas())
        If pris Then
            Assert.Equal(cible, cpu.regPC)
        Else
            Assert.Equal(Code + If(op = "C8", 1, If(op = "20", 2, 3)), cpu.regPC)
        End If
        If op = "CC" And pris Then
            Assert.Equal(&H7EFE, cpu.regSP)
            Assert.Equal(&H3, M.MemR(&H7EFE))
            Assert.Equal(&H50, M.MemR(&H7EFF))
        End If
    End Sub

    <Fact>
    Public Sub Call_Ret_Djnz_Rst()
        ' CALL 5010h ; HALT ... 5010h : LD B,3 ; DJNZ $ ; RET
        Charge("CD 10 50 76")
        Charge("06 03 10 FE C9", Code + &H10)
        Assert.Equal(17, Pas())
        Assert.Equal(Code + &H10, cpu.regPC)
        Pas()
        Assert.Equal(13 + 13 + 8, Pas(3))
        Assert.Equal(0, cpu.regB)
        Assert.Equal(10, Pas())
        Assert.Equal(Code + 3, cpu.regPC)
        Assert.Equal(&H7F00, cpu.regSP)
        ' RST 38h
        Charge("FF")
        Assert.Equal(11, Pas())
        Assert.Equal(&H38, cpu.regPC)
        Assert.Equal(Code + 1, M.MemR(&H7EFE) Or (M.MemR(&H7EFF) << 8))
    End Sub

    ' --- Pile, échanges, jeu alternatif ---
    <Fact>
    Public Sub Push_Pop_Ex_Exx()
        cpu.regB = &H12 : cpu.regC = &HD7
        ' PUSH BC ; POP AF ; EX AF,AF' ; EXX ; EX DE,HL ; EX (SP),HL
        Charge("C5 F1 08 D9 EB E3")
        Assert.Equal(11, Pas())
        Assert.Equal(&H12, M.MemR(&H7EFF)) ' poids fort en SP-1
        Assert.Equal(&HD7, M.MemR(&H7EFE))
        Assert.Equal(10, Pas())
        Assert.Equal(&H12, cpu.regA)
        Assert.Equal("SZHPNC", Drapeaux())
        Pas()
        Assert.Equal(&H12D7, cpu.regAF_)
        cpu.regDE = &H1111 : cpu.regHL = &H2222 : cpu.regDE_ = &H3333 : cpu.regHL_ = &H4444 : cpu.regBC_ = &H5555
        Pas()
        Assert.Equal(&H3333, cpu.regDE)
        Assert.Equal(&H4444, cpu.regHL)
        Assert.Equal(&H55, cpu.regB)
        Assert.Equal(&H12D7, cpu.regBC_)
        Assert.Equal(&H2222, cpu.regHL_)
        Pas()
        Assert.Equal(&H4444, cpu.regDE)
        Assert.Equal(&H3333, cpu.regHL)
        M.MemW(&H7F00, &HCD) : M.MemW(&H7F01, &HAB)
        Assert.Equal(19, Pas())
        Assert.Equal(&HABCD, cpu.regHL)
        Assert.Equal(&H33, M.MemR(&H7F00))
        Assert.Equal(&H33, M.MemR(&H7F01))
    End Sub

    ' --- Registres internes et non documentés ---
    <Fact>
    Public Sub Registres_R_I_et_IXH()
        ' LD A,80h ; LD R,A ; NOP ; LD A,R : le bit 7 reste, 7 bits comptent les M1
        Charge("3E 80 ED 4F 00 ED 5F")
        Pas(4)
        Assert.Equal(&H83, cpu.regA)
        ' LD IXH,52h ; LD IYL,34h ; LD A,IXH ; ADD A,IYL ; LD H,(IX+2)
        M.MemW(&H5202, &H5A)
        Charge("DD 26 52 FD 2E 34 DD 7C FD 85 DD 66 02")
        cpu.regIX = &H0
        Assert.Equal(11, Pas())
        Assert.Equal(&H5200, cpu.regIX)
        Pas()
        Assert.Equal(&H34, cpu.regIY And &HFF)
        Assert.Equal(8, Pas())
        Pas()
        Assert.Equal(&H86, cpu.regA)
        Assert.Equal(19, Pas())
        Assert.Equal(&H5A, cpu.regHL >> 8)
    End Sub

    ' Le débogueur écrit n'importe quelle valeur : masquée, jamais d'exception
    <Fact>
    Public Sub Registres_masques_et_drapeaux_basculables()
        cpu.regA = &H1FF : cpu.regPC = -1 : cpu.regHL = &H12345
        Assert.Equal(&HFF, cpu.regA)
        Assert.Equal(&HFFFF, cpu.regPC)
        Assert.Equal(&H2345, cpu.regHL)
        cpu.fC = Not cpu.fC
        Assert.True(cpu.fC)
        cpu.fC = Not cpu.fC
        Assert.False(cpu.fC)
    End Sub

    ' --- Durées des instructions ---
    <Theory>
    <InlineData("00", 4)>
    <InlineData("01 34 12", 10)>
    <InlineData("36 12", 10)>
    <InlineData("3A 00 60", 13)>
    <InlineData("F9", 6)>
    <InlineData("CB 06", 15)>
    <InlineData("CB 46", 12)>
    <InlineData("ED 67", 18)>
    <InlineData("ED 43 00 60", 20)>
    <InlineData("ED 57", 9)>
    <InlineData("ED 00", 8)>
    <InlineData("DD 21 34 12", 14)>
    <InlineData("DD 36 05 AA", 19)>
    <InlineData("DD 34 05", 23)>
    <InlineData("DD E3", 23)>
    <InlineData("DD E5", 15)>
    <InlineData("DD 00", 8)>
    <InlineData("DD CB 05 46", 20)>
    <InlineData("FD CB 05 06", 23)>
    <InlineData("D3 40", 11)>
    <InlineData("ED 78", 12)>
    Public Sub Durees(op As String, duree As Integer)
        cpu.regHL = &H6000 : cpu.regIX = &H6000 : cpu.regIY = &H6000
        Charge(op)
        Assert.Equal(duree, Pas())
    End Sub

    ' --- Entrées/sorties du module Hector ---
    <Fact>
    Public Sub In_Out_passent_par_le_module_Hector()
        Dim resolution = M.Resolution
        Try
            ' OUT (41h),A : page ROM 1 ; LD BC,0040h ; OUT (C),A : page ROM 0
            Charge("D3 41 01 40 00 ED 79")
            Pas()
            Assert.Equal(1, M.ActivRomPage)
            Pas(2)
            Assert.Equal(0, M.ActivRomPage)
            ' IN A,(F0h) lit le port A du 8255 ; IN E,(C) donne les drapeaux
            M.PortA_8255 = &H96
            Charge("DB F0 0E F0 ED 58")
            Pas()
            Assert.Equal(&H96, cpu.regA)
            Pas(2)
            Assert.Equal(&H96, cpu.regDE And &HFF)
            Assert.Equal("S--P--", Drapeaux())
        Finally
            M.Resolution = resolution
            M.ActivRomPage = 0
        End Try
    End Sub

    ' Une lecture de 3000h par accès du programme (la cassette en dépend), aucune par peekb
    <Fact>
    Public Sub Lecture_3000h_une_fois_et_peekb_sans_effet()
        Dim ck = GetType(M).GetField("m_CK_signal", BindingFlags.NonPublic Or BindingFlags.Static)
        M.State3000 = 0
        Charge("3A 00 30")
        Dim avant As Integer = CInt(ck.GetValue(Nothing))
        Pas()
        Assert.Equal((avant + 1) And 127, CInt(ck.GetValue(Nothing)))
        cpu.peekb(&H3000)
        Assert.Equal((avant + 1) And 127, CInt(ck.GetValue(Nothing)))
        ' peekb suit la page ROM active
        M.mem_P1(&H100) = &H5A : M.mem_P0(&H100) = &HA5
        M.ActivRomPage = 1
        Assert.Equal(&H5A, cpu.peekb(&H100))
        M.ActivRomPage = 0
        Assert.Equal(&HA5, cpu.peekb(&H10100))
        Assert.Equal(&H3A, cpu.peekb(Code))
    End Sub

    ' --- Interruptions ---
    <Theory>
    <InlineData("ED 46", 13)> ' IM 0 : RST 38h
    <InlineData("ED 56", 13)> ' IM 1
    Public Sub Interruption_mode_0_et_1(im As String, duree As Integer)
        ' IM n ; EI ; NOP
        Charge(im & " FB 00")
        Pas(2)
        Assert.Equal(0, cpu.interrupt()) ' juste après EI : refusée
        Assert.Equal(Code + 3, cpu.regPC)
        Pas()
        Assert.Equal(duree, cpu.interrupt())
        Assert.Equal(&H38, cpu.regPC)
        Assert.Equal(Code + 4, M.MemR(&H7EFE) Or (M.MemR(&H7EFF) << 8))
        Assert.Equal(0, cpu.interrupt()) ' IFF1 remis à 0
    End Sub

    <Fact>
    Public Sub Interruption_mode_2_et_DI()
        M.MemW(&H60FF, &H34) : M.MemW(&H6100, &H12)
        ' LD A,60h ; LD I,A ; IM 2 ; DI ; EI ; NOP
        Charge("3E 60 ED 47 ED 5E F3 FB 00")
        Pas(4)
        Assert.Equal(0, cpu.interrupt())
        Pas(2)
        Assert.Equal(19, cpu.interrupt())
        Assert.Equal(&H1234, cpu.regPC)
    End Sub

    <Fact>
    Public Sub Halt_puis_interruption_sort_apres_HALT()
        Charge("FB 00 76 00")
        Pas(2)
        Assert.Equal(4, Pas())
        Assert.Equal(4, Pas())
        Assert.Equal(Code + 2, cpu.regPC) ' PC reste sur HALT
        Assert.Equal(13, cpu.interrupt())
        Assert.Equal(Code + 3, M.MemR(&H7EFE) Or (M.MemR(&H7EFF) << 8))
    End Sub

    <Fact>
    Public Sub Nmi_depuis_HALT_et_RETN()
        Dim sauve = {M.mem_P0(&H66), M.mem_P0(&H67)}
        Try
            M.mem_P0(&H66) = &HED : M.mem_P0(&H67) = &H45 ' RETN en 66h (zone ROM)
            Charge("FB 00 76")
            Pas(3)
            Assert.Equal(11, cpu.NMI())
            Assert.Equal(&H66, cpu.regPC)
            Assert.Equal(0, cpu.interrupt()) ' IFF1 à 0 pendant la NMI
            Assert.Equal(14, Pas())
            Assert.Equal(Code + 3, cpu.regPC) ' après le HALT
            Assert.Equal(13, cpu.interrupt()) ' RETN a rendu IFF1
        Finally
            M.mem_P0(&H66) = sauve(0) : M.mem_P0(&H67) = sauve(1)
        End Try
    End Sub

End Class
