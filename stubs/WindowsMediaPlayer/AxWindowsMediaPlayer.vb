' Stand-in for Windows Media Player's ActiveX control, which no registry serves and which can't
' run here. It loads a file, reads its real duration with TagLibSharp and keeps the player's clock;
' it draws no picture and plays no sound.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports WMPLib

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private _url As String = ""
        Private _state As WMPPlayState = WMPPlayState.wmppsUndefined
        Private _media As New WMPMedia(0, False)

        Public Sub New()
            settings = New WMPSettings(Me)
            Ctlcontrols = New WMPControls(Me)
        End Sub

        ' The ActiveX state saved by the designer; nothing here reads it.
        Public Property OcxState As AxHost.State
        Public ReadOnly Property settings As WMPSettings
        Public ReadOnly Property Ctlcontrols As WMPControls
        Public ReadOnly Property currentMedia As WMPMedia
            Get
                Return _media
            End Get
        End Property

        ' Loads the file paused at 0, or playing when settings.autoStart is True. A file that
        ' TagLibSharp can't read loads with duration 0, as the player shows an unplayable file.
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                _url = value
                Dim seconds As Double = 0
                Try
                    Using media As TagLib.File = TagLib.File.Create(value)
                        seconds = media.Properties.Duration.TotalSeconds
                    End Using
                Catch ex As Exception
                End Try
                _media = New WMPMedia(seconds, value <> "")
                Ctlcontrols.Rewind()
                _state = WMPPlayState.wmppsReady
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Public Property playState As WMPPlayState
            Get
                ' Reading the position stops the clock once it has reached the end.
                Dim position As Double = Ctlcontrols.currentPosition
                Return _state
            End Get
            Friend Set(value As WMPPlayState)
                _state = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
