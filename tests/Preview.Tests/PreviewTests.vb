Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports AxWMPLib
Imports preview_handler

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The serial MIDI module stand-in (stubs/midi-device) at the far end of the tests' port.
''' </summary>
Public Class MidiDevice
    Implements IDisposable
    Public Const Port As String = "/dev/ttyUSB5"
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "preview-tests-midi")

    ''' <summary>
    ''' xUnit starts this once for the class and stops it in Dispose.
    ''' </summary>
    Public Sub New()
        PreviewTests.Run("stubs/midi-device", "start")
    End Sub

    ''' <summary>One line per read: time, then the bytes in hex.</summary>
    Public ReadOnly Property Log As String
        Get
            Dim f As String = Path.Combine(Folder, "midi.log")
            Return If(File.Exists(f), File.ReadAllText(f), "")
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        PreviewTests.Run("stubs/midi-device", "stop")
    End Sub

    Public Shared Sub SetEnvironment(info As ProcessStartInfo)
        info.EnvironmentVariables("MIDI_PORT") = Port
        info.EnvironmentVariables("MIDI_DIR") = Folder
    End Sub
End Class

''' <summary>
''' What the preview handler does, through FormMainPreview's own code, on the sample project that the host
''' stand-in makes under $HOME (playlist 1: "First Song" 12 s, devices T I V, modules Keys and Pads,
''' continues after a 3 s pause; "Second Song" stops at its end; "Third Song" loops twice).
''' </summary>
Public Class PreviewTests
    Implements IClassFixture(Of MidiDevice), IDisposable

    ''' <summary>
    ''' Five folders up from the test binaries is the repository root, where the stubs scripts are.
    ''' </summary>
    Private Shared ReadOnly Repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    Private ReadOnly device As MidiDevice
    ''' <summary>
    ''' Stays Nothing until Start runs, so each test can first choose which song the host stub makes
    ''' current.
    ''' </summary>
    Private form As FormMainPreview

    Public Sub New(device As MidiDevice)
        Me.device = device
    End Sub

    ''' <summary>
    ''' Runs a repository script under python3 with the given arguments and waits for it to exit.
    ''' </summary>
    Public Shared Sub Run(script As String, args As String)
        Dim info As New ProcessStartInfo("python3", Path.Combine(Repo, script) & " " & args) With {.UseShellExecute = False}
        MidiDevice.SetEnvironment(info)
        Using p As Process = Process.Start(info)
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the sample project with the given song current, opens the form, and pumps for 0.3 s
    ''' so startup work such as sending the first frame can run.
    ''' </summary>
    Private Sub Start(Optional song As Integer = 1)
        Run("stubs/host", "004 --no-start --port " & MidiDevice.Port & " --song " & song)
        form = New FormMainPreview()
        form.Show()
        Pump(0.3)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' form is Nothing if Start never assigned it.
        If form IsNot Nothing Then form.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps the form's message loop running for at least the given time; tests use it instead of
    ''' sleeping so that timers and playback advance.
    ''' </summary>
    Private Shared Sub Pump(seconds As Double)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While clock.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Changes the sample project's database, e.g. to give a song other rows.</summary>
    Private Shared Sub Sql(command As String)
        ' This is the same Sample.db under $HOME that stubs/host rebuilds on every Start, so
        ' changes last only for the current test; the form sees them after readDataSong.
        Dim db As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PMSProjects", "Sample", "Sample.db")
        Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & db & ";Version=3;")
            conn.Open()
            Using cmd As System.Data.SQLite.SQLiteCommand = conn.CreateCommand()
                cmd.CommandText = command
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Takes the first control with that name at any depth, cast to T; a missing name or a wrong
    ''' type fails the test.
    ''' </summary>
    Private Function Ctl(Of T As Control)(name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Reads a private instance field of the form, or a private property of that name if there is
    ''' no such field.
    ''' </summary>
    Private Function Member(name As String) As Object
        Dim f As FieldInfo = GetType(FormMainPreview).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If f IsNot Nothing Then Return f.GetValue(form)
        Return GetType(FormMainPreview).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Raises a control's event as the user's action would, e.g. "OnMouseClick".</summary>
    Private Shared Sub Raise(c As Control, method As String, Optional e As EventArgs = Nothing)
        ' OnClick gets empty arguments; any other method called without e gets a single left click
        ' at (0, 0).
        If e Is Nothing Then e = If(method = "OnClick", EventArgs.Empty, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Calls the protected On... method, which raises the event to the form's handlers as a
        ' real action would.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Sub Key(c As Char)
        Raise(form, "OnKeyPress", New KeyPressEventArgs(c))
    End Sub

    ''' <summary>What the device received after the log had mark characters.</summary>
    Private Function Received(mark As Integer) As String
        Pump(0.5)
        Return device.Log.Substring(mark)
    End Function

    Private Sub Seek(fraction As Double)
        Dim bar As ProgressBar = Ctl(Of ProgressBar)("ProgressBarPL1")
        ' Clicks the bar at that fraction of its width; with the 12 s song, 0.6 lands at 7.2 s.
        Raise(bar, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(bar.Width * fraction), 5, 0))
    End Sub

    Private Function PlayUntil(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        ' Polls in 50 ms pumps and checks once more at the end, so a late success still counts.
        While Not condition() And clock.Elapsed.TotalSeconds < seconds
            Pump(0.05)
        End While
        Return condition()
    End Function

    <Fact>
    Public Sub StartShowsLastSongWithModuleAndSendsFirstFrame()
        Dim mark As Integer = device.Log.Length
        Start()
        Assert.Equal("First Song", Ctl(Of Label)("LabelSong").Text)
        Assert.Equal("Rehearsal", Ctl(Of Label)("LabelPlaylist").Text)
        Assert.Equal("Keys", Ctl(Of Label)("LabelModuleName").Text)
        ' C0 10 is the first song's code for Keys, sent at start.
        Assert.Contains("C0 10", Received(mark))
    End Sub

    <Fact>
    Public Sub PlayMovesTimeBarDevicesAndSendsCodesAtTheirTimes()
        Start()
        ' The device picture is kept to show that playing replaces it. After 4.5 s the old image
        ' must be disposed, so reading its Width throws.
        Dim page As System.Drawing.Image = Ctl(Of PictureBox)("PictureBoxDevice1Contens").Image
        Dim mark As Integer = device.Log.Length
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        Pump(4.5)
        Assert.StartsWith("00:04", Ctl(Of Label)("LabelTime").Text)
        ' The range brackets 4.5 s of the 12 s song.
        Assert.InRange(Ctl(Of ProgressBar)("ProgressBarPL1").Value, 30, 45)
        Assert.NotSame(page, Ctl(Of PictureBox)("PictureBoxDevice1Contens").Image)
        Assert.Throws(Of ArgumentException)(Function() page.Width)
        Assert.Contains("C0 20", Received(mark))
        ' Space stops play again.
        Key(" "c)
        Assert.False(Member("PlayPressed"))
    End Sub

    <Fact>
    Public Sub PlayBeforeTheFirstItemsTimeShowsTheFirstItem()
        Start()
        ' Moves every device item of song 1 later by 30, so a seek to 2 s lands before the first
        ' item; play must then still show item 0.
        Sql("UPDATE devicesequence SET TimeFromStart = TimeFromStart + 30 WHERE IdSong = 1")
        form.readDataSong()
        Seek(2 / 12)
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        Assert.Equal(CShort(0), Member("indexMarker1"))
    End Sub

    <Fact>
    Public Sub SongEndContinuesToNextSongAfterItsPause()
        Start()
        ' 0.95 of 12 s leaves 0.6 s to play. With the song's 3 s pause, the next song should
        ' appear after 3 to 6 s and keep playing.
        Seek(0.95)
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Assert.True(PlayUntil(Function() Ctl(Of Label)("LabelSong").Text = "Second Song", 8))
        Assert.InRange(clock.Elapsed.TotalSeconds, 3.0, 6.0)
        Assert.True(Member("PlayPressed"))
    End Sub

    <Fact>
    Public Sub SongEndLoopsWhileLoopsAreLeft()
        Start(3)
        Seek(0.95)
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        ' Song 3 loops, so at its end the loop label goes to 1, play goes on, and the bar returns
        ' near its start.
        Assert.True(PlayUntil(Function() Ctl(Of Label)("LabelLoop").Text = "1", 3))
        Pump(0.3)
        Assert.True(Member("PlayPressed"))
        Assert.InRange(Ctl(Of ProgressBar)("ProgressBarPL1").Value, 0, 10)
    End Sub

    <Fact>
    Public Sub SongEndStopsAndRewindsWithoutLoopOrContinue()
        Start(2)
        Seek(0.95)
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        ' Song 2 neither loops nor continues. Play stops, the bar and clock go back to zero, and
        ' the song stays current.
        Assert.True(PlayUntil(Function() Not Member("PlayPressed"), 3))
        Assert.Equal(0, Ctl(Of ProgressBar)("ProgressBarPL1").Value)
        Assert.Equal("00:00:0", Ctl(Of Label)("LabelTime").Text)
        Assert.Equal("Second Song", Ctl(Of Label)("LabelSong").Text)
    End Sub

    <Fact>
    Public Sub NextAndPreviousSongWrapAroundThePlaylist()
        Start()
        CType(form.Controls.Find("btnNextSong", True)(0), Button).PerformClick()
        Assert.Equal("Second Song", Ctl(Of Label)("LabelSong").Text)
        ' From Second Song, one step back is First Song, and a second step wraps to the last song,
        ' Third Song.
        Raise(Ctl(Of Button)("btnPrevSong"), "OnMouseClick")
        Raise(Ctl(Of Button)("btnPrevSong"), "OnMouseClick")
        Assert.Equal("Third Song", Ctl(Of Label)("LabelSong").Text)
    End Sub

    <Fact>
    Public Sub ClickOnTheBarSeeksAndSendsTheCodesInForce()
        Start()
        Dim mark As Integer = device.Log.Length
        Seek(0.6)
        Assert.StartsWith("00:07", Ctl(Of Label)("LabelTime").Text)
        Assert.Contains("C0 30", Received(mark))
    End Sub

    <Fact>
    Public Sub SeekLateInAMinuteShowsThatMinute()
        Start()
        ' A 100 s length makes 59.8% of the bar 59.8 s, which must show as minute 0 and 59
        ' seconds.
        GetType(FormMainPreview).GetField("TimeSong1", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, 100.0)
        Seek(59.8 / 100)
        Assert.StartsWith("00:59:", Ctl(Of Label)("LabelTime").Text)
    End Sub

    <Fact>
    Public Sub ChoosingAPlaylistLoadsItsFirstSong()
        Start()
        Raise(Ctl(Of Panel)("PanelPList").Controls("Encore"), "OnMouseDown")
        Assert.Equal("Encore", Ctl(Of Label)("LabelPlaylist").Text)
        Assert.Equal("Other Song", Ctl(Of Label)("LabelSong").Text)
    End Sub

    <Fact>
    Public Sub ChoosingAPlaylistPutsTheLooperAtItsSongsMarkers()
        Start()
        ' ButtonSn is looper marker A. It is nudged twice with +, and choosing Encore must then
        ' put it back at its first place with sec_looperA 0.
        Dim a As Button = Ctl(Of Button)("ButtonSn")
        Dim firstLeft As Integer = a.Left
        Raise(Ctl(Of Button)("ButtonLooper"), "OnClick")
        Raise(a, "OnMouseClick")
        Key("+"c)
        Key("+"c)
        Assert.NotEqual(firstLeft, a.Left)
        Raise(Ctl(Of Panel)("PanelPList").Controls("Encore"), "OnMouseDown")
        Assert.Equal(firstLeft, a.Left)
        Assert.Equal(CShort(0), Member("sec_looperA"))
    End Sub

    <Fact>
    Public Sub SpaceTogglesPlayOnceWhileAButtonHasTheFocus()
        Start()
        Dim play As Button = Ctl(Of Button)("btnPlayPause")
        play.Focus()
        Key(" "c)
        ' Delivers the key-up for Space to the focused button; PlayPressed being True means the
        ' two events toggled play only once in total.
        Dim keyUp As Message = Message.Create(play.Handle, &H101, New IntPtr(Keys.Space), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(play, {keyUp})
        Assert.True(Member("PlayPressed"))
    End Sub

    <Fact>
    Public Sub AudioChoiceFadersAndMutesSetTheHeardPlayer()
        Start()
        Dim player1 = Ctl(Of AxWindowsMediaPlayer)("AxWindowsMediaPlayer1")
        Dim player2 = Ctl(Of AxWindowsMediaPlayer)("AxWindowsMediaPlayer2")
        ' Choosing audio 2 silences player 1 and sets player 2 to 25. The later calls change only
        ' player 2: init_VOLUMI(365) gives volume 100, Mute1 sets balance 100 and Mute2 sets
        ' volume 0.
        Raise(Ctl(Of Button)("ButtonAudio2"), "OnMouseClick")
        Assert.Equal("Audio 2", Ctl(Of Label)("LabelAudio12").Text)
        Assert.Equal(0, player1.settings.volume)
        Assert.Equal(25, player2.settings.volume)
        Assert.Equal(0, player2.settings.balance)
        form.init_VOLUMI(365)
        Assert.Equal(100, player2.settings.volume)
        Raise(Ctl(Of Button)("ButtonMute1"), "OnMouseClick")
        Assert.Equal(100, player2.settings.balance)
        Raise(Ctl(Of Button)("ButtonMute2"), "OnMouseClick")
        Assert.Equal(0, player2.settings.volume)
    End Sub

    <Fact>
    Public Sub ASongWithOnlyItsSecondTrackIsHeardOnIt()
        Start()
        ' Song 1 loses its first track, so on reload audio 2 is chosen, player 1 is silenced and
        ' player 2 is set to 50.
        Sql("UPDATE songs SET Audio1 = 0, Audio1FileName = '--', NsecTimeSong1 = 0 WHERE id = 1")
        form.readDataSong()
        Assert.Equal("Audio 2", Ctl(Of Label)("LabelAudio12").Text)
        Assert.Equal(0, Ctl(Of AxWindowsMediaPlayer)("AxWindowsMediaPlayer1").settings.volume)
        Assert.Equal(50, Ctl(Of AxWindowsMediaPlayer)("AxWindowsMediaPlayer2").settings.volume)
    End Sub

    <Fact>
    Public Sub ModuleNextPreviousAndOnOffChangeTheFrame()
        Start()
        CType(form.Controls.Find("ButtonNextModule", True)(0), Button).PerformClick()
        Assert.Equal("Pads", Ctl(Of Label)("LabelModuleName").Text)
        ' Pads is the next module, and its frame uses status C1, giving C110; switching it off
        ' clears the frame.
        Assert.Equal("C110", Ctl(Of Label)("LabelAllCode").Text)
        Raise(Ctl(Of CheckBox)("CheckBoxModuleOn"), "OnClick")
        Assert.Equal("", Ctl(Of Label)("LabelAllCode").Text)
        Raise(Ctl(Of Label)("LabelModuleName"), "OnClick")
        CType(form.Controls.Find("ButtonPrevModule", True)(0), Button).PerformClick()
        Assert.Equal("Keys", Ctl(Of Label)("LabelModuleName").Text)
        Assert.Equal("C010", Ctl(Of Label)("LabelAllCode").Text)
    End Sub

    <Fact>
    Public Sub ChosenPortOpensAndGoesIntoInitTxt()
        Start()
        Dim com As Label = Ctl(Of Label)("LabelCom")
        Dim list As ListBox = Ctl(Of ListBox)("ListBoxPortName")
        ' Clicking the port label shows the port list. Picking the test port stores it at index 9
        ' of Init.txt and shows it on the label, and a seek to 0 then sends C0 10 through it.
        Raise(com, "OnMouseClick")
        Assert.True(list.Visible)
        list.SelectedItem = MidiDevice.Port
        Raise(list, "OnClick")
        Dim init As String() = File.ReadAllLines(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "QuavirenData", "Init.txt"))
        Assert.Equal(MidiDevice.Port, init(9))
        Assert.Equal(MidiDevice.Port, com.Text)
        Dim mark As Integer = device.Log.Length
        Seek(0)
        Assert.Contains("C0 10", Received(mark))
    End Sub

    <Fact>
    Public Sub LooperMarkersAreNudgedSavedAndReplayedFromAToB()
        Start()
        ' The looper is turned on and marker A is selected and nudged twice with + to 2 s. Marker
        ' B is set with Regolazione_1sec("D", 5) and nudged with - to 4. readDataSong then shows
        ' the saved values.
        Raise(Ctl(Of Button)("ButtonLooper"), "OnClick")
        Raise(Ctl(Of Button)("ButtonSn"), "OnMouseClick")
        Key("+"c)
        Key("+"c)
        Raise(Ctl(Of Button)("ButtonDx"), "OnMouseClick")
        form.Regolazione_1sec("D", 5)
        Key("-"c)
        form.readDataSong()
        Assert.Equal(CShort(2), Member("sec_looperA"))
        Assert.Equal(CShort(4), Member("sec_looperB"))
        CType(form.Controls.Find("btnPlayPause", True)(0), Button).PerformClick()
        Pump(0.5)
        ' Playing from A must keep the position between the markers, about 2 s to 4 s, with some
        ' margin.
        Assert.InRange(CDbl(Member("CurrentPositionPlayerSet")), 1.5, 3.0)
        Pump(3.0)
        Assert.InRange(CDbl(Member("CurrentPositionPlayerSet")), 1.5, 4.5)
    End Sub

    <Fact>
    Public Sub ClickOnADeviceSelectsItAndShowsItsMarkers()
        Start()
        ' MarkPicture11 is a direct child of the form while device 1 is selected; clicking device
        ' 2's picture replaces it with MarkPicture21.
        Assert.NotEmpty(form.Controls.Find("MarkPicture11", False))
        Raise(Ctl(Of PictureBox)("PictureBoxDevice2Contens"), "OnClick")
        Assert.NotEmpty(form.Controls.Find("MarkPicture21", False))
        Assert.Empty(form.Controls.Find("MarkPicture11", False))
    End Sub

    <Fact>
    Public Sub DebugKeyAShowsBothPlayersPositions()
        Start()
        ' Key a enables TimerDebugAudio, which shows the players' positions after a tick, 0.0
        ' while stopped; a second a hides them.
        Key("a"c)
        Assert.True(Member("TimerDebugAudio").Enabled)
        Pump(0.7)
        Assert.True(Ctl(Of Label)("Label1").Visible)
        Assert.Equal("0.0", Ctl(Of Label)("Label6").Text)
        Key("a"c)
        Assert.False(Ctl(Of Label)("Label1").Visible)
    End Sub

    <Fact>
    Public Sub SearchFileNameGivesTheDevicesFileOrNothing()
        Start()
        Dim project As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PMSProjects", "Sample") & "/"
        ' In the sample, item 1 of device T has the file Tablet/page1.png, while item 2 has none
        ' and gives "".
        Assert.Equal("Tablet/page1.png", form.SearchFileName(project, "Sample.db", "T", 1))
        Assert.Equal("", form.SearchFileName(project, "Sample.db", "T", 2))
    End Sub
End Class
