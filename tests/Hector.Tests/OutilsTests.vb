Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports H = Hector

' Les utilitaires (menus Utilitaires et Fichier), chacun par le code de son formulaire sur de
' petites entrées faites ici.
Public Class OutilsTests
    Implements IDisposable

    Private ReadOnly Dos As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Dos, True)
    End Sub

    Private Shared Function Membre(o As Object, nom As String) As FieldInfo
        Return o.GetType().GetField(nom, BindingFlags.Instance Or BindingFlags.NonPublic)
    End Function
    Private Shared Sub Fixe(o As Object, nom As String, v As Object)
        Membre(o, nom).SetValue(o, v)
    End Sub
    ' Méthode privée ; sans argument, un gestionnaire (sender, e)
    Private Shared Sub Appel(o As Object, nom As String, ParamArray a() As Object)
        Dim m = o.GetType().GetMethod(nom, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        m.Invoke(o, If(a.Length = 0 And m.GetParameters().Length = 2, New Object() {o, EventArgs.Empty}, a))
    End Sub
    ' Répond r à toute fenêtre modale ouverte pendant a (sous Mono, les boîtes de message sont des Form) ;
    ' si n est donné, il est tapé dans la boîte d'ouverture de fichier, qui est validée
    Private Shared Sub Rep(r As DialogResult, a As Action, Optional n As String = Nothing)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       Dim z = f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If n Is Nothing Or z Is Nothing Then f.DialogResult = r Else z.Text = n : f.AcceptButton.PerformClick()
                                   Next
                               End Sub
            t.Start()
            a()
        End Using
    End Sub
    Private Function Nom(n As String) As String
        Return IO.Path.Combine(Dos, n)
    End Function
    Private Shared Function Txt(b As Byte(), i As Integer, n As Integer) As String
        Return System.Text.Encoding.ASCII.GetString(b, i, n)
    End Function

    <Fact>
    Public Sub Transfert_K7_en_WAV_entete_et_longueur()
        IO.File.WriteAllBytes(Nom("t.k7"), {2, &HA5, 0})   ' un bloc : longueur 2 puis 2 octets
        Dim f As New H.Transfert
        Appel(f, "Form1_Load")
        Fixe(f, "sFile", Nom("t.k7")) : Fixe(f, "dFile", Nom("t.wav"))
        Appel(f, "btnSinusMono8_Click")
        Dim w = IO.File.ReadAllBytes(Nom("t.wav"))
        Dim Mot = Function(i As Integer) BitConverter.ToInt32(w, i)
        ' En-tête WAV de 44 octets : PCM mono 44100 Hz 16 bits, tailles du fichier et des données
        Assert.Equal("RIFF WAVEfmt data", Txt(w, 0, 4) & " " & Txt(w, 8, 8) & Txt(w, 36, 4))
        Assert.Equal(w.Length - 8, Mot(4))
        Assert.Equal({16, &H10001, 44100, 88200, &H100002}, {Mot(16), Mot(20), Mot(24), Mot(28), Mot(32)})
        Assert.Equal(w.Length - 44, Mot(40))
        ' Périodes de 66 (synchro), 40 (un) et 18 (zéro) échantillons : amorce 768, 3 octets, 81, 11 zéros
        Assert.Equal((768 * 66 + 166 + 232 + 144 + 81 * 66 + 11 * 18) * 2, Mot(40))
        Assert.Equal({32000, -32000}, {BitConverter.ToInt16(w, 44), BitConverter.ToInt16(w, 124)})
        ' Blocs fixes de 822 octets nuls et amorce de 3000 cycles (plus que la marge de 1010) après chacun
        IO.File.WriteAllBytes(Nom("t.k7"), New Byte(4 * 822 - 1) {})
        f.RadioForth.Checked = True : f.TextBoxAmorce.Text = "3000"
        Appel(f, "btnSinusMono8_Click")
        w = IO.File.ReadAllBytes(Nom("t.wav"))
        Assert.Equal((3000 * 66 + 4 * (822 * 8 * 18 + 3000 * 66) + 11 * 18) * 2, Mot(40))
    End Sub

    <Fact>
    Public Sub Texte_en_ecrans_Forth_de_822_octets()
        IO.File.WriteAllLines(Nom("f.txt"), Enumerable.Range(1, 25).Select(Function(i) ": M" & i & " " & i & " ;"))
        Dim f As New H.Trans_Txt_For
        Rep(DialogResult.No, Sub() f.Traduit(Nom("f.txt")))
        Dim b = IO.File.ReadAllBytes(Nom("f.FOR")), s = Txt(b, 0, b.Length)
        ' Un écran : titre de 24 caractères puis 21 lignes de 38 ; 19 lignes et " -->" au premier
        Assert.Equal(2 * 822, s.Length)
        Assert.Equal("Ecran No 1", s.Substring(0, 10))
        Assert.Equal(": M1 1 ;".PadRight(38), s.Substring(24, 38))
        Assert.EndsWith(" -->", s.Substring(0, 822))
        Assert.Equal("Ecran No 2".PadRight(24) & ": M20 20 ;", s.Substring(822, 34))
        ' Ligne double en 19 puis écran fermé en 21 ; ligne de 37 préfixée "] " dans la définition,
        ' son ";" final la ferme ; fin du fichier en 21 : trois écrans pleins
        Dim l = Enumerable.Repeat("1", 17).Concat({New String("2"c, 40)})
        IO.File.WriteAllLines(Nom("g.txt"), {": A"}.Concat(l).Concat({New String("3"c, 36) & ";"}).Concat(Enumerable.Repeat(New String("4"c, 40), 9)).Concat({"5"}).Concat(l))
        Rep(DialogResult.No, Sub() f.Traduit(Nom("g.txt")))
        b = IO.File.ReadAllBytes(Nom("g.FOR")) : s = Txt(b, 0, b.Length)
        Assert.Equal(3 * 822, s.Length)
        Assert.Equal("Ecran No 2".PadRight(24) & "] " & New String("3"c, 36) & ";", s.Substring(822, 63))
        Assert.Equal("Ecran No 3".PadRight(24) & "5 ", s.Substring(1644, 26))
    End Sub

    <Fact>
    Public Sub Binaire_en_K7_avec_aide()
        Dim prg = Enumerable.Range(0, 300).Select(Function(i) CByte(i And 255)).ToArray()
        IO.File.WriteAllBytes(Nom("p.bin"), prg)
        Dim h As New H.Bin2K7_Helper
        h.ComboBoxC0.SelectedIndex = 1 : h.ComboBoxC2.SelectedIndex = 4
        Appel(h, "Button_C0C2_Click")    ' couleurs 0 et 2 : 1 + 4 * 8 = 21h en 1000h
        Dim f As New H.Bin2K7
        Appel(f, "Bin2K7_Load")
        f.ComboBoxTypeBloc.SelectedIndex = 1
        f.TextBox_Adr_Charg.Text = h.Adr_Ch : f.TextBox_Octet.Text = h.Oct : f.TextBox_Long.Text = h.Nb
        Appel(f, "ButtonAjout_Click")
        f.ComboBoxTypeBloc.SelectedIndex = 0
        f.TextBox_Adr_Charg.Text = "5000" : f.TextBox_Binary.Text = Nom("p.bin")
        Appel(f, "ButtonAjout_Click")
        ' Fichiers trop gros (plus de 49151 octets, puis plus de 65535) : avertis, aucun bloc ajouté
        For Each n In {50000, 70000}
            IO.File.WriteAllBytes(Nom("g.bin"), New Byte(n - 1) {}) : f.TextBox_Binary.Text = Nom("g.bin")
            Rep(DialogResult.OK, Sub() Appel(f, "ButtonAjout_Click"))
        Next
        f.ComboBoxTypeBloc.SelectedIndex = 2
        f.TextBox_Adr_Lanc.Text = "5000" : f.TextBox_Adr_Pile.Text = "7000"
        Appel(f, "ButtonAjout_Click")
        ' Blocs K7 : longueur (0 = 256) puis octets ; en-tête de 5 octets adresse, longueur, type
        Dim k As New List(Of Byte) From {5, 0, &H10, 1, 0, &HFE, 1, &H21, 5, 0, &H50, 44, 1, &HFF, 0}
        k.AddRange(prg.Take(256)) : k.Add(44) : k.AddRange(prg.Skip(256))
        k.AddRange({5, 0, &H50, 0, &H70, &HFD})
        Assert.Equal(k.Count, Membre(f, "PointeurK7").GetValue(f))
        Assert.Equal(k.ToArray(), CType(Membre(f, "K7").GetValue(f), Byte()).Take(k.Count))
    End Sub

    <Fact>
    Public Sub Disquette_HMD_creee_puis_K7_mise_en_place()
        Dim f As New H.hmd_Main
        Fixe(f, "Entire_File", New Byte(40 * 9216 - 1) {})   ' image plus courte ouverte avant (40 pistes)
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonNewHMD_Click"))   ' nouvelle disquette, noms FACE0/FACE1
        Assert.Contains("Nom disque: FACE0", f.RichTextBox2.Text)
        Dim k7 As Byte() = {5, 0, &H50, 3, 0, &HFF, 3, 1, 2, 3, 5, 0, &H50, 0, &H70, &HFD}
        Fixe(f, "K7", k7) : Fixe(f, "longueurFichierK7", CLng(k7.Length)) : Fixe(f, "Nom_Fic", "PROG    BIN")
        Appel(f, "Met_Nom") : Appel(f, "Lit_K7") : Appel(f, "Ecrit_Disc") : Appel(f, "Affiche_data")
        Assert.Contains("PROG.....BIN ->  512 octets", f.RichTextBox2.Text)
        ' Fichier 53 au 1er secteur libre (4) : enregistrements FCh, FAh puis données
        Dim d = CType(Membre(f, "Entire_File").GetValue(f), Byte())
        Assert.Equal(645120, d.Length)
        Assert.Equal(53, d(512 + 403))
        Assert.Equal(New Byte() {&HFC, 0, &H50, 3, 0, 0, 0, &HFA, 0, &H70, 0, &H50, 1, 1, 2, 3}, d.Skip(3 * 512).Take(16))
    End Sub

    <Fact>
    Public Sub Sprite_dessine_et_genere_ASM_Forth()
        Dim f As New H.SpriteEditor
        Appel(f, "Form1_Load")
        f.ComboTaille.SelectedIndex = 0   ' 8x8
        Appel(f, "ButtonGo_Click")
        Dim c = CType(Membre(f, "Carre").GetValue(f), PictureBox(,))
        f.RadioButton1.Checked = True : Appel(f, "PictureBox_MouseEnter", c(1, 1), EventArgs.Empty)
        f.RadioButton3.Checked = True : Appel(f, "PictureBox_MouseEnter", c(8, 2), EventArgs.Empty)
        Assert.Equal(Color.Red.ToArgb(), c(1, 1).BackColor.ToArgb())
        f.RadioAsm.Checked = True : Appel(f, "ButtonGenere_Click_1")
        Assert.StartsWith(vbTab & "db 1, 0" & vbCrLf & vbTab & "db 0, 192" & vbCrLf, f.Result.Text)
        f.RadioForth.Checked = True : Appel(f, "ButtonGenere_Click_1")
        Assert.StartsWith("DECIMAL" & vbCrLf & "0 1 " & vbCrLf & "192 0 " & vbCrLf, f.Result.Text)
        Assert.Contains("2 8 IMAGE  TEST", f.Result.Text)
        ' BMP 32x32 en 4 bits aux entrées 5 et 15 de sa palette (ligne du haut en fin de fichier)
        Dim bmp(14 + 511) As Byte : bmp(10) = 14 : bmp(14 + 31 * 16) = &H50 : bmp(15 + 31 * 16) = &HF
        IO.File.WriteAllBytes(Nom("p.bmp"), bmp)
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonLoadBMP_Click"), Nom("p.bmp"))
        f.RadioAsm.Checked = True : Appel(f, "ButtonGenere_Click_1")
        Assert.StartsWith(vbTab & "db 193, 0" & vbCrLf & vbTab & "db 0, 0" & vbCrLf, f.Result.Text)
        ' Un fichier trop court pris par « Tous les fichiers » est refusé, le dessin reste
        IO.File.WriteAllBytes(Nom("c.spr"), New Byte(99) {})
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonLoad_Click"), Nom("c.spr"))
        Assert.Equal(1, CType(Membre(f, "Couleur").GetValue(f), Integer(,))(1, 1))
    End Sub

    <Fact>
    Public Sub Imprimante_port_FF_bit0_a_zero()
        H.Hector.Pt_Imp = 0
        For Each ch In "OK"
            H.Hector.outb(&HF0, AscW(ch)) : H.Hector.outb(&HFF, 0) : H.Hector.outb(&HFF, 1)
        Next
        Dim f As New H.Imprimante
        Appel(f, "Imprimante_Load")
        Assert.Equal("OK", f.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub Convertisseur_son_film_et_effacement()
        ' Son : WAV 8 bits (les échantillons après 60 octets), 2000 hauts puis 2000 bas
        IO.File.WriteAllBytes(Nom("s.wav"), Enumerable.Repeat(CByte(255), 2060).Concat(Enumerable.Repeat(CByte(0), 2000)).ToArray())
        Dim f As New H.Convertisseur
        Fixe(f, "Name_Wav", Nom("s.wav")) : Fixe(f, "Name_HecSon", Nom("s.snd"))
        Fixe(f, "Flag_Wav", True) : Fixe(f, "Flag_Hec", True)
        f.NumericSource.Value = 16000 : f.Freq_Out.Value = 16000
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonTrait_Click"))
        ' 128 pour un bit haut, 0 pour un bas, dès le premier échantillon
        Dim s = IO.File.ReadAllBytes(Nom("s.snd"))
        Assert.Equal(0, (s.Length - 60) Mod 1024)
        Assert.All(s.Skip(60).Take(2000), Sub(b) Assert.Equal(128, b))
        Assert.All(s.Skip(60 + 2000).Take(2000), Sub(b) Assert.Equal(0, b))
        ' Encodeur Damp : le même signal
        f.RadioDamp.Checked = True
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonTrait_Click"))
        Assert.All(IO.File.ReadAllBytes(Nom("s.snd")).Skip(60).Take(2000), Sub(b) Assert.Equal(128, b))
        ' Sortie à 200 Hz : 80 octets lus par échantillon, 50 échantillons pour les 4000 du WAV
        f.RadioBase.Checked = True : f.Freq_Out.Value = 200
        Rep(DialogResult.OK, Sub() Appel(f, "ButtonTrait_Click"))
        s = IO.File.ReadAllBytes(Nom("s.snd"))
        Assert.Equal(60 + 1024, s.Length)
        Assert.Equal(Enumerable.Repeat(CByte(128), 25).Concat(Enumerable.Repeat(CByte(0), 25)), s.Skip(60).Take(50))
        ' Sans fichier à écrire choisi (le chargement du formulaire lève pourtant le drapeau) : refusé
        Dim n As New H.Convertisseur
        Fixe(n, "Name_Wav", Nom("s.wav")) : Fixe(n, "Flag_Wav", True) : Appel(n, "Lect_Param")
        Rep(DialogResult.OK, Sub() Appel(n, "ButtonTrait_Click"))
        ' Film : 2 images 204x153 en noir et blanc, la 2e n'a que ses 4 premiers points blancs
        Dim im = IO.Directory.CreateDirectory(Nom("bmp")).FullName
        For i = 1 To 2
            Using b As New Bitmap(204, 153, Imaging.PixelFormat.Format24bppRgb)
                Using g = Graphics.FromImage(b)
                    g.Clear(Color.Black) : g.FillRectangle(If(i = 2, Brushes.White, Brushes.Black), 0, 0, 4, 1)
                End Using
                b.Save(IO.Path.Combine(im, "img0000" & i & ".bmp"), Imaging.ImageFormat.Bmp)
            End Using
        Next
        Appel(f, "Calcul_Resolution")
        Fixe(f, "CheminListBMP", im) : Fixe(f, "CheminDest", Dos) : Fixe(f, "Gamma", 128)
        f.CheckNb.Checked = True : f.CheckSon.Checked = True : f.NumericRemp.Value = 0
        Appel(f, "Button1_Click")
        ' Enregistrements de 4 octets : 0, adresse, points ou écart et 3 blocs ; fin 0 1 1 0
        Dim v = IO.File.ReadAllBytes(Nom("film.vid"))
        Assert.Equal(New Byte() {0, &HC0, 0, 0, 1, 0, 0, 0}, v.Take(8))
        Assert.Equal(New Byte() {0, &HC0, 0, &HAA, 0, 1, 1, 0}, v.Skip(v.Length - 8))
        ' Effacer vide le dossier des images
        Rep(DialogResult.OK, Sub() Appel(f, "BClear_Click"))
        Assert.Empty(IO.Directory.GetFiles(im))
    End Sub
End Class
