' Builds the device form's recording timeline and previews, and reads and writes song settings in
' a SQLite database. A click on one of four preview slots runs through ContentClick, which maps
' the slot to PointerThumb, calls SetLabel and OpenFloatForm to show the item on the external
' window, and while recording appends a step to ArraySequence and places a marker picture through
' markerCreateOne. outFirst chooses the first picture or video for the external window from the
' cover page, the recorded sequence or the thumbnails. The database routines open a new connection
' in the shared objConn, objCommand and objReader fields and close it before returning, so two of
' them must never run at the same time.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports HandlerImgDLL
Imports System.IO 'FileSystem functionality
Imports System.Data.SQLite

Partial Public Class FormMainDevice
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------------------------------------------------
    Private Sub markerCreateOne(ByVal indexProgress As Short, ByVal TimeFromStart As Double, ByRef MarkerName As String, ByRef x_marker As Double)
        ' Creates one marker picture above ProgressBarPL1 at the point matching TimeFromStart,
        ' which is in tenths of a second, and returns the control's name and left edge through the
        ' ByRef arguments so ContentClick can store them in ArraySequence.
        Dim HeightMarkerBar As Short
        Dim WidthMarkerBar As Short
        Dim TopMarkerBar As Short
        Dim LeftMinMarkerBar As Short
        Dim LeftMaxMarkerBar As Short
        Dim PixelLength As Short
        Dim TimeSong As Double

        WidthMarkerBar = 6
        HeightMarkerBar = 47
        LeftMinMarkerBar = ProgressBarPL1.Left
        ' The marker's bottom edge sits on the top of the progress bar, so the 47 px picture
        ' stands directly above it.
        TopMarkerBar = ProgressBarPL1.Top - HeightMarkerBar
        PixelLength = 0
        ' ProgressBarXsize is the usable width of the bar, so a marker at the song's end lands at
        ' LeftMaxMarkerBar.
        LeftMaxMarkerBar = ProgressBarPL1.Left + ProgressBarXsize

        Dim MarkerPicture As New PictureBox

        With MarkerPicture
            ' indexProgress keeps each marker name distinct, and the shared "MarkPicture" prefix
            ' lets clearControlsLbl remove every marker by substring match.
            .Name = "MarkPicture" & indexProgress.ToString
            MarkerName = .Name

            .BackColor = System.Drawing.Color.Transparent


            ' The device number shown in LabelNDevice chooses the marker colour; any text other
            ' than 1, 2 or 3 leaves the picture without a background image.
            Select Case LabelNDevice.Text
                Case "1"
                    .BackgroundImage = classPMS.ImgByResources("MARKER_BLUE", "ALL")
                Case "2"
                    .BackgroundImage = classPMS.ImgByResources("MARKER_RED", "ALL")
                Case "3"
                    .BackgroundImage = classPMS.ImgByResources("MARKER_GREEN", "ALL")
            End Select

            .BackgroundImageLayout = ImageLayout.Stretch
            .Visible = True

            ' The song length comes from the track chosen with RadioButtonA1, and it must not be
            ' zero because it is the divisor on the next line.
            TimeSong = IIf(RadioButtonA1.Checked = True, TimeSong1, TimeSong2)

            ' Subtracting half the width centres the 6 px marker on its time point. For example,
            ' with a bar 600 px wide, a 120 s song and TimeFromStart 300 (30 s), the offset is
            ' 600*300/1200 = 150, so Left = bar.Left - 3 + 150.
            .Left = LeftMinMarkerBar - WidthMarkerBar / 2 + (LeftMaxMarkerBar - LeftMinMarkerBar) * TimeFromStart / (TimeSong * 10)
            ' The computed left edge is handed back so the sequence entry records where its marker
            ' was drawn.
            x_marker = .Left
            .Top = TopMarkerBar
            .Width = WidthMarkerBar
            .Height = HeightMarkerBar

            ' The marker is added to the form itself rather than the bar, and the mouse handlers
            ' wired below let the user interact with it; MouseDown goes to Mark_MouseClick.
            Me.Controls.Add(MarkerPicture)

            'Set the access to the event handler
            AddHandler .MouseDown, AddressOf Mark_MouseClick
            AddHandler .MouseMove, AddressOf Mark_MouseMove
            AddHandler .MouseUp, AddressOf Mark_MouseUp
            AddHandler .MouseEnter, AddressOf Mark_MouseEnter
            AddHandler .MouseLeave, AddressOf Mark_MouseLeave
        End With

    End Sub
    '-----------------------------------------------------------------------------------------
    'Cerica tutte le Label con la stringa "control" e le elimina  
    Public Sub clearControlsLbl(ByVal control As String)

        ' Removes every control on the form whose name contains the given text, case-sensitively.
        ' An empty string matches every control, because String.Contains("") is True.
        Dim i As Short = 0
        Dim NumControls As Short = 0
        Dim IndexControls As Short = 0
        Dim NameObject As String
        Dim ex As System.Exception

        ' The first pass only counts the matches, so the loop below knows how many removals to
        ' perform.
        For i = 0 To Me.Controls.Count - 1
            If Me.Controls(i).Name.Contains(control) Then
                IndexControls = IndexControls + 1

            End If
        Next
        NumControls = IndexControls

        ' Each pass removes one match and then rescans from index 0, because RemoveAt shifts the
        ' indexes of all later controls.
        Do While NumControls > 0  'Cerco le variabili con la tringaì control

            For i = 0 To Me.Controls.Count - 1
                If Me.Controls(i).Name.Contains(control) Then
                    Try
                        Dim Removed As Control = Me.Controls(i)
                        Controls.RemoveAt(i)
                        ' The removed control is disposed as well as detached, which frees its
                        ' image and handlers.
                        Removed.Dispose()

                    Catch ex
                        NameObject = Me.Controls(i).Name
                        Debugger.Break()
                    End Try
                    NumControls = NumControls - 1
                    ' Leaving the For after a removal is required; continuing with the old index
                    ' and Count would skip a control or run past the shrunken collection.
                    Exit For
                End If
            Next
        Loop
    End Sub
    '---------------------------------------------------------------------------------------
    Public Function GetAutomationManual(ByVal PathP As String, ByVal NameP As String, ByVal NumDev As Short) As Boolean
        ' Returns True when the AutomationManual column for device NumDev (1 to 3) is non-zero for
        ' the song idSongPublic. No matching row, or a NumDev outside 1 to 3, leaves value at 0
        ' and gives False.
        Dim DataBaseConnect As String
        Dim value As Short = 0

        DataBaseConnect = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(DataBaseConnect)
        objConn.Open()

        objCommand = objConn.CreateCommand

        objCommand.CommandText = "SELECT * FROM songs WHERE id=" & idSongPublic

        objReader = objCommand.ExecuteReader

        ' If several rows matched, the last row read decides the result.
        Do While objReader.Read()

            Select Case NumDev
                Case 1
                    value = CShort(objReader("AutomationManual1"))
                Case 2
                    value = CShort(objReader("AutomationManual2"))
                Case 3
                    value = CShort(objReader("AutomationManual3"))
            End Select
        Loop
        objConn.Close()
        ' This is the reading side of SetAutomatioManual, which stores 1 or 0 in the same column.
        GetAutomationManual = CType(IIf(value = 0, False, True), Boolean)

    End Function
    'stampa l'immagine sulla finestra esterna se != "--"
    Public Sub outFirst()
        ' Chooses the first content for the external window according to DeviceType. A visible
        ' cover page is used when one is set, a bundled default file when CoverPage is "--", and
        ' with the cover hidden the first recorded sequence step, or else the first thumbnail.
        Try

            If DeviceType = "T" Then 'tablet
                Dim pathFileC As String = ""
                ' "--" is the marker for no cover page set, the same sentinel used for missing
                ' audio files.
                If CoverPage <> "--" And CoverPageVisible = True Then
                    pathFileC = CoverPage
                ElseIf CoverPage = "--" And CoverPageVisible = True Then
                    pathFileC = dirEseguibile & "\Media_files\logomusic_V.jpeg"
                ElseIf CoverPageVisible = False Then
                    ' IsNothing only tells whether a sequence has been recorded at all; element 0
                    ' is then read directly.
                    If IsNothing(ArraySequence) = False Then
                        ' Tablet file names are relative to pathProject, unlike the image and
                        ' video branches, which use FileName as stored.
                        pathFileC = pathProject & ArraySequence(0).FileName      'sequenza blk
                    Else
                        pathFileC = pathProject & arrayThumbnail(0).FileName      'thumbnail
                    End If

                Else  'errore di visualizzazione
                    outLabelWarning(LabelWarning, True, COVER_PAGE_ERROR, True, 2000, False)
                    pathFileC = dirEseguibile & "\Media_files\logomusic_V.jpeg"
                End If

                ' Any path that does not exist on disk falls back to the vertical default logo, so
                ' OutFloatTablet always receives an existing file when the default is installed.
                If My.Computer.FileSystem.FileExists(pathFileC) = False Then pathFileC = dirEseguibile & "\Media_files\logomusic_V.jpeg"
                OutFloatTablet(pathFileC)
            ElseIf DeviceType = "I" Then
                Dim pathFileC As String = ""

                If CoverPage <> "--" And CoverPageVisible = True Then
                    pathFileC = CoverPage
                ElseIf CoverPage = "--" And CoverPageVisible = True Then
                    pathFileC = dirEseguibile & "\Media_files\logomusic_O.jpeg"
                ElseIf CoverPageVisible = False Then
                    If IsNothing(ArraySequence) = False Then
                        pathFileC = ArraySequence(0).FileName      'sequenza blk
                    Else
                        pathFileC = arrayThumbnail(0).FileName      'thumbnail
                    End If
                Else  'errore di visualizzazione
                    outLabelWarning(LabelWarning, True, COVER_PAGE_ERROR, True, 2000, False)
                    pathFileC = dirEseguibile & "\Media_files\logomusic_V.jpeg"
                End If

                ' The image branch falls back to the other default logo, while its error branch
                ' above uses the vertical one.
                If My.Computer.FileSystem.FileExists(pathFileC) = False Then pathFileC = dirEseguibile & "\Media_files\logomusic_O.jpeg"
                OutFloatImage(pathFileC)
            ElseIf DeviceType = "V" Then
                'Video o immagine al parziale secondo il valore FullScreenVideo di FormMainDevice
                Dim pathFileC As String = ""

                ' A cover page shown on a video device is passed in "IMAGE" mode; every other case
                ' here plays a file in "VIDEO" mode, and this branch does no file-existence check.
                If CoverPage <> "--" And CoverPageVisible = True Then
                    OutFloatVideo(CoverPage, "IMAGE")
                ElseIf CoverPage = "--" And CoverPageVisible = True Then
                    pathFileC = dirEseguibile & "\Media_files\POOM_video.mp4"
                    OutFloatVideo(pathFileC, "VIDEO")
                ElseIf CoverPageVisible = False Then
                    If IsNothing(ArraySequence) = False Then
                        pathFileC = ArraySequence(0).FileName      'sequenza blk
                    Else
                        pathFileC = arrayThumbnail(0).FileName      'thumbnail
                    End If
                    OutFloatVideo(pathFileC, "VIDEO")
                Else  'errore di visualizzazione
                    outLabelWarning(LabelWarning, True, COVER_PAGE_ERROR, True, 2000, False)
                    pathFileC = dirEseguibile & "\Media_files\POOM_video.mp4"
                    OutFloatVideo(pathFileC, "VIDEO")

                End If
            End If

        Catch ex As Exception
            ' Any exception is reported in a message box and not rethrown, so callers continue
            ' after a failure.
            MsgBoxPMS(ex.Message, "Ok", Response)

        End Try

    End Sub
    'chiamata al click della thumbnail di anteprima si recupero il patall'immagine da visualizzare sulle picture
    Public Sub ContentClick(ByVal Content As String)
        '--------------------------------------------------------------------------------------------
        'Inserisce nella array sequence collezione di oggeti rappresentati i blk eseguiti 
        '--------------------------------------------------------------------------------------------
        Dim NameMark As String
        ' Receives the x position of the new marker from markerCreateOne.
        Dim x_marker As Double

        ' While recording, clicks are ignored once the progress bar has moved unless playback is
        ' running, so steps are only added during play or before recording starts.
        If PlayPressed = False And RecPressed = True And ProgressBarPL1.Value > 0 Then Exit Sub

        Select Case Content
            Case "PictureBoxContent1", "AxWindowsMediaPlayerP1"
                ' Slot n maps to thumbnail indexPictureScroll + n - 2. For example, with
                ' indexPictureScroll = 5, slot 3 selects thumbnail 6; OpenFloatForm reverses this
                ' to choose the preview player.
                PointerThumb = indexPictureScroll - 1
                PositionLabel = 1
            Case "PictureBoxContent2", "AxWindowsMediaPlayerP2"
                PointerThumb = indexPictureScroll
                PositionLabel = 2
            Case "PictureBoxContent3", "AxWindowsMediaPlayerP3"
                PointerThumb = indexPictureScroll + 1
                PositionLabel = 3
            Case "PictureBoxContent4", "AxWindowsMediaPlayerP4"
                PointerThumb = indexPictureScroll + 2
                PositionLabel = 4
        End Select

        ' A slot past the end of the thumbnail list, or a missing list, does nothing, so empty
        ' slots can be clicked safely.
        If IsNothing(arrayThumbnail) OrElse PointerThumb > UBound(arrayThumbnail) Then Exit Sub     'Esce se ha cliccato su un thum che non ha contenuti

        'Setta le label a descrizione del file 
        SetLabel(PositionLabel)

        '---------------------------------------------------
        'Lancia la routine per aprire la finestra esterna
        OpenFloatForm()
        '-------------------------------------------------
        If RecPressed = True Then
            ' The first step of a recording starts at time 0 on the bar's left edge and gets no
            ' marker picture, hence the name "Null".
            If indexMarker = 0 Then
                ButtonPlayPause.Enabled = True
                ReDim Preserve ArraySequence(0)
                ArraySequence(0).idDevice = 0
                ArraySequence(0).IdSong = 0
                ArraySequence(0).DeviceType = DeviceType
                ArraySequence(0).DeviceNum = DeviceNum
                ' The code is the first 7 characters of the thumbnail code plus a two-digit step
                ' number, so a thumbnail code shorter than 7 characters throws here.
                ArraySequence(0).CodeFileName = arrayThumbnail(PointerThumb).CodeFileName.Substring(0, 7) & Format(indexMarker + 1, "0#")
                ArraySequence(0).FileName = arrayThumbnail(PointerThumb).FileName
                ArraySequence(0).TimeFromStart = 0
                ArraySequence(0).x_marker = ProgressBarPL1.Left
                ArraySequence(0).NameMark = "Null"

                ' Remembering the thumbnail lets the next click be compared with it, so the same
                ' item cannot be added twice in a row.
                pointerThumbOld = PointerThumb    'Abilita click sullo stesso video  
                outLabelWarning(LabelWarning, True, CLICK_PLAY_BUTTON, False, 2000, False)
            Else
                ' A later step is only added when the clicked item differs from the previous step;
                ' otherwise the user is warned and asked to pick another thumbnail.
                If Not pointerThumbOld = PointerThumb Then
                    NameMark = ""
                    x_marker = 0
                    ' CurrentPositionPlayerSet is in seconds, and multiplying by 10 gives the
                    ' tenths markerCreateOne expects.
                    markerCreateOne(indexMarker, CurrentPositionPlayerSet * 10, NameMark, x_marker)  'creao marker su classMarker

                    ' The array grows by one entry per step, and indexMarker always points at the
                    ' next free slot.
                    ReDim Preserve ArraySequence(indexMarker)
                    ArraySequence(indexMarker).idDevice = indexMarker
                    ArraySequence(indexMarker).IdSong = 0
                    ArraySequence(indexMarker).DeviceType = DeviceType
                    ArraySequence(indexMarker).DeviceNum = DeviceNum

                    ArraySequence(indexMarker).CodeFileName = arrayThumbnail(PointerThumb).CodeFileName.Substring(0, 7) & ClassPMS_Support.HEX32(indexMarker + 1, 2)
                    ArraySequence(indexMarker).FileName = arrayThumbnail(PointerThumb).FileName
                    ' Time is stored as whole tenths. For example, 12.34 s becomes Round(123.4) =
                    ' 123, while the marker was drawn at the unrounded 123.4.
                    ArraySequence(indexMarker).TimeFromStart = Math.Round(CurrentPositionPlayerSet * 10)
                    ArraySequence(indexMarker).x_marker = x_marker

                    ArraySequence(indexMarker).NameMark = NameMark

                    indexMarker = indexMarker + 1
                    pointerThumbOld = PointerThumb
                Else
                    outLabelWarning(LabelWarning, True, SAME_ITEM, True, 2000, True)
                    outLabelWarning(LabelWarning, True, CLICK_THUMB, False, 2000, False)
                End If
            End If
        End If
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------

    '-----------------------------------
    'Open di float form gestisce l' apertura della finestra Flotante Esterna, dipendentemente dal contenuto
    'Immagine: apre una picture trasparente con il file caricato con cornice trasparente 
    'Video: apre il video in una picture trasparente senza cornice trasparente sul monitor esterno
    'Tablet: apre l'immagine del tablet sul monitor esterno 
    'La funzione serve a definire qualeforma aprire e gestisce l'avanzamento sequenziale sul device
    Public Sub OpenFloatForm()


        ' Shows the thumbnail at PointerThumb on the external window in the form matching
        ' DeviceType, and for video devices also starts the matching preview player. Both guards
        ' repeat ContentClick's check so the method can be called on its own.
        If IsNothing(arrayThumbnail) = True Then Exit Sub 'Esce se non è inziializzato l'array delle thumbnaile
        If PointerThumb > UBound(arrayThumbnail) Then Exit Sub     'Esce se ha cliccato su un thum che non ha contenuti
        If DeviceType = "T" Then
            ' The tablet path is relative to pathProject, as in outFirst.
            OutFloatTablet(pathProject & arrayThumbnail(PointerThumb).FileName)
            'Apre il form delle immagommi cliccate

        ElseIf DeviceType = "I" Then
            'Immagine
            OutFloatImage(arrayThumbnail(PointerThumb).FileName)
        ElseIf DeviceType = "V" Then
            'Video o immagine al parziale secondo il valore FullScreenVideo di FormMainDevice
            OutFloatVideo(arrayThumbnail(PointerThumb).FileName, "VIDEO")

            ' Converts the thumbnail index back to its slot. For example, PointerThumb 6 with
            ' indexPictureScroll 5 gives 6 - 5 + 2 = 3, so player P3 starts; indexes outside the
            ' visible four start nothing.
            Select Case PointerThumb - indexPictureScroll + 2  'Infomra su quale player deve partire 
                Case 1
                    AxWindowsMediaPlayerP1.Ctlcontrols.play()
                Case 2
                    AxWindowsMediaPlayerP2.Ctlcontrols.play()
                Case 3
                    AxWindowsMediaPlayerP3.Ctlcontrols.play()
                Case 4
                    AxWindowsMediaPlayerP4.Ctlcontrols.play()
            End Select

        End If
    End Sub
    'Chiude la form video
    Public Sub CloseFloatFormVideo()

        ' The video form is hidden rather than closed, so it can be shown again later without
        ' being recreated.
        FormVideo.Hide()

    End Sub
    '--------------------------------------------------------------------------------------------
    Private Sub AxWindowsMediaPlayerP_MouseMoveEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseMoveEvent) Handles AxWindowsMediaPlayerP1.MouseMoveEvent, AxWindowsMediaPlayerP2.MouseMoveEvent, AxWindowsMediaPlayerP3.MouseMoveEvent, AxWindowsMediaPlayerP4.MouseMoveEvent
        '--------------------------------------------------------------------------------------------
        'Gestisce la visualizzazione della cornice di MediaPlayer quando il cursore passa sulla finestra
        '--------------------------------------------------------------------------------------------
        ResetAllMenu()

        ' All four frames are cleared first, so only the player under the cursor shows its frame.
        PictureBoxCornice1.BackgroundImage = Nothing      'nasconde la cornice video
        PictureBoxCornice2.BackgroundImage = Nothing      'nasconde la cornice video
        PictureBoxCornice3.BackgroundImage = Nothing      'nasconde la cornice video
        PictureBoxCornice4.BackgroundImage = Nothing      'nasconde la cornice video

        ' sender is late-bound here, which relies on Option Strict Off. videoEnter records which
        ' of the four players (1 to 4) the cursor is over.
        Select Case sender.name
            Case "AxWindowsMediaPlayerP1"
                PictureBoxCornice1.BackgroundImage = classPMS.ImgByResources("CORNICE_VIDEO_ON", "devices_handler")
                PictureBoxCornice1.Visible = True
                videoEnter = 1
            Case "AxWindowsMediaPlayerP2"
                PictureBoxCornice2.BackgroundImage = classPMS.ImgByResources("CORNICE_VIDEO_ON", "devices_handler")
                PictureBoxCornice2.Visible = True
                videoEnter = 2
            Case "AxWindowsMediaPlayerP3"
                PictureBoxCornice3.BackgroundImage = classPMS.ImgByResources("CORNICE_VIDEO_ON", "devices_handler")
                PictureBoxCornice3.Visible = True
                videoEnter = 3
            Case "AxWindowsMediaPlayerP4"
                PictureBoxCornice4.BackgroundImage = classPMS.ImgByResources("CORNICE_VIDEO_ON", "devices_handler")
                PictureBoxCornice4.Visible = True
                videoEnter = 4
        End Select
    End Sub

    Private Sub FormMainDevice_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        If DeviceType = "V" Then

        End If

    End Sub
    '--------------------------------------------------------------------------------------------
    Public Sub stop_go()

        'muto i player (2) , a seconda della variuabile start pause starta o pause
        If Not Song1ToPlay = "--" And Not Song2ToPlay = "--" Then

            ' Runs only when both audio tracks are loaded. Both players are moved to the same
            ' position and played muted for about a second, which leaves them paused and aligned
            ' there.
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
            AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
            AxWindowsMediaPlayer1.settings.volume() = 0
            AxWindowsMediaPlayer2.settings.volume() = 0
            AxWindowsMediaPlayer2.Ctlcontrols.play()
            AxWindowsMediaPlayer1.Ctlcontrols.play()

            Timer1.Interval = 1000
            Timer1.Start()

            ' Busy-waits while pumping messages until Timer1 becomes disabled, which this method
            ' does not do itself; other form events can run during the wait.
            While Timer1.Enabled
                My.Application.DoEvents()

            End While
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            AxWindowsMediaPlayer2.Ctlcontrols.pause()
            ' Volume is restored only after pausing, so the cueing run stays silent.
            AxWindowsMediaPlayer1.settings.volume() = 100
            AxWindowsMediaPlayer2.settings.volume() = 100
        End If

    End Sub
    '--------------------------------------------------------------------------------------------
    Public Sub start_play()

        'muto i player (2) , a seconda della variuabile start pause starta o pause
        If Not Song1ToPlay = "--" And Not Song2ToPlay = "--" Then
            ' With both tracks loaded, RadioButtonA1 chooses which one plays. With one track, that
            ' one plays whatever the radio setting; with neither, nothing happens.
            If RadioButtonA1.Checked = True Then
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            Else
                AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
                AxWindowsMediaPlayer2.Ctlcontrols.play()
            End If
        ElseIf Not Song1ToPlay = "--" And Song2ToPlay = "--" Then
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
            AxWindowsMediaPlayer1.Ctlcontrols.play()
        ElseIf Song1ToPlay = "--" And Not Song2ToPlay = "--" Then
            AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
            AxWindowsMediaPlayer2.Ctlcontrols.play()
        End If
    End Sub
    '------------------------------------------------------------------------
    'Stoppa il flash "REC"
    Public Sub StopFlash()
        ' Stops the blinking and restores the REC button's fixed position, size and image;
        ' DoEvents lets it repaint at once.
        TimerRecFlash.Stop()
        With ButtonRecFlash
            .Left = LEFT_REC_FLASH
            .Top = TOP_REC_FLASH
            .Width = WITH_REC_FLASH
            .Height = HEIGHT_REC_FLASH
            .BackgroundImage = classPMS.ImgByResources("REC", "ALL")
            My.Application.DoEvents()
        End With
    End Sub
    '------------------------------------------------------------------------------
    'Ottiene il numero delle thumnail sul DB
    Private Function CalNumThumb(ByVal PathP As String, ByVal NameP As String, ByVal idSong As Integer, ByVal DeviceNum As Short) As Short
        ' Returns the number of devicedata rows for the given song and device, found by counting
        ' the rows read rather than with a COUNT query.
        Dim DataBaseConnect As String
        DataBaseConnect = "Data Source=" & PathP & NameP & ";Version=3;"
        CalNumThumb = 0

        Dim id As Integer


        objConn = New SQLiteConnection(DataBaseConnect)
        objConn.Open()

        objCommand = objConn.CreateCommand

        objCommand.CommandText = "SELECT * FROM devicedata WHERE (idSong=" & CStr(idSong) & " AND DeviceNum=" & CStr(DeviceNum) & ")"

        objReader = objCommand.ExecuteReader
        Do While objReader.Read()
            id = CType(objReader("Id"), Integer)
            CalNumThumb = CalNumThumb + 1
        Loop


        objConn.Close()

    End Function
    '------------------------------------------------------------------------------
    Public Sub SetLabetTime(ByVal ValTime As Double)
        ' Formats ValTime, given in seconds, as minutes:seconds:tenths. For example, 125.37 gives
        ' 125\60 = 2, 125 Mod 60 = 5 and Truncate(1253.7) Mod 10 = 3, shown as "02:05:3".
        Dim hh, mm, ssd As Integer
        ' what's the actual time
        hh = Math.Truncate(ValTime) \ 60

        mm = Math.Truncate(ValTime) Mod 60
        ssd = CInt(Math.Truncate(ValTime * 10) Mod 10)
        LabelTime.Text = Format(hh, "0#") & ":" & Format(mm, "0#") & ":" & (ssd).ToString
        ' DoEvents repaints the label immediately even while the caller keeps the UI thread busy.
        My.Application.DoEvents()
    End Sub
    '-------------------------------------------------------------------------------
    Public Function fill_all_items_of_song(ByVal PathP As String, ByVal NameP As String, ByVal idPList As String, ByVal idSong As String, ByRef idS As Integer, _
     ByRef SongName As String, ByRef Audio1FileName As String, ByRef Audio2FileName As String, ByRef TimeSong1 As Double, ByRef TimeSong2 As Double, _
     ByRef TypeDev1 As String, ByRef TypeDev2 As String, ByRef TypeDev3 As String, ByRef CoverPage As String, ByRef CoverPage1Visible As Boolean, ByRef CoverPage2Visible As Boolean, ByRef CoverPage3Visible As Boolean, ByRef num_records As Short) As Boolean
        ' Loads one song's settings into the ByRef arguments; inside this function names such as
        ' TimeSong1 and CoverPage refer to these parameters. It returns True only when exactly one
        ' row matches.
        Dim DataBaseConnect As String
        ' The audio names start as "--", so when no row is found they hold the sentinel that
        ' start_play and stop_go test.
        Audio1FileName = "--"
        Audio2FileName = "--"
        Dim value As Short = 0
        Dim pathFile As String = ""
        num_records = 0
        DataBaseConnect = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(DataBaseConnect)
        objConn.Open()

        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList AND idSong=@idSong"
        ' The IDs are bound as parameters rather than joined into the SQL text.
        objCommand.Parameters.AddWithValue("@idPList", idPList)
        objCommand.Parameters.AddWithValue("@idSong", idSong)
        objReader = objCommand.ExecuteReader
        Do While objReader.Read()

            idS = CType(objReader("id"), Integer)
            SongName = CStr(objReader("SongName"))
            Audio1FileName = CStr(objReader("Audio1FileName"))
            Audio2FileName = CStr(objReader("Audio2FileName"))
            TimeSong1 = CDbl(objReader("NsecTimeSong1"))            'Serve per inviare l' automazione
            TimeSong2 = CDbl(objReader("NsecTimeSong2"))            'time in deciminf lo secondo
            TypeDev1 = CStr(objReader("TypeDevice1"))
            TypeDev2 = CStr(objReader("TypeDevice2"))
            TypeDev3 = CStr(objReader("TypeDevice3"))
            CoverPage = CStr(objReader("CoverPage"))

            CoverPage1Visible = CType(objReader("CoverPage1Visible"), Boolean)
            CoverPage2Visible = CType(objReader("CoverPage2Visible"), Boolean)
            CoverPage3Visible = CType(objReader("CoverPage3Visible"), Boolean)
            ' When more than one row matches, the arguments hold the last row's values, but the
            ' result is still False.
            num_records = num_records + 1
        Loop
        objConn.Close()

        If num_records = 1 Then
            fill_all_items_of_song = True        'ok lo trova
        Else
            fill_all_items_of_song = False

        End If
    End Function

    ''' <summary>
    ''' Returns True if any song row with these IDs has at least one of its two audio files on disk,
    ''' and sets id_s to the Id of the last such row. id_s is left unchanged when none qualifies.
    ''' </summary>
    Public Function songExists(ByVal PathP As String, ByVal NameP As String, ByVal idPList As String, ByVal idSong As String, ByRef id_s As Integer) As Boolean
        Dim DataBaseConnect As String
        songExists = False
        Dim value As Short = 0
        Dim file1, file2 As String

        DataBaseConnect = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(DataBaseConnect)
        objConn.Open()

        objCommand = objConn.CreateCommand
        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList AND idSong=@idSong"
        objCommand.Parameters.AddWithValue("@idPList", idPList)
        objCommand.Parameters.AddWithValue("@idSong", idSong)
        objReader = objCommand.ExecuteReader
        Do While objReader.Read()

            file1 = CStr(objReader("Audio1FileName"))
            file2 = CStr(objReader("Audio2FileName"))
            ' Or, not OrElse, so both existence checks always run.
            If My.Computer.FileSystem.FileExists(file1) = True Or My.Computer.FileSystem.FileExists(file2) = True Then
                id_s = CType(objReader("Id"), Integer)
                songExists = True        'ok lo trova
            End If
        Loop
        objConn.Close()
    End Function

    '--------------------------------------------------------------------------------------------
    Public Sub SetAutomatioManual(ByVal PathP As String, ByVal NameP As String, ByVal ValMan As Boolean, ByVal NumDev As Short)
        '--------------------------------------------------------------------------------------------
        'Scrive lo stato dell' automazione sul DB 
        '--------------------------------------------------------------------------------------------
        Dim DataBaseConnect As String
        ' Stores ValMan as 1 or 0 in the AutomationManual column of device NumDev (1 to 3) for the
        ' song idSongPublic; GetAutomationManual reads it back.
        Dim val As Short
        Dim cols As Integer

        DataBaseConnect = "Data Source=" & PathP & NameP & ";Version=3;"
        val = IIf(ValMan = True, 1, 0)
        objConn = New SQLiteConnection(DataBaseConnect)
        objConn.Open()

        objCommand = objConn.CreateCommand
        Select Case NumDev
            Case 1
                objCommand.CommandText = "UPDATE songs SET AutomationManual1=" & CStr(val) & " WHERE id=" & idSongPublic
            Case 2
                objCommand.CommandText = "UPDATE songs SET AutomationManual2=" & CStr(val) & " WHERE id=" & idSongPublic
            Case 3
                objCommand.CommandText = "UPDATE songs SET AutomationManual3=" & CStr(val) & " WHERE id=" & idSongPublic
        End Select

        ' The affected-row count is kept in cols, which is 0 when idSongPublic matches no song.
        cols = objCommand.ExecuteNonQuery()
        objConn.Close()

    End Sub

End Class
