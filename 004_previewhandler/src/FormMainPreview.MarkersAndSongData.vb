' Reads song details, device sequences, per-module MIDI codes and playlists from an SQLite
' database. It also draws marker pictures above the progress bar and sends the MIDI codes active
' at the current position through the serial driver. The readers share the form's objConn,
' objCommand and objReader fields, opening a new connection on each call. They fill ByRef arrays
' or the form's ArraySequence_midi, whose entries line up by index with arrayINI_MIDI.
' SetAllPositionMidi and markerCreateMidi use those arrays, skip modules that AbilitazioneModulo
' rejects, and divide stored start times by 10 before relating them to the song length picked via
' LabelAudio12. Song navigation wraps indexPointerSong within NumSong and reloads through
' readDataSong and init_looper.
Imports HandlerImgDLL.Panel_Image_Loader
Imports System.Threading
Imports System.Data.SQLite
Imports AxWMPLib


Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out the song position from the progress bar, then picks, for each enabled module, the
    ''' MIDI code whose time span contains that position. All picks are joined into one frame for
    ''' the serial driver. It relies on fill_moduleMidi having loaded each module's codes sorted by
    ''' start time, with ArraySequence_midi indexed like arrayINI_MIDI. LabelMidiCommand is cleared
    ''' first, so it stays empty unless the module named in LabelModuleName yields a code.
    ''' </summary>
    Public Sub SetAllPositionMidi()
        '-----------------------------------
        '   ricerca il valore il curretPosSet nell'array di posiz_pointer e Posiziona il pointer
        '----------------------------------------

        Dim ii, jj As Short
        Dim str2Rs232 As String
        Dim CurrentPosition As Double
        Dim timP As Double

        LabelMidiCommand.Text = ""


        If Not IsNothing(ArraySequence_midi) Then
            Dim TimeSong As Double
            ' Song length follows the track named in LabelAudio12. The position is the bar's
            ' fraction of its Maximum times this length: TimeSong 200, Maximum 1000 and Value 250
            ' give 50.
            TimeSong = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
            'Ricalcola percentuale
            CurrentPosition = ((TimeSong / ProgressBarPL1.Maximum) * ProgressBarPL1.Value)
            str2Rs232 = ""
            For ii = 0 To UBound(arrayINI_MIDI)
                If AbilitazioneModulo(arrayINI_MIDI(ii).NomeModulo) AndAlso Not IsNothing(ArraySequence_midi(ii).MidiCode) Then
                    For jj = 0 To UBound(ArraySequence_midi(ii).MidiCode)
                        ' A code stays active until the next event starts, so the loop takes the
                        ' first code whose successor's stored time, divided by 10, lies after the
                        ' position. With stored times 0, 300, 700 and position 50, code 0 ends at
                        ' 30, while code 1 ends at 70 and is chosen.
                        If jj < UBound(ArraySequence_midi(ii).TimeFromStart) Then
                            timP = ArraySequence_midi(ii).TimeFromStart(jj + 1) / 10
                            If timP > CurrentPosition Then
                                str2Rs232 &= ArraySequence_midi(ii).MidiCode(jj)
                                If LabelModuleName.Text = arrayINI_MIDI(ii).NomeModulo Then
                                    LabelMidiCommand.Text = ArraySequence_midi(ii).MidiCode(jj)
                                End If
                                Exit For
                            End If
                        Else
                            ' Reached only at the last event, when no later start exceeded the
                            ' position, so the final code stays active to the end of the song.
                            str2Rs232 &= ArraySequence_midi(ii).MidiCode(jj)
                            If LabelModuleName.Text = arrayINI_MIDI(ii).NomeModulo Then
                                LabelMidiCommand.Text = ArraySequence_midi(ii).MidiCode(jj)
                            End If
                        End If
                    Next
                End If
            Next
            ' The frame holds the codes of every enabled module concatenated in arrayINI_MIDI
            ' order. It is sent even when empty, and the same text is shown in LabelAllCode.
            RS232_driver.FrameTrasmit(str2Rs232, err)
            LabelAllCode.Text = str2Rs232
        End If

    End Sub

    ''' <summary>
    ''' True when some arrayINI_MIDI entry has exactly this name and is enabled; an unknown name or
    ''' disabled entries give False.
    ''' </summary>
    Public Function AbilitazioneModulo(ModuleName As String) As Boolean

        Dim result As Boolean = False
        Dim index As Short
        For index = 0 To UBound(arrayINI_MIDI)
            If ModuleName = arrayINI_MIDI(index).NomeModulo And arrayINI_MIDI(index).Abilitato = True Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

    Public Sub fillListBox()

        ' Only empties the received-message list; nothing is added back here.
        ListBoxReadMidi.Items.Clear()

    End Sub

    Public Sub scanPorts()

        Dim ports() As String
        Dim portname As String

        ' Replaces the list with the serial port names the system reports at this moment.
        ListBoxPortName.Items.Clear()
        ports = IO.Ports.SerialPort.GetPortNames()
        For Each portname In ports
            ListBoxPortName.Items.Add(portname)
        Next
    End Sub


    ''' <summary>
    ''' Aggiunge alla ListBox il messaggio ricevuto a gestito da thread
    ''' </summary>
    ''' <param name="tim"></param>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Protected Sub AddLineRS232(tim As Double, msg As String)

        ' Add a line of text to the end of the output.
        ListBoxReadMidi.Items.Add(Format(tim, "000#") & "   " & msg & vbCrLf)
        ' Format "000#" pads the time to at least four digits, so 12 shows as 0012. Selecting the
        ' newest item scrolls it into view, and resetting to -1 then removes the highlight.
        ListBoxReadMidi.SelectedIndex = ListBoxReadMidi.Items.Count - 1
        ListBoxReadMidi.SelectedIndex = -1

    End Sub

    Public Sub SetPencil(devName As String, PColor As String)

        Select Case PColor
            Case "blu"
                With ButtonPencil1
                    .Visible = True
                    Select Case devName
                        Case "T"
                            .Left = LeftPencil1
                            .Top = TopPencil1
                        Case "V"
                            .Left = LeftPencil1
                            .Top = TopPencil1
                        Case "I"
                            .Left = LeftPencil1
                            .Top = TopPencil1
                        Case Else
                            .Visible = False
                    End Select
                End With
            Case "red"
                With ButtonPencil2
                    .Visible = True
                    Select Case devName
                        Case "T"
                            .Left = 445
                            .Top = TopPencil2
                        Case "V"
                            .Left = 445
                            .Top = TopPencil2
                        Case "I"
                            .Left = 445
                            .Top = TopPencil2
                        Case Else
                            .Visible = False
                    End Select
                End With
            Case "green"
                With ButtonPencil3
                    .Visible = True
                    Select Case devName
                        Case "T"
                            .Left = 705
                            .Top = TopPencil3
                        Case "V"
                            .Left = 705
                            .Top = TopPencil3
                        Case "I"
                            .Left = 705
                            .Top = TopPencil3
                        Case Else
                            .Visible = False
                    End Select
                End With
        End Select
    End Sub

    ''' <summary>
    ''' - crea markers
    ''' - li inserisce nell'array dei markers
    ''' - tutti i markers hanno il vertice basso della freccia allineato al vertice alto della progress bar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub markerCreate(MakerName As String, ByRef ArraySequenceGen() As SequenceBlk)

        ' Each marker is 40 pixels tall and 6 wide, with its bottom edge on the top of the
        ' progress bar. The time axis runs from the bar's left edge across ProgressBarXsize
        ' pixels.
        Dim MarkerHe As Short = 40
        Dim MarkerWi As Short = 6
        Dim xi, yi, Xf As Short
        Dim count As Short = 0

        xi = ProgressBarPL1.Left
        yi = ProgressBarPL1.Top - MarkerHe
        Xf = ProgressBarPL1.Left + ProgressBarXsize

        ' The previous set is removed first, matching every control whose name contains MakerName,
        ' so rebuilding does not stack copies.
        clearControlsLbl(MakerName)

        ' ricordarsi  picpointer.BringToFront()   per renderlo in primo piano
        If Not IsNothing(ArraySequenceGen) Then
            ' Element 0 gets no marker. The loop covers indices 1 to the last, names each box
            ' MakerName plus that index, and stores the name in that element's NameMark.
            For i As Short = 0 To UBound(ArraySequenceGen) - 1
                Dim pic As New PictureBox
                With pic
                    .Name = MakerName & (i + 1).ToString
                    ArraySequenceGen(i + 1).NameMark = .Name
                    .BackColor = Color.Transparent
                    ' Only these four names get an image; any other name leaves the box without a
                    ' picture.
                    Select Case MakerName
                        Case "MarkPicture1"
                            .BackgroundImage = ImgByResources("MARKER_BLUE", "ALL")
                        Case "MarkPicture2"
                            .BackgroundImage = ImgByResources("MARKER_RED", "ALL")
                        Case "MarkPicture3"
                            .BackgroundImage = ImgByResources("MARKER_GREEN", "ALL")
                        Case "MarkPicture4"
                            .BackgroundImage = ImgByResources("MARKER_YELLOW", "ALL")
                    End Select
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .Visible = True
                    Dim TimeSong As Double
                    TimeSong = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
                    ' Centres the marker on its time: bar width divided by song length, times the
                    ' stored time divided by 10, minus half the marker width. With left 100, width
                    ' 600, TimeSong 200 and stored time 500 this gives 100 - 3 + 3 * 50 = 247.
                    ' TimeSong must be above zero for a usable result.
                    .Left = xi - (MarkerWi / 2) + (Xf - xi) / TimeSong * ArraySequenceGen(i + 1).TimeFromStart / 10
                    .Top = yi
                    .Width = MarkerWi
                    .Height = MarkerHe
                    Controls.Add(pic)
                End With
            Next
        End If

    End Sub

    ''' <summary>
    ''' - crea markers MIdi
    ''' - li inserisce nell'array dei markers
    ''' - tutti i markers hanno il vertice basso della freccia allineato al vertice alto della progress bar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub markerCreateMidi(MakerName As String, ByRef ArraySequenceGen() As BlkMidiCode)


        Dim MarkerHe As Short = 40
        Dim MarkerWi As Short = 6
        Dim xi, yi, Xf As Short
        Dim count As Short = 0

        xi = ProgressBarPL1.Left
        yi = ProgressBarPL1.Top - MarkerHe
        Xf = ProgressBarPL1.Left + ProgressBarXsize

        clearControlsLbl(MakerName)
        Dim ii, jj As Short
        ' ricordarsi  picpointer.BringToFront()   per renderlo in primo piano
        If Not IsNothing(ArraySequenceGen) Then
            ' Only modules accepted by AbilitazioneModulo and having codes loaded in
            ' ArraySequence_midi get markers, all yellow. Names join MakerName, the module index
            ' and the event index with no separator.
            For ii = 0 To UBound(arrayINI_MIDI)
                If AbilitazioneModulo(arrayINI_MIDI(ii).NomeModulo) AndAlso Not IsNothing(ArraySequence_midi(ii).MidiCode) Then
                    ' Starts at index 1, so each module's first event gets no marker; the x
                    ' position uses the same scaling as markerCreate.
                    For jj = 1 To UBound(ArraySequenceGen(ii).TimeFromStart)
                        Dim pic As New PictureBox
                        With pic
                            .Name = MakerName & ii.ToString & jj.ToString
                            .BackColor = Color.Transparent
                            .BackgroundImage = ImgByResources("MARKER_YELLOW", "ALL")
                            .BackgroundImageLayout = ImageLayout.Stretch
                            .Visible = True
                            Dim TimeSong As Double
                            TimeSong = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
                            .Left = xi - (MarkerWi / 2) + (Xf - xi) / TimeSong * ArraySequenceGen(ii).TimeFromStart(jj) / 10
                            .Top = yi
                            .Width = MarkerWi
                            .Height = MarkerHe
                            Controls.Add(pic)
                        End With
                    Next
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Removes and disposes every form-level control whose name contains the given text anywhere.
    ''' It counts the matches first, then rescans from the start on each pass and removes the first
    ''' match. This is needed because RemoveAt shifts the indices of the controls after it, so a
    ''' single forward pass would skip entries.
    ''' </summary>
    Public Sub clearControlsLbl(ByVal control As String)
        Dim i, ii, count As Short
        For i = 0 To Me.Controls.Count - 1
            If Me.Controls(i).Name.Contains(control) Then count += 1
        Next
        ii = count
        While ii > 0
            For i = 0 To Me.Controls.Count - 1
                If Me.Controls(i).Name.Contains(control) Then
                    Try
                        Dim Removed As Control = Me.Controls(i)
                        Me.Controls.RemoveAt(i)
                        Removed.Dispose()
                    Catch ex As Exception
                        Dim s As String = Me.Controls(i).Name
                        Stop
                    End Try
                    ' The countdown drops even when a removal fails, so the loop ends after as
                    ' many passes as there were matches.
                    ii -= 1
                    Exit For
                End If
            Next
        End While
    End Sub

    ''' <summary>
    ''' "--" marks a track with no file, so only players with a real track are started; when both
    ''' are "--", nothing plays.
    ''' </summary>
    Public Sub start_play()

        If Audio1ToPlay <> "--" And Audio2ToPlay <> "--" Then
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            AxWindowsMediaPlayer2.Ctlcontrols.play()
        ElseIf Audio1ToPlay <> "--" And Audio2ToPlay = "--" Then
            AxWindowsMediaPlayer1.Ctlcontrols.play()
        ElseIf Audio1ToPlay = "--" And Audio2ToPlay <> "--" Then
            AxWindowsMediaPlayer2.Ctlcontrols.play()
        End If

    End Sub

    ''' <summary>
    ''' Works as a back button. Stopped at the start, it goes to the previous song. Stopped part
    ''' way, it rewinds to 0 and refreshes the song items. Playing part way, it also restarts the
    ''' players and MIDI output, and restarts TimerPlay when the song has a length. Playing at
    ''' position 0 matches no case. Every path ends by sending the MIDI frame for the resulting
    ''' position.
    ''' </summary>
    Public Sub backPosition()
        Dim TimeSong As Double
        If (PlayPressed = False) And ProgressBarPL1.Value = 0 Then
            prev_song()
        ElseIf PlayPressed = False And ProgressBarPL1.Value > 0 Then
            ProgressBarPL1.Value = 0
            CurrentPositionPlayerSet = 0
            setAllItemSong()
        ElseIf PlayPressed = True And ProgressBarPL1.Value > 0 Then
            ProgressBarPL1.Value = 0
            CurrentPositionPlayerSet = 0
            setAllItemSong()
            start_play()
            OutDevMidi()
            TimeSong = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
            If TimeSong > 0 Then TimerPlay.Start()
        End If
        SetAllPositionMidi()

    End Sub

    Public Sub prev_song()

        ' Clears the media of the three D players before the new song is read.
        AxWindowsMediaPlayerD1.URL = Nothing
        AxWindowsMediaPlayerD2.URL = Nothing
        AxWindowsMediaPlayerD3.URL = Nothing

        ' Steps back with wrap-around: from index 0 it moves to the last song, NumSong - 1.
        If indexPointerSong = 0 Then
            indexPointerSong = NumSong - 1
        Else
            indexPointerSong -= 1
        End If
        ' readDataSong loads data for the new index before init_looper runs.
        readDataSong()
        init_looper()

    End Sub

    Public Sub next_song()

        AxWindowsMediaPlayerD1.URL = Nothing
        AxWindowsMediaPlayerD2.URL = Nothing
        AxWindowsMediaPlayerD3.URL = Nothing

        ' Steps forward with wrap-around; any index at or past the last returns to 0.
        If indexPointerSong >= NumSong - 1 Then
            indexPointerSong = 0
        Else
            indexPointerSong += 1
        End If
        readDataSong()
        init_looper()
        ' nextSongImmediatly is a one-shot request. When set, it runs the play button's own click
        ' handling for the new song; otherwise the button shows the play icon. The flag is cleared
        ' either way.
        If nextSongImmediatly = True Then
            btnPlayPause.PerformClick()
        Else
            btnPlayPause.BackgroundImage = ImgByResources("PLAY", "ALL")
        End If
        nextSongImmediatly = False

    End Sub

    ''' <summary>
    ''' Reads the songs row with this id and returns every field through the ByRef parameters.
    ''' Inside the method, the parameters TimeSong1 and TimeSong2 hide any form members with those
    ''' names. Errors are not raised to the caller; their message is shown through outLabelWarning.
    ''' </summary>
    Public Sub fill_all_items_of_song(PathP As String, NameP As String, id_song As Integer, ByRef SongName As String, ByRef CoverPage As String, ByRef CoverPage1Visible As Boolean, ByRef CoverPage2Visible As Boolean, _
                                      ByRef CoverPage3Visible As Boolean, ByRef Audio1FileName As String, ByRef Audio2FileName As String, ByRef TimeSong1 As Double, ByRef TimeSong2 As Double, ByRef TD1 As String, _
                                      ByRef TD2 As String, ByRef TD3 As String, ByRef MidiFlag As Boolean, ByRef MidiFile As String, ByRef loop_s As Boolean, ByRef NLoop As Short, ByRef ContinueNextSong As Boolean, _
                                      ByRef NSecPause As Integer, ByRef Album As String, ByRef Author As String, ByRef Genre As String, ByRef LooperA_pos As Short, ByRef LooperA_min As Short, ByRef LooperA_sec As Short, _
                                      ByRef LooperB_pos As Short, ByRef LooperB_min As Short, ByRef LooperB_sec As Short)

        ' Both audio names start as "--", the no-track marker, so they keep it when no row matches
        ' or the read fails before them.
        Audio1FileName = "--"
        Audio2FileName = "--"

        Try
            Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
            Dim nRecord As Short = 0
            Dim strTitle As String = ""
            objConn = New SQLiteConnection(strConnection)
            objConn.Open()
            objCommand = objConn.CreateCommand
            Dim count As Short = 0
            ' id_song is an Integer, so the concatenated text is always a number.
            objCommand.CommandText = "SELECT * FROM songs WHERE id=" & id_song
            ' Leggo tutti i records della query
            objReader = objCommand.ExecuteReader()
            While objReader.Read()
                SongName = (objReader.Item("SongName"))
                Audio1FileName = (objReader.Item("Audio1FileName"))
                Audio2FileName = (objReader.Item("Audio2FileName"))
                TimeSong1 = (objReader.Item("NsecTimeSong1"))
                TimeSong2 = (objReader.Item("NsecTimeSong2"))
                CoverPage = (objReader.Item("CoverPage"))
                ' Numeric visibility flags map 0 to False and any other value to True.
                CoverPage1Visible = IIf(objReader.Item("CoverPage1Visible") = 0, False, True)
                CoverPage2Visible = IIf(objReader.Item("CoverPage2Visible") = 0, False, True)
                CoverPage3Visible = IIf(objReader.Item("CoverPage3Visible") = 0, False, True)
                ' Keeps only the first character of each device type. An empty value makes
                ' Substring throw, which ends in the Catch with the fields read so far already
                ' set.
                TD1 = (objReader.Item("TypeDevice1")).ToString.Substring(0, 1) ' mette solo il primo carattere
                TD2 = (objReader.Item("TypeDevice2")).ToString.Substring(0, 1)
                TD3 = (objReader.Item("TypeDevice3")).ToString.Substring(0, 1)
                MidiFlag = (objReader.Item("Midi"))
                MidiFile = (objReader.Item("MidiFileName"))
                loop_s = (objReader.Item("Loop"))
                NLoop = (objReader.Item("NLoop"))
                ContinueNextSong = (objReader.Item("ContinueNextSong"))
                NSecPause = (objReader.Item("NSecPause"))
                Album = (objReader.Item("Album"))
                Author = (objReader.Item("Author"))
                Genre = (objReader.Item("Genre"))
                LooperA_pos = (objReader.Item("LooperA_pos"))
                LooperA_min = (objReader.Item("LooperA_min"))
                LooperA_sec = (objReader.Item("LooperA_sec"))
                LooperB_pos = (objReader.Item("LooperB_pos"))
                LooperB_min = (objReader.Item("LooperB_min"))
                LooperB_sec = (objReader.Item("LooperB_sec"))
                count += 1
            End While
            ' With more than one row, every field holds the last row's values and a warning is
            ' shown.
            If count > 1 Then
                outLabelWarning(LabelWarning, True, NUMBER_RECORD_ONE, True, 2000)
            End If
            objConn.Close()
        Catch ex As Exception
            If Not IsNothing(objConn) Then objConn.Close()
            outLabelWarning(LabelWarning, True, ex.Message, True, 2000)
        End Try


    End Sub

    ''' <summary>
    ''' Loads the devicesequence rows of the current song (idSongPublic) for one device type and
    ''' number, ordered by CodeFileName, into ArrayGen, and returns the row count. Exceptions are
    ''' not caught here and reach the caller.
    ''' </summary>
    Public Function fillStructureSequence(PathP As String, NameP As String, DeviceT As String, DeviceN As Short, ByRef ArrayGen() As SequenceBlk) As Short

        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        Dim i As Short = 0
        Dim strTitle As String = ""
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        ' DeviceType is passed as a parameter, while the numeric song id and device number are
        ' concatenated into the text.
        objCommand.CommandText = "SELECT * FROM devicesequence WHERE (idSong=" & idSongPublic & " AND DeviceType=@DeviceType AND DeviceNum=" & DeviceN & ") order by CodeFileName"
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceT)
        ' Leggo tutti i records della query
        objReader = objCommand.ExecuteReader()
        ' The array is reset first, so zero rows leave it Nothing and return 0; each row grows it
        ' by one element.
        ArrayGen = Nothing
        While objReader.Read()
            ReDim Preserve ArrayGen(i)
            ArrayGen(i).IdSong = (objReader.Item("IdSong"))
            ArrayGen(i).DeviceType = (objReader.Item("DeviceType"))
            ArrayGen(i).CodeFileName = (objReader.Item("CodeFileName"))
            ArrayGen(i).TimeFromStart = (objReader.Item("TimeFromStart"))
            ArrayGen(i).x = (objReader.Item("X_marker"))
            ArrayGen(i).FileName = (objReader.Item("FileName"))
            i += 1
        End While
        objConn.Close()
        Return i

    End Function

    ''' <summary>
    ''' Fills the entry at indexModule in ArraySequence_midi with three parallel arrays (code, start
    ''' time, marker x) for the current song, sorted by TimeFromStart. SetAllPositionMidi depends on
    ''' that order to stop at the first later event. The arrays are resized per row rather than
    ''' cleared first, so with no rows they keep whatever they held before.
    ''' </summary>
    Public Sub fill_moduleMidi(PathP As String, NameP As String, ModuleName As String, indexModule As Short)
        '-----------------------------------------
        '	Riempie le MidiCode di ogni modulo
        '------------------------------------------

        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM multi_midi WHERE idSong=" & idSongPublic & " AND ModuleName=@ModuleName ORDER BY TimeFromStart"
        objCommand.Parameters.AddWithValue("@ModuleName", ModuleName)
        objReader = objCommand.ExecuteReader()
        Dim index As Short = 0
        With ArraySequence_midi(indexModule)
            While objReader.Read()
                ReDim Preserve .MidiCode(index)
                ReDim Preserve .TimeFromStart(index)
                ReDim Preserve .x_marker(index)
                .MidiCode(index) = (objReader.Item("MidiCode"))
                .TimeFromStart(index) = (objReader.Item("TImeFromStart"))
                .x_marker(index) = (objReader.Item("X_marker"))
                index += 1
            End While
        End With

        objConn.Close()

    End Sub

    ''' <summary>
    ''' Returns the Id of the songs row matching both the playlist and song keys, or -1 when none
    ''' matches. If several match, the last one read wins. PListSong is only read, though it is
    ''' passed ByRef.
    ''' </summary>
    Public Function search_id_Song(PathP As String, NameP As String, PList As String, ByRef PListSong As String) As Integer
        '-------------------------------------
        ' ricerca la canzone con PList + cavetto
        ' e ritorna questa riga di dati in un Integer oppure un -1 in caso di errore di ricerca
        '------------------------------------------
        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        Dim count As Short = 0
        Dim id As Integer = -1
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        Dim nLevel As Short = 0
        objCommand.CommandText = "SELECT * FROM songs WHERE (idPLIST=@PList AND idSONG=@PListSong)"
        objCommand.Parameters.AddWithValue("@PList", PList)
        objCommand.Parameters.AddWithValue("@PListSong", PListSong)
        ' Leggo tutti i records della query
        objReader = objCommand.ExecuteReader()
        While objReader.Read()
            id = objReader.Item("Id")
        End While
        objConn.Close()
        Return id

    End Function

    ''' <summary>
    ''' Copies each playlist's id and name, ordered by idPLIST, into ArrayGenPList and returns how
    ''' many rows were read.
    ''' </summary>
    Public Function FillPointerPList(PathP As String, NameP As String, ByRef ArrayGenPList() As blockIdPlist) As Short
        '---------------------------------------------------------------------
        '- Crea tutti i livelli della struttura gerarchica partendo dal database
        '- Riempie tante linee quanti sono i Plist e SubPlist con i nome e il livello
        '----------------------------------------------------------------

        Dim i As Short = 0
        Dim strConnection As String = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(strConnection)
        objConn.Open()
        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM plist ORDER BY idPLIST"
        ' Leggo tutti i records delle Play List (tabella plist)
        objReader = objCommand.ExecuteReader()
        While objReader.Read()
            ' The array is not reset first. Rows resize it to exactly their count, but with no
            ' rows it keeps its earlier contents while 0 is returned.
            ReDim Preserve ArrayGenPList(i)
            ArrayGenPList(i).idPList = (objReader.Item("IdPlist"))
            ArrayGenPList(i).PListName = (objReader.Item("PListName"))
            i += 1
        End While
        objConn.Close()
        Return i

    End Function

End Class
