' Loads a playlist's songs from the project's SQLite database and sets up the device screen for
' the chosen song. fillIndexSong fills arrayIndexSong with song ids in SongSequence order.
' Prev_song and next_song step through that array in a cycle and pass the chosen id to
' initSongDevices, which loads the song, prepares the two audio players, takes the cover flag and
' device type for the current device number, then calls InitDevice. InitDevice lays out the
' picture boxes for device type "T", "I" or "V", loads thumbnails and sequence markers, and
' reloads the automation setting. All of this works through form-level fields such as
' IndexArrayIdSong, DeviceType, ArraySequence and PlayPressed, so fillIndexSong must run before
' the song navigation is used.
Imports System.IO
Imports System.Data.SQLite


Partial Public Class FormMainDevice
    Inherits Form

    ''' <summary>
    ''' Places the mode, audio, float and playlist panels and sets their defaults: Auto mode, audio
    ''' track 1 and float off. Lime marks the selected button and white the unselected one.
    ''' </summary>
    Sub init_menu()
        PanelMode.Top = TOP_PANEL_MODE
        PanelMode.Left = LEFT_PANELS
        ButtonMode_Manual.ForeColor = Color.White
        ButtonMode_Auto.ForeColor = Color.Lime
        CheckBoxNoAutomation.Checked = False
        LabelMode.Text = "AUTOMATION"
        ' Writes the no-automation flag, which was just cleared, through SetAutomatioManual for
        ' the current device number, so the stored setting matches the Auto default shown.
        SetAutomatioManual(pathProject, nameProject, CheckBoxNoAutomation.Checked, DeviceNum)
        PanelAudio.Left = LEFT_PANELS
        PanelAudio.Top = TOP_PANEL_AUDIO
        ButtonAudio1.ForeColor = Color.Lime
        ButtonAudio2.ForeColor = Color.White
        RadioButtonA1.Checked = True
        PanelFloat.Left = LEFT_PANELS
        PanelFloat.Top = TOP_PANEL_FLOAT
        ButtonFloat_Yes.ForeColor = Color.White
        ButtonFloat_No.ForeColor = Color.Lime
        show_form_float = False

        Dim indice As Short
        With Me.PanelPList
            .Visible = False
            .Left = LEFT_PANELS
            .Top = TOP_PANEL_PLIST
            ' fillPListName returns the number of playlists. When it returns zero, the message
            ' below is shown and End terminates the whole application.
            If fillPListName(pathProject, nameProject) > 0 Then
                ' The panel grows 15 pixels for each playlist after the first. For example, four
                ' playlists give UBound 3, so the height is 35 + 45 = 80.
                .Height = 35 + 15 * UBound(array_plist)
                ' The width is 15 plus the value char_detect returns for the playlist names in
                ' Arial 8.25.
                .Width = 15 + ClassPMS_Support.char_detect(array_plist, "Arial", 8.25F)
                CreateLabelPList()
                ' Finds the label whose Name equals the current playlist label text, highlights it
                ' and stores its name in PPlist_name_old. The search stops at the first match.
                For indice = 0 To .Controls.Count - 1
                    If LabelPlayList.Text = .Controls(indice).Name Then
                        .Controls(indice).ForeColor = Color.Lime
                        PPlist_name_old = .Controls(indice).Name
                        Exit For
                    End If
                Next

            Else
                MsgBoxPMS("Nothing PList", "Ok", Response)
                End
            End If

        End With

    End Sub

    ''' <summary>
    ''' Mutes the four preview players and the video form's player. Audible playback goes through
    ''' AxWindowsMediaPlayer1 and AxWindowsMediaPlayer2.
    ''' </summary>
    Public Sub init_media_player()
        AxWindowsMediaPlayerP1.settings.volume = 0
        AxWindowsMediaPlayerP2.settings.volume = 0
        AxWindowsMediaPlayerP3.settings.volume = 0
        AxWindowsMediaPlayerP4.settings.volume = 0
        FormVideo.AxWindowsMediaPlayer2.settings.volume = 0
    End Sub
    ''' <summary>
    ''' Returns how many songs belong to the playlist idPList and stores their idSONG values in
    ''' order. PathP and NameP are joined with no separator, so PathP must already end with one.
    ''' </summary>
    Public Function fillIndexSong(ByVal PathP As String, ByVal NameP As String, ByVal idPList As String) As Integer
        Dim connectionString As String
        Dim i As Short = 0

        connectionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connectionString)
        objConn.Open()
        objCommand = objConn.CreateCommand

        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList ORDER BY SongSequence"
        ' The playlist id is bound as a parameter rather than joined into the SQL text.
        objCommand.Parameters.AddWithValue("@idPList", idPList)
        objReader = objCommand.ExecuteReader()

        ' Reset first, so a playlist with no rows leaves arrayIndexSong as Nothing and returns 0.
        ' Prev_song and next_song call UBound on this array, so they need at least one song
        ' loaded.
        arrayIndexSong = Nothing
        Do While (objReader.Read())
            ' The array grows by one slot for each row. The counter is a Short, so more than 32767
            ' rows would overflow it.
            ReDim Preserve arrayIndexSong(i)
            arrayIndexSong(i) = CStr(objReader("idSONG"))
            i += 1
        Loop

        objConn.Close()
        ' For example, three matching rows fill indices 0 to 2 and return 3.
        Return i
    End Function

    Public Sub initSongDevices(ByVal indicePL As String, ByVal IndicePLSong As String, ByVal deviceNum As Short)
        Dim indSong As Short = 0
        ' When this call fails and indSong is 0, the playlist is reported as having no songs. Any
        ' other indSong value is treated as a query failure, and End then stops the application.
        If _
            fill_all_items_of_song(pathProject, nameProject, indicePL, IndicePLSong, idSongPublic, SongName, Song1ToPlay,
                                   Song2ToPlay, TimeSong1, TimeSong2, TypeDevice1, TypeDevice2, TypeDevice3, CoverPage,
                                   CoverPage1Visible, CoverPage2Visible, CoverPage3Visible, indSong) Then

            ' "--" marks a missing audio track. Setting the URL and then calling stop loads the
            ' file without playing it.
            If Not Song1ToPlay = "--" Then
                AxWindowsMediaPlayer1.URL = Song1ToPlay
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
            End If
            If Not Song2ToPlay = "--" Then
                AxWindowsMediaPlayer2.URL = Song2ToPlay
                AxWindowsMediaPlayer2.Ctlcontrols.stop()
            End If
            ' Only device numbers 1 to 3 are handled. Any other number keeps the previous
            ' CoverPageVisible and DeviceType. DeviceType is the first character of the type
            ' string, and InitDevice compares it with "T", "I" and "V". An empty type string would
            ' make Substring throw.
            If deviceNum = 1 Then
                CoverPageVisible = CoverPage1Visible
                DeviceType = TypeDevice1.Substring(0, 1)
            ElseIf deviceNum = 2 Then
                CoverPageVisible = CoverPage2Visible
                DeviceType = TypeDevice2.Substring(0, 1)
            ElseIf deviceNum = 3 Then
                CoverPageVisible = CoverPage3Visible
                DeviceType = TypeDevice3.Substring(0, 1)
            End If
            ' Old sequence markers are removed before InitDevice rebuilds them for the new song.
            clearControlsLbl("MarkPicture")
            InitDevice()
            InitMediaPlayer()
            ' Playback position, progress bar and elapsed-time label start again from zero for the
            ' newly loaded song.
            CurrentPositionPlayerSet = 0
            ProgressBarPL1.Value = 0
            LabelTime.Text = "00:00:0"
        Else
            If indSong = 0 Then
                MsgBoxPointer = "PList whithout songs"
                MsgBoxLook = "Ok"
                FormMsg.ShowDialog()
            Else
                MsgBoxPointer = "Query error line 1977"
                MsgBoxLook = "Ok"
                FormMsg.ShowDialog()
                End
            End If
        End If

    End Sub

    Public Sub InitMediaPlayer()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        AxWindowsMediaPlayer2.Ctlcontrols.stop()
    End Sub

    ''' <summary>
    ''' Highlights thumbnail label 1 to 4. Any other value, such as the -1 that InitDevice passes
    ''' when a cover page is shown, leaves all four white. DoEvents repaints the labels at once.
    ''' </summary>
    Public Sub SetLabel(ByVal SetLabelValue As Short)

        LabelThmb_1.ForeColor = Color.White
        LabelThmb_2.ForeColor = Color.White
        LabelThmb_3.ForeColor = Color.White
        LabelThmb_4.ForeColor = Color.White

        Select Case SetLabelValue
            Case 1
                LabelThmb_1.ForeColor = Color.Lime
            Case 2
                LabelThmb_2.ForeColor = Color.Lime
            Case 3
                LabelThmb_3.ForeColor = Color.Lime
            Case 4
                LabelThmb_4.ForeColor = Color.Lime
        End Select

        My.Application.DoEvents()

    End Sub
    Public Sub InitDevice()
        Dim Time_Former As String
        Dim Time_Latter As String
        Dim Total_Time As Double
        Dim Value_T As Short


        ProgressBarPL1.Value = 0
        PointerThumb = 1
        PositionLabel = 1


        ' With a cover page visible, no thumbnail label is highlighted. Otherwise label 1 is
        ' highlighted.
        If CoverPageVisible Then
            SetLabel(-1)
        Else
            SetLabel(PositionLabel)
        End If
        indexPictureScroll = 0
        PointerThumb = 0

        ' The total time comes from the selected audio track. For example, 125.7 seconds is cut by
        ' Fix to 125, which gives 125 \ 60 = 2 and 125 Mod 60 = 5, shown as "02:05". Minutes above
        ' 99 show three digits.
        Total_Time = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        Time_Former = Format((Fix(Total_Time) \ 60), "0#")
        Time_Latter = Format((Fix(Total_Time) Mod 60), "0#")
        LabelTotalTime.Text = Time_Former & ":" & Time_Latter
        CurrentPositionPlayerSet = 1

        indexPictureScroll = 1


        ' Sets the background and picture-box layout for the device type. An unknown type only
        ' shows a message, and the method goes on.
        If DeviceType = "T" Then

            Me.BackgroundImage = classPMS.ImgByResources("SFONDO_TABLET", "devices_handler")
            InitPicture_Tablet()
        ElseIf DeviceType = "I" Then
            Me.BackgroundImage = classPMS.ImgByResources("SFONDO_IMG", "devices_handler")
            InitPicture_Image()

        ElseIf DeviceType = "V" Then
            Me.BackgroundImage = classPMS.ImgByResources("SFONDO_VIDEO", "devices_handler")
            InitPicture_Video()

        Else
            MsgBoxPMS("Device = " & DeviceType & "??", "Ok", Response)
        End If

        My.Application.DoEvents()
        ' The preview players are hidden and their URLs cleared before the thumbnails for the new
        ' song are loaded.
        AxWindowsMediaPlayerP1.Visible = False
        AxWindowsMediaPlayerP1.URL = ""
        AxWindowsMediaPlayerP2.Visible = False
        AxWindowsMediaPlayerP2.URL = ""
        AxWindowsMediaPlayerP3.Visible = False
        AxWindowsMediaPlayerP3.URL = ""
        AxWindowsMediaPlayerP4.Visible = False
        AxWindowsMediaPlayerP4.URL = ""

        ' FillThumbAll returns the thumbnail count. Markers are built only when there are
        ' thumbnails and fillStructureSequence also finds a sequence. Otherwise ArraySequence is
        ' set to Nothing, which backPosition checks.
        Value_T = FillThumbAll(pathProject, nameProject, DeviceType, DeviceNum)
        If Value_T > 0 Then
            indexPictureScroll = 1
            If fillStructureSequence(pathProject, nameProject) > 0 Then
                markerCreate()
            Else
                ArraySequence = Nothing
                clearControlsLbl("MarkPicture")
            End If
            NumPag(indexPictureScroll)
        Else
            ArraySequence = Nothing
            clearControlsLbl("MarkPicture")
        End If


        ' OutFirst and ContentsScrolling run only when thumbnails exist. An exception from the
        ' scrolling is shown as a message and does not propagate.
        If Value_T > 0 Then
            OutFirst()
            Try
                ContentsScrolling(indexPictureScroll)
            Catch ex As Exception
                MsgBoxPMS(ex.Message, "Ok", Response)


            End Try
        End If

        ' The checkbox is reloaded from the setting stored for this device number, so it may
        ' differ from the default set in init_menu.
        CheckBoxNoAutomation.Checked = GetAutomationManual(pathProject, nameProject, DeviceNum)

        DeviceOld = DeviceType
        Me.Focus()

    End Sub
    ''' <summary>
    ''' When not playing: if the progress bar is past 0, both tracks are stopped and the view goes
    ''' back to the first item; at 0 the previous song is loaded instead. When playing, the floating
    ''' window reopens on the first sequence entry, or on the first thumbnail when there is no
    ''' sequence. Only the tablet path adds pathProject to the file name.
    ''' </summary>
    Sub backPosition()
        'back time music to 0

        If Not PlayPressed Then
            If ProgressBarPL1.Value > 0 Then
                If Not (Song1ToPlay = "--") Then
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                End If
                If Not (Song2ToPlay = "--") Then
                    AxWindowsMediaPlayer2.Ctlcontrols.stop()
                End If
                ButtonPlayPause.BackgroundImage = classPMS.ImgByResources("PLAY", "ALL")
                TimerRec.Stop()
                OutFirst()
            Else
                Prev_song()
            End If
        Else
            If Not IsNothing(ArraySequence) Then
                If DeviceType = "T" Then
                    OutFloatTablet(pathProject & ArraySequence(0).FileName)
                ElseIf DeviceType = "I" Then
                    OutFloatImage(ArraySequence(0).FileName)
                ElseIf DeviceType = "V" Then
                    OutFloatVideo(ArraySequence(0).FileName, "VIDEO")
                End If
            Else
                If DeviceType = "T" Then
                    OutFloatTablet(pathProject & arrayThumbnail(0).FileName)
                ElseIf DeviceType = "I" Then
                    OutFloatImage(arrayThumbnail(0).FileName)
                ElseIf DeviceType = "V" Then
                    OutFloatVideo(arrayThumbnail(0).FileName, "VIDEO")
                End If

            End If

        End If

        CurrentPositionPlayerSetVideo = 0
        CurrentPositionPlayerSet = 0

        ProgressBarPL1.Value = 0
        LabelTime.Text = "00:00:0"


        If PlayPressed Then
            ' And binds tighter than Or, so this tests whether track 1 is selected but missing or
            ' track 2 is selected but missing. Playback restarts only when the selected track
            ' exists.
            If RadioButtonA1.Checked And (Song1ToPlay = "--") Or RadioButtonA2.Checked And (Song2ToPlay = "--") Then

                outLabelWarning(LabelWarning, True, "SONG1 or SONG2 empty", True, 2000, False)
            Else
                start_play()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves to the previous song that songExists accepts, then reloads the device view and labels
    ''' for it. The playing state is left as it is.
    ''' </summary>
    Sub Prev_song()
        Dim idSongOther As Boolean = False
        Dim idSong As Integer = 0

        Dim tries As Short = 0
        ' The loop ends at the first accepted song or after UBound + 1 tries. For example, with
        ' three songs, tries reaches 3, which is greater than 2. If no song is accepted, the index
        ' has gone round once and is back at its starting song, and that song is reloaded.
        Do Until idSongOther Or tries > UBound(arrayIndexSong)
            ' Steps back one song and wraps from index 0 to the last index. Songs that songExists
            ' rejects are skipped, each song being tried once at most.
            tries += 1
            IndexArrayIdSong = IIf(IndexArrayIdSong = 0, UBound(arrayIndexSong), IndexArrayIdSong - 1)
            If songExists(pathProject, nameProject, indicePL, arrayIndexSong(IndexArrayIdSong), idSong) Then
                idSongOther = True
            End If

        Loop

        ' Both nested checks test the same flag. When a floating window may be open, all three
        ' floating forms are hidden before the song changes.
        Position_no_zero = False
        If show_form_float Then
            If show_form_float Then
                FormTablet.Hide()
                FormImage.Hide()
                FormVideo.Hide()
            End If

        End If
        ' Content and frame boxes are hidden so the previous song's pictures are not shown while
        ' the new one loads.
        PictureBoxContent1.Visible = False
        PictureBoxContent2.Visible = False
        PictureBoxContent3.Visible = False
        PictureBoxContent4.Visible = False
        PictureBoxCornice1.Visible = False
        PictureBoxCornice2.Visible = False
        PictureBoxCornice3.Visible = False
        PictureBoxCornice4.Visible = False

        indicePLSong = arrayIndexSong(IndexArrayIdSong)
        initSongDevices(indicePL, indicePLSong, DeviceNum)

        ' idSong is the id that songExists produced for the accepted song. When it has no
        ' thumbnails for this device, a warning is shown for 3000 ms.
        If CalNumThumb(pathProject, nameProject, idSong, DeviceNum) = 0 Then
            outLabelWarning(LabelWarning, True, THUMB_EQ_0, True, 3000, False)
        End If

        ' The playlist, song name and device number labels are refreshed from the newly loaded
        ' song.
        LabelPlayList.Text = searchPListName(pathProject, nameProject, indicePL)
        LabelSongName.Text = SongName
        LabelNDevice.Text = DeviceNum.ToString()
    End Sub
    ''' <summary>
    ''' Mirrors Prev_song but steps forward, wrapping from the last index to 0. For example, with
    ''' UBound 4 and index 4, the next index is 0.
    ''' </summary>
    Sub next_song()
        Dim idSongOther As Boolean = False
        Dim idSong As Integer = 0

        Dim tries As Short = 0
        Do Until idSongOther Or tries > UBound(arrayIndexSong)
            tries += 1
            IndexArrayIdSong = IIf(IndexArrayIdSong = UBound(arrayIndexSong), 0, IndexArrayIdSong + 1)
            If songExists(pathProject, nameProject, indicePL, arrayIndexSong(IndexArrayIdSong), idSong) Then
                idSongOther = True
            End If

        Loop

        Position_no_zero = False
        If show_form_float Then
            If show_form_float Then
                FormTablet.Hide()
                FormImage.Hide()
                FormVideo.Hide()
            End If

        End If
        PictureBoxContent1.Visible = False
        PictureBoxContent2.Visible = False
        PictureBoxContent3.Visible = False
        PictureBoxContent4.Visible = False
        PictureBoxCornice1.Visible = False
        PictureBoxCornice2.Visible = False
        PictureBoxCornice3.Visible = False
        PictureBoxCornice4.Visible = False


        indicePLSong = arrayIndexSong(IndexArrayIdSong)
        initSongDevices(indicePL, indicePLSong, DeviceNum)

        If CalNumThumb(pathProject, nameProject, idSong, DeviceNum) = 0 Then
            outLabelWarning(LabelWarning, True, THUMB_EQ_0, True, 3000, False)
        End If

        LabelPlayList.Text = searchPListName(pathProject, nameProject, indicePL)
        LabelSongName.Text = SongName
        LabelNDevice.Text = DeviceNum.ToString()

        ' Unlike Prev_song, this resets the play state and the button icon, so the new song starts
        ' stopped.
        PlayPressed = False
        ButtonPlayPause.BackgroundImage = classPMS.ImgByResources("PLAY", "ALL")
    End Sub


    ''' <summary>
    ''' Repeats InitDevice's total-time and thumbnail steps without changing the layout, the
    ''' background, the preview players or the automation checkbox. ContentsScrolling runs even when
    ''' no thumbnails were found, and no Try surrounds it here.
    ''' </summary>
    Sub init_Tablet()
        Dim Time_Former As String
        Dim Time_Latter As String
        Dim Total_Time As Double
        Dim Value_T As Short

        indexPictureScroll = 0
        PointerThumb = 0

        Total_Time = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        Time_Former = Format((Fix(Total_Time) \ 60), "0#")
        Time_Latter = Format((Fix(Total_Time) Mod 60), "0#")
        LabelTotalTime.Text = Time_Former & ":" & Time_Latter
        CurrentPositionPlayerSet = 1

        indexPictureScroll = 1
        Value_T = FillThumbAll(pathProject, nameProject, DeviceType, DeviceNum)
        If Value_T > 0 Then
            indexPictureScroll = 1
            If fillStructureSequence(pathProject, nameProject) > 0 Then
                markerCreate()
            Else
                ArraySequence = Nothing
                clearControlsLbl("MarkPicture")
            End If
            NumPag(indexPictureScroll)
        Else
            ArraySequence = Nothing
            clearControlsLbl("MarkPicture")
        End If
        ContentsScrolling(indexPictureScroll)
    End Sub


    ''' <summary>
    ''' Lays out the four frame boxes and four content boxes for the tablet view. Each group shares
    ''' one top and one size, and each box has its own left edge. StretchImage fits any picture to
    ''' the box size.
    ''' </summary>
    Sub InitPicture_Tablet()
        With PictureBoxCornice1
            .Location = New Point(T1_CORNICE_LEFT, T_CORNICE_TOP)
            .Size = New Size(T_CORNICE_WIDTH, T_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxCornice2
            .Location = New Point(T2_CORNICE_LEFT, T_CORNICE_TOP)
            .Size = New Size(T_CORNICE_WIDTH, T_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxCornice3
            .Location = New Point(T3_CORNICE_LEFT, T_CORNICE_TOP)
            .Size = New Size(T_CORNICE_WIDTH, T_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxCornice4
            .Location = New Point(T4_CORNICE_LEFT, T_CORNICE_TOP)
            .Size = New Size(T_CORNICE_WIDTH, T_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxContent1
            .Location = New Point(T1_CONTENT_LEFT, T_CONTENT_TOP)
            .Size = New Size(T_CONTENT_WIDTH, T_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxContent2
            .Location = New Point(T2_CONTENT_LEFT, T_CONTENT_TOP)
            .Size = New Size(T_CONTENT_WIDTH, T_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxContent3
            .Location = New Point(T3_CONTENT_LEFT, T_CONTENT_TOP)
            .Size = New Size(T_CONTENT_WIDTH, T_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With PictureBoxContent4
            .Location = New Point(T4_CONTENT_LEFT, T_CONTENT_TOP)
            .Size = New Size(T_CONTENT_WIDTH, T_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

    End Sub

    ''' <summary>
    ''' Same steps as init_Tablet. The thumbnail type comes from the current DeviceType, not from
    ''' the method's name.
    ''' </summary>
    Sub init_image()
        Dim Time_Former As String
        Dim Time_Latter As String
        Dim Total_Time As Double
        Dim Value_T As Short

        indexPictureScroll = 0


        PointerThumb = 0

        Total_Time = IIf(RadioButtonA1.Checked, TimeSong1, TimeSong2)
        Time_Former = Format((Fix(Total_Time) \ 60), "0#")
        Time_Latter = Format((Fix(Total_Time) Mod 60), "0#")
        LabelTotalTime.Text = Time_Former & ":" & Time_Latter
        CurrentPositionPlayerSet = 1

        indexPictureScroll = 1
        Value_T = FillThumbAll(pathProject, nameProject, DeviceType, DeviceNum)
        If Value_T > 0 Then
            indexPictureScroll = 1
            If fillStructureSequence(pathProject, nameProject) > 0 Then
                markerCreate()
            Else
                ArraySequence = Nothing
                clearControlsLbl("MarkPicture")
            End If
            NumPag(indexPictureScroll)
        Else
            ArraySequence = Nothing
            clearControlsLbl("MarkPicture")
        End If
        ContentsScrolling(indexPictureScroll)
    End Sub

    ''' <summary>
    ''' Tablet-style layout using the I_ constants. DoEvents after each box repaints the form box by
    ''' box while the layout changes.
    ''' </summary>
    Sub InitPicture_Image()
        With PictureBoxCornice1
            .Location = New Point(I1_CORNICE_LEFT, I_CORNICE_TOP)
            .Size = New Size(I_CORNICE_WIDTH, I_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxCornice2
            .Location = New Point(I2_CORNICE_LEFT, I_CORNICE_TOP)
            .Size = New Size(I_CORNICE_WIDTH, I_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxCornice3
            .Location = New Point(I3_CORNICE_LEFT, I_CORNICE_TOP)
            .Size = New Size(I_CORNICE_WIDTH, I_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxCornice4
            .Location = New Point(I4_CORNICE_LEFT, I_CORNICE_TOP)
            .Size = New Size(I_CORNICE_WIDTH, I_CORNICE_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxContent1
            .Location = New Point(I1_CONTENT_LEFT, I_CONTENT_TOP)
            .Size = New Size(I_CONTENT_WIDTH, I_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxContent2
            .Location = New Point(I2_CONTENT_LEFT, I_CONTENT_TOP)
            .Size = New Size(I_CONTENT_WIDTH, I_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxContent3
            .Location = New Point(I3_CONTENT_LEFT, I_CONTENT_TOP)
            .Size = New Size(I_CONTENT_WIDTH, I_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
        With PictureBoxContent4
            .Location = New Point(I4_CONTENT_LEFT, I_CONTENT_TOP)
            .Size = New Size(I_CONTENT_WIDTH, I_CONTENT_HEIGHT)
            .SizeMode = PictureBoxSizeMode.StretchImage
            My.Application.DoEvents()
        End With
    End Sub


End Class
