' Keeps the device 2 and device 3 preview panes and the MIDI marker track in step with the form's
' project data and audio progress. init_device3 reloads the device 3 sequence and lays out its
' frame. It picks the first content to show (cover page, first sequence file, a searched file or a
' fallback logo), then calls SwitchCornice3. Each SwitchCornice call flips toggleP2 or toggleP3.
' It alternates between a highlighted frame that reloads the sequence and draws markers, and a
' plain frame that clears them. The SetAllPositionDevice methods turn the progress bar into a song
' time and show the last sequence entry already reached, while init_midi rebuilds the MIDI
' sequence from the INI module list and fills the code labels.
Imports HandlerImgDLL
Imports PMS_SupportDLL
Imports AxWMPLib


Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    ' **************************************************************************
    'flag per disabilitazione midi solo durante stati di simulazione

    '   gestione cover Page

    '**************************************************************************
    'variabile che rappresenta la struttura contenente le macro del file .ini
    '**************************************************************************
    'dll di gestione delle immagini grafiche
    '***********************************************************************
    '           STRUTTURA CHE GESTISCE LE SEQUENCE SU OGNI DEVICE
    '***********************************************************************

    Public Sub SetAllPositionDevice_2()
        ' While no sequence has been loaded for device 2, the method does nothing at all.
        If Not IsNothing(ArraySequence2) Then
            Dim indexSeq As Int16 = 0
            ' The song length is TimeSong1 while the audio label reads "Audio 1", otherwise
            ' TimeSong2; IIf evaluates both, which is harmless for plain fields.
            Dim timeSong As Double = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
            ' Scales the progress bar into song time. Example: Maximum 100, Value 50 and timeSong
            ' 20 give position 10.
            Dim position As Double = timeSong / ProgressBarPL1.Maximum * ProgressBarPL1.Value

            ' Stops at the first entry whose TimeFromStart divided by 10 is later than position.
            ' Continuing the example, times 0, 5 and 12 stop the loop at index 2, so entry 1 is
            ' shown. With position 30 no entry is later, so the loop runs out, leaving indexSeq at
            ' UBound + 1 = 3 and selecting the last entry, 2.
            For indexSeq = 0 To UBound(ArraySequence2)
                Dim timePic As Double = (ArraySequence2(indexSeq).TimeFromStart / 10)

                If (timePic > position) Then
                    Exit For
                End If
            Next

            ' indexSeq - 1 is the last entry already reached; zero means position is still before
            ' the first entry, so the pane is left as it is.
            If indexSeq > 0 Then
                ' The picture shown before; disposed below once it is replaced.
                Dim OldImage As Image = PictureBoxDevice2Contens.Image
                ' Tablet entries hold names joined to pathProject, while image and video entries
                ' are used as given. A missing file shows a resource logo instead of failing:
                ' LOGO_MUSIC_V for tablets, LOGO_MUSIC_O for the others.
                If device2_type = "T" Then
                    Dim pict As String = pathProject + ArraySequence2(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice2Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice2Contens.Image = _
                            ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                    PictureBoxDevice2Contens.Visible = True
                    AxWindowsMediaPlayerD2.Visible = False
                ElseIf device2_type = "I" Then
                    Dim pict As String = ArraySequence2(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice2Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                    PictureBoxDevice2Contens.Visible = True
                    AxWindowsMediaPlayerD2.Visible = False
                ElseIf device2_type = "V" Then
                    ' Video only switches the visible control to the media player; the picture box
                    ' keeps its image, so OldImage is not disposed below.
                    Dim mov As String = ArraySequence2(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(mov) Then
                        AxWindowsMediaPlayerD2.URL = mov
                        PictureBoxDevice2Contens.Visible = False
                        AxWindowsMediaPlayerD2.Visible = True
                    Else
                        PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                        PictureBoxDevice2Contens.Visible = True
                        AxWindowsMediaPlayerD2.Visible = False
                    End If
                End If
                ' Releases the previous picture only when a different one was assigned, so the
                ' image still on screen in the video case is never disposed.
                If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxDevice2Contens.Image Then OldImage.Dispose()


            Else
                ' Shown when the current position is before the first entry's time.
                outLabelWarning(LabelWarning, True, INDEX_NO_ZERO, True, 2000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each call flips toggleP2, so successive calls alternate between the highlighted and plain
    ''' frame states.
    ''' </summary>
    Public Sub SwitchCornice2()
        Dim indexSeq As Int16 = 0
        With PictureBoxDevice2
            ' Highlighted state: the device 2 sequence is reloaded from the project so the markers
            ' match it. The tablet frame uses a fixed size and location here rather than the
            ' CORNICE_TABLET constants of the plain state.
            If toggleP2 = False Then
                If device2_type = "T" Then
                    .Size = New Size(198, 228)
                    .Location = New Point(366, 58)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET_ON", "preview_handler")
                    .Visible = True
                ElseIf device2_type = "I" Then
                    .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                    .Location = New Point(CORNICE_IMG2_LEFT, CORNICE_IMG_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES_ON", "preview_handler")
                    .Visible = True
                ElseIf device2_type = "V" Then
                    .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                    .Location = New Point(CORNICE_VIDEO2_LEFT, CORNICE_VIDEO_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO_ON", "preview_handler")
                    .Visible = True
                End If
                ' Reset before reloading so the earlier device 2 sequence is dropped.
                ArraySequence2 = Nothing
                ' A positive result draws markers under the MarkPicture2 name; otherwise any old
                ' markers are removed.
                indexSeq = fillStructureSequence(pathProject, nameProject, device2_type, 2, ArraySequence2)
                If indexSeq > 0 Then
                    markerCreate("MarkPicture2", ArraySequence2)
                Else
                    clearControlsLbl("MarkPicture2")
                End If

            Else
                ' Plain state: frame from the constants. Markers are cleared but ArraySequence2 is
                ' kept, so SetAllPositionDevice_2 still finds entries.
                Select Case device2_type
                    Case "T"
                        .Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                        .Location = New Point(CORNICE_TABLET2_LEFT, CORNICE_TABLET_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")
                        .Visible = True
                    Case "I"
                        .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                        .Location = New Point(CORNICE_IMG2_LEFT, CORNICE_IMG_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                        .Visible = True
                    Case "V"
                        .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                        .Location = New Point(CORNICE_VIDEO2_LEFT, CORNICE_VIDEO_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                        .Visible = True
                End Select
                clearControlsLbl("MarkPicture2")
            End If
            toggleP2 = Not toggleP2
        End With
    End Sub

    ''' <summary>
    ''' Reads device3_type, pathProject, nameProject and the cover page settings, so those must be
    ''' set before the call. indexMarker3 and the progress bar go back to zero, restarting from the
    ''' first entry.
    ''' </summary>
    Public Sub init_device3()
        ' The picture shown before; disposed at the end once it is replaced.
        Dim OldImage As Image = PictureBoxDevice3Contens.Image
        indexMarker3 = 0
        ProgressBarPL1.Value = 0

        ' Only the three known types load; any other value hides the whole pane and shows the
        ' unloaded warning.
        If device3_type = "T" Or device3_type = "I" Or device3_type = "V" Then
            LabelDevice3NoLoad.Visible = False
            ButtonPencil3.Visible = False
            ' The pencil is set for this type, but its button stays hidden until the layout below
            ' is finished.
            SetPencil(device3_type, "green")

            ' Controls start from one known state; each type branch then shows the picture box or
            ' the player as it needs.
            PictureBoxDevice3.Visible = False
            PictureBoxDevice3Contens.Visible = False
            AxWindowsMediaPlayerD3.Visible = True


            'ELABORAZIONE DELLE ISTRZUIONI RELATIVE A LISTA DEVICE 3
            ArraySequence3 = Nothing
            ' The device 3 sequence is always reloaded here. Markers are not drawn in this method,
            ' but SwitchCornice3 at the end draws them if it enters the highlighted state.
            Dim indexSeq As Int16 = fillStructureSequence(pathProject, nameProject, device3_type, 3, ArraySequence3)

            If indexSeq > 0 Then
                ' NON PRENDA IN CONSIDERAZIONI I MARKER
            Else
                clearControlsLbl("MarkPicture3")
            End If

            'creazione del cornicione
            If device3_type = "T" Then
                PictureBoxDevice3.Location = New Point(CORNICE_TABLET3_LEFT, CORNICE_TABLET_TOP)
                PictureBoxDevice3.Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                PictureBoxDevice3.BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")

                PictureBoxDevice3Contens.Location = New Point(CONTENUTO_TABLET3_LEFT, CONTENUTO_TABLET_TOP)
                PictureBoxDevice3Contens.Size = New Size(CONTENUTO_TABLET_WIDTH, CONTENUTO_TABLET_HEIGHT)

                ' Content choice, in order: the cover page file when the cover is enabled and its
                ' path is neither "--" nor missing; the logo when the cover is enabled but
                ' unusable; otherwise the first sequence file, or the file SearchFileName finds
                ' when the sequence is empty.
                If CoverPage3Visible = True And (CoverPage <> "--") And My.Computer.FileSystem.FileExists(CoverPage) Then
                    PictureBoxDevice3Contens.Image = Image.FromFile(CoverPage)
                ElseIf CoverPage3Visible = True And ((CoverPage = "--") Or (Not My.Computer.FileSystem.FileExists(CoverPage))) Then
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                ElseIf CoverPage3Visible = False Then
                    Dim pict As String = ""
                    If indexSeq = 0 Then
                        pict = pathProject + SearchFileName(pathProject, nameProject, "T", 3)
                    Else
                        ' indexMarker3 was just set to 0, so this is the first entry; the tablet
                        ' name is joined to pathProject, as in SetAllPositionDevice_3.
                        pict = pathProject + ArraySequence3(indexMarker3).FileName
                    End If
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice3Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                End If
                PictureBoxDevice3Contens.Visible = True
                AxWindowsMediaPlayerD3.Visible = False
            ElseIf device3_type = "I" Then
                ' Image layout uses the device 3 frame and content constants; the same cover page
                ' rules apply, with the LOGO_MUSIC_O fallback.
                PictureBoxDevice3.Location = New Point(CORNICE_IMG3_LEFT, CORNICE_IMG_TOP)
                PictureBoxDevice3.Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                PictureBoxDevice3.BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                PictureBoxDevice3.Visible = True

                PictureBoxDevice3Contens.Location = New Point(CONTENUTO_IMG3_LEFT, CONTENUTO_IMG_TOP)
                PictureBoxDevice3Contens.Size = New Size(CONTENUTO_IMG_WIDTH, CONTENUTO_IMG_HEIGHT)

                If CoverPage3Visible = True And (CoverPage <> "--") And My.Computer.FileSystem.FileExists(CoverPage) Then
                    PictureBoxDevice3Contens.Image = Image.FromFile(CoverPage)
                ElseIf CoverPage3Visible = True And ((CoverPage = "--") Or (Not My.Computer.FileSystem.FileExists(CoverPage))) Then
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf CoverPage3Visible = False Then
                    Dim pict As String = ""
                    If indexSeq = 0 Then
                        pict = SearchFileName(pathProject, nameProject, "I", 3)
                    Else
                        ' Image paths are used without pathProject, matching
                        ' SetAllPositionDevice_3.
                        pict = ArraySequence3(indexMarker3).FileName
                    End If
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice3Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If
                PictureBoxDevice3Contens.Visible = True
                AxWindowsMediaPlayerD3.Visible = False
            ElseIf device3_type = "V" Then
                ' The video frame's location and size are not set here; SwitchCornice3 sets them
                ' at the end.
                PictureBoxDevice3.BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                PictureBoxDevice3.Visible = True
                ' A usable cover page is shown as a still in the picture box instead of video. The
                ' box is moved and resized to the video content area because it may still carry
                ' another type's layout.
                If CoverPage3Visible = True And (CoverPage <> "--") And My.Computer.FileSystem.FileExists(CoverPage) Then
                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False

                    PictureBoxDevice3Contens.Location = New Point(CONTENUTO_VIDEO3_LEFT, CONTENUTO_VIDEO_TOP)
                    PictureBoxDevice3Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)

                    PictureBoxDevice3Contens.Image = Image.FromFile(CoverPage)
                ElseIf CoverPage3Visible = True And ((CoverPage = "--") Or (Not My.Computer.FileSystem.FileExists(CoverPage))) Then
                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False

                    PictureBoxDevice3Contens.Location = New Point(CONTENUTO_VIDEO3_LEFT, CONTENUTO_VIDEO_TOP)
                    PictureBoxDevice3Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)

                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf CoverPage3Visible = False Then
                    Dim pict As String = ""
                    If indexSeq = 0 Then
                        pict = SearchFileName(pathProject, nameProject, "V", 3)
                    Else
                        ' Uses entry 0 directly, the same entry indexMarker3 points at here.
                        pict = ArraySequence3(0).FileName
                    End If
                    ' Setting URL hands the file to the media player; a missing file falls back to
                    ' the logo in the picture box.
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice3Contens.Visible = False
                        AxWindowsMediaPlayerD3.Visible = True
                        AxWindowsMediaPlayerD3.URL = pict
                    Else
                        PictureBoxDevice3Contens.Visible = True
                        AxWindowsMediaPlayerD3.Visible = False

                        PictureBoxDevice3Contens.Location = New Point(CONTENUTO_VIDEO3_LEFT, CONTENUTO_VIDEO_TOP)
                        PictureBoxDevice3Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)

                        PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If
            End If
            ' SwitchCornice3 flips toggleP3. If toggleP3 was False, the frame ends highlighted
            ' with markers drawn. If it was True, the frame ends plain with the markers cleared.
            ButtonPencil3.Visible = True
            SwitchCornice3()
        Else
            ButtonPencil3.Visible = False
            PictureBoxDevice3.Visible = False
            PictureBoxDevice3Contens.Visible = False
            AxWindowsMediaPlayerD3.Visible = False
            LabelDevice3NoLoad.Visible = True
            ' Unknown or empty type: all device 3 controls are hidden and only the not-loaded
            ' label and the warning remain.
            outLabelWarning(LabelWarning, True, DEVICES_UNLOADED, True, 2000)

        End If
        ' Same rule as the position methods: only a replaced picture is released. In the unloaded
        ' branch the image is not changed, so it is kept.
        If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxDevice3Contens.Image Then OldImage.Dispose()

    End Sub

    ''' <summary>
    ''' Same lookup as SetAllPositionDevice_2, on ArraySequence3 and the device 3 controls; both
    ''' read ProgressBarPL1 and the same song time, so both panes follow one playback position.
    ''' </summary>
    Public Sub SetAllPositionDevice_3()
        If Not IsNothing(ArraySequence3) Then
            Dim indexSeq As Int16 = 0
            Dim timeSong As Double = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)
            Dim position As Double = timeSong / ProgressBarPL1.Maximum * ProgressBarPL1.Value

            ' Same search as for device 2: the loop leaves indexSeq just past the last entry
            ' already reached, or at UBound + 1 when all are reached.
            For indexSeq = 0 To UBound(ArraySequence3)
                Dim timePic As Double = (ArraySequence3(indexSeq).TimeFromStart / 10)

                If (timePic > position) Then
                    Exit For
                End If
            Next

            ' Zero means the position is before the first device 3 entry, so only the warning is
            ' shown.
            If indexSeq > 0 Then
                ' The picture shown before; disposed below once it is replaced.
                Dim OldImage As Image = PictureBoxDevice3Contens.Image
                ' Tablet names are joined to pathProject, image and video names are used as given,
                ' and a missing file shows a logo.
                If device3_type = "T" Then
                    Dim pict As String = pathProject + ArraySequence3(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice3Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice3Contens.Image = _
                            ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False
                ElseIf device3_type = "I" Then
                    Dim pict As String = ArraySequence3(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(pict) Then
                        PictureBoxDevice3Contens.Image = Image.FromFile(pict)
                    Else
                        PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False
                ElseIf device3_type = "V" Then
                    Dim mov As String = ArraySequence3(indexSeq - 1).FileName
                    If My.Computer.FileSystem.FileExists(mov) Then
                        AxWindowsMediaPlayerD3.URL = mov
                        PictureBoxDevice3Contens.Visible = False
                        AxWindowsMediaPlayerD3.Visible = True
                    Else
                        PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                        PictureBoxDevice3Contens.Visible = True
                        AxWindowsMediaPlayerD3.Visible = False
                    End If
                End If
                ' The video branch keeps the same picture, so nothing is disposed there.
                If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBoxDevice3Contens.Image Then OldImage.Dispose()


            Else
                outLabelWarning(LabelWarning, True, INDEX_NO_ZERO, True, 2000)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Mirror of SwitchCornice2 for device 3, using the device 3 frame positions and toggleP3; each
    ''' call flips the state.
    ''' </summary>
    Public Sub SwitchCornice3()
        Dim indexSeq As Int16 = 0
        With PictureBoxDevice3
            If toggleP3 = False Then
                If device3_type = "T" Then
                    ' Fixed highlight size and location, not the CORNICE_TABLET constants used in
                    ' the plain state.
                    .Size = New Size(198, 228)
                    .Location = New Point(626, 58)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET_ON", "preview_handler")
                    .Visible = True
                ElseIf device3_type = "I" Then
                    .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                    .Location = New Point(CORNICE_IMG3_LEFT, CORNICE_IMG_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES_ON", "preview_handler")
                    .Visible = True
                ElseIf device3_type = "V" Then
                    .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                    .Location = New Point(CORNICE_VIDEO3_LEFT, CORNICE_VIDEO_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO_ON", "preview_handler")
                    .Visible = True
                End If
                ' Highlighted state reloads the device 3 sequence so the markers drawn below match
                ' the project.
                ArraySequence3 = Nothing
                indexSeq = fillStructureSequence(pathProject, nameProject, device3_type, 3, ArraySequence3)
                If indexSeq > 0 Then
                    markerCreate("MarkPicture3", ArraySequence3)
                Else
                    clearControlsLbl("MarkPicture3")
                End If
            Else
                ' Plain state: frame from the constants, and ArraySequence3 is kept, so position
                ' updates still work.
                Select Case device3_type
                    Case "T"
                        .Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                        .Location = New Point(CORNICE_TABLET3_LEFT, CORNICE_TABLET_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")
                        .Visible = True
                    Case "I"
                        .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                        .Location = New Point(CORNICE_IMG3_LEFT, CORNICE_IMG_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                        .Visible = True
                    Case "V"
                        .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                        .Location = New Point(CORNICE_VIDEO3_LEFT, CORNICE_VIDEO_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                        .Visible = True
                End Select
                ' Markers are cleared in the plain state, but the sequence is not.
                clearControlsLbl("MarkPicture3")
            End If
            toggleP3 = Not toggleP3
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the MIDI sequence, its markers and the code labels from arrayINI_MIDI, starting
    ''' from an empty state each time.
    ''' </summary>
    Public Sub init_midi()
        ' Without the INI module list nothing is reset, so the earlier MIDI state stays on screen.
        If Not IsNothing(arrayINI_MIDI) Then
            ' Reset first so no markers, list items or codes from an earlier load remain.
            indexMarker4 = 0
            ListBoxReadMidi.Items.Clear()
            clearControlsLbl("MarkPicture4")
            'inizializzazione variabili midi
            ArraySequence_midi = Nothing
            LabelMidiCommand.Text = ""

            ' With MidiFlag off, the MIDI state stays cleared and no markers are drawn.
            If MidiFlag Then
                For Indexline As Int16 = 0 To UBound(arrayINI_MIDI)
                    ' ReDim Preserve grows the array one slot per module, so ArraySequence_midi(i)
                    ' lines up with arrayINI_MIDI(i); the second loop depends on that pairing.
                    ReDim Preserve ArraySequence_midi(Indexline)
                    With ArraySequence_midi(Indexline)
                        .ModuleName = arrayINI_MIDI(Indexline).NomeModulo
                        ' fill_moduleMidi is given the project, the module name and the slot index
                        ' Indexline for this entry.
                        fill_moduleMidi(pathProject, nameProject, .ModuleName, Indexline)
                    End With
                Next

                ' Still Nothing only when arrayINI_MIDI is empty, because the first loop then
                ' never runs.
                If Not IsNothing(ArraySequence_midi) Then
                    Dim allcode As String = ""

                    ' Only enabled modules with loaded codes contribute, and only their first
                    ' code. Example: enabled modules with first codes A1 and B2 give LabelAllCode
                    ' "A1B2". A disabled module, or one whose MidiCode is Nothing, adds nothing.
                    ' AndAlso keeps MidiCode(0) from being read when MidiCode is Nothing.
                    For Indexline As Int16 = 0 To UBound(arrayINI_MIDI)
                        If (AbilitazioneModulo(arrayINI_MIDI(Indexline).NomeModulo) _
                            AndAlso Not IsNothing(ArraySequence_midi(Indexline).MidiCode)) Then
                            'la struttura del moudulo è inizializzata
                            allcode += ArraySequence_midi(Indexline).MidiCode(0)
                            ' The module named in LabelModuleName also gets its first code shown;
                            ' if no module matches, the label stays empty from the reset.
                            If LabelModuleName.Text = arrayINI_MIDI(Indexline).NomeModulo Then
                                LabelMidiCommand.Text = ArraySequence_midi(Indexline).MidiCode(0)
                            End If
                        End If
                    Next
                    LabelAllCode.Text = allcode
                    ' Markers are built from the whole array, including modules left out of
                    ' LabelAllCode above.
                    markerCreateMidi("MarkPicture4", ArraySequence_midi)
                End If
            End If

        End If
    End Sub

End Class
