Imports Xunit
Imports H = Hector

' L'HectorDuino de bout en bout : la ROM de remplacement (hector.asm) et micro.bin (micro.asm),
' assemblés par pasmo comme le fait stubs/build.sh, tournent sur le Z80 du programme ;
' Arduino.OneCycle suit chaque instruction comme dans Run_Hector, sur un dossier SD fait ici.
Public Class HectorDuinoTests

    Private ReadOnly Proc As H.Z80
    Private ReadOnly Police As New Dictionary(Of String, Char)
    Private ReadOnly SD As String

    Private Shared Function Assemble(dossier As String, source As String) As Byte()
        Dim sortie = IO.Path.GetTempFileName()
        Process.Start(New ProcessStartInfo("pasmo", "--bin " & source & " " & sortie) With {
            .WorkingDirectory = dossier, .UseShellExecute = False}).WaitForExit()
        Assemble = IO.File.ReadAllBytes(sortie)
        IO.File.Delete(sortie)
    End Function

    Public Sub New()
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.File.Exists(IO.Path.Combine(d.FullName, "stubs", "firmware", "micro.asm"))
            d = d.Parent
        End While
        Dim dossier = IO.Path.Combine(d.FullName, "stubs", "firmware")
        Dim rom = Assemble(dossier, "hector.asm")
        Dim micro = Assemble(dossier, "micro.asm")
        ' La fonte de micro.bin (7 rangées par caractère, de l'espace à "~"), trouvée par son "!"
        Dim f = BitConverter.ToString(micro).IndexOf("20-20-20-20-20-00-20") \ 3 - 7
        For c = 32 To 126
            Police(BitConverter.ToString(micro, f + (c - 32) * 7, 7)) = ChrW(c)
        Next

        SD = IO.Path.Combine(IO.Path.GetTempPath(), "sd" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(SD, "JEUX"))
        IO.File.WriteAllText(IO.Path.Combine(SD, "LISEZMOI.TXT"), "Bonjour")
        IO.File.WriteAllBytes(IO.Path.Combine(SD, "PROG.BIN"), New Byte() {&HC9})

        ' Comme Hard_Reset puis LoadROM pour l'HectorDuino, sur le formulaire par défaut
        Dim p As Object = GetType(H.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim fm As H.MainForm = p.GetType().GetProperty("MainForm").GetValue(p)
        fm.Choix = 5
        Array.Clear(H.Hector.mem_P0, 0, 65536)
        Array.Clear(H.Hector.mem_H, 0, 65536)
        Array.Copy(rom, H.Hector.mem_P0, rom.Length)
        Array.Copy(rom, H.Hector.mem_P1, rom.Length)
        Array.Copy(rom, H.Hector.mem_P2, rom.Length)
        Array.Copy(micro, H.Arduino.MemROM, micro.Length)
        fm.Taille_Microcode = micro.Length
        H.Arduino.Directory = SD ' comme le donne le choix du dossier, sans séparateur final
        H.Arduino.Reset()
        H.Hector.ActivRomPage = 0
        H.Hector.ActivVideoPage = 0
        H.Hector.Resolution = 1
        Touches()
        Proc = fm.Proc
        Proc.Init_Processeur(True)
        Proc.Z80Reset(0, 0)
    End Sub

    ' Rangées du clavier (3800h-3807h, actives à 0) : (rangée, bit) des touches tenues
    Private Shared Sub Touches(ParamArray rb() As Integer)
        For i = 0 To 7
            H.Hector.keyboard(i) = &HFF
        Next
        For i = 0 To rb.Length - 1 Step 2
            H.Hector.keyboard(rb(i)) = H.Hector.keyboard(rb(i)) And Not (1 << rb(i + 1))
        Next
    End Sub

    ' n trames de 100000 T-states, l'interface avançant d'un pas après chaque instruction
    Private Sub Trames(n As Integer)
        For i = 1 To n
            Dim t As Long = Proc.interrupt()
            While t < 100000
                Proc.execute_OneShot(t)
                H.Arduino.OneCycle()
            End While
        Next
    End Sub

    Private Sub Tape(ParamArray rb() As Integer)
        Touches(rb)
        Trames(3)
        Touches()
        Trames(3)
    End Sub

    ' L'écran de micro.bin en texte : 28 lignes de 40 cases de 6 x 8 points depuis C000h
    Private Function Ecran() As List(Of String)
        Dim lignes As New List(Of String)
        For l = 0 To 27
            Dim s = ""
            For c = 0 To 39
                Dim rangs(6) As Byte
                For r = 0 To 6
                    Dim a = &HC000 + l * 512 + r * 64 + (c * 3) \ 2
                    Dim mot = CInt(H.Hector.mem_H(a)) Or (CInt(H.Hector.mem_H(a + 1)) << 8)
                    If c Mod 2 = 1 Then mot >>= 4
                    For p = 0 To 4
                        If ((mot >> (2 * p)) And 3) <> 0 Then rangs(r) = rangs(r) Or CByte(&H80 >> p)
                    Next
                Next
                Dim car As Char = "?"c
                Police.TryGetValue(BitConverter.ToString(rangs), car)
                s &= car
            Next
            lignes.Add(s.TrimEnd())
        Next
        Return lignes
    End Function

    <Fact>
    Public Sub DIR_liste_le_dossier_SD()
        Trames(10)
        ' CTRL (rangée 0, bit 6) + A (rangée 3, bit 1) : synchro AAh, micro.bin, bannière
        Tape(0, 6, 3, 1)
        Trames(40)
        Dim e = Ecran()
        Assert.Contains("Type 'HELP' for futher assistance", e)
        Assert.Contains(">_", e)
        ' D (4, 6), I (4, 1), R (5, 0), Entrée (0, 2)
        Tape(4, 6)
        Tape(4, 1)
        Tape(5, 0)
        Tape(0, 2)
        Trames(30)
        e = Ecran()
        Dim i = e.IndexOf(">dir")
        Assert.True(i >= 0, String.Join("|", e))
        Assert.Equal("Execution de la commande DIR", e(i + 1))
        Dim liste = e.GetRange(i + 2, 3)
        liste.Sort()
        Assert.Equal({"JEUX", "LISEZMOI.TXT", "PROG.BIN"}, liste.ToArray())
        Assert.Equal(">_", e(i + 6))
        ' "cd no" vers un dossier absent puis "dir" : C (4, 7), D, espace (0, 1), N (5, 4), O (5, 3)
        Dim t = {4, 7, 4, 6, 0, 1, 5, 4, 5, 3, 0, 2, 4, 6, 4, 1, 5, 0, 0, 2}
        For k = 0 To t.Length - 1 Step 2
            Tape(t(k), t(k + 1))
        Next
        Trames(30)
        e = Ecran()
        i = e.LastIndexOf(">dir")
        Assert.Equal({"Execution de la commande DIR", "error", "", ">_"}, e.GetRange(i + 1, 4).ToArray())
        IO.Directory.Delete(SD, True)
    End Sub
End Class
