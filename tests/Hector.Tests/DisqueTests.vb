Imports Xunit
Imports System.Reflection
Imports H = Hector

' Disquettes : le Disc 2 (les deux Z80 du programme, le microcode de remplacement D800K.BIN sorti
' par la construction, le uPD765), le mini-disque (WD1793 par les ports 4-8) et cherche_secteur.
Public Class DisqueTests

    Private Shared ReadOnly Tous As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Fait une image disquette (octet i = i * 7 + i \ 512) et l'ouvre comme le menu
    Private Shared Sub Image(taille As Integer, lecteur As Byte)
        Dim b(taille - 1) As Byte
        For i = 0 To taille - 1 : b(i) = CByte((i * 7 + i \ 512) And 255) : Next
        Dim nom = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(nom, b)
        If lecteur = 0 Then F.Ouvre_Disquette(nom, 0, H.uPD765.DiskA_type) Else F.Ouvre_Disquette(nom, 1, H.uPD765.DiskB_type)
        IO.File.Delete(nom)
    End Sub

    ' Le formulaire par défaut du programme (celui de MainForm.X)
    Private Shared Function F() As H.MainForm
        Dim p As Object = GetType(H.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return p.GetType().GetProperty("MainForm").GetValue(p)
    End Function

    ' Programme Hector (octets de pasmo) en 0, sa requête en 0100h, ses données en 5001h, puis les
    ' deux Z80 pas à pas comme Run_Hector : une instruction Hector, puis Run_Disc2. Fin quand
    ' 4FFFh passe à 1.
    Private Shared Sub Lance(programme As String, requete() As Byte, disc2 As Boolean, Optional donnees() As Byte = Nothing)
        Array.Clear(H.Hector.mem_P0, 0, 65536)
        For i = 0 To programme.Length \ 2 - 1 : H.Hector.mem_P0(i) = Convert.ToByte(programme.Substring(i * 2, 2), 16) : Next
        Array.Copy(requete, 0, H.Hector.mem_P0, &H100, requete.Length)
        If donnees IsNot Nothing Then Array.Copy(donnees, 0, H.Hector.mem_P0, &H5001, donnees.Length)
        H.Hector.ActivRomPage = 0
        Dim run_disc2 = GetType(H.MainForm).GetMethod("Run_Disc2", Tous)
        Dim forme = F()
        If disc2 Then
            ' le microcode de remplacement, sorti par la construction à côté de Hector.exe (src/bin)
            Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not IO.File.Exists(IO.Path.Combine(d.FullName, "src", "Hector.vbproj")) : d = d.Parent : End While
            Dim rom = IO.Directory.GetFiles(IO.Path.Combine(d.FullName, "src", "bin"), "D800K.BIN", IO.SearchOption.AllDirectories)(0)
            Array.Clear(H.Disc2.MemROM, 0, H.Disc2.MemROM.Length)
            IO.File.ReadAllBytes(rom).CopyTo(H.Disc2.MemROM, 0)
            forme.TstatesPerInterruptDisc = 1000000000000L
            forme.Proc_Disc2.Init_Processeur(False)
            forme.Reset_Disc2()
        End If
        forme.Proc.Init_Processeur(True)
        forme.Proc.Z80Reset(0, 0)
        Dim t As Long = 0
        For n = 1 To 2000000
            forme.Proc.execute_OneShot(t)
            If disc2 Then run_disc2.Invoke(forme, Nothing)
            If H.Hector.mem_P0(&H4FFF) = 1 Then Exit Sub
        Next
        Assert.Fail("le programme Hector n'a pas fini")
    End Sub

    ' Envoie sur F0h-F2h les n octets de la requête (n en 0100h) et, pour 02h, les 512 octets de
    ' 5001h ; reçoit l'état en 5000h et, pour 01h bon, 512 octets en 5001h.
    Private Const Prog_Disc2 As String = "31008021000146237ecd4b002310f92101500100023a0101fe02200a7ecd4b00230b78b120f6cd5e00320050b720163a01013d2010210150010002cd5e0077230b78b120f63e0132ff4f76f5dbf2e62020faf1d3f03e02d3f23e06d3f2c9dbf2e61028fadbf1c9"

    <Fact>
    Public Sub Disc2_lit_un_secteur_pour_l_Hector()
        F.Choix = 1
        Image(819200, 0) ' HE8 : face 1, piste 5, secteur 7 en 5120 + 5 * 10240 + 7 * 512
        Lance(Prog_Disc2, {5, 1, 0, 1, 5, 7}, True)
        Assert.Equal(0, H.Hector.mem_P0(&H5000))
        For i = 0 To 511
            Assert.Equal(H.uPD765.Fd0(5120 + 5 * 10240 + 7 * 512 + i), H.Hector.mem_P0(&H5001 + i))
        Next
        ' Requête inconnue : FFh
        Lance(Prog_Disc2, {1, 9}, True)
        Assert.Equal(&HFF, H.Hector.mem_P0(&H5000))
    End Sub

    <Fact>
    Public Sub Disc2_ecrit_un_secteur_et_l_image_sauvee_le_garde()
        F.Choix = 1
        Image(737280, 1) ' HE7 sur B : face 1, piste 3, secteur 2 en 4608 + 3 * 9216 + 2 * 512
        Dim donnees(511) As Byte
        For i = 0 To 511 : donnees(i) = CByte((255 - i) And 255) : Next
        Lance(Prog_Disc2, {5, 2, 1, 1, 3, 2}, True, donnees)
        Assert.Equal(0, H.Hector.mem_P0(&H5000))
        Dim sauve = IO.Path.GetTempFileName()
        GetType(H.MainForm).GetMethod("Sauve_disquette", Tous).Invoke(F(), New Object() {sauve, CByte(1), H.uPD765.DiskB_type})
        Dim b = IO.File.ReadAllBytes(sauve)
        IO.File.Delete(sauve)
        Assert.Equal(737280, b.Length)
        For i = 0 To 511 : Assert.Equal(donnees(i), b(4608 + 3 * 9216 + 2 * 512 + i)) : Next
        Dim suivant = 4608 + 3 * 9216 + 3 * 512 ' le secteur suivant est intact
        Assert.Equal(CByte((suivant * 7 + suivant \ 512) And 255), b(suivant))
    End Sub

    <Fact>
    Public Sub MD_lit_un_secteur_par_le_WD1793()
        F.Choix = 4
        Dim b(645119) As Byte
        For i = 0 To 645119 : b(i) = CByte((i * 7 + i \ 512) And 255) : Next
        b.CopyTo(H.WD1793.Fd, 0)
        H.WD1793.Init_WD()
        ' Port 8 (face), D0h, restore, seek, secteur, lecture en 5000h tant que BUSY ; demande en
        ' 0100h : face 1, piste 2, secteur 3 (de 1 à 9), en 4608 + 2 * 9216 + 2 * 512
        Lance("3100803a000107070707f620d3083ed0d304afd3043a0101d3073e10d3043a0201d3063e80d304210050db040f30090f30f8db07772318f23e0132ff4f76", {1, 2, 3}, False)
        For i = 0 To 511 : Assert.Equal(b(4608 + 2 * 9216 + 2 * 512 + i), H.Hector.mem_P0(&H5000 + i)) : Next
        Assert.Equal(0, H.Hector.mem_P0(&H5200))
        ' Restore donne la piste 0 ; step out de la piste 1 arrive en piste 0, sans erreur
        H.WD1793.wd17xx_command_w(&H0)
        Assert.Equal(4, H.WD1793.wd17xx_status_r(0) And &H14)
        H.WD1793.wd17xx_command_w(&H40)
        H.WD1793.wd17xx_command_w(&H60)
        Assert.Equal(4, H.WD1793.wd17xx_status_r(0) And &H14)
        H.WD1793.wd17xx_command_w(&H60) ' déjà en piste 0 : elle y reste
        Assert.Equal(0, H.WD1793.wd17xx_track_r(0))
        ' Step in puis step (U) : le step garde le sens du step in
        H.WD1793.wd17xx_command_w(&H40)
        H.WD1793.wd17xx_command_w(&H30)
        Assert.Equal(2, H.WD1793.wd17xx_track_r(0))
        ' D0h pendant une lecture : BUSY tombe et la commande suivante (restore) est prise
        H.WD1793.wd17xx_command_w(&H80)
        H.WD1793.wd17xx_data_r(0)
        H.WD1793.wd17xx_command_w(&HD0)
        Assert.Equal(0, H.WD1793.wd17xx_status_r(0) And 1)
        H.WD1793.wd17xx_command_w(&H0)
        Assert.Equal(0, H.WD1793.wd17xx_track_r(0))
    End Sub

    <Fact>
    Public Sub Cherche_secteur_prend_le_premier_libre()
        Dim hmd = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(H.hmd_Main))
        Dim champ = Function(n As String) GetType(H.hmd_Main).GetField(n, Tous)
        Dim disque(645119) As Byte
        champ("Entire_File").SetValue(hmd, disque)
        champ("Face_C").SetValue(hmd, 1)
        champ("NumFil").SetValue(hmd, CByte(5))
        Dim table = 4608 + 512 + 400 ' face 1, piste 0, secteur 2, octet 400
        For i = 0 To 620 : disque(table + i) = 3 : Next
        disque(table + 10) = 0
        disque(table + 620) = 0
        Dim cherche = GetType(H.hmd_Main).GetMethod("cherche_secteur", Tous)
        cherche.Invoke(hmd, Nothing)
        Assert.Equal(5, disque(table + 10))
        Assert.Equal(1, champ("Piste_C").GetValue(hmd))
        Assert.Equal(2, champ("Sector_C").GetValue(hmd))
        ' la dernière entrée libre : piste 68, secteur 9
        cherche.Invoke(hmd, Nothing)
        Assert.Equal(5, disque(table + 620))
        Assert.Equal(68, champ("Piste_C").GetValue(hmd))
        Assert.Equal(9, champ("Sector_C").GetValue(hmd))
    End Sub

    ' Commande au uPD765 par ses entrées, puis les octets de résultat tant qu'il en présente
    Private Shared Function Commande(ParamArray octets() As Byte) As List(Of Byte)
        For Each o In octets : H.uPD765.Ecrit_Registre(o) : Next
        Dim r As New List(Of Byte)
        While H.uPD765.Lecture_Status() = &HC0 : r.Add(H.uPD765.Lecture_Registre()) : End While
        Return r
    End Function

    <Fact>
    Public Sub UPD765_seek_lecture_ecriture_sense_et_commande_invalide()
        H.uPD765.Init_uPD()
        H.uPD765.DiskA_type = H.uPD765.Type_Disk.HE2
        For i = 0 To 204799 : H.uPD765.Fd0(i) = CByte((i * 7 + i \ 512) And 255) : Next
        ' Seek : pas de résultat, une INT ; Sense interrupt status rend ST0 et la piste
        Assert.Empty(Commande(&HF, 0, 12))
        Assert.True(H.Disc2_Lignes.Disc2_INT)
        Dim r = Commande(8)
        Assert.Equal(2, r.Count)
        Assert.Equal(0, r(0) And &HC0)
        Assert.Equal(12, r(1))
        ' Read data sur la bonne piste : 512 octets par DMA (NMI à chacun), INT, 7 résultats
        H.Disc2_Lignes.Disc2_INT = False
        Assert.Empty(Commande(&H46, 0, 12, 0, 4, 2, 4, &H2A, &HFF))
        Assert.Equal(0, H.uPD765.Lecture_Status())
        Assert.True(H.Disc2_Lignes.Disc2_NMI)
        For i = 0 To 511 : Assert.Equal(H.uPD765.Fd0(12 * 5120 + 4 * 512 + i), H.uPD765.Lecture_DMA()) : Next
        Assert.True(H.Disc2_Lignes.Disc2_INT)
        Assert.Equal(New Byte() {0, 0, 0, 12, 0, 4, 2}, Commande().ToArray())
        Assert.Equal(&H80, H.uPD765.Lecture_Status())
        ' Read data sur une autre piste que celle du seek : erreur, sans transfert
        Assert.NotEqual(0, Commande(&H46, 0, 13, 0, 4, 2, 4, &H2A, &HFF)(0) And &HC0)
        ' Write data : les 512 octets vont dans l'image
        Assert.Empty(Commande(&H45, 0, 12, 0, 5, 2, 5, &H2A, &HFF))
        For i = 0 To 511 : H.uPD765.Ecriture_DMA(CByte(i And 255)) : Next
        Assert.Equal(New Byte() {0, 0, 0, 12, 0, 5, 2}, Commande().ToArray())
        Assert.Equal(200, H.uPD765.Fd0(12 * 5120 + 5 * 512 + 200))
        ' Commande invalide : un seul résultat, ST0 = 80h, puis le uPD765 reprend les commandes
        Assert.Equal(New Byte() {&H80}, Commande(&H0).ToArray())
        Assert.Equal(&H80, H.uPD765.Lecture_Status())
        Assert.Equal(2, Commande(8).Count)
    End Sub

End Class
