Imports Xunit
Imports System.Reflection
Imports System.Windows.Forms
Imports H = Hector

' Le clavier émulé : Clavier2 (MainForm.Clavier.vb) refait à chaque trame les rangées 3800h-3807h
' (actives à 0) depuis les touches du PC (table keyboard.ini livrée) et la saisie automatique
' (Lance_Saisie, derrière les menus "Saisie Automatique depuis fichier" et "Coller Texte").
Public Class ClavierTests

    ''' <summary>
    ''' Covers private members as well as public ones, because Clavier2, Lance_Saisie and the typing
    ''' fields are only reached by reflection.
    ''' </summary>
    Private Shared ReadOnly Tous As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly F As H.MainForm
    Private ReadOnly Table As String

    Public Sub New()
        ' My.MyProject is not public, so its static Forms property is read by reflection; its
        ' MainForm property gives the project's default form instance, which is reused from one
        ' test to the next.
        Dim p As Object = GetType(H.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        F = p.GetType().GetProperty("MainForm").GetValue(p)
        ' La table livrée, lue comme Lect_Param
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Climbs from the test binaries' folder towards the root until one of the parent folders
        ' holds src/keyboard.ini, so the tests read the shipped table and not a copy.
        While Not IO.File.Exists(IO.Path.Combine(d.FullName, "src", "keyboard.ini"))
            d = d.Parent
        End While
        Table = IO.Path.Combine(d.FullName, "src", "keyboard.ini")
        Dim fnum As Integer = FreeFile()
        FileOpen(fnum, Table, OpenMode.Binary, OpenAccess.Read)
        ' In binary mode, FileGet fills the whole F.Key array straight from the file's bytes, so
        ' the assertions below check the shipped file itself.
        FileGet(fnum, F.Key)
        FileClose(fnum)
        ' Set in every constructor so the frame counts expected by Saisie_avance_puis_finit hold,
        ' whatever an earlier test left in the field.
        Champ("Speed_Text") = 2
    End Sub

    ''' <summary>
    ''' Reads or writes a MainForm field by name on F. A misspelt name makes GetField return
    ''' Nothing, and the call then throws.
    ''' </summary>
    Private Property Champ(nom As String) As Object
        Get
            Return GetType(H.MainForm).GetField(nom, Tous).GetValue(F)
        End Get
        Set(v As Object)
            GetType(H.MainForm).GetField(nom, Tous).SetValue(F, v)
        End Set
    End Property

    Private Sub Appel(nom As String, ParamArray args() As Object)
        GetType(H.MainForm).GetMethod(nom, Tous).Invoke(F, args)
    End Sub

    ' Une trame : les 8 rangées, octets bas
    Private Function Trame() As Integer()
        ' One call to Clavier2 rebuilds the rows. Only the low byte of each of the first 8 entries
        ' is kept: with only bit 1 pressed, a row reads FDh.
        Appel("Clavier2")
        Return Array.ConvertAll(H.Hector.keyboard.Take(8).ToArray(), Function(v) v And &HFF)
    End Function

    Private Sub Finir()
        ' Runs frames until the typing in progress is over, so no key stays pressed on the reused
        ' form when the next test starts.
        While CBool(Champ("Saisie_EC"))
            Trame()
        End While
    End Sub

    <Fact>
    Public Sub Table_livree_touches_du_PC_aux_etiquettes()
        ' The file size must be exactly 91 × 36 bytes for the record read to line up.
        Assert.Equal(91 * 36, New IO.FileInfo(Table).Length)
        Assert.Equal(CInt(Keys.A), F.Key(1, 3).Code_PC)
        Assert.Equal(CInt(Keys.Z), F.Key(2, 4).Code_PC)
        Assert.Equal(CInt(Keys.D0), F.Key(10, 1).Code_PC)
        Assert.Equal(CInt(Keys.OemSemicolon), F.Key(10, 3).Code_PC)
        Assert.Equal(CInt(Keys.Return), F.Key(12, 2).Code_PC)
        Assert.Equal(CInt(Keys.Space), F.Key(3, 5).Code_PC)
        Assert.Equal(CInt(Keys.Left), F.Key(1, 6).Code_PC)
        Assert.Equal(CInt(Keys.LControlKey), F.Key(5, 6).Code_PC)
        Assert.Equal(CInt(Keys.PrintScreen), F.Key(8, 6).Code_PC)
        Assert.Equal(CInt(Keys.Pause), F.Key(9, 6).Code_PC)
        Assert.Equal(CInt(Keys.Escape), F.Key(12, 6).Code_PC)
    End Sub

    ' Caractère tapé -> (rangée, bit) à 0, plus Shift (rangée 0 bit 7) ou Ctrl (rangée 0 bit 6)
    <Theory>
    <InlineData("a", 3, 1, False, False)>
    <InlineData("A", 3, 1, True, False)>
    <InlineData("z", 6, 0, False, False)>
    <InlineData("1", 1, 1, False, False)>
    <InlineData(">", 1, 1, True, False)>
    <InlineData("à", 1, 1, False, True)>
    <InlineData("é", 2, 7, False, True)>
    <InlineData("[", 2, 2, False, True)>
    <InlineData("#", 1, 6, True, False)>
    <InlineData(";", 3, 7, False, False)>
    <InlineData(" ", 0, 1, False, False)>
    <InlineData(vbLf, 0, 2, False, False)>
    Public Sub Caractere_tape_rangee_et_bit(c As String, rangee As Integer, bit As Integer, shift As Boolean, ctrl As Boolean)
        ' All rows start at FFh, meaning nothing pressed. For "A", row 3 becomes FFh And Not 2 =
        ' FDh, and Shift makes row 0 FFh And 7Fh = 7Fh.
        Dim attendu() As Integer = {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        attendu(rangee) = attendu(rangee) And Not (1 << bit)
        If shift Then attendu(0) = attendu(0) And &H7F
        If ctrl Then attendu(0) = attendu(0) And &HBF
        Appel("Lance_Saisie", c)
        ' Only the first frame after Lance_Saisie is compared, while the character is still held
        ' down.
        Assert.Equal(attendu, Trame())
        Finir()
    End Sub

    ' Speed_Text = 2 : chaque caractère est enfoncé 3 trames puis relâché 2 ; CR LF ne fait qu'un Return
    <Fact>
    Public Sub Saisie_avance_puis_finit()
        Appel("Lance_Saisie", "ab" & vbCrLf)
        ' "ab" plus CR LF counts as 3 because the pair is stored as one Return.
        Assert.Equal(3, CInt(Champ("Taille_Saisie")))
        Dim vu As String = ""
        For n = 1 To 15
            Dim r = Trame()
            ' Each frame becomes one letter: row 3 bit 1 is "a", row 3 bit 0 is "b", row 0 bit 2
            ' is Return, and anything else is ".".
            vu &= If((r(3) And 2) = 0, "a", If((r(3) And 1) = 0, "b", If((r(0) And 4) = 0, "R", ".")))
        Next
        ' 3 characters × (3 pressed + 2 released) gives the 15 frames of the loop.
        Assert.Equal("aaa..bbb..RRR..", vu)
        Assert.False(CBool(Champ("Saisie_EC")))
        Assert.Equal(0, CInt(Champ("Pointeur_Saisie")))
        ' Once the typing is over, one more frame shows every row released.
        Assert.Equal({&HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF}, Trame())
    End Sub

End Class
