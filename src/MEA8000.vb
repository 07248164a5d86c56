''' <summary>
''' Synthétiseur de parole MEA8000 (port E0h : registre de données, E1h : registre de commande ;
''' la lecture rend l'état, bit 7 = prêt à recevoir).
''' Après un arrêt, le premier octet de données est le pitch (en pas de 2 Hz), puis viennent des
''' trames de 4 octets :
'''   octet 1 : BW1 BW2 BW3 BW4 (2 bits chacun, largeurs de bande des 4 formants)
'''   octet 2 : FM3 (3 bits) FM2 (5 bits)
'''   octet 3 : FM1 (5 bits) AMPL (3 bits de poids fort)
'''   octet 4 : AMPL (bit de poids faible) FD (2 bits, durée 8/16/32/64 ms) PI (5 bits signés)
''' PI est l'incrément de pitch en Hz toutes les 8 ms ; PI = -16 demande une excitation de bruit.
''' FM4 est fixe à 3500 Hz. Le circuit calcule 8000 échantillons par seconde : l'excitation
''' (impulsions au pitch ou bruit) multipliée par l'amplitude traverse quatre résonateurs en
''' cascade. Les paramètres passent linéairement de ceux de la trame précédente à ceux de la
''' nouvelle pendant la durée de la trame. Une trame reçue pendant qu'une autre est dite attend
''' la fin de celle-ci ; si rien n'arrive, la dernière trame est répétée (mode continu) ou
''' l'amplitude descend à zéro pendant une trame puis le circuit s'arrête (arrêt lent).
''' Commande : bit 4 = arrêt immédiat, bit 3 valide l'écriture de ROE (bit 2), bit 1 celle de
''' CONT (bit 0).
''' La sortie occupe la part -16384..-1 du mélangeur ; le repos est au milieu (-8192).
''' </summary>
Public Module MEA8000

    Public Strg_MEA As String = ""

    Private Const Freq_Echant As Double = 8000.0
    Private Const Repos As Integer = -8192
    Private Const Echelle As Double = 700.0 ' au-delà de -16384..-1 la sortie sature

    Private Enum Etat_MEA
        Arret = 0          ' attente du pitch
        Attente_Trame = 1  ' pitch reçu, attente de la première trame
        Parole = 2
    End Enum

    Private Table_FM1() As Integer
    Private Table_FM2() As Integer
    Private Table_FM3() As Integer
    Private Table_BW() As Integer
    Private Table_Ampl() As Double
    Private Table_FD() As Integer

    Private Etat As Etat_MEA = Etat_MEA.Arret
    Private Tampon(3) As Byte
    Private Nb_Octets As Integer
    Private Tampon_Plein As Boolean
    Private Cont As Boolean
    Private ROE As Boolean
    Private Fin_Lente As Boolean

    ' Paramètres : valeurs de départ (fin de la trame précédente) et d'arrivée de la trame en cours
    Private F_Dep(3), F_Arr(3), B_Dep(3), B_Arr(3) As Double
    Private Ampl_Dep, Ampl_Arr As Double
    Private Duree As Integer       ' en échantillons à 8 kHz
    Private Position As Integer
    Private Pitch As Double        ' Hz
    Private Incr_Pitch As Integer
    Private Trame_Bruit As Boolean

    Private Phase As Double
    Private Alea As Long = 1
    Private Y1(3), Y2(3) As Double

    ' Passage de 8 kHz aux ~64 000 appels par seconde de mea8000_echantillon
    Private Diviseur As Integer
    Private Ech_Ancien As Double = Repos
    Private Ech_Nouveau As Double = Repos

    Public Sub mea8000_init_tables()
        Table_FM1 = {150, 162, 174, 188, 202, 217, 233, 250, 267, 286, 305, 325, 346, 368, 391, 415,
                     440, 466, 494, 523, 554, 587, 622, 659, 698, 740, 784, 830, 880, 932, 988, 1047}
        Table_FM2 = {440, 466, 494, 523, 554, 587, 622, 659, 698, 740, 784, 830, 880, 932, 988, 1047,
                     1100, 1179, 1254, 1337, 1428, 1528, 1639, 1761, 1897, 2047, 2214, 2400, 2609, 2842, 3105, 3400}
        Table_FM3 = {1179, 1337, 1528, 1761, 2047, 2400, 2842, 3400}
        Table_BW = {726, 309, 125, 50}
        ' Amplitude : pas de 3 dB, de 0 à 1
        Table_Ampl = {0, 0.008, 0.011, 0.016, 0.022, 0.031, 0.044, 0.062, 0.088, 0.125, 0.177, 0.25,
                      0.354, 0.5, 0.707, 1.0}
        ' Durée de trame : 8, 16, 32, 64 ms
        Table_FD = {64, 128, 256, 512}
    End Sub

    Public Sub DEVICE_RESET_MEA8000()
        Arret_Immediat()
        Cont = False
        ROE = False
    End Sub

    Private Sub Arret_Immediat()
        Etat = Etat_MEA.Arret
        Nb_Octets = 0
        Tampon_Plein = False
        Fin_Lente = False
        For i As Integer = 0 To 3
            Y1(i) = 0 : Y2(i) = 0
        Next
        Ampl_Dep = 0 : Ampl_Arr = 0
    End Sub

    Private Sub Trace(ByVal Texte As String)
        If uPD765.Demande_Trace_MEA Then Strg_MEA &= "MEA8000 : " & Texte & vbCrLf
    End Sub

    ''' <summary>
    ''' offset 0 : registre de données ; offset 1 : registre de commande.
    ''' </summary>
    Public Sub mea8000_w(ByVal data As Byte, ByVal offset As Integer)
        If (offset And 1) = 1 Then
            Trace("Commande " & Hex(data))
            If (data And &H8) <> 0 Then ROE = (data And &H4) <> 0
            If (data And &H2) <> 0 Then Cont = (data And &H1) <> 0
            If (data And &H10) <> 0 Then
                Arret_Immediat()
                Trace("Arrêt")
            End If
            Exit Sub
        End If

        If Etat = Etat_MEA.Arret Then
            Pitch = data * 2
            Etat = Etat_MEA.Attente_Trame
            Nb_Octets = 0
            Trace("Pitch " & Pitch & " Hz")
            Exit Sub
        End If

        If Tampon_Plein Then Exit Sub ' pas prêt : l'octet est perdu
        Tampon(Nb_Octets) = data
        Nb_Octets += 1
        If Nb_Octets = 4 Then
            Nb_Octets = 0
            Tampon_Plein = True
            If Etat = Etat_MEA.Attente_Trame Then
                ' Première trame : les formants partent de leurs valeurs, l'amplitude de zéro
                Decode_Trame()
                For i As Integer = 0 To 3
                    F_Dep(i) = F_Arr(i) : B_Dep(i) = B_Arr(i)
                Next
                Ampl_Dep = 0
                Phase = 0
                Etat = Etat_MEA.Parole
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bit 7 : prêt à recevoir un octet (arrêté, ou la trame suivante n'est pas encore complète).
    ''' </summary>
    Public Function mea8000_r(ByVal offset As Integer) As Byte
        If Etat <> Etat_MEA.Parole Or Not Tampon_Plein Then Return &H80
        Return 0
    End Function

    ' La trame du tampon devient la trame en cours ; le tampon se libère.
    Private Sub Decode_Trame()
        F_Arr(0) = Table_FM1(Tampon(2) >> 3)
        F_Arr(1) = Table_FM2(Tampon(1) And &H1F)
        F_Arr(2) = Table_FM3(Tampon(1) >> 5)
        F_Arr(3) = 3500
        B_Arr(0) = Table_BW(Tampon(0) >> 6)
        B_Arr(1) = Table_BW((Tampon(0) >> 4) And 3)
        B_Arr(2) = Table_BW((Tampon(0) >> 2) And 3)
        B_Arr(3) = Table_BW(Tampon(0) And 3)
        Dim Ampl As Integer = ((Tampon(2) And 7) << 1) Or (Tampon(3) >> 7)
        Ampl_Arr = Table_Ampl(Ampl)
        Duree = Table_FD((Tampon(3) >> 5) And 3)
        Incr_Pitch = Tampon(3) And &H1F
        If Incr_Pitch >= 16 Then Incr_Pitch -= 32
        Trame_Bruit = (Incr_Pitch = -16)
        Position = 0
        Fin_Lente = False
        Tampon_Plein = False
        Trace("Trame FM1=" & F_Arr(0) & " FM2=" & F_Arr(1) & " FM3=" & F_Arr(2) &
              " BW=" & B_Arr(0) & "/" & B_Arr(1) & "/" & B_Arr(2) & "/" & B_Arr(3) &
              " AMPL=" & Ampl & " FD=" & Duree \ 8 & "ms PI=" & Incr_Pitch &
              If(Trame_Bruit, " (bruit)", ""))
    End Sub

    Private Sub Fin_Trame()
        For i As Integer = 0 To 3
            F_Dep(i) = F_Arr(i) : B_Dep(i) = B_Arr(i)
        Next
        Ampl_Dep = Ampl_Arr
        Position = 0
        If Tampon_Plein Then
            Decode_Trame()
        ElseIf Fin_Lente Then
            Etat = Etat_MEA.Arret
            Fin_Lente = False
            Trace("Fin de parole")
        ElseIf Not Cont Then
            ' Arrêt lent : mêmes paramètres, l'amplitude descend à zéro pendant une trame
            Ampl_Arr = 0
            Fin_Lente = True
        End If
    End Sub

    ' Un échantillon du circuit (8 kHz), de -1 à 1 environ
    Private Function Calcul_Echantillon() As Double
        If Etat <> Etat_MEA.Parole Then Return 0
        Dim t As Double = Position / Duree
        Dim x As Double
        If Trame_Bruit Then
            Alea = (Alea * 1103515245L + 12345) And &H7FFFFFFFL
            x = ((Alea >> 8) / 8388608.0 - 0.5) * 3.4641 ' variance 1
        Else
            ' Une impulsion par période de pitch, d'énergie constante quel que soit le pitch
            x = 0
            If Pitch > 0 Then
                Phase += Pitch / Freq_Echant
                If Phase >= 1 Then
                    Phase -= Math.Floor(Phase)
                    x = Math.Sqrt(Freq_Echant / Pitch)
                End If
            End If
        End If
        x *= Ampl_Dep + (Ampl_Arr - Ampl_Dep) * t
        For i As Integer = 0 To 3
            Dim F As Double = F_Dep(i) + (F_Arr(i) - F_Dep(i)) * t
            Dim B As Double = B_Dep(i) + (B_Arr(i) - B_Dep(i)) * t
            Dim r As Double = Math.Exp(-Math.PI * B / Freq_Echant)
            Dim w As Double = 2 * Math.PI * F / Freq_Echant
            ' Gain réglé pour valoir 1 en continu : les formants ressortent au-dessus
            Dim c As Double = 2 * r * Math.Cos(w)
            Dim y As Double = (1 - c + r * r) * x + c * Y1(i) - r * r * Y2(i)
            Y2(i) = Y1(i) : Y1(i) = y
            x = y
        Next
        Position += 1
        ' Pitch : PI Hz toutes les 8 ms
        If Not Trame_Bruit And (Position Mod 64) = 0 Then
            Pitch += Incr_Pitch
            If Pitch < 0 Then Pitch = 0
        End If
        If Position >= Duree Then Fin_Trame()
        Return x
    End Function

    ''' <summary>
    ''' Appelé environ 64 000 fois par seconde : un nouvel échantillon du circuit tous les 8 appels,
    ''' interpolé entre les appels. Résultat dans -16384..-1.
    ''' </summary>
    Public Function mea8000_echantillon() As Short
        If Diviseur = 0 Then
            Ech_Ancien = Ech_Nouveau
            Dim v As Double = Repos + Calcul_Echantillon() * Echelle
            If v > -1 Then v = -1
            If v < -16384 Then v = -16384
            Ech_Nouveau = v
        End If
        Diviseur = (Diviseur + 1) And 7
        Return CShort(Ech_Ancien + (Ech_Nouveau - Ech_Ancien) * If(Diviseur = 0, 8, Diviseur) / 8)
    End Function

End Module
