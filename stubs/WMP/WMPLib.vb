' Stands in for WMPLib, the type library of the Windows Media Player control: its play state, settings,
' transport controls and media. No sound and no picture: the controls only keep the media's time.
Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
    End Enum

    Public Class WMPSettings
        Public Property volume As Integer = 50
        Public Property mute As Boolean
        Public Property balance As Integer
        Friend isLoop As Boolean

        ' Only the "loop" mode changes what the stand-in does; the other modes are taken and ignored.
        Public Sub setMode(ByVal modeName As String, ByVal value As Boolean)
            If modeName = "loop" Then isLoop = value
        End Sub
    End Class

    Public Class WMPMedia
        Public ReadOnly Property duration As Double

        ' The length in seconds as TagLib reads it from the file; 0 for a file it cannot read.
        Friend Sub New(ByVal path As String)
            Try
                Using f As TagLib.File = TagLib.File.Create(path)
                    duration = f.Properties.Duration.TotalSeconds
                End Using
            Catch ex As Exception
                duration = 0
            End Try
        End Sub
    End Class

    Public Class WMPControls
        Friend state As WMPPlayState = WMPPlayState.wmppsUndefined
        Friend media As WMPMedia
        Private ReadOnly settings As WMPSettings
        Private startPos As Double
        Private ReadOnly clock As New Stopwatch

        Friend Sub New(ByVal playerSettings As WMPSettings)
            settings = playerSettings
        End Sub

        Public Sub play()
            If media Is Nothing Or state = WMPPlayState.wmppsPlaying Then Exit Sub
            clock.Restart()
            state = WMPPlayState.wmppsPlaying
        End Sub

        Public Sub pause()
            If state <> WMPPlayState.wmppsPlaying Then Exit Sub
            startPos = currentPosition   ' may find the media at its end and stop it
            clock.Reset()
            If state = WMPPlayState.wmppsPlaying Then state = WMPPlayState.wmppsPaused
        End Sub

        Public Sub [stop]()
            clock.Reset()
            startPos = 0
            If media IsNot Nothing Then state = WMPPlayState.wmppsStopped
        End Sub

        ' Seconds from the start. While playing it runs with real time; at the media's end it starts
        ' again in loop mode, otherwise the player stops and the position is back at 0.
        Public Property currentPosition As Double
            Get
                If state <> WMPPlayState.wmppsPlaying Then Return startPos
                Dim pos As Double = startPos + clock.Elapsed.TotalSeconds
                If media.duration > 0 And pos >= media.duration Then
                    If Not settings.isLoop Then
                        [stop]()
                        Return 0
                    End If
                    pos = pos Mod media.duration
                    startPos = pos
                    clock.Restart()
                End If
                Return pos
            End Get
            Set(ByVal value As Double)
                startPos = value
                If state = WMPPlayState.wmppsPlaying Then clock.Restart()
            End Set
        End Property
    End Class

End Namespace
