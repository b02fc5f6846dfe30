Imports System.IO
Imports System.Reflection
Imports midi_handler

''' <summary>
''' The serial MIDI module stand-in (stubs/midi-device) on its own port, for the whole class.
''' </summary>
Public Class DeviceFixture
    Implements IDisposable
    ''' <summary>
    ''' Climbs five folders up from the test binaries' folder to reach the repository root, which
    ''' holds the stubs scripts that Device and the test constructor run.
    ''' </summary>
    Public Shared ReadOnly Repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    Public Const Port As String = "/dev/ttyUSB7"
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "midi003_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Device("start")
    End Sub

    Public Sub Device(ParamArray args() As String)
        Dim info As New ProcessStartInfo(Path.Combine(Repo, "stubs/midi-device"), String.Join(" ", args)) With {.UseShellExecute = False}
        info.EnvironmentVariables("MIDI_PORT") = Port
        info.EnvironmentVariables("MIDI_DIR") = Dir
        Process.Start(info).WaitForExit()
    End Sub

    Public Property Log As String
        Get
            Return If(File.Exists(Dir & "/midi.log"), File.ReadAllText(Dir & "/midi.log"), "")
        End Get
        Set(value As String)
            File.WriteAllText(Dir & "/midi.log", value)
        End Set
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Device("stop")
    End Sub
End Class

''' <summary>
''' What 003 does, through FormMainMidi's own code, on the sample project that stubs/host makes under
''' $HOME, with the device stand-in at the far end of the port.
''' </summary>
Public Class MidiTests
    Implements IClassFixture(Of DeviceFixture), IDisposable
    Private ReadOnly dev As DeviceFixture
    Private ReadOnly form As FormMainMidi
    Private ReadOnly data As String = Environment.GetEnvironmentVariable("HOME") & "/QuavirenData/"
    Private ReadOnly proj As String = Environment.GetEnvironmentVariable("HOME") & "/PMSProjects/Sample/"

    ''' <summary>
    ''' xUnit runs this before every test, so each test gets a fresh sample project from stubs/host,
    ''' an empty device log and a newly shown form, while the device fixture stays shared.
    ''' </summary>
    Public Sub New(fixture As DeviceFixture)
        dev = fixture
        Process.Start(New ProcessStartInfo(Path.Combine(DeviceFixture.Repo, "stubs/host"), "003 --no-start --port " & DeviceFixture.Port) With {.UseShellExecute = False}).WaitForExit()
        ' Emptied after the host stub has run, so log assertions see only what the form sends from
        ' its start on.
        dev.Log = ""
        form = New FormMainMidi()
        form.Show()
    End Sub

    ''' <summary>
    ''' Disposing the form after each test releases it before the next test's constructor builds
    ''' another.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

