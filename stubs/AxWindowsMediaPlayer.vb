' Stand-in for Windows Media Player's ActiveX control (AxWMPLib/WMPLib), which needs COM, ActiveX
' and a sound device. It holds only the members Mp3 Slave uses and decodes no audio: a track
' "plays" for as long as its file would last at 128 kbit/s, then raises wmppsMediaEnded.
Namespace WMPLib
    Public Enum WMPPlayState
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum
End Namespace

Namespace AxWMPLib
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

        Private WithEvents Clock As New Timer With {.Interval = 100}
        Private mURL As String = ""
        Private mState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsStopped
        Private Length As Double
        Private Position As Double
        Private Rate As Double = 1

        Public Property OcxState As AxHost.State

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return mState
            End Get
        End Property

        ' Setting URL opens the file and, as the real control's autoStart does, plays it.
        Public Property URL As String
            Get
                Return mURL
            End Get
            Set(ByVal value As String)
                Clock.Stop()
                mURL = value
                Length = New IO.FileInfo(value).Length / 16000
                Position = 0
                SetState(WMPLib.WMPPlayState.wmppsTransitioning)
                SetState(WMPLib.WMPPlayState.wmppsReady)
                If mState = WMPLib.WMPPlayState.wmppsReady Then play()
            End Set
        End Property

        ' Ctlcontrols' play, pause, stop and fastForward are kept on the control itself.
        Public ReadOnly Property Ctlcontrols As AxWindowsMediaPlayer
            Get
                Return Me
            End Get
        End Property

        Public Sub play()
            Rate = 1
            Clock.Start()
            SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            Clock.Stop()
            SetState(WMPLib.WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            Clock.Stop()
            Position = 0
            SetState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        Public Sub fastForward()
            Rate = 5
            Clock.Start()
            SetState(WMPLib.WMPPlayState.wmppsScanForward)
        End Sub

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
            Position += Clock.Interval / 1000 * Rate
            If Position >= Length Then
                Clock.Stop()
                SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
            End If
        End Sub

        Private Sub SetState(ByVal state As WMPLib.WMPPlayState)
            mState = state
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
