' Loads a module list and per-song MIDI cue codes, draws a yellow marker above the progress bar
' for each cue, checks code format, and moves playback between songs while sending the matching
' code through RS232_driver. arrayINI_MIDI, arrayMidiCode, ChannelNumber, indexMIDI and
' CurrentPositionPlayerSet are shared by every routine here. init_MIDI must set ChannelNumber
' before any code check, because the checks compare against ChannelNumber - 1. initSongMidi fills
' arrayMidiCode and rebuilds the markers. SetAllPosition, backPosition, Prev_song and Next_song
' then use that array to choose which code to send and to reset the position and time display.
Imports System.IO
Imports System.Security
Imports System.Media
Imports Microsoft.VisualBasic
Imports System

Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every line of the ListModules file into arrayINI_MIDI, but sets the name, type and
    ''' channel from the first line only. That line is read as channel-name-type, so "3-Drums-S"
    ''' gives ModuleName "Drums", ModuleSequence True and ChannelNumber 3. Returns the line count,
    ''' which is 0 when the file is missing or empty.
    ''' </summary>
    Public Function init_MIDI() As Int16
        Dim DimStrings As Int16 = 0
        indexModule = 0
        If My.Computer.FileSystem.FileExists(ListModules) = True Then

            arrayINI_MIDI = File.ReadAllLines(ListModules)
            DimStrings = arrayINI_MIDI.Length

            ' An empty file leaves the labels, channel and image as they were, while the array is
            ' still set to an empty list.
            If DimStrings > 0 Then
                ' The name is the text between the first and the last dash, so the line needs at
                ' least two dashes.
                LabelModuleName.Text = arrayINI_MIDI(0).Substring(arrayINI_MIDI(0).IndexOfAny("-") + 1, arrayINI_MIDI(0).LastIndexOf("-") - arrayINI_MIDI(0).IndexOfAny("-") - 1)
                ModuleSequence = IIf(arrayINI_MIDI(0).Substring(arrayINI_MIDI(0).LastIndexOf("-") + 1) = "S", True, False)
                If ModuleSequence = True Then
                    PictureBoxModuleType.BackgroundImage = ClassPMS.ImgByResources("SEQUENCE", "midi_handler")
                Else
                    PictureBoxModuleType.BackgroundImage = ClassPMS.ImgByResources("RANDOM", "midi_handler")
                End If
                ChannelNumber = arrayINI_MIDI(indexModule).Substring(0, arrayINI_MIDI(indexModule).IndexOfAny("-"))
                LabelN_channel.Text = ChannelNumber.ToString
                ModuleName = LabelModuleName.Text
            End If
        Else
            arrayINI_MIDI = Nothing
            LabelModuleName.Text = ""
            ' With channel 999, check_code_only_one compares the code's single hex channel digit
            ' (0 to 15) against 998, so every code fails the check.
            ChannelNumber = 999
            ModuleName = ""
            PictureBoxModuleType.BackgroundImage = ClassPMS.ImgByResources("NO_MODULE", "midi_handler")
        End If
        Return DimStrings
    End Function

    ''' <summary>
    ''' Loads the cue array only when MidiFlag is set. When it loads, it rebuilds the markers and
    ''' sends and shows the first code at once. In every case it then puts the playback position,
    ''' bar, time label and tenth counter back at zero.
    ''' </summary>
    Public Sub initSongMidi(indicePL As String, IndicePLSong As String)

        If MidiFlag Then
            fill_MidiCode(pathProject, nameProject)
            ' fill_MidiCode can leave arrayMidiCode as Nothing. The markers are then removed so
            ' none from the previous song remain on the form.
            If Not IsNothing(arrayMidiCode) Then
                markerCreate()
                markerErrorCreate()
                Dim midiFirst As String = arrayMidiCode(0).MidiCode
                RS232_driver.FrameTrasmit(midiFirst, err)
                txtCodeMidi.Text = midiFirst
            Else
                txtCodeMidi.Text = ""
                clearControlsLbl("MarkPicture")
                clearControlsLbl("MarkErrorPicture")
            End If
        Else
            arrayMidiCode = Nothing
            txtCodeMidi.Text = ""
            clearControlsLbl("MarkPicture")
            clearControlsLbl("MarkErrorPicture")
        End If
        indexMIDI = 0
        CurrentPositionPlayerSet = 0
        ProgressBarPL1.Value = 0
        LabelTime.Text = "00:00:0"
        sec_100 = 0.0

    End Sub

    ''' <summary>
    ''' Returns True when arrayMidiCode is Nothing or when every code passes check_code_only_one. It
    ''' stops at the first code that fails.
    ''' </summary>
    Public Function check_code_array() As Boolean
        Dim check_flag As Boolean = True
        If Not IsNothing(arrayMidiCode) Then
            For index As Int16 = 0 To UBound(arrayMidiCode)
                If check_code_only_one(arrayMidiCode(index).MidiCode) = False Then
                    check_flag = False
                    Exit For
                End If
            Next
        End If
        Return check_flag
    End Function

    ''' <summary>
    ''' Checks the code at one array index. The text must be longer than three characters, start
    ''' with C, have a second character equal to ChannelNumber - 1, and have characters 2 and 3 read
    ''' as hex no higher than 128.
    ''' </summary>
    Public Function check_code_only_one_old(indexArray As Int32) As Boolean
        Dim check_flag As Boolean = True

        Dim midi_code As String = arrayMidiCode(indexArray).MidiCode
        Dim b_channel As Int16

        If midi_code.Length > 3 Then
            Dim c_channel As String = midi_code.Substring(0, 1).ToUpper
            b_channel = midi_code.Substring(1, 1)

            If (c_channel <> "C") Or (b_channel <> ChannelNumber - 1) Then check_flag = False
            If Convert.ToInt32(midi_code.Substring(2, 2), 16) > 128 Then check_flag = False
        Else
            check_flag = False
        End If
        Return check_flag
    End Function

    ''' <summary>
    ''' Accepts only exactly four characters, case-insensitive: C, a hex channel digit equal to
    ''' ChannelNumber - 1, a digit 0 to 7, then a hex digit, so the last two characters run from 00
    ''' to 7F. With ChannelNumber 3, "c24f" passes, while "C28F" fails on the 8 and "C14F" fails on
    ''' the channel.
    ''' </summary>
    Public Function check_code_only_one(CodeAnalyze As String) As Boolean
        Dim v_esa_code As Int16
        Dim n_channel As Int16
        Dim check_flag As Boolean = True

        v_esa_code = 0
        n_channel = 0

        If CodeAnalyze.Length = 4 Then
            If CodeAnalyze.Substring(0, 1).ToUpper = "C" Then

                ' Asc gives the character code, so the ranges below are the codes of 0 to 9 and A
                ' to F, and no conversion is tried on a non-hex character.
                v_esa_code = Asc(CodeAnalyze.Substring(1, 1).ToUpper)

                '0-9 48-57 ; A-F 65-70
                If ((v_esa_code >= 48) And (v_esa_code <= 57)) Or ((v_esa_code >= 65) And (v_esa_code <= 70)) Then
                    n_channel = Convert.ToInt32(CodeAnalyze.Substring(1, 1).ToUpper, 16)
                    ' Channels are counted from 1 in the module file but from 0 in the code, so
                    ' channel 3 must appear as digit 2.
                    If n_channel = ChannelNumber - 1 Then
                        v_esa_code = Asc(CodeAnalyze.Substring(2, 1).ToUpper)
                        '0-7 48-55
                        If ((v_esa_code >= 48) And (v_esa_code <= 55)) Then
                            v_esa_code = Asc(CodeAnalyze.Substring(3, 1).ToUpper)
                            '0-9 48-57 ; A-F 65-70
                            If ((v_esa_code >= 48) And (v_esa_code <= 57)) Or ((v_esa_code >= 65) And (v_esa_code <= 70)) Then
                            Else
                                check_flag = False
                            End If
                        Else
                            check_flag = False
                        End If
                    Else
                        check_flag = False
                    End If
                Else
                    check_flag = False
                End If
            Else
                check_flag = False
            End If
        Else
            check_flag = False
        End If

        Return check_flag
    End Function

    Protected Sub AddLineRS232(tim As Double, msg As String)

    End Sub

    ''' <summary>
    ''' Builds the current clock time as HH:mm:ss.fff with zero padding at each step. For 9:05:03
    ''' and 7 ms the result is "09:05:03.007".
    ''' </summary>
    Protected Function TimeStr() As String
        Dim mom As DateTime = Now
        Return IIf(mom.Hour = 0, "00", IIf(mom.Hour < 10, "0" & mom.Hour, mom.Hour)) & ":" & IIf(mom.Minute = 0, "00", IIf(mom.Minute < 10, "0" & mom.Minute, mom.Minute)) & ":" & IIf(mom.Second = 0, "00", IIf(mom.Second < 10, "0" & mom.Second, mom.Second)) & "." & IIf(mom.Millisecond = 0, "000", IIf(mom.Millisecond < 10, "00" & mom.Millisecond, IIf(mom.Millisecond < 100, "0" & mom.Millisecond, mom.Millisecond)))
    End Function

    ''' <summary>
    ''' Creates one marker for the cue at indexProgress and stores its name in that entry's
    ''' NameMark. The name and the computed Left are returned through the ByRef parameters. Unlike
    ''' markerCreate, the name uses indexProgress itself, not index - 1.
    ''' </summary>
    Private Sub markerCreateOne(indexProgress As Int16, TimeFromStart As Double, ByRef MarkerName As String, ByRef x_marker As Double)
        'Inizializzazione proprietà marker
        Dim MarkWidth As Int16 = 6
        Dim MarkHeight As Int16 = 47
        Dim X_ini As Int16 = ProgressBarPL1.Left
        ' Markers are 47 px high and sit directly above the bar, with their bottom edge on the
        ' bar's top.
        Dim Y_ini As Int16 = (ProgressBarPL1.Top - MarkHeight)
        Dim Y_end As Int16 = 0
        Dim X_end As Int16 = (ProgressBarPL1.Left + ProgressBarXsize)

        Dim MarkCreate As New PictureBox
        Dim TotSeconds As Double

        With MarkCreate
            .Name = "MarkPicture" + indexProgress.ToString
            arrayMidiCode(indexProgress).NameMark = .Name
            MarkerName = .Name
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("MARKER_YELLOW", "ALL")
            .BackgroundImageLayout = ImageLayout.Stretch
            .Visible = True
            ' The song length comes from whichever player's radio button is checked, so the marker
            ' scale follows the active song.
            TotSeconds = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
            ' TimeFromStart is in tenths of a second and TotSeconds in seconds. For a 400 px bar,
            ' a 200 s song and a cue at 500 (50 s), the offset is 100 px. Half the marker width is
            ' subtracted so the marker is centred on that point.
            .Left = X_ini - MarkWidth / 2 + (X_end - X_ini) * TimeFromStart / (TotSeconds * 10)
            x_marker = .Left
            .Top = Y_ini
            .Width = MarkWidth
            .Height = MarkHeight
            ' The marker is added to the form's own Controls, which is where
            ' clearControlsLbl("MarkPicture") looks for it.
            Controls.Add(MarkCreate)
            'Gestione evento click sui marker
            AddHandler .MouseDown, AddressOf Mark_MouseClick
            AddHandler .MouseMove, AddressOf Mark_MouseMove
            AddHandler .MouseUp, AddressOf Mark_MouseUp
            AddHandler .MouseEnter, AddressOf Mark_MouseEnter
            AddHandler .MouseLeave, AddressOf Mark_MouseLeave
        End With

    End Sub

    ''' <summary>
    ''' Removes all existing markers, then adds one per cue from index 1, placed at the X_marker
    ''' already stored in each entry. Entry 0 gets no marker, and the names are shifted down by one,
    ''' so entry 1 becomes MarkPicture0.
    ''' </summary>
    Private Sub markerCreate()
        'Inizializzazione proprietà marker
        Dim MarkWidth As Int16 = 6
        Dim MarkHeight As Int16 = 47
        Dim X_ini As Int16 = ProgressBarPL1.Left
        Dim Y_ini As Int16 = (ProgressBarPL1.Top - MarkHeight)
        Dim Y_end As Int16 = 0
        Dim X_end As Int16 = (ProgressBarPL1.Left + ProgressBarXsize)

        ' Marker names repeat for every song, so the old ones must go first or duplicates would
        ' pile up on the form.
        clearControlsLbl("MarkPicture")

        If Not IsNothing(arrayMidiCode) Then
            Dim MarkCreate As PictureBox

            For index As Int16 = 1 To UBound(arrayMidiCode)
                MarkCreate = New PictureBox

                With MarkCreate
                    .Name = "MarkPicture" + (index - 1).ToString
                    arrayMidiCode(index).NameMark = .Name
                    .BackColor = Color.Transparent
                    .BackgroundImage = ClassPMS.ImgByResources("MARKER_YELLOW", "ALL")
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Visible = True
                    .Left = arrayMidiCode(index).X_marker
                    .Top = Y_ini
                    .Width = MarkWidth
                    .Height = MarkHeight
                    Controls.Add(MarkCreate)
                    'Gestione evento click sui marker
                    AddHandler .MouseDown, AddressOf Mark_MouseClick
                    AddHandler .MouseMove, AddressOf Mark_MouseMove
                    AddHandler .MouseUp, AddressOf Mark_MouseUp
                    AddHandler .MouseEnter, AddressOf Mark_MouseEnter
                    AddHandler .MouseLeave, AddressOf Mark_MouseLeave
                End With
            Next

        End If
    End Sub

    Private Sub markerErrorCreate()

    End Sub

    ''' <summary>
    ''' Disposes every form control whose name contains the given text. The match is on a substring,
    ''' so "MarkPicture" catches MarkPicture0 and MarkPicture12 but not MarkErrorPicture3. The
    ''' matches are counted first, then that many removal passes are made.
    ''' </summary>
    Public Sub clearControlsLbl(control As String)
        Dim indexControl As Int16 = 0
        Dim loopControl As Int16 = 0
        Dim contCancel As Int16 = 0
        For indexControl = 0 To Controls.Count - 1
            If (Me.Controls.Item(indexControl).Name.Contains(control)) Then
                contCancel = contCancel + 1
            End If
        Next
        loopControl = contCancel
        Do While loopControl > 0
            ' Dispose removes the control from Controls and shifts every later index. The scan
            ' therefore restarts from the start after each single removal, and the number of
            ' passes is the count taken above.
            For indexControl = 0 To Controls.Count - 1
                If (Me.Controls.Item(indexControl).Name.Contains(control)) Then
                    Try
                        Controls.Item(indexControl).Dispose()
                    Catch ex As Exception
                        Dim nm = Me.Controls.Item(indexControl).Name
                        Stop
                    End Try
                    loopControl = loopControl - 1
                    Exit For
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    ''' X_PosBar is a pixel offset from the bar's left edge. It moves the bar, the player start
    ''' position and the time label to that point, then sends the last cue at or before it. For a
    ''' 400 px bar, Maximum 1000 and a 200 s song, X_PosBar 100 gives Value 250, 50 s and "00:50:0".
    ''' </summary>
    Public Sub SetAllPosition(X_PosBar As Double)
        Dim TimeRealSeconds As Double
        Dim TimeSeconds As Double
        Dim TimeSecondsStr As String = ""
        outLabelWarning(LabelWarning, False, "-", False, 2000, False)
        ProgressBarPL1.Value = X_PosBar * ProgressBarPL1.Maximum / ProgressBarXsize
        ' Lets the bar repaint before the code lookup and serial send that follow.
        My.Application.DoEvents()
        Dim TotSeconds As Double
        TotSeconds = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        CurrentPositionPlayerSet = X_PosBar * TotSeconds / ProgressBarXsize
        TimeRealSeconds = X_PosBar * TotSeconds / ProgressBarXsize
        Dim minuti As String
        Dim secondi As String
        ' The time is split into whole minutes and seconds, then the tenths digit. For 83.47 s
        ' this gives "01", "23" and Int(4.7) = 4.
        minuti = Format((Int(TimeRealSeconds) \ 60), "0#")
        secondi = Format((Int(TimeRealSeconds) Mod 60), "0#")
        TimeSeconds = (TimeRealSeconds - Int(TimeRealSeconds)) * 10
        LabelTime.Text = minuti & ":" & secondi & ":" & Int(TimeSeconds)

        If Not IsNothing(arrayMidiCode) Then

            ' The Store button is shown here only while the manual mode button is drawn in lime.
            If ButtonModeManual.ForeColor = Color.Lime Then
                ButtonStore.Visible = True
            End If

            Dim index_code As Int16 = 0
            Dim time_now As Double

            ' The time is taken again from the bar's whole-number Value, so it can differ by
            ' rounding from TimeRealSeconds.
            time_now = TotSeconds / ProgressBarPL1.Maximum * ProgressBarPL1.Value

            ' Stops at the first cue later than the bar time, so index_code - 1 is the last cue at
            ' or before it. If every cue is earlier, the loop ends at UBound + 1 and the last cue
            ' is chosen.
            For index_code = 0 To UBound(arrayMidiCode)
                If (arrayMidiCode(index_code).TimeFromStart / 10) > time_now Then
                    Exit For
                End If
            Next
            ' Index 0 means even the first cue is later than the bar time, so nothing is sent and
            ' the INDEX_NO_ZERO warning is shown.
            If index_code > 0 Then

                If Not IsNothing(arrayMidiCode) Then
                    Dim midiFirst As String = arrayMidiCode(index_code - 1).MidiCode
                    RS232_driver.FrameTrasmit(midiFirst, err)
                    txtCodeMidi.Text = midiFirst
                    indexImgSave = index_code - 1
                End If

            Else
                outLabelWarning(LabelWarning, True, INDEX_NO_ZERO, True, 2000, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the REC button back to its fixed 20 px square at 126,435 with the REC image, and stops
    ''' the timer that makes it flash.
    ''' </summary>
    Public Sub StopFlash()
        With ButtonRecFlash
            .Left = 126
            .Top = 435
            .Width = 20
            .Height = 20
            .BackgroundImage = ClassPMS.ImgByResources("REC", "ALL")
            My.Application.DoEvents()
        End With
        TimerRecFlash.Stop()
    End Sub
    ''' <summary>
    ''' "--" marks a player with no song. When both players have songs, the checked radio button
    ''' picks the player. When only one does, that player starts whatever the radio says. Each
    ''' player seeks to CurrentPositionPlayerSet before play.
    ''' </summary>
    Public Sub start_play()
        If Song1ToPlay <> "--" And Song2ToPlay <> "--" Then
            If RadioButtonA1.Checked = True Then
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            Else
                AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer2.Ctlcontrols.play()
            End If

        Else
            If Song1ToPlay <> "--" And Song2ToPlay = "--" Then
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            End If
            If Song1ToPlay = "--" And Song2ToPlay <> "--" Then
                AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer2.Ctlcontrols.play()
            End If
        End If
    End Sub

    Public Sub OutFrame(frameValue As String)
        'aggiunge il frame alla lista
        ListBoxTrace.Items.Add(frameValue)
        ListBoxTrace.SelectedIndex = ListBoxTrace.Items.Count - 1
        ListBoxTrace.SelectedIndex = -1
    End Sub

    'esamina la stringa frameInput
    'se il frame della stringa è pronto, out_enable=true e next_frame=true
    'se il frame è da leggere ancora (la stringa non è abbastanza lunga), out_enable=false e next frame=true
    ' se next_frame=false, la lunghezza della stringa è >= lenght_code, c'è altro codice da interpretare
    Public Sub FrameParseBytes(ByRef frameInput As String, ByRef frameOutput As String, ByRef out_enable As Boolean, ByRef next_frame As Boolean, ByRef lenght_code As Int16)
        Dim str_len As Int16
        str_len = frameInput.Length
        ' With lenght_code 4, "C24FC3" outputs "C24F" and keeps "C3" with next_frame True.
        ' "C24FC310" keeps "C310", which is still four long, so next_frame is False and the caller
        ' should parse again.
        Select Case str_len
            Case 0
                frameInput = "" 'mandatorio
                out_enable = False
                next_frame = True
            Case Is = lenght_code
                frameOutput = frameInput
                frameInput = "" 'ok, default
                out_enable = True
                next_frame = True
            ' A partial frame is kept whole, and frameOutput keeps whatever value it already had.
            Case Is < lenght_code
                out_enable = False
                next_frame = True
            Case Is > lenght_code
                frameOutput = frameInput.Substring(0, lenght_code)
                frameInput = frameInput.Substring(lenght_code)
                If frameInput.Length >= lenght_code Then
                    next_frame = False
                Else
                    next_frame = True
                End If
                out_enable = True
        End Select
    End Sub

    ''' <summary>
    ''' Returns to the start of the song and sends the first cue code. It stops the players when
    ''' play is not pressed and restarts them from 0 when it is. It ends by resetting the
    ''' zero-position flag and the menu.
    ''' </summary>
    Public Sub backPosition()
        indexMIDI = 0
        ' A bar already at 0 means the song is at its start, so this press steps back to the
        ' previous song first.
        If ProgressBarPL1.Value = 0 Then
            Prev_song()
        End If
        EnableButtonMenu()
        ProgressBarPL1.Value = 0
        LabelTime.Text = "00:00:0"
        sec_100 = 0.0
        CurrentPositionPlayerSet = 0
        indexImgSave = 0
        ButtonBack.BackgroundImage = ClassPMS.ImgByResources("PREV_SONG", "ALL")
        If PlayPressed = False Then
            If Song1ToPlay <> "--" Then
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
            End If
            If Song2ToPlay <> "--" Then
                AxWindowsMediaPlayer2.Ctlcontrols.stop()
            End If
            TimerPlaySong.Stop()
        End If
        If Not IsNothing(arrayMidiCode) Then
            ' indexMIDI was set to 0 above, so this sends the song's first code.
            Dim midiFirst As String = arrayMidiCode(indexMIDI).MidiCode
            RS232_driver.FrameTrasmit(midiFirst, err)
            txtCodeMidi.Text = midiFirst
        End If

        If PlayPressed = True Then
            start_play()
        End If

        ' The Store button is hidden only when the mode label reads LIVE.
        ButtonStore.Visible = IIf(LabelMode.Text.ToUpper = "LIVE", False, True)
        Position_no_zero = False
        init_menu()
    End Sub

    ''' <summary>
    ''' Finds the current song in arrayIndexSong, then steps backward, wrapping from the first to
    ''' the last. At each step it loads the song, until one has an audio file that exists or
    ''' MAX_N_SONG_NOTEXISTING tries are used. If the current song is not found, the search ends at
    ''' UBound + 1, so the first step lands on the last song.
    ''' </summary>
    Public Sub Prev_song()
        Dim indice As Int16 = 0
        For indice = 0 To UBound(arrayIndexSong)
            If arrayIndexSong(indice) = indicePLSong Then Exit For
        Next

        Dim SongToPlayOk As Boolean = False
        Dim cont_check As Int32 = 0
        Do
            If indice = 0 Then
                indice = UBound(arrayIndexSong)
            Else
                indice = indice - 1
            End If
            indicePLSong = arrayIndexSong(indice)
            ' The cues are loaded before Fill_Song_Master. They are loaded again after init_menu
            ' when the module file exists, so the last load follows the menu reset.
            initSongMidi(indicePL, indicePLSong)
            Fill_Song_Master()
            If (Song1ToPlay <> "--" And My.Computer.FileSystem.FileExists(Song1ToPlay)) Or (Song2ToPlay <> "--" And My.Computer.FileSystem.FileExists(Song2ToPlay)) Then
                SongToPlayOk = True
                init_menu()
                If My.Computer.FileSystem.FileExists(ListModules) Then
                    initSongMidi(indicePL, indicePLSong)
                End If
            End If
            cont_check = cont_check + 1
        Loop Until (SongToPlayOk = True) Or (cont_check >= MAX_N_SONG_NOTEXISTING)
        If SongToPlayOk Then
            Position_no_zero = False
            PlayPressed = False
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
        Else
            MsgBoxPMS("Song without mp3 associated", "Ok", Response)
        End If
    End Sub

    ''' <summary>
    ''' Works like Prev_song but steps forward, wrapping from the last song to index 0. It leaves
    ''' the new song paused with the Play image shown.
    ''' </summary>
    Public Sub Next_song()
        Dim indice As Int16 = 0
        For indice = 0 To UBound(arrayIndexSong)
            If arrayIndexSong(indice) = indicePLSong Then Exit For
        Next
        Dim SongToPlayOk As Boolean = False
        Dim cont_check As Int32 = 0
        Do
            If indice = UBound(arrayIndexSong) Then
                indice = 0
            Else
                indice = indice + 1
            End If
            indicePLSong = arrayIndexSong(indice)
            initSongMidi(indicePL, indicePLSong)
            Fill_Song_Master()
            If (Song1ToPlay <> "--" And My.Computer.FileSystem.FileExists(Song1ToPlay)) Or (Song2ToPlay <> "--" And My.Computer.FileSystem.FileExists(Song2ToPlay)) Then
                SongToPlayOk = True
                init_menu()
                If My.Computer.FileSystem.FileExists(ListModules) Then
                    initSongMidi(indicePL, indicePLSong)
                End If
            End If
            cont_check = cont_check + 1
        Loop Until (SongToPlayOk = True) Or (cont_check >= MAX_N_SONG_NOTEXISTING)
        If SongToPlayOk Then
            Position_no_zero = False
            PlayPressed = False
            btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
        Else
            MsgBoxPMS("Song without mp3 associated", "Ok", Response)
        End If
    End Sub

    ''' <summary>
    ''' ValTime is in seconds and is shown as mm:ss:t. Minutes and seconds come from the whole part
    ''' of the value.
    ''' </summary>
    Public Sub SetLabetTime(ValTime As Double)
        Dim MinutesSong As Int32
        Dim SecondsSong As Int32
        Dim csSong As Int32
        MinutesSong = Math.Truncate(ValTime) \ 60
        SecondsSong = Math.Truncate(ValTime) Mod 60
        ' Keeps only the tenths digit. For 83.4 s this gives 834 Mod 10 = 4, and the label reads
        ' "01:23:4".
        csSong = Math.Truncate(ValTime * 10) Mod 10
        LabelTime.Text = Format(MinutesSong, "0#") & ":" & Format(SecondsSong, "0#") & ":" & csSong.ToString
    End Sub

    ''' <summary>
    ''' Keeps a text file named after the module in dirEseguibileData, one "NN-name" line per code.
    ''' NN is characters 2 and 3 of the current code in upper case. With code "C24F" and name
    ''' "Kick", the line "4F-Kick" replaces any earlier 4F line or is added at the end. The file is
    ''' created when it does not exist.
    ''' </summary>
    Private Sub store_corrispondenze()
        If txtCodeMidi.Text <> "" And txtCodeMidi.Text <> "??" Then
            Dim pathCorrispondenza As String = dirEseguibileData + "\" + LabelModuleName.Text + ".txt"

            If Not My.Computer.FileSystem.FileExists(pathCorrispondenza) Then

                ReDim arrayCorrispondenze(0)
                arrayCorrispondenze(0) = txtCodeMidi.Text.Substring(2, 2).ToUpper + "-" + TextBoxCodeName.Text

            Else
                Dim flagSave As Boolean = False
                Dim indexArray As Int16

                arrayCorrispondenze = File.ReadAllLines(pathCorrispondenza)
                Dim note As String
                For indexArray = 0 To UBound(arrayCorrispondenze)
                    ' The first two characters of each line act as the key that is matched against
                    ' the code.
                    note = arrayCorrispondenze(indexArray).Substring(0, 2)
                    If txtCodeMidi.Text <> "??" Then
                        If note = txtCodeMidi.Text.Substring(2, 2).ToUpper Then
                            arrayCorrispondenze(indexArray) = note & "-" & TextBoxCodeName.Text
                            flagSave = True
                            Exit For
                        End If
                    End If
                Next indexArray
                If (flagSave = False) And (txtCodeMidi.Text <> "??") Then
                    ReDim Preserve arrayCorrispondenze(UBound(arrayCorrispondenze) + 1)
                    arrayCorrispondenze(UBound(arrayCorrispondenze)) = txtCodeMidi.Text.Substring(2, 2).ToUpper & "-" & TextBoxCodeName.Text
                End If
            End If
            File.WriteAllLines(pathCorrispondenza, arrayCorrispondenze)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any line of arrayINI_MIDI starts with n_channel before its first dash. It
    ''' returns False when the array is Nothing.
    ''' </summary>
    Public Function chech_channel_one(n_channel As Int16) As Boolean
        Dim ris As Boolean = False
        ' This local hides the form's indexModule, so the loop leaves the field unchanged.
        Dim indexModule As Int16
        Dim riga As String
        Dim numero_channel As Int16
        If Not IsNothing(arrayINI_MIDI) Then
            For indexModule = 0 To UBound(arrayINI_MIDI)
                riga = arrayINI_MIDI(indexModule)
                ' The text before the dash goes through CDec before the Int16 conversion, so a
                ' value like "3.0" also matches channel 3.
                numero_channel = Convert.ToInt16(CDec(riga.Substring(0, riga.IndexOfAny("-"))))
                If numero_channel = n_channel Then
                    ris = True
                    Exit For
                End If
            Next
        End If

        Return ris
    End Function

    Public Sub DeleteLabelModules()
        ' Always disposes index 0 (with the font CreateLabelModules made for it), since each
        ' disposal removes it and shifts the rest down.
        While PanelListModules.Controls.Count > 0
            PanelListModules.Controls(0).Font.Dispose()
            PanelListModules.Controls(0).Dispose()
        End While
    End Sub

End Class
