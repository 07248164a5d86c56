''' <summary>
''' Shows a clickable picture of a keyboard whose keys are stored in MainForm.Key(column, row), and
''' lets the user assign a PC key code to each of them. Load fills every key's pixel rectangle and
''' Touche_Hector label from the boundary tables below. A mouse click on the picture, or one of the
''' joystick/debug buttons, selects a key by setting ToucheX and ToucheY. A later KeyUp captures the
''' PC key that was pressed, and ButtonAssocier writes that code into the selected key. Paint
''' redraws a red frame around the selection and the PC key name over every key.
''' </summary>
Public Class Keyboard
    ''' <summary>
    ''' Pixel boundaries of the five key rows: row r spans from H(r - 1) to H(r), so row 1 runs from
    ''' 133 to 183.
    ''' </summary>
    Dim H(5) As Integer
    ''' <summary>
    ''' Column boundaries for even rows: column c spans from L_pair(c - 1) to L_pair(c), with
    ''' entries 0 to 12 giving 12 columns. Odd rows use L_impair the same way, because the rows are
    ''' offset from each other.
    ''' </summary>
    Dim L_pair(13) As Integer
    Dim L_impair(13) As Integer
    ''' <summary>
    ''' Set only when a mouse click hits a key; Paint draws the red frame only while it is True.
    ''' </summary>
    Dim Trouve As Boolean = False
    ''' <summary>
    ''' Column (1-12) and row (1-6) of the selected key, shared by every handler. The value 0 means
    ''' no key is selected.
    ''' </summary>
    Dim ToucheX As Integer
    Dim ToucheY As Integer
    Private Sub Keyboard_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Clavier(e)
    End Sub
    ''' <summary>
    ''' Shows the numeric KeyValue and its Keys enum name in the "new code" boxes, which
    ''' ButtonAssocier later reads. For a value with no enum name, GetName returns Nothing, so the
    ''' name box shows empty.
    ''' </summary>
    Private Sub Clavier(e As KeyEventArgs)
        Dim Nom As String = System.Enum.GetName(GetType(Keys), CType(e.KeyValue, Keys))
        CodePC_New.Text = e.KeyValue
        Code_Pc_New.Text = Nom
        Me.ActiveControl = Nothing 'SII faux, on quite tt de suite la boite de dialogue !
    End Sub
    ''' <summary>
    ''' The rectangles must be filled before the first Paint and before any click, because both the
    ''' hit test and the frame drawing read them from MainForm.Key.
    ''' </summary>
    Private Sub Keyboard_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AutoScroll = MainForm.AscenseurSurFrameToolStripMenuItem.Checked 'Activation du scrolling
        H(0) = 133
        H(1) = 183
        H(2) = 233
        H(3) = 283
        H(4) = 333
        H(5) = 383
        L_impair(0) = 55
        L_impair(1) = 133
        L_impair(2) = 182
        L_impair(3) = 234
        L_impair(4) = 281
        L_impair(5) = 331
        L_impair(6) = 379
        L_impair(7) = 428
        L_impair(8) = 481
        L_impair(9) = 527
        L_impair(10) = 577
        L_impair(11) = 628
        L_impair(12) = 678
        'Lignes paires
        L_pair(0) = 55
        L_pair(1) = 108
        L_pair(2) = 160
        L_pair(3) = 210
        L_pair(4) = 259
        L_pair(5) = 310
        L_pair(6) = 359
        L_pair(7) = 409
        L_pair(8) = 458
        L_pair(9) = 507
        L_pair(10) = 555
        L_pair(11) = 602
        L_pair(12) = 678
        ' Example: key (3, 2) is on an even row, so it gets Haut = 183, bas = 233, Gauche =
        ' L_pair(2) = 160 and Droit = L_pair(3) = 210.
        For i = 1 To 5
            For j = 1 To 12
                MainForm.Key(j, i).Haut = H(i - 1)
                MainForm.Key(j, i).bas = H(i)
                If (i Mod 2 = 0) Then 'ligne paire
                    MainForm.Key(j, i).Gauche = L_pair(j - 1)
                    MainForm.Key(j, i).Droit = L_pair(j)
                Else
                    MainForm.Key(j, i).Gauche = L_impair(j - 1)
                    MainForm.Key(j, i).Droit = L_impair(j)
                End If
            Next
        Next i
        'ligne 5 - EXCEPTION : Recalcul des Portions de cette ligne
        For i = 3 To 10
            MainForm.Key(i, 5).Gauche = L_impair(2)
            MainForm.Key(i, 5).Droit = L_impair(10)
        Next
        'ligne 6
        'RESET
        MainForm.Key(12, 6).Haut = 42
        MainForm.Key(12, 6).bas = 84
        MainForm.Key(12, 6).Gauche = 622
        MainForm.Key(12, 6).Droit = 674
        MainForm.Key(1, 6).Haut = 555
        MainForm.Key(1, 6).Gauche = 205
        MainForm.Key(2, 6).Haut = 555
        MainForm.Key(2, 6).Gauche = 360
        MainForm.Key(3, 6).Haut = 539
        MainForm.Key(3, 6).Gauche = 270
        MainForm.Key(4, 6).Haut = 617
        MainForm.Key(4, 6).Gauche = 270
        MainForm.Key(5, 6).Haut = 490
        MainForm.Key(5, 6).Gauche = 328
        MainForm.Key(6, 6).Haut = 435
        MainForm.Key(6, 6).Gauche = 665
        MainForm.Key(7, 6).Haut = 514
        MainForm.Key(7, 6).Gauche = 665
        'Ligne 7 JOYSTICK/POT/WINDOWS
        'point de reperage
        MainForm.Key(8, 6).Haut = 485
        MainForm.Key(8, 6).Gauche = 92
        MainForm.Key(9, 6).Haut = 485
        MainForm.Key(9, 6).Gauche = 192
        'Affectation des valeurs de  la KeyBoard hector
        'ligne 1
        '=======
        MainForm.Key(1, 1).Touche_Hector = "1"
        MainForm.Key(2, 1).Touche_Hector = "2"
        MainForm.Key(3, 1).Touche_Hector = "3"
        MainForm.Key(4, 1).Touche_Hector = "4"
        MainForm.Key(5, 1).Touche_Hector = "5"
        MainForm.Key(6, 1).Touche_Hector = "6"
        MainForm.Key(7, 1).Touche_Hector = "7"
        MainForm.Key(8, 1).Touche_Hector = "8"
        MainForm.Key(9, 1).Touche_Hector = "9"
        MainForm.Key(10, 1).Touche_Hector = "0"
        MainForm.Key(11, 1).Touche_Hector = "-"
        MainForm.Key(12, 1).Touche_Hector = "+"
        ' ligne 2
        '======
        MainForm.Key(1, 2).Touche_Hector = "Q"
        MainForm.Key(2, 2).Touche_Hector = "W"
        MainForm.Key(3, 2).Touche_Hector = "E"
        MainForm.Key(4, 2).Touche_Hector = "R"
        MainForm.Key(5, 2).Touche_Hector = "T"
        MainForm.Key(6, 2).Touche_Hector = "Y"
        MainForm.Key(7, 2).Touche_Hector = "U"
        MainForm.Key(8, 2).Touche_Hector = "I"
        MainForm.Key(9, 2).Touche_Hector = "O"
        MainForm.Key(10, 2).Touche_Hector = "P"
        MainForm.Key(11, 2).Touche_Hector = "="
        MainForm.Key(12, 2).Touche_Hector = "ret"
        ' ligne 3
        '======
        MainForm.Key(1, 3).Touche_Hector = "A"
        MainForm.Key(2, 3).Touche_Hector = "S"
        MainForm.Key(3, 3).Touche_Hector = "D"
        MainForm.Key(4, 3).Touche_Hector = "F"
        MainForm.Key(5, 3).Touche_Hector = "G"
        MainForm.Key(6, 3).Touche_Hector = "H"
        MainForm.Key(7, 3).Touche_Hector = "J"
        MainForm.Key(8, 3).Touche_Hector = "K"
        MainForm.Key(9, 3).Touche_Hector = "L"
        MainForm.Key(10, 3).Touche_Hector = ";"
        MainForm.Key(11, 3).Touche_Hector = "*"
        MainForm.Key(12, 3).Touche_Hector = "/"
        ' ligne 4
        '======
        MainForm.Key(1, 4).Touche_Hector = "Shift"
        MainForm.Key(2, 4).Touche_Hector = "Z"
        MainForm.Key(3, 4).Touche_Hector = "X"
        MainForm.Key(4, 4).Touche_Hector = "C"
        MainForm.Key(5, 4).Touche_Hector = "V"
        MainForm.Key(6, 4).Touche_Hector = "B"
        MainForm.Key(7, 4).Touche_Hector = "N"
        MainForm.Key(8, 4).Touche_Hector = "M"
        MainForm.Key(9, 4).Touche_Hector = ","
        MainForm.Key(10, 4).Touche_Hector = "."
        MainForm.Key(11, 4).Touche_Hector = "?"
        MainForm.Key(12, 4).Touche_Hector = "Shift"
        ' ligne 5 
        '========
        MainForm.Key(1, 5).Touche_Hector = "Lock"
        MainForm.Key(2, 5).Touche_Hector = "Tab"
        MainForm.Key(3, 5).Touche_Hector = "Space"
        MainForm.Key(4, 5).Touche_Hector = "Space"
        MainForm.Key(5, 5).Touche_Hector = "Space"
        MainForm.Key(6, 5).Touche_Hector = "Space"
        MainForm.Key(7, 5).Touche_Hector = "Space" 'Exception sur la portion
        MainForm.Key(8, 5).Touche_Hector = "Space"
        MainForm.Key(9, 5).Touche_Hector = "Space"
        MainForm.Key(10, 5).Touche_Hector = "Space"
        MainForm.Key(11, 5).Touche_Hector = "Bck Spc"
        MainForm.Key(12, 5).Touche_Hector = "Ctrl"
        ' ligne 6 JOYSTICK/POT/WINDOWS
        '=======
        MainForm.Key(1, 6).Touche_Hector = "<- Joy"
        MainForm.Key(2, 6).Touche_Hector = "Joy ->"
        MainForm.Key(3, 6).Touche_Hector = "Joy ^"
        MainForm.Key(4, 6).Touche_Hector = "Joy v"
        MainForm.Key(5, 6).Touche_Hector = "Joy Fire"
        MainForm.Key(6, 6).Touche_Hector = "Joy Pot+"
        MainForm.Key(7, 6).Touche_Hector = "Joy Pot-"
        MainForm.Key(8, 6).Touche_Hector = "Imprm écran"
        MainForm.Key(9, 6).Touche_Hector = "Start debug"
        MainForm.Key(12, 6).Touche_Hector = "Reset"
        '========================================================
        ' Initialisation des donnees pour la PC KeyBoard
        '========================================================
        Affiche_PC()
        PictureKeybd.Invalidate()
    End Sub
    ''' <summary>
    ''' Hit test. The Y loop only covers rows 1 to 5, so row 6 can be reached only through the reset
    ''' rectangle or the buttons. Example: a click at (170, 200) falls between H(1) = 183 and H(2) =
    ''' 233, which gives row 2. Row 2 is even, and 170 lies between L_pair(2) = 160 and L_pair(3) =
    ''' 210, which gives column 3.
    ''' </summary>
    Private Sub PictureKeybd_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureKeybd.MouseDown
        'recuperation coordonnees X,Y TOUCHE
        Trouve = False
        ToucheX = 0
        ToucheY = 0
        'X Y
        For j = 1 To 5 'Recherche Y
            ' The comparisons are strict, so a click exactly on a boundary matches no row and
            ' leaves the index at 0.
            If e.Y > H(j - 1) And e.Y < H(j) Then
                ToucheY = j
            End If
        Next j
        ' recherche X
        For i = 1 To 12
            If ToucheY Mod 2 = 0 Then ' ligne PAIRE
                If e.X > L_pair(i - 1) And e.X < L_pair(i) Then
                    ToucheX = i
                End If
            Else
                If e.X > L_impair(i - 1) And e.X < L_impair(i) Then
                    ToucheX = i
                End If
            End If
        Next i
        'Cas particulier de la touche erreur ligne 3 a 10
        If e.X > 622 And e.X < 674 And e.Y > 42 And e.Y < 84 Then
            ToucheX = 12
            ToucheY = 6
        End If
        ' EXEPTION SUR LES LIGNES 5 et 6
        If ToucheY = 5 And ToucheX > 2 And ToucheX < 11 Then
            ToucheX = 3
        End If
        Info_Touche.Text = MainForm.Key(ToucheX, ToucheY).Touche_Hector
        If ToucheX <> 0 And ToucheY <> 0 Then
            Trouve = True
            PictureKeybd.Invalidate()
            Dim c As Integer
            Dim Nom As String
            ' Shows the PC code already assigned to the clicked key before any new association is
            ' made.
            c = MainForm.Key(ToucheX, ToucheY).Code_PC
            Nom = System.Enum.GetName(GetType(Keys), CType(c, Keys))
            CodePC.Text = c
            Code_PC.Text = Nom
            Affiche_PC()
        End If
    End Sub
    ''' <summary>
    ''' Paint does two passes: it draws the selection frame, then the name of the assigned PC key at
    ''' each key's Gauche/Haut position.
    ''' </summary>
    Private Sub PictureKeybd_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureKeybd.Paint
        Dim MyPen As Pen
        'DrawText
        Dim max_ligne2, max_ligne2_old, i, j, nb, ligne_y As Integer
        Dim Affichage As String
        If Trouve = True Then 'Entoure la touche si click Mouse
            MyPen = New Pen(Color.Red, 4)
            Dim pointA As New Point(100, 100)
            Dim pointB As New Point(500, 100)
            Dim g As Graphics = Me.CreateGraphics
            ' Among row 6 entries, only reset has a full rectangle, so the other row 6 entries get
            ' no frame.
            If (ToucheY <> 6 Or (ToucheY = 6 And ToucheX = 12)) Then 'Pas en RESET
                e.Graphics.DrawLine(MyPen, MainForm.Key(ToucheX, ToucheY).Gauche, MainForm.Key(ToucheX, ToucheY).Haut, MainForm.Key(ToucheX, ToucheY).Gauche, MainForm.Key(ToucheX, ToucheY).bas)
                e.Graphics.DrawLine(MyPen, MainForm.Key(ToucheX, ToucheY).Gauche, MainForm.Key(ToucheX, ToucheY).Haut, MainForm.Key(ToucheX, ToucheY).Droit, MainForm.Key(ToucheX, ToucheY).Haut)
                e.Graphics.DrawLine(MyPen, MainForm.Key(ToucheX, ToucheY).Droit, MainForm.Key(ToucheX, ToucheY).Haut, MainForm.Key(ToucheX, ToucheY).Droit, MainForm.Key(ToucheX, ToucheY).bas)
                e.Graphics.DrawLine(MyPen, MainForm.Key(ToucheX, ToucheY).Droit, MainForm.Key(ToucheX, ToucheY).bas, MainForm.Key(ToucheX, ToucheY).Gauche, MainForm.Key(ToucheX, ToucheY).bas)
            End If
            MyPen.Dispose()
            g.Dispose()
        End If

        'TEXT
        max_ligne2 = 0
        Dim MyFont As New System.Drawing.Font("Arial", 10)
        Dim MyBrush As New System.Drawing.SolidBrush(Color.Beige)
        Dim DrawFormat As New System.Drawing.StringFormat()
        Dim Gauche As Integer
        For i = 1 To 6
            max_ligne2_old = 0
            max_ligne2 = 0
            For j = 1 To 12
                ' The vbCrLf adds 2 characters to Length. The threshold of 5 on the previous
                ' label's length therefore means a key name longer than 3 characters.
                Affichage = System.Enum.GetName(GetType(Keys), CType(MainForm.Key(j, i).Code_PC, Keys)) & vbCrLf
                Gauche = MainForm.Key(j, i).Gauche
                ligne_y = MainForm.Key(j, i).Haut
                ' When the previous label was long and sat at the same height, this label is moved
                ' down 13 pixels so the two don't overlap. The moved value is stored in
                ' max_ligne2, so the next label no longer matches and goes back up. This gives an
                ' alternating stagger. Rows 5 and 6 and column 3 are never moved.
                If (max_ligne2_old > 5 And i <> 6 And max_ligne2 = ligne_y And j <> 3 And i <> 5) Then
                    ligne_y = ligne_y + 13
                End If
                max_ligne2 = ligne_y
                ' Row 6 labels sit on the picture itself rather than on a key, so they are drawn
                ' in black. Reset (12) keeps the beige used for keys.
                If i = 6 And j <> 12 Then
                    MyBrush.Color = Color.Black
                Else
                    MyBrush.Color = Color.Beige
                End If
                e.Graphics.DrawString(Affichage, MyFont, MyBrush, Gauche, ligne_y, DrawFormat)
                ' Changing the loop variable skips entries. On row 5, after the single space bar
                ' label at 3, the Next moves to 11. On row 6, after 9, it moves to 12, which skips
                ' the unlabelled entries 10 and 11.
                If i = 5 And j = 3 Then j = 10
                If i = 6 And j = 9 Then j = 11
                max_ligne2_old = Affichage.Length
            Next
        Next
        MyFont.Dispose()
        MyBrush.Dispose()
        DrawFormat.Dispose()
    End Sub
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Assigns the captured code to whichever key ToucheX/ToucheY currently selects. Val returns 0
    ''' for an empty or non-numeric box, so nothing happens until a key has been pressed. A key
    ''' whose code is 0 therefore cannot be assigned.
    ''' </summary>
    Private Sub ButtonAssocier_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAssocier.Click
        If Val(CodePC_New.Text) <> 0 Then
            MainForm.Key(ToucheX, ToucheY).Code_PC = CInt(Val(CodePC_New.Text))
            ' Info_Ok stays visible until the next TimerDisplay tick hides it and turns the timer
            ' off again.
            Info_Ok.Visible = True
            TimerDisplay.Enabled = True
            Affiche_PC()
            Dim c As Integer
            Dim Nom As String
            c = CInt(Val(CodePC.Text))
            Nom = System.Enum.GetName(GetType(Keys), CType(c, Keys))
            CodePC.Text = c
            Code_PC.Text = Nom
        Else
            Exit Sub 'Ne rien faire
        End If
    End Sub
    ''' <summary>
    ''' Entry (8, 6), whose label is the screen print entry, is selected this way because row 6
    ''' cannot be hit by a click on the picture.
    ''' </summary>
    Private Sub ButtonCopie_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCopie.Click
        ToucheX = 8
        ToucheY = 6
        Affiche_PC()
        ButtonCopie.BackColor = Color.Red
    End Sub
    ''' <summary>
    ''' Refreshes the code, name and label boxes for the selected key, then resets every selection
    ''' button to grey. Before any selection, both indexes are 0, so it reads Key(0, 0). Callers set
    ''' their own button to red after this call, because setting it before would be undone by the
    ''' reset.
    ''' </summary>
    Private Sub Affiche_PC()
        Dim c As Integer
        Dim Nom As String
        c = MainForm.Key(ToucheX, ToucheY).Code_PC
        Nom = System.Enum.GetName(GetType(Keys), CType(c, Keys))
        CodePC.Text = c
        Code_PC.Text = Nom
        Info_Touche.Text = MainForm.Key(ToucheX, ToucheY).Touche_Hector
        BJoyG.BackColor = Color.Gainsboro
        BJoyD.BackColor = Color.Gainsboro
        BJoyH.BackColor = Color.Gainsboro
        BJoyB.BackColor = Color.Gainsboro
        BFire.BackColor = Color.Gainsboro
        BPotP.BackColor = Color.Gainsboro
        BPotM.BackColor = Color.Gainsboro
        ButtonCopie.BackColor = Color.Gainsboro
        BDebug.BackColor = Color.Gainsboro
        PictureKeybd.Invalidate() 'Efface Picture pour enlever le cadre rouge
    End Sub
    ''' <summary>
    ''' Each of these buttons selects one row 6 entry (1 to 7 for the joystick and pot, 9 for debug)
    ''' in the same way that ButtonCopie selects 8.
    ''' </summary>
    Private Sub BJoyG_Click(sender As System.Object, e As System.EventArgs) Handles BJoyG.Click
        ToucheX = 1
        ToucheY = 6
        Affiche_PC()
        BJoyG.BackColor = Color.Red
    End Sub
    Private Sub BJoyD_Click(sender As System.Object, e As System.EventArgs) Handles BJoyD.Click
        ToucheX = 2
        ToucheY = 6
        Affiche_PC()
        BJoyD.BackColor = Color.Red
    End Sub
    Private Sub BJoyH_Click(sender As System.Object, e As System.EventArgs) Handles BJoyH.Click
        ToucheX = 3
        ToucheY = 6
        Affiche_PC()
        BJoyH.BackColor = Color.Red
    End Sub
    Private Sub BJoyB_Click(sender As System.Object, e As System.EventArgs) Handles BJoyB.Click
        ToucheX = 4
        ToucheY = 6
        Affiche_PC()
        BJoyB.BackColor = Color.Red
    End Sub
    Private Sub BFire_Click(sender As System.Object, e As System.EventArgs) Handles BFire.Click
        ToucheX = 5
        ToucheY = 6
        Affiche_PC()
        BFire.BackColor = Color.Red
    End Sub
    Private Sub BPotP_Click(sender As System.Object, e As System.EventArgs) Handles BPotP.Click
        ToucheX = 6
        ToucheY = 6
        Affiche_PC()
        BPotP.BackColor = Color.Red
    End Sub
    Private Sub BPotM_Click(sender As System.Object, e As System.EventArgs) Handles BPotM.Click
        ToucheX = 7
        ToucheY = 6
        Affiche_PC()
        BPotM.BackColor = Color.Red
    End Sub
    Private Sub TimerDisplay_Tick(sender As System.Object, e As System.EventArgs) Handles TimerDisplay.Tick
        Info_Ok.Visible = False
        TimerDisplay.Enabled = False
    End Sub
    Private Sub BDebug_Click(sender As System.Object, e As System.EventArgs) Handles BDebug.Click
        ToucheX = 9
        ToucheY = 6
        Affiche_PC()
        BDebug.BackColor = Color.Red
    End Sub
End Class
