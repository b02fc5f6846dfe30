Partial Public Class FormMainDevice
    Inherits System.Windows.Forms.Form

#Region "INIT"
    ''' <summary>
    ''' All setup runs from init on load, so the playlist, song, device and player are only in place
    ''' once it returns.
    ''' </summary>
    Private Sub FormMainDevice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub

    ''' <summary>
    ''' Reads Init.txt from the data folder, checks the database and loads the last playlist and song
    ''' for this program's device. The program ends when it was not started by the main program or the
    ''' database is missing.
    ''' </summary>
    Private Sub init()
        ' The data folder sits under the current user's Documents folder, so Init.txt and the
        ' settings it holds belong to the Windows account running the program.
        dirEseguibileData = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\QuavirenData"
        ' Media_files (logos and cover video) sit in the same data folder the floating windows use.
        dirEseguibile = dirEseguibileData
        ' ReadInitFile fills arrayINI, which every later step of init indexes. End stops the whole
        ' process right after the message, so nothing below runs when the file is absent or not
        ' marked.
        If ReadInitFile() = False Then
            MsgBoxPMS("Run first the main program", "Ok", Response)
            End
        End If
        ' The backslash is added here because every database method joins path and name with no
        ' separator between them.
        pathProject = arrayINI(PATH_DB) & "\"
        nameProject = arrayINI(NAME_DB)
        If My.Computer.FileSystem.FileExists(pathProject & nameProject) = False Then
            MsgBoxPMS("Database :" & pathProject & nameProject & NO_DATABASE, "Ok", Response)
            End
        End If
        ' The playlist and song ids stay as the text read from the file; indicePLSong is compared
        ' as text with arrayIndexSong entries below.
        indicePL = arrayINI(LAST_PL)
        indicePLSong = arrayINI(LAST_SONG)
        ' CShort and CInt throw on non-numeric text, so a damaged line here stops the load with an
        ' exception rather than a message.
        DeviceNum = CShort(arrayINI(NUM_DEVICE))
        Me.Left = CInt(arrayINI(LEFT_MAIN))
        Me.Top = CInt(arrayINI(TOP_MAIN))
        LabelVersion.Text = "v." & arrayINI(VERSIONE)
        ' The bar's pixel width is kept once and used as the scale between song time and marker X
        ' position by the key nudge, the drag and the play code.
        ProgressBarXsize = ProgressBarPL1.Width
        ' Each picture button gets its idle picture from PictureName, the same name the
        ' mouse-leave handler restores.
        For Each PictureButton As Button In {ButtonPlayPause, ButtonBack, ButtonNextSong, ButtonRecFlash, btnHome, ButtonMinimize, btnPrevThumb, btnNextThumb, btnPrevDevice, btnNextDevice}
            PictureButton.BackgroundImage = classPMS.ImgByResources(PictureName(PictureButton), "ALL")
        Next

        ' An id with no playlist row leaves the label empty, since searchPListName returns an
        ' empty string then.
        LabelPlayList.Text = searchPListName(pathProject, nameProject, indicePL)
        ' NumSong is the count fillIndexSong reports, and the loop below reads that many entries
        ' of arrayIndexSong.
        NumSong = fillIndexSong(pathProject, nameProject, indicePL)
        ' No Exit For is used, so with repeated ids the last match wins; if the saved song is not
        ' in the list, IndexArrayIdSong keeps whatever value it had.
        For k As Short = 0 To NumSong - 1
            If arrayIndexSong(k) = indicePLSong Then IndexArrayIdSong = k
        Next
        init_menu()
        LabelNDevice.Text = DeviceNum.ToString()
        initSongDevices(indicePL, indicePLSong, DeviceNum)
        LabelSongName.Text = SongName
        init_media_player()
    End Sub

    ''' <summary>
    ''' True when Init.txt exists and its twelfth line is "1", the mark of a start by the main program.
    ''' </summary>
    Private Function ReadInitFile() As Boolean
        ' The whole file is kept in arrayINI, so btnHome can write every line back after changing
        ' only the window position.
        Dim filecfg As String = dirEseguibileData & "\Init.txt"
        If My.Computer.FileSystem.FileExists(filecfg) Then
            arrayINI = System.IO.File.ReadAllLines(filecfg)
            ' A file with fewer lines than the SOTTOPROGRAMMA index makes this indexing throw
            ' instead of returning False.
            Return arrayINI(SOTTOPROGRAMMA) = "1"
        End If
        Return False
    End Function
#End Region

