Imports Xunit

' Désassembleur du Z80 (desa_Z80) : une instruction de chaque groupe de préfixes, placée en RAM
' du Hector (4000h-BFFFh, sans entrée/sortie ni page vidéo), lue à partir de regPC.
Public Class DesassembleurTests

    Private Const Adr_Test As Integer = &H7A00

    ' Place les octets (en hexadécimal, séparés par des espaces) et désassemble à Adr_Test
    Private Shared Function Desassemble(cpu As Global.Hector.Z80, octets As String) As String
        Dim b() As String = octets.Split(" "c)
        For i = 0 To b.Length - 1
            Global.Hector.Hector.MemW(Adr_Test + i, CByte(Convert.ToInt32(b(i), 16)))
        Next
        cpu.regPC = Adr_Test
        Return cpu.desa_Z80()
    End Function

    <Theory>
    <InlineData("21 00 C0", "LD HL,0C000H", 3)>
    <InlineData("C3 38 00", "JP 0038H", 3)>
    <InlineData("3E FF", "LD A,0FFH", 2)>
    <InlineData("08", "EX AF,AF'", 1)>
    <InlineData("CB 3F", "SRL A", 2)>
    <InlineData("CB 36", "SLL (HL)", 2)>
    <InlineData("CB 7E", "BIT 7,(HL)", 2)>
    <InlineData("DD 36 05 A5", "LD (IX+05H),0A5H", 4)>
    <InlineData("DD 26 12", "LD IXH,12H", 3)>
    <InlineData("DD 66 80", "LD H,(IX-80H)", 3)>
    <InlineData("DD 00", "DEFB 0DDH", 1)>
    <InlineData("FD 7E FD", "LD A,(IY-03H)", 3)>
    <InlineData("FD E9", "JP (IY)", 2)>
    <InlineData("FD 85", "ADD A,IYL", 2)>
    <InlineData("ED B0", "LDIR", 2)>
    <InlineData("ED 5B 34 12", "LD DE,(1234H)", 4)>
    <InlineData("ED 78", "IN A,(C)", 2)>
    <InlineData("ED 4C", "DEFB 0EDH,4CH", 2)>
    <InlineData("DD CB 05 C6", "SET 0,(IX+05H)", 4)>
    <InlineData("DD CB 05 36", "SLL (IX+05H)", 4)>
    <InlineData("FD CB FD 7E", "BIT 7,(IY-03H)", 4)>
    <InlineData("FD CB 7F 9E", "RES 3,(IY+7FH)", 4)>
    <InlineData("18 FE", "JR 7A00H", 2)>
    <InlineData("10 10", "DJNZ 7A12H", 2)>
    <InlineData("20 80", "JR NZ,7982H", 2)>
    Public Sub Une_Instruction(octets As String, attendu As String, longueur As Integer)
        Dim cpu As New Global.Hector.Z80
        cpu.Init_Processeur(True)
        Assert.Equal(attendu, Desassemble(cpu, octets))
        Assert.Equal(Adr_Test + longueur, cpu.regPC)
    End Sub

    <Fact>
    Public Sub PC_Avance_De_La_Longueur()
        ' LD HL,0C000H / PUSH IX / RES 1,(IX+02H) / NOP : regPC passe d'une instruction à la suivante
        Dim cpu As New Global.Hector.Z80
        cpu.Init_Processeur(True)
        Assert.Equal("LD HL,0C000H", Desassemble(cpu, "21 00 C0 DD E5 DD CB 02 8E 00"))
        Assert.Equal(Adr_Test + 3, cpu.regPC)
        Assert.Equal("PUSH IX", cpu.desa_Z80())
        Assert.Equal(Adr_Test + 5, cpu.regPC)
        Assert.Equal("RES 1,(IX+02H)", cpu.desa_Z80())
        Assert.Equal(Adr_Test + 9, cpu.regPC)
        Assert.Equal("NOP", cpu.desa_Z80())
        Assert.Equal(Adr_Test + 10, cpu.regPC)
    End Sub

End Class
