Imports System.Data.SQLite
Imports System.IO

Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

#Region "DATABASE"
    ''' <summary>
    ''' The songs of a playlist in SongSequence order, as row id and idSong, with their count. With no
    ''' songs the array is Nothing and the count 0.
    ''' </summary>
    Public Function fillPointerSong(PathP As String, NameP As String, idPList As String, ByRef ArrayGen() As blockIdSong) As Short
        Dim i As Short = 0
        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList ORDER BY SongSequence"
        objCommand.Parameters.AddWithValue("@idPList", idPList)
        objReader = objCommand.ExecuteReader()
        ArrayGen = Nothing
        While objReader.Read()
            ReDim Preserve ArrayGen(i)
            ArrayGen(i).id = objReader.Item("id")
            ArrayGen(i).idSong = objReader.Item("idSong")
            i += 1
        End While
        objConn.Close()
        Return i
    End Function

    ''' <summary>
    ''' The file of the current song's device of this type and number, the first by CodeFileName, or
    ''' "" when the device has none.
    ''' </summary>
    Public Function SearchFileName(PathP As String, NameP As String, DeviceT As String, DeviceN As Short) As String
        Dim ret As String = ""
        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM devicedata WHERE (idSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum) order by CodeFileName"
        objCommand.Parameters.AddWithValue("@idSong", idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceT)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceN)
        objReader = objCommand.ExecuteReader()
        If objReader.Read() Then ret = objReader.Item("FileName")
        objConn.Close()
        Return ret
    End Function

    ''' <summary>
    ''' The id of the playlist with this name, the last one if names repeat, "" when none matches.
    ''' </summary>
    Function SearchIndexPList(ByVal PathP As String, ByVal NameP As String, ByVal NamePList As String) As String
        Dim ret As String = ""
        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "SELECT * FROM plist WHERE PListName=@PListName"
        objCommand.Parameters.AddWithValue("@PListName", If(NamePList, ""))
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ret = objReader("idPList")
        Loop
        objConn.Close()
        Return (ret)
    End Function
#End Region

#Region "WARNING"
    ''' <summary>
    ''' Shows or hides the warning label. With timeOut, TimerWarning_Tick clears it after timeSize
    ''' milliseconds; with noExit as well, the call waits for that while pumping messages.
    ''' </summary>
    Private Sub outLabelWarning(ByRef LabelWarning As System.Windows.Forms.Label, Optional ByRef SetWarning As Boolean = True, Optional ByVal msgWarning As String = "-", Optional ByRef timeOut As Boolean = False, Optional ByRef timeSize As Integer = 2000, Optional ByVal noExit As Boolean = False)
        If SetWarning Then
            LabelWarning.Text = msgWarning
            LabelWarning.Visible = True
            If timeOut Then
                TimerWarning.Interval = timeSize
                TimerWarning.Start()
                If noExit Then
                    While TimerWarning.Enabled
                        Application.DoEvents()
                    End While
                End If
            End If
        Else
            LabelWarning.Visible = False
        End If
    End Sub

    Private Sub TimerWarning_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWarning.Tick
        LabelWarning.Text = ""
        LabelWarning.Visible = False
        TimerWarning.Stop()
    End Sub
#End Region

#Region "AUDIO DEVICE"
    ''' <summary>
    ''' A fader at Y_MAX_OUT gives 100 and at Y_MIN_OUT 0. Output 1 and 2 are the left and right
    ''' levels (0 while muted), the master scales the louder of them into the volume, and the balance
    ''' leans toward the louder side. Only the selected audio player is heard.
    ''' </summary>
    Public Sub SetVolume_LEFT_RIGHT()
        volumeL = If(MLeft_pressed, 0, (Y_MIN_OUT - ButtonFaderOutput1.Top) * 100 \ DELTA_OUT)
        volumeR = If(MRight_pressed, 0, (Y_MIN_OUT - ButtonFaderOutput2.Top) * 100 \ DELTA_OUT)
        volume = (Y_MIN_OUT - ButtonFaderMaster.Top) * Math.Max(volumeL, volumeR) \ DELTA_OUT
        balance = If(volumeL = volumeR, 0, (volumeR - volumeL) * 100 \ Math.Max(volumeL, volumeR))
        LabelVolumeL.Text = volumeL.ToString
        LabelVolumeR.Text = volumeR.ToString
        LabelVolume.Text = volume.ToString
        LabelBalance.Text = balance.ToString
        AxWindowsMediaPlayer1.settings.volume = If(LabelAudio12.Text = "Audio 1", volume, 0)
        AxWindowsMediaPlayer2.settings.volume = If(LabelAudio12.Text = "Audio 1", 0, volume)
        AxWindowsMediaPlayer1.settings.balance = balance
        AxWindowsMediaPlayer2.settings.balance = balance
    End Sub

    Public Sub init_VOLUMI(top As Integer)
        ButtonFaderOutput1.Top = top
        ButtonFaderOutput2.Top = top
        ButtonFaderMaster.Top = top
        SetVolume_LEFT_RIGHT()
    End Sub

    ' The hidden "0" and "TOP" buttons beside the volume labels put the faders at the bottom or the top.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        init_VOLUMI(Y_MIN_OUT)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        init_VOLUMI(Y_MAX_OUT)
    End Sub