#Region "FORM: DRAG, SIDE MENU, KEYS"
    Private Sub FormMainDevice_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Only presses on the form's own surface start a drag; controls on top of it receive their
        ' own mouse events.
        DragEnabled = True
        ' The offset is in screen pixels. Example: cursor at X 500 with the form's Left at 420
        ' gives MouseX 80, and a later cursor X of 600 moves Left to 520.
        MouseX = Cursor.Position.X - Me.Left
        MouseY = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMainDevice_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If DragEnabled Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
        ' The side menu shows while the cursor is within 90 pixels of the left edge.
        If Cursor.Position.X - Me.Left < 90 Then
            PanelMenu.Visible = True
            PanelHelp.Visible = True
        Else
            PanelMenu.Visible = False
            PanelHelp.Visible = False
            ' Leaving the left strip also closes any submenu panel the hover buttons opened.
            ResetAllMenu()
        End If
    End Sub

    Private Sub FormMainDevice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        DragEnabled = False
    End Sub

    Private Sub FormMainDevice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The space is marked handled and turned into a play/pause click, so it does not also act
        ' on the focused control.
        If e.KeyChar = " "c Then
            e.Handled = True
            FormMainDevice_press_space()
        ElseIf (e.KeyChar = "+" Or e.KeyChar = "-") And positionT > 0 And Me.Controls.ContainsKey(SenderN) Then
            ' Nudges the marker clicked last by a tenth of a second and saves its new time.
            dragMarker = False
            ' Rounding to one decimal stops floating error from building up over repeated nudges.
            ' Example: 12.3 with "+" gives 12.4.
            positionT = Math.Round(positionT + IIf(e.KeyChar = "+", 0.1, -0.1), 1)
            SetLabetTime(positionT)
            ' The marker's Left is the bar's left minus 3 plus the bar width times the fraction of
            ' the song. Example: width 400, song 200 s, time 50 s gives bar left - 3 + 100.
            Me.Controls(SenderN).Left = ProgressBarPL1.Left - 3 + ProgressBarXsize * positionT / IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
            With ArraySequence(indexM)
                ' TimeFromStart is stored in tenths of a second, so 12.4 s is saved as 124.
                .TimeFromStart = Math.Round(positionT * 10, 0)
                .x_marker = Me.Controls(SenderN).Left
                ' Only this marker's row is rewritten, found by its CodeFileName for the current
                ' song, type and device.
                UpdateRecordDeviceSequence(pathProject, nameProject, .CodeFileName, .TimeFromStart, .x_marker)
            End With
        End If
    End Sub

    Private Sub FormMainDevice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Space already toggled play on KeyPress: the focused button must not click on its release.
        e.Handled = (e.KeyCode = Keys.Space)
    End Sub

    ''' <summary>
    ''' Space on the main form or on the video window: play or pause.
    ''' </summary>
    Public Sub FormMainDevice_press_space()
        ' PerformClick raises ButtonPlayPause_Click, so space goes through the same checks as a
        ' mouse click, including the empty-song warning.
        ButtonPlayPause.PerformClick()
    End Sub

    Public Sub ResetAllMenu()
        ' Every top menu button returns to white and every submenu panel hides; the hover handler
        ' then highlights the one under the cursor.
        ButtonMode.ForeColor = Color.White
        ButtonAudio.ForeColor = Color.White
        ButtonFloat.ForeColor = Color.White
        ButtonPList.ForeColor = Color.White
        ButtonHELP.ForeColor = Color.White
        PanelMode.Visible = False
        PanelAudio.Visible = False
        PanelFloat.Visible = False
        PanelPList.Visible = False
    End Sub

    Private Sub ButtonMenu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMode.MouseEnter, ButtonAudio.MouseEnter, ButtonFloat.MouseEnter, ButtonPList.MouseEnter, ButtonHELP.MouseEnter
        ResetAllMenu()
        ' sender is an Object used late bound, so each handled control must have ForeColor and
        ' Name. ButtonHELP only changes colour, as the Select has no panel for it.
        sender.ForeColor = Color.FromArgb(0, 126, 255)
        Select Case sender.Name
            Case "ButtonMode" : PanelMode.Visible = True
            Case "ButtonAudio" : PanelAudio.Visible = True
            Case "ButtonFloat" : PanelFloat.Visible = True
            Case "ButtonPList" : PanelPList.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Lime marks the chosen option, so hover colours apply only to the others.
    ''' </summary>
    Private Sub ButtonOption_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMode_Auto.MouseEnter, ButtonMode_Manual.MouseEnter, ButtonAudio1.MouseEnter, ButtonAudio2.MouseEnter, ButtonFloat_Yes.MouseEnter, ButtonFloat_No.MouseEnter
        Dim OptionButton As Button = sender
        If OptionButton.ForeColor <> Color.Lime Then OptionButton.ForeColor = Color.FromArgb(0, 126, 255)
    End Sub

    Private Sub ButtonOption_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMode_Auto.MouseLeave, ButtonMode_Manual.MouseLeave, ButtonAudio1.MouseLeave, ButtonAudio2.MouseLeave, ButtonFloat_Yes.MouseLeave, ButtonFloat_No.MouseLeave
        Dim OptionButton As Button = sender
        If OptionButton.ForeColor <> Color.Lime Then OptionButton.ForeColor = Color.White
    End Sub

    Private Sub ButtonMode_Auto_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMode_Auto.MouseClick
        ButtonMode_Manual.ForeColor = Color.White
        ' Lime marks the active mode. The check box holds the same choice as a flag: the play
        ' timer sends items only while it is unchecked.
        ButtonMode_Auto.ForeColor = Color.Lime
        CheckBoxNoAutomation.Checked = False
        LabelMode.Text = "AUTOMATION"
        ' The check box is set before this call, so the value handed on for the current device
        ' matches what the menu shows.
        SetAutomatioManual(pathProject, nameProject, CheckBoxNoAutomation.Checked, DeviceNum)
    End Sub

    Private Sub ButtonMode_Manual_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMode_Manual.MouseClick
        ButtonMode_Auto.ForeColor = Color.White
        ButtonMode_Manual.ForeColor = Color.Lime
        CheckBoxNoAutomation.Checked = True
        LabelMode.Text = "MANUAL"
        SetAutomatioManual(pathProject, nameProject, CheckBoxNoAutomation.Checked, DeviceNum)
    End Sub

    Private Sub ButtonAudio1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonAudio1.MouseClick
        ButtonAudio2.ForeColor = Color.White
        ButtonAudio1.ForeColor = Color.Lime
        ' Only the radio button changes here. The play timer reads RadioButtonA1 on every tick to
        ' pick the song length and player, so a change during playback takes effect on the next
        ' tick.
        RadioButtonA1.Checked = True
        LabelAudio12.Text = "Audio 1"
    End Sub

    Private Sub ButtonAudio2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonAudio2.MouseClick
        ButtonAudio1.ForeColor = Color.White
        ButtonAudio2.ForeColor = Color.Lime
        RadioButtonA2.Checked = True
        LabelAudio12.Text = "Audio 2"
    End Sub

    Private Sub ButtonFloat_Yes_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonFloat_Yes.MouseClick
        ButtonFloat_No.ForeColor = Color.White
        ButtonFloat_Yes.ForeColor = Color.Lime
        LabelFloatOnOff.Text = "On"
        ' This only records the choice; no floating window is shown here.
        show_form_float = True
    End Sub

    Private Sub ButtonFloat_No_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonFloat_No.MouseClick
        ButtonFloat_Yes.ForeColor = Color.White
        ButtonFloat_No.ForeColor = Color.Lime
        LabelFloatOnOff.Text = "Off"
        show_form_float = False
        ' Switching off hides all three floating windows, whichever type the current device uses.
        FormTablet.Hide() : FormImage.Hide() : FormVideo.Hide()
    End Sub

    Private Sub ButtonHELP_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHELP.MouseClick
        ' Process.Start hands the address to the shell, which opens it with the system's default
        ' handler.
        Process.Start("www.vendor-site.example/help/download")
    End Sub
