''' <summary>
''' Générateur de son programmable AY-3-8912 : trois voies de son carré A, B, C, un générateur de
''' bruit (registre à décalage de 17 bits), le mélangeur R7, les amplitudes R8-R10 sur l'échelle
''' logarithmique du circuit et l'enveloppe R11-R13 avec ses 16 formes.
''' Le Hector choisit le registre par le port 2, l'écrit par le port 0 et le relit par le port FDh.
''' RenderByte rend un échantillon par appel, de 0 à 32766 : le mélangeur le soustrait à moitié,
''' ce qui laisse la part négative restante au MEA8000.
''' </summary>
Public Module AY

    ''' <summary>
    ''' Les registres tels que le circuit les garde : les bits non câblés se relisent à 0.
    ''' </summary>
    Public Class Etat_PSG
        Public Regs(15) As Integer
    End Class

    Public AYPSG As New Etat_PSG

    ' Bits câblés de chaque registre (R1, R3, R5 : 4 bits ; R6 : 5 ; R8-R10 : 5 ; R13 : 4)
    Private ReadOnly Masque_Reg() As Integer = {&HFF, &HF, &HFF, &HF, &HFF, &HF, &H1F, &HFF,
                                                 &H1F, &H1F, &H1F, &HFF, &HFF, &HF, &HFF, &HFF}

    ' Table des 16 niveaux : 3 dB par pas, 0 pour le niveau 0, 10922 au niveau 15 par voie
    Private Volume(15) As Integer

    Private Horloge As Integer = 1500000
    Private Frequence_Echant As Integer = 44100
    Private Nb_Bits As Integer = 8

    ' Le circuit avance d'un pas toutes les 8 périodes d'horloge ; Pas_Echant est le nombre de ces
    ' pas par échantillon, Reste le report fractionnaire.
    Private Pas_Echant As Double
    Private Reste As Double

    Private Compteur_Son(2) As Integer
    Private Sortie_Son(2) As Integer
    Private Compteur_Bruit As Integer
    Private Bruit As Integer = 1 ' registre à décalage de 17 bits, jamais nul
    Private Compteur_Env As Integer
    Private Env_Pas As Integer = 15
    Private Env_Attaque As Integer  ' 0 : descente, 15 : montée (masque appliqué au pas)
    Private Env_Tenue As Boolean
    Private Env_Alterne As Boolean
    Private Env_Fige As Boolean

    ''' <summary>
    ''' Fixe l'horloge du circuit et la fréquence d'échantillonnage. Appelé à chaque entrée dans
    ''' Run_Hector : les registres et l'état des générateurs sont gardés.
    ''' bits : taille d'échantillon demandée ; la sortie reste toujours dans 0..32766.
    ''' </summary>
    Public Sub AY8912_init(ByVal clock As Integer, ByVal sample_rate As Integer, ByVal bits As Integer)
        Horloge = clock
        Frequence_Echant = sample_rate
        Nb_Bits = bits
        Pas_Echant = Horloge / 8.0 / Frequence_Echant
        For i As Integer = 1 To 15
            Volume(i) = CInt(10922 / Math.Pow(2, (15 - i) / 2.0))
        Next
        Volume(0) = 0
    End Sub

    ''' <summary>
    ''' Écrit un registre (numéro pris sur 4 bits, valeur sur 8 bits puis réduite aux bits câblés).
    ''' L'écriture de R13 relance l'enveloppe.
    ''' </summary>
    Public Sub AYWriteReg(ByVal reg As Integer, ByVal value As Integer)
        reg = reg And &HF
        AYPSG.Regs(reg) = value And &HFF And Masque_Reg(reg)
        If reg = 13 Then
            Dim Forme As Integer = AYPSG.Regs(13)
            Env_Attaque = If((Forme And 4) <> 0, 15, 0)
            If (Forme And 8) = 0 Then
                ' Formes 0 à 7 : un seul cycle puis niveau 0
                Env_Tenue = True
                Env_Alterne = (Env_Attaque <> 0)
            Else
                Env_Tenue = (Forme And 1) <> 0
                Env_Alterne = (Forme And 2) <> 0
            End If
            Env_Pas = 15
            Env_Fige = False
            Compteur_Env = 0
        End If
    End Sub

    ''' <summary>
    ''' Un échantillon à la fréquence donnée à AY8912_init : somme des trois voies, 0..32766.
    ''' </summary>
    Public Function RenderByte() As Short
        If Pas_Echant = 0 Then AY8912_init(Horloge, Frequence_Echant, Nb_Bits)
        Dim Regs() As Integer = AYPSG.Regs
        Reste += Pas_Echant
        While Reste >= 1
            Reste -= 1
            ' Voies de son : la sortie s'inverse toutes les TP périodes de pas (période 16*TP horloges)
            For v As Integer = 0 To 2
                Dim Periode As Integer = Regs(v * 2) Or (Regs(v * 2 + 1) << 8)
                If Periode = 0 Then Periode = 1
                Compteur_Son(v) += 1
                If Compteur_Son(v) >= Periode Then
                    Compteur_Son(v) = 0
                    Sortie_Son(v) = Sortie_Son(v) Xor 1
                End If
            Next
            ' Bruit : un décalage toutes les 2*NP périodes de pas, rétroaction bit 0 xor bit 3
            Dim Periode_Bruit As Integer = Regs(6)
            If Periode_Bruit = 0 Then Periode_Bruit = 1
            Compteur_Bruit += 1
            If Compteur_Bruit >= Periode_Bruit * 2 Then
                Compteur_Bruit = 0
                Bruit = (Bruit >> 1) Or ((((Bruit Xor (Bruit >> 3)) And 1)) << 16)
            End If
            ' Enveloppe : 16 pas par cycle, un pas toutes les 2*EP périodes de pas (256*EP horloges par cycle)
            Dim Periode_Env As Integer = Regs(11) Or (Regs(12) << 8)
            If Periode_Env = 0 Then Periode_Env = 1
            Compteur_Env += 1
            If Compteur_Env >= Periode_Env * 2 Then
                Compteur_Env = 0
                If Not Env_Fige Then
                    Env_Pas -= 1
                    If Env_Pas < 0 Then
                        If Env_Tenue Then
                            If Env_Alterne Then Env_Attaque = Env_Attaque Xor 15
                            Env_Fige = True
                            Env_Pas = 0
                        Else
                            If Env_Alterne Then Env_Attaque = Env_Attaque Xor 15
                            Env_Pas = 15
                        End If
                    End If
                End If
            End If
        End While

        ' Mélangeur R7 : bit à 1 = voie coupée ; une voie dont son et bruit sont coupés reste à 1
        Dim Somme As Integer = 0
        Dim Mixer As Integer = Regs(7)
        For v As Integer = 0 To 2
            Dim Son_Coupe As Boolean = (Mixer And (1 << v)) <> 0
            Dim Bruit_Coupe As Boolean = (Mixer And (8 << v)) <> 0
            If (Son_Coupe Or Sortie_Son(v) = 1) And (Bruit_Coupe Or (Bruit And 1) = 1) Then
                Dim Niveau As Integer = Regs(8 + v)
                If (Niveau And &H10) <> 0 Then
                    Niveau = Env_Pas Xor Env_Attaque
                End If
                Somme += Volume(Niveau And &HF)
            End If
        Next
        Return CShort(Somme)
    End Function

End Module
