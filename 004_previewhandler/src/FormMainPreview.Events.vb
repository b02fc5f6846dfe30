' Event handlers for a borderless player window: dragging it by the mouse, opening side menus near
' its left edge, keyboard shortcuts, a playlist menu built at run time, play and pause, song
' navigation, vertical volume faders with mute buttons, and stepping through MIDI modules. Mouse
' handlers hand state to each other through shared fields: MouseDown stores a cursor offset
' (MouseX/MouseY or MouseY_fader) and sets a drag flag, MouseMove uses both, and MouseUp clears
' the flag. The playlist labels carry the playlist name as their Name, and their handlers find
' each label by that name. Flags such as PlayPressed, MLeft_pressed and MRight_pressed are read by
' several handlers.
Imports System.Windows.Forms.Cursor
Imports CoreAudioApi
Imports CoreAudioApi.Interfaces

Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    Private Sub FormPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub

    ''' <summary>
    ''' Stores the cursor's distance from the window's top-left corner, so MouseMove can keep that
    ''' distance while dragging. Example: cursor at screen X 500 with Left 420 gives MouseX 80;
    ''' moving the cursor to 600 then puts Left at 520.
    ''' </summary>
    Private Sub FormPreview_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        DragEnabled = True
        MouseX = Cursor.Position.X - Me.Left
        MouseY = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormPreview_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim posx, posy As Int16
        If DragEnabled = True Then 'do the move
            Me.Left = Cursor.Position.X - MouseX
            Console.WriteLine(Me.Left)
            Me.Top = Cursor.Position.Y - MouseY
        End If

        ' The offset from the left edge is computed on every move, whether or not a drag is in
        ' progress, so the menu check below also runs during a drag.
        posx = Cursor.Position.X - Me.Left
        posy = Cursor.Position.Y - Me.Top

        ' Within 90 pixels of the left edge, the menu and help panels appear. Anywhere else all
        ' four panels close, including the audio and playlist submenus opened by hovering the menu
        ' buttons.
        If posx < 90 Then
            PanelMenu.Visible = True
            PanelHelp.Visible = True
        Else
            PanelMenu.Visible = False
            PanelHelp.Visible = False
            PanelAudio.Visible = False
            PanelPList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag. Without this, every later mouse move would keep moving the window.
    ''' </summary>
    Private Sub FormPreview_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        DragEnabled = False
    End Sub
    ''' <summary>
    ''' Space clicks the play/pause button, so it follows the same path as a mouse click. The letter
    ''' keys are compared after ToUpper, so A and W work in either case. The + and - keys do
    ''' something only while LooperEnable is set.
    ''' </summary>
    Private Sub FormMainPreview_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = " "c Then
            btnPlayPause.PerformClick()
        ElseIf e.KeyChar.ToString.ToUpper = "A" Then 'apre il debug audio
            ' The audio debug timer runs while the labels below are shown.
            TimerDebugAudio.Enabled = Not Label6.Visible
            ' Label6's visibility serves as the on/off state. The timer's state above is derived
            ' from it before it changes, so the timer and the labels flip together. Showing
            ' displays only Label2 and Label6, while hiding also covers Label1 and Label5.
            If Not Label6.Visible Then
                Label2.Visible = True
                Label6.Visible = True
            Else
                Label2.Visible = False
                Label1.Visible = False
                Label5.Visible = False
                Label6.Visible = False
            End If
        ElseIf e.KeyChar.ToString.ToUpper = "W" Then 'aggiorna audio
            ' Both players are paused, moved to the same CurrentPositionPlayerSet and restarted,
            ' so the two tracks resume from one common position.
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            AxWindowsMediaPlayer2.Ctlcontrols.pause()

            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
            AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet

            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer2.Ctlcontrols.play()

        ElseIf e.KeyChar = "-" And LooperEnable Then
            ' The last clicked looper marker moves one second back or on.
            If Looper_A_Click Then Regolazione_1sec("S", min_looperA * 60 + sec_looperA - 1)
            ' The second argument is a time in whole seconds. Example: marker A at 1 min 30 s
            ' gives 1*60+30-1 = 89. If both click flags are set, both markers move.
            If Looper_B_Click Then Regolazione_1sec("D", min_looperB * 60 + sec_looperB - 1)
        ElseIf e.KeyChar = "+" And LooperEnable Then
            ' Example for "+": marker B at 2 min 5 s gives 2*60+5+1 = 126, passed with "D".
            If Looper_A_Click Then Regolazione_1sec("S", min_looperA * 60 + sec_looperA + 1)
            If Looper_B_Click Then Regolazione_1sec("D", min_looperB * 60 + sec_looperB + 1)
        End If

    End Sub
    Private Sub FormMainPreview_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Space already toggled play on KeyPress: the focused button must not click on its release.
        e.Handled = (e.KeyCode = Keys.Space)
    End Sub


    ''' <summary>
    ''' Only one submenu is open at a time: hovering Audio sets the playlist button back to white
    ''' and hides its panel, then highlights Audio in blue and opens the audio panel.
    ''' </summary>
    Private Sub ButtonAudio_MouseEnter(sender As Object, e As EventArgs) Handles ButtonAudio.MouseEnter
        With ButtonPList
            .Left = 3
            .ForeColor = Color.White
        End With

        PanelPList.Visible = False

        With ButtonAudio
            .Left = 3
            .ForeColor = Color.FromArgb(0, 126, 255)

        End With
        PanelAudio.Visible = True
    End Sub
    ''' <summary>
    ''' Hovering the playlist button sets the Audio and HELP buttons back to white, closes the audio
    ''' panel, and opens the playlist panel with its own button highlighted.
    ''' </summary>
    Private Sub ButtonPList_MouseEnter(sender As Object, e As EventArgs) Handles ButtonPList.MouseEnter
        With ButtonAudio
            .Left = 3
            .ForeColor = Color.White
        End With

        PanelAudio.Visible = False

        With ButtonHELP
            .Left = 3
            .ForeColor = Color.White
        End With

        With ButtonPList
            .Left = 3
            .ForeColor = Color.FromArgb(0, 126, 255)
        End With
        PanelPList.Visible = True
    End Sub

    ''' <summary>
    ''' Hands a fixed web address to the shell, which opens it with the system's default handler.
    ''' </summary>
    Private Sub ButtonHELP_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonHELP.MouseClick
        Process.Start("www.vendor.example/download") 'apro sito

    End Sub

    ''' <summary>
    ''' HELP opens no submenu here. It closes both submenus and highlights itself; PanelHelp itself
    ''' is shown or hidden by the form's MouseMove.
    ''' </summary>
    Private Sub ButtonHELP_MouseEnter(sender As Object, e As EventArgs) Handles ButtonHELP.MouseEnter
        With ButtonAudio
            .Left = 3
            .ForeColor = Color.White
        End With

        PanelAudio.Visible = False

        With ButtonPList
            .Left = 3
            .ForeColor = Color.White
        End With

        PanelPList.Visible = False

        With ButtonHELP
            .Left = 3
            .ForeColor = Color.FromArgb(0, 126, 255)
        End With
    End Sub

    ''' <summary>
    ''' Lime marks the chosen audio, and the two button colours are kept exclusive. Choosing an
    ''' audio also clears both mute flags and resets their icons, then calls init_VOLUMI with
    ''' top_50.
    ''' </summary>
    Private Sub ButtonAudio1_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonAudio1.MouseClick

        LabelAudio12.Text = "Audio 1"

        ButtonAudio2.ForeColor = Color.White
        ButtonAudio1.ForeColor = Color.Lime

        MLeft_pressed = False
        ButtonMute1.BackgroundImage = ClassPMS.ImgByResources("MUTE", "ALL")
        MRight_pressed = False
        ButtonMute2.BackgroundImage = ClassPMS.ImgByResources("MUTE", "ALL")

        init_VOLUMI(top_50)
    End Sub

    ''' <summary>
    ''' The selected button keeps its Lime colour: hover only recolours a button that is not Lime,
    ''' and MouseLeave below follows the same check.
    ''' </summary>
    Private Sub ButtonAudio1_MouseEnter(sender As Object, e As System.EventArgs) Handles ButtonAudio1.MouseEnter
        With ButtonAudio1
            If Not .ForeColor = Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If

        End With
    End Sub
    Private Sub ButtonAudio1_MouseLeave(sender As Object, e As System.EventArgs) Handles ButtonAudio1.MouseLeave
        With ButtonAudio1
            If Not .ForeColor = Color.Lime Then
                .ForeColor = Color.White
            End If

        End With
    End Sub
    ''' <summary>
    ''' Mirror of the Audio 1 handler with the roles of the two buttons swapped.
    ''' </summary>
    Private Sub ButtonAudio2_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonAudio2.MouseClick

        LabelAudio12.Text = "Audio 2"

        ButtonAudio1.ForeColor = Color.White
        ButtonAudio2.ForeColor = Color.Lime

        MLeft_pressed = False
        ButtonMute1.BackgroundImage = ClassPMS.ImgByResources("MUTE", "ALL")
        MRight_pressed = False
        ButtonMute2.BackgroundImage = ClassPMS.ImgByResources("MUTE", "ALL")

        init_VOLUMI(top_50)
    End Sub
    Private Sub ButtonAudio2_MouseEnter(sender As Object, e As System.EventArgs) Handles ButtonAudio2.MouseEnter
        With ButtonAudio2
            If Not .ForeColor = Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If

        End With
    End Sub
    Private Sub ButtonAudio2_MouseLeave(sender As Object, e As System.EventArgs) Handles ButtonAudio2.MouseLeave
        With ButtonAudio2
            If Not .ForeColor = Color.Lime Then
                .ForeColor = Color.White
            End If

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the playlist menu from ArrayIdPlist, one label per entry. Old labels are removed
    ''' first so none pile up. All labels share a single Font instance, which
    ''' Delete_controls_PanelPlist disposes once through the first label.
    ''' </summary>
    Public Sub CreateLabelPList()

        Delete_controls_PanelPlist()

        Dim TypeFont_ As Font = New Font("Arial", 8.25, FontStyle.Regular, GraphicsUnit.Point)

        Dim txt_name As String
        Dim new_lbl As Label
        ' UBound needs ArrayIdPlist to be assigned; on Nothing it raises an error before any label
        ' is created.
        For i As Int16 = 0 To UBound(ArrayIdPlist)

            txt_name = ArrayIdPlist(i).PListName

            new_lbl = New Label
            ' The playlist name serves as the control Name. The click and hover handlers find
            ' labels by comparing names, so with duplicate names the first match wins.
            new_lbl.Name = ArrayIdPlist(i).PListName
            new_lbl.Text = ArrayIdPlist(i).PListName
            new_lbl.Font = TypeFont_
            new_lbl.TextAlign = ContentAlignment.MiddleLeft
            new_lbl.BackColor = Color.Transparent
            new_lbl.ForeColor = Color.White
            new_lbl.Left = 5
            ' Labels stack 15 px apart from Top 8. Example: entry 3 sits at 8 + 15*3 = 53.
            new_lbl.Top = 8 + 15 * i
            new_lbl.Width = 120
            new_lbl.Height = 15
            PanelPList.Controls.Add(new_lbl)
            ' Selection is wired to MouseDown, not Click, so it fires as the button goes down.
            AddHandler new_lbl.MouseDown, AddressOf lblPlist_Click
            AddHandler new_lbl.MouseEnter, AddressOf lblPlist_MouseEnter
            AddHandler new_lbl.MouseLeave, AddressOf lblPlist_MouseLeave

        Next

    End Sub
    Public Sub Delete_controls_PanelPlist()

        ' Always remove index 0 until the panel is empty, since each removal shifts the remaining
        ' controls down. The labels share one Font, disposed with the first.
        If PanelPList.Controls.Count > 0 Then PanelPList.Controls(0).Font.Dispose()
        Do Until PanelPList.Controls.Count <= 0
            Dim Removed As Control = PanelPList.Controls(0)
            PanelPList.Controls.RemoveAt(0)
            Removed.Dispose()
        Loop

    End Sub

    ''' <summary>
    ''' Selecting a playlist closes the menu, sets the label named PPlist_name_old back to white,
    ''' and looks up the clicked playlist's id with SearchIndexPList. It then maps that id to its
    ''' position in ArrayIdPlist and points at that playlist's first song before reading the song
    ''' data and re-initialising the looper.
    ''' </summary>
    Private Sub lblPlist_Click(sender As Object, e As MouseEventArgs)

        PanelPList.Visible = False

        'cambio il colore al precedente
        For i As Int16 = 0 To PanelPList.Controls.Count - 1
            If PanelPList.Controls(i).Name = PPlist_name_old Then
                PanelPList.Controls(i).ForeColor = Color.White
                Exit For
            End If
        Next

        'resetto tutto e riparto
        Dim index_label As Int16
        For index_label = 0 To PanelPList.Controls.Count - 1
            ' sender is typed Object, so .name is resolved by late binding at run time. That
            ' compiles only with Option Strict off.
            If sender.name = PanelPList.Controls(index_label).Name Then

                indicePL = SearchIndexPList(PublicPreview.pathProject, PublicPreview.nameProject, sender.name)

                Dim i As Int16
                ' Linear search from the id to the array position. If no entry has that id,
                ' indexPointerPList keeps the value it held before.
                For i = 0 To UBound(ArrayIdPlist)
                    If indicePL = ArrayIdPlist(i).idPList Then
                        indexPointerPList = i
                        Exit For
                    End If
                Next
                '2. Punta a indicePLSong = 0
                'Ricerca indice brano    
                indexPointerSong = 0
                ' Always starts from song 0, so the selected playlist needs at least one entry in
                ' ArrayIdSong.
                indicePLSong = ArrayIdPlist(indexPointerPList).ArrayIdSong(indexPointerSong).idSong
                readDataSong()
                init_looper()

                Exit For
            End If
        Next

    End Sub


    ''' <summary>
    ''' Hover turns a label blue unless it is Lime, which leaves the current playlist's colour
    ''' intact. Only the first label with a matching name is changed.
    ''' </summary>
    Private Sub lblPlist_MouseEnter(sender As Object, e As EventArgs)
        For i As Int16 = 0 To PanelPList.Controls.Count - 1
            If sender.name = PanelPList.Controls(i).Name Then
                If Not PanelPList.Controls(i).ForeColor = Color.Lime Then
                    PanelPList.Controls(i).ForeColor = Color.FromArgb(0, 126, 255)
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' This loop has no Exit For, so every label with the matching name is set back to white, not
    ''' just the first.
    ''' </summary>
    Private Sub lblPlist_MouseLeave(sender As Object, e As EventArgs)
        For i As Int16 = 0 To PanelPList.Controls.Count - 1
            If sender.name = PanelPList.Controls(i).Name Then
                If Not PanelPList.Controls(i).ForeColor = Color.Lime Then
                    PanelPList.Controls(i).ForeColor = Color.White
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The window position is written into arrayINI, and the whole array is saved as lines of
    ''' Init.txt under dirEseguibileData. End then stops the process at once, without raising the
    ''' form's closing events.
    ''' </summary>
    Private Sub btnHome_MouseClick(sender As Object, e As MouseEventArgs) Handles btnHome.MouseClick
        'salvo posizione finestra
        PublicPreview.arrayINI(LEFT_MAIN) = Me.Left
        PublicPreview.arrayINI(TOP_MAIN) = Me.Top

        System.IO.File.WriteAllLines(dirEseguibileData & "\Init.txt", PublicPreview.arrayINI)

        End
    End Sub

    ''' <summary>
    ''' The same hover pattern recurs for the image buttons: the _ON image on enter, the plain image
    ''' on leave.
    ''' </summary>
    Private Sub btnHome_MouseEnter(sender As Object, e As EventArgs) Handles btnHome.MouseEnter
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME_ON", "ALL")
    End Sub

    Private Sub btnHome_MouseLeave(sender As Object, e As EventArgs) Handles btnHome.MouseLeave
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
    End Sub

    Private Sub ButtonMinimize_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonMinimize.MouseClick
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ButtonMinimize_MouseEnter(sender As Object, e As EventArgs) Handles ButtonMinimize.MouseEnter
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE_ON", "ALL")
    End Sub

    Private Sub ButtonMinimize_MouseLeave(sender As Object, e As EventArgs) Handles ButtonMinimize.MouseLeave
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
    End Sub

    ''' <summary>
    ''' PlayPressed holds the toggle state. Starting resets Position_no_zero and sets InitSong, and
    ''' marks the looper's first pass when the looper is on. TimerPlay is started only after
    ''' start_play and OutDevMidi have run.
    ''' </summary>
    Private Sub btnPlayPause_Click(sender As Object, e As EventArgs) Handles btnPlayPause.Click

        If Not PlayPressed Then

            Position_no_zero = False
            PlayPressed = True
            InitSong = True
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PAUSE", "ALL")

            If LooperEnable Then
                Looper_first_play = True
            End If

            start_play()
            OutDevMidi()
            TimerPlay.Start()
        Else

            PlayPressed = False
            ' Pausing also stops the audio debug timer; its labels keep the last positions until
            ' "A" hides them.
            TimerDebugAudio.Enabled = False
            TimerPlay.Stop()
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
            ' A player whose audio name is "--" is not paused. The three device players are paused
            ' only when their device type is "V".
            If Not Audio1ToPlay = "--" Then
                AxWindowsMediaPlayer1.Ctlcontrols.pause()
            End If

            If Not Audio2ToPlay = "--" Then
                AxWindowsMediaPlayer2.Ctlcontrols.pause()
            End If

            If device1_type = "V" Then
                AxWindowsMediaPlayerD1.Ctlcontrols.pause()
            End If
            If device2_type = "V" Then
                AxWindowsMediaPlayerD2.Ctlcontrols.pause()
            End If
            If device3_type = "V" Then
                AxWindowsMediaPlayerD3.Ctlcontrols.pause()
            End If

            ' The VU meter is reset last, after every player has been paused.
            Reset_VuMeter()
        End If

    End Sub
    Private Sub btnPlayPause_MouseEnter(sender As Object, e As EventArgs) Handles btnPlayPause.MouseEnter
        ' IIf evaluates both arguments, so both images are fetched on each hover, and only the one
        ' matching PlayPressed is assigned.
        btnPlayPause.BackgroundImage = IIf(PlayPressed, ClassPMS.ImgByResources("PAUSE_ON", "ALL"), ClassPMS.ImgByResources("PLAY_ON", "ALL"))
    End Sub

    Private Sub btnPlayPause_MouseLeave(sender As Object, e As EventArgs) Handles btnPlayPause.MouseLeave
        btnPlayPause.BackgroundImage = IIf(PlayPressed, ClassPMS.ImgByResources("PAUSE", "ALL"), ClassPMS.ImgByResources("PLAY", "ALL"))
    End Sub

    ''' <summary>
    ''' Sets toggleP1 to False and toggleP2 and toggleP3 to True before calling backPosition.
    ''' </summary>
    Private Sub btnPrevSong_MouseClick(sender As Object, e As MouseEventArgs) Handles btnPrevSong.MouseClick

        toggleP1 = False
        toggleP2 = True
        toggleP3 = True

        backPosition()

    End Sub

    Private Sub btnPrevSong_MouseEnter(sender As Object, e As EventArgs) Handles btnPrevSong.MouseEnter
        btnPrevSong.BackgroundImage = ClassPMS.ImgByResources("PREV_SONG_ON", "ALL")
    End Sub

    Private Sub btnPrevSong_MouseLeave(sender As Object, e As EventArgs) Handles btnPrevSong.MouseLeave
        btnPrevSong.BackgroundImage = ClassPMS.ImgByResources("PREV_SONG", "ALL")
    End Sub

    Private Sub btnNextSong_Click(sender As System.Object, e As System.EventArgs) Handles btnNextSong.Click
        next_song()
    End Sub

    Private Sub btnNextSong_MouseEnter(sender As Object, e As EventArgs) Handles btnNextSong.MouseEnter
        btnNextSong.BackgroundImage = ClassPMS.ImgByResources("NEXT_SONG_ON", "ALL")
    End Sub

    Private Sub btnNextSong_MouseLeave(sender As Object, e As EventArgs) Handles btnNextSong.MouseLeave
        btnNextSong.BackgroundImage = ClassPMS.ImgByResources("NEXT_SONG", "ALL")
    End Sub


    'OUTPUT1
    Private Sub ButtonFaderOutput1_MouseDown(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput1.MouseDown
        ' While output 1 is muted through its button, a drag cannot start, because DragFader stays
        ' False. Example offset: cursor Y 400 with knob Top 300 gives 100, so moving the cursor to
        ' 420 puts Top at 320 before clamping.
        If MLeft_pressed Then Exit Sub
        DragFader = True
        MouseY_fader = Cursor.Position.Y - ButtonFaderOutput1.Top
    End Sub
    Private Sub ButtonFaderOutput1_MouseMove(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput1.MouseMove
        If DragFader = True Then 'do the move
            ' A second guard: the knob also stays put while the player's own mute setting is on.
            If Not AxWindowsMediaPlayer1.settings.mute Then
                ButtonFaderOutput1.Top = Cursor.Position.Y - MouseY_fader

                ' Top is clamped to the range Y_MAX_OUT to Y_MIN_OUT, and a larger Top puts the knob
                ' lower on screen.
                If ButtonFaderOutput1.Top > Y_MIN_OUT Then
                    ButtonFaderOutput1.Top = Y_MIN_OUT
                End If

                If ButtonFaderOutput1.Top < Y_MAX_OUT Then
                    ButtonFaderOutput1.Top = Y_MAX_OUT
                End If

                ' The volume is recomputed after every clamped move, so the sound follows the knob
                ' as it is dragged.
                SetVolume_LEFT_RIGHT()

            End If
        End If

    End Sub
    ''' <summary>
    ''' DragFader is shared by all three faders, and any of their MouseUp handlers clears it.
    ''' </summary>
    Private Sub ButtonFaderOutput1_MouseUp(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput1.MouseUp
        DragFader = False
    End Sub

    'OUTPUT2
    Private Sub ButtonFaderOutput2_MouseDown(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput2.MouseDown
        ' Same guard as output 1, using MRight_pressed for output 2.
        If MRight_pressed Then Exit Sub
        DragFader = True
        MouseY_fader = Cursor.Position.Y - ButtonFaderOutput2.Top
    End Sub
    Private Sub ButtonFaderOutput2_MouseMove(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput2.MouseMove
        If DragFader = True Then 'do the move
            If Not AxWindowsMediaPlayer2.settings.mute Then
                ButtonFaderOutput2.Top = Cursor.Position.Y - MouseY_fader

                If ButtonFaderOutput2.Top > Y_MIN_OUT Then
                    ButtonFaderOutput2.Top = Y_MIN_OUT
                End If
                If ButtonFaderOutput2.Top < Y_MAX_OUT Then
                    ButtonFaderOutput2.Top = Y_MAX_OUT
                End If

                SetVolume_LEFT_RIGHT()
            End If
        End If
    End Sub
    Private Sub ButtonFaderOutput2_MouseUp(sender As Object, e As MouseEventArgs) Handles ButtonFaderOutput2.MouseUp
        DragFader = False
    End Sub

    'MASTER (OUTPUT1 + OUTPUT2)
    Private Sub ButtonFaderMaster_MouseDown(sender As Object, e As MouseEventArgs) Handles ButtonFaderMaster.MouseDown
        ' Unlike the two outputs, the master fader has no mute-flag check when the drag starts.
        DragFader = True
        MouseY_fader = Cursor.Position.Y - ButtonFaderMaster.Top
    End Sub

    Private Sub ButtonFaderMaster_MouseMove(sender As Object, e As MouseEventArgs) Handles ButtonFaderMaster.MouseMove
        If DragFader = True Then 'do the move
            ' Or evaluates both sides, and the knob moves while at least one of the two players is
            ' unmuted.
            If Not AxWindowsMediaPlayer1.settings.mute Or Not AxWindowsMediaPlayer2.settings.mute Then
                ButtonFaderMaster.Top = Cursor.Position.Y - MouseY_fader

                If ButtonFaderMaster.Top > Y_MIN_OUT Then
                    ButtonFaderMaster.Top = Y_MIN_OUT
                End If
                If ButtonFaderMaster.Top < Y_MAX_OUT Then
                    ButtonFaderMaster.Top = Y_MAX_OUT
                End If

                SetVolume_LEFT_RIGHT()
            End If
        End If
    End Sub

    Private Sub ButtonFaderMaster_MouseUp(sender As Object, e As MouseEventArgs) Handles ButtonFaderMaster.MouseUp
        DragFader = False
    End Sub

    Private Sub ButtonMute1_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonMute1.MouseClick
        ' The flag does three things: it swaps the icon, it feeds SetVolume_LEFT_RIGHT, and it
        ' stops fader 1 from starting a drag. ButtonMute2 below does the same for output 2.
        MLeft_pressed = Not MLeft_pressed

        ButtonMute1.BackgroundImage = IIf(MLeft_pressed, ClassPMS.ImgByResources("MUTE_ON", "ALL"), ClassPMS.ImgByResources("MUTE", "ALL"))

        SetVolume_LEFT_RIGHT()
    End Sub
    Private Sub ButtonMute2_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonMute2.MouseClick
        MRight_pressed = Not MRight_pressed

        ButtonMute2.BackgroundImage = IIf(MRight_pressed, ClassPMS.ImgByResources("MUTE_ON", "ALL"), ClassPMS.ImgByResources("MUTE", "ALL"))

        SetVolume_LEFT_RIGHT()
    End Sub

    ''' <summary>
    ''' Switching module first disables the current one and calls init_midi, then steps back with
    ''' wrap-around and enables the new module according to the checkbox before calling init_midi
    ''' again. Example with three modules: index 0 becomes -1, which wraps to 2.
    ''' </summary>
    Private Sub ButtonPrevModule_Click(sender As Object, e As EventArgs) Handles ButtonPrevModule.Click

        ' No module list loaded means nothing to step through.
        If IsNothing(arrayINI_MIDI) Then Exit Sub

        Dim indice_parola_1 As Int16
        Dim indice_parola_2 As Int16

        arrayINI_MIDI(IndexModule).Abilitato = False
        init_midi()
        IndexModule = IndexModule - 1
        If IndexModule = -1 Then IndexModule = UBound(arrayINI_MIDI)

        indice_parola_1 = arrayINI_MIDI(IndexModule).NomeModulo.IndexOfAny("-") + 1
        indice_parola_2 = arrayINI_MIDI(IndexModule).NomeModulo.LastIndexOf("-")

        LabelModuleName.Text = arrayINI_MIDI(IndexModule).NomeModulo

        arrayINI_MIDI(IndexModule).Abilitato = CheckBoxModuleOn.Checked

        init_midi()

    End Sub

    Private Sub ButtonPrevModule_MouseEnter(sender As Object, e As EventArgs) Handles ButtonPrevModule.MouseEnter

        With ButtonPrevModule
            savePosLeft = .Left
            ' Grows the button by 4 px on every side around the same centre (Width and Height +8).
            ' The geometry is saved first so MouseLeave can restore it exactly.
            .Left -= 4
            savePosTop = .Top
            .Top -= 4
            ' The save fields are shared with ButtonNextModule, and each MouseEnter overwrites
            ' them with its own button's geometry.
            saveWith = .Width
            .Width += 8
            saveHeight = .Height
            .Height += 8
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SN_ON", "ALL")
        End With

    End Sub
    Private Sub ButtonPrevModule_MouseLeave(sender As Object, e As EventArgs) Handles ButtonPrevModule.MouseLeave
        With ButtonPrevModule
            .Left = savePosLeft
            .Top = savePosTop
            .Width = saveWith
            .Height = saveHeight
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SN", "ALL")
        End With
    End Sub

    ''' <summary>
    ''' Same sequence as the previous-module button, stepping forward. Example with three modules:
    ''' index 2 becomes 3, which equals UBound + 1 and wraps to 0.
    ''' </summary>
    Private Sub ButtonNextModule_Click(sender As Object, e As EventArgs) Handles ButtonNextModule.Click

        If IsNothing(arrayINI_MIDI) Then Exit Sub

        Dim indice_parola_1 As Int16
        Dim indice_parola_2 As Int16

        arrayINI_MIDI(IndexModule).Abilitato = False
        init_midi()
        IndexModule = IndexModule + 1
        If IndexModule = UBound(arrayINI_MIDI) + 1 Then IndexModule = 0

        indice_parola_1 = arrayINI_MIDI(IndexModule).NomeModulo.IndexOfAny("-") + 1
        indice_parola_2 = arrayINI_MIDI(IndexModule).NomeModulo.LastIndexOf("-")

        LabelModuleName.Text = arrayINI_MIDI(IndexModule).NomeModulo

        arrayINI_MIDI(IndexModule).Abilitato = CheckBoxModuleOn.Checked

        init_midi()

    End Sub
    ''' <summary>
    ''' Same enlargement as the previous-module button, with the right-arrow image. It writes into
    ''' the same shared save fields.
    ''' </summary>
    Private Sub ButtonNextModule_MouseEnter(sender As Object, e As EventArgs) Handles ButtonNextModule.MouseEnter

        With ButtonNextModule
            savePosLeft = .Left
            .Left -= 4
            savePosTop = .Top
            .Top -= 4
            saveWith = .Width
            .Width += 8
            saveHeight = .Height
            .Height += 8
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_DX_ON", "ALL")
        End With

    End Sub

End Class