#Region "helpers"
    ''' <summary>
    ''' Searches all nested controls by name and takes the first match; a missing name throws, which
    ''' fails the test.
    ''' </summary>
    Private Function Ctl(name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Reads a private instance field of the form by reflection, for example Field("RecPressed").
    ''' </summary>
    Private Function Field(name As String) As Object
        Return GetType(FormMainMidi).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
    End Function

    ''' <summary>
    ''' Calls a form method by name, public or not. Event handlers are given Nothing or a control as
    ''' sender, together with built event arguments.
    ''' </summary>
    Private Function Run(name As String, ParamArray args() As Object) As Object
        Return GetType(FormMainMidi).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(form, args)
    End Function

    ''' <summary>
    ''' Builds one click at (x, 0); x matters for the progress bar, where it picks the position.
    ''' </summary>
    Private Shared Function Click(Optional x As Integer = 0, Optional button As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, 0, 0)
    End Function

    ''' <summary>Pumps the form's messages until cond holds or seconds pass.</summary>
    Private Shared Function WaitFor(cond As Func(Of Boolean), seconds As Double) As Boolean
        Dim stopAt As Date = Now.AddSeconds(seconds)
        Do Until cond() OrElse Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Checks once more after the deadline, so a condition that became true during the last
        ' pump still passes. WaitFor(Function() False, t) is used elsewhere as a pumping sleep of
        ' t seconds.
        Return cond()
    End Function

    ''' <summary>Answers the next modal dialog (message box or module setup) with act.</summary>
    Private Shared Sub Answer(act As Action(Of Form))
        ' Must be armed before the call that opens the dialog, because that call only returns once
        ' the dialog closes; the timer looks for an open modal form every 100 ms.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Stops the timer before acting, so each Answer handles exactly
                                   ' one dialog.
                                   If f.Modal Then t.Stop() : act(f) : Exit For
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Shared Sub Press(f As Form, button As String)
        CType(f.Controls.Find(button, True)(0), Button).PerformClick()
    End Sub

    Private Function Player(n As Integer) As AxWMPLib.AxWindowsMediaPlayer
        Return CType(Ctl("AxWindowsMediaPlayer" & n), AxWMPLib.AxWindowsMediaPlayer)
    End Function

    ''' <summary>REC, C005 stored at the start, play, pass time, then C007 stored.</summary>
    Private Sub RecordTwoCodes(passTime As Action)
        ' Recording asks for confirmation first, so the Yes answer is armed before REC is clicked.
        Answer(Sub(f) Press(f, "ButtonYes"))
        Run("ButtonRecFlash_MouseClick", Nothing, Click())
        Ctl("txtCodeMidi").Text = "C005"
        ' Stored before play starts, so C005 gets time 0.
        Run("Store_Click", Nothing, EventArgs.Empty)
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        passTime()
        ' An extra 0.2 s of pumping lets the position advance before C007 is stored.
        WaitFor(Function() False, 0.2)
        Ctl("txtCodeMidi").Text = "C007"
        Run("Store_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Sub Sql(text As String)
        ' Opens the sample project's database anew for each statement, so changes are on disk
        ' before the form reads them again.
        Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & proj & "Sample.db;Version=3;")
            conn.Open()
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = text
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the song-1 cues of one channel as "code@time" pairs in time order, for example
    ''' "C010@0 C020@30 C030@60 C040@90" for channel 1 of the sample. With no rows, group_concat
    ''' yields NULL, and the DBNull from ExecuteScalar turns into "".
    ''' </summary>
    Private Function Rows(Optional channel As Integer = 1) As String
        Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & proj & "Sample.db;Version=3;")
            conn.Open()
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT group_concat(MidiCode || '@' || TimeFromStart, ' ') FROM (SELECT * FROM multi_midi WHERE idSong=1 AND ChannelNumber=" & channel & " ORDER BY TimeFromStart)"
            Return cmd.ExecuteScalar().ToString()
        End Using
    End Function