#End Region

#Region "MODULES AND PORT"
    Private Sub ButtonNextModule_MouseLeave(sender As Object, e As EventArgs) Handles ButtonNextModule.MouseLeave
        With ButtonNextModule
            .Left = savePosLeft
            .Top = savePosTop
            .Width = saveWith
            .Height = saveHeight
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_DX", "ALL")
        End With
    End Sub

    ''' <summary>
    ''' Switches the shown module on or off for the MIDI frame; a click on its name flips the box.
    ''' </summary>
    Private Sub CheckBoxModuleOn_Click(sender As Object, e As EventArgs) Handles CheckBoxModuleOn.Click, LabelModuleName.Click
        If IsNothing(arrayINI_MIDI) Then Exit Sub
        If sender Is LabelModuleName Then CheckBoxModuleOn.Checked = Not CheckBoxModuleOn.Checked
        arrayINI_MIDI(IndexModule).Abilitato = CheckBoxModuleOn.Checked
        init_midi()
    End Sub

    Private Sub LabelCom_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelCom.MouseClick
        scanPorts()
        ListBoxPortName.Visible = Not ListBoxPortName.Visible
    End Sub

    ''' <summary>
    ''' The chosen port is opened and kept in Init.txt's port line for the next start.
    ''' </summary>
    Private Sub ListBoxPortName_Click(sender As Object, e As EventArgs) Handles ListBoxPortName.Click
        If IsNothing(ListBoxPortName.SelectedItem) Then Exit Sub
        ListBoxPortName.Visible = False
        close_portRS232()
        arrayINI(PORT_NAME) = ListBoxPortName.SelectedItem
        File.WriteAllLines(dirEseguibileData & "\Init.txt", arrayINI)
        fillListBox()
        init_port()
        LabelCom.Text = portname
    End Sub

    ''' <summary>
    ''' F3 shows or hides the port label, the debug key of the MIDI handler.
    ''' </summary>
    Private Sub TimerKeyb_Tick(sender As Object, e As EventArgs) Handles TimerKeyb.Tick
        If GetAsyncKeyState(Keys.F3) Then
            LabelCom.Visible = Not LabelCom.Visible
            ListBoxPortName.Visible = False
        End If
    End Sub
#End Region

#Region "LINKS"
    Private Sub LabelLinkFaceBook_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelLinkFaceBook.MouseClick
        Process.Start(" https://www.facebook.com/examplepage")
    End Sub

    Private Sub LabelLinkYoutube_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelLinkYoutube.MouseClick
        Process.Start("https://www.youtube.com/channel/EXAMPLE_CHANNEL_ID")
    End Sub

    Private Sub LabelTwitter_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelTwitter.MouseClick
        Process.Start("https://twitter.com/examplehandle")
    End Sub

    Private Sub LabelLinks_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelLinkFaceBook.MouseMove, LabelLinkYoutube.MouseMove, LabelTwitter.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelLinks_MouseLeave(sender As Object, e As EventArgs) Handles LabelLinkFaceBook.MouseLeave, LabelLinkYoutube.MouseLeave, LabelTwitter.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "PLAY"
    ''' <summary>
    ''' The play tick: the heard track's position gives the time
    ''' and the bar, and when a device marker or a MIDI code's time has passed since the last tick,
    ''' OutDevMidi shows the devices' items and sends the codes in force. With the looper on, reaching
    ''' B (and the first tick) goes to A. At the song's end it loops, continues to the next song after
    ''' its pause, or stops and rewinds.
    ''' </summary>
    Private Sub TimerPlay_Tick(sender As Object, e As EventArgs) Handles TimerPlay.Tick
        Dim lastPos As Double = CurrentPositionPlayerSet
        Dim TotalTime As Double = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
        Dim times As New List(Of Double)

        CurrentPositionPlayerSet = IIf(Audio1ToPlay <> "--", AxWindowsMediaPlayer1.Ctlcontrols.currentPosition, AxWindowsMediaPlayer2.Ctlcontrols.currentPosition)
        ' Example: 125.37 s shows "02:05:3".
        LabelTime.Text = Format(Math.Truncate(CurrentPositionPlayerSet) \ 60, "0#") & ":" & Format(Math.Truncate(CurrentPositionPlayerSet) Mod 60, "0#") & ":" & Int((CurrentPositionPlayerSet - Int(CurrentPositionPlayerSet)) * 10).ToString
        If TotalTime > 0 Then ProgressBarPL1.Value = Math.Min(CInt(CurrentPositionPlayerSet * ProgressBarPL1.Maximum / TotalTime), ProgressBarPL1.Maximum)
        ' Once the position has been above zero, a position of zero means the player has ended.
        If CurrentPositionPlayerSet > 0 Then Position_no_zero = True

        If ProgressBarPL1.Value < ProgressBarPL1.Maximum And CurrentPositionPlayerSet < TotalTime And (Not Position_no_zero Or CurrentPositionPlayerSet > 0) Then
            ' Playback ticks every 100 ms; the pause before the next song ticks once a second.
            TimerPlay.Interval = 100
            If LooperEnable And (Looper_first_play Or ProgressBarPL1.Value >= PosizioneIndicatoreDx) Then
                Looper_first_play = False
                SetAllPosition(PosizioneIndicatoreSn * ProgressBarXsize / ProgressBarPL1.Maximum)
            Else
                ' Times are in tenths of a second.
                For Each seq In {ArraySequence1, ArraySequence2, ArraySequence3}
                    If Not IsNothing(seq) Then times.AddRange(seq.Select(Function(s) s.TimeFromStart))
                Next
                If Not IsNothing(ArraySequence_midi) Then
                    For Each m In ArraySequence_midi
                        If Not IsNothing(m.TimeFromStart) AndAlso AbilitazioneModulo(m.ModuleName) Then times.AddRange(m.TimeFromStart)
                    Next
                End If
                If times.Exists(Function(t) t / 10 > lastPos And t / 10 <= CurrentPositionPlayerSet) Then OutDevMidi()
            End If
            Vu_meter_realTime()
        ElseIf loop_s And counterLoop > 0 Then
            counterLoop -= 1
            LabelLoop.Text = counterLoop.ToString
            Position_no_zero = False
            SetAllPosition(0)
            start_play()
        ElseIf ContinueNextSong Then
            TimerPlay.Interval = 1000
            If counterNsecPause < 0 Then
                nextSongImmediatly = True
                next_song()
            Else
                LabelPause.Text = counterNsecPause.ToString
                counterNsecPause -= 1
            End If
        Else
            btnPlayPause_Click(btnPlayPause, EventArgs.Empty)
            SetAllPosition(0)
            counterLoop = NLoop
            LabelLoop.Text = NLoop.ToString
        End If
    End Sub

    ''' <summary>
    ''' The debug labels shown by the A key: the two players' positions and their difference.
    ''' </summary>
    Private Sub TimerDebugAudio_Tick(sender As Object, e As EventArgs) Handles TimerDebugAudio.Tick
        Label1.Visible = True
        Label5.Visible = True
        Label1.Text = Format(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition, "0.0")
        Label5.Text = Format(AxWindowsMediaPlayer2.Ctlcontrols.currentPosition, "0.0")
        Label6.Text = Format(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition - AxWindowsMediaPlayer2.Ctlcontrols.currentPosition, "0.0")
    End Sub

    Private Sub ProgressBarPL1_MouseClick(sender As Object, e As MouseEventArgs) Handles ProgressBarPL1.MouseClick
        SetAllPosition(e.X)
    End Sub
#End Region

#Region "DEVICES"
    ''' <summary>
    ''' Selects the clicked device: its frame turns on with its markers, the other two turn off.
    ''' </summary>
    Private Sub PictureBoxDeviceContens_Click(sender As Object, e As EventArgs) Handles PictureBoxDevice1Contens.Click, PictureBoxDevice2Contens.Click, PictureBoxDevice3Contens.Click
        toggleP1 = sender IsNot PictureBoxDevice1Contens
        toggleP2 = sender IsNot PictureBoxDevice2Contens
        toggleP3 = sender IsNot PictureBoxDevice3Contens
        SwitchCornice1()
        SwitchCornice2()
        SwitchCornice3()
    End Sub

    Private Sub PictureBoxDevice1Contens_MouseEnter(sender As Object, e As EventArgs) Handles PictureBoxDevice1Contens.MouseEnter
        If Not IsNothing(ArraySequence1) Then toolTip1.SetToolTip(PictureBoxDevice1Contens, ArraySequence1(indexMarker1).FileName)
    End Sub
#End Region

End Class
