Imports System.Reflection
Imports Xunit

' Le remplaçant de la ROM Hector (stubs/firmware/hector.asm, assemblé par pasmo comme le fait
' stubs/build.sh) lancé sur le Z80 du programme, avec la mémoire et les entrées/sorties du module
' Hector, trame par trame avec l'interruption comme Run_Hector.
Public Class FirmwareTests

    Private ReadOnly Forme As Global.Hector.MainForm
    Private ReadOnly Proc As Global.Hector.Z80

    Public Sub New()
        ' Le formulaire par défaut (celui de MainForm.X dans le programme)
        Dim mp As Object = GetType(Global.Hector.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Forme = mp.GetType().GetProperty("MainForm").GetValue(mp)
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.File.Exists(IO.Path.Combine(d.FullName, "stubs", "firmware", "hector.asm"))
            d = d.Parent
        End While
        Dim rom = IO.Path.GetTempFileName()
        Dim p = Process.Start(New ProcessStartInfo("pasmo", "--bin hector.asm """ & rom & """") With {
            .WorkingDirectory = IO.Path.Combine(d.FullName, "stubs", "firmware"), .UseShellExecute = False})
        p.WaitForExit()
        Dim image = IO.File.ReadAllBytes(rom)
        IO.File.Delete(rom)
        Assert.InRange(image.Length, 1000, 16384)

        ' Comme Hard_Reset puis LoadROM pour le HRX : mémoire vide, la même image en pages 0 à 2
        Forme.Choix = 1
        Array.Clear(Global.Hector.Hector.mem_P0, 0, 65536)
        Array.Clear(Global.Hector.Hector.mem_H, 0, 65536)
        Array.Copy(image, Global.Hector.Hector.mem_P0, image.Length)
        Array.Copy(image, Global.Hector.Hector.mem_P1, image.Length)
        Array.Copy(image, Global.Hector.Hector.mem_P2, image.Length)
        Global.Hector.Hector.ActivRomPage = 0
        Global.Hector.Hector.ActivVideoPage = 0
        Global.Hector.Hector.Resolution = 1
        Touches()
        Proc = Forme.Proc
        Proc.Init_Processeur(True)
        Proc.Z80Reset(0, 0)
    End Sub

    ' Rangées du clavier (3800h-3807h, actives à 0) : (rangée, bit) des touches tenues
    Private Shared Sub Touches(ParamArray rb() As Integer)
        For i = 0 To 7
            Global.Hector.Hector.keyboard(i) = &HFF
        Next
        For i = 0 To rb.Length - 1 Step 2
            Global.Hector.Hector.keyboard(rb(i)) = Global.Hector.Hector.keyboard(rb(i)) And Not (1 << rb(i + 1))
        Next
    End Sub

    ' n trames ouvertes par l'interruption, de SpeedHR ou SpeedBR T-states selon la résolution
    Private Sub Trames(n As Integer)
        For f = 1 To n
            Dim t As Long = Proc.interrupt()
            While t < If(Global.Hector.Hector.Resolution = 0, Forme.SpeedBR, Forme.SpeedHR)
                Proc.execute_OneShot(t)
            End While
        Next
    End Sub

    ' Octets vidéo allumés d'une ligne de texte (8 lignes de 64 octets depuis C000h)
    Private Shared Function Allumes(ligne As Integer) As Integer
        Dim n = 0
        For a = &HC000 + ligne * 512 To &HC000 + ligne * 512 + 511
            If Global.Hector.Hector.mem_H(a) <> 0 Then n += 1
        Next
        Return n
    End Function

    <Fact>
    Public Sub Banniere_puis_echo_du_clavier()
        Trames(15)
        ' Page vidéo 1 en haute résolution ; "H" ligne 1 colonne 1, en couleur 2 : #...# = 08h 08h
        Assert.Equal(1, Global.Hector.Hector.ActivVideoPage)
        Assert.Equal(1, Global.Hector.Hector.Resolution)
        Assert.Equal(&H8, Global.Hector.Hector.mem_H(&HC202))
        Assert.Equal(&H8, Global.Hector.Hector.mem_H(&HC203))
        Assert.True(Allumes(1) > 100)
        Assert.Equal(0, Allumes(10))
        ' "A" (rangée 3, bit 1) tapé ligne 9 colonne 1 : .###. en couleur 1 = 50h 01h
        Touches(3, 1)
        Trames(2)
        Touches()
        Trames(2)
        Assert.Equal(&H50, Global.Hector.Hector.mem_H(&HD202))
        Assert.Equal(&H1, Global.Hector.Hector.mem_H(&HD203))
    End Sub

    <Fact>
    Public Sub Chargement_cassette()
        ' Programme en 6000h : LD A,"O" ; RST 8 ; LD A,"K" ; RST 8 ; HALT ; JR $-1
        Dim prg() As Byte = {&H3E, &H4F, &HCF, &H3E, &H4B, &HCF, &H76, &H18, &HFD}
        ' Blocs K7 : en-tête FFh (adresse, longueur), données, en-tête FDh (lancement, pile)
        Dim k7 As New List(Of Byte)(New Byte() {5, 0, &H60, prg.Length, 0, &HFF, prg.Length})
        k7.AddRange(prg)
        k7.AddRange(New Byte() {5, 0, &H60, 0, &H48, &HFD})
        Dim nom = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(nom, k7.ToArray())
        Forme.Magneto.Init_Cassette(nom)
        Trames(15)
        ' CTRL (rangée 0, bit 6) + K (rangée 5, bit 7)
        Touches(0, 6, 5, 7)
        Trames(3)
        Touches()
        Trames(20)
        IO.File.Delete(nom)
        For i = 0 To prg.Length - 1
            Assert.Equal(prg(i), Global.Hector.Hector.mem_P0(&H6000 + i))
        Next
        Assert.InRange(Proc.regPC, &H6006, &H6008)
        Assert.Equal(&H4800, Proc.regSP)
        Assert.False(Forme.Magneto.MotorON)
    End Sub

    ' Bit 7 de 1000h haut pendant n lectures de 3000h (le compteur du magnétophone), puis front descendant
    Private Shared Sub Impulsion(n As Integer)
        Global.Hector.Hector.MemW(&H1000, &HC0)
        For i = 1 To n : Global.Hector.Hector.MemR(&H3000) : Next
        Global.Hector.Hector.MemW(&H1000, &H40)
        For i = 1 To 4 : Global.Hector.Hector.MemR(&H3000) : Next
    End Sub

    ' Enregistrement K7 (moteur en bit 6) : front sans référence, puis 6 lectures pour un 0 et 12 pour
    ' un 1. Le premier enregistrement finit sur 3 bits de trop ; le second repart d'un octet vide.
    <Fact>
    Public Sub Deux_enregistrements_K7()
        Dim En_Cours = GetType(Global.Hector.Hector).GetField("Enregistre_en_cours", BindingFlags.Static Or BindingFlags.NonPublic)
        Global.Hector.Hector.Enregistre_K7 = True
        Try
            For Each reste In {3, 0}
                En_Cours.SetValue(Nothing, False) ' fin de l'enregistrement précédent, sans sa fenêtre
                Global.Hector.Hector.MemW(&H1000, &H40)
                Impulsion(6)
                For b = 0 To 7 : Impulsion(If(((&HA5 >> b) And 1) = 1, 12, 6)) : Next
                For b = 1 To reste : Impulsion(12) : Next
                Assert.Equal(CByte(&HA5), Global.Hector.Hector.K7OUT(0))
            Next
        Finally
            En_Cours.SetValue(Nothing, False)
            Global.Hector.Hector.Enregistre_K7 = False
        End Try
    End Sub
End Class