#End Region

#Region "PLAYLIST MENU"
    ''' <summary>
    ''' One label per playlist name in array_plist; the label's Name is the playlist name.
    ''' </summary>
    Public Sub CreateLabelPList()
        Dim PlistLabel As Label
        ' Old labels are removed first, so rebuilding the menu does not stack labels. Labels sit
        ' 15 pixels apart from top 8, so the third name (j = 2) is placed at 38.
        PanelPList.Controls.Clear()
        For j As Short = 0 To UBound(array_plist)
            PlistLabel = New Label
            ' The label's Name carries the playlist name, which lblPlist_Click uses to look up the
            ' id.
            PlistLabel.Name = array_plist(j)
            PlistLabel.Text = array_plist(j)
            PlistLabel.Font = New Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point)
            PlistLabel.TextAlign = ContentAlignment.MiddleLeft
            PlistLabel.BackColor = Color.Transparent
            PlistLabel.ForeColor = Color.White
            PlistLabel.Left = 5
            PlistLabel.Top = 8 + 15 * j
            PlistLabel.Width = 120
            PlistLabel.Height = 15
            PanelPList.Controls.Add(PlistLabel)
            ' MouseDown rather than Click loads the playlist, so it acts on the press.
            AddHandler PlistLabel.MouseDown, AddressOf lblPlist_Click
            AddHandler PlistLabel.MouseEnter, AddressOf lblPlist_MouseEnter
            AddHandler PlistLabel.MouseLeave, AddressOf lblPlist_MouseLeave
        Next
    End Sub

    ''' <summary>
    ''' Loads the chosen playlist at its first song; a playlist without songs leaves the current one.
    ''' </summary>
    Private Sub lblPlist_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The id is looked up by the label's name; an empty string comes back when no playlist has
        ' that name.
        Dim idPList As String = SearchIndexPList(pathProject, nameProject, sender.name)
        ' fillIndexSong replaces the song index list, so when the new playlist is empty the
        ' current playlist is read again to restore the list before leaving.
        If fillIndexSong(pathProject, nameProject, idPList) = 0 Then
            fillIndexSong(pathProject, nameProject, indicePL)
            MsgBoxPMS("PList whithout songs", "Ok", Response)
            Exit Sub
        End If
        For Each PlistLabel As Control In PanelPList.Controls
            ' Only the chosen label turns lime; all the others go white.
            PlistLabel.ForeColor = IIf(PlistLabel.Name = sender.name, Color.Lime, Color.White)
        Next
        PPlist_name_old = sender.name
        PanelPList.Visible = False
        indicePL = idPList
        ' next_song steps from the last index to the first song that has audio.
        IndexArrayIdSong = UBound(arrayIndexSong)
        ' The play timer stops before the switch so it does not tick against a song that is being
        ' replaced.
        TimerRec.Stop()
        next_song()
    End Sub

    Private Sub lblPlist_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' sender is used late bound, so any control with ForeColor works here.
        If sender.ForeColor <> Color.Lime Then sender.ForeColor = Color.FromArgb(0, 126, 255)
    End Sub

    Private Sub lblPlist_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.ForeColor <> Color.Lime Then sender.ForeColor = Color.White
    End Sub
