' Makes the form draggable with the mouse, shows the menu and help panels near its left edge, and
' maps keys to playback and marker moves. MouseDown stores the grab offset in MouseX and MouseY
' and sets DragEnabled; MouseMove then uses them until MouseUp. The "+" and "-" keys move the
' marker at IndexDragMarker in steps of 0.1, update the matching arrayMidiCode entry and save it
' through UpdateRecordDeviceSequence.
Imports System.Threading


Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    Private Sub FormMainMidi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub

#Region "Drag & Drop panel control"
    Private Sub FormMainMidi_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        DragEnabled = True
        ' Grab offset: with the cursor at screen X 500 and Left at 400, MouseX is 100, so moving
        ' the cursor to 520 puts Left at 420.
        MouseX = Cursor.Position.X - Me.Left
        MouseY = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMainMidi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        DragEnabled = False
    End Sub
    Private Sub FormMainMidi_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If

        Dim cursorY As Int16
        Dim cursorX As Int16

        cursorX = Cursor.Position.X - Me.Left
        cursorY = Cursor.Position.Y - Me.Top

        ' Within 90 pixels of the form's left edge both panels show; anywhere else they hide and
        ' the menus are reset.
        If cursorX < 90 Then
            Me.PanelMenu.Visible = True
            Me.PanelHelp.Visible = True
        Else
            Me.PanelMenu.Visible = False
            Me.PanelHelp.Visible = False
            Me.ResetAllMenu()
        End If

    End Sub
#End Region

#Region "Move <- -> Marker / lecteur MIDI"
    Private Sub FormMainMidi_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Space triggers the play/pause button only while InCodeName is False.
        If e.KeyChar = " "c And InCodeName = False Then
            Me.Focus()
            Me.btnPlayPause.PerformClick()
        End If

        ' Nudging needs a clicked marker; "-" stops at 0.0, and "+" moves a marker on from 0.0.
        If (e.KeyChar = "-" And Me.positionT > 0) Or (e.KeyChar = "+" And ClickMarker) Then
            WriteMDF_OK = True
            Me.dragMarker = False
            Dim delta As Double
            Dim i As Int16

            ' Example: a marker 10 wide on a bar at Left 50 gives delta -45; at positionT 2 with
            ' bar width 400 and tSong 8, Left is 145, so the marker's centre at 150 sits 100
            ' pixels into the bar.
            delta = Me.Controls.Item(Me.IndexDragMarker).Width / 2 - Me.ProgressBarPL1.Left
            If e.KeyChar = "+" Then
                Me.positionT = Me.positionT + 0.1
            End If
            If e.KeyChar = "-" Then
                Me.positionT = Me.positionT - 0.1
            End If
            ' Rounding keeps repeated 0.1 steps from piling up floating-point error.
            Me.positionT = Math.Round(Me.positionT, 1)
            Me.SetLabetTime(positionT)

            Dim tSong As Double = IIf(Me.RadioButtonA1.Checked, TimeSong1, TimeSong2)
            Me.Controls.Item(Me.IndexDragMarker).Left = -delta + Me.positionT * Me.ProgressBarPL1.Width / tSong

            Dim pos As Double
            pos = (-delta + Me.positionT * Me.ProgressBarPL1.Width / tSong)

            ' Only the first entry whose NameMark matches SenderN is updated and saved, with its
            ' time stored in tenths (2.3 becomes 23).
            For i = 0 To UBound(arrayMidiCode)
                If arrayMidiCode(i).NameMark = Me.SenderN Then
                    arrayMidiCode(i).TimeFromStart = Math.Round(Me.positionT * 10, 0)
                    arrayMidiCode(i).X_marker = Me.Controls.Item(Me.IndexDragMarker).Left
                    arrayMidiCode(i).posFloat = pos
                    UpdateRecordDeviceSequence(PublicMidi.pathProject, PublicMidi.nameProject, Me.arrayMidiCode(i).idMidi, Me.positionT * 10, arrayMidiCode(i).X_marker)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub FormMainMidi_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Space already toggled play on KeyPress: the focused button must not click on its release.
        e.Handled = (e.KeyCode = Keys.Space And InCodeName = False)
    End Sub

#End Region

End Class
