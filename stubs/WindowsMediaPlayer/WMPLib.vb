' Stand-in for the parts of Windows Media Player's WMPLib that the form calls: the play states,
' the settings, the controls that keep the clock, and the loaded media.
Imports System.Diagnostics
Imports AxWMPLib

Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsReady = 10
    End Enum

    Public Class WMPMedia
        Private ReadOnly _loaded As Boolean

        Friend Sub New(seconds As Double, loaded As Boolean)
            duration = seconds
            _loaded = loaded
        End Sub

        Public ReadOnly Property duration As Double

        Public ReadOnly Property durationString As String
            Get
                Return WMPControls.TimeString(duration, _loaded)
            End Get
        End Property
    End Class

    Public Class WMPSettings
        Private ReadOnly _player As AxWindowsMediaPlayer
        Private _rate As Double = 1

        Friend Sub New(player As AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Property autoStart As Boolean = True
        Public Property mute As Boolean

        Public Property rate As Double
            Get
                Return _rate
            End Get
            Set(value As Double)
                ' The time played at the old rate is counted before the new one applies.
                _player.Ctlcontrols.Rebase()
                _rate = value
            End Set
        End Property

        Public Function isAvailable(item As String) As Boolean
            Return String.Equals(item, "Rate", StringComparison.OrdinalIgnoreCase) AndAlso _player.URL <> ""
        End Function
    End Class

    Public Class WMPControls
        Private ReadOnly _player As AxWindowsMediaPlayer
        ' Runs only while playing; the position is _start plus its time times the rate.
        Private ReadOnly _clock As New Stopwatch()
        Private _start As Double

        Friend Sub New(player As AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Property currentPosition As Double
            Get
                Dim duration As Double = _player.currentMedia.duration
                Dim position As Double = Math.Min(_start + _clock.Elapsed.TotalSeconds * _player.settings.rate, duration)
                If _clock.IsRunning AndAlso position >= duration Then
                    _clock.Reset()
                    _start = duration
                    _player.playState = WMPPlayState.wmppsStopped
                End If
                Return position
            End Get
            Set(value As Double)
                _start = Math.Max(0, Math.Min(value, _player.currentMedia.duration))
                If _clock.IsRunning Then _clock.Restart()
            End Set
        End Property

        Public ReadOnly Property currentPositionString As String
            Get
                Return TimeString(currentPosition, _player.URL <> "")
            End Get
        End Property

        ' Plays from the current position, or from the start once the end was reached.
        Public Sub play()
            _start = currentPosition
            If _start >= _player.currentMedia.duration Then _start = 0
            _clock.Restart()
            _player.playState = WMPPlayState.wmppsPlaying
        End Sub

        Public Sub pause()
            _start = currentPosition
            _clock.Reset()
            _player.playState = WMPPlayState.wmppsPaused
        End Sub

        Public Sub fastForward()
            _player.settings.rate = 5
            play()
        End Sub

        Friend Sub Rebase()
            _start = currentPosition
            If _clock.IsRunning Then _clock.Restart()
        End Sub

        Friend Sub Rewind()
            _clock.Reset()
            _start = 0
        End Sub

        ' mm:ss under an hour, hh:mm:ss from an hour, empty with no media.
        Friend Shared Function TimeString(seconds As Double, loaded As Boolean) As String
            If Not loaded Then Return ""
            Dim whole As Integer = CInt(Math.Floor(seconds))
            If whole >= 3600 Then
                Return String.Format("{0:00}:{1:00}:{2:00}", whole \ 3600, whole \ 60 Mod 60, whole Mod 60)
            End If
            Return String.Format("{0:00}:{1:00}", whole \ 60, whole Mod 60)
        End Function
    End Class

End Namespace