#End Region

#Region "TRANSPORT"
    Private Sub ButtonPlayPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlayPause.Click
        If Not PlayPressed Then
            ' "--" marks a song slot with no file; playback needs a file for the audio chosen by
            ' the radio buttons.
            If (RadioButtonA1.Checked And Song1ToPlay = "--") Or (RadioButtonA2.Checked And Song2ToPlay = "--") Then
                outLabelWarning(LabelWarning, True, "SONG1 or SONG2 empty", True, 2000, False)
                Exit Sub
            End If
            PlayPressed = True
            ButtonPlayPause.BackgroundImage = classPMS.ImgByResources("PAUSE", "ALL")
            If Not RecPressed Then
                ' The play timer shows the item whose time has come, the current one first.
                indexMarker = -1
            Else
                ' Entry 0 is the thumbnail clicked before Play; the next click fills entry 1.
                If ProgressBarPL1.Value = 0 Then indexMarker = indexMarker + 1
                outLabelWarning(LabelWarning, True, CLICK_THUMB, False, 2000, False)
            End If
            ' Position_no_zero starts False so the first ticks, while the player may still report
            ' position 0, are not taken as the song's end.
            Position_no_zero = False
            ' The timer starts before start_play, so its first ticks fall under the zero-position
            ' rule above.
            TimerRec.Start()
            start_play()
        Else
            PlayPressed = False
            ButtonPlayPause.BackgroundImage = classPMS.ImgByResources("PLAY", "ALL")
            ' Pausing keeps RecPressed, so recording goes on when play resumes; a Rec click while
            ' paused ends it.
            If RecPressed Then outLabelWarning(LabelWarning, True, REC_PAUSE, False, 2000, False)
            TimerRec.Stop()
            ' Each player that has a song is paused, whichever of the two is playing.
            If Not Song1ToPlay = "--" Then AxWindowsMediaPlayer1.Ctlcontrols.pause()
            If Not Song2ToPlay = "--" Then AxWindowsMediaPlayer2.Ctlcontrols.pause()
        End If
    End Sub

    ''' <summary>
    ''' The play timer: time and bar from the playing player's position, and with automation on each
    ''' recorded item sent to the floating window once its time (tenths of a second) has passed. The
    ''' song's end, or its player back at zero, ends playback and any recording.
    ''' </summary>
    Private Sub TimerRec_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRec.Tick
        Dim Samm As Double
        Dim i As Short
        ' TotalTime is compared with the player's currentPosition, and item times are that value
        ' times ten, so it is in seconds.
        Dim TotalTime As Double = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        ' The same player start_play started.
        If Song2ToPlay = "--" Or (RadioButtonA1.Checked And Song1ToPlay <> "--") Then
            Samm = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        Else
            Samm = AxWindowsMediaPlayer2.Ctlcontrols.currentPosition
        End If
        CurrentPositionPlayerSet = Samm
        If Samm > 0 Then Position_no_zero = True

        ' Playback goes on while the position is below the length and either no non-zero position
        ' has been seen yet or the position is non-zero. Reaching the end, or dropping back to 0
        ' after moving, takes the Else branch.
        If Samm < TotalTime And (Position_no_zero = False Or Samm > 0) Then
            SetLabetTime(Samm)
            ' Example: Maximum 1000, TotalTime 200 s and position 50 s give Value 250.
            ProgressBarPL1.Value = CInt(Samm * ProgressBarPL1.Maximum / TotalTime)
            If Not RecPressed And Not CheckBoxNoAutomation.Checked And Not IsNothing(ArraySequence) Then
                ' The scan finds the last item whose time is not after the current position,
                ' stopping at the first later one. Example: times 0, 50 and 120 tenths at 6.0 s
                ' (60 tenths) give i = 1.
                i = -1
                Do While i < UBound(ArraySequence) AndAlso ArraySequence(i + 1).TimeFromStart <= Samm * 10
                    i += 1
                Loop
                ' An item is sent only when the index changes, so each one goes out once while
                ' playing forward; seeking back to an earlier item sends that item again.
                If i >= 0 And i <> indexMarker Then
                    indexMarker = i
                    OutSequenceItem(indexMarker)
                End If
            End If
        Else
            Position_no_zero = False
            ' StopPlay stops this timer, so no further ticks run after the end is reached.
            StopPlay()
            InitMediaPlayer()
            ' A recording that is still open ends here when the song runs out, keeping the items
            ' collected so far.
            If RecPressed Then EndRecording()
            CurrentPositionPlayerSet = 0
            ProgressBarPL1.Value = 0
            LabelTime.Text = "00:00:0"
        End If
    End Sub

    ''' <summary>
    ''' Sends sequence item i to the floating window of the device's type, as SetAllPosition does.
    ''' </summary>
    Private Sub OutSequenceItem(ByVal i As Short)
        ' Tablet items get the project path in front of the stored file name, while image and
        ' video items pass the name as stored. Any other type sends nothing.
        If DeviceType = "T" Then
            OutFloatTablet(pathProject & ArraySequence(i).FileName)
        ElseIf DeviceType = "I" Then
            OutFloatImage(ArraySequence(i).FileName)
        ElseIf DeviceType = "V" Then
            OutFloatVideo(ArraySequence(i).FileName)
        End If
    End Sub

    Private Sub StopPlay()
        ' Only the timer and the button picture change here; the players are not paused by this
        ' method.
        TimerRec.Stop()
        PlayPressed = False
        ButtonPlayPause.BackgroundImage = classPMS.ImgByResources("PLAY", "ALL")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' stop_go waits for this single tick.
        Timer1.Stop()
    End Sub

    Private Sub ButtonBack_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonBack.MouseClick
        backPosition()
    End Sub

    Private Sub ButtonNextSong_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonNextSong.MouseClick
        TimerRec.Stop()
        next_song()
    End Sub

    Private Sub ProgressBarPL1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProgressBarPL1.MouseClick
        ' SetAllPosition takes the click's X within the bar; start_play runs again only while
        ' playing.
        SetAllPosition(e.X)
        If PlayPressed Then start_play()
    End Sub
