' Handles the main form's playlist labels, menu buttons, MIDI marker dragging and deletion, the
' window buttons, the record toggle and play/pause. Markers are controls in Me.Controls, each tied
' to an arrayMidiCode entry through NameMark. A drag runs in order through Mark_MouseClick,
' Mark_MouseMove and Mark_MouseUp, which share dragMarker, IndexDragMarker, indexM, MouseX and
' positionT. A marker's TimeFromStart holds ten times the positionT value that drives LabelTime
' and the progress bar. Recording is a two-click toggle on RecPressed: the first click clears any
' earlier recording, and the second writes the sequence and rebuilds the song's MDF file.
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports TagLib
Imports System.Timers


Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects a playlist from its label. The label highlighted before is set back to white first,
    ''' so at most one label is shown as selected (Lime) at a time. If the chosen playlist has no
    ''' songs, the previous playlist's highlight and song indices are restored and the song is not
    ''' reloaded.
    ''' </summary>
    Private Sub lblPlist_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

        Dim intInd As Int16

        For intInd = 0 To Me.PanelPlist.Controls.Count - 1
            ' PPlist_name_old names the label that is selected now; if no label has that name,
            ' nothing is reset.
            If PanelPlist.Controls.Item(intInd).Name = PPlist_name_old Then
                Me.PanelPlist.Controls.Item(intInd).ForeColor = Color.White
                Exit For
            End If
        Next

        For intInd = 0 To Me.PanelPlist.Controls.Count - 1
            If sender.name = Me.PanelPlist.Controls.Item(intInd).Name Then
                ' indicePL and arrayIndexSong are changed before the song count is checked, which
                ' is why the empty branch has to load them again for the old playlist.
                indicePL = SearchIndexPList(pathProject, nameProject, sender.name)
                NumSong = fillIndexSong(pathProject, nameProject, indicePL, arrayIndexSong)
                If NumSong > 0 Then
                    Me.PanelPlist.Controls.Item(intInd).ForeColor = Color.Lime
                    PPlist_name_old = Me.PanelPlist.Controls.Item(intInd).Name
                    ' The first song of the new playlist becomes the current song that
                    ' initSongMidi loads below.
                    indicePLSong = arrayIndexSong(0)
                Else
                    Dim intInd1 As Int16
                    For intInd1 = 0 To Me.PanelPlist.Controls.Count - 1
                        If Me.PanelPlist.Controls.Item(intInd1).Name = PPlist_name_old Then
                            Me.PanelPlist.Controls.Item(intInd1).ForeColor = Color.Lime
                            Exit For
                        End If
                    Next
                    indicePL = SearchIndexPList(pathProject, nameProject, PPlist_name_old)
                    NumSong = fillIndexSong(pathProject, nameProject, indicePL, arrayIndexSong)
                    MsgBoxPointer = "PList whithout songs" : MsgBoxLook = "Ok"
                    FormMsgMidi.ShowDialog()
                    Exit Sub
                End If
                Exit For

            End If
        Next

        ' If the sender's name matched no label in PanelPlist, this part still runs, using the
        ' indicePL and indicePLSong that were already set.
        LabelPlayList.Text = SearchPListName(pathProject, nameProject, indicePL)
        Fill_Song_Master()
        LabelSongName.Text = SongName
        fillIndexSong(pathProject, nameProject, indicePL, arrayIndexSong)
        initSongMidi(indicePL, indicePLSong)


    End Sub

    ''' <summary>
    ''' The hover colour is skipped on the selected (Lime) label, so hovering never hides the
    ''' selection.
    ''' </summary>
    Private Sub lblPlist_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intInd As Int16
        For intInd = 0 To Me.PanelPlist.Controls.Count - 1
            If sender.name = Me.PanelPlist.Controls.Item(intInd).Name Then
                If Me.PanelPlist.Controls.Item(intInd).ForeColor <> Color.Lime Then
                    Me.PanelPlist.Controls.Item(intInd).ForeColor = Color.FromArgb(0, 126, 255)
                End If
                Exit For

            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the hover colour. Unlike MouseEnter there is no Exit For, so the whole panel is
    ''' scanned, but only the label with the sender's name is changed.
    ''' </summary>
    Private Sub lblPlist_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intInd As Int16
        For intInd = 0 To Me.PanelPlist.Controls.Count - 1
            If sender.name = Me.PanelPlist.Controls.Item(intInd).Name Then
                If Me.PanelPlist.Controls.Item(intInd).ForeColor <> Color.Lime Then
                    Me.PanelPlist.Controls.Item(intInd).ForeColor = Color.White
                End If
            End If
        Next
    End Sub

