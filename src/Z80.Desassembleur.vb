' Désassembleur du Z80 : une instruction à l'adresse regPC, en mnémoniques Zilog majuscules,
' nombres hexadécimaux à la façon de PASMO (octet sur 2 chiffres, mot sur 4, un 0 devant quand
' le premier chiffre est une lettre : 3FH, 0FFH, 0038H, 0C000H). regPC est avancé après
' l'instruction ; les octets sont lus par peekb, sans autre effet.
' Tout ce qui est affiché se réassemble avec PASMO aux mêmes octets : les formes que PASMO ne
' connaît pas (doublons non documentés de ED, IN F,(C), OUT (C),0, DDCB/FDCB recopiés dans un
' registre, BIT sur (IX+d) doublons) et les codes sans instruction sont rendus en DEFB, sur leur
' longueur réelle. Un préfixe DD/FD sans effet sur l'instruction suivante est un DEFB d'un octet.

Partial Public Class Z80

    Private Shared ReadOnly Desa_Reg8() As String = {"B", "C", "D", "E", "H", "L", "(HL)", "A"}
    Private Shared ReadOnly Desa_Reg16() As String = {"BC", "DE", "HL", "SP"}
    Private Shared ReadOnly Desa_Reg16Pile() As String = {"BC", "DE", "HL", "AF"}
    Private Shared ReadOnly Desa_Cond() As String = {"NZ", "Z", "NC", "C", "PO", "PE", "P", "M"}
    Private Shared ReadOnly Desa_Alu() As String = {"ADD A,", "ADC A,", "SUB ", "SBC A,", "AND ", "XOR ", "OR ", "CP "}
    Private Shared ReadOnly Desa_Rot() As String = {"RLC ", "RRC ", "RL ", "RR ", "SLA ", "SRA ", "SLL ", "SRL "}
    Private Shared ReadOnly Desa_Acc() As String = {"RLCA", "RRCA", "RLA", "RRA", "DAA", "CPL", "SCF", "CCF"}
    Private Shared ReadOnly Desa_Bloc() As String = {"LDI", "CPI", "INI", "OUTI", "LDD", "CPD", "IND", "OUTD",
                                                     "LDIR", "CPIR", "INIR", "OTIR", "LDDR", "CPDR", "INDR", "OTDR"}

    Public Function desa_Z80() As String
        Dim adr As Integer = regPC And &HFFFF
        Dim debut As Integer = adr
        Dim op As Integer = Desa_Octet(adr)
        Dim texte As String

        Select Case op
            Case &HCB
                op = Desa_Octet(adr)
                Select Case op >> 6
                    Case 0
                        texte = Desa_Rot(op >> 3 And 7) & Desa_Reg8(op And 7)
                    Case 1
                        texte = "BIT " & (op >> 3 And 7) & "," & Desa_Reg8(op And 7)
                    Case 2
                        texte = "RES " & (op >> 3 And 7) & "," & Desa_Reg8(op And 7)
                    Case Else
                        texte = "SET " & (op >> 3 And 7) & "," & Desa_Reg8(op And 7)
                End Select
            Case &HED
                texte = Desa_ED(debut, adr)
            Case &HDD, &HFD
                texte = Desa_Index(debut, adr, If(op = &HDD, "IX", "IY"))
            Case Else
                texte = Desa_Base(op, adr, "")
        End Select

        regPC = adr
        Return texte
    End Function

    ' Octet suivant, l'adresse avance et fait le tour après FFFF
    Private Function Desa_Octet(ByRef adr As Integer) As Integer
        Desa_Octet = peekb(adr) And &HFF
        adr = (adr + 1) And &HFFFF
    End Function

    ' Nombre à la façon de PASMO : n chiffres, un 0 devant si le premier est une lettre, puis H
    Private Shared Function Desa_Hex(ByVal valeur As Integer, ByVal chiffres As Integer) As String
        Dim s As String = Hex(valeur).PadLeft(chiffres, "0"c)
        If s(0) > "9"c Then s = "0" & s
        Return s & "H"
    End Function

    Private Function Desa_Mot(ByRef adr As Integer) As String
        Dim bas As Integer = Desa_Octet(adr)
        Return Desa_Hex(bas + 256 * Desa_Octet(adr), 4)
    End Function

    ' Saut relatif : affiché comme l'adresse d'arrivée
    Private Function Desa_Relatif(ByRef adr As Integer) As String
        Dim d As Integer = Desa_Octet(adr)
        If d >= 128 Then d -= 256
        Return Desa_Hex((adr + d) And &HFFFF, 4)
    End Function

    ' (IX+05H) ou (IX-03H)
    Private Function Desa_Indexe(ByRef adr As Integer, ByVal idx As String) As String
        Dim d As Integer = Desa_Octet(adr)
        If d >= 128 Then
            Return "(" & idx & "-" & Desa_Hex(256 - d, 2) & ")"
        Else
            Return "(" & idx & "+" & Desa_Hex(d, 2) & ")"
        End If
    End Function

    ' Registre 8 bits ; avec un préfixe, H et L deviennent IXH/IXL et (HL) devient (IX+d)
    Private Function Desa_R(ByVal r As Integer, ByRef adr As Integer, ByVal idx As String) As String
        If idx = "" Then Return Desa_Reg8(r)
        Select Case r
            Case 4
                Return idx & "H"
            Case 5
                Return idx & "L"
            Case 6
                Return Desa_Indexe(adr, idx)
            Case Else
                Return Desa_Reg8(r)
        End Select
    End Function

    ' Octets de debut à fin (exclu) en DEFB
    Private Function Desa_Defb(ByVal debut As Integer, ByVal fin As Integer) As String
        Dim texte As String = "DEFB "
        Do
            texte = texte & Desa_Hex(peekb(debut) And &HFF, 2)
            debut = (debut + 1) And &HFFFF
            If debut <> fin Then texte = texte & ","
        Loop Until debut = fin
        Return texte
    End Function

    ' Instructions sans préfixe, ou avec DD/FD quand idx vaut "IX"/"IY"
    Private Function Desa_Base(ByVal op As Integer, ByRef adr As Integer, ByVal idx As String) As String
        Dim y As Integer = op >> 3 And 7
        Dim z As Integer = op And 7
        Dim p As Integer = y >> 1
        Dim hl As String = If(idx = "", "HL", idx)
        Dim rp As String = If(p = 2, hl, Desa_Reg16(p))
        Dim a, b As String

        Select Case op >> 6
            Case 0
                Select Case z
                    Case 0
                        Select Case y
                            Case 0 : Return "NOP"
                            Case 1 : Return "EX AF,AF'"
                            Case 2 : Return "DJNZ " & Desa_Relatif(adr)
                            Case 3 : Return "JR " & Desa_Relatif(adr)
                            Case Else : Return "JR " & Desa_Cond(y - 4) & "," & Desa_Relatif(adr)
                        End Select
                    Case 1
                        If (y And 1) = 0 Then Return "LD " & rp & "," & Desa_Mot(adr)
                        Return "ADD " & hl & "," & rp
                    Case 2
                        Select Case y
                            Case 0 : Return "LD (BC),A"
                            Case 1 : Return "LD A,(BC)"
                            Case 2 : Return "LD (DE),A"
                            Case 3 : Return "LD A,(DE)"
                            Case 4 : Return "LD (" & Desa_Mot(adr) & ")," & hl
                            Case 5 : Return "LD " & hl & ",(" & Desa_Mot(adr) & ")"
                            Case 6 : Return "LD (" & Desa_Mot(adr) & "),A"
                            Case Else : Return "LD A,(" & Desa_Mot(adr) & ")"
                        End Select
                    Case 3
                        Return If((y And 1) = 0, "INC ", "DEC ") & rp
                    Case 4
                        Return "INC " & Desa_R(y, adr, idx)
                    Case 5
                        Return "DEC " & Desa_R(y, adr, idx)
                    Case 6
                        ' LD (IX+d),n : le déplacement vient avant la valeur
                        a = Desa_R(y, adr, idx)
                        Return "LD " & a & "," & Desa_Hex(Desa_Octet(adr), 2)
                    Case Else
                        Return Desa_Acc(y)
                End Select
            Case 1
                If y = 6 And z = 6 Then Return "HALT"
                ' Avec (IX+d), l'autre opérande reste H ou L
                If y = 6 Or z = 6 Then
                    a = Desa_R(y, adr, If(y = 6, idx, ""))
                    b = Desa_R(z, adr, If(z = 6, idx, ""))
                Else
                    a = Desa_R(y, adr, idx)
                    b = Desa_R(z, adr, idx)
                End If
                Return "LD " & a & "," & b
            Case 2
                Return Desa_Alu(y) & Desa_R(z, adr, idx)
            Case Else
                Select Case z
                    Case 0
                        Return "RET " & Desa_Cond(y)
                    Case 1
                        Select Case y
                            Case 1 : Return "RET"
                            Case 3 : Return "EXX"
                            Case 5 : Return "JP (" & hl & ")"
                            Case 7 : Return "LD SP," & hl
                            Case Else : Return "POP " & If(p = 2, hl, Desa_Reg16Pile(p))
                        End Select
                    Case 2
                        Return "JP " & Desa_Cond(y) & "," & Desa_Mot(adr)
                    Case 3
                        Select Case y
                            Case 0 : Return "JP " & Desa_Mot(adr)
                            Case 2 : Return "OUT (" & Desa_Hex(Desa_Octet(adr), 2) & "),A"
                            Case 3 : Return "IN A,(" & Desa_Hex(Desa_Octet(adr), 2) & ")"
                            Case 4 : Return "EX (SP)," & hl
                            Case 5 : Return "EX DE,HL"
                            Case 6 : Return "DI"
                            Case 7 : Return "EI"
                            Case Else : Return "DEFB " & Desa_Hex(op, 2) ' CB, traité avant
                        End Select
                    Case 4
                        Return "CALL " & Desa_Cond(y) & "," & Desa_Mot(adr)
                    Case 5
                        If (y And 1) = 0 Then Return "PUSH " & If(p = 2, hl, Desa_Reg16Pile(p))
                        If y = 1 Then Return "CALL " & Desa_Mot(adr)
                        Return "DEFB " & Desa_Hex(op, 2) ' DD, ED, FD
                    Case 6
                        Return Desa_Alu(y) & Desa_Hex(Desa_Octet(adr), 2)
                    Case Else
                        Return "RST " & Desa_Hex(y * 8, 2)
                End Select
        End Select
    End Function

    ' Préfixe DD ou FD ; adr pointe l'octet qui le suit
    Private Function Desa_Index(ByVal debut As Integer, ByRef adr As Integer, ByVal idx As String) As String
        Dim op As Integer = Desa_Octet(adr)
        Dim avec, sans As String
        Dim adr_sans As Integer

        If op = &HCB Then
            ' DD CB d op : le déplacement avant le code
            Dim mem As String = Desa_Indexe(adr, idx)
            op = Desa_Octet(adr)
            If (op And 7) <> 6 Then Return Desa_Defb(debut, adr)
            Select Case op >> 6
                Case 0 : Return Desa_Rot(op >> 3 And 7) & mem
                Case 1 : Return "BIT " & (op >> 3 And 7) & "," & mem
                Case 2 : Return "RES " & (op >> 3 And 7) & "," & mem
                Case Else : Return "SET " & (op >> 3 And 7) & "," & mem
            End Select
        End If

        ' Le préfixe n'agit que sur les instructions qui utilisent H, L, HL ou (HL)
        adr_sans = adr
        avec = Desa_Base(op, adr, idx)
        sans = Desa_Base(op, adr_sans, "")
        If avec = sans Then
            adr = (debut + 1) And &HFFFF
            Return Desa_Defb(debut, adr)
        End If
        Return avec
    End Function

    ' Préfixe ED ; adr pointe l'octet qui le suit
    Private Function Desa_ED(ByVal debut As Integer, ByRef adr As Integer) As String
        Dim op As Integer = Desa_Octet(adr)
        Dim y As Integer = op >> 3 And 7
        Dim z As Integer = op And 7
        Dim p As Integer = y >> 1

        If op >> 6 = 1 Then
            Select Case z
                Case 0
                    If y <> 6 Then Return "IN " & Desa_Reg8(y) & ",(C)"
                Case 1
                    If y <> 6 Then Return "OUT (C)," & Desa_Reg8(y)
                Case 2
                    Return If((y And 1) = 0, "SBC HL,", "ADC HL,") & Desa_Reg16(p)
                Case 3
                    ' ED 63 / ED 6B (doublons de 22 / 2A) gardent leur adresse dans le DEFB
                    If p = 2 Then
                        adr = (adr + 2) And &HFFFF
                        Return Desa_Defb(debut, adr)
                    End If
                    If (y And 1) = 0 Then Return "LD (" & Desa_Mot(adr) & ")," & Desa_Reg16(p)
                    Return "LD " & Desa_Reg16(p) & ",(" & Desa_Mot(adr) & ")"
                Case 4
                    If y = 0 Then Return "NEG"
                Case 5
                    If y = 0 Then Return "RETN"
                    If y = 1 Then Return "RETI"
                Case 6
                    If y = 0 Then Return "IM 0"
                    If y = 2 Then Return "IM 1"
                    If y = 3 Then Return "IM 2"
                Case Else
                    Select Case y
                        Case 0 : Return "LD I,A"
                        Case 1 : Return "LD R,A"
                        Case 2 : Return "LD A,I"
                        Case 3 : Return "LD A,R"
                        Case 4 : Return "RRD"
                        Case 5 : Return "RLD"
                    End Select
            End Select
        ElseIf op >> 6 = 2 And z <= 3 And y >= 4 Then
            Return Desa_Bloc((y - 4) * 4 + z)
        End If

        Return Desa_Defb(debut, adr)
    End Function

End Class
