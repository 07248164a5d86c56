' Remplaçant de l'assemblage SharpDX.DirectSound (l'accès de SharpDX à DirectSound, la sortie son
' de Windows), qui n'est pas servi ici. Seuls les membres dont l'émulateur se sert existent.
' Aucun son ne sort : un tampon secondaire qui joue fait avancer un curseur de lecture en temps
' réel (Stopwatch, octets par seconde du format) et signale chaque position de notification que
' ce curseur franchit, ce qui cadence l'émulation comme le ferait la carte son. Arrêté, il ne
' signale rien. Si la variable d'environnement HECTOR_WAV nomme un fichier, tous les
' échantillons donnés à Write y sont ajoutés (WAV PCM au format du tampon, 16 bits mono pour
' l'émulateur), l'en-tête étant tenu à jour à chaque écriture.
' DataStream et WaveFormat viennent du vrai SharpDX 4.0.1.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports SharpDX
Imports SharpDX.Multimedia

Namespace SharpDX.DirectSound

    Public Enum CooperativeLevel
        Normal = 1
        Priority = 2
    End Enum

    <Flags>
    Public Enum BufferFlags
        None = 0
        PrimaryBuffer = &H1
        Software = &H8
        ControlPositionNotify = &H100
        StickyFocus = &H4000
    End Enum

    <Flags>
    Public Enum LockFlags
        None = 0
        FromWriteCursor = 1
        EntireBuffer = 2
    End Enum

    <Flags>
    Public Enum PlayFlags
        None = 0
        Looping = 1
    End Enum

    Public Structure NotificationPosition
        Public Offset As Integer
        Public WaitHandle As WaitHandle
    End Structure

    Public Class SoundBufferDescription
        Public Flags As BufferFlags
        Public BufferBytes As Integer
        Public Format As WaveFormat
        Public AlgorithmFor3D As Guid
    End Class

    Public Class DirectSound
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub SetCooperativeLevel(ByVal windowHandle As IntPtr, ByVal level As CooperativeLevel)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PrimarySoundBuffer
        Implements IDisposable

        Public Property Format As WaveFormat

        Public Sub New(ByVal device As DirectSound, ByVal description As SoundBufferDescription)
            Format = description.Format
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SecondarySoundBuffer
        Implements IDisposable

        Private ReadOnly Format As WaveFormat
        Private ReadOnly Taille As Integer
        Private Memoire As DataStream
        Private Notifications() As NotificationPosition = {}

        Private ReadOnly Verrou As New Object
        Private Chrono As New System.Diagnostics.Stopwatch
        Private En_Lecture As Boolean
        Private En_Boucle As Boolean
        Private Generation As Integer
        Private Depart As Long       ' position (octets) au moment de Play
        Private Dernier As Long      ' dernière position absolue examinée

        Public Sub New(ByVal device As DirectSound, ByVal description As SoundBufferDescription)
            Format = description.Format
            Taille = description.BufferBytes
            Memoire = New DataStream(Taille, True, True)
        End Sub

        ''' <summary>
        ''' Rend un flux sur la mémoire du tampon (tout le tampon avec EntireBuffer) ; pas de
        ''' seconde partie.
        ''' </summary>
        Public Function Lock(ByVal offset As Integer, ByVal sizeBytes As Integer, ByVal flags As LockFlags,
                             ByRef secondPart As DataStream) As DataStream
            secondPart = Nothing
            If (flags And LockFlags.EntireBuffer) <> 0 Then
                offset = 0
                sizeBytes = Taille
            End If
            offset = offset Mod Taille
            If sizeBytes > Taille - offset Then sizeBytes = Taille - offset
            Return New DataStream(Memoire.DataPointer + offset, sizeBytes, True, True)
        End Function

        Public Sub Unlock(ByVal firstPart As DataStream, ByVal secondPart As DataStream)
            If firstPart IsNot Nothing Then firstPart.Dispose()
            If secondPart IsNot Nothing Then secondPart.Dispose()
        End Sub

        Public Sub SetNotificationPositions(ByVal positions() As NotificationPosition)
            SyncLock Verrou
                Notifications = CType(positions.Clone(), NotificationPosition())
            End SyncLock
        End Sub

        Public Sub Write(Of T As Structure)(ByVal data() As T, ByVal bufferOffset As Integer, ByVal flags As LockFlags)
            Sortie_Wav.Ajoute(data, Format)
        End Sub

        ''' <summary>
        ''' Reprend la lecture à la position courante (priority est ignoré, comme sans matériel).
        ''' </summary>
        Public Sub Play(ByVal priority As Integer, ByVal flags As PlayFlags)
            SyncLock Verrou
                If En_Lecture Then Exit Sub
                En_Lecture = True
                En_Boucle = (flags And PlayFlags.Looping) <> 0
                Dernier = Depart
                Chrono.Restart()
                Generation += 1
                Dim Tache As New Thread(AddressOf Curseur)
                Tache.IsBackground = True
                Tache.Name = "Curseur son"
                Tache.Start(Generation)
            End SyncLock
        End Sub

        Public Sub [Stop]()
            SyncLock Verrou
                If Not En_Lecture Then Exit Sub
                Depart = Position_Absolue() Mod Taille
                En_Lecture = False
                Chrono.Stop()
            End SyncLock
        End Sub

        Private Function Position_Absolue() As Long
            Return Depart + CLng(Math.Floor(Chrono.Elapsed.TotalSeconds * Format.AverageBytesPerSecond))
        End Function

        ' Avance le curseur de lecture et signale les positions franchies, toutes les millisecondes
        Private Sub Curseur(ByVal Ma_Generation As Object)
            Do
                Thread.Sleep(1)
                SyncLock Verrou
                    If Not En_Lecture Or Generation <> CInt(Ma_Generation) Then Exit Sub
                    Dim Position As Long = Position_Absolue()
                    If Not En_Boucle And Position >= Taille Then Position = Taille
                    For Each N As NotificationPosition In Notifications
                        If Division_Basse(Position - N.Offset) > Division_Basse(Dernier - N.Offset) Then
                            If TypeOf N.WaitHandle Is EventWaitHandle Then DirectCast(N.WaitHandle, EventWaitHandle).Set()
                        End If
                    Next
                    Dernier = Position
                    If Not En_Boucle And Position >= Taille Then
                        ' Sans boucle, la lecture s'arrête à la fin du tampon
                        Depart = 0
                        En_Lecture = False
                        Chrono.Stop()
                        Exit Sub
                    End If
                End SyncLock
            Loop
        End Sub

        ' Nombre de tours de tampon entiers (arrondi vers le bas, aussi pour les négatifs)
        Private Function Division_Basse(ByVal Valeur As Long) As Long
            Return CLng(Math.Floor(Valeur / CDbl(Taille)))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
            SyncLock Verrou
                If Memoire IsNot Nothing Then Memoire.Dispose()
                Memoire = Nothing
            End SyncLock
        End Sub
    End Class

    ''' <summary>
    ''' Le fichier HECTOR_WAV, commun à tous les tampons : ouvert (et vidé) au premier Write, au
    ''' format du tampon qui écrit le premier.
    ''' </summary>
    Friend NotInheritable Class Sortie_Wav
        Private Shared ReadOnly Verrou As New Object
        Private Shared Flux As FileStream
        Private Shared Cherche As Boolean = True
        Private Shared Nb_Octets As Long

        Friend Shared Sub Ajoute(Of T As Structure)(ByVal data() As T, ByVal Format As WaveFormat)
            SyncLock Verrou
                If Flux Is Nothing Then
                    If Not Cherche Then Exit Sub
                    Cherche = False
                    Dim Nom As String = Environment.GetEnvironmentVariable("HECTOR_WAV")
                    If String.IsNullOrEmpty(Nom) Then Exit Sub
                    Flux = New FileStream(Nom, FileMode.Create, FileAccess.Write, FileShare.Read)
                    Dim En_Tete As New BinaryWriter(Flux)
                    En_Tete.Write(System.Text.Encoding.ASCII.GetBytes("RIFF"))
                    En_Tete.Write(36)
                    En_Tete.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt "))
                    En_Tete.Write(16)
                    En_Tete.Write(CShort(1)) ' PCM
                    En_Tete.Write(CShort(Format.Channels))
                    En_Tete.Write(Format.SampleRate)
                    En_Tete.Write(Format.AverageBytesPerSecond)
                    En_Tete.Write(CShort(Format.BlockAlign))
                    En_Tete.Write(CShort(Format.BitsPerSample))
                    En_Tete.Write(System.Text.Encoding.ASCII.GetBytes("data"))
                    En_Tete.Write(0)
                    En_Tete.Flush()
                End If

                Dim Longueur As Integer = data.Length * Marshal.SizeOf(GetType(T))
                Dim Octets(Longueur - 1) As Byte
                Dim Poignee As GCHandle = GCHandle.Alloc(data, GCHandleType.Pinned)
                Try
                    Marshal.Copy(Poignee.AddrOfPinnedObject(), Octets, 0, Longueur)
                Finally
                    Poignee.Free()
                End Try
                Flux.Write(Octets, 0, Longueur)
                Nb_Octets += Longueur

                ' En-tête à jour : tailles RIFF et data
                Flux.Seek(4, SeekOrigin.Begin)
                Flux.Write(BitConverter.GetBytes(CUInt(Math.Min(36 + Nb_Octets, UInteger.MaxValue))), 0, 4)
                Flux.Seek(40, SeekOrigin.Begin)
                Flux.Write(BitConverter.GetBytes(CUInt(Math.Min(Nb_Octets, UInteger.MaxValue))), 0, 4)
                Flux.Seek(0, SeekOrigin.End)
                Flux.Flush()
            End SyncLock
        End Sub
    End Class

End Namespace
