' Event handlers for the main MIDI form: transport buttons, the Store button that records or edits
' MIDI codes, link labels and a set of timers. During playback TimerPlaySong reads the active
' media player's position, moves the progress bar and clock, sends the next stored code through
' RS232_driver when its time is reached, and resets the transport at song end. While recording,
' Store_Click appends entries to arrayMidiCode, stamped with the position that timer keeps in
' sec_100, and the song end writes the sequence out. TimerDebug drains the serial receive buffer
' between RS232_driver.index_1 and index_2 into the trace list, and TimerKeyb shows or hides that
' debug panel when F3 is pressed.
Imports System.Threading
Imports System.IO.Ports
Imports WMPLib
Imports System.IO

Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Texts passed to outLabelWarning by Store_Click and TimerPlaySong to guide the user through
    ''' naming, recording and ending a recording.
    ''' </summary>
    Private Const MIDI_CODE_ERROR As String = "MIDI CODE ERROR"
    Private Const MODULE_INSERT_CODE_CONFIRM As String = "INSERT CODE AND PRESS STORE TO CONFIRM"
    Private Const MODULE_INSERT_CODE_STORE As String = "RECORDING...INSERT CODE AND PRESS STORE"
    Private Const PRESS_PLAY_RECORDING As String = "PRESS PLAY TO START RECORDING"
    Private Const CODE_EQUAL_PREVIOUS As String = "THE CODE MIDI IS EQUAL TO THE PREVIOUS ONE"
    Private Const MIDI_COMMAND_EXECUTE As String = "NAME STORED.FIRST PRESS RED BUTTON TO START RECORDING"
    Private Const REC_END As String = "END RECORDING"


    Private Sub ButtonPlay_MouseLeave(sender As Object, e As EventArgs) Handles btnPlayPause.MouseLeave
        ' The image follows PlayPressed: PAUSE while playing and PLAY otherwise. IIf evaluates
        ' both ImgByResources calls on every leave.
        btnPlayPause.BackgroundImage = IIf(PlayPressed, ClassPMS.ImgByResources("PAUSE", "ALL"), ClassPMS.ImgByResources("PLAY", "ALL"))
    End Sub

    Private Sub ButtonBack_MouseClick(sender As Object, e As MouseEventArgs) Handles ButtonBack.MouseClick
        backPosition()
    End Sub

    Private Sub ButtonBack_MouseEnter(sender As Object, e As EventArgs) Handles ButtonBack.MouseEnter
        ButtonBack.BackgroundImage = ClassPMS.ImgByResources("PREV_SONG_ON", "ALL")
    End Sub

    Private Sub ButtonBack_MouseLeave(sender As Object, e As EventArgs) Handles ButtonBack.MouseLeave
        ButtonBack.BackgroundImage = ClassPMS.ImgByResources("PREV_SONG", "ALL")
    End Sub

    Private Sub btnNextSong_MouseClick(sender As Object, e As MouseEventArgs) Handles btnNextSong.MouseClick
        Next_song()
    End Sub


    Private Sub btnNextSong_MouseEnter(sender As Object, e As EventArgs) Handles btnNextSong.MouseEnter
        btnNextSong.BackgroundImage = ClassPMS.ImgByResources("NEXT_SONG_ON", "ALL")
    End Sub

    Private Sub btnNextSong_MouseLeave(sender As Object, e As EventArgs) Handles btnNextSong.MouseLeave
        btnNextSong.BackgroundImage = ClassPMS.ImgByResources("NEXT_SONG", "ALL")
    End Sub

    ''' <summary>
    ''' Has two modes. While RecPressed is set, it appends the typed code as the next timed entry of
    ''' arrayMidiCode. Otherwise it replaces the code of the existing entry at indexImgSave and
    ''' rewrites the stored sequence.
    ''' </summary>
    Private Sub Store_Click(sender As Object, e As EventArgs) Handles ButtonStore.Click
        Dim NameMark As String
        Dim X_marker As Double
        ' Ignores Store while recording is armed but playback is stopped after the bar has moved,
        ' so no entry is stamped with a stale position.
        If PlayPressed = False And RecPressed = True And ProgressBarPL1.Value > 0 Then Exit Sub
        Dim codeNow As String
        If txtCodeMidi.Text <> "" Then
            If RecPressed Then
                ' The first entry starts the recording. It is stamped at time 0 at the bar's left
                ' edge, and indexMIDI is left at 0 here.
                If indexMIDI = 0 Then
                    'controllo se il codice è già presente
                    If check_code_only_one(txtCodeMidi.Text) Then
                        ' ReDim Preserve grows the array to indexMIDI + 1 slots and keeps the
                        ' entries already stored.
                        ReDim Preserve arrayMidiCode(indexMIDI)
                        With arrayMidiCode(indexMIDI)
                            .MidiCode = txtCodeMidi.Text.ToUpper
                            .ChannelNumber = ChannelNumber
                            .ModuleName = ModuleName
                            .TimeFromStart = 0
                            .X_marker = ProgressBarPL1.Left
                            .NameMark = "None"
                        End With
                        btnPlayPause.Enabled = True
                        ButtonStore.Visible = False
                        ' Store is hidden and Play enabled, so the next step must be Play.
                        ' Playback then advances sec_100, which stamps the later entries.
                        outLabelWarning(LabelWarning, True, PRESS_PLAY_RECORDING, False, 2000, False)
                        ' Clearing sec_100 and setting both ring-buffer indexes equal restarts the
                        ' timing and drops any serial input still waiting.
                        sec_100 = 0
                        RS232_driver.index_1 = 0
                        RS232_driver.index_2 = 0
                        store_corrispondenze()
                    Else
                        outLabelWarning(LabelWarning, True, MIDI_CODE_ERROR, True, 2000, True)
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_CONFIRM, False, 2000, False)
                    End If
                    '2^ giro
                Else
                    ' A code equal to the one just stored is refused, so two entries in a row
                    ' never share a code. The comparison uses upper case on both sides because
                    ' stored codes are upper-cased.
                    If txtCodeMidi.Text.ToUpper <> arrayMidiCode(indexMIDI - 1).MidiCode Then
                        If check_code_only_one(txtCodeMidi.Text.ToUpper) Then
                            ReDim Preserve arrayMidiCode(indexMIDI)
                            With arrayMidiCode(indexMIDI)
                                .MidiCode = txtCodeMidi.Text.ToUpper
                                .ChannelNumber = ChannelNumber
                                .ModuleName = ModuleName
                                ' sec_100 is the player position times ten, so the time is kept in
                                ' tenths of a second. Example: a Store at 12.34 s gives 123.4,
                                ' stored as 123.
                                .TimeFromStart = Math.Round(sec_100, 0)
                                ' The two locals are cleared and handed to markerCreateOne, and
                                ' their values afterwards become the entry's marker name and
                                ' position.
                                NameMark = ""
                                X_marker = 0
                                markerCreateOne(indexMIDI, sec_100, NameMark, X_marker)
                                .X_marker = X_marker
                                .NameMark = NameMark
                                ' indexMIDI advances only after the entry is complete, so
                                ' indexMIDI - 1 on the next Store refers to this entry.
                                indexMIDI += 1
                                store_corrispondenze()
                            End With
                        Else
                            outLabelWarning(LabelWarning, True, MIDI_CODE_ERROR, True, 2000, True)
                            outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_CONFIRM, True, 2000, False)
                        End If
                        'nel caso in cui viene di nuovo inserito l'ultimo
                    Else
                        outLabelWarning(LabelWarning, True, CODE_EQUAL_PREVIOUS, True, 2000, True)
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_STORE, False, 2000, False)
                    End If
                End If
            Else
                ' Editing mode needs a loaded sequence. When arrayMidiCode is Nothing, the press
                ' does nothing.
                If Not (IsNothing(arrayMidiCode)) Then
                    codeNow = txtCodeMidi.Text
                    If codeNow.Length > 3 Then
                        ' Only the first four characters are kept. Text shorter than four
                        ' characters is rejected below and the box is refilled with the entry's
                        ' current code.
                        codeNow = codeNow.Substring(0, 4)
                        If check_code_only_one(codeNow) Then
                            arrayMidiCode(indexImgSave).MidiCode = codeNow
                            WriteMidiSequence(PublicMidi.pathProject, PublicMidi.nameProject)
                            ' Example: idSongPublic 42 formats as "0000042", giving
                            ' "M0000042.MDF".
                            MidiFile = "M" & Format(PublicMidi.idSongPublic, "000000#") & ".MDF"
                            ' After the sequence is written, the song record, the MDF data, the
                            ' code list and the markers are refreshed in this order, each from the
                            ' data just saved.
                            UpdateMidi(PublicMidi.pathProject, PublicMidi.nameProject, PublicMidi.idSongPublic, True, MidiFile)
                            UpdateMDF()
                            fill_MidiCode(PublicMidi.pathProject, PublicMidi.nameProject)
                            markerCreate()
                            store_corrispondenze()
                            outLabelWarning(LabelWarning, True, MIDI_COMMAND_EXECUTE, True, 2000, False)
                        Else
                            outLabelWarning(LabelWarning, True, MIDI_CODE_ERROR, True, 2000, False)
                        End If
                    Else
                        outLabelWarning(LabelWarning, True, MIDI_CODE_ERROR, True, 2000, True)
                        txtCodeMidi.Text = arrayMidiCode(indexImgSave).MidiCode
                    End If
                    ' Runs on both the accepted and the rejected path whenever a sequence is
                    ' loaded.
                    markerErrorCreate()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grows the button by 8 pixels on every side around its saved bounds as hover feedback.
    ''' MouseLeave restores the exact saved values, so the two never drift apart.
    ''' </summary>
    Private Sub ButtonStore_MouseEnter(sender As Object, e As EventArgs) Handles ButtonStore.MouseEnter
        With ButtonStore
            .Left = LeftStore - 8
            .Top = TopStore - 8
            .Width = WidthStore + 16
            .Height = HeightStore + 16
            .BackgroundImage = ClassPMS.ImgByResources("STORE_ON", "ALL")
        End With
    End Sub

    Private Sub ButtonStore_MouseLeave(sender As Object, e As EventArgs) Handles ButtonStore.MouseLeave
        With ButtonStore
            .Left = LeftStore
            .Top = TopStore
            .Width = WidthStore
            .Height = HeightStore
            .BackgroundImage = ClassPMS.ImgByResources("STORE", "ALL")
        End With
    End Sub

    ''' <summary>
    ''' The button caption holds the state. Clicking alternates between starting and stopping
    ''' TimerDebug, which drains the receive buffer.
    ''' </summary>
    Private Sub ButtonTraceTimer_Click(sender As Object, e As EventArgs) Handles ButtonTraceTimer.Click
        If ButtonTraceTimer.Text = "Start TIMER" Then
            ButtonTraceTimer.Text = "Stop TIMER"
            TimerDebug.Start()
            ButtonTraceTimer.BackColor = Color.Red
        Else
            ButtonTraceTimer.Text = "Start TIMER"
            TimerDebug.Stop()
            ButtonTraceTimer.BackColor = Color.LimeGreen
        End If
    End Sub

    Private Sub ButtonClearTrace_Click(sender As Object, e As EventArgs) Handles ButtonClearTrace.Click
        ListBoxTrace.Items.Clear()
    End Sub

    ''' <summary>
    ''' Sends either the text box frame once, or with Out All checked replays every trace line in
    ''' order, waiting one interval between frames.
    ''' </summary>
    Private Sub ButtonSend_Click(sender As Object, e As EventArgs) Handles ButtonSend.Click
        Dim index_frame As Int16
        Dim index_trace As Int16
        Dim upper_index_trace As Int16
        If Not CheckBoxOutAll.Checked Then
            RS232_driver.FrameTrasmit(TextBoxSend.Text, err)
        Else
            index_trace = 0
            upper_index_trace = ListBoxTrace.Items.Count - 1
            index_frame = index_trace
            While index_frame <= upper_index_trace
                ' Selecting the row shows in the list which frame is being sent.
                ListBoxTrace.SelectedIndex = index_frame
                frameOUT = ListBoxTrace.Items(index_frame)
                RS232_driver.FrameTrasmit(frameOUT, err)
                ' The interval is taken from the text box again for each frame, so an edit made
                ' during the replay takes effect on the next frame.
                TimerWaitTrace.Interval = TextBoxIntervalTimer.Text
                TimerWaitTrace.Start()

                ' Waits until TimerWaitTrace is no longer enabled. DoEvents keeps the form
                ' responsive during the wait, which lets the user clear Out All to stop the
                ' replay.
                While TimerWaitTrace.Enabled
                    My.Application.DoEvents()
                End While
                My.Application.DoEvents()

                ' Clearing the checkbox during a wait ends the replay after the current frame.
                If Not CheckBoxOutAll.Checked Then
                    Exit While
                End If
                RS232_driver.FrameTrasmit("FE", err)
                index_frame += 1
            End While
            ' After the last trace line, "FE" is sent again every interval for as long as Out All
            ' stays checked. This loop reuses the interval set during the replay and does not read
            ' the text box again.
            While CheckBoxOutAll.Checked
                RS232_driver.FrameTrasmit("FE", err)

                TimerWaitTrace.Start()
                While TimerWaitTrace.Enabled
                    My.Application.DoEvents()
                End While
                My.Application.DoEvents()
            End While
        End If
    End Sub

    Private Sub ButtonStopScan_Click(sender As Object, e As EventArgs) Handles ButtonStopScan.Click
        ' The caption holds the state. ScanTrace decides whether TimerDebug writes received frames
        ' to the trace through OutFrame.
        If ButtonStopScan.Text = "Start TRACE" Then
            ButtonStopScan.Text = "Stop TRACE"
            ScanTrace = True
        Else
            ButtonStopScan.Text = "Start TRACE"
            ScanTrace = False
        End If
    End Sub

    Private Sub txtCodeMidi_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCodeMidi.KeyUp
        ' Enter in the code box acts like pressing Store.
        If e.KeyCode = Keys.Enter Then ButtonStore.PerformClick()
    End Sub

    ''' <summary>
    ''' Fills TextBoxCodeName from the module's correspondence file. Each line starts with a
    ''' two-character key, and the name follows from the fourth character on. The key is matched
    ''' against the third and fourth characters of the typed code.
    ''' </summary>
    Private Sub txtCodeMidi_TextChanged(sender As Object, e As EventArgs) Handles txtCodeMidi.TextChanged
        Dim aggiornateCorrisp As String
        Dim codiceDaTrovare As String
        Dim IndexTrovato As Boolean = False
        If txtCodeMidi.Text <> "" Then
            ' "??" and "OK" are status texts, not codes. They only show or clear the warning and
            ' leave the name box unchanged.
            If txtCodeMidi.Text = "??" Then
                outLabelWarning(LabelWarning, True, MIDI_CODE_ERROR, False, 2000, False)
            ElseIf txtCodeMidi.Text = "OK" Then
                outLabelWarning(LabelWarning, False, "-", False, 2000, False)
            Else
                aggiornateCorrisp = dirEseguibileData & "\" & LabelModuleName.Text & ".txt"
                ' The file is read again on each change, once at least four characters are typed.
                ' Example: code "903C" looks up key "3C", so a line "3C Snare" gives the name
                ' "Snare".
                If My.Computer.FileSystem.FileExists(aggiornateCorrisp) And txtCodeMidi.Text.Length > 3 Then
                    arrayCorrispondenze = File.ReadAllLines(aggiornateCorrisp)
                    For i As Int16 = 0 To UBound(arrayCorrispondenze)
                        If arrayCorrispondenze(i).Length > 3 Then
                            codiceDaTrovare = arrayCorrispondenze(i).Substring(0, 2)
                            If codiceDaTrovare = txtCodeMidi.Text.Substring(2, 2).ToUpper Then
                                TextBoxCodeName.Text = arrayCorrispondenze(i).Substring(3)
                                IndexTrovato = True
                                Exit For
                            End If
                        End If
                    Next
                    ' The first matching line wins. When none matches, or the file is missing, the
                    ' name is cleared.
                    If Not (IndexTrovato) Then TextBoxCodeName.Text = ""
                Else
                    TextBoxCodeName.Text = ""
                End If
            End If
        Else
            TextBoxCodeName.Text = ""
        End If
    End Sub

    Private Sub LabelLinkQuaviren_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelLinkQuaviren.MouseClick
        Process.Start("www.example-site.example")
    End Sub

    ''' <summary>
    ''' Cursor.Current lasts only until the next mouse message, so the hand cursor is set on every
    ''' move over the label.
    ''' </summary>
    Private Sub LabelLinkQuaviren_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelLinkQuaviren.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelLinkQuaviren_MouseLeave(sender As Object, e As EventArgs) Handles LabelLinkQuaviren.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LabelLinkFaceBook_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelLinkFaceBook.MouseClick
        Process.Start(" https://www.facebook.com/examplepage")
    End Sub

    Private Sub LabelLinkFaceBook_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelLinkFaceBook.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelLinkFaceBook_MouseLeave(sender As Object, e As EventArgs) Handles LabelLinkFaceBook.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LabelLinkYoutube_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelLinkYoutube.MouseClick
        Process.Start("https://www.youtube.com/channel/EXAMPLE_CHANNEL_ID")
    End Sub

    Private Sub LabelLinkYoutube_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelLinkYoutube.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelLinkYoutube_MouseLeave(sender As Object, e As EventArgs) Handles LabelLinkYoutube.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LabelTwitter_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelTwitter.MouseClick
        Process.Start("https://twitter.com/examplehandle")
    End Sub

    Private Sub LabelTwitter_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelTwitter.MouseMove
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub LabelTwitter_MouseLeave(sender As Object, e As EventArgs) Handles LabelTwitter.MouseLeave
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs for each tick while a song plays. It syncs the clock and the bar to the player
    ''' position, sends stored codes as their times pass, and resets the transport when the song
    ''' ends.
    ''' </summary>
    Private Sub TimerPlaySong_Tick(sender As Object, e As EventArgs) Handles TimerPlaySong.Tick
        Dim SlIndex2 As String
        Dim Sl As String
        Dim Mi As Double
        Dim Samm As Double
        Dim TotalTime As Double = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        ' Player volume is 100 when its audio button shows lime and 0 otherwise, so the two tracks
        ' can be muted independently while both run.
        AxWindowsMediaPlayer1.settings.volume = IIf(ButtonAudio1.ForeColor = Color.Lime, 100, 0)
        AxWindowsMediaPlayer2.settings.volume = IIf(ButtonAudio2.ForeColor = Color.Lime, 100, 0)
        Samm = 0
        Dim frameCode As String
        ' "--" marks no song; position comes from the player that start_play started: player 1
        ' when song 1 is set and chosen (or alone), otherwise player 2, and stays 0 when neither is set.
        If (Song1ToPlay <> "--" And Song2ToPlay <> "--" And RadioButtonA1.Checked) Or (Song1ToPlay <> "--" And Song2ToPlay = "--") Then
            Samm = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        ElseIf Song2ToPlay <> "--" Then
            Samm = AxWindowsMediaPlayer2.Ctlcontrols.currentPosition
        End If
        CurrentPositionPlayerSet = CInt(Samm)
        ' Keeps the position in tenths of a second, the same unit as TimeFromStart. Store_Click
        ' reads sec_100 to stamp new entries.
        sec_100 = Samm * 10

        ' Example: Samm 75.4 gives minutes "01", seconds "15" and tenths 4, shown as "01:15:4".
        Sl = Format(Int(Samm) \ 60, "0#")
        SlIndex2 = Format((Int(Samm) Mod 60), "0#")
        Mi = ((Samm) - (Int((Samm)))) * 10
        LabelTime.Text = Sl + ":" + SlIndex2 + ":" + Int((Mi)).ToString
        If TotalTime > 0 Then
            ' Example: Maximum 1000, 30 s into a 120 s song gives 250. A position past the length
            ' fills the bar, which ends the song below.
            ProgressBarPL1.Value = Math.Min(CInt((Samm * ProgressBarPL1.Maximum) / TotalTime), ProgressBarPL1.Maximum)
        End If

        ' Once a non-zero position has been seen, a later position of 0 counts as the end of the
        ' song in the test below. A 0 before that still counts as the start.
        If CurrentPositionPlayerSet > 0 And Position_no_zero = False Then
            Position_no_zero = True
        End If

        ' Playback continues while the bar is not full, the position is below the song length, and
        ' the position has not returned to 0 after starting. Any other case runs the end-of-song
        ' branch.
        If ProgressBarPL1.Value < ProgressBarPL1.Maximum And Samm < TotalTime And ((Position_no_zero = False) Or (Position_no_zero = True And CurrentPositionPlayerSet > 0)) Then
            If RecPressed = False Then
                If Not (IsNothing(arrayMidiCode)) Then
                    ' Looks ahead to the next entry only. At most one code is sent per tick, and
                    ' the last entry never triggers a look-ahead.
                    If indexMIDI < UBound(arrayMidiCode) Then
                        ' Example: with a next entry at 123 tenths, the code is sent on the first
                        ' tick after 12.3 s. It is also echoed into the code box, which updates
                        ' the name lookup.
                        If (Samm * 10) > arrayMidiCode(indexMIDI + 1).TimeFromStart Then
                            indexMIDI += 1
                            frameCode = arrayMidiCode(indexMIDI).MidiCode
                            RS232_driver.FrameTrasmit(frameCode, err)
                            txtCodeMidi.Text = frameCode
                        End If
                    End If
                End If
            End If
        Else
            ' End of song: stops recording if active, then restores the idle transport and stops
            ' this timer, so the branch runs once.
            Position_no_zero = False
            If RecPressed Then
                RecPressed = False
                If Not (IsNothing(arrayMidiCode)) Then
                    ' A sequence is written only when it holds more than one entry, that is,
                    ' beyond the starting entry that Store_Click adds at time 0.
                    If UBound(arrayMidiCode) > 0 Then WriteMidiSequence(PublicMidi.pathProject, PublicMidi.nameProject) : UpdateMDF()
                End If
                StopFlash()
                outLabelWarning(LabelWarning, True, REC_END, True, 2000, False)
            End If

            PlayPressed = False
            CurrentPositionPlayerSet = 0
            ProgressBarPL1.Value = 0
            LabelTime.Text = "00:00:0"
            txtCodeMidi.Text = ""
            ButtonBack.Enabled = True
            btnPlayPause.Enabled = True
            ButtonBack.Enabled = True
            btnNextSong.Enabled = True
            EnableButtonMenu()
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
            ProgressBarPL1.Value = 0
            TimerPlaySong.Stop()
        End If

    End Sub

    ''' <summary>
    ''' Each tick alternates between a 26-pixel REC_ON image and a 20-pixel REC image. The 3-pixel
    ''' offset keeps the centre fixed: 123 + 13 = 126 + 10 = 136.
    ''' </summary>
    Private Sub TimerRecFlash_Tick(sender As Object, e As EventArgs) Handles TimerRecFlash.Tick
        With ButtonRecFlash
            If FlashRec = True Then
                .Left = 123
                .Top = 432
                .Width = 26
                .Height = 26
                .BackgroundImage = ClassPMS.ImgByResources("REC_ON", "ALL")
            Else
                .Left = 126
                .Top = 435
                .Width = 20
                .Height = 20
                .BackgroundImage = ClassPMS.ImgByResources("REC", "ALL")
            End If
        End With
        FlashRec = Not FlashRec
    End Sub

    Private Sub TimerKeyb_Tick(sender As Object, e As EventArgs) Handles TimerKeyb.Tick
        Dim KeyVal As Int16
        'process Activation function key

        KeyVal = GetAsyncKeyState(Keys.F3)
        ' active function 
        If KeyVal Then
            ' Showing the panel clicks the timer and trace buttons, and hiding it clicks them
            ' again. Both change state by their captions, so they stay paired with the panel only
            ' if they are not clicked on their own in between.
            If GroupBoxDebug.Visible = False Then
                GroupBoxDebug.Visible = True
                ButtonTraceTimer.PerformClick()
                ButtonStopScan.PerformClick()
            Else
                ButtonTraceTimer.PerformClick()
                ButtonStopScan.PerformClick()
                GroupBoxDebug.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Consumes at most one receive-buffer slot per tick. index_2 chases index_1, and equal indexes
    ''' mean nothing is waiting.
    ''' </summary>
    Private Sub TimerDebug_Tick(sender As Object, e As EventArgs) Handles TimerDebug.Tick
        Dim ParseComplete As Boolean
        Dim PendingSync As Boolean
        ' Mono's SerialPort raises no DataReceived, so waiting bytes are fetched here.
        If isPortOpen() AndAlso port_rs232.BytesToRead > 0 Then SerialPort_DataReceived(port_rs232, Nothing)
        If RS232_driver.index_1 <> RS232_driver.index_2 Then
            If CheckBoxFrameAnalyzer.Checked Then
                ' Received text builds up in frameInput across ticks until a whole MIDI message is
                ' present. firstByte keeps the status nibble from the first character until
                ' frameInput is emptied.
                frameInput = frameInput & RS232_driver.BufferRS232(RS232_driver.index_2)
                ParseComplete = False
                PendingSync = False
                Do
                    If Not (firstByteAnalyzed) Then
                        firstByteAnalyzed = True
                        firstByte = frameInput.Substring(0, 1)
                    End If
                    ' By the MIDI standard, status nibbles 8 to B and E carry two data bytes (six
                    ' hex characters in all), while C and D carry one (four characters).
                    If firstByte = "8" Or firstByte = "9" Or firstByte = "A" Or firstByte = "B" Or firstByte = "E" Then
                        FrameParseBytes(frameInput, frameOutput, ParseComplete, PendingSync, 6)
                    ElseIf firstByte = "C" Or firstByte = "D" Then
                        FrameParseBytes(frameInput, frameOutput, ParseComplete, PendingSync, 4)
                    ElseIf firstByte = "F" Then
                        outLabelWarning(LabelWarning, True, "Parsing Midi Code Sync:" & frameInput, True, 2000, False)
                        frameInput = ""
                        ParseComplete = False
                        PendingSync = True
                    Else
                        outLabelWarning(LabelWarning, True, "Parsing Midi Code Incomplete:" & frameInput, True, 2000, False)
                        frameInput = ""
                        ParseComplete = False
                        PendingSync = True
                    End If
                    ' A finished message goes to the trace only while ScanTrace is on, but it is
                    ' parsed either way.
                    If ParseComplete Then
                        If ScanTrace Then OutFrame(frameOutput)
                    End If
                    ' The loop ends only once PendingSync is true. FrameParseBytes is called again
                    ' each pass until that flag is set.
                    If PendingSync Then Exit Do

                Loop While True
                ' Empty input clears the flag, so the next text's first character is read as a new
                ' status nibble.
                If frameInput = "" Then firstByteAnalyzed = False
            Else
                If ScanTrace Then OutFrame(RS232_driver.BufferRS232(RS232_driver.index_2))
            End If
            RS232_driver.index_2 += 1
            ' The read index wraps to 0 past the last slot of BufferRS232, so the buffer is used
            ' as a ring.
            If RS232_driver.index_2 > UBound(RS232_driver.BufferRS232) Then RS232_driver.index_2 = 0
        End If
    End Sub


End Class