#End Region

#Region "THUMBNAILS AND DEVICES"
    ''' <summary>
    ''' Scrolls one thumbnail at a time; the last position still fills MaxNumPage + 1 slots.
    ''' </summary>
    Private Sub btnThumb_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrevThumb.MouseClick, btnNextThumb.MouseClick
        ' Example: with MaxNumThumb 10 and MaxNumPage 3, next stops at indexPictureScroll 7,
        ' because 7 + 3 is no longer below 10; previous stops at 1.
        If sender Is btnNextThumb And indexPictureScroll + MaxNumPage < MaxNumThumb Then
            indexPictureScroll += 1
        ElseIf sender Is btnPrevThumb And indexPictureScroll > 1 Then
            indexPictureScroll -= 1
        Else
            Exit Sub
        End If
        ContentsScrolling(indexPictureScroll)
        NumPag(indexPictureScroll)
        ' The selected thumbnail keeps its green number while it is on the page.
        SetLabel(PointerThumb - indexPictureScroll + 2)
    End Sub

    Private Sub PictureBoxContent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxContent1.Click, PictureBoxContent2.Click, PictureBoxContent3.Click, PictureBoxContent4.Click
        ' Picture boxes and media players in the thumbnail strip both reach ContentClick with
        ' their control name.
        ContentClick(sender.Name)
    End Sub

    Private Sub AxWindowsMediaPlayerP_MouseDownEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseDownEvent) Handles AxWindowsMediaPlayerP1.MouseDownEvent, AxWindowsMediaPlayerP2.MouseDownEvent, AxWindowsMediaPlayerP3.MouseDownEvent, AxWindowsMediaPlayerP4.MouseDownEvent
        ContentClick(sender.Name)
    End Sub

    ''' <summary>
    ''' Devices 1, 2 and 3 in a ring; the song is loaded again for the new device.
    ''' </summary>
    Private Sub btnDevice_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrevDevice.MouseClick, btnNextDevice.MouseClick
        If sender Is btnNextDevice Then
            ' IIf evaluates both branches, which is harmless here because both are plain
            ' arithmetic; the ring wraps 3 to 1 and 1 to 3.
            DeviceNum = IIf(DeviceNum = 3, 1, DeviceNum + 1)
        Else
            DeviceNum = IIf(DeviceNum = 1, 3, DeviceNum - 1)
        End If
        ' Playback stops before the switch so the timer does not keep sending items for the old
        ' device.
        StopPlay()
        FormTablet.Hide() : FormImage.Hide() : FormVideo.Hide()
        LabelNDevice.Text = DeviceNum.ToString()
        initSongDevices(indicePL, indicePLSong, DeviceNum)
    End Sub
