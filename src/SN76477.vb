''' <summary>
''' SN76477 (générateur de sons complexes) du Hector, d'après le comportement R/C de la fiche
''' technique : VCO, SLF, bruit et son filtre, monostable, attaque/décroissance, mélangeur,
''' enveloppe et amplitude de sortie. Les valeurs des broches arrivent par les sn76477_*_w
''' (Hector.Update_Sound) ; STREAM_UPDATE rend un échantillon par appel, à sample_rate.
''' </summary>
Public Module SN76477

    ' Bits de trace : 1 VCO, 2 SLF, 4 Bruit, 8 Monostable, 16 Attaque/Décroissance, 32 Mélangeur,
    ' 64 Enveloppe, 128 Sortie. Le texte va dans uPD765.Strg_SN.
    Public DBG As Integer = 0
    ''' <summary>
    ''' STREAM_UPDATE sets dt to 1/sample_rate, so each call moves every oscillator and RC charge
    ''' forward by that much time; the caller must call it at this same rate or every pitch and
    ''' envelope time shifts in proportion.
    ''' </summary>
    Public sample_rate As Integer = 176400
    ' 0 VCO, 1 Monostable, 2 Mélangeur seul, 3 VCO alterné (broche 1 + 2 x broche 28)
    Public envelope_mode As Integer = 0

    ' Tension de commande du VCO : 2,35 V donne la fréquence mini 0,64/(R.C), 0 V dix fois plus
    Private Const VCO_V_MAX As Double = 2.35
    ' Excursion du triangle du SLF (il commande le VCO quand la broche 22 est à 1)
    Private Const SLF_V_BAS As Double = 0.8
    Private Const SLF_V_HAUT As Double = 2.35
    ' Le condensateur d'attaque/décroissance monte vers AD_V_MAX
    Private Const AD_V_MAX As Double = 4.5
    ' Fin du monostable : seuil atteint en 0,8.R.C en montant vers 5 V
    Private Const SEUIL_MONOSTABLE As Double = 2.75
    ' Crête de sortie 3,4 x R(12) / R(11), plafonnée à 5 V = 12767
    Private Const SORTIE_V_MAX As Double = 5.0
    ''' <summary>
    ''' STREAM_UPDATE maps the peak voltage onto a Short linearly, so a peak equal to SORTIE_V_MAX
    ''' gives 12767 and a 2.5 V peak gives about 6383.
    ''' </summary>
    Private Const SORTIE_MAX As Double = 12767
    ' Horloge du bruit : à peu près HORLOGE_BRUIT / R(4) en Hz (25 kHz pour 47 K)
    Private Const HORLOGE_BRUIT As Double = 1200000000.0

    ' Broches
    Private mixer_a, mixer_b, mixer_c As Integer
    ''' <summary>
    ''' Pin values are in ohms, farads and volts, which RES_K, CAP_U and CAP_N produce; a resistor
    ''' or capacitor at zero or below makes the matching frequency function return 0.
    ''' </summary>
    Private vco_res, vco_cap, pitch_voltage, vco_voltage As Double
    Private vco_select As Integer
    Private slf_res, slf_cap As Double
    ''' <summary>
    ''' -1 means the voltage is not forced; any value of 0 or more freezes slf_v at it, stops the
    ''' SLF phase, and leaves slf_sortie at its last state.
    ''' </summary>
    Private slf_cap_voltage As Double = -1 ' -1 : non forcée de l'extérieur
    ''' <summary>
    ''' While this stays negative, Monostable_Actif is false, so envelope mode 1 only decays until a
    ''' voltage is written.
    ''' </summary>
    Private one_shot_cap_voltage As Double = -1
    Private amplitude_res, feedback_res As Double
    Private attack_res, decay_res, attack_decay_cap As Double
    Private attack_decay_cap_voltage As Double = -1
    Private noise_filter_res, noise_filter_cap, noise_clock_res As Double
    Private envelope_1, envelope_2 As Integer
    ''' <summary>
    ''' Starting at 1 keeps the output at 0 until sn76477_enable_w(0) is received.
    ''' </summary>
    Private enable As Integer = 1 ' 1 = inhibé

    ' Etat interne
    Private vco_phase As Double
    ''' <summary>
    ''' vco_alterne flips at each wrap of the VCO period; envelope mode 3 XORs it with vco_sortie.
    ''' </summary>
    Private vco_sortie, vco_alterne As Boolean
    Private slf_phase As Double
    Private slf_v As Double = SLF_V_BAS
    Private slf_sortie As Boolean
    Private bruit_phase As Double
    ''' <summary>
    ''' The register must not start at zero, because the XOR feedback of all-zero bits shifts in
    ''' another zero and the noise would never start.
    ''' </summary>
    Private bruit_registre As Integer = 1
    Private bruit_filtre As Double
    Private bruit_sortie As Boolean
    Private ad_v As Double
    ''' <summary>
    ''' Holds the last value sent to MainForm.ValeurAD, in hundredths of a volt; -1 makes the first
    ''' sample always send one.
    ''' </summary>
    Private ValeurAD_Envoyee As Integer = -1

    '--------------------------- Unités ---------------------------
    Public Function RES_K(ByVal r As Double) As Double
        ' Converts kilohms to ohms: RES_K(47) gives 47000, the unit that Freq_VCO, Freq_SLF and
        ' the noise clock expect.
        Return r * 1000.0
    End Function

    Public Function CAP_U(ByVal c As Double) As Double
        Return c * 0.000001
    End Function

    Public Function CAP_N(ByVal c As Double) As Double
        Return c * 0.000000001
    End Function

    '--------------------------- Broches ---------------------------
    Public Sub sn76477_mixer_a_w(ByVal data As Double)
        ' CInt rounds, so 0.6 counts as 1; writing the value already stored returns early, so a
        ' trace line appears only on a real change.
        If CInt(data) = mixer_a Then Exit Sub
        mixer_a = CInt(data)
        Trace_Mixer()
    End Sub

    Public Sub sn76477_mixer_b_w(ByVal data As Double)
        If CInt(data) = mixer_b Then Exit Sub
        mixer_b = CInt(data)
        Trace_Mixer()
    End Sub

    Public Sub sn76477_mixer_c_w(ByVal data As Double)
        If CInt(data) = mixer_c Then Exit Sub
        mixer_c = CInt(data)
        Trace_Mixer()
    End Sub

    Public Sub sn76477_vco_res_w(ByVal data As Double)
        If data = vco_res Then Exit Sub
        vco_res = data
        Trace_VCO()
    End Sub

    Public Sub sn76477_vco_cap_w(ByVal data As Double)
        If data = vco_cap Then Exit Sub
        vco_cap = data
        Trace_VCO()
    End Sub

    Public Sub sn76477_pitch_voltage_w(ByVal data As Double)
        If data = pitch_voltage Then Exit Sub
        pitch_voltage = data
        Trace_VCO()
    End Sub

    Public Sub sn76477_vco_voltage_w(ByVal data As Double)
        If data = vco_voltage Then Exit Sub
        vco_voltage = data
        Trace_VCO()
    End Sub

    ' Broche 22 : 0 = commande externe (broche 16), 1 = commande par le SLF
    Public Sub sn76477_vco_w(ByVal data As Double)
        ' Only 1 selects the SLF in Commande_VCO; any other value uses the external vco_voltage.
        If CInt(data) = vco_select Then Exit Sub
        vco_select = CInt(data)
        Trace_VCO()
    End Sub

    Public Sub sn76477_slf_res_w(ByVal data As Double)
        If data = slf_res Then Exit Sub
        slf_res = data
        Trace_SLF()
    End Sub

    Public Sub sn76477_slf_cap_w(ByVal data As Double)
        If data = slf_cap Then Exit Sub
        slf_cap = data
        Trace_SLF()
    End Sub

    Public Sub sn76477_slf_cap_voltage_w(ByVal data As Double)
        If data = slf_cap_voltage Then Exit Sub
        slf_cap_voltage = data
        Trace_SLF()
    End Sub

    Public Sub sn76477_one_shot_cap_voltage_w(ByVal data As Double)
        If data = one_shot_cap_voltage Then Exit Sub
        one_shot_cap_voltage = data
        ' The monostable has no Trace_ helper, so the trace is written here, with the state that
        ' Monostable_Actif gives for the new voltage.
        If (DBG And 8) <> 0 Then
            Ajoute_Trace("Monostable : condensateur " & Format(data, "0.00") & " V, " &
                         If(Monostable_Actif(), "en cours", "terminé"))
        End If
    End Sub

    Public Sub sn76477_amplitude_res_w(ByVal data As Double)
        If data = amplitude_res Then Exit Sub
        amplitude_res = data
        Trace_Sortie()
    End Sub

    Public Sub sn76477_feedback_res_w(ByVal data As Double)
        If data = feedback_res Then Exit Sub
        feedback_res = data
        Trace_Sortie()
    End Sub

    Public Sub sn76477_attack_res_w(ByVal data As Double)
        If data = attack_res Then Exit Sub
        attack_res = data
        Trace_AD()
    End Sub

    Public Sub sn76477_decay_res_w(ByVal data As Double)
        If data = decay_res Then Exit Sub
        decay_res = data
        Trace_AD()
    End Sub

    Public Sub sn76477_attack_decay_cap_w(ByVal data As Double)
        If data = attack_decay_cap Then Exit Sub
        attack_decay_cap = data
        Trace_AD()
    End Sub

    Public Sub sn76477_attack_decay_cap_voltage_w(ByVal data As Double)
        If data = attack_decay_cap_voltage Then Exit Sub
        attack_decay_cap_voltage = data
        Trace_AD()
    End Sub

    Public Sub sn76477_noise_filter_res_w(ByVal data As Double)
        If data = noise_filter_res Then Exit Sub
        noise_filter_res = data
        Trace_Bruit()
    End Sub

    Public Sub sn76477_noise_filter_cap_w(ByVal data As Double)
        If data = noise_filter_cap Then Exit Sub
        noise_filter_cap = data
        Trace_Bruit()
    End Sub

    Public Sub sn76477_noise_clock_res_w(ByVal data As Double)
        If data = noise_clock_res Then Exit Sub
        noise_clock_res = data
        Trace_Bruit()
    End Sub

    Public Sub sn76477_envelope_1_w(ByVal data As Double)
        If CInt(data) = envelope_1 Then Exit Sub
        envelope_1 = CInt(data)
        ' Both envelope writers recompute the mode, so it stays right whichever pin changes last:
        ' pin 1 = 1 and pin 28 = 1 give 3, the alternating VCO.
        envelope_mode = envelope_1 + 2 * envelope_2
        Trace_Enveloppe()
    End Sub

    Public Sub sn76477_envelope_2_w(ByVal data As Double)
        If CInt(data) = envelope_2 Then Exit Sub
        envelope_2 = CInt(data)
        envelope_mode = envelope_1 + 2 * envelope_2
        Trace_Enveloppe()
    End Sub

    ' Broche 9 : 1 inhibe le circuit, 0 l'active
    Public Sub sn76477_enable_w(ByVal data As Double)
        ' STREAM_UPDATE tests enable = 0, so any nonzero value mutes the output.
        If CInt(data) = enable Then Exit Sub
        enable = CInt(data)
        Trace_Sortie()
    End Sub

    '--------------------------- Calculs ---------------------------
    Private Function Commande_VCO() As Double
        ' slf_v is the value STREAM_UPDATE has just computed for this sample, because the SLF is
        ' updated before the VCO.
        If vco_select = 1 Then Return slf_v
        Return vco_voltage
    End Function

    ' f = 0,64/(R.C) à 2,35 V de commande, 10 fois plus à 0 V
    Private Function Freq_VCO(ByVal v As Double) As Double
        ' The control voltage is clamped to 0..2.35 V, so the divisor runs from 1 to 10: with R =
        ' 100 K and C = 10 nF this gives 640 Hz at 2.35 V and 6400 Hz at 0 V.
        If vco_res <= 0 Or vco_cap <= 0 Then Return 0
        v = Math.Min(Math.Max(v, 0), VCO_V_MAX)
        Return 0.64 / (vco_res * vco_cap) * 10 / (1 + 9 * v / VCO_V_MAX)
    End Function

    ' Rapport cyclique : 50 % quand la tension de hauteur (broche 19) égale la commande
    Private Function Rapport_VCO(ByVal v As Double) As Double
        ' Duty cycle = pitch/(2v), capped at 1: pitch 2 V with a control of 2 V gives 0.5, and
        ' pitch 0 gives 0, so vco_sortie is never high.
        If v <= 0 Then Return 0.5
        Return Math.Min(pitch_voltage / (2 * v), 1)
    End Function

    Private Function Freq_SLF() As Double
        If slf_res <= 0 Or slf_cap <= 0 Then Return 0
        ' For example, R = 1 M and C = 1 uF give 0.64 Hz.
        Return 0.64 / (slf_res * slf_cap)
    End Function

    Private Function Monostable_Actif() As Boolean
        ' True only while a forced voltage is between 0 and 2.75 V.
        Return one_shot_cap_voltage >= 0 And one_shot_cap_voltage < SEUIL_MONOSTABLE
    End Function

    ' Crête de sortie en volts : 3,4 x R contre-réaction / R amplitude
    Private Function Crete_Sortie() As Double
        If amplitude_res <= 0 Then Return 0
        ' For example, feedback 47 K over amplitude 100 K gives 3.4 x 0.47 = 1.598 V; any result
        ' above 5 V is held at 5 V.
        Return Math.Min(3.4 * feedback_res / amplitude_res, SORTIE_V_MAX)
    End Function

    ' Part franchie en dt vers l'asymptote d'un R.C
    Private Function Coef_RC(ByVal rc As Double, ByVal dt As Double) As Double
        ' Returns the fraction of the remaining gap covered during dt; a time constant of 0 or
        ' less returns 1, so the value jumps straight to its target. With rc = 1 ms at 176400 Hz,
        ' the fraction is about 0.0057.
        If rc <= 0 Then Return 1
        Return 1 - Math.Exp(-dt / rc)
    End Function

    '--------------------------- Echantillon ---------------------------
    Public Function STREAM_UPDATE() As Short
        Dim dt As Double = 1.0 / sample_rate
        Dim v As Double
        Dim attaque As Boolean = False
        Dim melange As Boolean
        Dim sortie As Double = 0

        ' SLF : triangle sur son condensateur, sortie carrée haute pendant la montée
        If slf_cap_voltage >= 0 Then
            slf_v = slf_cap_voltage
        Else
            slf_phase += Freq_SLF() * dt
            ' Only the fractional part is kept, so the phase stays in 0..1 even if several periods
            ' pass in one sample.
            slf_phase -= Math.Floor(slf_phase)
            slf_sortie = slf_phase < 0.5
            If slf_sortie Then
                ' Rising half: phase 0.25 gives 0.8 + 1.55 x 0.5 = 1.575 V, and phase 0.5 reaches
                ' 2.35 V before the descent.
                slf_v = SLF_V_BAS + (SLF_V_HAUT - SLF_V_BAS) * 2 * slf_phase
            Else
                slf_v = SLF_V_BAS + (SLF_V_HAUT - SLF_V_BAS) * (2 - 2 * slf_phase)
            End If
        End If

        ' VCO
        v = Commande_VCO()
        vco_phase += Freq_VCO(v) * dt
        ' vco_alterne flips once per sample that wraps, even if the phase crossed more than one
        ' period.
        If vco_phase >= 1 Then
            vco_phase -= Math.Floor(vco_phase)
            vco_alterne = Not vco_alterne
        End If
        ' The output is high for the first part of each period, its length set by the duty cycle.
        vco_sortie = vco_phase < Rapport_VCO(v)

        ' Bruit : registre à décalage de 17 bits (prises 17 et 14) cadencé par R(4)
        If noise_clock_res > 0 Then
            ' With 47 K the clock is about 25532 Hz, which is about 0.145 shifts per sample at
            ' 176400 Hz.
            bruit_phase += HORLOGE_BRUIT / noise_clock_res * dt
            ' The loop makes several shifts in one sample when the noise clock is faster than
            ' sample_rate.
            While bruit_phase >= 1
                bruit_phase -= 1
                ' Bits 16 and 13 are XORed and shifted into bit 0, and the mask keeps the register
                ' to 17 bits.
                bruit_registre = ((bruit_registre << 1) Or (((bruit_registre >> 16) Xor (bruit_registre >> 13)) And 1)) And &H1FFFF
            End While
        End If
        ' Filtre passe-bas du bruit : coupure 1,28/(R.C), puis comparateur à hystérésis
        If noise_filter_res > 0 And noise_filter_cap > 0 Then
            ' Bit 0 of the register, 0 or 1, pulls bruit_filtre toward it by the Coef_RC fraction;
            ' with no filter R or C, the bit is used as it is.
            bruit_filtre += ((bruit_registre And 1) - bruit_filtre) * Coef_RC(noise_filter_res * noise_filter_cap / (2 * Math.PI * 1.28), dt)
        Else
            bruit_filtre = bruit_registre And 1
        End If
        ' Between 0.45 and 0.55, bruit_sortie keeps its previous state, so small ripples of the
        ' filter do not toggle it.
        If bruit_filtre > 0.55 Then bruit_sortie = True
        If bruit_filtre < 0.45 Then bruit_sortie = False

        ' Attaque (charge par R(10)) / décroissance (décharge par R(7)) du condensateur de la broche 8
        Select Case envelope_mode
            ' Mode 2 matches no case, so attaque stays False and ad_v only decays; the output
            ' ignores ad_v in that mode.
            Case 0
                attaque = vco_sortie
            Case 1
                attaque = Monostable_Actif()
            Case 3
                attaque = vco_sortie Xor vco_alterne
        End Select
        ' A forced voltage overrides both charge and discharge.
        If attack_decay_cap_voltage >= 0 Then
            ad_v = attack_decay_cap_voltage
        ElseIf attaque Then
            ' Charges toward AD_V_MAX through the attack resistor.
            ad_v += (AD_V_MAX - ad_v) * Coef_RC(attack_res * attack_decay_cap, dt)
        Else
            ' Discharges toward 0 through the decay resistor.
            ad_v -= ad_v * Coef_RC(decay_res * attack_decay_cap, dt)
        End If
        ' A value is sent only when the hundredths change, not on every sample; for example 2.341
        ' V sends 234.
        If CInt(ad_v * 100) <> ValeurAD_Envoyee Then
            ValeurAD_Envoyee = CInt(ad_v * 100)
            MainForm.ValeurAD = ValeurAD_Envoyee
        End If

        ' Mélangeur : C B A
        Select Case mixer_c * 4 + mixer_b * 2 + mixer_a
            ' The code is C x 4 + B x 2 + A: C = 1, B = 0, A = 1 gives 5, the AND of SLF, VCO and
            ' noise.
            Case 0
                melange = vco_sortie
            Case 1
                melange = slf_sortie
            Case 2
                melange = bruit_sortie
            Case 3
                melange = vco_sortie And bruit_sortie
            Case 4
                melange = slf_sortie And bruit_sortie
            Case 5
                melange = slf_sortie And vco_sortie And bruit_sortie
            Case 6
                melange = slf_sortie And vco_sortie
            ' Code 7, and any code from a pin written with a value other than 0 or 1, gives
            ' silence.
            Case Else
                melange = False ' inhibé
        End Select

        If enable = 0 And melange Then
            ' The level is either 0 or positive, never negative: a 1.598 V peak gives about 4080
            ' before the envelope.
            sortie = Crete_Sortie() / SORTIE_V_MAX * SORTIE_MAX
            ' Outside mode 2 the level is scaled by ad_v/4.5, so a capacitor at 2.25 V halves it.
            If envelope_mode <> 2 Then sortie = sortie * ad_v / AD_V_MAX
        End If
        ' CShort rounds the value; it stays within 0..12767 because the peak is capped at 5 V and
        ' ad_v never exceeds 4.5 V unless forced higher.
        Return CShort(sortie)
    End Function

    '--------------------------- Trace ---------------------------
    Private Sub Ajoute_Trace(ByVal texte As String)
        ' Each trace is added to uPD765.Strg_SN as one CRLF-ended line.
        uPD765.Strg_SN &= texte & vbCrLf
    End Sub

    Private Sub Trace_VCO()
        If (DBG And 1) = 0 Then Exit Sub
        Dim v As Double = Commande_VCO()
        ' The part in brackets gives the VCO range, from the frequency at 2.35 V to the frequency
        ' at 0 V.
        Ajoute_Trace("VCO : R=" & Format(vco_res / 1000, "0.0") & " K C=" & Format(vco_cap * 1000000000.0, "0.0") &
                     " nF commande " & If(vco_select = 1, "SLF", Format(vco_voltage, "0.00") & " V") &
                     " hauteur " & Format(pitch_voltage, "0.00") & " V : f=" & Format(Freq_VCO(v), "0") &
                     " Hz (" & Format(Freq_VCO(VCO_V_MAX), "0") & " à " & Format(Freq_VCO(0), "0") & ") rapport " &
                     Format(Rapport_VCO(v) * 100, "0") & " %")
    End Sub

    Private Sub Trace_SLF()
        If (DBG And 2) = 0 Then Exit Sub
        Ajoute_Trace("SLF : R=" & Format(slf_res / 1000, "0.0") & " K C=" & Format(slf_cap * 1000000.0, "0.000") &
                     " uF f=" & Format(Freq_SLF(), "0.0") & " Hz" &
                     If(slf_cap_voltage >= 0, " condensateur forcé à " & Format(slf_cap_voltage, "0.00") & " V", ""))
    End Sub

    Private Sub Trace_Bruit()
        If (DBG And 4) = 0 Then Exit Sub
        ' A noise clock resistor at zero or below shows 0 Hz, as STREAM_UPDATE then does not clock
        ' the register.
        Ajoute_Trace("Bruit : horloge " & Format(If(noise_clock_res > 0, HORLOGE_BRUIT / noise_clock_res, 0), "0") &
                     " Hz, filtre R=" & Format(noise_filter_res / 1000, "0.00") & " K C=" &
                     Format(noise_filter_cap * 1000000.0, "0.000") & " uF coupure " &
                     Format(If(noise_filter_res * noise_filter_cap > 0, 1.28 / (noise_filter_res * noise_filter_cap), 0), "0") & " Hz")
    End Sub

    Private Sub Trace_AD()
        If (DBG And 16) = 0 Then Exit Sub
        ' Durations shown are R x C in milliseconds: 100 K with 1 uF shows 100.0 ms.
        Ajoute_Trace("Attaque " & Format(attack_res * attack_decay_cap * 1000, "0.0") & " ms (R=" &
                     Format(attack_res / 1000, "0.0") & " K), décroissance " &
                     Format(decay_res * attack_decay_cap * 1000, "0.0") & " ms (R=" & Format(decay_res / 1000, "0.0") &
                     " K), C=" & Format(attack_decay_cap * 1000000.0, "0.000") & " uF" &
                     If(attack_decay_cap_voltage >= 0, " forcé à " & Format(attack_decay_cap_voltage, "0.00") & " V", ""))
    End Sub

    Private Sub Trace_Mixer()
        If (DBG And 32) = 0 Then Exit Sub
        ' Choose is 1-based, hence the +1; code 0 gives "VCO" and code 7 gives "Inhibé".
        Ajoute_Trace("Mélangeur (C B A = " & mixer_c & " " & mixer_b & " " & mixer_a & ") : " &
                     Choose(mixer_c * 4 + mixer_b * 2 + mixer_a + 1, "VCO", "SLF", "Bruit", "VCO/Bruit", "SLF/Bruit",
                            "SLF/VCO/Bruit", "SLF/VCO", "Inhibé"))
    End Sub

    Private Sub Trace_Enveloppe()
        If (DBG And 64) = 0 Then Exit Sub
        ' envelope_mode + 1 picks the label; modes 0 to 3 match the four strings.
        Ajoute_Trace("Enveloppe : " & Choose(envelope_mode + 1, "VCO", "Monostable", "Mélangeur seul", "VCO alterné"))
    End Sub

    Private Sub Trace_Sortie()
        If (DBG And 128) = 0 Then Exit Sub
        ' Shows the peak from Crete_Sortie even when the output is inhibited.
        Ajoute_Trace("Sortie : " & If(enable = 0, "active", "inhibée") & ", crête " & Format(Crete_Sortie(), "0.00") & " V")
    End Sub

End Module
