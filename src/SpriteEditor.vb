''' <summary>
''' Implements a Windows Forms sprite editor in which a square grid of up to 32x32 cells is painted
''' with four color slots, each chosen from eight named colors. After a size is picked,
''' ButtonGo_Click builds one PictureBox per cell, and hovering a cell stores the active slot number
''' (0..3) in Couleur and paints the cell. Couleur is the only sprite data: the mirror, flip, shift
''' and transpose buttons rewrite it and then call Redraw, which repaints every cell from the
''' current combo box colors. Genere_Asm and Genere_Forth pack four 2-bit cells per byte into
''' assembler or Forth text, and sprites can be saved to and loaded from a raw binary file or read
''' from a 4-bit 32x32 BMP.
''' </summary>
Public Class SpriteEditor
    Private cellSize As Integer = 10 ' Dimension des cellules
    Private XMax As Integer = 16
    Private YMax As Integer = 16
    ''' <summary>
    ''' Cell controls, sized 0..32 on each axis, but only indexes 1..XMax and 1..YMax are filled by
    ''' ButtonGo_Click; the first index is the horizontal position and the second the vertical one.
    ''' </summary>
    Private Carre(32, 32) As PictureBox
    ''' <summary>
    ''' Slot number (0..3) of each cell, with the same indexing as Carre; the color is looked up
    ''' from the matching combo box only when painting, so changing a slot's color never changes
    ''' this data.
    ''' </summary>
    Private Couleur(32, 32) As Integer
    ''' <summary>
    ''' Stays False until ButtonGo_Click has created the cells; Redraw checks it because the combo
    ''' TextChanged events fire during form load, before any PictureBox exists.
    ''' </summary>
    Private Init_done As Boolean = False
    ''' <summary>
    ''' Combo box index chosen for each of the four slots, kept up to date by the
    ''' SelectedIndexChanged handlers.
    ''' </summary>
    Private Selected_Color(3) As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Ajouter quelques éléments dans la ComboBox
        Dim fullColorList As Color() = {Color.Black, Color.Red, Color.Green, Color.Yellow, Color.Blue, Color.Magenta, Color.Cyan, Color.White}

        ' Every combo box gets the same eight names, so one index means the same color in all four
        ' slots.
        For Each color As Color In fullColorList
            Color0.Items.Add(color.Name) ' Ajouter le nom de la couleur dans la ComboBox
            Color1.Items.Add(color.Name)
            Color2.Items.Add(color.Name)
            Color3.Items.Add(color.Name)
        Next
        ' Owner drawing sends each item through __Drawitem, which paints the item's name in its
        ' own color.
        Color0.DrawMode = DrawMode.OwnerDrawFixed
        Color1.DrawMode = DrawMode.OwnerDrawFixed
        Color2.DrawMode = DrawMode.OwnerDrawFixed
        Color3.DrawMode = DrawMode.OwnerDrawFixed

        ' The defaults are indexes 0, 1, 7 and 3, which give Black, Red, White and Yellow in the
        ' list above; setting them raises SelectedIndexChanged and TextChanged, and Redraw returns
        ' early at that point.
        Color0.SelectedIndex = 0
        Color1.SelectedIndex = 1
        Color2.SelectedIndex = 7
        Color3.SelectedIndex = 3

        Labelcolor0.Text = Color0.SelectedIndex
        Labelcolor1.Text = Color1.SelectedIndex
        Labelcolor2.Text = Color2.SelectedIndex
        Labelcolor3.Text = Color3.SelectedIndex
        Me.Invalidate()  ' Force la redrawing the form

        ToolTip1.SetToolTip(ButtonLoadBMP, "Charger un BMP de 32x32 4 couleurs, même si c'est pour utiliser que 16x16 ou en-deça !")
        ToolTip1.SetToolTip(ButtonSave, "Sauvegarder votre sprite et le recharger plus tard (format propriétaire)")
        ToolTip1.SetToolTip(ButtonLoad, "Charger un sprite préalablement sauvegardé (format propriétaire)")

        ToolTip1.SetToolTip(Color0, "Le changement de couleur sera a programmer et n'est pas inclus dans les datas !")
        ToolTip1.SetToolTip(Color1, "Le changement de couleur sera a programmer et n'est pas inclus dans les datas !")
        ToolTip1.SetToolTip(Color2, "Le changement de couleur sera a programmer et n'est pas inclus dans les datas !")
        ToolTip1.SetToolTip(Color3, "Le changement de couleur sera a programmer et n'est pas inclus dans les datas !")
        ToolTip1.IsBalloon = True
        ToolTip1.ToolTipTitle = "Information"
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
    End Sub


    ' Gérer le survol d'un carré (pour changer sa couleur)
    Private Sub PictureBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' Vérifier quel carré a généré l'événement
        For lig As Integer = 0 To Carre.GetLength(0) - 1
            For col As Integer = 0 To Carre.GetLength(1) - 1
                ' Identity comparison finds the cell that raised the event; slots that were never
                ' filled hold Nothing and never match, so the search also covers unused indexes
                ' safely.
                If sender Is Carre(lig, col) Then
                    ' Créer un pinceau pour dessiner dans la PictureBox
                    Dim pinceau As New Pen(Color.Black) ' Créer un stylo
                    ' Painting happens on hover with no click needed, and the checked radio button
                    ' chooses both the displayed color and the slot number stored for export.
                    If RadioButton0.Checked Then
                        pinceau.Color = Color.FromName(Color0.Text)
                        Couleur(lig, col) = 0
                    End If
                    If RadioButton1.Checked Then
                        pinceau.Color = Color.FromName(Color1.Text)
                        Couleur(lig, col) = 1
                    End If
                    If RadioButton2.Checked Then
                        pinceau.Color = Color.FromName(Color2.Text)
                        Couleur(lig, col) = 2
                    End If
                    If RadioButton3.Checked Then
                        pinceau.Color = Color.FromName(Color3.Text)
                        Couleur(lig, col) = 3
                    End If

                    Carre(lig, col).BackColor = pinceau.Color
                    Me.Invalidate()  ' Force la redrawing the form
                    pinceau.Dispose()
                    ' Sortir de la boucle dès que le carré est trouvé
                    Exit Sub
                End If

            Next col
        Next lig
    End Sub

    ' Gérer l'affichage des couleurs dans les comboBox de chois de couleur
    Private Sub __Drawitem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' An index of -1 is sent when there is no item to draw, such as an empty edit area, so
        ' nothing is painted in that case.
        If e.Index >= 0 Then
            ' Récupère le nom de la couleur
            Dim colorName As String = DirectCast(sender, ComboBox).Items(e.Index).ToString()
            ' Crée un brush avec cette couleur
            Dim brush As New SolidBrush(Color.FromName(colorName))
            ' Si l'élément est sélectionné (c'est-à-dire l'élément actif)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The highlighted item gets a light gray background instead of the usual selection
                ' color, so the text drawn in its own color stays readable.
                e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds)
            Else
                ' Si l'élément n'est pas sélectionné, dessine un fond blanc
                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
            End If
            ' Dessine le nom de la couleur dans le combobox, avec cette couleur
            e.Graphics.DrawString(colorName, e.Font, brush, e.Bounds)
            brush.Dispose()
            ' Dessine un rectangle de focus si l'élément est sélectionné
            e.DrawFocusRectangle()
            ' The labels are refreshed here as well as at load, so they show each slot's current
            ' combo index on every repaint.
            Labelcolor0.Text = Color0.SelectedIndex
            Labelcolor1.Text = Color1.SelectedIndex
            Labelcolor2.Text = Color2.SelectedIndex
            Labelcolor3.Text = Color3.SelectedIndex

        End If
    End Sub
    ''' <summary>
    ''' The four DrawItem handlers share one routine, which reads the items from the sender.
    ''' </summary>
    Private Sub Color0_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Color0.DrawItem
        __Drawitem(sender, e)
    End Sub

    Private Sub Color1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Color1.DrawItem
        __Drawitem(sender, e)
    End Sub
    Private Sub Color2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Color2.DrawItem
        __Drawitem(sender, e)
    End Sub
    Private Sub Color3_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Color3.DrawItem
        __Drawitem(sender, e)
    End Sub
    Private Sub Color0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color0.SelectedIndexChanged
        ' The slot's combo box takes the chosen color as its background; index 0 is Black, so the
        ' text switches to white there and stays black for the seven lighter colors.
        Dim selectedColor As String = DirectCast(sender, ComboBox).Text.ToString()
        Dim brush As New SolidBrush(Color.FromName(selectedColor))
        Color0.BackColor = Color.FromName(selectedColor)
        Selected_Color(0) = Color0.SelectedIndex
        If (Selected_Color(0) = 0) Then
            Color0.ForeColor = Color.FromName("White")
        Else
            Color0.ForeColor = Color.FromName("black")
        End If
    End Sub
    Private Sub Color1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color1.SelectedIndexChanged
        Dim selectedColor As String = DirectCast(sender, ComboBox).Text.ToString()
        Dim brush As New SolidBrush(Color.FromName(selectedColor))
        Color1.BackColor = Color.FromName(selectedColor)
        Selected_Color(1) = Color1.SelectedIndex
        If (Selected_Color(1) = 0) Then
            Color1.ForeColor = Color.FromName("White")
        Else
            Color1.ForeColor = Color.FromName("black")
        End If
    End Sub
    Private Sub Color2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color2.SelectedIndexChanged
        Dim selectedColor As String = DirectCast(sender, ComboBox).Text.ToString()
        Dim brush As New SolidBrush(Color.FromName(selectedColor))
        Color2.BackColor = Color.FromName(selectedColor)
        Selected_Color(2) = Color2.SelectedIndex
        If (Selected_Color(2) = 0) Then
            Color2.ForeColor = Color.FromName("White")
        Else
            Color2.ForeColor = Color.FromName("black")
        End If
    End Sub
    Private Sub Color3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color3.SelectedIndexChanged
        Dim selectedColor As String = DirectCast(sender, ComboBox).Text.ToString()
        Dim brush As New SolidBrush(Color.FromName(selectedColor))
        Color3.BackColor = Color.FromName(selectedColor)
        Selected_Color(3) = Color3.SelectedIndex
        If (Selected_Color(3) = 0) Then
            Color3.ForeColor = Color.FromName("White")
        Else
            Color3.ForeColor = Color.FromName("black")
        End If
    End Sub


    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches from the size chooser to the editor and creates the grid of hoverable cells for the
    ''' chosen sprite size.
    ''' </summary>
    Private Sub ButtonGo_Click(sender As Object, e As EventArgs) Handles ButtonGo.Click
        ' Cacher le helper
        ' Right of the Outils group box, which would otherwise hide the first columns.
        Dim BeginX = 330
        Dim BeginY = 10
        Dim IncrSize As Integer
        Helper.Visible = False
        ButtonGo.Visible = False
        ComboTaille.Visible = False
        ' Voir les outils et la sortie
        Outils.Visible = True
        Sortie.Visible = True
        ' Dessiner le tableau de resultat
        Const cellCount As Integer = 33 ' Nombre de cases du tableau sur un côté
        ' IncrSize is the spacing between cells in pixels, so the grid stays about the same width
        ' on screen: 8x30=240, 12x20=240, 16x18=288, 20x15=300, 32x10=320.
        Select Case ComboTaille.SelectedIndex
            Case 0 '"Sprite 8x8"
                XMax = 8
                YMax = 8
                IncrSize = 30
            Case 1 '"Sprite 12x12"
                XMax = 12
                YMax = 12
                IncrSize = 20
            Case 2 '"Sprite 16x16"
                XMax = 16
                YMax = 16
                IncrSize = 18
            Case 3 '"Sprite 20x20"
                XMax = 20
                YMax = 20
                IncrSize = 15
            Case 4 '"Sprite 32x32"
                XMax = 32
                YMax = 32
                IncrSize = 10

        End Select
        Dim myPen As Pen = New Pen(Color.Black)
        Dim MaxX As Integer = BeginX + cellCount * cellSize

        ' Indexes start at 1, so the first cell sits one spacing right of and below BeginX and
        ' BeginY; for example, with 16x16, cell (1,1) is at (348,28).
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax

                ' Créer une PictureBox pour chaque carré
                Carre(lig, col) = New PictureBox
                Carre(lig, col).Location = New Point(BeginX + IncrSize * lig, col * IncrSize + BeginY)  ' Position du coin supérieur gauche de la cellule
                ' Each cell is one pixel smaller than the spacing, which leaves a one-pixel grid
                ' line between neighbors.
                Carre(lig, col).Size = New Size(IncrSize - 1, IncrSize - 1) ' Taille de chaque cellule
                Carre(lig, col).BackColor = myPen.Color                ' Couleur de fond du carré
                Me.Controls.Add(Carre(lig, col))                              ' Ajouter le carré à la fenêtre

                ' Ajouter un gestionnaire de survol pour chaque carré
                AddHandler Carre(lig, col).MouseEnter, AddressOf PictureBox_MouseEnter
                Carre(lig, col).Visible = True
                ' Every cell starts as slot 0, which matches the black background given just
                ' above.
                Couleur(lig, col) = 0
            Next
        Next
        myPen.Dispose()
        ' From here on Redraw may touch the cells.
        Init_done = True

    End Sub
    ''' <summary>
    ''' Repaints every cell of the active area from its slot number, using the current text of the
    ''' matching combo box; all editing operations call it after changing Couleur.
    ''' </summary>
    Private Sub Redraw()
        If (Init_done = False) Then
            Exit Sub
        End If
        Dim myPen As Pen = New Pen(Color.Black)
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                ' Values outside 0..3 match no case, so the color left from the previous cell
                ' would be used; loading from file masks values with And 3 to keep them in range.
                Select Case Couleur(lig, col)
                    Case 0
                        myPen.Color = Color.FromName(Color0.Text)
                        Couleur(lig, col) = 0
                    Case 1
                        myPen.Color = Color.FromName(Color1.Text)
                    Case 2
                        myPen.Color = Color.FromName(Color2.Text)
                    Case 3
                        myPen.Color = Color.FromName(Color3.Text)
                End Select
                Carre(lig, col).BackColor = myPen.Color

            Next
        Next
        Me.Invalidate()  ' Force la redrawing the form
        myPen.Dispose()
    End Sub


    ''' <summary>
    ''' When a slot's color changes, every cell using that slot is repainted, because Couleur holds
    ''' slot numbers rather than colors.
    ''' </summary>
    Private Sub Color0_TextChanged(sender As Object, e As EventArgs) Handles Color0.TextChanged
        Redraw()

    End Sub

    Private Sub Color1_TextChanged(sender As Object, e As EventArgs) Handles Color1.TextChanged
        Redraw()
    End Sub

    Private Sub Color2_TextChanged(sender As Object, e As EventArgs) Handles Color2.TextChanged
        Redraw()
    End Sub

    Private Sub Color3_TextChanged(sender As Object, e As EventArgs) Handles Color3.TextChanged
        Redraw()
    End Sub

    ''' <summary>
    ''' Writes the sprite as assembler db lines, one line per row, with four cells packed into each
    ''' byte and the leftmost cell in the lowest two bits.
    ''' </summary>
    Private Sub Genere_Asm()
        Result.Text = ""
        Dim col1, col2, col3, Color, Msk As Byte
        Dim s1 As String
        Dim Mask As String = ""
        ' The outer loop runs over rows (second index) and the inner loop steps across the row
        ' four cells at a time, so a 16-wide row gives four bytes.
        For lig As Integer = 1 To YMax
            For col As Integer = 1 To XMax Step 4
                ' Couleur Sprite
                Dim col0 As Byte = Couleur(col + 0, lig) * 1
                col1 = Couleur(col + 1, lig) * 4
                col2 = Couleur(col + 2, lig) * 16
                col3 = Couleur(col + 3, lig) * 64
                Color = col0 + col1 + col2 + col3
                ' Couleur Mask (genere arbitrairement en mettant 3 a l'interieur du sprite)
                Dim mask0 As Byte = If(Couleur(col + 0, lig) = 0, 0, 3) * 1
                col1 = If(Couleur(col + 1, lig) = 0, 0, 3) * 4
                col2 = If(Couleur(col + 2, lig) = 0, 0, 3) * 16
                col3 = If(Couleur(col + 3, lig) = 0, 0, 3) * 64
                Msk = mask0 + col1 + col2 + col3

                ' The first byte of a row opens a new tab-indented db directive and later bytes
                ' are separated by commas; the mask text builds its own lines the same way, each
                ' starting with a line break.
                If col = 1 Then
                    s1 = vbTab & "db "
                    Mask = Mask & vbCrLf & vbTab & "db "
                Else
                    s1 = ", "
                    Mask = Mask & ", "
                End If
                s1 = s1 & Color.ToString
                Mask = Mask & Msk.ToString
                Result.Text = Result.Text & s1
            Next
            Result.Text = Result.Text & vbCrLf
        Next
        ' The mask block is added only when CheckMask is ticked, after a blank line and a "Mask :"
        ' header.
        If (CheckMask.Checked) Then
            Result.Text = Result.Text & vbCrLf & "Mask :" & vbCrLf & Mask
        End If

    End Sub

    ''' <summary>
    ''' Writes the sprite as Forth text in DECIMAL, one line per row, then the width in bytes, the
    ''' height and the IMAGE word, with an optional mask block of the same shape.
    ''' </summary>
    Private Sub Genere_Forth()
        Result.Text = "DECIMAL" & vbCrLf
        Dim col1, col2, col3, Color, Msk As Byte
        Dim s1, s2 As String
        Dim Mask As String = ""
        For lig As Integer = 1 To YMax
            s1 = "" : s2 = ""
            For col As Integer = 1 To XMax Step 4
                ' Couleur Sprite
                Dim col0 As Byte = Couleur(col + 0, lig) * 1
                col1 = Couleur(col + 1, lig) * 4
                col2 = Couleur(col + 2, lig) * 16
                col3 = Couleur(col + 3, lig) * 64
                Color = col0 + col1 + col2 + col3
                ' Couleur Mask (genere arbitrairement en mettant 3 a l'interieur du sprite)
                Dim mask0 As Byte = If(Couleur(col + 0, lig) = 0, 0, 3) * 1
                col1 = If(Couleur(col + 1, lig) = 0, 0, 3) * 4
                col2 = If(Couleur(col + 2, lig) = 0, 0, 3) * 16
                col3 = If(Couleur(col + 3, lig) = 0, 0, 3) * 64
                Msk = mask0 + col1 + col2 + col3

                ' Each new byte is placed in front of the earlier ones, so a row's bytes come out
                ' in reverse order: the rightmost group of four cells comes first.
                s1 = Color.ToString + " " + s1
                s2 = Msk.ToString + " " + s2
            Next
            Result.Text = Result.Text + s1 + vbCrLf
            Mask = Mask + s2 + vbCrLf
        Next
        ' Width in bytes is XMax/4, rounded into a Byte: 8 gives 2, 12 gives 3, 16 gives 4, 20
        ' gives 5, 32 gives 8.
        Color = XMax / 4
        Result.Text = Result.Text & Color.ToString & " " & YMax.ToString & " IMAGE  TEST " & vbCrLf
        If (CheckMask.Checked) Then
            Result.Text = Result.Text & Mask & Color.ToString & " " & YMax.ToString & " MASK " & vbCrLf
        End If
    End Sub
    ''' <summary>
    ''' The assembler output is chosen when RadioAsm is checked; any other state produces Forth.
    ''' </summary>
    Private Sub ButtonGenere_Click_1(sender As Object, e As EventArgs) Handles ButtonGenere.Click
        If (RadioAsm.Checked) Then
            Genere_Asm()
        Else
            Genere_Forth()
        End If
    End Sub


    ''' <summary>
    ''' Saves the whole 33x33 Couleur array, including index 0 and cells outside the current size,
    ''' as Int32 values in row-major order, so every file is 1089x4 = 4356 bytes.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Dim filePath As String
        ' Ouvrir une boîte de dialogue pour choisir le fichier de sauvegarde
        Dim saveFileDialog As New SaveFileDialog()
        saveFileDialog.Title = "Sélectionner un fichier"
        saveFileDialog.Filter = "Fichiers Sprite|*.spr|Tous les fichiers|*.*"  ' Filtre d'extensions possibles

        If saveFileDialog.ShowDialog() = DialogResult.OK Then
            filePath = saveFileDialog.FileName ' Récupérer le chemin complet

            ' Sauvegarder le tableau de manière binaire
            Using fs As New IO.FileStream(filePath, IO.FileMode.Create)
                Using bw As New IO.BinaryWriter(fs)
                    For lig As Integer = 0 To 32
                        For col As Integer = 0 To 32
                            ' Each value is written as a 4-byte Int32, which matches the ReadInt32
                            ' in ButtonLoad_Click.
                            bw.Write(Couleur(lig, col))  ' Écrire chaque valeur binaire dans le fichier
                        Next
                    Next
                End Using
            End Using
            MsgBox("Tableau sauvegardé avec succès !", MsgBoxStyle.Information, MsgBoxStyle.OkOnly)
        End If
    End Sub
    ''' <summary>
    ''' Loads a file written by ButtonSave_Click back into Couleur and repaints the current grid.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        Dim filePath As String
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Title = "Sélectionner un fichier"
        openFileDialog.Filter = "Fichiers Sprite|*.spr|Tous les fichiers|*.*"  ' Filtre d'extensions possibles

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            filePath = openFileDialog.FileName ' Récupérer le chemin complet

            ' Charger le tableau de manière binaire
            Using fs As New IO.FileStream(filePath, IO.FileMode.Open)
                ' The length 4356 is exactly 33x33 cells of 4 bytes; shorter files are rejected
                ' before anything is read, while longer files are accepted and only their first
                ' 4356 bytes are read.
                If fs.Length < 4356 Then MsgBox("Ce fichier n'est pas un sprite !") : Exit Sub
                Using br As New IO.BinaryReader(fs)
                    For lig As Integer = 0 To 32
                        For col As Integer = 0 To 32
                            ' And 3 keeps every value as a valid slot number, so a foreign file
                            ' cannot leave Redraw with a value that matches no case.
                            Couleur(lig, col) = br.ReadInt32 And 3  ' Lire chaque valeur binaire du fichier
                        Next
                    Next
                End Using
            End Using
            Redraw()
            MsgBox("Tableau rechargé avec succès !", MsgBoxStyle.Information, MsgBoxStyle.OkOnly)
        End If
    End Sub
    ''' <summary>
    ''' Vertical mirror: for each column, the top half is overwritten by the bottom half, so with
    ''' YMax=16 row 1 takes row 16 and row 8 takes row 9; YMax/2 is 6 or 10 for the 12 and 20 sizes,
    ''' so the Double loop still ends on a whole number.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        For lig As Integer = 1 To XMax
            For col As Double = 1 To YMax / 2
                Couleur(lig, CInt(col)) = Couleur(lig, CInt(YMax - col + 1))
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' Horizontal mirror: the left half of each row takes the right half, so with XMax=16 column 1
    ''' takes column 16.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For lig As Integer = 1 To YMax
            For col As Double = 1 To XMax / 2
                Couleur(CInt(col), lig) = Couleur(CInt(XMax - col + 1), lig)
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' The reverse of Button2_Click: the right half of each row is overwritten by the left half.
    ''' </summary>
    Private Sub ButtonVerticalG_Click(sender As Object, e As EventArgs) Handles ButtonVerticalG.Click
        For lig As Integer = 1 To YMax
            For col As Double = 1 To XMax / 2
                Couleur(CInt(XMax - col + 1), lig) = Couleur(CInt(col), lig)
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' The reverse of Button1_Click: the bottom half is overwritten by the top half.
    ''' </summary>
    Private Sub ButtonHorizonH_Click(sender As Object, e As EventArgs) Handles ButtonHorizonH.Click
        For lig As Integer = 1 To XMax
            For col As Double = 1 To YMax / 2
                Couleur(lig, CInt(YMax - col + 1)) = Couleur(lig, CInt(col))
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' Mirrors left to right; the copy in tempo is needed because reading and writing Couleur
    ''' directly would read cells that had already been overwritten.
    ''' </summary>
    Private Sub FlipV_Click(sender As Object, e As EventArgs) Handles FlipV.Click
        Dim tempo(32, 32) As Integer
        ' Sauvegarder par aprés le tableau dans un tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                tempo(lig, col) = Couleur(lig, col)
            Next
        Next
        ' Flipper vers la droite avec le tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                Couleur(lig, col) = tempo(XMax - lig + 1, col)
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' Mirrors top to bottom through a copy, so row 1 swaps with row YMax.
    ''' </summary>
    Private Sub FlipH_Click(sender As Object, e As EventArgs) Handles FlipH.Click
        Dim tempo(32, 32) As Integer
        ' Sauvegarder par aprés le tableau dans un tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                tempo(lig, col) = Couleur(lig, col)
            Next
        Next
        ' Flipper vers le bas avec le tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                Couleur(lig, col) = tempo(lig, YMax - col + 1)
            Next
        Next

        Redraw()
    End Sub

    ''' <summary>
    ''' Reverses both axes at once, which turns the sprite by 180 degrees; with 16x16, cell (1,1)
    ''' takes the old (16,16).
    ''' </summary>
    Private Sub FlipCentral_Click(sender As Object, e As EventArgs) Handles FlipCentral.Click
        Dim tempo(32, 32) As Integer
        ' Sauvegarder par aprés le tableau dans un tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                tempo(lig, col) = Couleur(lig, col)
            Next
        Next
        ' Flipper au centre
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                Couleur(lig, col) = tempo(XMax - lig + 1, YMax - col + 1)
            Next
        Next

        Redraw()
    End Sub

    ''' <summary>
    ''' Moves every column one cell to the right: the last column is dropped and column 1 becomes
    ''' slot 0.
    ''' </summary>
    Private Sub Décalage_Click(sender As Object, e As EventArgs) Handles Décalage.Click
        Dim tempo(32, 32) As Integer
        ' Sauvegarder par aprés le tableau dans un tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                tempo(lig, col) = Couleur(lig, col)
            Next
        Next
        ' Reading from tempo lets each column move without being read again after it has been
        ' overwritten; clearing column 1 inside the loop is repeated but gives the same result.
        For lig As Integer = 1 To XMax - 1
            For col As Integer = 1 To YMax
                Couleur(lig + 1, col) = tempo(lig, col)
                Couleur(1, col) = 0
            Next
        Next

        Redraw()
    End Sub

    ''' <summary>
    ''' Swaps the two indexes, which reflects the sprite across its main diagonal; the grid is
    ''' always square, so every target cell lies in the active area.
    ''' </summary>
    Private Sub ButtonRotation_Click(sender As Object, e As EventArgs) Handles ButtonRotation.Click
        Dim tempo(32, 32) As Integer
        ' Sauvegarder par aprés le tableau dans un tempo
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                tempo(lig, col) = Couleur(lig, col)
            Next
        Next
        For lig As Integer = 1 To XMax
            For col As Integer = 1 To YMax
                Couleur(col, lig) = tempo(lig, col)
            Next
        Next
        Redraw()
    End Sub

    ''' <summary>
    ''' Imports a 32x32 BMP at 4 bits per pixel into Couleur, keeping only the two low bits of each
    ''' palette index as the slot number.
    ''' </summary>
    Private Sub ButtonLoadBMP_Click(sender As Object, e As EventArgs) Handles ButtonLoadBMP.Click
        ' Créer une boîte de dialogue pour ouvrir un fichier
        Dim openFileDialog As New OpenFileDialog
        openFileDialog.Filter = "Bitmap Files (*.bmp)|*.bmp"
        openFileDialog.Title = "Ouvrir un fichier BMP 32x32 (même pour des sprites 8x8, 12x12 ou 16x16) en 4 couleurs"

        Try
            ' Afficher la boîte de dialogue et vérifier si l'utilisateur a cliqué sur "OK"
            If openFileDialog.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            ' Lire les octets du fichier sélectionné
            Dim allBytes() As Byte = IO.File.ReadAllBytes(openFileDialog.FileName)

            ' L'offset dans le fichier commence à l'octet 10 (0x0A)
            Dim offset As Integer = BitConverter.ToInt32(allBytes, 10)

            ' Extraire la partie image en considérant l'offset
            Dim imageSize As Integer = allBytes.Length - offset
            ' All bytes from the pixel offset to the end of the file count as pixel data.
            Dim imageData(imageSize - 1) As Byte
            Array.Copy(allBytes, offset, imageData, 0, imageSize)

            ' Tester si taille BMP correspond à sprite 32x32x4c
            Dim width As Integer = 32
            Dim height As Integer = 32
            ' Vérifier la taille attendue (32x32 en 4 bits = 512 octets)
            If imageSize = 512 Then
                Dim nbByteToRead As Integer = (width \ 2) ' Nombre d'octets par ligne
                For lig_bmp As Integer = 0 To height - 1
                    For col_bmp As Integer = 0 To width - 1
                        ' Pixel rows are read one after another with 16 bytes per row, and two
                        ' pixels share each byte.
                        Dim offset2 As Integer = lig_bmp * nbByteToRead + (col_bmp \ 2)
                        Dim Octet As Byte = imageData(offset2)
                        ' Only the two low bits of the palette index are kept, so entries 0..3 give
                        ' the four slots and higher entries wrap onto them.
                        Dim ColorIndex As Byte
                        ' An even column uses the high nibble and an odd column the low nibble, so
                        ' a byte 0x21 gives slot 2 then slot 1.
                        If (col_bmp Mod 2) = 0 Then
                            ColorIndex = (Octet >> 4) And 3
                        Else
                            ColorIndex = Octet And 3
                        End If
                        ' BMP rows are stored from the bottom up, so file row 0 becomes the bottom
                        ' row 32; only a 32x32 sprite shows all of it, and smaller sizes show only
                        ' the top-left part of the image.
                        Couleur(col_bmp + 1, 32 - (lig_bmp)) = ColorIndex
                    Next
                Next
            End If
            Redraw()

        Catch ex As IO.FileNotFoundException
            MessageBox.Show("Fichier introuvable : " & ex.Message)
        Catch ex As OutOfMemoryException
            MessageBox.Show("Le fichier n'est pas une image valide.")
        Catch ex As Exception
            MessageBox.Show("Erreur inattendue : " & ex.Message)
        End Try

    End Sub

End Class
