' Loads one device's media records for the current song from the project SQLite database, shows
' them four at a time in thumbnail frames, and sends the media for the current song position to
' floating output forms. init_Video resets the scroll state, fills arrayThumbnail through
' FillThumbAll and, when thumbnails exist, loads the sequence and builds draggable markers before
' ContentsScrolling draws the first page of frames. SetAllPosition turns a pixel position on the
' bar into seconds, picks the sequence entry in force at that time and passes its file to the
' tablet, image or video form chosen by DeviceType. The methods share form state: arrayThumbnail,
' ArraySequence, indexPictureScroll, ProgressBarXsize and the song lengths TimeSong1 and
' TimeSong2.
Imports System.Data.SQLite
Imports HandlerImgDLL
Imports PMS_SupportDLL

Partial Public Class FormMainDevice
    Inherits System.Windows.Forms.Form

#Region "GENERAL_VARIABLES"


#End Region

#Region "DB_VARIABLES"
#End Region


#Region "INIZIALIZATION"


    ''' <summary>
    ''' Resets the thumbnail page to its first frame, shows the song length, reloads the thumbnail
    ''' and sequence data, and redraws the frames; call it whenever the song, device or project
    ''' changes.
    ''' </summary>
    Public Sub init_Video()
        '-----------------------------------------------------------------------
        ' CERCO IL TEMPO TOTALE DEL BRANO E LO INSERISCO NEL LABEL
        ' SUDDIVISO IN MINUTI PRIMI E MINUTI TERZI
        '------------------------------------------------------------------------
        Dim TotalTime As String
        Dim TotalTimesecond As String
        Dim fillTotTime As Double
        Dim ThumbEsistenti As Short
        ' indexPictureScroll is a 1-based thumbnail index, so the 0 here is replaced by 1 below
        ' before any drawing uses it.
        indexPictureScroll = 0
        PointerThumb = 0
        ' RadioButtonA1 chooses between the two song lengths; IIf evaluates both TimeSong1 and
        ' TimeSong2 before picking one.
        fillTotTime = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        ' For 125.8 seconds, Fix gives 125, 125 \ 60 gives "02" and 125 Mod 60 gives "05", so the
        ' label reads "02:05".
        TotalTime = Format(Fix(fillTotTime) \ 60, "0#")
        TotalTimesecond = Format(Fix(fillTotTime) Mod 60, "0#")
        LabelTotalTime.Text = TotalTime + ":" + TotalTimesecond
        CurrentPositionPlayerSet = 1
        indexPictureScroll = 1
        ' The return value is the number of records kept, and arrayThumbnail stays Nothing when it
        ' is 0.
        ThumbEsistenti = FillThumbAll(PathProject, NameProject, DeviceType, DeviceNum)
        If ThumbEsistenti > 0 Then
            ' A positive count from fillStructureSequence leads to new markers; otherwise
            ' ArraySequence is cleared and old marker pictures removed, so SetAllPosition and
            ' FindLimiti see no sequence.
            If fillStructureSequence(PathProject, NameProject) > 0 Then
                markerCreate()
            Else
                ArraySequence = Nothing
                clearControlsLbl("MarkPicture")
            End If
            ' The frame number labels are refreshed only when thumbnails exist; with none they
            ' keep their earlier text.
            NumPag(indexPictureScroll)
        Else
            ArraySequence = Nothing
            clearControlsLbl("MarkPicture")
        End If
        ' Runs in both branches, so with no thumbnails all four frames receive the empty-frame
        ' picture.
        ContentsScrolling(indexPictureScroll)
    End Sub
    ''' <summary>
    ''' Places the four frame pictures, the four players and the four content picture boxes; each
    ''' player shares its rectangle with the content picture box of the same number, inside the
    ''' frame of that number.
    ''' </summary>
    Public Sub InitPicture_Video()

        With PictureBoxCornice1
            .Location = New Point(V1_CORNICE_LEFT, V_CORNICE_TOP)
            .Size = New Size(V_CORNICE_WIDTH, V_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
        End With
        With AxWindowsMediaPlayerP1
            .Location = New Point(V1_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
        End With
        With PictureBoxCornice2
            .Location = New Point(V2_CORNICE_LEFT, V_CORNICE_TOP)
            .Size = New Size(V_CORNICE_WIDTH, V_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
        End With
        With AxWindowsMediaPlayerP2
            .Location = New Point(V2_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
        End With
        With PictureBoxCornice3
            .Location = New Point(V3_CORNICE_LEFT, V_CORNICE_TOP)
            .Size = New Size(V_CORNICE_WIDTH, V_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
        End With
        With AxWindowsMediaPlayerP3
            .Location = New Point(V3_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
        End With
        With PictureBoxCornice4
            .Location = New Point(V4_CORNICE_LEFT, V_CORNICE_TOP)
            .Size = New Size(V_CORNICE_WIDTH, V_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
        End With
        With AxWindowsMediaPlayerP4
            .Location = New Point(V4_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
        End With


        With PictureBoxContent1
            .Location = New Point(V1_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
            ' DoEvents lets pending window messages, such as repaints, run between the layout of
            ' each content box.
            My.Application.DoEvents()
        End With
        With PictureBoxContent2
            .Location = New Point(V2_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
            My.Application.DoEvents()
        End With
        With PictureBoxContent3
            .Location = New Point(V3_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
            My.Application.DoEvents()
        End With
        With PictureBoxContent4
            .Location = New Point(V4_CONTENT_LEFT, V_CONTENT_TOP)
            .Size = New Size(V_CONTENT_WIDTH, V_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage  'or .StretchImage or .CenterImage or . Zoom
            My.Application.DoEvents()
        End With
    End Sub

#End Region
#Region "LOAD_CONTENTS"
    ''' <summary>
    ''' Draws one page of four frames, starting with the 1-based thumbnail indexInitThumb, loading
    ''' images for tablet and image devices and starting muted looping players for video devices.
    ''' </summary>
    Public Sub ContentsScrolling(indexInitThumb As Short)
        Dim CornyceCont As Short = indexInitThumb - 1
        Dim indexcorrente As Integer
        ' MaxNumThumb drops to 0 when arrayThumbnail is Nothing, so every frame falls through to
        ' the empty-frame picture.
        MaxNumThumb = 0
        If Not IsNothing(arrayThumbnail) Then
            MaxNumThumb = arrayThumbnail.Length
        End If
        ' indexcorrente takes four consecutive values, and the Select Case maps them in order to
        ' frames 1 to 4; indexcorrente - 1 is the zero-based array index of each frame's
        ' thumbnail.
        For indexcorrente = indexInitThumb To indexInitThumb + 3
            Select Case indexcorrente
                Case indexInitThumb 'disegno la prima cornice
                    Dim OldImage As Image = PictureBoxContent1.Image
                    ' CornyceCont is the array index of the frame's thumbnail, compared with the
                    ' thumbnail count. With indexInitThumb 1 and two thumbnails, frames 1 and 2
                    ' get media and frames 3 and 4 get the empty-frame picture.
                    If CornyceCont < MaxNumThumb Then
                        ' Tablet file names are stored relative to PathProject, while image and
                        ' video file names are used as full paths.
                        If DeviceType = "T" Then
                            PictureBoxContent1.Image = System.Drawing.Image.FromFile(PathProject & arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "I" Then
                            PictureBoxContent1.Image = System.Drawing.Image.FromFile(arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "V" Then
                            ' The player is set to loop silently with no controls; this first
                            ' frame checks that the file exists and shows a message instead of
                            ' loading a missing one.
                            With AxWindowsMediaPlayerP1
                                .settings.setMode("loop", True)
                                .settings.volume = 0
                                .uiMode = "none"
                                If My.Computer.FileSystem.FileExists(arrayThumbnail(indexcorrente - 1).FileName) Then
                                    .URL = arrayThumbnail(indexcorrente - 1).FileName
                                    .Visible = True
                                Else
                                    MsgBoxPMS("File not exists", "Ok", Response)
                                End If
                            End With
                        End If
                        PictureBoxContent1.Visible = True
                    Else
                        ' Tablet devices get the TABLET_EMPTY picture in unused frames and all
                        ' other device types get CORNICE_VUOTA.
                        PictureBoxContent1.Image = IIf(DeviceType = "T",
                                                    classPMS.ImgByResources("TABLET_EMPTY", "devices_handler"),
                                                    classPMS.ImgByResources("CORNICE_VUOTA", "devices_handler"))
                        PictureBoxContent1.Visible = True
                    End If
                    ' The replaced image is disposed to release its resources and, for images from
                    ' Image.FromFile, the lock on the file; the identity check avoids disposing
                    ' the image still on show.
                    If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxContent1.Image Then OldImage.Dispose()
                Case indexInitThumb + 1 'disegno la seconda  cornice
                    Dim OldImage As Image = PictureBoxContent2.Image
                    If CornyceCont < MaxNumThumb Then
                        If DeviceType = "T" Then
                            PictureBoxContent2.Image = System.Drawing.Image.FromFile(PathProject & arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "I" Then
                            PictureBoxContent2.Image = System.Drawing.Image.FromFile(arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "V" Then
                            With AxWindowsMediaPlayerP2
                                .settings.setMode("loop", True)
                                .settings.volume = 0
                                .uiMode = "none"
                                .URL = arrayThumbnail(indexcorrente - 1).FileName
                                .Visible = True
                            End With
                        End If
                        PictureBoxContent2.Visible = True
                    Else
                        PictureBoxContent2.Image = IIf(DeviceType = "T",
                                                    classPMS.ImgByResources("TABLET_EMPTY", "devices_handler"),
                                                    classPMS.ImgByResources("CORNICE_VUOTA", "devices_handler"))

                        PictureBoxContent2.Visible = True
                    End If
                    If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxContent2.Image Then OldImage.Dispose()
                Case indexInitThumb + 2 'disegno la terza cornice
                    Dim OldImage As Image = PictureBoxContent3.Image
                    If CornyceCont < MaxNumThumb Then
                        If DeviceType = "T" Then
                            PictureBoxContent3.Image = System.Drawing.Image.FromFile(PathProject & arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "I" Then
                            PictureBoxContent3.Image = System.Drawing.Image.FromFile(arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "V" Then
                            With AxWindowsMediaPlayerP3
                                .settings.setMode("loop", True)
                                .settings.volume = 0
                                .uiMode = "none"
                                .URL = arrayThumbnail(indexcorrente - 1).FileName
                                .Visible = True
                            End With
                        End If
                        PictureBoxContent3.Visible = True
                    Else
                        PictureBoxContent3.Image = IIf(DeviceType = "T",
                                                    classPMS.ImgByResources("TABLET_EMPTY", "devices_handler"),
                                                    classPMS.ImgByResources("CORNICE_VUOTA", "devices_handler"))

                        PictureBoxContent3.Visible = True
                    End If
                    If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxContent3.Image Then OldImage.Dispose()
                Case indexInitThumb + 3 'disegno la 4' cornice
                    Dim OldImage As Image = PictureBoxContent4.Image
                    If CornyceCont < MaxNumThumb Then
                        If DeviceType = "T" Then
                            PictureBoxContent4.Image = System.Drawing.Image.FromFile(PathProject & arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "I" Then
                            PictureBoxContent4.Image = System.Drawing.Image.FromFile(arrayThumbnail(indexcorrente - 1).FileName)
                        ElseIf DeviceType = "V" Then
                            With AxWindowsMediaPlayerP4
                                .settings.setMode("loop", True)
                                .settings.volume = 0
                                .uiMode = "none"
                                .URL = arrayThumbnail(indexcorrente - 1).FileName
                                .Visible = True
                            End With
                        End If
                        PictureBoxContent4.Visible = True
                    Else
                        PictureBoxContent4.Image = IIf(DeviceType = "T",
                                                    classPMS.ImgByResources("TABLET_EMPTY", "devices_handler"),
                                                    classPMS.ImgByResources("CORNICE_VUOTA", "devices_handler"))
                        PictureBoxContent4.Visible = True
                    End If
                    If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxContent4.Image Then OldImage.Dispose()
            End Select
            ' Advances in step with indexcorrente, so the next frame compares the next array index
            ' with the thumbnail count.
            CornyceCont += 1
        Next indexcorrente
        ' Each redraw hides any warning left by SetAllPosition.
        LabelWarning.Visible = False
    End Sub
#End Region
#Region "DRAWING"
    ''' <summary>
    ''' This Sub module will draw in label as same as index picture of thumbnail.
    ''' for TEST AREA
    ''' </summary>
    Public Sub NumPag(initNumPage As Short)
        ' The labels show four consecutive numbers from initNumPage, for example 5, 6, 7 and 8
        ' when initNumPage is 5.
        LabelThmb_1.Text = initNumPage.ToString
        LabelThmb_2.Text = initNumPage + 1.ToString
        LabelThmb_3.Text = initNumPage + 2.ToString
        LabelThmb_4.Text = initNumPage + 3.ToString
    End Sub


#End Region
#Region "OUT_MEDIA"
    ''' <summary>
    ''' Shows a tablet file in the floating tablet form, only when show_form_float is set; a missing
    ''' file gives a message and leaves the form as it was.
    ''' </summary>
    Public Sub OutFloatTablet(FileImgName As String)
        If show_form_float Then
            If Not My.Computer.FileSystem.FileExists(FileImgName) Then
                MsgBox("Il file : " & FileImgName & "non esiste")
                Exit Sub
            End If
            FormTablet.Show()
            FormTablet.display_contentsTablet(FileImgName)
        End If
    End Sub
    ''' <summary>
    ''' A missing image file is replaced by the logo image under the executable's Media_files
    ''' folder, so the floating image form always gets something to display.
    ''' </summary>
    Public Sub OutFloatImage(FileImgName As String)
        If show_form_float Then
            If Not My.Computer.FileSystem.FileExists(FileImgName) Then
                FileImgName = dirEseguibile & "\Media_files\logomusic_O.jpeg"
            End If
            FormImage.Show()
            FormImage.display_contentsImage(FileImgName)
        End If
    End Sub
    ''' <summary>
    ''' In the default "VIDEO" mode an existing file is loaded and played, and a missing one is
    ''' replaced by the logo image; any other mode loads the file, or the logo when it is missing,
    ''' as a still image.
    ''' </summary>
    Public Sub OutFloatVideo(FileOut As String, Optional ByVal OutVideoImg As String = "VIDEO")
        If show_form_float Then
            If OutVideoImg = "VIDEO" Then
                If Not My.Computer.FileSystem.FileExists(FileOut) Then
                    FileOut = dirEseguibile & "\Media_files\logomusic_O.jpeg"
                    FormVideo.load_img(FileOut)
                    FormVideo.Show()
                Else
                    FormVideo.load_video(FileOut)
                    FormVideo.play_video()
                    FormVideo.Show()
                End If
            Else
                If Not My.Computer.FileSystem.FileExists(FileOut) Then
                    FileOut = dirEseguibile & "\Media_files\logomusic_O.jpeg"
                End If
                FormVideo.load_img(FileOut)
                FormVideo.Show()
            End If
        End If
    End Sub

#End Region
#Region "POSITION"
    ''' <summary>
    ''' Use only if you want refresh de barr.
    ''' </summary>
    Public Sub SetAllPosition(ByVal X_PosBar As Double)
        '-----------------------------------------------------------------------
        ' X_PosBar = Valore impostato dal progress bar per settare la Posizione
        ' X_PosBarset = Valore scalato per ottenere la Posizione Tempo sulla barra
        ' CurrentPositionPlayerSet = Valore scalato per ottenere la Posizione Tempo  
        '
        ' Vengono gestiti i 3 tempi dei media player
        '
        '-----------------------------------------------------------------------
        Dim fillTotTime As Double
        Dim i As Short
        Dim media1 As Double
        Dim TimeFromStartDecimal As Double
        Dim ptrPlayer1 As Short


        Dim MinMet As String = ""
        Dim FairDecSecond As Double
        Dim DiffSecond As String
        ' Scales the pixel position to the bar's range; with ProgressBarXsize 500, Maximum 1000
        ' and X_PosBar 250, Value becomes 500.
        ProgressBarPL1.Value = X_PosBar * ProgressBarPL1.Maximum / ProgressBarXsize
        Dim MinSecond As String
        My.Application.DoEvents()
        fillTotTime = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        ' Seconds at the pointer: with a 200-second song, X_PosBar 250 and ProgressBarXsize 500,
        ' this gives 100 seconds.
        CurrentPositionPlayerSet = (X_PosBar * fillTotTime) / ProgressBarXsize
        ' For 100.37 s: Fix(100.37) \ 60 gives "01", Fix(100.37) Mod 60 gives "40", and the
        ' tenths field gives 3, so the label reads "01:40:3".
        MinSecond = Format(Fix(CurrentPositionPlayerSet) \ 60, "0#")
        DiffSecond = Format(Fix(CurrentPositionPlayerSet) Mod 60, "0#")
        FairDecSecond = (CurrentPositionPlayerSet - Int(CurrentPositionPlayerSet)) * 10
        If DiffSecond = "60" Then DiffSecond = "00"

        LabelTime.Text = MinSecond & ":" & DiffSecond & ":" & Int(FairDecSecond).ToString

        My.Application.DoEvents()
        If Not IsNothing(ArraySequence) Then
            'MAIN
            media1 = (fillTotTime / ProgressBarPL1.Maximum) * ProgressBarPL1.Value
            i = 0
            For i = 0 To UBound(ArraySequence)
                ' TimeFromStart is kept in tenths of a second, so 1005 becomes 100.5 seconds for
                ' the comparison with media1.
                TimeFromStartDecimal = ArraySequence(i).TimeFromStart / 10
                If TimeFromStartDecimal > media1 Then Exit For
            Next i
            ' When the loop stops at the first entry that starts after media1, entry i - 1 is the
            ' media in force; if no entry starts later, i ends at UBound + 1 and the last entry is
            ' used.
            If i > 0 Then
                If DeviceType = "T" Then
                    OutFloatTablet(PathProject & ArraySequence(i - 1).FileName)
                ElseIf DeviceType = "I" Then
                    OutFloatImage(ArraySequence(i - 1).FileName)
                ElseIf DeviceType = "V" Then
                    OutFloatVideo(ArraySequence(i - 1).FileName)
                    ' Rempositioning Player
                    For ptrPlayer1 = 0 To UBound(arrayThumbnail)
                        If ArraySequence(i - 1).FileName = arrayThumbnail(ptrPlayer1).FileName Then
                            Select Case ptrPlayer1 + 1 - indexPictureScroll
                                Case 0
                                    AxWindowsMediaPlayerP1.URL = ArraySequence(i - 1).FileName
                                Case 1
                                    AxWindowsMediaPlayerP2.URL = ArraySequence(i - 1).FileName
                                Case 2
                                    AxWindowsMediaPlayerP3.URL = ArraySequence(i - 1).FileName
                                Case 3
                                    AxWindowsMediaPlayerP4.URL = ArraySequence(i - 1).FileName
                            End Select
                            Exit For
                        End If
                    Next ptrPlayer1
                End If
            Else
                ' Reached when the first entry already starts after the pointer, so no media is in
                ' force and the warning label is shown instead.
                outLabelWarning(LabelWarning, True, INDEX_NO_ZERO, True, 2000, False)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Returns the horizontal range a dragged marker may move in: from the previous marker's
    ''' position to the next one's, or to the bar's edges at the ends; the 6 matches the marker
    ''' width used in markerCreate.
    ''' </summary>
    Public Sub FindLimiti(xMarker As Integer, ByRef LimInf As Integer, ByRef LimSup As Integer)
        Dim i As Short
        ' With fewer than three sequence entries the marker may move across the whole bar.
        If UBound(ArraySequence) < 2 Then
            LimInf = ProgressBarPL1.Left - 6
            LimSup = ProgressBarPL1.Left + ProgressBarXsize - 6
            GoTo uscita
        End If
        i = 0
        For i = 0 To UBound(ArraySequence)
            If xMarker = ArraySequence(i).x_marker Then Exit For
        Next
        ' i is 0 only when xMarker matches entry 0, which is bounded below by the start of the
        ' bar.
        If i < 1 Then
            LimInf = ProgressBarPL1.Left - 6
        Else
            LimInf = ArraySequence(i - 1).x_marker
        End If
        ' The last entry is bounded above by the end of the bar, the others by the next marker.
        ' If xMarker matches no entry, i ends past UBound and this branch is taken.
        If i > UBound(ArraySequence) - 1 Then
            LimSup = ProgressBarPL1.Left + ProgressBarXsize - 6
        Else
            LimSup = ArraySequence(i + 1).x_marker
        End If
' Jump target that lets the short-sequence case skip the search.
uscita:
    End Sub
#End Region
#Region "DB_SEQUENCE"

    ''' <summary>
    ''' Inserisce nell'array arrayThumb(x) degli oggetti ThumbBlock i records della tabella devicedata.
    ''' per inizializare il visualizzatore delle cornici Thumbnail.
    ''' </summary>
    Private Function FillThumbAll(ByVal PathP As String, ByVal NameP As String, ByVal DeviceType As String, _
                             ByVal DeviceNum As Short) As Short
        ' Opens the project database file PathP + NameP as an SQLite version 3 source.
        Dim filedb As String = "Data Source=" + PathP + NameP + ";Version=3;"
        Dim indexSeq As Short = 0
        Dim DeviceType2 As String = ""
        ' Cleared first so a song or device with no usable rows leaves arrayThumbnail as Nothing
        ' and a count of 0.
        arrayThumbnail = Nothing
        Dim TotaTimeFromStartDecimal As Double = 0


        objConn = New SQLiteConnection(filedb)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        ' Parameters select rows for the current song, device type and device number; ordering by
        ' CodeFileName sets the order of the thumbnail frames.
        objCommand.CommandText = "SELECT * FROM devicedata WHERE (idSong=@idSong " &
                                 "AND DeviceType=@DeviceType " &
                                 "AND DeviceNum=@DeviceNum) order by CodeFileName"
        objCommand.Parameters.AddWithValue("@idSong", idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read() = True
            ' Tablet rows are always kept, image and video rows only when their file exists on
            ' disk, and rows of any other type are skipped.
            If objReader("DeviceType") = "T" Or
               ((objReader("DeviceType") = "I" Or objReader("DeviceType") = "V") _
                And My.Computer.FileSystem.FileExists(objReader("FileName"))) Then
                ' The array grows by one element per kept row, so indexSeq ends equal to the
                ' number of elements and is returned as the count.
                ReDim Preserve arrayThumbnail(indexSeq)
                With arrayThumbnail(indexSeq)
                    .IdDevice = objReader("Id")
                    .idsong = objReader("IdSong")
                    .DeviceType = objReader("DeviceType")
                    .DeviceNum = objReader("DeviceNum")
                    .CodeFileName = objReader("CodeFileName")
                    .FileName = objReader("FileName")
                End With
                indexSeq += 1
            End If
        Loop
        objConn.Close()
        Return indexSeq
    End Function

#End Region
#Region "MARKER_HANDLER"


    ''' <summary>
    ''' Rebuilds the marker pictures above the bar from ArraySequence, giving each one the mouse
    ''' handlers used for dragging.
    ''' </summary>
    Private Sub markerCreate()
        Dim with_mark As Short = 6
        Dim height_mark As Short = 47
        Dim leftPos_mark As Short = ProgressBarPL1.Left
        ' Places each marker so its bottom edge sits on the top edge of the bar.
        Dim topPos_mark As Short = ProgressBarPL1.Top - height_mark
        Dim upper_mark As Short = 0
        Dim LowerMark As Short = ProgressBarPL1.Left + ProgressBarXsize
        ' Removing the old markers first keeps repeated calls from stacking duplicate pictures.
        clearControlsLbl("MarkPicture")
        Dim i As Short

        If Not IsNothing(ArraySequence) Then

            ' Starts at 1, so entry 0 gets no marker; marker i is named MarkPicture(i - 1) and the
            ' name is stored in NameMark to link the picture back to its entry.
            For i = 1 To UBound(ArraySequence)
                Dim pic = New PictureBox
                With pic
                    .Name = "MarkPicture" & (i - 1).ToString
                    ArraySequence(i).NameMark = .Name
                    .BackColor = Color.Transparent
                    ' The marker colour follows the device number shown in LabelNDevice; values
                    ' other than 1, 2 or 3 leave the marker without a background image.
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
                    .Left = ArraySequence(i).x_marker
                    .Top = topPos_mark
                    .Width = with_mark
                    .Height = height_mark
                    Me.Controls.Add(pic)
                    ' The handlers are attached per picture, and FindLimiti supplies the range a
                    ' marker may be dragged within.
                    AddHandler .MouseDown, AddressOf Mark_MouseClick
                    AddHandler .MouseMove, AddressOf Mark_MouseMove
                    AddHandler .MouseUp, AddressOf Mark_MouseUp
                    AddHandler .MouseEnter, AddressOf Mark_MouseEnter
                    AddHandler .MouseLeave, AddressOf Mark_MouseLeave
                End With
            Next i
        End If
    End Sub
#End Region
End Class
