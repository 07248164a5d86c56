Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports H = Hector

' Le debugger et les menus Mémoire (MainForm.Debugger.vb) appelés comme par un clic. Les fenêtres modales
' qui s'ouvrent (fichiers, Adr_Lancement, Plage_Adr, Modif_Reg, Modif_Mem, messages) sont remplies
' puis validées par leur bouton par défaut, comme le ferait l'utilisateur.
Public Class DebuggerTests
    Implements IDisposable

    ''' <summary>
    ''' Reaches the private event handlers and fields of MainForm as well as its public ones.
    ''' </summary>
    Private Shared ReadOnly Tous As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly F As H.MainForm
    ''' <summary>
    ''' A GUID makes the folder unique to this test instance; Dispose deletes it with everything in
    ''' it.
    ''' </summary>
    Private ReadOnly Dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), "dbg_" & Guid.NewGuid().ToString("N"))

    ' Remplit la page vidéo de AAh puis boucle sur FIN (pasmo : BOUCLE 500Ah, DEBUT 5000h, FIN 5012h)
    Private Const Source As String = "        ORG 5000H" & vbLf & "DEBUT:  DI" & vbLf & "        LD SP,5F00H" & vbLf &
        "        LD (0800H),A" & vbLf & "        LD HL,0C000H" & vbLf & "BOUCLE: LD (HL),0AAH" & vbLf & "        INC HL" & vbLf &
        "        LD A,H" & vbLf & "        CP 0F9H" & vbLf & "        JR NZ,BOUCLE" & vbLf & "FIN:    JR FIN" & vbLf

    Public Sub New()
        Dim mp As Object = GetType(H.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        F = mp.GetType().GetProperty("MainForm").GetValue(mp)
        ' Resets the machine state held on the reused form, so each test starts as if the window
        ' had just opened.
        GetType(H.MainForm).GetMethod("Hard_Reset", Tous).Invoke(F, Nothing) ' comme au chargement de la fenêtre
        IO.Directory.CreateDirectory(Dossier)
        ' Written at once so that Compile can assemble it.
        IO.File.WriteAllText(Fichier("essai.asm"), Source)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Dossier, True)
    End Sub

    Private Function Fichier(nom As String) As String
        Return IO.Path.Combine(Dossier, nom)
    End Function

    ' Clique le menu (ou bouton) nom ; chaque fenêtre modale est remplie par Remplir puis validée
    Private Sub Clic(nom As String, Optional Remplir As Action(Of Form) = Nothing)
        ' The WinForms timer ticks on the UI thread. While the handler shows a modal dialog, that
        ' dialog's message loop keeps the ticks coming, so each tick can fill any open modal form
        ' that has an AcceptButton and post a click on that button.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Not d.Modal OrElse d.AcceptButton Is Nothing Then Continue For
                                   If Remplir IsNot Nothing Then Remplir(d)
                                   ' BeginInvoke delays the click until the tick returns, so the
                                   ' dialog closes from its own message loop.
                                   d.BeginInvoke(New MethodInvoker(AddressOf d.AcceptButton.PerformClick))
                               Next
                           End Sub
        t.Start()
        ' The handler gets Nothing as sender and empty arguments, as on a click whose source it
        ' ignores.
        GetType(H.MainForm).GetMethod(nom, Tous).Invoke(F, {Nothing, EventArgs.Empty})
        t.Stop()
    End Sub

    ' Le nom dans un dialogue de fichier (sa seule liste modifiable)
    Private Shared Sub Chemin(d As Form, nom As String)
        ' Only the dialog's top-level controls are scanned. Remplir runs on every modal the click
        ' opens, so a dialog with no such box is left unchanged.
        For Each c As Control In d.Controls
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = nom
        Next
    End Sub

    Private Function Cherche(texte As String) As Integer
        ' The Object that Invoke returns becomes an Integer through late binding.
        Return GetType(H.MainForm).GetMethod("Cherche_Symbole", Tous).Invoke(F, {texte})
    End Function

    ' Compilation Z80 (PASMO) de essai.asm : essai.bin et essai.sym, symboles chargés
    Private Sub Compile()
        ' The file dialog receives the full path of essai.asm in the temporary folder.
        Clic("CompilationZ80ToolStripMenuItem_Click", Sub(d) Chemin(d, Fichier("essai.asm")))
    End Sub

    <Theory>
    <InlineData("1A", &H1A)>
    <InlineData("c000", &HC000)>
    <InlineData("12345", &H2345)>
    <InlineData("", 0)>
    <InlineData("4G", &H40)>
    Public Sub Conv_Strg_To_Int_quatre_derniers_chiffres_hexa(texte As String, attendu As Integer)
        Assert.Equal(attendu, F.Conv_Strg_To_Int(texte))
    End Sub

    <Fact>
    Public Sub ParseLine_lignes_de_PASMO()
        ' The out values start as "?" and -1, so the test shows that ParseLine writes both,
        ' including "" and 0 when a line has no symbol.
        Dim l As String = "?", v As Integer = -1
        F.ParseLine("BOUCLE" & vbTab & vbTab & "EQU 0500AH", l, v)
        Assert.Equal("BOUCLE", l) : Assert.Equal(&H500A, v)
        ' "12" is read as hex, which gives 12h.
        F.ParseLine("FIN EQU 12", l, v)
        Assert.Equal("FIN", l) : Assert.Equal(&H12, v)
        F.ParseLine("; sans symbole", l, v)
        Assert.Equal("", l) : Assert.Equal(0, v)
        F.ParseLine("EQU 5", l, v)
        Assert.Equal("", l) : Assert.Equal(0, v)
    End Sub

    <Fact>
    Public Sub PASMO_symboles_et_Cherche_Symbole()
        Compile()
        ' FIN sits at 5012h and JR FIN takes 2 bytes, so the code ends at 5014h: 14h, which is 20
        ' bytes.
        Assert.Equal(20, IO.File.ReadAllBytes(Fichier("essai.bin")).Length)
        Assert.Equal(&H5012, F.AdresSymbol("FIN"))
        Assert.Equal("BOUCLE", F.Symb(&H500A))
        ' Symb matches exact addresses only. 500Bh lies inside the instruction at BOUCLE, so it
        ' gives "".
        Assert.Equal("", F.Symb(&H500B))
        ' Hexa (avec ou sans 0x) d'abord, sinon symbole, 0 s'il est inconnu
        Assert.Equal(&H5012, Cherche("FIN"))
        Assert.Equal(&H5000, Cherche("DEBUT"))
        Assert.Equal(&HC000, Cherche("c000"))
        Assert.Equal(&H1F, Cherche("0x1F"))
        ' "ABBA" is valid hex, so it is read as the number ABBAh.
        Assert.Equal(&HABBA, Cherche("ABBA"))
        Assert.Equal(0, Cherche("RIEN"))
    End Sub

    <Fact>
    Public Sub Chargement_binaire_puis_arret_sur_symbole()
        Compile()
        ' The machine is reset, the symbols are loaded from essai.sym, and then the binary is
        ' loaded.
        Clic("ToolStripMenuResetHec_Click")
        Clic("Bp_Chrg_Symbl_Click", Sub(d) Chemin(d, Fichier("essai.sym")))
        Clic("ChargementBinaireToolStripMenuItem_Click",
             Sub(d)
                 Chemin(d, Fichier("essai.bin"))
                 ' Remplir also runs on the file dialog. The launch fields are set only when d is
                 ' the Adr_Lancement form: load address and PC 5000, and a breakpoint typed as the
                 ' symbol FIN.
                 Dim a = TryCast(d, H.Adr_Lancement)
                 If a Is Nothing Then Return
                 a.TextAdr_Chgmt.Text = "5000" : a.TextAdr_PC.Text = "5000" : a.TextAdr_B.Text = "FIN"
             End Sub)
        Dim bin = IO.File.ReadAllBytes(Fichier("essai.bin"))
        For i = 0 To bin.Length - 1
            Assert.Equal(bin(i), H.Hector.mem_P0(&H5000 + i))
        Next
        Assert.Equal(&H5000, F.Proc.regPC)
        ' The breakpoint typed as "FIN" was resolved through the loaded symbols to 5012h.
        Assert.Equal(&H5012, F.Adr_Break_Hector)

        ' La boucle de Run_Hector tourne jusqu'au point d'arrêt (5 s au plus)
        Dim Garde As New Timer With {.Interval = 5000}
        ' If the breakpoint is never reached, Quitting ends Run_Hector after 5 s. Debuggage then
        ' stays False and the assertion below fails.
        AddHandler Garde.Tick, Sub() F.Quitting = True
        Garde.Start()
        F.Debuggage = False : F.ModeTrace = False
        F.PanelLancement.Visible = False ' machine déjà lancée : pas de LoadROM
        F.Run_Hector()
        Garde.Stop()
        ' Debuggage set to True shows that the stop came from the breakpoint and not from the
        ' timer.
        Assert.True(F.Debuggage)
        Assert.Equal(&H5012, F.Proc.regPC)
        Assert.Equal(&HAA, H.Hector.mem_H(&HC000))
        ' The loop stops when H reaches F9h, so C000h through F8FFh are all filled with AAh.
        Assert.Equal(&HAA, H.Hector.mem_H(&HF8FF))
        F.Debuggage = False
        ' 30000h is outside the 0–FFFFh address range, which clears the FIN breakpoint for later
        ' tests.
        F.Adr_Break_Hector = &H30000
    End Sub

    <Fact>
    Public Sub Pas_a_pas_registre_et_octet_modifies()
        ' LD HL,1234H / LD A,55H / NOP
        Dim prog As Byte() = {&H21, &H34, &H12, &H3E, &H55, &H0}
        For i = 0 To prog.Length - 1
            ' LD HL takes bytes 6000h–6002h, LD A 6003h–6004h, and NOP 6005h, so one step moves PC
            ' from 6000h to 6003h.
            H.Hector.MemW(&H6000 + i, prog(i))
        Next
        F.Proc.regPC = &H6000
        Clic("ButtonStep_Click")
        Assert.Equal(&H6003, F.Proc.regPC)
        Assert.Equal(&H1234, F.Proc.regHL)
        Assert.Equal("6003", F.TextPC.Text)
        ' PC remis à 6000 et l'opérande de LD A changée par leurs fenêtres
        Clic("TextPC_Click", Sub(d) CType(d, H.Modif_Reg).TextValReg.Text = "6000")
        Assert.Equal(&H6000, F.Proc.regPC)
        Clic("ButtonModifMem_Click", Sub(d)
                                         ' 6004h holds the operand of LD A, so the value 55h is
                                         ' replaced by 77h.
                                         CType(d, H.Modif_Mem).TextBoxAdress.Text = "6004"
                                         CType(d, H.Modif_Mem).TextBoxValueH.Text = "77"
                                     End Sub)
        Assert.Equal(&H77, H.Hector.mem_P0(&H6004))
        ' The first step runs LD HL again, and the second runs the patched LD A,77h.
        Clic("ButtonStep_Click") : Clic("ButtonStep_Click")
        Assert.Equal(&H77, F.Proc.regA)
    End Sub

    <Fact>
    Public Sub Autre_adresse_de_desassemblage_garde_le_PC()
        ' NOPs from 6030h to 6050h make any disassembly in that range decode as NOP.
        For i = &H6030 To &H6050
            H.Hector.MemW(i, 0) ' NOP
        Next
        F.Proc.regPC = &H6040
        Clic("ButtonDessass_Click", Sub(d)
                                        For Each c As Control In d.Controls
                                            If TypeOf c Is TextBox Then c.Text = "6044"
                                        Next
                                    End Sub)
        ' A multiline match: some line starts with "6044 ", then 8 characters, then ">NOP".
        Assert.Matches("(?m)^6044 .{8}>NOP", F.Desass.Text)
        ' The disassembly moved to 6044h while PC stayed at 6040h, and the next step runs the NOP
        ' at 6040h.
        Assert.Equal(&H6040, F.Proc.regPC)
        Clic("ButtonStep_Click")
        Assert.Equal(&H6041, F.Proc.regPC)
    End Sub

    ' Dump depuis FFFB : une seule ligne, arrêtée à FFFF
    <Fact>
    Public Sub Dump_en_haut_de_la_memoire()
        For a = &HFFFB To &HFFFF
            ' a - FFFBh runs from 0 to 4, so the bytes are 41h–45h, shown as ABCDE.
            H.Hector.mem_P0(a) = &H41 + a - &HFFFB
        Next
        Clic("ButtonDump_Click", Sub(d)
                                     For Each c As Control In d.Controls
                                         If TypeOf c Is TextBox Then c.Text = "FFFB"
                                     Next
                                 End Sub)
        ' Five bytes, then the line ends: the dump does not wrap around to 0000h.
        Assert.Equal("FFFB- 41 42 43 44 45 <-> ABCDE" & vbCrLf, GetType(H.MainForm).GetField("Strg_Dump", Tous).GetValue(F))
    End Sub

    <Fact>
    Public Sub Dump_machine_sauve_puis_restitue()
        ' One marker byte in mem_P0 and one in mem_H show whether the restore works.
        H.Hector.mem_P0(&H5000) = &H12 : H.Hector.mem_H(&HC000) = &H34
        Clic("ToolStripMenuSauveDump_Click", Sub(d) Chemin(d, Fichier("m1.DMP")))
        Dim m1 = IO.File.ReadAllBytes(Fichier("m1.DMP"))
        ' The file holds mem_P0, mem_H, mem_P1 and mem_P2 end to end, in that order.
        Assert.Equal(H.Hector.mem_P0.Concat(H.Hector.mem_H).Concat(H.Hector.mem_P1).Concat(H.Hector.mem_P2).ToArray(), m1)
        H.Hector.mem_P0(&H5000) = 0 : H.Hector.mem_H(&HC000) = 0
        Clic("RestitutionDumpMémoireToolStripMenuItem_Click", Sub(d) Chemin(d, Fichier("m1.DMP")))
        Assert.Equal(&H12, H.Hector.mem_P0(&H5000))
        Assert.Equal(&H34, H.Hector.mem_H(&HC000))
        Clic("ToolStripMenuSauveDump_Click", Sub(d) Chemin(d, Fichier("m2.DMP")))
        ' A second save that is byte-for-byte equal to the first shows that the restore rebuilt
        ' all four arrays.
        Assert.Equal(m1, IO.File.ReadAllBytes(Fichier("m2.DMP")))
    End Sub

    <Fact>
    Public Sub Sauvegarde_zone_memoire()
        For i = 0 To 15
            ' i * 17 goes from 0 to 255 (15 × 17), so every value fits in a byte.
            H.Hector.mem_P0(&H7000 + i) = CByte(i * 17)
        Next
        Clic("SauvegardeZoneMémoireToolStripMenuItem_Click",
             Sub(d)
                 Chemin(d, Fichier("zone.BIN"))
                 Dim p = TryCast(d, H.Plage_Adr)
                 ' The end address 700Fh is included, which gives the 16 bytes compared below.
                 If p IsNot Nothing Then p.TextAdr_Debut.Text = "7000" : p.TextAdr_Fin.Text = "700F"
             End Sub)
        Assert.Equal(H.Hector.mem_P0.Skip(&H7000).Take(16).ToArray(), IO.File.ReadAllBytes(Fichier("zone.BIN")))
    End Sub

    <Fact>
    Public Sub Copies_d_ecran_BMP_et_JPG()
        Dim Avant = IO.Directory.GetCurrentDirectory()
        ' The copies are written to the current directory, so it is switched to the temporary
        ' folder and put back in Finally, even if a save throws.
        IO.Directory.SetCurrentDirectory(Dossier)
        Try
            H.Hector.ScreenPaint()
            F.Save_Copie_Ecran("BMP")
            F.Save_Copie_Ecran("JPG")
        Finally
            IO.Directory.SetCurrentDirectory(Avant)
        End Try
        For Each ext In {"*.bmp", "*.jpg"}
            ' Exactly one file of each type must be created, with the size of Hector.Screen.
            Dim nom = Assert.Single(IO.Directory.GetFiles(Dossier, ext))
            Using img = Drawing.Image.FromFile(nom)
                Assert.Equal(H.Hector.Screen.Size, img.Size)
            End Using
        Next
    End Sub
End Class