#Region ">>> Menu Button Settings"

#Region " menu "

    ''' <summary>
    ''' Used to unlock the menu again when a recording is stopped. It must stay in step with
    ''' DisableButtonMenu so that the same nine buttons are affected.
    ''' </summary>
    Public Sub EnableButtonMenu()

        ButtonAddModule.Enabled = True
        ButtonRenModule.Enabled = True
        ButtonDelModule.Enabled = True
        ButtonPort.Enabled = True
        ButtonMode.Enabled = True
        ButtonListModule.Enabled = True
        ButtonAudio.Enabled = True
        ButtonPList.Enabled = True
        ButtonHELP.Enabled = True

    End Sub

    ''' <summary>
    ''' Called when recording starts, so that modules, ports, mode and playlists cannot change while
    ''' codes are being captured.
    ''' </summary>
    Public Sub DisableButtonMenu()

        ButtonAddModule.Enabled = False
        ButtonRenModule.Enabled = False
        ButtonDelModule.Enabled = False
        ButtonPort.Enabled = False
        ButtonMode.Enabled = False
        ButtonListModule.Enabled = False
        ButtonAudio.Enabled = False
        ButtonPList.Enabled = False
        ButtonHELP.Enabled = False

    End Sub

    ''' <summary>
    ''' Sets every menu button's text back to white and hides every menu panel, including
    ''' PanelPlist.
    ''' </summary>
    Public Sub ResetAllMenu()
        ButtonAddModule.ForeColor = Color.White
        ButtonRenModule.ForeColor = Color.White
        ButtonDelModule.ForeColor = Color.White
        ButtonPort.ForeColor = Color.White
        ButtonMode.ForeColor = Color.White
        ButtonListModule.ForeColor = Color.White
        ButtonAudio.ForeColor = Color.White
        ButtonPList.ForeColor = Color.White
        ButtonHELP.ForeColor = Color.White
        PanelPorts.Visible = False
        PanelMode.Visible = False
        PanelListModules.Visible = False
        PanelAudio.Visible = False
        PanelPlist.Visible = False


    End Sub

#End Region

