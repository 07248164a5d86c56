Imports Xunit
Imports H = Hector

' AY-3-8912 (registre choisi par le port 2, écrit par le port 0, relu par FDh) et MEA8000
' (données E0h, commande E1h, état bit 7) par le chemin d'entrée/sortie du programme, puis les
' échantillons qu'ils rendent : RenderByte à 176 400 Hz, mea8000_echantillon 64 000 fois par seconde.
Public Class SonTests

    Private Const Freq As Integer = 176400

    Private Shared Sub AY_Ecrit(reg As Integer, valeur As Integer)
        H.Hector.outb(2, CByte(reg))
        H.Hector.outb(0, CByte(valeur))
    End Sub

    ' Prépare l'AY : tout coupé, volumes à 0
    Private Shared Sub AY_Prepare()
        H.AY.AY8912_init(1500000, Freq, 8)
        AY_Ecrit(7, &HFF)
        For r = 8 To 10 : AY_Ecrit(r, 0) : Next
    End Sub

    Private Shared Function AY_Rend(n As Integer) As Short()
        Dim s(n - 1) As Short
        For i = 0 To n - 1
            s(i) = H.AY.RenderByte()
            Assert.InRange(s(i), 0S, 32766S)
        Next
        Return s
    End Function

    ' Passages montants par la moyenne
    Private Shared Function Fronts(s() As Short) As Integer
        Dim m = s.Average(Function(x) CDbl(x)), n = 0
        For i = 1 To s.Length - 1
            If s(i - 1) < m And s(i) >= m Then n += 1
        Next
        Return n
    End Function

    ' Voie v, période TP : f = 1 500 000 / (16 x TP)
    <Theory>
    <InlineData(0, 213)>
    <InlineData(1, 94)>
    <InlineData(2, &H3A9)>
    Public Sub AY_Hauteur(voie As Integer, tp As Integer)
        AY_Prepare()
        AY_Ecrit(voie * 2, tp And &HFF)
        AY_Ecrit(voie * 2 + 1, tp >> 8)
        AY_Ecrit(7, &HFF And Not (1 << voie))
        AY_Ecrit(8 + voie, 15)
        Dim s = AY_Rend(Freq)
        Assert.InRange(Fronts(s), CInt(1500000 / 16 / tp) - 2, CInt(1500000 / 16 / tp) + 2)
        Assert.Equal(0S, s.Min())
        Assert.Equal(10922S, s.Max())
    End Sub

    <Fact>
    Public Sub AY_Silence()
        AY_Prepare()
        AY_Ecrit(0, 100) : AY_Ecrit(6, 5)
        AY_Ecrit(7, 0) ' sons et bruits ouverts, volumes à 0
        Assert.All(AY_Rend(Freq \ 10), Sub(x) Assert.Equal(0S, x))
        AY_Ecrit(7, &HFF) : AY_Ecrit(8, 15) ' tout coupé : niveau constant
        Assert.Equal(0, Fronts(AY_Rend(Freq \ 10)))
        ' Bruit seul sur A : irrégulier mais présent
        AY_Ecrit(7, &H37)
        Assert.True(Fronts(AY_Rend(Freq \ 10)) > 100)
    End Sub

    ' Forme 13 (/¯¯¯) : 16 pas montants de 16 x EP horloges, puis maintien au maximum
    <Fact>
    Public Sub AY_Enveloppe_Montee_Tenue()
        AY_Prepare()
        AY_Ecrit(11, 100) : AY_Ecrit(12, 0) ' un pas = 1600 horloges, la montée 17,07 ms
        AY_Ecrit(8, &H10) ' A suit l'enveloppe
        AY_Ecrit(13, 13)
        Dim s = AY_Rend(Freq \ 20) ' 50 ms
        Dim pas = CInt(Freq * 1600 / 1500000.0)
        For k = 1 To 15
            Assert.True(s(k * pas + pas \ 2) > s((k - 1) * pas + pas \ 2), "pas " & k)
        Next
        Assert.True(s(pas \ 2) < 200)
        Assert.All(s.Skip(17 * pas), Sub(x) Assert.Equal(10922S, x))
        ' Une nouvelle écriture de R13 relance l'enveloppe
        AY_Ecrit(13, 13)
        Assert.True(AY_Rend(pas \ 2).Max() < 200)
    End Sub

    ' Port 2 : numéro sur 4 bits ; valeurs réduites aux bits câblés du registre
    <Fact>
    Public Sub AY_Registres()
        AY_Prepare()
        AY_Ecrit(&H11, &HFF)
        Assert.Equal(&HF, H.Hector.inb(&HFD))
        Assert.Equal(&HF, H.AY.AYPSG.Regs(1))
        AY_Ecrit(6, &HFF) : Assert.Equal(&H1F, H.Hector.inb(&HFD))
        AY_Ecrit(14, &HAB) : Assert.Equal(&HAB, H.Hector.inb(&HFD))
        ' Depuis la fenêtre de debug : registre et valeur hors bornes
        H.AY.AYWriteReg(&H18, 300)
        Assert.Equal(&HC, H.AY.AYPSG.Regs(8))
        ' AY8912_init ne touche pas les registres
        H.AY.AY8912_init(1500000, Freq, 8)
        Assert.Equal(&HC, H.AY.AYPSG.Regs(8))
    End Sub

    ' Trame MEA8000 : BW 309/309/125/125, FM3 1528, FM2 784, FM1 440, AMPL 15, FD, PI = 0
    Private Shared Sub MEA_Trame(fd As Integer)
        For Each b In {&H5A, &H4A, &H87, &H80 Or (fd << 5)}
            H.Hector.outb(&HE0, CByte(b))
        Next
    End Sub

    Private Shared Function MEA_Pret() As Boolean
        Return (H.Hector.inb(&HE1) And &H80) <> 0
    End Function

    Private Shared Function MEA_Rend(n As Integer) As Short()
        Dim s(n - 1) As Short
        For i = 0 To n - 1
            s(i) = H.MEA8000.mea8000_echantillon()
            Assert.InRange(s(i), -16384S, -1S)
        Next
        Return s
    End Function

    ' Deux trames de 64 ms : la seconde attend (état bit 7 = 0) la fin de la première,
    ' soit 64 ms x 64 000 appels par seconde
    <Fact>
    Public Sub MEA_Temps_De_Trame_Et_Etat()
        H.MEA8000.mea8000_init_tables()
        H.MEA8000.DEVICE_RESET_MEA8000()
        Assert.True(MEA_Pret())
        H.Hector.outb(&HE0, 50) ' pitch 100 Hz
        Assert.True(MEA_Pret())
        MEA_Trame(3)
        Assert.True(MEA_Pret()) ' la première trame part aussitôt
        MEA_Trame(3)
        Assert.False(MEA_Pret())
        Dim n = 0
        While Not MEA_Pret() And n < 100000
            MEA_Rend(1) : n += 1
        End While
        Assert.InRange(n, 4096 - 16, 4096 + 16)
        ' Sans nouvelle trame : seconde trame, arrêt lent d'une trame, puis repos constant
        Dim s = MEA_Rend(3 * 4096)
        Assert.True(s.Take(4096).Max() - s.Take(4096).Min() > 1000)
        Assert.Equal(1, s.Skip(2 * 4096 + 64).Distinct().Count())
        Assert.True(MEA_Pret())
    End Sub

    ' Son voisé : la période du signal est celle du pitch (octet x 2 Hz)
    <Theory>
    <InlineData(50, 640)>
    <InlineData(100, 320)>
    Public Sub MEA_Hauteur(pitch As Integer, periode As Integer)
        H.MEA8000.mea8000_init_tables()
        H.MEA8000.DEVICE_RESET_MEA8000()
        H.Hector.outb(&HE1, &H3) ' mode continu
        H.Hector.outb(&HE0, CByte(pitch))
        MEA_Trame(2)
        Dim s = MEA_Rend(16000).Skip(4000).Select(Function(x) x + 8192.0).ToArray()
        Dim meilleur = 0, max = Double.MinValue
        For d = 200 To 900
            Dim c = 0.0
            For i = 0 To s.Length - d - 1 : c += s(i) * s(i + d) : Next
            c /= s.Length - d
            If c > max Then max = c : meilleur = d
        Next
        Dim k = Math.Max(1, CInt(meilleur / periode))
        Assert.InRange(meilleur, k * periode - 4, k * periode + 4)
        ' Commande d'arrêt : prêt, sortie au repos
        H.Hector.outb(&HE1, &H10)
        Assert.True(MEA_Pret())
        Assert.Equal(1, MEA_Rend(200).Skip(16).Distinct().Count())
        H.Hector.outb(&HE1, &H2)
    End Sub

End Class
