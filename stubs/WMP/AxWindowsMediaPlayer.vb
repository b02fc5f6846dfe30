' Stands in for AxWMPLib.AxWindowsMediaPlayer, the Windows Media Player ActiveX control, and its mouse
' event arguments. It draws an empty black area; setting URL opens the file and starts it (autoStart).
Imports System.ComponentModel
Imports System.Drawing
Imports WMPLib

Namespace AxWMPLib

    ''' <summary>
    ''' Derives from Control rather than from AxHost, which the real AxWindowsMediaPlayer derives
    ''' from. No ActiveX control is created, so the OcxState set here is kept but never applied.
    ''' </summary>
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private mURL As String = ""

        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseDownEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseMoveEvent)
        Public Event MouseUpEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseUpEvent)

        Public Sub New()
            BackColor = Color.Black
            Ctlcontrols = New WMPControls(settings)
        End Sub

        Public Property OcxState As AxHost.State
        Public Property uiMode As String = "full"
        Public Property enableContextMenu As Boolean = True
        Public Property Ctlenabled As Boolean = True
        Public ReadOnly Property settings As New WMPSettings
        Public ReadOnly Property Ctlcontrols As WMPControls

        Public Property URL As String
            Get
                Return mURL
            End Get
            Set(ByVal value As String)
                mURL = If(value, "")
                Ctlcontrols.stop()
                If mURL = "" Then
                    Ctlcontrols.media = Nothing
                    Ctlcontrols.state = WMPPlayState.wmppsUndefined
                Else
                    Ctlcontrols.media = New WMPMedia(mURL)
                    Ctlcontrols.play()
                End If
            End Set
        End Property

        ' Nothing while no URL is set.
        Public ReadOnly Property currentMedia As WMPMedia
            Get
                Return Ctlcontrols.media
            End Get
        End Property

        Public ReadOnly Property playState As WMPPlayState
            Get
                ' When the media ends, this stub reports wmppsStopped straight away. The real
                ' player first reports wmppsMediaEnded, and this stub's enum has no such value.
                Dim pos As Double = Ctlcontrols.currentPosition   ' lets a finished media stop first
                Return Ctlcontrols.state
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "MOUSE EVENTS"
        ' nButton: 1 left, 2 right, 4 middle; nShiftState: 1 Shift, 2 Ctrl, 4 Alt.
        Private Function ButtonOf(ByVal e As MouseEventArgs) As Short
            Return CShort(If(e.Button = MouseButtons.Left, 1, 0) Or If(e.Button = MouseButtons.Right, 2, 0) Or If(e.Button = MouseButtons.Middle, 4, 0))
        End Function
        Private Function ShiftOf() As Short
            Return CShort(If((ModifierKeys And Keys.Shift) = Keys.Shift, 1, 0) Or If((ModifierKeys And Keys.Control) = Keys.Control, 2, 0) Or If((ModifierKeys And Keys.Alt) = Keys.Alt, 4, 0))
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New _WMPOCXEvents_MouseDownEvent(ButtonOf(e), ShiftOf(), e.X, e.Y))
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New _WMPOCXEvents_MouseMoveEvent(ButtonOf(e), ShiftOf(), e.X, e.Y))
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent MouseUpEvent(Me, New _WMPOCXEvents_MouseUpEvent(ButtonOf(e), ShiftOf(), e.X, e.Y))
        End Sub
#End Region
    End Class

    Public Class _WMPOCXEvents_MouseDownEvent
        Public nButton, nShiftState As Short
        Public fX, fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton : Me.nShiftState = nShiftState : Me.fX = fX : Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseMoveEvent
        Public nButton, nShiftState As Short
        Public fX, fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton : Me.nShiftState = nShiftState : Me.fX = fX : Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseUpEvent
        Public nButton, nShiftState As Short
        Public fX, fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton : Me.nShiftState = nShiftState : Me.fX = fX : Me.fY = fY
        End Sub
    End Class

End Namespace