#Region " MARKERS "

    ''' <summary>
    ''' Right click deletes the marker after a confirmation. Left click starts a drag: it stores
    ''' which control and which arrayMidiCode entry are being moved, then snaps the marker to its
    ''' recorded time. Markers cannot be changed while recording.
    ''' </summary>
    Private Sub Mark_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim intInd1 As Int16, intInd2 As Int16
        Dim nameControl As String

        If RecPressed Then Exit Sub
        nameControl = sender.name

        If e.Button = MouseButtons.Right Then
            'Delete Marker
            MsgBoxPMS("Are you sure you want to delete this marker?", "YesNo", Response)
            If Response = vbYes Then
                For intInd1 = 0 To Me.Controls.Count - 1
                    If Me.Controls.Item(intInd1).Name = nameControl Then
                        ' Only the first entry whose NameMark matches is deleted. The store and
                        ' arrayMidiCode are reloaded and the markers are rebuilt, and the method
                        ' returns at once because the control it was scanning has been replaced.
                        For intInd2 = 0 To UBound(arrayMidiCode)
                            If arrayMidiCode(intInd2).NameMark = nameControl Then
                                DeleteOneRecordSequence(pathProject, nameProject, arrayMidiCode(intInd2).idMidi)
                                fill_MidiCode(pathProject, nameProject)
                                markerCreate()
                                UpdateMDF()
                                Exit Sub
                            End If
                        Next
                        ' Reached only if a marker control exists but no arrayMidiCode entry has
                        ' its name.
                        MsgBoxPMS("Abnormal marker delete", "Ok", Response)
                    End If
                Next
            End If
        Else
            'Drag marker
            dragMarker = True
            ClickMarker = True
            For intInd1 = 0 To Me.Controls.Count - 1
                If Me.Controls.Item(intInd1).Name = sender.name Then
                    ' IndexDragMarker is a position in Me.Controls, not in arrayMidiCode. indexM,
                    ' set below, is the matching array index, and it keeps its old value if no
                    ' entry matches.
                    IndexDragMarker = intInd1
                    SenderN = sender.name
                    Exit For
                End If
            Next

            For intInd2 = 0 To UBound(arrayMidiCode)
                If arrayMidiCode(intInd2).NameMark = nameControl Then
                    indexM = intInd2
                    Exit For
                End If
            Next

            ' Offset between the screen cursor and the marker's Left. MouseMove gets the new Left
            ' as Cursor.Position.X - MouseX, so the point that was grabbed stays under the cursor.
            MouseX = Cursor.Position.X - Me.Controls.Item(IndexDragMarker).Left
            positionT = arrayMidiCode(indexM).TimeFromStart / 10 'Alignment marker to time
            SetLabetTime(positionT)
            'Update markers position
            Dim xWidth As Double = Me.Controls.Item(IndexDragMarker).Width / 2 - ProgressBarPL1.Left
            ' The song length comes from whichever player is selected, A1 or A2.
            Dim xTimeSong As Double = IIf(RadioButtonA1.Checked = True, TimeSong1, TimeSong2)
            arrayMidiCode(indexM).posFloat = -xWidth + positionT * ProgressBarPL1.Width / xTimeSong
        End If

    End Sub

    ''' <summary>
    ''' While a drag is active, moves the marker only if its Left stays between the bar's Left and 5
    ''' px before the bar's right end, and only if its new time stays strictly between the times of
    ''' its neighbouring markers.
    ''' </summary>
    Private Sub Mark_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragMarker Then
            Try
                If Cursor.Position.X - MouseX <= ProgressBarPL1.Left + ProgressBarPL1.Width - 5 And Cursor.Position.X - MouseX >= ProgressBarPL1.Left Then
                    Dim xPos As Integer = Cursor.Position.X - MouseX
                    Dim xWidth As Double = Me.Controls.Item(IndexDragMarker).Width / 2 - ProgressBarPL1.Left
                    Dim xTimeSong As Double = IIf(RadioButtonA1.Checked = True, TimeSong1, TimeSong2)
                    ' This inverts the posFloat formula. With Left 100, Width 400, marker width 10
                    ' and song length 200, xWidth is -95; for xPos 295, newT = 200*200/400 = 100,
                    ' and posFloat gives back 95+200 = 295.
                    Dim newT As Double = (xPos + xWidth) * xTimeSong / ProgressBarPL1.Width

                    Dim MarkerOk As Boolean = False
                    ' indexM 0 never sets MarkerOk, so the first marker is never moved. The last
                    ' marker is bounded only by the marker before it.
                    If indexM > 0 Then
                        If indexM < UBound(arrayMidiCode) Then
                            If newT * 10 > arrayMidiCode(indexM - 1).TimeFromStart And _
                               newT * 10 < arrayMidiCode(indexM + 1).TimeFromStart Then
                                MarkerOk = True
                            End If
                        Else
                            If newT * 10 > arrayMidiCode(indexM - 1).TimeFromStart Then
                                MarkerOk = True
                            End If
                        End If
                    End If

                    If MarkerOk Then
                        positionT = newT
                        Me.Controls.Item(IndexDragMarker).Left = xPos
                        SetLabetTime(positionT)
                        arrayMidiCode(indexM).posFloat = -xWidth + positionT * ProgressBarPL1.Width / xTimeSong
                    End If
                End If
            Catch ex As Exception
                ' Any error during the move is shown for 2000 ms on LabelWarning, and the drag
                ' stays active.
                outLabelWarning(LabelWarning, True, ex.Message, True, 2000, False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Ends a drag by saving the marker's final Left and time to the array entry and to the device
    ''' sequence store. TimeFromStart is rounded to a whole number, while the store gets positionT *
    ''' 10 as a Double.
    ''' </summary>
    Private Sub Mark_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If dragMarker Then
            With arrayMidiCode(indexM)
                .X_marker = Me.Controls.Item(IndexDragMarker).Left
                .TimeFromStart = Math.Round(positionT * 10, 0)
                UpdateRecordDeviceSequence(pathProject, nameProject, .idMidi, positionT * 10, CInt(.X_marker))
            End With
            WriteMDF_OK = True
            dragMarker = False
            ' The drag flag is cleared before markerErrorCreate, so later mouse moves do nothing
            ' until the next click.
            markerErrorCreate()
        End If

    End Sub

    Private Sub Mark_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Mark_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

#End Region

#Region " Bottoni in Alto DX : Minimize, Send e HOME "

    Private Sub btnHome_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHome.MouseClick
        ' The window position is saved to Init.txt before exiting. End terminates the process
        ' without running form closing events, so this write and the timer stop must come first.
        arrayINI(LEFT_MAIN) = Me.Left : arrayINI(TOP_MAIN) = Me.Top
        System.IO.File.WriteAllLines(dirEseguibileData & "\Init.txt", arrayINI)
        TimerWriteMDF.Stop()
        End
    End Sub

    Private Sub btnHome_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.MouseEnter
        ' The hover images come from the "ALL" resource group and are swapped back on MouseLeave.
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME_ON", "ALL")
    End Sub

    Private Sub btnHome_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.MouseLeave
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
    End Sub

    Private Sub ButtonMinimize_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMinimize.MouseClick
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ButtonMinimize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMinimize.MouseEnter
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE_ON", "ALL")
    End Sub

    Private Sub ButtonMinimize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMinimize.MouseLeave
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
    End Sub

#End Region

#Region " Bottoni REC/Flash ed associate funzioni "

    ''' <summary>
    ''' Toggles recording. Nothing happens without a loaded module or with a song length of 10 or
    ''' less. Starting offers to wipe any existing recording. Stopping is refused while playback
    ''' runs, and then recording carries on.
    ''' </summary>
    Private Sub ButtonRecFlash_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonRecFlash.MouseClick
        Dim TimeSong As Double
        If IsNothing(arrayINI_MIDI) Then
            outLabelWarning(LabelWarning, True, MODULE_NOT_LOADED, True, 2000, False)
            Exit Sub
        End If
        TimeSong = IIf(RadioButtonA1.Checked = True, TimeSong1, TimeSong2)
        If TimeSong <= 10 Then
            outLabelWarning(LabelWarning, True, TIME_SONG_IS_NULL, True, 2000, False)
            Exit Sub
        End If

        If Not RecPressed Then
            If Not IsNothing(arrayMidiCode) Then
                ' Asks only when at least one code is recorded. If the user answers No, recording
                ' does not start.
                If UBound(arrayMidiCode) >= 0 Then
                    MsgBoxPointer = "The previous Midi-recording will be deleted, continue?"
                    MsgBoxLook = "NoYes"
                    Dim Response As String = FormMsgMidi.ShowDialog()
                    If Response = vbYes Then
                        clearControlsLbl("MarkPicture")
                        clearControlsLbl("MarkErrorPicture")
                        DeleteAllRecordsSequence(pathProject, nameProject)
                        ' After the sequence records are deleted, the song keeps an MDF file only
                        ' if records remain for idSongPublic; otherwise the file is removed and
                        ' the song is stored with "--" as its MIDI name.
                        If ContaNumRecordsInMulti_midi(pathProject, nameProject, idSongPublic) = 0 Then
                            DeleteFileMidi(pathProject, nameProject)
                            UpdateMidi(pathProject, nameProject, idSongPublic, False, "--")
                        Else
                            If midi_constructor(pathProject, nameProject, idSongPublic, arrayMidiConstructor) Then
                                ' Format with "000000#" pads the id to at least seven digits; for
                                ' example, id 42 gives M0000042.MDF.
                                MidiFile = "M" + Format(idSongPublic, "000000#") + ".MDF"
                                System.IO.File.WriteAllLines(pathProject & "\Midi\" & MidiFile, arrayMidiConstructor)
                                UpdateMidi(pathProject, nameProject, idSongPublic, True, MidiFile)
                            Else
                                ' Stop breaks into the debugger when midi_constructor fails on
                                ' this path.
                                Stop
                            End If
                        End If
                        txtCodeMidi.Text = ""
                        arrayMidiCode = Nothing
                    Else
                        Exit Sub
                    End If
                End If
            End If
            RecPressed = True
            TimerRecFlash.Start()
            btnPlayPause.Enabled = False : ButtonBack.Enabled = False : btnNextSong.Enabled = False
            DisableButtonMenu()
            If LabelMode.Text.ToUpper = "LIVE" Then
                ' In LIVE mode the Store button appears only when ModuleSequence is true. In other
                ' modes it is always shown, and codes are confirmed with it.
                ButtonStore.Visible = ModuleSequence
                outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE, False, 2000, False)
            Else
                ButtonStore.Visible = True
                outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_CONFIRM, False, 2000, False)
            End If
            ' Recording always starts from position zero, with the image and MIDI indexes reset,
            ' so the timestamps captured later count from the start of the song.
            ProgressBarPL1.Value = 0 : CurrentPositionPlayerSet = 0 : indexImgSave = 0 : indexMIDI = 0
            LabelTime.Text = "00:00:0" : sec_100 = 0

        Else
            ' Stopping is allowed only while paused or stopped. During playback the else branch
            ' just repeats the instructions for the current mode.
            If Not PlayPressed Then
                RecPressed = False
                If Not IsNothing(arrayMidiCode) Then
                    ' The new sequence is written before the markers are reloaded, so markerCreate
                    ' draws the codes that were just recorded.
                    WriteMidiSequence(pathProject, nameProject)
                    MidiFile = "M" + Format(idSongPublic, "000000#") + ".MDF"
                    UpdateMidi(pathProject, nameProject, idSongPublic, True, MidiFile)
                    fill_MidiCode(pathProject, nameProject)
                    markerCreate()
                    MidiFile = "M" + Format(idSongPublic, "000000#") + ".MDF"
                    ' The Midi folder is created if it is missing before the MDF is written. If
                    ' the constructor fails, any old file is deleted and the song is marked as
                    ' having no MIDI.
                    If midi_constructor(pathProject, nameProject, idSongPublic, arrayMidiConstructor) Then
                        If Not My.Computer.FileSystem.DirectoryExists(pathProject & "\Midi\") Then
                            My.Computer.FileSystem.CreateDirectory(pathProject & "\Midi\")
                        End If
                        System.IO.File.WriteAllLines(pathProject & "\Midi\" & MidiFile, arrayMidiConstructor)
                        UpdateMidi(pathProject, nameProject, idSongPublic, True, MidiFile)
                    Else
                        If My.Computer.FileSystem.FileExists(pathProject & "\Midi\" & MidiFile) Then
                            My.Computer.FileSystem.DeleteFile(pathProject & "\Midi\" & MidiFile)
                        End If
                        UpdateMidi(pathProject, nameProject, idSongPublic, False, "--")
                    End If
                End If

                StopFlash() : CurrentPositionPlayerSet = 0 : ProgressBarPL1.Value = 0
                LabelTime.Text = "00:00:0"

                If Not IsNothing(arrayMidiCode) Then
                    ' Shows the first recorded code, the one sent when playback starts from zero.
                    txtCodeMidi.Text = arrayMidiCode(0).MidiCode
                Else
                    txtCodeMidi.Text = ""
                End If

                outLabelWarning(LabelWarning, True, REC_END, True, 1500, False)
                btnPlayPause.Enabled = True : ButtonBack.Enabled = True : btnNextSong.Enabled = True
                EnableButtonMenu()
            Else
                outLabelWarning(LabelWarning, True, REC_NO_END, True, 2000, True)

                If LabelMode.Text.ToUpper = "LIVE" Then
                    outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_LIVE, False, 2000, False)
                Else
                    ButtonStore.Visible = True
                    outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_STORE, False, 2000, False)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' The hover size grows from 20 to 26 px while Left and Top move back by 3, so the centre stays
    ''' at 136 on both axes (126+10 = 123+13).
    ''' </summary>
    Private Sub ButtonRecFlash_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRecFlash.MouseEnter
        With ButtonRecFlash
            .Left = 123 : .Top = 432
            .Width = 26 : .Height = 26
            .BackgroundImage = ClassPMS.ImgByResources("REC_ON", "ALL")
        End With
    End Sub

    Private Sub ButtonRecFlash_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRecFlash.MouseLeave
        With ButtonRecFlash
            .Left = 126 : .Top = 435
            .Width = 20 : .Height = 20
            .BackgroundImage = ClassPMS.ImgByResources("REC", "ALL")
        End With
    End Sub

#End Region

#Region " Bottone Play & Pause MIDI "

    ''' <summary>
    ''' Starts or pauses playback of the selected player, A1 or A2, which must have a song that is
    ''' not "--". Outside recording, indexMIDI is set to the marker for the current position, so
    ''' playback goes on from there. While recording, it only sets up the prompts for entering
    ''' codes.
    ''' </summary>
    Private Sub btnPlayPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayPause.Click
        Dim MidiCode As String, intInd As Int16, trovato As Boolean
        If Not PlayPressed Then
            If (RadioButtonA1.Checked = True And Song1ToPlay = "--") Or (RadioButtonA2.Checked = True And Song2ToPlay = "--") Then
                outLabelWarning(LabelWarning, True, "SONG1 or SONG2 empty", True, 2000, False)
                Exit Sub
            End If
            PlayPressed = True
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PAUSE", "ALL")
            If Not RecPressed Then
                indexMIDI = 0
                If Not IsNothing(arrayMidiCode) Then
                    ' indexMIDI becomes the entry just before the first one whose TimeFromStart is
                    ' greater than position*10, or the last entry if none is greater. With times
                    ' 0, 50 and 150 and position 12, 120 < 150 at index 2, so indexMIDI is 1.
                    If CurrentPositionPlayerSet > 1 Then
                        trovato = False
                        For intInd = 0 To UBound(arrayMidiCode)
                            If CurrentPositionPlayerSet * 10 < arrayMidiCode(intInd).TimeFromStart Then
                                indexMIDI = intInd - 1 : trovato = True : Exit For
                            End If
                        Next
                        If Not trovato Then indexMIDI = UBound(arrayMidiCode)
                    ElseIf CurrentPositionPlayerSet = 0 Then
                        MidiCode = arrayMidiCode(0).MidiCode
                        FrameTrasmit(MidiCode, err)
                        txtCodeMidi.Text = MidiCode
                    End If
                End If

            Else
                ' When the bar is at zero while recording, indexMIDI moves one step ahead before
                ' recording resumes.
                If ProgressBarPL1.Value = 0 Then
                    indexMIDI = indexMIDI + 1
                    If LabelMode.Text.ToUpper = "LIVE" Then
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE, False, 2000, False)
                        ButtonStore.Visible = ModuleSequence
                    Else
                        ButtonStore.Visible = True
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_STORE, False, 2000, False)
                    End If
                Else
                    If LabelMode.Text.ToUpper = "LIVE" Then
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_LIVE, False, 2000, False)
                    Else
                        ButtonStore.Visible = True
                        outLabelWarning(LabelWarning, True, MODULE_INSERT_CODE_STORE, False, 2000, False)
                    End If
                End If
            End If
            ' The timer starts before start_play. When pausing, only players that have a song are
            ' paused.
            Position_no_zero = False
            TimerPlaySong.Start()
            start_play()
        Else
            PlayPressed = False
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
            If RecPressed Then outLabelWarning(LabelWarning, True, REC_PAUSE, False, 2000, False)
            TimerPlaySong.Stop()
            If Not Song1ToPlay = "--" Then AxWindowsMediaPlayer1.Ctlcontrols.pause()
            If Not Song2ToPlay = "--" Then AxWindowsMediaPlayer2.Ctlcontrols.pause()
        End If

    End Sub

    Private Sub ButtonPlay_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayPause.MouseEnter
        ' IIf evaluates both of its arguments, so both hover images are loaded on every call, even
        ' though only one is used.
        btnPlayPause.BackgroundImage = IIf(PlayPressed, ClassPMS.ImgByResources("PAUSE_ON", "ALL"), ClassPMS.ImgByResources("PLAY_ON", "ALL"))
    End Sub

#End Region

End Class
