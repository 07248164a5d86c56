''' <summary>
''' Converts two kinds of input for a target machine. The first is a numbered sequence of BMP
''' frames, optionally extracted from a film by ffmpeg, which becomes a stream of 4-byte records for
''' the 4-pixel blocks that changed, with palette records and sound bytes mixed in. The second is an
''' 8-bit WAV, which becomes a stream holding 128 or 0 per output sample. The frame path reads
''' pixels into Pixel and decodes them through stride and Palette, both of which Button1_Click sets
''' before the helper functions use them. Pop_Son_Video and Pop_Son share IndexSon, so each
''' conversion resets it to 1024 before its loop. Paths are loaded from My.Settings on Load and
''' saved on FormClosing, and Calcul_Resolution sets WidthBmp and HeightBmp, which frame conversion
''' and the ffmpeg command both rely on.
''' </summary>
Public Class Convertisseur
    Dim Name_Hec As String = ""
    Private WidthBmp As Integer
    Private HeightBmp As Integer

    ''' <summary>
    ''' An RGB triple whose fields are named R, V and B. Its = and &lt;&gt; operators compare all
    ''' three channels, which the palette scan uses to test whether a colour is new.
    ''' </summary>
    Public Structure Coul
        Public R As Byte
        Public V As Byte
        Public B As Byte
        Public Shared Operator <>(ByVal h1 As Coul, ByVal h2 As Coul) As Boolean
            Return h1.R <> h2.R Or h1.V <> h2.V Or h1.B <> h2.B
        End Operator
        Public Shared Operator =(ByVal h1 As Coul, ByVal h2 As Coul) As Boolean
            Return h1.R = h2.R And h1.V = h2.V And h1.B = h2.B
        End Operator

    End Structure

    ''' <summary>
    ''' Counts how many of the three channels are equal, from 0 to 3. For example, (255,0,0) against
    ''' (255,0,255) gives 2.
    ''' </summary>
    Public Function Niv(h1 As Coul, h2 As Coul) As Byte
        Return CByte(If(h1.R = h2.R, 1, 0) + If(h1.V = h2.V, 1, 0) + If(h1.B = h2.B, 1, 0))
    End Function
    ''' <summary>
    ''' These initializers run while WidthBmp and HeightBmp are still 0, so offset is 0, stride is
    ''' 0, Taille is -1 and Pixel starts empty. Button1_Click recomputes all four before it reads
    ''' any frame.
    ''' </summary>
    Dim offset As Integer = WidthBmp Mod 4
    Dim stride As Integer = (WidthBmp * 3) + offset
    Dim Taille As Long = (stride * HeightBmp) - 1
    Dim Pixel(Taille) As Byte
    ''' <summary>
    ''' Holds the four 2-bit values of the block being encoded. Only indices 0 to 3 are read.
    ''' </summary>
    Private Grey(4) As Integer  'Public pour Capture Bmp.def à 16 couleurs
    ''' <summary>
    ''' Holds up to four colours found in the current frame. It persists across frames so that
    ''' unchanged colours can keep their slot index.
    ''' </summary>
    Private Palette(3) As Coul  'Public pour Capture Bmp.def à 4 couleurs
    ''' <summary>
    ''' The grey threshold for black-and-white mode, copied from TrackGamma on Load and on each
    ''' scroll.
    ''' </summary>
    Dim Gamma As Integer
    Dim X_Old As Integer = 0
    ''' <summary>
    ''' The row at which the next frame's block scan begins. It is reset to 0 unless a frame stopped
    ''' early.
    ''' </summary>
    Dim Y_Old As Integer = 0

    ''' <summary>
    ''' The default folder for every path below. Lect_Param replaces these values from the saved
    ''' settings.
    ''' </summary>
    Const CH As String = "C:\Users\utilisateur\Desktop\"
    Dim Chemin As String = CH
    Dim CheminFFMPEG As String = CH
    Dim CheminListBMP As String = CH
    Dim CheminSon As String = CH       'Répertoire pour choisir le fichier son
    Dim CheminDest As String = CH      'Répertoire de stockage Ecran et Son

    Private FichierSon As IO.FileStream
    ''' <summary>
    ''' Holds 1024 bytes read from the sound file for mixing into frames. IndexSon is the read
    ''' position, and a value above 1023 triggers a refill.
    ''' </summary>
    Private OctetSon() As Byte = New Byte(1023) {}
    Private IndexSon As Integer

    ''' <summary>
    ''' Collects one frame's records before they are written out. Index_Buff is the next free
    ''' position, and it goes back to 0 after each frame is written.
    ''' </summary>
    Private Buffer(66280) As Byte
    Dim COCO As Byte = 0
    Dim Index_Buff As Integer = 0

    Private Donnee_Source() As Byte
    Dim Name_Wav As String
    Dim Name_HecSon As String
    Private FichierSonSon As IO.FileStream
    Private OctetSonSon() As Byte = New Byte(1023) {}

    Private FichierHec As IO.FileStream
    Dim SW As IO.StreamWriter
    Private OctetHec() As Byte = New Byte(1023) {}
    Private IndexHec As Integer
    ''' <summary>
    ''' These are set when a WAV has been chosen and when an output sound file has been named.
    ''' ButtonTrait_Click checks both before it starts.
    ''' </summary>
    Dim Flag_Wav As Boolean = False
    Dim Flag_Hec As Boolean = False


    ''' <summary>
    ''' Selects the WAV encoder in ButtonTrait_Click. The radio buttons set it, and BASE is the
    ''' default.
    ''' </summary>
    Enum Encodage
        BASE = 0
        DAMP
        SD
        SCIE
        SAM
    End Enum

    Dim Type_enco As Encodage = Encodage.BASE

    ''' <summary>
    ''' Closing ends the dialog (under Mono, hiding it would leave the main window disabled), and
    ''' FormClosing saves the settings.
    ''' </summary>
    Private Sub BPExit_Click(sender As Object, e As EventArgs) Handles BPExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes two bytes from the sound buffer and returns the first plus half the second, where half
    ''' is a Byte division that rounds. It refills OctetSon when IndexSon has passed 1023.
    ''' </summary>
    Private Function Pop_Son_Video() As Byte
        Dim Temp As Byte
        Dim Temp2 As Byte
        ' The read and the reset to 0 are separate tests, so the buffer keeps being reused even
        ' after the stream can no longer read.
        If FichierSon.CanRead And IndexSon > 1023 Then
            FichierSon.Read(OctetSon, 0, 1024)
        End If

        If IndexSon > 1023 Then
            IndexSon = 0
        End If

        Temp = OctetSon(IndexSon)
        IndexSon += 1
        Temp2 = OctetSon(IndexSon) / 2
        IndexSon += 1
        Pop_Son_Video = Temp + Temp2
    End Function
    ''' <summary>
    ''' Appends one byte to the frame buffer. Every record the frame loop writes this way is 4 bytes
    ''' long, which is what the sound mixing step relies on.
    ''' </summary>
    Private Sub Push_Buffer(ByRef Octet As Byte)
        Buffer(Index_Buff) = Octet
        Index_Buff += 1
    End Sub


    ''' <summary>
    ''' Converts each frame img00001.bmp, img00002.bmp and so on, starting after NumericStart. Each
    ''' frame goes through colour-palette tracking, then block-change encoding, then optional
    ''' padding and sound mixing, and is then written to the destination file. The file gets an
    ''' optional 4-byte header and always ends with a 4-byte trailer.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Flag_BR As Boolean = CheckBR.Checked
        Dim Flag_Son As Boolean = False
        Dim Start, Fin As Integer

        Dim Image_Bmp As String 'Chemin de lecture des bmp
        Dim Bmp As System.Drawing.Bitmap
        Dim bmData As System.Drawing.Imaging.BitmapData

        Dim Old(WidthBmp, HeightBmp) As Integer  ' Définit l'image source
        Dim Actu(WidthBmp, HeightBmp) As Integer
        Dim Volume_Pixel, X, Y, Y_Total As Integer
        Dim Octets(3) As Byte
        Dim Out, Octet_Write, Octet_Diff As Integer
        Dim Flag As Boolean
        Dim Tampon_Couleur(3) As Coul
        Dim Seuil_Fragmentation As Integer
        Dim Ecart_Max As Integer
        Dim Seuil_Remplissage As Integer

        Dim Compteur_Total As Long = 0
        Dim Compteur_Frag As Long = 0
        Dim Image_Frag As Long = 0

        ' When CheckSon is checked, no sound file is opened or mixed. In that case short-record
        ' tags may reach 255, while with sound they stay below 64.
        Flag_Son = CheckSon.Checked
        If Not Flag_Son Then
            Ecart_Max = 64
        Else
            Ecart_Max = 256
        End If

        If Name_Hec = "" And Not Flag_Son Then
            MsgBox("Chargez un fichier son d'abord !")
            Exit Sub
        End If

        Trace.Text = ""

        ' Setting IndexSon to 1024 makes the first Pop_Son_Video call load the first 1024 bytes.
        If Not Flag_Son Then
            FichierSon = New IO.FileStream(Name_Hec, IO.FileMode.Open)
            FichierSon.Position = 0
            IndexSon = 1024
        End If

        Label10.Visible = False

        ' Gives the same stride as GDI's padding of each 24-bit row to a multiple of 4 bytes. For
        ' example, width 10 gives 30 + 2 = 32. Widths from Calcul_Resolution are multiples of 4,
        ' so offset is 0 for them.
        offset = WidthBmp Mod 4
        stride = (WidthBmp * 3) + offset
        Taille = (stride * HeightBmp) - 1
        ReDim Pixel(Taille)


        Start = NumericStart.Value
        ' If NumericNombre is 0, Fin becomes 0 and the loop runs until the next numbered file is
        ' missing. For example, Start 10 with Nombre 5 gives Fin 15, which processes img00011 to
        ' img00015.
        If NumericNombre.Value <> 0 Then
            Fin = Start + NumericNombre.Value
        Else
            Fin = 0
        End If

        Dim MyStream As New IO.FileStream(CheminDest & "/" & TNomFile.Text & "." & TNomExt.Text, IO.FileMode.Create)

        ' Writes the header bytes 0, &H08, &H04, 1, taken from 2052 = &H804 split into high and
        ' low bytes. Out starts at 0 here.
        If Flag_BR Then
            Dim data As Integer = 2052  'x804
            Octets(0) = 0
            Octets(1) = (data And &HFF00) >> 8
            Octets(2) = data And &HFF
            Octets(3) = 1

            Buffer(Out) = Octets(0) : Out += 1
            Buffer(Out) = Octets(1) : Out += 1
            Buffer(Out) = Octets(2) : Out += 1
            Buffer(Out) = Octets(3) : Out += 1
            MyStream.Write(Buffer, 0, Out)
            Out = 0
        End If

        Seuil_Fragmentation = NumericFrag.Value
        Seuil_Remplissage = NumericRemp.Value
        ' Flag marks the first frame. While it is set, every block is emitted whatever Old holds,
        ' and no padding is added.
        Flag = True
        For i = 0 To 3
            Palette(i).R = 0 : Palette(i).V = 0 : Palette(i).B = 0
        Next
        Do
            Start = Start + 1
            ' Pads the number to five digits. For example, 7 gives img00007.bmp, which matches the
            ' img%05d.bmp pattern passed to ffmpeg.
            Image_Bmp = "img" & Strings.Right("00000" & Start.ToString, 5) & ".bmp"
            Image_Bmp = CheminListBMP & "/" & Image_Bmp

            Bmp = Image.FromFile(Image_Bmp)

            ' Copies the locked 24-bit rows into Pixel, where each pixel is stored as blue, green,
            ' red at offset X*3 + Y*stride.
            bmData = Bmp.LockBits(New Rectangle(0, 0, WidthBmp, HeightBmp), Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format24bppRgb)
            Runtime.InteropServices.Marshal.Copy(bmData.Scan0, Pixel, 0, Pixel.Length)
            Bmp.UnlockBits(bmData)
            Me.PictureBox1.Image?.Dispose() : Me.PictureBox1.Image = Bmp : System.Windows.Forms.Application.DoEvents()


            ' In colour mode, the frame's distinct colours are collected in the order they first
            ' appear. Slots past the number found keep the previous frame's values. A fifth
            ' distinct colour asks whether to go on, and answering No closes the files and stops.
            If CheckNb.Checked = False Then
                Dim Nb_Couleurs As Integer = 0
                For i = 0 To 3
                    Tampon_Couleur(i).R = Palette(i).R
                    Tampon_Couleur(i).V = Palette(i).V
                    Tampon_Couleur(i).B = Palette(i).B
                Next
                For Y = 0 To HeightBmp - 1
                    For X = 0 To WidthBmp - 1
                        Dim Coul As Coul = ExtractColor(X, Y, Pixel)
                        Select Case Nb_Couleurs
                            Case Is = 0 : Palette(0).R = Coul.R : Palette(0).V = Coul.V : Palette(0).B = Coul.B : Nb_Couleurs = 1
                            Case Is = 1 : If Palette(0) <> Coul Then Palette(1).R = Coul.R : Palette(1).V = Coul.V : Palette(1).B = Coul.B : Nb_Couleurs = 2
                            Case Is = 2 : If Palette(0) <> Coul And Palette(1) <> Coul Then Palette(2).R = Coul.R : Palette(2).V = Coul.V : Palette(2).B = Coul.B : Nb_Couleurs = 3
                            Case Is = 3 : If Palette(0) <> Coul And Palette(1) <> Coul And Palette(2) <> Coul Then Palette(3).R = Coul.R : Palette(3).V = Coul.V : Palette(3).B = Coul.B : Nb_Couleurs = 4
                            Case Is >= 4 : If Palette(0) <> Coul And Palette(1) <> Coul And Palette(2) <> Coul And Palette(3) <> Coul Then
                                    Nb_Couleurs += 1
                                    Trace.AppendText("erreur de +4 couleurs !" & Chr(13))
                                    Dim MyAnswer As MsgBoxResult = MsgBox("On continu ?", MsgBoxStyle.YesNo, "Erreur plus de 4 couleurs sur image !")
                                    If MyAnswer = MsgBoxResult.No Then
                                        If Not Flag_Son Then FichierSon.Close()
                                        MyStream.Close() : Exit Sub
                                    End If
                                End If
                        End Select
                    Next
                Next

                ' Mat(i, j) holds how many channels new colour i shares with last frame's colour
                ' in slot j.
                Dim Mat(3, 3) As Object
                For i = 0 To 3
                    For j = 0 To 3
                        Mat(i, j) = Niv(Palette(i), Tampon_Couleur(j))
                    Next
                Next


                Dim niveau As Integer
                Y_Total = 0
                ' Matches slots from 3 equal channels down to 0. A matched new colour has its
                ' whole row set to 255 so that it cannot match again, and it is copied into the
                ' old slot it matched. Y_Total counts exact matches.
                For niveau = 3 To 0 Step -1
                    For colsource = 0 To 3
                        For colace = 0 To 3
                            If Mat(colace, colsource) = niveau Then
                                Mat(colace, 0) = 255 : Mat(colace, 1) = 255 : Mat(colace, 2) = 255 : Mat(colace, 3) = 255
                                Tampon_Couleur(colsource).R = Palette(colace).R
                                Tampon_Couleur(colsource).V = Palette(colace).V
                                Tampon_Couleur(colsource).B = Palette(colace).B
                                If niveau = 3 Then Y_Total += 1
                            End If
                        Next
                    Next
                Next
                ' When all four colours match exactly, the palette is reordered into last frame's
                ' slot order and no palette record is needed. Otherwise a palette record is
                ' written from the order of discovery.
                If Y_Total = 4 Then
                    For i = 0 To 3
                        Palette(i).R = Tampon_Couleur(i).R : Palette(i).V = Tampon_Couleur(i).V : Palette(i).B = Tampon_Couleur(i).B
                    Next
                Else
                    Dim tabnomcoul(7) As String
                    tabnomcoul = {"Noir", "Rouge", "Vert", "Jaune", "Bleu", "Magneta", "Cyan", "Blanc"}
                    Dim Coul1, Coul2, Coul3, Coul4 As Byte
                    'Positionne Palette suivant binaire msb=B lsb=R (compatibilité java bug Hector 2)
                    Coul1 = 0 : Coul2 = 0 : Coul3 = 0 : Coul4 = 0 : Octets(3) = 0
                    ' Each colour becomes a 3-bit code, with 1 for R, 2 for V and 4 for B whenever
                    ' that channel is nonzero. For example, a red entry gives 1 and a blue one
                    ' gives 4.
                    If Palette(0).R <> 0 Then Coul1 = Coul1 + 1
                    If Palette(0).V <> 0 Then Coul1 = Coul1 + 2
                    If Palette(0).B <> 0 Then Coul1 = Coul1 + 4
                    If Palette(1).R <> 0 Then Coul2 = Coul2 + 1
                    If Palette(1).V <> 0 Then Coul2 = Coul2 + 2
                    If Palette(1).B <> 0 Then Coul2 = Coul2 + 4
                    If Palette(2).R <> 0 Then Coul3 = Coul3 + 1
                    If Palette(2).V <> 0 Then Coul3 = Coul3 + 2
                    If Palette(2).B <> 0 Then Coul3 = Coul3 + 4
                    If Palette(3).R <> 0 Then Coul4 = Coul4 + 1
                    If Palette(3).V <> 0 Then Coul4 = Coul4 + 2
                    If Palette(3).B <> 0 Then Coul4 = Coul4 + 4

                    ' Writes two 4-byte records, each with a 0 tag and an address, that pack two
                    ' colour codes into one byte as low code + 8 × high code. For example, colour
                    ' 0 red (1) with colour 2 blue (4) gives 1 + 32 = 33.
                    Push_Buffer(0)
                    Octet_Write = 4096
                    Octet_Diff = Octet_Write
                    Push_Buffer((Octet_Write And &HFF00) >> 8)
                    Push_Buffer(Octet_Write And &HFF)
                    Push_Buffer((Coul1) + (Coul3 * 8))
                    Push_Buffer(0)


                    Octet_Write = 6144
                    Octet_Diff = Octet_Write
                    Push_Buffer((Octet_Write And &HFF00) >> 8)
                    Push_Buffer(Octet_Write And &HFF)
                    Push_Buffer((Coul2) + (Coul4 * 8))


                    System.Windows.Forms.Application.DoEvents()

                End If

            End If
            'Lecture en Noir et Blanc
            '-----------------------
            Y_Total = 0
            ' Y_Total is reused from here on as the count of changed blocks written for this
            ' frame.
            Taille = 0
            Out = 0

            ' Starts above any block address, so the first changed block of a frame gives Out
            ' below 0 and is written as a long record.
            Octet_Diff = 393215
            For Y = Y_Old To HeightBmp - 1

                ' Each step covers four pixels, one block, which is packed two bits per pixel. For
                ' example, Grey values 2,0,2,0 pack to 0<<6 | 2<<4 | 0<<2 | 2 = 34.
                For X = 0 To WidthBmp - 4 Step 4


                    Grey(0) = Color(X + 0, Y, Pixel)
                    Grey(1) = Color(X + 1, Y, Pixel)
                    Grey(2) = Color(X + 2, Y, Pixel)
                    Grey(3) = Color(X + 3, Y, Pixel)

                    ' Old keeps the last emitted value of each pixel across frames, so a block is
                    ' written only when one of its four pixels changed.
                    If (Old(X + 0, Y) <> Grey(0) Or Old(X + 1, Y) <> Grey(1) Or Old(X + 2, Y) <> Grey(2) Or Old(X + 3, Y) <> Grey(3)) Or Flag = True Then
                        Y_Total += 1
                        Old(X + 0, Y) = Grey(0)
                        Old(X + 1, Y) = Grey(1)
                        Old(X + 2, Y) = Grey(2)
                        Old(X + 3, Y) = Grey(3)

                        If Flag_BR Then
                            ' The address is the base + X/4 + Y × row width. For example, without
                            ' the header option, X = 8 and Y = 2 give 49152 + 2 + 128 = 49282.
                            Octet_Write = 16384 + (X / 4) + (Y * 32) '110000000000000 = 49152   %100000000000000 = 16384
                        Else
                            Octet_Write = 49152 + (X / 4) + (Y * 64) '110000000000000 = 49152   %100000000000000 = 16384
                        End If
                        Out = Octet_Write - Octet_Diff
                        ' Short record: a tag of 1..Ecart_Max-1 giving the distance from the
                        ' previous record's last block. For example, with Octet_Diff 49282 and a
                        ' changed block at 49285, Out = 3.
                        If Out < Ecart_Max And Out > 0 Then
                            Push_Buffer(Out)
                            Push_Buffer(Grey(3) << 6 Or Grey(2) << 4 Or Grey(1) << 2 Or Grey(0))

                            ' A short record always holds three blocks: the changed one and the
                            ' next two, whether or not those changed. X moves past them so the
                            ' outer loop skips them, and Octet_Diff ends at the last block's
                            ' address, so that block plus 3 gives the next tag of 3.
                            Dim X_Bloc As Integer = X
                            For i As Integer = 1 To 2
                                X += 4 : X_Bloc += 4
                                If Flag_BR Then
                                    Octet_Diff = 16384 + (X_Bloc / 4) + (Y * 32) '110000000000000 = 49152   %100000000000000 = 16384
                                Else
                                    Octet_Diff = 49152 + (X_Bloc / 4) + (Y * 64) '110000000000000 = 49152   %100000000000000 = 16384
                                End If


                                ' Past the row end, X is moved back and a zero byte fills the
                                ' slot, which keeps the record at 4 bytes.
                                If X_Bloc <= WidthBmp - 4 Then
                                    Grey(0) = Color(X + 0, Y, Pixel)
                                    Grey(1) = Color(X + 1, Y, Pixel)
                                    Grey(2) = Color(X + 2, Y, Pixel)
                                    Grey(3) = Color(X + 3, Y, Pixel)

                                    Old(X + 0, Y) = Grey(0)
                                    Old(X + 1, Y) = Grey(1)
                                    Old(X + 2, Y) = Grey(2)
                                    Old(X + 3, Y) = Grey(3)
                                    Push_Buffer(Grey(3) << 6 Or Grey(2) << 4 Or Grey(1) << 2 Or Grey(0))
                                Else
                                    X -= 4 : Push_Buffer(0)
                                End If
                            Next

                        Else
                            ' A long record is a 0 tag, the high and low address bytes, and one
                            ' block. It is used when the gap is 0 or less, or at least Ecart_Max.
                            Push_Buffer(0)
                            If Flag_BR Then
                                Octet_Write = 16384 + (X / 4) + (Y * 32) '110000000000000 = 49152   %100000000000000 = 16384
                            Else
                                Octet_Write = 49152 + (X / 4) + (Y * 64) '110000000000000 = 49152   %100000000000000 = 16384
                            End If
                            Push_Buffer((Octet_Write And &HFF00) >> 8)
                            Push_Buffer(Octet_Write And &HFF)
                            Push_Buffer(Grey(3) << 6 Or Grey(2) << 4 Or Grey(1) << 2 Or Grey(0))
                            Octet_Diff = Octet_Write
                        End If

                    End If
                Next


                ' After each row, if the count of written blocks has reached the threshold, one is
                ' taken off and the frame is counted as fragmented. The Else branch runs only when
                ' Y_Total is 0 or less while still at or above the threshold; it saves the row in
                ' Y_Old so the next frame resumes there, and ends the row loop.
                If Y_Total >= Seuil_Fragmentation Then
                    If Y_Total > 0 Then
                        Y_Total -= 1
                        ' Image_Frag remembers the frame already counted, so a frame adds to
                        ' Compteur_Frag once however many rows pass the threshold.
                        If Start <> Image_Frag Then Compteur_Frag += 1
                        Image_Frag = Start
                    Else
                        Y_Old = Y
                        Trace.AppendText("Image trop chargée à Y=" & Y.ToString & vbLf)
                        Y = HeightBmp + 4
                    End If
                End If

            Next

            ' Resuming at Y_Old happens only when the frame ended at or above the threshold.
            ' Otherwise the next frame scans from row 0.
            If Y_Total < Seuil_Fragmentation Then Y_Old = 0
            ' Adds dummy records (0, &HBF, &HFF, 0) until Volume_Pixel, the previous frame's block
            ' count, reaches Seuil_Remplissage. For example, 10 blocks against a threshold of 25
            ' adds 15 records. Compteur_Total counts these records.
            Do While Volume_Pixel < Seuil_Remplissage And Not (Flag) And Y_Old = 0


                Volume_Pixel += 1

                Push_Buffer(0)

                Octet_Write = 49151
                Octet_Diff = Octet_Write
                Push_Buffer((Octet_Write And &HFF00) >> 8)
                Push_Buffer(Octet_Write And &HFF)
                Push_Buffer(0)
                Compteur_Total += 1

            Loop

            ' Adds one sound value to the first byte of each 4-byte record, which is the tag
            ' position.
            If Not (Flag_Son) Then
                For i As Integer = 0 To Index_Buff - 4 Step 4
                    Buffer(i) += Pop_Son_Video()
                Next
            End If


            ' Clearing Flag ends the first-frame behaviour. Volume_Pixel carries this frame's
            ' block count into the next frame's padding test.
            Flag = False
            Volume_Pixel = Y_Total

            MyStream.Write(Buffer, 0, Index_Buff)
            Index_Buff = 0

            System.Windows.Forms.Application.DoEvents()
            ' Computes the next file name so the loop test can stop when that frame does not
            ' exist.
            Image_Bmp = "img" & Strings.Right("00000" & (Start + 1).ToString, 5) & ".bmp"
        Loop Until FileIO.FileSystem.FileExists(CheminListBMP & "/" & Image_Bmp) = False Or Start = Fin

        Out = 0
        ' Writes the closing 4-byte record 0, 1, 1, 0 after the last frame.
        Buffer(Out) = 0 : Out += 1   'Ecriture du 1er octet !!!!!
        Buffer(Out) = 1 : Out += 1
        Buffer(Out) = 1 : Out += 1
        Buffer(Out) = 0 : Out += 1
        MyStream.Write(Buffer, 0, Out)
        Out = 0

        MyStream.Close() : If Not (Flag_Son) Then FichierSon.Close()

        Label10.Visible = True
        Trace.AppendText("Nombre d'image comblées " & Compteur_Total & " sur " & Start & vbCrLf)
        Trace.AppendText("Nombre d'image fragmentées " & Compteur_Frag & " sur " & Start & vbCrLf)
    End Sub


    ''' <summary>
    ''' Turns a pixel into 2 or 0 using weights 76, 151 and 28, which sum to 255, followed by
    ''' &gt;&gt;8. For example, white gives 255*255 &gt;&gt; 8 = 254, which is 2 for any Gamma below
    ''' 254.
    ''' </summary>
    Function Gris(xg As Integer, yg As Integer, ByRef Tbl_Pixel() As Byte) As Byte
        Dim Bb As Byte
        Dim bleu As Integer = Tbl_Pixel((xg * 3) + (yg * stride))
        Dim vert As Integer = Tbl_Pixel((xg * 3) + 1 + (yg * stride))
        Dim rouge As Integer = Tbl_Pixel((xg * 3) + 2 + (yg * stride))

        Bb = ((28 * bleu) + (151 * vert) + (76 * rouge)) >> 8
        If Bb > Gamma Then Bb = 2 Else Bb = 0
        Return Bb
    End Function


    ''' <summary>
    ''' Returns the pixel's 2-bit value, taken from the grey threshold in black-and-white mode or
    ''' from its palette index otherwise.
    ''' </summary>
    Function Color(xg As Integer, yg As Integer, ByRef Tbl_Pixel() As Byte) As Byte
        Dim Bb As Byte
        If CheckNb.Checked = True Then 'noir et blanc
            Bb = Gris(xg, yg, Tbl_Pixel)
        Else
            Bb = Color_Search(xg, yg, Tbl_Pixel)
        End If
        Return Bb
    End Function

    ''' <summary>
    ''' Returns the index of the palette entry equal to the pixel. The loop does not stop early, so
    ''' with duplicate entries the last match wins.
    ''' </summary>
    Function Color_Search(xg As Integer, yg As Integer, ByRef Tbl_Pixel() As Byte) As Byte
        Dim Scolor As Coul
        Dim Sw As Byte
        Dim Sindex As Byte

        Scolor.B = Tbl_Pixel((xg * 3) + (yg * stride))
        Scolor.V = Tbl_Pixel((xg * 3) + 1 + (yg * stride))
        Scolor.R = Tbl_Pixel((xg * 3) + 2 + (yg * stride))
        ' 254 marks that nothing was found. An unmatched pixel writes "." to Trace and returns
        ' index 0.
        Sw = 254 : Sindex = 0
        Do While Sindex <= 3
            If Scolor.R = Palette(Sindex).R And
                   Scolor.V = Palette(Sindex).V And
                   Scolor.B = Palette(Sindex).B Then Sw = Sindex
            Sindex += 1
        Loop
        If Sw > 4 Then
            Trace.AppendText(".")
            Sw = 0
        End If
        Color_Search = Sw
    End Function

    ''' <summary>
    ''' Reads a pixel's blue, green and red bytes from the frame buffer using the current stride.
    ''' </summary>
    Function ExtractColor(xg As Integer, yg As Integer, ByRef Tbl_Pixel() As Byte) As Coul
        Dim Scolor As Coul
        Scolor.B = Tbl_Pixel((xg * 3) + (yg * stride))
        Scolor.V = Tbl_Pixel((xg * 3) + 1 + (yg * stride))
        Scolor.R = Tbl_Pixel((xg * 3) + 2 + (yg * stride))

        ExtractColor = Scolor
    End Function


    ''' <summary>
    ''' Width is 4 × Resol_H, and height is three quarters of it after Integer rounding. For
    ''' example, 32 gives 128×96, while 28 gives 112 wide and the special height of 77 instead of
    ''' 84.
    ''' </summary>
    Private Sub Calcul_Resolution()
        WidthBmp = 4 * Resol_H.Value
        HeightBmp = WidthBmp * 3 / 4
        If WidthBmp = 112 Then
            HeightBmp = 77
        End If
        LLarg.Text = WidthBmp.ToString
        LLong.Text = HeightBmp.ToString
    End Sub

    Private Sub Resol_H_ValueChanged(sender As Object, e As EventArgs) Handles Resol_H.ValueChanged
        Calcul_Resolution()
    End Sub

    ''' <summary>
    ''' Saves the paths currently shown in the labels, including any placeholder text. Lect_Param
    ''' shows a placeholder again on the next load when the folder does not exist.
    ''' </summary>
    Private Sub MAJ_Param()
        My.Settings.Repertoire_FFMPEG = LabelFFMPEG.Text
        My.Settings.Repertoire_VBH = LabelPath.Text
        My.Settings.Repertoire_ListBMP = LabelListBMP.Text
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Loads the ffmpeg path, destination folder, frame folder and sound file from settings. Each
    ''' one falls back when its file or folder is missing: the ffmpeg path becomes ffmpeg in the
    ''' current directory and the folders get a prompt text.
    ''' </summary>
    Private Sub Lect_Param()
        My.Application.SaveMySettingsOnExit = True

        If IO.File.Exists(My.Settings.Repertoire_FFMPEG) Then
            CheminFFMPEG = My.Settings.Repertoire_FFMPEG
        Else
            CheminFFMPEG = CurDir() & "\ffmpeg"
            My.Settings.Repertoire_FFMPEG = CheminFFMPEG
        End If

        LabelFFMPEG.Text = CheminFFMPEG

        If IO.Directory.Exists(My.Settings.Repertoire_VBH) Then
            CheminDest = My.Settings.Repertoire_VBH
        Else
            CheminDest = "Définissez le répertoire !"
        End If

        LabelPath.Text = CheminDest

        If IO.Directory.Exists(My.Settings.Repertoire_ListBMP) Then
            CheminListBMP = My.Settings.Repertoire_ListBMP
        Else
            CheminListBMP = "Définissez le répertoire !"
        End If

        LabelListBMP.Text = CheminListBMP

        If IO.File.Exists(My.Settings.Fichier_SND) Then Name_Hec = My.Settings.Fichier_SND
        LabelHec.Text = Name_Hec
        LabelHec2.Text = Name_Hec

        ' This flag is set even when no saved sound file was found.
        Flag_Hec = True

    End Sub

    Private Sub Convertisseur_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MAJ_Param()
    End Sub

    ''' <summary>
    ''' The settings must be read before Calcul_Resolution and Gamma so that the form's paths and
    ''' sizes are ready before any button is used.
    ''' </summary>
    Private Sub Convertisseur_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.AutoScroll = MainForm.AscenseurSurFrameToolStripMenuItem.Checked
        Lect_Param() : Calcul_Resolution()

        Gamma = TrackGamma.Value
        LGamma.Text = Gamma.ToString

        RichTB.Text = My.Resources.Hlp_son
        Trace.Text = My.Resources.HLP_Video

    End Sub


    Private Sub TrackGamma_Scroll(sender As Object, e As EventArgs) Handles TrackGamma.Scroll
        Gamma = TrackGamma.Value
        LGamma.Text = Gamma.ToString
    End Sub

    Private Sub BClear_Click(sender As Object, e As EventArgs) Handles BClear.Click
        MessageBox.Show("Attention operation qui dure quelques secondes..." & vbCrLf & " Attendez le message de reussite! ", "Attention", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Deletes every file in the frame folder through the Scripting.FileSystemObject COM
        ' object.
        CreateObject("Scripting.FileSystemObject").DeleteFile(CheminListBMP & "/*.*")
        MessageBox.Show("C'et bon ! Les fichiers sont effacés..." & vbCrLf, "Pas trop long ?", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Bffmpeg_Click(sender As Object, e As EventArgs) Handles Bffmpeg.Click
        Dim Fichier_Film As String
        Dim CommandL As String

        Dim ofdFilm As New OpenFileDialog With {
            .Filter = "Film |*.MP4;*.AVI;*.mp4;*.avi",
            .InitialDirectory = LabelPath.Text,
            .Multiselect = False,
            .CheckFileExists = False
        }
        If ofdFilm.ShowDialog() = DialogResult.OK Then
            Fichier_Film = "-i " & Chr(34) & ofdFilm.FileName & Chr(34)

            ' Asks ffmpeg for 10 frames per second, at most 5000 frames, resized to the current
            ' WidthBmp×HeightBmp, and saved as numbered images.
            CommandL = Fichier_Film & " -r 10 -vframes 5000 -s " & WidthBmp.ToString & "x" & HeightBmp.ToString & " -f image2 "

            CommandL = CommandL & Chr(34) & CheminListBMP & "/img%05d.bmp" & Chr(34)

            ' Returns once ffmpeg has cut the film into frames.
            Process.Start(CheminFFMPEG, CommandL).WaitForExit()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the sound file whose bytes are mixed into the frame stream. The dialog starts from
    ''' the label's current value when one is set.
    ''' </summary>
    Private Sub ButtonSon_Click(sender As Object, e As EventArgs) Handles ButtonSon.Click

        Dim ofdSnd As New OpenFileDialog With {
            .Filter = "Sound Hector Files|*.snd"
        }
        If LabelHec2.Text <> "..." Then
            CheminSon = LabelHec2.Text
        End If
        ofdSnd.InitialDirectory = CheminSon
        ofdSnd.Multiselect = False
        ofdSnd.CheckFileExists = False
        If ofdSnd.ShowDialog() = DialogResult.OK Then
            Name_Hec = ofdSnd.FileName
            LabelHec.Text = Name_Hec
            LabelHec2.Text = Name_Hec : My.Settings.Fichier_SND = Name_Hec
            Flag_Hec = True
        End If

    End Sub

    ''' <summary>
    ''' Chooses the folder where the frame stream file is created.
    ''' </summary>
    Private Sub ButtonDest_Click(sender As Object, e As EventArgs) Handles ButtonDest.Click
        Dim fbd As New FolderBrowserDialog With {
            .SelectedPath = CheminDest
        }
        If fbd.ShowDialog() = DialogResult.OK Then
            CheminDest = fbd.SelectedPath
            LabelPath.Text = CheminDest

        End If
    End Sub

    ''' <summary>
    ''' The gamma controls only matter for the grey threshold, so they are shown only in
    ''' black-and-white mode.
    ''' </summary>
    Private Sub CheckNb_CheckedChanged(sender As Object, e As EventArgs) Handles CheckNb.CheckedChanged

        TrackGamma.Visible = CheckNb.Checked
        LGamma.Visible = CheckNb.Checked
        Label2.Visible = CheckNb.Checked

    End Sub

    ''' <summary>
    ''' IndexSon is shared with Pop_Son_Video. Each conversion sets it to 1024 before its loop, so the
    ''' first call fills the buffer.
    ''' </summary>
    Private Function Pop_Son() As Byte
        Dim Temp As Byte
        ' Returns one raw byte per call. It reads the next 1024 bytes from the WAV whenever the
        ' position has passed 1023.
        If FichierSonSon.CanRead And IndexSon > 1023 Then
            FichierSonSon.Read(OctetSonSon, 0, 1024) : IndexSon = 0
        End If
        If IndexSon > 1023 Then IndexSon = 0
        Temp = OctetSonSon(IndexSon)
        IndexSon += 1
        Pop_Son = Temp
    End Function

    ''' <summary>
    ''' Buffers bytes and writes them only as full 1024-byte blocks. A partly filled block stays in
    ''' memory until more bytes arrive.
    ''' </summary>
    Private Sub Push_Hec(ByVal Octet As Byte)
        OctetHec(IndexHec) = Octet : IndexHec += 1
        If IndexHec > 1023 Then
            FichierHec.Write(OctetHec, 0, 1024) : IndexHec = 0
        End If
    End Sub

    ''' <summary>
    ''' Chooses the WAV to convert and sets Flag_Wav.
    ''' </summary>
    Private Sub ButtonWav_Click(sender As Object, e As EventArgs) Handles ButtonWav.Click
        Dim ofd As New OpenFileDialog With {
                .Filter = "Wave Files|*.wav",
                .InitialDirectory = "C:\Users\utilisateur\Desktop\VB\SoundHector",
                .Multiselect = False
}
        If ofd.ShowDialog() = DialogResult.OK Then
            Name_Wav = ofd.FileName : LabelWav.Text = Name_Wav
            Flag_Wav = True
        End If
    End Sub

    ''' <summary>
    ''' Names the output sound file. It also stores that name as the saved sound file, which
    ''' Lect_Param later loads into Name_Hec.
    ''' </summary>
    Private Sub ButtonSav_Click(sender As Object, e As EventArgs) Handles ButtonSav.Click
        Dim sfd As New SaveFileDialog With {
            .Filter = "Sound Hector Files|*.snd",
            .InitialDirectory = "C:\Users\utilisateur\Desktop\VB\VB_HectorSD_2.3\bin\Release\Video\",
            .CheckFileExists = False
       }
        If sfd.ShowDialog() = DialogResult.OK Then

            Name_HecSon = sfd.FileName : LabelHec2.Text = Name_HecSon : LabelHec.Text = Name_HecSon
            My.Settings.Fichier_SND = Name_HecSon
            Flag_Hec = True
        End If
    End Sub

    ''' <summary>
    ''' Converts the WAV, treating each byte as an unsigned sample centred on 128. Groups of bytes
    ''' are averaged down to the output rate, optionally held for six outputs, and passed through
    ''' the selected encoder, which writes 128 or 0 per output sample.
    ''' </summary>
    Private Sub ButtonTrait_Click(sender As Object, e As EventArgs) Handles ButtonTrait.Click
        Dim FSW As Double                       'rapport fréquence source à écrire / fréquence fichier son source   
        Dim Temp_Byte As Integer                'somme des octets source lus
        Dim Out As Integer                      'Octet de retour
        Dim X As Integer                        'Accumulateur pour démodulateur delta-codeur             
        Dim Old As Integer
        Dim E1, E2 As Integer                   ' 2 erreurs de codage pour le SAM
        Dim Temp As Double
        Dim Sigma As Double = 0
        Dim Damp As Integer
        Dim Y As Integer
        Dim taille_total As Long = 0
        Dim taille_ecrite As Long = 0
        Dim Integ As Integer                    'Intégrateur des encodeurs Base et Damp
        Dim Secondes As Integer                 'Durée produite en secondes
        Dim Out_total As Integer                'Durée totale du film
        Dim Out_max As Integer
        Dim Temp_Val As Double
        Dim Count As Integer = 0
        Dim lu_val As Byte = 0
        Dim Compteur As Integer
        Dim Resample As Integer = 0

        Dim Octets(0) As Byte

        If Flag_Wav = False Then
            MsgBox("Chargez un WAV d'abord !") : Exit Sub
        End If
        If Flag_Hec = False Or Name_HecSon = "" Then
            MsgBox("Sélectionnez un fichier à écrire d'abord !") : Exit Sub
        End If

        ' FSW is output rate / source rate, and it must be 1 or less. For example, 16000/44100 ≈
        ' 0.3628, so a file of 441060 bytes gives (441060 − 60) × 0.3628 ≈ 160000 outputs.
        FSW = CType(Freq_Out.Value / CInt(NumericSource.Value), Double) 'conversion de type obligatoire sinon Calcul faux
        Damp = CInt(NumericDamp.Value)
        If FSW > 1 Then MsgBox("La fréquence source DOIT être supérieure ou égale à la fréquence à produire (désolé !) ") : Exit Sub
        'Ouverture du Wav
        FichierSonSon = New IO.FileStream(Name_Wav, IO.FileMode.Open)
        'Affectation de la taille max necessaire
        taille_total = Int((FichierSonSon.Length - 60) * FSW)
        ProgressBar1.Maximum = taille_total / 100
        FichierSonSon.Position = 60              'Position au début des samples
        IndexSon = 1024

        ' Output starts at byte 60, so this method never writes the first 60 bytes.
        FichierHec = New IO.FileStream(Name_HecSon, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None) 'Ouverture canal de sortie
        FichierHec.Position = 60
        IndexHec = 0

        ' The SAM error weight is the slider percentage as a fraction. For example, 50 gives 0.5.
        Temp_Val = TrackDi.Value / 100
        Resample = 5

        ' Resample is fixed at 5, so one WAV value feeds 6 output samples. For example, 1000001
        ' samples at the output rate allow 6000000 outputs.
        If Check1_6.Checked Then  'Re-échantillonne : une valeur du wav pour Resample + 1 samples produits Hec.

            taille_total = (taille_total - 1) * (Resample + 1)
        End If

        ProgressBar1.Maximum = taille_total / 100
        Out_total = NumericTemps.Value
        Integ = 0
        Compteur = 0

        ' Stops either at the computed output size or after NumericTemps seconds of source have
        ' been consumed.
        While taille_ecrite < taille_total And Secondes < Out_total   'Boucle principale !!!

            Compteur += 1
            ' With resampling on, a new value is read only when Compteur passes 5, which is every
            ' sixth output. Compteur starts at 0, so the first five outputs use lu_val's initial
            ' 0.
            If Compteur > Resample Or Not (Check1_6.Checked) Then

                Compteur = 0
                Temp_Byte = 0 : Y = 0
                ' Temp carries the leftover fraction between outputs. With FSW 0.3628, it goes
                ' 0.36, 0.73, 1.09, so three bytes are averaged and 0.09 is kept.
                While Temp < 1
                    Temp_Byte += Pop_Son() : Temp += FSW : Y += 1
                End While
                ' Count totals the source bytes used, and a second passes each time it exceeds the
                ' source rate.
                Count += Y
                If Count > NumericSource.Value Then
                    Count -= NumericSource.Value : Secondes += 1

                End If

                lu_val = Temp_Byte / Y
                Temp -= 1
            End If

            Select Case Type_enco
                Case Encodage.SCIE
                    'Encodeur Scie
                    X = lu_val - 128 'Surainnage voice
                    ' SCIE compares the sample against a sawtooth that rises by NumericScie each
                    ' output and wraps to −128 once it passes 127. It outputs 128 while the sample
                    ' is below the ramp.
                    Out_max = Out_max + NumericScie.Value
                    If Out_max > 127 Then Out_max = -128

                    If X < Out_max Then Octets(0) = 128 Else Octets(0) = 0
                Case Encodage.SAM
                    'Encodeur SAM
                    'Premier Intégrateur (Accumulateur)
                    X = lu_val - 128 'Surainnage voice
                    ' SAM subtracts Temp_Val × the older error and adds (1 + Temp_Val) × the
                    ' latest one. For example, with Temp_Val 0.5, E1 20, E2 10 and a sample of
                    ' 138: X = 10 − 5 + 30 = 35, so the output is 128 and then E1 = 35 − 127 = −92
                    ' and E2 = 20.
                    X -= (Temp_Val * E2) 'Estimateur erreur
                    X += ((1 + Temp_Val) * E1) 'Relance erreur précédent Pondération ici +
                    'Comparateur
                    If X > 0 Then Octets(0) = 128 : Out = 127 Else Octets(0) = 0 : Out = -127
                    'Soustraction
                    E2 = E1 : E1 = X - Out 'Soustraction  
                    ' Clamps the error to ±255 so the feedback stays bounded.
                    If E1 > 255 Then E1 = 255
                    If E1 < -255 Then E1 = -255
                Case Encodage.SD
                    'Encodeur SD
                    X = lu_val - 128 'Surainnage voice
                    ' SD subtracts the last output (±110) and accumulates the result into Sigma,
                    ' and the sign of Sigma gives the output. For example, two samples of 138 give
                    ' Sigma 10 (output 128) and then 10 − 110 − 90 = −90... rather Sigma goes 10
                    ' then −90, giving output 0.
                    X -= Old
                    Sigma += X
                    If Sigma >= 0 Then Octets(0) = 128 : Old = 110 Else Octets(0) = 0 : Old = -110
                Case Encodage.DAMP
                    'Encodeur DAMP
                    X = lu_val - 128 'Surainnage voice
                    ' DAMP is the base encoder with each integrator step divided by NumericDamp,
                    ' which slows how fast Integ follows the signal.
                    If X >= Integ Then Octets(0) = 128 : Old = 127 Else Octets(0) = 0 : Old = -127

                    Integ += ((Old - X) / Damp)
                Case Else

                    'Encodeur  de base
                    X = lu_val - 128 'Surainnage voice
                    ' Base outputs 128 when the sample is at least Integ, then adds (±127 −
                    ' sample) to Integ. For example, X = 10 from 0 gives 128 and Integ 117, then
                    ' the next X = 10 gives 0 and Integ −20.
                    If X >= Integ Then Octets(0) = 128 : Old = 127 Else Octets(0) = 0 : Old = -127

                    Integ += (Old - X)
            End Select
            Push_Hec(Octets(0))


            taille_ecrite += 1
            ' The bar counts in hundreds of outputs, matching the Maximum set above.
            If taille_ecrite Mod 100 = 0 Then                 'Affichage barre progression
                ProgressBar1.Value = taille_ecrite / 100
                System.Windows.Forms.Application.DoEvents()
            End If
        End While
        ' The 1024 trailing bytes of value 1 make Push_Hec flush any partly filled block. If k
        ' bytes were pending, the last k of these 1024 ones are never written.
        For taille_ecrite = 0 To 1023
            Push_Hec(1)
        Next
        FichierHec.Close() : FichierSonSon.Close()

        MsgBox("Fin de la convertion du fichier wav pour Hector !")

    End Sub

    ''' <summary>
    ''' These preset buttons set the output or source rate to common values, and 66666 sets both
    ''' rates.
    ''' </summary>
    Private Sub Button16k_Click(sender As Object, e As EventArgs) Handles Button16k.Click
        Freq_Out.Value = 16000
    End Sub

    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        NumericSource.Value = 44100
    End Sub

    Private Sub Button66_Click(sender As Object, e As EventArgs) Handles Button66.Click
        NumericSource.Value = 66666
        Freq_Out.Value = 66666
    End Sub

    Private Sub Button285_Click(sender As Object, e As EventArgs) Handles Button285.Click
        Freq_Out.Value = 28500
    End Sub

    ''' <summary>
    ''' Accepts the chosen file as the ffmpeg program only if it exists.
    ''' </summary>
    Private Sub ButtonChange_Click(sender As Object, e As EventArgs) Handles ButtonChange.Click
        Dim ofd As New OpenFileDialog
        ofd.FileName = CheminFFMPEG
        ofd.ShowDialog()
        If IO.File.Exists(ofd.FileName) Then
            CheminFFMPEG = ofd.FileName : LabelFFMPEG.Text = CheminFFMPEG
        End If
    End Sub

    Private Sub TrackDi_Scroll(sender As Object, e As EventArgs) Handles TrackDi.Scroll
        LabelDi.Text = TrackDi.Value & " %"
    End Sub

    ''' <summary>
    ''' Chooses the folder that holds the numbered frames and where ffmpeg writes them.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fbd As New FolderBrowserDialog
        fbd.SelectedPath = CheminListBMP
        If fbd.ShowDialog() = DialogResult.OK Then
            CheminListBMP = fbd.SelectedPath : LabelListBMP.Text = CheminListBMP
        End If
    End Sub

    ''' <summary>
    ''' Hides every encoder parameter control, so each radio handler shows only the control for its
    ''' own encoder.
    ''' </summary>
    Private Sub Cache_Param()
        NumericScie.Visible = False : NumericDamp.Visible = False : TrackDi.Visible = False : LabelDi.Visible = False
    End Sub

    ''' <summary>
    ''' Each radio handler selects one encoder for ButtonTrait_Click. SD and BASE have no parameter
    ''' control to show.
    ''' </summary>
    Private Sub RadioBase_CheckedChanged(sender As Object, e As EventArgs) Handles RadioBase.CheckedChanged
        Cache_Param() : Type_enco = Encodage.BASE

    End Sub

    Private Sub RadioSAM_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSAM.CheckedChanged
        Cache_Param() : Type_enco = Encodage.SAM : TrackDi.Visible = True : LabelDi.Visible = True : LabelDi.Text = TrackDi.Value & " %"
    End Sub

    Private Sub RadioDamp_CheckedChanged(sender As Object, e As EventArgs) Handles RadioDamp.CheckedChanged
        Cache_Param() : Type_enco = Encodage.DAMP : NumericDamp.Visible = True

    End Sub

    Private Sub RadioScie_CheckedChanged(sender As Object, e As EventArgs) Handles RadioScie.CheckedChanged
        Cache_Param() : Type_enco = Encodage.SCIE : NumericScie.Visible = True
    End Sub

    Private Sub RadioSD_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSD.CheckedChanged
        Cache_Param() : Type_enco = Encodage.SD
    End Sub

End Class