#End Region

    <Fact>
    Public Sub StartsAtLastSongWithModulesAndPortAndSendsFirstCode()
        ' The form opens on the sample's last song and playlist with module Keys selected, and
        ' makes one module label per line of ListModules.txt.
        Assert.Equal("First Song", Ctl("LabelSongName").Text)
        Assert.Equal("Rehearsal", Ctl("LabelPlayList").Text)
        Assert.Equal("Keys", Ctl("LabelModuleName").Text)
        Assert.Equal("Keys", Field("ModuleName"))
        Assert.Equal(2, Ctl("PanelListModules").Controls.Count)
        Assert.Equal("Connected", Ctl("LabelConnect").Text)
        Assert.Equal("C010", Ctl("txtCodeMidi").Text)
        Assert.Equal("Keys 1", Ctl("TextBoxCodeName").Text)
        ' The code box shows status and data joined ("C010"), while the log shows the bytes spaced
        ' ("C0 10"); C0 is a MIDI program change on channel 1.
        Assert.True(WaitFor(Function() dev.Log.Contains("C0 10"), 2))
    End Sub

    <Fact>
    Public Sub InitFileNotWrittenByTheHostIsRefused()
        Dim lines = File.ReadAllLines(data & "Init.txt")
        ' Overwriting the twelfth line with 0 is enough for ReadInitFile to report False.
        lines(11) = "0"
        File.WriteAllLines(data & "Init.txt", lines)
        Assert.False(Run("ReadInitFile"))
    End Sub

    <Fact>
    Public Sub ModuleIsAddedSelectedEditedAndDeleted()
        Answer(Sub(f)
                   ' Channel 3 and the name Bass produce the new line "3-Bass-R"; the assertion
                   ' shows the R comes with the Random radio button.
                   CType(f.Controls.Find("NumericUpDownChannel", True)(0), NumericUpDown).Value = 3
                   f.Controls.Find("TextBoxName", True)(0).Text = "Bass"
                   CType(f.Controls.Find("RadioButtonRandom", True)(0), RadioButton).Checked = True
                   Press(f, "ButtonOk")
               End Sub)
        Run("ButtonAddModule_MouseClick", Ctl("ButtonAddModule"), Click())
        Assert.Equal({"1-Keys-S", "2-Pads-R", "3-Bass-R"}, File.ReadAllLines(proj & "Midi/ListModules.txt"))
        Assert.Equal(3, Ctl("PanelListModules").Controls.Count)

        ' Pads is on channel 2, so its code uses status C1, giving C110.
        Run("lblModules_Click", Ctl("2-Pads"), Click())
        Assert.Equal("Pads", Ctl("LabelModuleName").Text)
        Assert.Equal("C110", Ctl("txtCodeMidi").Text)

        Answer(Sub(f)
                   f.Controls.Find("TextBoxName", True)(0).Text = "Strings"
                   Press(f, "ButtonOk")
               End Sub)
        Run("ButtonRenModule_MouseClick", Ctl("ButtonRenModule"), Click())
        Assert.Equal("2-Strings-R", File.ReadAllLines(proj & "Midi/ListModules.txt")(1))

        Answer(Sub(f) Press(f, "ButtonYes"))
        ' Deleting the selected module Pads removes its ListModules line and its channel-2 rows,
        ' and the selection falls back to Keys.
        Run("ButtonDelModule_MouseClick", Ctl("ButtonDelModule"), Click())
        Assert.Equal({"1-Keys-S", "3-Bass-R"}, File.ReadAllLines(proj & "Midi/ListModules.txt"))
        Assert.Equal("", Rows(2))
        Assert.Equal("Keys", Ctl("LabelModuleName").Text)
    End Sub

    <Fact>
    Public Sub ChosenPortIsTheListedOneAndIsKept()
        ' CreateLabelPorts returns how many port labels it made. Each label is named after its
        ' port, which lets Ctl find the test port.
        Assert.True(Run("CreateLabelPorts") > 0)
        Run("lblPorts_Click", Ctl(DeviceFixture.Port), Click())
        ' Line index 9 of Init.txt holds the chosen port.
        Assert.Equal(DeviceFixture.Port, File.ReadAllLines(data & "Init.txt")(9))
        Assert.Equal("Connected", Ctl("LabelConnect").Text)
    End Sub

    <Fact>
    Public Sub PortOpensWithTheStopBitsAsked()
        Dim driver As Type = GetType(FormMainMidi).Assembly.GetType("midi_handler.RS232_driver")
        ' The form opened the port when it started, so it is closed first to let init_portRS232
        ' open it again with new settings.
        driver.GetMethod("close_portRS232").Invoke(Nothing, Nothing)
        ' 31250 is the MIDI baud rate. Two stop bits are requested so that the opened SerialPort's
        ' StopBits can be checked against them.
        Assert.True(driver.GetMethod("init_portRS232").Invoke(Nothing, {DeviceFixture.Port, "31250", 8, IO.Ports.Parity.None, IO.Ports.StopBits.Two, "None", 500}))
        Assert.Equal(IO.Ports.StopBits.Two, CType(driver.GetField("port_rs232").GetValue(Nothing), IO.Ports.SerialPort).StopBits)
        driver.GetMethod("close_portRS232").Invoke(Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub LiveModeShowsCodesFromTheDeviceWithRunningStatus()
        Run("ButtonModeLive_MouseClick", Ctl("ButtonModeLive"), Click())
        dev.Device("send", "C0", "21")
        Assert.True(WaitFor(Function() Ctl("txtCodeMidi").Text = "C021", 3))
        ' Only a data byte is sent this time. Under running status the previous C0 still applies,
        ' giving C023.
        dev.Device("send", "23")
        Assert.True(WaitFor(Function() Ctl("txtCodeMidi").Text = "C023", 3))
    End Sub

    <Fact>
    Public Sub AudioTwoIsChosenAndPlayed()
        Run("ButtonAudio2_MouseClick", Ctl("ButtonAudio2"), Click())
        Assert.True(CType(Ctl("RadioButtonA2"), RadioButton).Checked)
        Assert.Equal("AUDIO 2", Ctl("LabelAudio12").Text)
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        Assert.True(WaitFor(Function() Ctl("LabelTime").Text.StartsWith("00:01"), 3))
    End Sub

    <Fact>
    Public Sub PlaylistChoiceLoadsItsFirstSong()
        Run("lblPlist_Click", Ctl("Encore"), Click())
        Assert.Equal("Encore", Ctl("LabelPlayList").Text)
        Assert.Equal("Other Song", Ctl("LabelSongName").Text)
    End Sub

    <Fact>
    Public Sub EmptyPlaylistKeepsTheCurrentOne()
        ' Adds a playlist with no songs; init_menu rebuilds the playlist labels so that "Empty"
        ' can be found.
        Sql("INSERT INTO plist (idPLIST, PListName) VALUES (3, 'Empty')")
        Run("init_menu")
        ' Choosing the empty playlist brings up a dialog, answered with OK. Afterwards, Next still
        ' moves within Rehearsal.
        Answer(Sub(f) Press(f, "ButtonOk"))
        Run("lblPlist_Click", Ctl("Empty"), Click())
        Run("btnNextSong_MouseClick", Nothing, Click())
        Assert.Equal("Rehearsal", Ctl("LabelPlayList").Text)
        Assert.Equal("Second Song", Ctl("LabelSongName").Text)
    End Sub

    <Fact>
    Public Sub PlaySendsEachCodeWhenItsTimeComes()
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        ' C020 sits at 30, three seconds in: the clock reads 00:03 just after it has been sent, so
        ' TimeFromStart counts tenths of a second.
        Assert.True(WaitFor(Function() dev.Log.Contains("C0 20"), 5))
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        Assert.StartsWith("00:03", Ctl("LabelTime").Text)
        Assert.Equal("C020", Ctl("txtCodeMidi").Text)
        Assert.True(CType(Ctl("ProgressBarPL1"), ProgressBar).Value > 0)
    End Sub

    <Fact>
    Public Sub NextAndBackChangeSong()
        Run("btnNextSong_MouseClick", Nothing, Click())
        Assert.Equal("Second Song", Ctl("LabelSongName").Text)
        Run("ButtonBack_MouseClick", Nothing, Click())
        Assert.Equal("First Song", Ctl("LabelSongName").Text)
        Assert.Equal("C010", Ctl("txtCodeMidi").Text)
    End Sub

    <Fact>
    Public Sub ClickOnTheBarSeeksAndSendsTheCodeInForce()
        ' With the 12 s song, 0.53 of the bar's width is about 6.36 s. That is past C030 at 60 and
        ' before C040 at 90, so C030 is the code in force and is sent.
        Run("ProgressBarPL1_MouseClick", Nothing, Click(CInt(Ctl("ProgressBarPL1").Width * 0.53)))
        Assert.StartsWith("00:06", Ctl("LabelTime").Text)
        Assert.Equal("C030", Ctl("txtCodeMidi").Text)
        Assert.True(WaitFor(Function() dev.Log.Contains("C0 30"), 2))
    End Sub

    <Fact>
    Public Sub ClockShowsWholeSecondsAndTenths()
        ' 9.95 s must show as 00:09:9, because tenths are cut off rather than rounded up to 10 s.
        ' Likewise, 3.98 below gives 00:03:9.
        Run("ProgressBarPL1_MouseClick", Nothing, Click(CInt(Field("ProgressBarXsize") * 9.95 / 12)))
        Assert.Equal("00:09:9", Ctl("LabelTime").Text)
        Player(1).Ctlcontrols.currentPosition = 3.6
        ' One tick reads the player's position, 3.6 s, into the clock.
        Run("TimerPlaySong_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("00:03:6", Ctl("LabelTime").Text)
        Run("SetLabetTime", 3.98)
        Assert.Equal("00:03:9", Ctl("LabelTime").Text)
    End Sub

    <Fact>
    Public Sub PositionPastTheStoredLengthEndsTheSong()
        ' Shortens the stored length to 11 s and reloads, so a position of 11.5 s is past it and
        ' the next tick ends the song and resets the clock.
        Sql("UPDATE songs SET NsecTimeSong1=11 WHERE id=1")
        Run("Fill_Song_Master")
        Player(1).Ctlcontrols.currentPosition = 11.5
        Run("TimerPlaySong_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("00:00:0", Ctl("LabelTime").Text)
    End Sub

    <Fact>
    Public Sub SeekWhilePlayingSendsTheCuesAfterTheNewPosition()
        ' Starts at 6.5 s, past C020 at 3 s, then jumps back to 2.5 s while playing. After the log
        ' is emptied, C020 must be sent again when play crosses 3 s.
        Run("ProgressBarPL1_MouseClick", Nothing, Click(CInt(Field("ProgressBarXsize") * 6.5 / 12)))
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        WaitFor(Function() False, 0.3)
        Run("ProgressBarPL1_MouseClick", Nothing, Click(CInt(Field("ProgressBarXsize") * 2.5 / 12)))
        dev.Log = ""
        Assert.True(WaitFor(Function() dev.Log.Contains("C0 20"), 2))
    End Sub

    <Fact>
    Public Sub RecordingEndedByTheSongsEndRebuildsTheMdf()
        ' Setting the position to 11.5 s near the song's end makes the song finish during
        ' recording, which ends the recording: RecPressed turns False and the MDF holds C007.
        RecordTwoCodes(Sub() Player(1).Ctlcontrols.currentPosition = 11.5)
        Assert.True(WaitFor(Function() Not Field("RecPressed"), 3))
        Assert.Contains("C007", File.ReadAllText(proj & "Midi/M0000001.MDF"))
    End Sub

    <Fact>
    Public Sub RecordingIsSavedToTheDatabaseAndTheMdfFile()
        ' 1.3 s plus the 0.2 s in RecordTwoCodes puts C007 at about 15 tenths, hence the pattern
        ' C007@1\d. Pausing and pressing REC again then ends and saves the recording.
        RecordTwoCodes(Sub() WaitFor(Function() False, 1.3))
        Run("btnPlayPause_Click", Nothing, EventArgs.Empty)
        Run("ButtonRecFlash_MouseClick", Nothing, Click())
        Assert.Matches("^C005@0 C007@1\d$", Rows())
        Assert.Contains("C007", File.ReadAllLines(proj & "Midi/M0000001.MDF"))
    End Sub

    <Fact>
    Public Sub RecordingOverASongWithoutMidiFileNameKeepsTheWorkFiles()
        ' Sets up an empty work file in WorkPath/MIDI and a song with no MIDI file name and no
        ' channel-2 rows; starting REC must leave the work file in place.
        File.WriteAllText(data & "WorkPath/MIDI/M0000009.MDF", "")
        Sql("UPDATE songs SET MidiFileName='' WHERE id=1")
        Sql("DELETE FROM multi_midi WHERE idSong=1 AND ChannelNumber=2")
        Answer(Sub(f) Press(f, "ButtonYes"))
        Run("ButtonRecFlash_MouseClick", Nothing, Click())
        Assert.True(Field("RecPressed"))
        Assert.True(File.Exists(data & "WorkPath/MIDI/M0000009.MDF"))
    End Sub

    <Fact>
    Public Sub CodeOfACueIsChangedAndNamed()
        ' Storing at position 0 replaces C010 with C011 in both the database and the MDF, and the
        ' name Bright goes into Keys.txt as "11-Bright".
        Ctl("txtCodeMidi").Text = "C011"
        Ctl("TextBoxCodeName").Text = "Bright"
        Run("Store_Click", Nothing, EventArgs.Empty)
        Assert.StartsWith("C011@0 C020@30", Rows())
        Assert.Contains("C011", File.ReadAllText(proj & "Midi/M0000001.MDF"))
        Assert.Contains("11-Bright", File.ReadAllLines(data & "Keys.txt"))
    End Sub

    <Fact>
    Public Sub CodeOfAnotherChannelOrBeyond7FIsRefused()
        ' Keys is on channel 1, so only status C0 passes. Lower case is accepted; data above 7F,
        ' status C1 and a three-character code are refused.
        Assert.True(Run("check_code_only_one", "c07f"))
        Assert.False(Run("check_code_only_one", "C080"))
        Assert.False(Run("check_code_only_one", "C105"))
        Assert.False(Run("check_code_only_one", "C05"))
    End Sub

    <Fact>
    Public Sub MarkerIsNudgedThenDeleted()
        ' MarkPicture0 is the C020 cue. Selecting it and pressing + moves it one tenth, from 30 to
        ' 31, first in the database and then in the MDF; a right click after a Yes answer deletes
        ' it.
        Run("Mark_MouseClick", Ctl("MarkPicture0"), Click())
        Run("FormMainMidi_KeyPress", Nothing, New KeyPressEventArgs("+"c))
        Assert.StartsWith("C010@0 C020@31 ", Rows())
        Assert.True(WaitFor(Function() File.ReadAllText(proj & "Midi/M0000001.MDF").Contains("31"), 3))
        Answer(Sub(f) Press(f, "ButtonYes"))
        Run("Mark_MouseClick", Ctl("MarkPicture0"), Click(0, MouseButtons.Right))
        Assert.Equal("C010@0 C030@60 C040@90", Rows())
    End Sub

    <Fact>
    Public Sub MarkerDraggedPastItsNeighbourKeepsItsTime()
        Dim mark = Ctl("MarkPicture0")
        ' The handlers read Cursor.Position, so the cursor is placed on the marker before the
        ' click. It is then moved 5.8 s to the right, beyond C030 at 6 s; the drop is refused and
        ' C020 stays at 30.
        Cursor.Position = mark.PointToScreen(New Drawing.Point(1, 1))
        Run("Mark_MouseClick", mark, Click())
        Cursor.Position = mark.PointToScreen(New Drawing.Point(1 + CInt(Field("ProgressBarXsize") * 5.8 / 12), 1))
        Run("Mark_MouseMove", mark, Click())
        Run("Mark_MouseUp", mark, Click())
        Assert.StartsWith("C010@0 C020@30 ", Rows())
    End Sub

    <Fact>
    Public Sub MarkerDragHeldBeforeReleaseRebuildsTheMdfFromTheSavedTime()
        ' MarkPicture2 is C040 at 90. It is dragged about 0.9 s left and held for 1.5 s before
        ' release. The fourth pair of Rows gives the saved time, which must differ from 90 and
        ' follow C040 in the rebuilt MDF.
        Dim mark = Ctl("MarkPicture2")
        Cursor.Position = mark.PointToScreen(New Drawing.Point(1, 1))
        Run("Mark_MouseClick", mark, Click())
        Cursor.Position = mark.PointToScreen(New Drawing.Point(1 - CInt(Field("ProgressBarXsize") * 0.9 / 12), 1))
        Run("Mark_MouseMove", mark, Click())
        WaitFor(Function() False, 1.5)
        Run("Mark_MouseUp", mark, Click())
        Dim saved As String = Rows().Split(" "c)(3).Split("@"c)(1)
        Assert.NotEqual("90", saved)
        Assert.True(WaitFor(Function() String.Join(" ", File.ReadAllLines(proj & "Midi/M0000001.MDF")).Contains("C040 " & saved & " "), 3))
    End Sub

    <Fact>
    Public Sub SpaceTogglesPlayOnceWhileAButtonHasTheFocus()
        Dim play = Ctl("btnPlayPause")
        play.Focus()
        ' The form's key press starts play, then the key-up message for Space reaches the focused
        ' button's WndProc. PlayPressed still being True means play was toggled once, not started
        ' and then stopped again.
        Run("FormMainMidi_KeyPress", form, New KeyPressEventArgs(" "c))
        Dim keyUp As Message = Message.Create(play.Handle, &H101, New IntPtr(Keys.Space), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(play, {keyUp})
        Assert.True(Field("PlayPressed"))
    End Sub

    <Fact>
    Public Sub DebugTraceShowsFramesAndAPickedLineIsSentByHand()
        Run("ButtonStopScan_Click", Nothing, EventArgs.Empty)
        Run("ButtonTraceTimer_Click", Nothing, EventArgs.Empty)
        dev.Device("send", "C0", "22")
        Dim trace = CType(Ctl("ListBoxTrace"), ListBox)
        Assert.True(WaitFor(Function() trace.Items.Contains("C022"), 3))
        trace.SelectedIndex = trace.Items.IndexOf("C022")
        ' The picked trace line is sent by hand; the log shows it reached the device, and clearing
        ' the trace then empties the list.
        Run("ListBoxTrace_MouseClick", Nothing, Click())
        Run("ButtonSend_Click", Nothing, EventArgs.Empty)
        Assert.True(WaitFor(Function() dev.Log.Contains("C0 22"), 2))
        Run("ButtonClearTrace_Click", Nothing, EventArgs.Empty)
        Assert.Equal(0, trace.Items.Count)
    End Sub
End Class
