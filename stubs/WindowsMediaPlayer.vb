' Stand-in for the Windows Media Player control (AxWMPLib and WMPLib), which needs COM and
' Windows. It plays no sound: setting URL opens a .wav file and takes its length from the file's
' header; while playing, the position runs with the clock; pause holds it, stop brings it back
' to 0, and at the end of the file playback stops by itself.
Namespace Global.AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        Private mediaURL As String = ""
        Public ReadOnly Property Ctlcontrols As New WMPLib.PlayerControls
        Public ReadOnly Property settings As New WMPLib.PlayerSettings

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Property URL As String
            Get
                Return mediaURL
            End Get
            Set(ByVal value As String)
                mediaURL = value
                ' Setting URL here always leaves the player stopped at position 0 until play is
                ' called, while the real control starts playing a newly set URL by itself as long
                ' as settings.autoStart is true, which is its default.
                Ctlcontrols.open(New WMPLib.PlayerMedia(value))
            End Set
        End Property

        Public ReadOnly Property currentMedia As WMPLib.PlayerMedia
            Get
                Return Ctlcontrols.media
            End Get
        End Property

        ''' <summary>
        ''' "Playing", "Paused" or "Stopped".
        ''' </summary>
        Public ReadOnly Property status As String
            Get
                Ctlcontrols.checkEnd()
                Return Ctlcontrols.state
            End Get
        End Property
    End Class

End Namespace

Namespace Global.WMPLib

    Public Class PlayerMedia
        Public ReadOnly Property name As String
        ''' <summary>
        ''' Seconds; 0 with no file.
        ''' </summary>
        Public ReadOnly Property duration As Double

        Public Sub New(ByVal path As String)
            If path = "" Then Return
            name = IO.Path.GetFileNameWithoutExtension(path)
            Using reader As New IO.BinaryReader(IO.File.OpenRead(path))
                Dim byteRate As Integer
                reader.BaseStream.Position = 12
                Do While reader.BaseStream.Position + 8 <= reader.BaseStream.Length
                    Dim chunk As String = Text.Encoding.ASCII.GetString(reader.ReadBytes(4))
                    Dim size As Integer = reader.ReadInt32()
                    If chunk = "fmt " Then
                        reader.ReadBytes(8)
                        byteRate = reader.ReadInt32()
                        size -= 12
                    ElseIf chunk = "data" Then
                        duration = size / byteRate
                    End If
                    reader.BaseStream.Seek(size + (size And 1), IO.SeekOrigin.Current)
                Loop
            End Using
        End Sub

        Public ReadOnly Property durationString As String
            Get
                Return PlayerControls.toTimeString(duration)
            End Get
        End Property
    End Class

    Public Class PlayerControls
        Friend media As New PlayerMedia("")
        Friend state As String = "Stopped"
        Private ReadOnly clock As New Stopwatch
        Private startPosition As Double

        Friend Sub open(ByVal media As PlayerMedia)
            Me.media = media
            [stop]()
        End Sub

        Friend Sub checkEnd()
            If state = "Playing" AndAlso startPosition + clock.Elapsed.TotalSeconds >= media.duration Then [stop]()
        End Sub

        Public Sub play()
            state = "Playing"
            clock.Start()
        End Sub

        Public Sub pause()
            If state <> "Playing" Then Return
            startPosition += clock.Elapsed.TotalSeconds
            clock.Reset()
            state = "Paused"
        End Sub

        Public Sub [stop]()
            startPosition = 0
            clock.Reset()
            state = "Stopped"
        End Sub

        ''' <summary>
        ''' Seconds from the start of the file.
        ''' </summary>
        Public Property currentPosition As Double
            Get
                checkEnd()
                Return startPosition + clock.Elapsed.TotalSeconds
            End Get
            Set(ByVal value As Double)
                startPosition = value
                If clock.IsRunning Then clock.Restart()
            End Set
        End Property

        Public ReadOnly Property currentPositionString As String
            Get
                Return toTimeString(currentPosition)
            End Get
        End Property

        Friend Shared Function toTimeString(ByVal seconds As Double) As String
            Return TimeSpan.FromSeconds(Math.Floor(seconds)).ToString("mm\:ss")
        End Function
    End Class

    Public Class PlayerSettings
        ''' <summary>
        ''' 0 to 100.
        ''' </summary>
        Public Property volume As Integer = 100
        Public Property mute As Boolean
    End Class

End Namespace
