Imports System.Data.SQLite
Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' What the devices handler does, driven through FormMainDevice's own handlers on the sample project
''' that the host stand-in makes (song 1 of playlist 1: 12 s; device 1 tablet pages red, green and blue
''' recorded at 0, 4 and 8 s; device 2 images; device 3 videos).
''' </summary>
Public Class DevicesTests
    Private Shared ReadOnly Repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    ''' <summary>
    ''' The folder where the program keeps its own files; the floating-window test reads
    ''' T_Geometry.txt from it.
    ''' </summary>
    Private Shared ReadOnly Data As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "QuavirenData")
    Private Shared ReadOnly Proj As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PMSProjects", "Sample")
    ''' <summary>
    ''' Lets reflection reach private and protected handlers, fields and properties, instance or
    ''' shared, because the tests drive the form from outside.
    ''' </summary>
    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ' The program keeps all its windows on one thread; so do the tests.
    Private Shared ReadOnly Jobs As New System.Collections.Concurrent.BlockingCollection(Of Action)
    ''' <summary>
    ''' Starts one background STA thread that runs the queued jobs in turn for as long as the test
    ''' process lives. Windows Forms needs an STA thread, and forms and default instances made by
    ''' one test can be used by the next only on the thread that created them. As a background
    ''' thread it does not keep the process open after the tests end.
    ''' </summary>
    Shared Sub New()
        Dim ui As New Thread(Sub()
                                 For Each job In Jobs.GetConsumingEnumerable()
                                     job()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
    End Sub

    ''' <summary>Makes the sample project, applies sql to it, and runs test on the open main form.</summary>
    Private Shared Sub Run(hostArgs As String, sql As String, test As Action(Of Form))
        Dim host = Process.Start(New ProcessStartInfo("python3", """" & Repo & "/stubs/host"" 001 --no-start " & hostArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        host.StandardOutput.ReadToEnd()
        host.WaitForExit()
        ' The sql runs after the project is made and before the form is created, so the form loads
        ' the changed data.
        If sql <> "" Then Query(sql)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            ' The whole test runs as one job on the UI thread. This thread only waits on done, and
            ' any exception is carried back in failure.
            Jobs.Add(Sub()
                         Dim main As Form = Nothing
                         Try
                             main = New devices_handler.FormMainDevice()
                             main.Show()
                             ' Pumps messages for 200 ms so that whatever the form does on showing
                             ' has finished before the test looks at it.
                             Wait(200)
                             test(main)
                         Catch ex As Exception
                             failure = ex
                         End Try
                         ' Cleanup runs even after a failed test. The floating windows are default
                         ' instances shared by all tests, so they are hidden, not disposed. main
                         ' is Nothing only when its constructor threw.
                         For Each name In {"FormTablet", "FormImage", "FormVideo"}
                             Window(name).Hide()
                         Next
                         If main IsNot Nothing Then main.Dispose()
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        ' Rethrows on the test thread with the original stack trace, so xUnit reports the real
        ' failing line.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Opens a new connection for each call and returns the first column of the first row. SQLite
    ''' integers come back as Long, which is why the tests compare with 1L or CLng values.
    ''' </summary>
    Private Shared Function Query(sql As String) As Object
        Using conn As New SQLiteConnection("Data Source=" & Path.Combine(Proj, "Sample.db") & ";Version=3;")
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Waits while still pumping messages. The tests run on the UI thread, so a plain Sleep would
    ''' stop form timers and AnswerYes's timer for the whole wait.
    ''' </summary>
    Private Shared Sub Wait(ms As Integer)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Sub Fire(target As Object, handler As String, ParamArray args() As Object)
        Try
            ' GetMethod finds the handler by name, private or not. A name that is not found gives
            ' Nothing and then a NullReferenceException, and an overloaded name throws
            ' AmbiguousMatchException.
            target.GetType().GetMethod(handler, Any).Invoke(target, args)
        Catch ex As TargetInvocationException
            ' Invoke wraps whatever the handler throws; unwrapping it lets assertion failures and
            ' real exceptions surface as themselves.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Private Shared Sub Click(main As Form, control As String, Optional button As MouseButtons = MouseButtons.Left, Optional x As Integer = 0)
        ' Calls the control's Name_MouseClick handler with the control as sender and one click at
        ' (x, 1). It works only for handlers named that way.
        Fire(main, control & "_MouseClick", Ctl(main, control), New MouseEventArgs(button, 1, x, 1, 0))
    End Sub

    Private Shared Function Field(target As Object, name As String) As Object
        ' Returns the field boxed as Object, so assertions must give the exact type, as with 2S
        ' for a Short.
        Return target.GetType().GetField(name, Any).GetValue(target)
    End Function

    Private Shared Function Ctl(form As Form, name As String) As Control
        ' Searches nested containers too and takes the first control with that name. If none is
        ' found, it throws IndexOutOfRangeException.
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>The program's default instance of a window (My.Forms).</summary>
    Private Shared Function Window(name As String) As Form
        ' Reaches My.Forms through reflection on the program's assembly. Reading a My.Forms
        ' property creates the default instance when none exists, so the cleanup in Run may create
        ' a window only to hide it.
        Dim project = GetType(devices_handler.FormMainDevice).Assembly.GetType("devices_handler.My.MyProject")
        Dim forms = project.GetProperty("Forms", Any).GetValue(Nothing)
        Return forms.GetType().GetProperty(name, Any).GetValue(forms)
    End Function

    ''' <summary>The colour of the page the tablet window shows.</summary>
    Private Shared Function TabletColour() As Color
        ' Reads one pixel near the corner, which is enough only for solid-colour pages. Rebuilding
        ' the colour from its ARGB value gives a plain colour that can be compared with Red, Green
        ' and Blue.
        Dim shown = CType(Ctl(Window("FormTablet"), "PictureBoxTabletContent").BackgroundImage, Bitmap)
        Return Color.FromArgb(shown.GetPixel(1, 1).ToArgb())
    End Function

    ''' <summary>Answers the next FormMsg question with Yes.</summary>
    Private Shared Sub AnswerYes()
        ' Every 200 ms the timer looks for the FormMsg question, clicks Yes once it is up, then
        ' stops. Start it before the click that asks: the test code runs again only when that
        ' handler returns, while this Windows Forms timer still ticks on the same thread.
        Dim answer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    If Window("FormMsg").Visible Then
                                        answer.Stop()
                                        CType(Ctl(Window("FormMsg"), "ButtonYes"), Button).PerformClick()
                                    End If
                                End Sub
        answer.Start()
    End Sub

    ''' <summary>
    ''' The solid colours of the three sample tablet pages, as TabletColour reads them back.
    ''' </summary>
    Private Shared ReadOnly Red As Color = Color.FromArgb(200, 40, 40)
    Private Shared ReadOnly Green As Color = Color.FromArgb(40, 160, 40)
    Private Shared ReadOnly Blue As Color = Color.FromArgb(40, 60, 200)

    <Fact>
    Public Sub StartsAtTheLastPlaylistSongAndDevice()
        ' The host options store playlist 1, song 2 and device 3 as the last state, and the form
        ' is expected to open at them.
        Run("--playlist 1 --song 2 --device 3", "", Sub(main)
                                                     Assert.Equal("Second Song", Ctl(main, "LabelSongName").Text)
                                                     Assert.Equal("3", Ctl(main, "LabelNDevice").Text)
                                                     Assert.Equal("T", Field(main, "DeviceType"))
                                                     Assert.NotNull(CType(Ctl(main, "PictureBoxContent3"), PictureBox).Image)
                                                     ' Find with False looks only at the form's direct
                                                     ' children, where the time markers are placed;
                                                     ' markers 0 and 1 must both be there.
                                                     Assert.Equal(2, main.Controls.Find("MarkPicture1", False).Length + main.Controls.Find("MarkPicture0", False).Length)
                                                 End Sub)
    End Sub

    <Fact>
    Public Sub SideMenuSetsModeAudioFloatAndPlaylist()
        Run("", "", Sub(main)
                        ' ButtonFloat is passed as the sender, and the test expects the float
                        ' sub-panel to open from it.
                        Fire(main, "ButtonMenu_MouseEnter", Ctl(main, "ButtonFloat"), EventArgs.Empty)
                        Assert.True(Ctl(main, "PanelFloat").Visible)
                        Click(main, "ButtonFloat_Yes")
                        Assert.True(Field(main, "show_form_float"))
                        Click(main, "ButtonMode_Manual")
                        ' Manual mode is written to the songs table at once.
                        Assert.Equal(1L, Query("SELECT AutomationManual1 FROM songs WHERE id=1"))
                        Click(main, "ButtonAudio2")
                        Assert.True(CType(Ctl(main, "RadioButtonA2"), RadioButton).Checked)
                        Dim encore = Ctl(main, "Encore")
                        ' Clicking the playlist label named Encore is expected to load the song it
                        ' names and colour the label lime.
                        Fire(main, "lblPlist_Click", encore, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Assert.Equal("Other Song", Ctl(main, "LabelSongName").Text)
                        Assert.Equal(Color.Lime, encore.ForeColor)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PlayShowsEachRecordedItemWhenItsTimeComes()
        Run("", "", Sub(main)
                        Click(main, "ButtonFloat_Yes")
                        ' The bar spans the 12 s song, so x at 3.5/12 of its width seeks to 3.5 s.
                        ' That lies after the red page at 0 s and before the green one at 4 s.
                        Click(main, "ProgressBarPL1", x:=CInt(Field(main, "ProgressBarXsize") * 3.5 / 12))
                        Assert.Equal(Red, TabletColour())
                        Fire(main, "FormMainDevice_press_space")
                        ' About 1 s of play moves the position from 3.5 s to about 4.5 s, past the
                        ' green page's 4 s cue, so the label reads 00:04.
                        Wait(1000)
                        Assert.True(Field(main, "PlayPressed"))
                        Assert.Equal(Green, TabletColour())
                        Assert.StartsWith("00:04", Ctl(main, "LabelTime").Text)
                        Fire(main, "FormMainDevice_press_space")
                        ' A second press of space pauses again.
                        Assert.False(Field(main, "PlayPressed"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub BackAndNextSong()
        Run("", "", Sub(main)
                        Click(main, "ButtonNextSong")
                        Assert.Equal("Second Song", Ctl(main, "LabelSongName").Text)
                        Click(main, "ButtonBack")
                        Assert.Equal("First Song", Ctl(main, "LabelSongName").Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub NextSongSearchEndsWhenNoSongHasAudio()
        Run("", "", Sub(main)
                        ' With every audio file gone, the next-song search must stop and leave the
                        ' first song loaded.
                        For Each audio In Directory.GetFiles(Path.Combine(Proj, "Audio"))
                            File.Delete(audio)
                        Next
                        Click(main, "ButtonNextSong")
                        Assert.Equal("First Song", Ctl(main, "LabelSongName").Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SongLoadClosesItsConnection()
        Run("", "", Sub(main)
                        ' The argument list must match the method's parameters in count, order and
                        ' type; 0S passes the last one as a Short. The test only checks that the
                        ' shared connection is closed once the song is loaded.
                        Fire(main, "fill_all_items_of_song", Proj & "/", "Sample.db", "1", "1", 0, "", "", "", 0.0, 0.0, "", "", "", "", False, False, False, 0S)
                        Assert.Equal(System.Data.ConnectionState.Closed, CType(Field(main, "objConn"), SQLiteConnection).State)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SeekShowsTheItemAtTheClickedTime()
        Run("", "", Sub(main)
                        Click(main, "ButtonFloat_Yes")
                        ' Three quarters of the 12 s bar is 9 s. The label shows 00:09:0, and the
                        ' tablet shows the blue page cued at 8 s.
                        Click(main, "ProgressBarPL1", x:=CInt(Field(main, "ProgressBarXsize") * 0.75))
                        Assert.Equal("00:09:0", Ctl(main, "LabelTime").Text)
                        Assert.Equal(Blue, TabletColour())
                    End Sub)
    End Sub

    <Fact>
    Public Sub SeekLateInAMinuteShowsThatMinute()
        ' A 100 s song makes the bar 100 s wide, so 59.8% of it is 59.8 s. The label must still
        ' read minute 00, second 59, and must not round up to the next minute.
        Run("", "UPDATE songs SET NsecTimeSong1=100 WHERE id=1", Sub(main)
                                                                   Click(main, "ProgressBarPL1", x:=CInt(Field(main, "ProgressBarXsize") * 59.8 / 100))
                                                                   Assert.StartsWith("00:59:", Ctl(main, "LabelTime").Text)
                                                               End Sub)
    End Sub

    <Fact>
    Public Sub ScrollPastTheFirstPageAndClickAThumbnail()
        ' Adds one more tablet item for device 1, so its thumbnails fill more than one page and
        ' can scroll.
        Run("", "INSERT INTO devicedata (IdSong, DeviceType, DeviceNum, CodeFileName, FileName) VALUES (1, 'T', 1, 'S0001T1004', 'Tablet/page1.png')",
            Sub(main)
                Click(main, "ButtonFloat_Yes")
                Fire(main, "btnThumb_MouseClick", Ctl(main, "btnNextThumb"), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                ' One scroll step moves item 2 into the first slot and fills slot 4. Clicking slot
                ' 1 then shows item 2, the green page.
                Assert.Equal(2S, Field(main, "indexPictureScroll"))
                Assert.Equal("2", Ctl(main, "LabelThmb_1").Text)
                Assert.NotNull(CType(Ctl(main, "PictureBoxContent4"), PictureBox).Image)
                Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent1"), EventArgs.Empty)
                Assert.True(Window("FormTablet").Visible)
                Assert.Equal(Green, TabletColour())
            End Sub)
    End Sub

    <Fact>
    Public Sub SpaceTogglesPlayOnceWhileAButtonHasTheFocus()
        Run("", "", Sub(main)
                        Dim play = Ctl(main, "ButtonPlayPause")
                        play.Focus()
                        Fire(main, "FormMainDevice_KeyPress", main, New KeyPressEventArgs(" "c))
                        ' The KeyPress toggles play. &H101 is WM_KEYUP, which a focused Button
                        ' treats as its own click for Space. Play must still be on afterwards, so
                        ' the key-up must not toggle it back.
                        Fire(play, "WndProc", Message.Create(play.Handle, &H101, New IntPtr(Keys.Space), IntPtr.Zero))
                        Assert.True(Field(main, "PlayPressed"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub SwitchDevicesInARing()
        Run("", "", Sub(main)
                        ' Next from device 1 gives device 2 (images, I). Two steps back go from 2
                        ' to 1 and then wrap to 3 (videos, V).
                        Fire(main, "btnDevice_MouseClick", Ctl(main, "btnNextDevice"), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Assert.Equal("2", Ctl(main, "LabelNDevice").Text)
                        Assert.Equal("I", Field(main, "DeviceType"))
                        Fire(main, "btnDevice_MouseClick", Ctl(main, "btnPrevDevice"), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Fire(main, "btnDevice_MouseClick", Ctl(main, "btnPrevDevice"), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Assert.Equal("3", Ctl(main, "LabelNDevice").Text)
                        Assert.Equal("V", Field(main, "DeviceType"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub DeviceWithoutItemsDropsTheOldCuesAndIgnoresSlotClicks()
        ' Device 2 has no items left, so after switching to it, neither a slot click nor a seek
        ' may open the image window.
        Run("", "DELETE FROM devicedata WHERE IdSong=1 AND DeviceNum=2", Sub(main)
                                                                           Click(main, "ButtonFloat_Yes")
                                                                           Fire(main, "btnDevice_MouseClick", Ctl(main, "btnNextDevice"), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                                                                           Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent1"), EventArgs.Empty)
                                                                           Click(main, "ProgressBarPL1", x:=CInt(Field(main, "ProgressBarXsize") * 0.75))
                                                                           Assert.False(Window("FormImage").Visible)
                                                                       End Sub)
    End Sub

    <Fact>
    Public Sub RecordingLandsInDeviceSequence()
        Run("", "", Sub(main)
                        ' Armed first, because starting a recording asks a question.
                        AnswerYes()
                        Click(main, "ButtonRecFlash")
                        Assert.True(Field(main, "RecPressed"))
                        Assert.False(Ctl(main, "ButtonPlayPause").Enabled)
                        Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent2"), EventArgs.Empty)
                        CType(Ctl(main, "ButtonPlayPause"), Button).PerformClick()
                        Wait(1300)
                        ' The play position at the second pick, in tenths of a second.
                        ' devicesequence keeps TimeFromStart in tenths, and the first item, picked
                        ' before play, is stored at 0.
                        Dim tenths = Math.Round(CDbl(Field(main, "CurrentPositionPlayerSet")) * 10)
                        Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent3"), EventArgs.Empty)
                        CType(Ctl(main, "ButtonPlayPause"), Button).PerformClick()
                        Click(main, "ButtonRecFlash")
                        Assert.False(Field(main, "RecPressed"))
                        ' Items are joined in CodeFileName order. For example, a second pick at
                        ' 1.3 s gives Tablet/page2.png:0,Tablet/page3.png:13.
                        Assert.Equal("Tablet/page2.png:0,Tablet/page3.png:" & tenths,
                                     Query("SELECT group_concat(item) FROM (SELECT FileName || ':' || TimeFromStart AS item FROM devicesequence WHERE IdSong=1 AND DeviceNum=1 ORDER BY CodeFileName)"))
                        Assert.Single(main.Controls.Find("MarkPicture0", False))
                    End Sub)
    End Sub

    <Fact>
    Public Sub DragNudgeAndDeleteMarkers()
        Run("", "", Sub(main)
                        Dim mark = Ctl(main, "MarkPicture0")
                        ' The real cursor is moved along with each event, in case the handlers
                        ' read the screen position rather than the event's coordinates. Here the
                        ' marker is dragged 20 px to the right.
                        Cursor.Position = mark.PointToScreen(New Point(2, 2))
                        Fire(main, "Mark_MouseClick", mark, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                        Cursor.Position = mark.PointToScreen(New Point(22, 2))
                        Fire(main, "Mark_MouseMove", mark, New MouseEventArgs(MouseButtons.Left, 0, 22, 2, 0))
                        Fire(main, "Mark_MouseUp", mark, New MouseEventArgs(MouseButtons.Left, 1, 22, 2, 0))
                        ' The dragged marker S0001T102 was cued at 40 tenths (4 s). Its stored
                        ' time must have changed, and its X_marker must equal the marker's new
                        ' Left.
                        Dim dragged = CInt(Query("SELECT TimeFromStart FROM devicesequence WHERE CodeFileName='S0001T102'"))
                        Assert.NotEqual(40, dragged)
                        Assert.Equal(CLng(mark.Left), Query("SELECT X_marker FROM devicesequence WHERE CodeFileName='S0001T102'"))
                        ' The + key moves the selected marker one tenth later, so its time becomes
                        ' dragged + 1.
                        Fire(main, "FormMainDevice_KeyPress", main, New KeyPressEventArgs("+"c))
                        Assert.Equal(CLng(dragged + 1), Query("SELECT TimeFromStart FROM devicesequence WHERE CodeFileName='S0001T102'"))
                        AnswerYes()
                        ' A right-click answered with Yes deletes both the S0001T103 row and its
                        ' marker control.
                        Fire(main, "Mark_MouseClick", Ctl(main, "MarkPicture1"), New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
                        Assert.Equal(0L, Query("SELECT count(*) FROM devicesequence WHERE CodeFileName='S0001T103'"))
                        Assert.Empty(main.Controls.Find("MarkPicture1", False))
                    End Sub)
    End Sub

    <Fact>
    Public Sub MarkerCannotBeDraggedPastTheNextOne()
        Run("", "", Sub(main)
                        Dim mark = Ctl(main, "MarkPicture0")
                        Dim left = mark.Left
                        Cursor.Position = mark.PointToScreen(New Point(2, 2))
                        Fire(main, "Mark_MouseClick", mark, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                        ' A 200 px drag would pass the next marker. The marker must stay where it
                        ' was rather than move part of the way.
                        Cursor.Position = mark.PointToScreen(New Point(202, 2))
                        Fire(main, "Mark_MouseMove", mark, New MouseEventArgs(MouseButtons.Left, 0, 202, 2, 0))
                        Assert.Equal(left, mark.Left)
                    End Sub)
    End Sub

    <Fact>
    Public Sub MarkerTimeShowsWholeTenths()
        Run("", "", Sub(main)
                        ' 4.98 s shows as 00:04:9: the tenths are cut, not rounded, since rounding
                        ' would give 00:05:0.
                        Fire(main, "SetLabetTime", 4.98)
                        Assert.Equal("00:04:9", Ctl(main, "LabelTime").Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub FloatingWindowShowsMovesAndHides()
        Run("", "", Sub(main)
                        Click(main, "ButtonFloat_Yes")
                        Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent3"), EventArgs.Empty)
                        Dim tablet = Window("FormTablet")
                        Assert.True(tablet.Visible)
                        ' Moving the window rewrites T_Geometry.txt, whose first line is the
                        ' window's Left.
                        tablet.Left += 10
                        Assert.Equal(tablet.Left.ToString(), File.ReadAllLines(Path.Combine(Data, "T_Geometry.txt"))(0))
                        ' The home button must hide the window; its handler is given Nothing as
                        ' the sender.
                        Fire(tablet, "btnHome_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Assert.False(tablet.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ImageAndVideoWindowsZoomFromTheirStartSize()
        Run("", "", Sub(main)
                        For Each name In {"FormImage", "FormVideo"}
                            Dim float = Window(name)
                            float.Show()
                            ' Both windows, widened to 900, must give their content a width of 760
                            ' px.
                            float.Width = 900
                            Fire(float, "FloatZoom")
                            Assert.Equal(760, Ctl(float, "PictureBoxContents").Width)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub MovedImageWindowReleasesItsOldRegion()
        Run("", "", Sub(main)
                        Dim image = Window("FormImage")
                        image.Show()
                        Dim old = image.Region
                        image.Left += 10
                        ' GetBounds on a disposed GDI+ region throws ArgumentException, so this
                        ' passes when moving the window has disposed the region it replaced.
                        Assert.Throws(Of ArgumentException)(Sub() old.GetBounds(image.CreateGraphics()))
                    End Sub)
    End Sub

    <Fact>
    Public Sub CoverVideoPausesAfterItsStart()
        ' Song 3 with its cover page set and made visible; outFirst is then called directly.
        Run("--song 3", "UPDATE songs SET CoverPage='--', CoverPage1Visible=1 WHERE id=3",
            Sub(main)
                Click(main, "ButtonFloat_Yes")
                Fire(main, "PictureBoxContent_Click", Ctl(main, "PictureBoxContent1"), EventArgs.Empty)
                Fire(main, "outFirst")
                Dim video = Window("FormVideo")
                Assert.True(video.Visible)
                ' Timer3 is looked up as a property, not a field, the way Visual Basic exposes
                ' components declared WithEvents. It is expected to be enabled once the cover
                ' video has started.
                Assert.True(CType(video.GetType().GetProperty("Timer3", Any).GetValue(video), System.Windows.Forms.Timer).Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub DragAndSideMenu()
        Run("", "", Sub(main)
                        Dim left = main.Left
                        ' Pressing at (300, 20) and releasing 40 px to the right must move the
                        ' form 40 px.
                        Cursor.Position = New Point(main.Left + 300, main.Top + 20)
                        Fire(main, "FormMainDevice_MouseDown", main, New MouseEventArgs(MouseButtons.Left, 1, 300, 20, 0))
                        Cursor.Position = New Point(main.Left + 340, main.Top + 20)
                        Fire(main, "FormMainDevice_MouseMove", main, New MouseEventArgs(MouseButtons.Left, 0, 340, 20, 0))
                        Fire(main, "FormMainDevice_MouseUp", main, New MouseEventArgs(MouseButtons.Left, 1, 340, 20, 0))
                        Assert.Equal(left + 40, main.Left)
                        ' Hovering with no button pressed, 20 px in from the left edge, opens the
                        ' side menu.
                        Cursor.Position = New Point(main.Left + 20, main.Top + 200)
                        Fire(main, "FormMainDevice_MouseMove", main, New MouseEventArgs(MouseButtons.None, 0, 20, 200, 0))
                        Assert.True(Ctl(main, "PanelMenu").Visible)
                    End Sub)
    End Sub
End Class