#End Region

#Region "RECORDING"
    ''' <summary>
    ''' First click arms the recording (after confirming that the device's old sequence goes); the
    ''' first thumbnail is the item at time 0, and each thumbnail clicked while playing adds an item.
    ''' A click while paused ends it and writes the sequence.
    ''' </summary>
    Private Sub ButtonRecFlash_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonRecFlash.MouseClick
        If Not RecPressed Then
            ' A song length of 10 or less is refused before anything is armed.
            If IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2) <= 10 Then
                outLabelWarning(LabelWarning, True, TIME_SONG_IS_NULL, True, 2000, False)
                Exit Sub
            End If
            ' At least two thumbnails are needed: UBound below 1 means one item. OrElse keeps
            ' UBound from running on Nothing.
            If IsNothing(arrayThumbnail) OrElse UBound(arrayThumbnail) < 1 Then
                outLabelWarning(LabelWarning, True, DEVICES_ONE_ITEMS, True, 2000, False)
                Exit Sub
            End If
            ' The count covers this song and device number across all types, while the delete
            ' below removes only rows of the current type.
            If requestNumRecords_SequenceMarker(pathProject, nameProject) > 0 Then
                MsgBoxPMS("The previous recording will be deleted, continue?", "NoYes", Response)
                If Response <> vbYes Then Exit Sub
                DeleteAllRecordsSequence(pathProject, nameProject)
                clearControlsLbl("MarkPicture")
                ArraySequence = Nothing
                ' With noExit the call blocks for about 1.5 seconds before recording is armed.
                outLabelWarning(LabelWarning, True, RECORDS_CLEARED, True, 1500, True)
            End If
            RecPressed = True
            indexMarker = 0
            ' TimerRecFlash alternates the Rec button's picture and size on each tick while
            ' recording is armed.
            TimerRecFlash.Start()
            ' Transport and device buttons stay disabled until EndRecording enables them again, so
            ' the song and device cannot change mid-recording.
            ButtonPlayPause.Enabled = False : ButtonBack.Enabled = False : ButtonNextSong.Enabled = False
            btnPrevDevice.Enabled = False : btnNextDevice.Enabled = False
            ProgressBarPL1.Value = 0 : CurrentPositionPlayerSet = 0 : LabelTime.Text = "00:00:0"
            Select Case DeviceType
                Case "T" : outLabelWarning(LabelWarning, True, CLICK_THUMB_PAGE, False, 2000, False)
                Case "I" : outLabelWarning(LabelWarning, True, CLICK_THUMB_IMAGE, False, 2000, False)
                Case "V" : outLabelWarning(LabelWarning, True, CLICK_THUMB_VIDEO, False, 2000, False)
            End Select
        ElseIf Not PlayPressed Then
            EndRecording()
        Else
            ' While playing, a Rec click cannot end the recording: the first warning blocks for
            ' about two seconds, then the thumbnail prompt is shown again.
            outLabelWarning(LabelWarning, True, REC_NO_END, True, 2000, True)
            outLabelWarning(LabelWarning, True, CLICK_THUMB, False, 2000, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes a sequence of two items or more, reloads the device's sequence with its markers and
    ''' gives the transport back.
    ''' </summary>
    Private Sub EndRecording()
        RecPressed = False
        ' A sequence is written only with two items or more (UBound above 0); a lone item is not
        ' stored, in line with the rule that a device keeps no markers or at least two.
        If Not IsNothing(ArraySequence) AndAlso UBound(ArraySequence) > 0 Then WriteSequence(pathProject, nameProject)
        ' Reloading from the database makes ArraySequence hold the stored rows in CodeFileName
        ' order rather than the order they were recorded in memory.
        If fillStructureSequence(pathProject, nameProject) > 0 Then
            markerCreate()
        Else
            clearControlsLbl("MarkPicture")
        End If
        StopFlash()
        CurrentPositionPlayerSet = 0 : ProgressBarPL1.Value = 0 : LabelTime.Text = "00:00:0"
        ButtonPlayPause.Enabled = True : ButtonBack.Enabled = True : ButtonNextSong.Enabled = True
        btnPrevDevice.Enabled = True : btnNextDevice.Enabled = True
        outLabelWarning(LabelWarning, True, REC_END, True, 2000, False)
    End Sub

    Private Sub TimerRecFlash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRecFlash.Tick
        With ButtonRecFlash
            ' One state shows the REC_ON picture on a 26-pixel button moved 3 pixels up and left,
            ' the other restores the normal size, place and picture.
            If FlashRec Then
                .Left = LEFT_REC_FLASH - 3 : .Top = TOP_REC_FLASH - 3 : .Width = 26 : .Height = 26
                .BackgroundImage = classPMS.ImgByResources("REC_ON", "ALL")
            Else
                .Left = LEFT_REC_FLASH : .Top = TOP_REC_FLASH : .Width = WITH_REC_FLASH : .Height = HEIGHT_REC_FLASH
                .BackgroundImage = classPMS.ImgByResources("REC", "ALL")
            End If
        End With
        FlashRec = Not FlashRec
    End Sub
#End Region

#Region "MARKERS"
    ''' <summary>
    ''' Right button: deletes the marker's row after confirmation and rebuilds the markers. Left
    ''' button: starts a drag between the neighbouring markers.
    ''' </summary>
    Private Sub Mark_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Short
        ' Markers cannot be moved or deleted while a recording is armed.
        If RecPressed Then Exit Sub
        ' The loop leaves i at the entry whose NameMark equals the clicked control's name, so each
        ' marker control must carry the name stored in its entry.
        For i = 0 To UBound(ArraySequence)
            If ArraySequence(i).NameMark = sender.Name Then Exit For
        Next
        If e.Button = MouseButtons.Right Then
            MsgBoxPMS("Are you sure you want to delete this marker?", "YesNo", Response)
            If Response = vbYes Then
                ' DeleteOneRecordSequence may also remove a last remaining marker, so the reload
                ' that follows can return zero.
                DeleteOneRecordSequence(pathProject, nameProject, ArraySequence(i).CodeFileName)
                If fillStructureSequence(pathProject, nameProject) > 0 Then
                    markerCreate()
                Else
                    clearControlsLbl("MarkPicture")
                End If
            End If
        Else
            dragMarker = True
            indexM = i
            ' Both the name and the Controls index are kept: the index drives moves during the
            ' drag, the name drives the keyboard nudge.
            SenderN = sender.Name
            IndexDragMarker = Me.Controls.IndexOf(sender)
            ' Offset between the cursor and the marker, kept while dragging.
            MouseX = Cursor.Position.X - sender.Left
            ' Stored tenths become seconds: 124 gives 12.4.
            positionT = ArraySequence(i).TimeFromStart / 10
            SetLabetTime(positionT)
            ' The move handler keeps the marker strictly between limiteInf and limiteSup as
            ' FindLimiti leaves them for this X.
            FindLimiti(ArraySequence(i).x_marker, limiteInf, limiteSup)
        End If
    End Sub

    Private Sub Mark_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragMarker Then
            ' MouseX holds the cursor offset saved on press, so xPos is the marker's new Left in
            ' the same coordinates.
            Dim xPos As Integer = Cursor.Position.X - MouseX
            ' Positions on or past a limit are ignored, so the marker stops short of its
            ' neighbours.
            If xPos > limiteInf And xPos < limiteSup Then
                Me.Controls.Item(IndexDragMarker).Left = xPos
                ' The inverse of markerCreateOne's position.
                positionT = (xPos - ProgressBarPL1.Left + 3) * IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2) / ProgressBarXsize
                SetLabetTime(positionT)
            End If
        End If
    End Sub

    Private Sub Mark_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragMarker Then
            ' Time and X are saved only when the button is released, not on every move.
            dragMarker = False
            With ArraySequence(indexM)
                .x_marker = Me.Controls.Item(IndexDragMarker).Left
                ' Seconds go back to tenths for storage: 12.44 s gives 124.
                .TimeFromStart = Math.Round(positionT * 10, 0)
                UpdateRecordDeviceSequence(pathProject, nameProject, .CodeFileName, .TimeFromStart, .x_marker)
            End With
        End If
    End Sub

    Private Sub Mark_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Mark_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region "HOME, MINIMIZE, LINKS, PICTURE BUTTONS"
    Private Sub btnHome_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHome.MouseClick
        ' Only the window position lines change; every other line read at start is written back
        ' unchanged.
        arrayINI(LEFT_MAIN) = Me.Left
        arrayINI(TOP_MAIN) = Me.Top
        ' WriteAllLines replaces Init.txt, and End then stops the process straight away rather
        ' than closing the form normally.
        System.IO.File.WriteAllLines(dirEseguibileData & "\Init.txt", arrayINI)
        End
    End Sub

    Private Sub ButtonMinimize_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMinimize.MouseClick
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LabelLink_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelLinkQuaviren.MouseClick, LabelLinkFaceBook.MouseClick, LabelLinkYoutube.MouseClick, LabelTwitter.MouseClick
        Select Case sender.Name
            ' Each label opens its page through the shell, chosen by control name; any other name
            ' does nothing.
            Case "LabelLinkQuaviren" : Process.Start("www.example-site.example")
            Case "LabelLinkFaceBook" : Process.Start("https://www.facebook.com/examplepage")
            Case "LabelLinkYoutube" : Process.Start("https://www.youtube.com/channel/EXAMPLE_CHANNEL_ID")
            Case "LabelTwitter" : Process.Start("https://twitter.com/examplehandle")
        End Select
    End Sub

    Private Sub LabelLink_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelLinkQuaviren.MouseMove, LabelLinkFaceBook.MouseMove, LabelLinkYoutube.MouseMove, LabelTwitter.MouseMove
        ' Cursor.Current holds only until the next mouse message, so the hand is set again on
        ' every move over the link.
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelLink_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelLinkQuaviren.MouseLeave, LabelLinkFaceBook.MouseLeave, LabelLinkYoutube.MouseLeave, LabelTwitter.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The picture buttons show their "_ON" picture while the mouse is over them.
    ''' </summary>
    Private Sub ButtonPicture_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlayPause.MouseEnter, ButtonBack.MouseEnter, ButtonNextSong.MouseEnter, ButtonRecFlash.MouseEnter, btnHome.MouseEnter, ButtonMinimize.MouseEnter, btnPrevThumb.MouseEnter, btnNextThumb.MouseEnter, btnPrevDevice.MouseEnter, btnNextDevice.MouseEnter
        ' The hover name comes from PictureName plus "_ON", so the play button shows the PAUSE or
        ' PLAY hover picture according to its state.
        sender.BackgroundImage = classPMS.ImgByResources(PictureName(sender) & "_ON", "ALL")
    End Sub

    Private Sub ButtonPicture_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlayPause.MouseLeave, ButtonBack.MouseLeave, ButtonNextSong.MouseLeave, ButtonRecFlash.MouseLeave, btnHome.MouseLeave, ButtonMinimize.MouseLeave, btnPrevThumb.MouseLeave, btnNextThumb.MouseLeave, btnPrevDevice.MouseLeave, btnNextDevice.MouseLeave
        sender.BackgroundImage = classPMS.ImgByResources(PictureName(sender), "ALL")
    End Sub

    ''' <summary>
    ''' Names not listed, including btnNextThumb and btnNextDevice, fall to the Else case.
    ''' </summary>
    Private Function PictureName(ByVal PictureButton As Button) As String
        Select Case PictureButton.Name
            ' The play button's picture follows PlayPressed, so hover and leave keep it in step
            ' with playback.
            Case "ButtonPlayPause" : Return IIf(PlayPressed, "PAUSE", "PLAY")
            Case "ButtonBack" : Return "PREV_SONG"
            Case "ButtonNextSong" : Return "NEXT_SONG"
            Case "ButtonRecFlash" : Return "REC"
            Case "btnHome" : Return "HOME"
            Case "ButtonMinimize" : Return "MINIMIZE"
            Case "btnPrevThumb", "btnPrevDevice" : Return "FRECCIA_SN"
            Case Else : Return "FRECCIA_DX"
        End Select
    End Function
#End Region

End Class
