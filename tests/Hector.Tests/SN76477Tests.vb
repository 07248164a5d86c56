Imports Xunit

' SN76477 par le chemin d'écriture du programme : MemW en 2000h-2003h, 2800h-2803h et 3000h
' (Mise_A_Jour_Etat puis Update_Sound), puis un échantillon par Son_Sn76477, à sample_rate.
' Broches du Hector (Init_Value_SN76477_Hector) : VCO 115 K / 6,4 nF, hauteur et commande 1,48 V
' (2803h bit 6), SLF 50 K / 0,035 uF, décroissance 142 K / 0,47 uF.
Public Class SN76477Tests

    Private Const Crete As Integer = 8682 ' 3,4 V x 100 K / 100 K sur 5 V = 12767

    Private Shared Sub Prepare(ParamArray ecritures() As Integer)
        Global.Hector.Hector.Init_Value_SN76477_Hector()
        For i = 0 To ecritures.Length - 1 Step 2
            Global.Hector.Hector.MemW(ecritures(i), CByte(ecritures(i + 1)))
        Next
    End Sub

    ' Fronts montants sur la durée (s), crête et plus petit / plus grand écart entre fronts
    Private Shared Function Mesure(duree As Double, ByRef haut As Integer, Optional ByRef ecart_min As Integer = 0, Optional ByRef ecart_max As Integer = 0) As Integer
        Dim prec As Short = 0, fronts As Integer = 0, dernier As Integer = -1
        haut = 0 : ecart_min = Integer.MaxValue : ecart_max = 0
        For i = 0 To CInt(duree * Global.Hector.SN76477.sample_rate) - 1
            Dim s As Short = Global.Hector.Hector.Son_Sn76477()
            Assert.InRange(s, 0S, 12767S)
            haut = Math.Max(haut, s)
            If s > 0 And prec = 0 Then
                If dernier >= 0 Then ecart_min = Math.Min(ecart_min, i - dernier) : ecart_max = Math.Max(ecart_max, i - dernier)
                fronts += 1 : dernier = i
            End If
            prec = s
        Next
        Return fronts
    End Function

    ' f = 0,64/(R.C) x 10/(1 + 9 x 1,48/2,35) ; 2002h bit 6 passe R de 115 K à 500 K
    <Theory>
    <InlineData(0, 1305)>
    <InlineData(&H40, 300)>
    Public Sub Tonalite_Melangeur_Seul(r_vco As Integer, hz As Integer)
        Dim haut As Integer
        Prepare(&H2002, r_vco, &H2803, &HC0, &H2802, &H40, &H3000, 0)
        Assert.Equal(2, Global.Hector.SN76477.envelope_mode)
        Assert.InRange(Mesure(1, haut), hz - 3, hz + 3)
        Assert.InRange(haut, Crete - 2, Crete + 2)
    End Sub

    ' 2802h bit 6 = 0 : broche 9 à 1 (inhibé) ; mélangeur 7 : inhibé
    <Theory>
    <InlineData(0, 0)>
    <InlineData(&H40, 7)>
    Public Sub Silence(enable As Integer, melangeur As Integer)
        Dim haut As Integer
        Prepare(&H2803, &HC0, &H2802, enable, &H3000, melangeur)
        Assert.Equal(0, Mesure(0.2, haut))
        Assert.Equal(0, haut)
    End Sub

    ' 3000h : bit 2 = A, bit 0 = B, bit 1 = C ; A seul = SLF à 0,64/(50 K x 0,035 uF), B seul = bruit
    <Fact>
    Public Sub Melangeur_SLF_Et_Bruit()
        Dim haut, mini, maxi As Integer
        Prepare(&H2803, &HC0, &H2802, &H40, &H3000, 4)
        Assert.InRange(Mesure(1, haut), 362, 370)
        Prepare(&H2803, &HC0, &H2802, &H40, &H3000, 1)
        Assert.True(Mesure(1, haut, mini, maxi) > 500)
        Assert.True(maxi > 3 * mini, "bruit régulier")
    End Sub

    ' Enveloppe monostable (2802h bit 7) : attaque tant que 2801h bit 6 = 0 (0 V sur le
    ' condensateur), puis décroissance en R.C = 66,7 ms
    <Fact>
    Public Sub Monostable()
        Dim haut As Integer
        Prepare(&H2803, &H40, &H2802, &HC0, &H2801, 0, &H3000, 0)
        Assert.Equal(1, Global.Hector.SN76477.envelope_mode)
        Mesure(0.3, haut)
        Assert.InRange(haut, Crete - 100, Crete + 2)
        Global.Hector.Hector.MemW(&H2801, CByte(&H40))
        Mesure(0.0667, haut)
        Mesure(0.002, haut)
        Assert.InRange(haut, CInt(Crete / Math.E * 0.92), CInt(Crete / Math.E * 1.08))
        Mesure(0.5, haut)
        Mesure(0.1, haut)
        Assert.True(haut < 50)
    End Sub

End Class
