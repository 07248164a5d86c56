' Menu, button and check-box handlers for the main form. Each handler turns a user action into a
' change of shared form state, then refreshes the matching view through helpers such as
' Affiche_Debug_SN, Affiche_Debug_AY, Affichage_Debug, Dump or Mise_a_jour_controles. The shared
' state includes trace bit masks, speed pairs, display size and style, the watch-variable tables
' and pending typed text. Several handlers bracket a tool window between __Son(False) and
' __Son(True). Changement_Taille stores window sizes in fields that the SN and AY debug toggles
' later reuse, so it must run before those toggles resize the form.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub CheckAU15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAU15.Click
        ' Flips the Boolean at index 15 (&HF) of m_AU; the other entries are untouched.
        m_AU(&HF) = Not m_AU(&HF)
    End Sub

    Private Sub ToolStripMenuHelpSN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuHelpSN.Click
        HLP_SN()
    End Sub

    ''' <summary>
    ''' Keeps the menu check mark and Debug_SN in step, then switches the form between the large
    ''' debug size and the normal large size stored by Changement_Taille.
    ''' </summary>
    Private Sub HLP_SN()
        ToolStripMenuHelpSN.Checked = Not ToolStripMenuHelpSN.Checked
        Debug_SN = ToolStripMenuHelpSN.Checked
        If ToolStripMenuHelpSN.Checked Then
            Me.Height = Grande_Fenetre_H_ay
            Me.Width = Grande_Fenetre_W_ay
            ' Turning the SN trace on resets the mask to 128, so only the Output item ends up
            ' checked, whatever was selected before.
            DBG = 128
            Affiche_Debug_SN()
        Else
            Me.Height = Grande_Fenetre_H
            Me.Width = Grande_Fenetre_W
        End If
    End Sub

    Private Sub CheckForceMixer_CheckedChanged(sender As Object, e As EventArgs) Handles CheckForceMixer.CheckedChanged
        ' The three mixer buttons are shown only while the force option is checked, and each one
        ' flips its own bit of m_ValMixer.
        ButtonA_Mixer.Visible = CheckForceMixer.Checked
        ButtonB_Mixer.Visible = CheckForceMixer.Checked
        ButtonC_Mixer.Visible = CheckForceMixer.Checked
    End Sub

    Private Sub ButtonA_Mixer_Click(sender As Object, e As EventArgs) Handles ButtonA_Mixer.Click
        ' Toggles bit 0. Example: m_ValMixer = 6 gives buffer 0, which becomes 1, and (6 And &HFE)
        ' + 1 = 7. The &HFE mask also drops any bits above bit 7.
        Dim buffer As Integer = m_ValMixer And 1
        If buffer = 0 Then buffer = 1 Else buffer = 0
        m_ValMixer = (m_ValMixer And &HFE) + buffer
    End Sub

    Private Sub ButtonB_Mixer_Click(sender As Object, e As EventArgs) Handles ButtonB_Mixer.Click
        ' Toggles bit 1 in the same way. Example: 5 And 2 = 0, so buffer becomes 2 and (5 And
        ' &HFD) + 2 = 7. Pressing again gives 7 And 2 = 2, so buffer becomes 0 and the result is
        ' 5.
        Dim buffer As Integer = m_ValMixer And 2
        If buffer = 0 Then buffer = 2 Else buffer = 0
        m_ValMixer = (m_ValMixer And &HFD) + buffer
    End Sub

    Private Sub ButtonC_Mixer_Click(sender As Object, e As EventArgs) Handles ButtonC_Mixer.Click
        ' Toggles bit 2. Example: 7 And 4 = 4, so buffer becomes 0 and (7 And &HFB) + 0 = 3.
        Dim buffer As Integer = m_ValMixer And 4
        If buffer = 0 Then buffer = 4 Else buffer = 0
        m_ValMixer = (m_ValMixer And &HFB) + buffer
    End Sub

    'Affiche les infos SN76477
    Private Sub Affiche_Debug_SN()
        ' Each item's check mark mirrors one bit of DBG: VCO 1, SLF 2, Noise 4, OneShot 8,
        ' AttackDecay 16, Mixer 32, Envellop 64, Output 128. A non-zero And result converts to
        ' True.
        VCOToolStripMenuItem.Checked = (DBG And 1)
        SLFToolStripMenuItem.Checked = (DBG And 2)
        OneShotToolStripMenuItem.Checked = (DBG And 8)
        NoiseToolStripMenuItem.Checked = (DBG And 4)
        OutputToolStripMenuItem.Checked = (DBG And 128)
        AttackDecayToolStripMenuItem.Checked = (DBG And 16)
        EnvellopToolStripMenuItem.Checked = (DBG And 64)
        MixerToolStripMenuItem.Checked = (DBG And 32)
        ' The overall trace item is checked whenever any bit is set. Example: DBG = 32 checks
        ' Mixer and this item only.
        TraceToolStripMenuSN.Checked = DBG <> 0

        Mise_a_jour_controles()
    End Sub

    Private Sub TousToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TousToolStripMenuItem.Click
        ' 255 sets all eight trace bits, so every item above becomes checked.
        DBG = 255
        Affiche_Debug_SN()
    End Sub


    Private Sub RienToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RienToolStripMenuItem.Click
        DBG = 0
        Affiche_Debug_SN()

    End Sub

    Private Sub VCOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VCOToolStripMenuItem.Click
        ' Each item handler below follows the same pattern: flip the check mark, clear its bit
        ' with And Not, add the bit back only if now checked, then redraw every item from DBG.
        ' Clearing first keeps the addition from carrying into the next bit.
        VCOToolStripMenuItem.Checked = Not VCOToolStripMenuItem.Checked
        ' Example: DBG = 129 with VCO checked. The flip unchecks it, 129 And Not 1 = 128, nothing
        ' is added, and DBG stays 128.
        DBG = DBG And Not 1
        If VCOToolStripMenuItem.Checked = True Then
            DBG = DBG + 1
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub EnvellopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnvellopToolStripMenuItem.Click
        EnvellopToolStripMenuItem.Checked = Not EnvellopToolStripMenuItem.Checked
        DBG = DBG And Not 64
        If EnvellopToolStripMenuItem.Checked = True Then
            DBG = DBG + 64
        End If

        Affiche_Debug_SN()
    End Sub

    Private Sub SLFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SLFToolStripMenuItem.Click
        SLFToolStripMenuItem.Checked = Not SLFToolStripMenuItem.Checked
        DBG = DBG And Not 2
        If SLFToolStripMenuItem.Checked = True Then
            DBG = DBG + 2
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub NoiseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoiseToolStripMenuItem.Click
        NoiseToolStripMenuItem.Checked = Not NoiseToolStripMenuItem.Checked
        DBG = DBG And Not 4
        If NoiseToolStripMenuItem.Checked = True Then
            DBG = DBG + 4
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub OneShotToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OneShotToolStripMenuItem.Click
        OneShotToolStripMenuItem.Checked = Not OneShotToolStripMenuItem.Checked
        DBG = DBG And Not 8
        If OneShotToolStripMenuItem.Checked = True Then
            DBG = DBG + 8
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub OutputToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutputToolStripMenuItem.Click
        OutputToolStripMenuItem.Checked = Not OutputToolStripMenuItem.Checked
        DBG = DBG And Not 128
        If OutputToolStripMenuItem.Checked = True Then
            DBG = DBG + 128
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub AttackDecayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AttackDecayToolStripMenuItem.Click
        AttackDecayToolStripMenuItem.Checked = Not AttackDecayToolStripMenuItem.Checked
        DBG = DBG And Not 16
        If AttackDecayToolStripMenuItem.Checked = True Then
            DBG = DBG + 16
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub MixerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MixerToolStripMenuItem.Click
        MixerToolStripMenuItem.Checked = Not MixerToolStripMenuItem.Checked
        DBG = DBG And Not 32
        If MixerToolStripMenuItem.Checked = True Then
            DBG = DBG + 32
        End If
        Affiche_Debug_SN()
    End Sub

    Private Sub ButtonP100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonP100.Click
        ' Pages the memory dump forward by 256 bytes, capped at &HFF00. Example: &HFF00 + &H100 =
        ' &H10000, which is clamped back to &HFF00 so the last page stays in range.
        AdresseBaseDump += &H100
        If AdresseBaseDump > &HFF00 Then AdresseBaseDump = &HFF00
        Dump()
        Affichage_Debug(False)
    End Sub

    Private Sub ButtonM100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonM100.Click
        ' Pages back by 256 bytes and stops at 0. Example: &H80 - &H100 is negative, so the base
        ' becomes 0.
        AdresseBaseDump -= &H100
        If AdresseBaseDump < 0 Then AdresseBaseDump = 0
        Dump()
        Affichage_Debug(False)
    End Sub

    ''' <summary>
    ''' Clears all eleven speed items so the caller can check exactly one, making the speed menu
    ''' behave like a radio group.
    ''' </summary>
    Private Sub Uncheck_Speed()
        ToolStripMenuItem_1.Checked = False
        ToolStripMenuItem_5.Checked = False
        ToolStripMenuItem_10.Checked = False
        INT10msToolStripMenuItem.Checked = False
        ToolStripMenuItem_80.Checked = False
        ToolStripMenuItem_90.Checked = False
        ToolStripMenuItem_100.Checked = False

        ToolStripMenuItem_110.Checked = False
        ToolStripMenuItem_120.Checked = False
        ToolStripMenuItem_150.Checked = False
        ToolStripMenuItem_200.Checked = False
    End Sub

    Private Sub ToolStripMenuItem_100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_100.Click
        ' Each speed item stores a pair: SpeedHR, and SpeedBR at 45% of it. Example: 100000 gives
        ' 45000. Calling Uncheck_Speed before setting its own check mark leaves only this item
        ' checked.
        SpeedBR = 45000
        SpeedHR = 100000
        Uncheck_Speed()
        ToolStripMenuItem_100.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_90.Click
        SpeedBR = 40500
        SpeedHR = 90000
        Uncheck_Speed()
        ToolStripMenuItem_90.Checked = True
    End Sub


    Private Sub ToolStripMenuItem_80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_80.Click
        SpeedBR = 36000
        SpeedHR = 80000
        Uncheck_Speed()
        ToolStripMenuItem_80.Checked = True
    End Sub

    Private Sub INT10msToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles INT10msToolStripMenuItem.Click
        ' This item differs from the others: both values are 45000 instead of SpeedBR being 45% of
        ' SpeedHR.
        SpeedBR = 45000
        SpeedHR = 45000
        Uncheck_Speed()
        INT10msToolStripMenuItem.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_10.Click
        SpeedBR = 4500
        SpeedHR = 10000
        Uncheck_Speed()
        ToolStripMenuItem_10.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_5.Click
        SpeedBR = 2250
        SpeedHR = 5000
        Uncheck_Speed()
        ToolStripMenuItem_5.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_1.Click
        SpeedBR = 450
        SpeedHR = 1000
        Uncheck_Speed()
        ToolStripMenuItem_1.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_110.Click
        SpeedBR = 49500
        SpeedHR = 110000
        Uncheck_Speed()
        ToolStripMenuItem_110.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_120.Click
        SpeedBR = 54000
        SpeedHR = 120000
        Uncheck_Speed()
        ToolStripMenuItem_120.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_150.Click
        SpeedBR = 67500
        SpeedHR = 150000
        Uncheck_Speed()
        ToolStripMenuItem_150.Checked = True
    End Sub

    Private Sub ToolStripMenuItem_200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_200.Click
        SpeedBR = 90000
        SpeedHR = 200000
        Uncheck_Speed()
        ToolStripMenuItem_200.Checked = True
    End Sub

    Private Sub DebugAY8912ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DebugAY8912ToolStripMenuItem.Click
        ' Same window-size switch as HLP_SN, driven by the AY item and Debug_AY; the register dump
        ' is filled as soon as it is turned on.
        DebugAY8912ToolStripMenuItem.Checked = Not DebugAY8912ToolStripMenuItem.Checked
        Debug_AY = DebugAY8912ToolStripMenuItem.Checked
        If DebugAY8912ToolStripMenuItem.Checked Then
            Me.Height = Grande_Fenetre_H_ay
            Me.Width = Grande_Fenetre_W_ay
            Affiche_Debug_AY()
        Else
            Me.Height = Grande_Fenetre_H
            Me.Width = Grande_Fenetre_W
        End If
    End Sub

    'Affiche le contenu des registres du AY
    Public Sub Affiche_Debug_AY()
        Dim buffer As String = ""
        Dim buffer2 As String
        Dim blank As Integer

        ' Builds two rows of eight entries, R(n)=value, for registers 0 to 15. Each entry is
        ' padded with spaces to 10 characters so columns line up, and a line break follows
        ' register 7.
        For Indice = 0 To 15
            buffer2 = "R(" & Caractere_Dec(Indice) & ")=" & Caractere_hex(AYPSG.Regs(Indice))
            blank = 10 - buffer2.Length
            buffer = buffer & buffer2 & Space(blank)
            If Indice = 7 Then
                buffer &= vbCrLf
            End If
        Next

        TB_AY_nfo.Text = buffer

        ' Lets the text box repaint at once, even when called from a long-running loop.
        Application.DoEvents()
    End Sub

    'Affiche la fenetre de modif du registre
    Private Sub TB_AY_nfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_AY_nfo.Click
        Dim modified_reg As New Registre_AY
        modified_reg.ShowDialog()
        ' Register number and value are parsed with Val from the dialog's text boxes after it
        ' closes. They are written through AY.AYWriteReg, and the dump is then redrawn to show the
        ' new value.
        Dim reg As Integer = CInt(Val(modified_reg.Tb_Num_reg.Text))
        Dim valeur As Integer = CInt(Val(modified_reg.Tb_Val.Text))
        AY.AYWriteReg(reg, valeur)
        Affiche_Debug_AY()
    End Sub

    Private Sub ToolStripMenuBin2K7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuBin2K7.Click
        Dim Dialog_2k7 As New Bin2K7
        __Son(False)
        ' Show returns at once, so __Son(True) runs right after the window opens. The ShowDialog
        ' calls elsewhere keep __Son off until their dialog closes.
        Dialog_2k7.Show()
        __Son(True)

    End Sub

    'Copie écran HR => fichier binaire
    Private Sub CopieÉcranHREnBinaireToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopieÉcranHREnBinaireToolStripMenuItem.Click
        ' Copies 14336 bytes of mem_H, from &HC000 to &HC000 + 14335, into a new array before any
        ' file is chosen.
        Dim buff(14336 - 1) As Byte

        For indice = 0 To 14336 - 1
            buff(indice) = mem_H(&HC000 + indice)
        Next indice

        Dim monDialog As New SaveFileDialog
        monDialog.Filter = "Fichier à sauvegarder (*.BIN)|*.BIN"
        monDialog.Title = "Choisir un nom de fichier pour enregistrer le fichier binaire de l'écran HR"
        If monDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' Any existing file is deleted before writing, and WriteAllBytes with append False
            ' writes the whole array as the file's content.
            If File.Exists(monDialog.FileName) Then
                File.Delete(monDialog.FileName)
            End If
            My.Computer.FileSystem.WriteAllBytes(monDialog.FileName, buff, False)
        End If


    End Sub

    'Copie écran BR => fichier binaire
    Private Sub CopieÉcranBREnBinaireToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopieÉcranBREnBinaireToolStripMenuItem.Click
        ' Same export for mem_P0: 2464 bytes starting at &H4000.
        Dim buff(2464 - 1) As Byte

        For indice = 0 To 2464 - 1
            buff(indice) = mem_P0(&H4000 + indice)
        Next indice

        Dim monDialog As New SaveFileDialog
        monDialog.Filter = "Fichier à sauvegarder (*.BIN)|*.BIN"
        monDialog.Title = "Choisir un nom de fichier pour enregistrer le fichier binaire de l'écran BR"
        If monDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            If File.Exists(monDialog.FileName) Then
                File.Delete(monDialog.FileName)
            End If
            My.Computer.FileSystem.WriteAllBytes(monDialog.FileName, buff, False)
        End If
    End Sub

    'Copie une zone mémoire

    Private Sub SauvegardeZoneMémoireToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SauvegardeZoneMémoireToolStripMenuItem.Click

        ' Plage_Adr supplies Valid, the start Adr_chg, the end Adr_Fin and Flag_Video, which
        ' chooses mem_H over mem_P0.
        Dim data As New Plage_Adr
        data.ShowDialog()
        If data.Valid Then
            ' The end must be strictly above the start, so at least two bytes are saved; an equal
            ' or reversed range shows an error and stops.
            If (data.Adr_Fin - data.Adr_chg) <= 0 Then
                MsgBox("Plage non cohérente => recommencez !", MsgBoxStyle.Critical, "Erreur de saisie")
                Exit Sub
            End If
            Dim buffer As Byte()
            ' ReDim takes an upper bound, so the array holds Adr_Fin - Adr_chg + 1 bytes and both
            ' ends are included. Example: &H4000 to &H40FF gives 256 bytes.
            ReDim buffer(data.Adr_Fin - data.Adr_chg)

            For Indice = data.Adr_chg To data.Adr_Fin
                If data.Flag_Video Then
                    buffer(Indice - data.Adr_chg) = mem_H(Indice)
                Else
                    buffer(Indice - data.Adr_chg) = mem_P0(Indice)
                End If
            Next indice
            Dim monDialog As New SaveFileDialog
            monDialog.Filter = "Fichier à sauvegarder (*.BIN)|*.BIN"
            monDialog.Title = "Choisir un nom de fichier pour enregistrer le fichier binaire"
            If monDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                If File.Exists(monDialog.FileName) Then
                    File.Delete(monDialog.FileName)
                End If
                My.Computer.FileSystem.WriteAllBytes(monDialog.FileName, buffer, False)
            End If
        End If
    End Sub


    'Change la taille d'affichage du screen
    Private Sub TailleAffichageÉcranToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TailleAffichageÉcranToolStripMenuItem.Click

        ' Flips the size mode; Changement_Taille then reads this check mark to lay out every
        ' panel.
        TailleAffichageÉcranToolStripMenuItem.Checked = Not TailleAffichageÉcranToolStripMenuItem.Checked
        Changement_Taille()
    End Sub

    'Opérations à effectuer en cas de changement de taille
    Private Sub Changement_Taille()
        ' Checked selects scale 3, otherwise scale 2. Each branch also sets the positions of the
        ' sound, debug, SN and choice panels and the large, AY-debug and small window sizes that
        ' other handlers reuse.
        If TailleAffichageÉcranToolStripMenuItem.Checked Then
            Taille = 3
            PanelSon.Left = 157
            PanelSon.Top = 714

            PanelDebug.Left = 748
            PanelDebug.Top = 11

            GroupSN76477.Left = 750
            GroupSN76477.Top = 621

            Grande_Fenetre_W = 1550
            Grande_Fenetre_H = 855

            Grande_Fenetre_W_ay = 1550
            Grande_Fenetre_H_ay = 835

            Petite_Fenetre_W = 758
            Petite_Fenetre_H = 808

            ' The choice group is moved only while it is visible.
            If GroupChoix.Visible Then
                GroupChoix.Top = 702
                GroupChoix.Left = 17
            End If

            ' Debuggage picks the large or small window size that was just computed.
            If Debuggage Then
                Me.Width = Grande_Fenetre_W
                Me.Height = Grande_Fenetre_H
            Else
                Me.Width = Petite_Fenetre_W
                Me.Height = Petite_Fenetre_H
            End If
            PictureBoxLancement.Width = 716
            PictureBoxLancement.Height = 671
        Else
            Taille = 2
            PanelSon.Left = 55
            PanelSon.Top = 485
            PanelDebug.Left = 508
            PanelDebug.Top = 11

            GroupSN76477.Left = 4
            GroupSN76477.Top = 550

            Grande_Fenetre_W = 1407
            Grande_Fenetre_H = 578

            Grande_Fenetre_W_ay = 1327
            Grande_Fenetre_H_ay = 768

            Petite_Fenetre_W = 518
            Petite_Fenetre_H = 585


            If GroupChoix.Visible Then
                GroupChoix.Top = 475
                GroupChoix.Left = 15
            End If


            If Debuggage Then
                Me.Width = Grande_Fenetre_W
                Me.Height = Grande_Fenetre_H
            Else
                Me.Width = Petite_Fenetre_W
                Me.Height = Petite_Fenetre_H
            End If
            PictureBoxLancement.Width = 476
            PictureBoxLancement.Height = 446
        End If

        ' The display area scales from a 240 by 228 base. Example: Taille 3 gives 720 by 684, and
        ' Taille 2 gives 480 by 456.
        hectorDisplay.Width = 240 * Taille
        hectorDisplay.Height = 228 * Taille

    End Sub

    'Affiche le clavier
    Private Sub ToolStripMenuClavier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuClavier.Click
        Dim menu_keyboard As New Keyboard
        __Son(False)
        menu_keyboard.ShowDialog()
        __Son(True)
    End Sub

    'Joystick commandé par les touches : JOY(0) ou JOY(1)
    Private Sub EmulationJOY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmulationJOY0ToolStripMenuItem.Click, EmulationJOY1ToolStripMenuItem.Click
        ' One handler serves both joystick items; the sender picks 1 for the JOY1 item and 0 for
        ' anything else.
        If sender Is EmulationJOY1ToolStripMenuItem Then Joy_Select = 1 Else Joy_Select = 0
        Mise_a_jour_controles()
    End Sub

    'Saisie automatique : Clavier2 tape le texte, un caractère après l'autre
    Private Sub ToolStripMenuSaisie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuSaisie.Click
        Dim ofd = New OpenFileDialog()
        __Son(False)
        ofd.Filter = "Texte (*.txt)|*.txt|Tous les fichiers (*.*)|*.*"
        ofd.Title = "Choisir le texte à saisir"
        ' The dialog's result is not read. A cancel leaves FileName empty, which the Len test
        ' below relies on to skip typing.
        ofd.ShowDialog()
        If Len(ofd.FileName) <> 0 Then Lance_Saisie(File.ReadAllText(ofd.FileName, Encoding.Default))
        __Son(True)
    End Sub

    Private Sub ToolStripMenuCollerTexte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCollerTexte.Click
        Lance_Saisie(Clipboard.GetText())
    End Sub

    Private Sub Lance_Saisie(ByVal Texte As String)
        ' Une fin de ligne (CR LF de Windows, LF de Linux) devient un seul CR : la touche Return.
        ' Les octets sont ceux de Asc, auxquels Clavier2 compare chaque caractère.
        Texte = Texte.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        ' A text that is empty after normalisation returns before touching Saisie, so a typing run
        ' already in progress continues unchanged.
        If Texte.Length = 0 Then Exit Sub
        Dim i As Integer
        ' Example: "AB" followed by a Windows line end becomes "AB" plus CR, which gives Saisie =
        ' {65, 66, 13} and Taille_Saisie = 3.
        ReDim Saisie(Texte.Length - 1)
        For i = 0 To Texte.Length - 1
            Saisie(i) = Asc(Texte(i))
        Next
        Taille_Saisie = Texte.Length
        Pointeur_Saisie = 0
        ' The flag is set last, after the buffer, length and pointer are ready, so the consumer
        ' never starts on a partly filled buffer.
        Saisie_EC = True
    End Sub

    'Hard Reset
    Private Sub HardResetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HardResetToolStripMenuItem.Click
        ' Resets in two steps, then sets Quitting and brings back the launch picture, panel and
        ' choice group so a program can be picked again.
        Hard_Reset()
        Reset_Hector()
        Quitting = True
        PictureBoxLancement.Visible = True
        PictureBoxLancement.Enabled = True
        PanelLancement.Visible = True
        GroupChoix.Visible = True
    End Sub

    Private Sub TexteFORToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TexteFORToolStripMenuItem.Click
        Dim Trans_For As New Trans_Txt_For
        __Son(False)
        Trans_For.ShowDialog()
        __Son(True)
    End Sub

    Private Sub SpriteÉditeurToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpriteÉditeurToolStripMenuItem.Click
        Dim form_edit_sprite As New SpriteEditor
        __Son(False)
        form_edit_sprite.ShowDialog()
        __Son(True)
    End Sub


    Private Sub ROMDeDebugDisc2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ROMDeDebugDisc2ToolStripMenuItem.Click

        ' Only the item's check mark changes here; its state lives in the menu item's Checked
        ' property.
        ROMDeDebugDisc2ToolStripMenuItem.Checked = Not ROMDeDebugDisc2ToolStripMenuItem.Checked
    End Sub



    Private Sub Clear_hectorDisplay()
        ' Paints the whole client area gray with a temporary Graphics, disposed at the end. The
        ' fill is not kept, so the next redraw replaces it.
        Dim grfx As Graphics = hectorDisplay.CreateGraphics
        grfx.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
        grfx.FillRectangle(Brushes.Gray, hectorDisplay.ClientRectangle)
        grfx.Dispose()

    End Sub

    Private Sub AncienneVersionAffichageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AncienneVersionAffichageToolStripMenuItem.Click
        ' Toggling the old display mode also resets the vintage style to 0 and unchecks both level
        ' items.
        AncienneVersionAffichageToolStripMenuItem.Checked = Not AncienneVersionAffichageToolStripMenuItem.Checked
        Ancienne_Version_Affichage = AncienneVersionAffichageToolStripMenuItem.Checked

        Niveau1ToolStripMenuItem.Checked = False
        Niveau2ToolStripMenuItem.Checked = False
        Video_Style_Vintage = 0
        Clear_hectorDisplay()


    End Sub

    Private Sub Niveau1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Niveau1ToolStripMenuItem.Click
        ' The three style items act as a radio group: each handler checks itself, clears the other
        ' two, sets Video_Style_Vintage to 0, 1 or 2 and clears the display.
        AncunToolStripMenuItem.Checked = False
        Niveau1ToolStripMenuItem.Checked = True
        Niveau2ToolStripMenuItem.Checked = False
        Video_Style_Vintage = 1
        Clear_hectorDisplay()

    End Sub

    Private Sub Niveau2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Niveau2ToolStripMenuItem.Click
        AncunToolStripMenuItem.Checked = False
        Niveau1ToolStripMenuItem.Checked = False
        Niveau2ToolStripMenuItem.Checked = True
        Video_Style_Vintage = 2
        Clear_hectorDisplay()

    End Sub

    Private Sub AncunToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AncunToolStripMenuItem.Click
        Niveau1ToolStripMenuItem.Checked = False
        AncunToolStripMenuItem.Checked = True
        Niveau2ToolStripMenuItem.Checked = False
        Video_Style_Vintage = 0
        Clear_hectorDisplay()

    End Sub

    Private Sub SaisieTexteLenteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaisieTexteLenteToolStripMenuItem.Click
        ' Speed_Text is 4 while slow text entry is checked, and 2 otherwise.
        If SaisieTexteLenteToolStripMenuItem.Checked Then
            SaisieTexteLenteToolStripMenuItem.Checked = False
            Speed_Text = 2
        Else
            SaisieTexteLenteToolStripMenuItem.Checked = True
            Speed_Text = 4
        End If

    End Sub

    Private Function IsHexString(s As String) As Boolean
        ' Accepts an optional 0x prefix (any case) and surrounding white space, then requires at
        ' least one digit, each in 0-9, A-F or a-f. Examples: " 1f " is True, "0x" is False, "G1"
        ' is False.
        If String.IsNullOrWhiteSpace(s) Then Return False

        s = s.Trim()

        ' Optionnel : accepter 0x...
        If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
            s = s.Substring(2)
        End If

        ' Doit être >= 1 hex digit
        If s.Length = 0 Then Return False

        For Each c As Char In s
            Dim ok As Boolean =
            (c >= "0"c AndAlso c <= "9"c) OrElse
            (c >= "A"c AndAlso c <= "F"c) OrElse
            (c >= "a"c AndAlso c <= "f"c)
            If Not ok Then Return False
        Next

        Return True
    End Function

    Private Function Cherche_Symbole(ByVal Source As String) As Integer
        ' Padding with "0000" and upper-casing gives Conv_Strg_To_Int at least four characters in
        ' one case.
        Dim buffer As String = UCase("0000" & Source)
        Dim dta As Integer = Conv_Strg_To_Int(buffer)

        Dim myRegex As String = "^[0-9A-Fa-f]{4}$"

        ' Text that is not hexadecimal, such as a label name, is replaced by the address from
        ' AdresSymbol. Hexadecimal text keeps the converted number.
        If IsHexString(Source) = False And System.Text.RegularExpressions.Regex.IsMatch(Source, myRegex) = False Then
            dta = AdresSymbol(Source)
        End If
        Return dta
    End Function

    Private Sub ButtonSetAnimation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetAnimation.Click

        Dim Adr_Var As Integer

        Dim Entree As New Adr_Table_Var
        ' The trace selector is set to the animation table before the dialog opens. The dialog
        ' starts at 0000, and leaving it there adds nothing.
        ComboTrace.Text = "Table d'animation"

        Entree.Adr_Symb.Text = Caractere_hex4(0)
        Entree.ShowDialog(Me)

        Dim Texte As String = Entree.Adr_Symb.Text

        ' Two reserved texts save or load the whole watch table instead of adding an entry; saving
        ' happens only when at least one entry exists.
        If Texte = "Sauve_Load_tableVariabletoto" And Nb_Variable_Dump > 0 Then
            Dim monDialog As New SaveFileDialog()
            monDialog.Filter = "Fichier table de variable (*.var)|*.var"
            monDialog.Title = "Choisir un fichier de sauvegarde"
            monDialog.ShowDialog()

            If Len(monDialog.FileName) Then
                Using fs As New FileStream(monDialog.FileName, FileMode.Create)
                    Using bw As New BinaryWriter(fs)
                        ' File layout: an Int32 count, then that many length-prefixed names, that
                        ' many Booleans for the video flag and that many Int32 size codes. Loading
                        ' must read them in exactly this order.
                        bw.Write(Nb_Variable_Dump)
                        For index = 0 To Nb_Variable_Dump - 1
                            bw.Write(Table_Name_Var(index))
                        Next
                        For index = 0 To Nb_Variable_Dump - 1
                            bw.Write(Table_Video_Var(index))
                        Next

                        For index = 0 To Nb_Variable_Dump - 1
                            bw.Write(Table_Mot_Var(index))
                        Next
                        ' Exit Sub inside Using still closes the writer and the stream.
                        Exit Sub
                    End Using
                End Using
            End If
        ElseIf Texte = "Load_Sauve_tableVariabletoto" Then
            Dim monDialog As OpenFileDialog = New OpenFileDialog()
            monDialog.Filter = "Fichier table de variable (*.var)|*.var"
            monDialog.Title = "Choisir un fichier à charger"
            monDialog.ShowDialog()
            If Len(monDialog.FileName) Then
                Using fs As New FileStream(monDialog.FileName, FileMode.Open)
                    Using br As New BinaryReader(fs)
                        Nb_Variable_Dump = br.ReadInt32
                        For index = 0 To Nb_Variable_Dump - 1
                            Table_Name_Var(index) = br.ReadString
                            ' Addresses are not stored in the file; each name is resolved again
                            ' through Cherche_Symbole, so a label picks up its address from the
                            ' current symbol table.
                            Table_Adr_Var(index) = Cherche_Symbole(Table_Name_Var(index))
                        Next
                        For index = 0 To Nb_Variable_Dump - 1
                            Table_Video_Var(index) = br.ReadBoolean
                        Next

                        For index = 0 To Nb_Variable_Dump - 1
                            Table_Mot_Var(index) = br.ReadInt32
                        Next

                    End Using
                End Using
                ' Redraws the debug view so the loaded table appears at once.
                Affichage_Debug(False)
                Exit Sub
            End If
        ElseIf Texte <> "0000" Then
            ' The table holds at most 24 entries, and Nb_Variable_Dump is the next free slot.
            If Nb_Variable_Dump >= 24 Then
                MsgBox("Trop de data !!!" & vbCrLf & "Désolé", MsgBoxStyle.OkOnly, " Oups !")
            Else

                Adr_Var = Cherche_Symbole(Texte)
                ' A resolved address of 0 counts as False, so such an entry is not added.
                If Adr_Var Then
                    Table_Name_Var(Nb_Variable_Dump) = Texte
                    Table_Adr_Var(Nb_Variable_Dump) = Adr_Var
                    Table_Video_Var(Nb_Variable_Dump) = Entree.RadioButtonVideo.Checked
                    ' Size code stored per entry: 0 byte, 1 word, 2 word with 8.8, 3 24-bit, 4
                    ' 24-bit with 8.8. Later tests override earlier ones, so the 24-bit button
                    ' wins over the word button.
                    Dim Val As Integer = 0

                    If Entree.RadioButtonOctet.Checked Then
                        Val = 0
                    End If

                    If Entree.RadioButtonMot.Checked Then
                        Val = 1
                        If Entree.CheckBox8_8.Checked Then
                            Val = 2
                        End If
                    End If
                    If Entree.RadioButton24b.Checked Then
                        Val = 3
                        If Entree.CheckBox8_8.Checked Then
                            Val = 4
                        End If
                    End If

                    Table_Mot_Var(Nb_Variable_Dump) = Val
                    Nb_Variable_Dump += 1
                    Affichage_Debug(False)
                    Mise_a_jour_controles()
                End If
            End If
        End If

    End Sub

    Function FromFixed88ToString(value As Integer) As String
        ' Reads a 16-bit two's-complement 8.8 fixed value. Example: &HFF80 = 65408 becomes -128,
        ' divided by 256 gives "-0.500", and 384 gives "1.500".
        If value >= 32768 Then
            value -= 65536
        End If
        Dim Result As Double = value / 256

        ' The invariant culture always uses a dot as the decimal separator, whatever the user's
        ' locale.
        Return Result.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Function FromFixed168ToString(value As Integer) As String
        ' Same conversion for 24 bits with 8 fraction bits. Example: &HFFFF00 = 16776960 becomes
        ' -256, divided by 256 gives "-1.000".
        If value >= 8388608 Then
            value -= 16777216
        End If
        Dim Result As Double = value / 256

        Return Result.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)
    End Function



    Private Sub ToolStripMenuItemImprimante_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemImprimante.Click
        Dim Dialog_Printer As New Imprimante
        __Son(False)
        Dialog_Printer.ShowDialog()
        __Son(True)

    End Sub

    Private Sub AscenseurSurFrameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AscenseurSurFrameToolStripMenuItem.Click
        AscenseurSurFrameToolStripMenuItem.Checked = Not AscenseurSurFrameToolStripMenuItem.Checked
        ' Turns form scroll bars on or off, then scrolls so the display area is in view.
        Me.AutoScroll = AscenseurSurFrameToolStripMenuItem.Checked
        ScrollControlIntoView(hectorDisplay)

    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Dim DialogHelpHector As New DialogHelp
        DialogHelpHector.ShowDialog()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
