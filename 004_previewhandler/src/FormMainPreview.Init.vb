' Startup and per-song setup for the preview form. init reads the settings, ends the program if
' the settings or the database file are missing, and builds ArrayIdPlist from only the playlists
' that have songs. It then finds the last playlist and song from the settings, loads that song,
' reads the MIDI module list and builds the playlist menu. readDataSong is the shared entry for
' loading whichever song indexPointerPList and indexPointerSong point at: it fills the song
' fields, and setAllItemSong then pushes them into the players, labels and counters.
' init_play_song relies on LabelAudio12.Text, which readDataSong sets, to pick the audible player.
Imports HandlerImgDLL
Imports AxWMPLib
Imports WMPLib
Imports PMS_SupportDLL
Imports CoreAudioApi
Imports System.IO.Ports
Imports System.IO
Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form
    'Variabili Globali'
#Region "VARIABILI Globali"

#End Region
#Region "SUB/FUNCTIONS DI INIZIALIZZAZIONE"
#Region "SUB INIT GENERALI"
    ''' <summary>
    ''' Runs the setup steps in a fixed order: each step reads state that an earlier one sets. Any
    ''' fatal check calls End, so the form never shows half set up.
    ''' </summary>
    Private Sub init()
        dirEseguibile = My.Application.Info.DirectoryPath
        Dim ArrayIdPlistAll() As blockIdPlist
        Dim ArrayIdSong() As blockIdSong

        'dirs
        If True = False Then
            ' True = False is always False, so data always goes to QuavirenData under the user's
            ' Documents folder.
            dirEseguibileData = dirEseguibile & "\Debug"
        Else 'file eseguibile
            dirEseguibileData = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\QuavirenData"
        End If
        'Leggere file init.txt "Setting.da accedere con PublicPreview.arrayINI(indice)  se il return = true              
        If ReadInitFile() = False Then
            If True Then
                ' A False return from ReadInitFile leaves no usable arrayINI, so the program shows
                ' the message and stops.
                MsgBoxPMS("Run first PMS.exe", "Ok", Response)
                End
            End If
        End If

        ' PATH_DB and NAME_DB index into arrayINI, which ReadInitFile filled above; every later
        ' database call takes this folder and file name.
        pathProject = arrayINI(PATH_DB) & "\"
        nameProject = arrayINI(NAME_DB)
        If My.Computer.FileSystem.FileExists(pathProject & nameProject) = False Then
            ' With no database file there is nothing to list, so the program stops here as well.
            MsgBoxPMS("Database :" & pathProject & nameProject & NO_DATABASE, "Ok", Response)
            End
        End If

        'Riempie l'array dinamico che contiene ID delle Playlist
        ArrayIdPlistAll = Nothing
        ' The loop below reads entries 0 to NumPList - 1 of ArrayIdPlistAll, so this call is
        ' expected to fill that array along with returning the count.
        NumPList = FillPointerPList(pathProject, nameProject, ArrayIdPlistAll)       'prestare attenzione all'ordine degli ID da assegnare differente da ID delle canzoni (vedi if successivo)
        ' With zero playlists the loops below would have nothing to index, so the program ends.
        If NumPList = 0 Then MsgBox("num plist=0") : End
        '##########################################################################
        init_port()
        ' init_port must run first: this step copies portname, which init_port sets, into
        ' LabelCom.
        init_label()
        init_button()
        init_Picture()
        init_components()
        ' These hold stored ids, not array positions; the two searches below turn them into
        ' indexes.
        indicePL = arrayINI(LAST_PL)
        indicePLSong = arrayINI(LAST_SONG)
        '**************FILL SONG FOR ALL PLAYLIST***********************************
        Dim count As Int16 = 0
        ' Compacts the playlists: only those with at least one song are copied, and count is the
        ' next free slot. For example, playlists A (3 songs), B (0) and C (5) give ArrayIdPlist(0)
        ' = A and ArrayIdPlist(1) = C.
        For i As Int16 = 0 To NumPList - 1  'collect Playlist  item
            ' Reset on each pass so one playlist's song ids never carry into the next.
            ArrayIdSong = Nothing
            'Riempie l'array dinamico che contiene ID delle song per una playlist
            NumSong = fillPointerSong(pathProject, nameProject, ArrayIdPlistAll(i).idPList, ArrayIdSong)
            If NumSong > 0 Then
                ReDim Preserve ArrayIdPlist(count)
                ArrayIdPlist(count).NumSong = NumSong
                ArrayIdPlist(count).idPList = ArrayIdPlistAll(i).idPList
                ArrayIdPlist(count).PListName = ArrayIdPlistAll(i).PListName
                ArrayIdPlist(count).ArrayIdSong = ArrayIdSong
                count = count + 1
            End If
        Next
        For j As Int16 = 0 To UBound(ArrayIdPlist)
            ' Matches the stored playlist id against idPList. If no entry matches,
            ' indexPointerPList keeps whatever value it already had.
            If indicePL = ArrayIdPlist(j).idPList Then indexPointerPList = j : Exit For
        Next
        '*********FILL SONG FOR ACTUAL PLAYLIST***********
        For k As Int16 = 0 To UBound(ArrayIdPlist(indexPointerPList).ArrayIdSong)
            ' The stored song is matched on idSong, while readDataSong later reads the id field of
            ' the same entry.
            If indicePLSong = ArrayIdPlist(indexPointerPList).ArrayIdSong(k).idSong Then indexPointerSong = k : Exit For
        Next
        '******read data song (canzone)******
        readDataSong()
        init_looper()
        If My.Computer.FileSystem.FileExists(pathProject & "Midi\ListModules.txt") = True Then
            Dim ArrayFileContent() As String = Nothing            'file linee  esempio 880-bf0-sasdgf.txt
            Dim i, nomeIdI, nomeIdF As Int16

            ' Each line gives one MIDI module, and arrayINI_MIDI grows to one entry per line.
            ArrayFileContent = File.ReadAllLines(pathProject & "Midi\ListModules.txt")
            For i = 0 To UBound(ArrayFileContent)
                ReDim Preserve arrayINI_MIDI(i)
                ' The module name is the text between the first and the last dash, so each line
                ' needs two dashes. For "880-bf0-sasdgf.txt", IndexOf gives 3, so the name starts
                ' at 4; LastIndexOf gives 7; Substring(4, 3) yields "bf0".
                nomeIdI = ArrayFileContent(i).IndexOf("-") + 1
                nomeIdF = ArrayFileContent(i).LastIndexOf("-")
                arrayINI_MIDI(i).NomeModulo = ArrayFileContent(i).Substring(nomeIdI, nomeIdF - nomeIdI)
                arrayINI_MIDI(i).Abilitato = False
            Next
            ' Only the first module starts enabled and shown. The loop above set every entry to
            ' disabled.
            LabelModuleName.Text = arrayINI_MIDI(0).NomeModulo
            LabelModuleName.Enabled = True
            arrayINI_MIDI(0).Abilitato = True
            init_midi()
            ' The song was read before the modules were known: its first frame goes out now.
            SetAllPositionMidi()
        Else
            ' Without the module list no MIDI setup runs; the user only sees a warning.
            outLabelWarning(LabelWarning, True, NO_MIDI_TEXT, True, 2000)
        End If
        ' Runs after readDataSong, because the menu highlight compares entries against
        ' LabelPlaylist.Text, which setAllItemSong fills.
        init_menu()
        ' The font file is looked up beside the executable, not in the data folder.
        ClassPMS_Support.SetFont(dirEseguibile & "\fonts\SF Digital Readout Medium.ttf", LabelTime, 20, FontStyle.Bold)
        ClassPMS_Support.ArrotondaFormGen(Me, 31)
        init_VOLUMI(top_50)
    End Sub

#End Region
#End Region
#Region "CICLO DI EVENTI"
#End Region
#Region "CONTROLLO BUTTON"

#End Region
#Region "SUB DI IMPOSTAZIONE UI "
#Region "init components"
    ''' <summary>
    ''' The full progress bar width is saved here so later code can scale to it.
    ''' </summary>
    Public Sub init_components()
        CheckBoxModuleOn.Checked = True
        ProgressBarXsize = ProgressBarPL1.Width
    End Sub
#End Region
#Region "init menu"
    Public Sub init_menu()
        PanelAudio.Top = TOP_PANEL_AUDIO
        ButtonAudio1.ForeColor = Color.Lime
        ButtonAudio2.ForeColor = Color.White
        PanelAudio.Visible = False
        Dim ArrayPListName() As String
        Dim i, j As Int16

        With PanelPList
            .Visible = False
            .Top = TOP_PANEL_PLIST
            ' The panel is 35 pixels tall plus 15 per playlist after the first. For 3 playlists
            ' UBound is 2, so the height is 65.
            .Height = 35 + 15 * UBound(ArrayIdPlist)
            ArrayPListName = Nothing
            For i = 0 To UBound(ArrayIdPlist)
                ReDim Preserve ArrayPListName(i)
                ArrayPListName(i) = ArrayIdPlist(i).PListName
            Next
            ' char_detect measures the playlist names in Arial 8.25, and the panel width adds a
            ' 15-pixel margin to that result.
            .Width = 15 + ClassPMS_Support.char_detect(ArrayPListName, "Arial", 8.25)
            CreateLabelPList()
            For j = 0 To .Controls.Count - 1
                ' The created controls are compared by Name with the current playlist's name. The
                ' match turns lime and is saved in PPlist_name_old for later highlight changes.
                If LabelPlaylist.Text = .Controls(j).Name Then
                    .Controls(j).ForeColor = Color.Lime
                    PPlist_name_old = .Controls(j).Name
                    Exit For
                End If
            Next
        End With
    End Sub

#End Region
#Region "inizializza migliorata"

#End Region
#Region "init pictureboxes"
    Public Sub init_Picture()
        ' The form reopens where the settings file says, and CInt converts the stored text to
        ' pixels.
        Me.Left = CInt(arrayINI(LEFT_MAIN))
        Me.Top = CInt(arrayINI(TOP_MAIN))
        Me.BackgroundImage = ClassPMS.ImgByResources("SFONDO", "preview_handler")
        Me.BackgroundImageLayout = ImageLayout.Stretch
        Me.Size = New Size(sizeForm_W, sizeForm_H)

        PictureBoxDevice1.BackgroundImageLayout = ImageLayout.Stretch
        PictureBoxDevice1Contens.SizeMode = PictureBoxSizeMode.StretchImage
        ' The three device players use the same pattern: fixed placement, no built-in controls,
        ' muted, and looping. Only the left offset differs.
        AxWindowsMediaPlayerD1.Location = New Point(CONTENUTO_PLAY_VIDEO1_LEFT, CONTENUTO_PLAY_VIDEO_TOP)
        AxWindowsMediaPlayerD1.Size = New Size(CONTENUTO_PLAY_VIDEO_WIDTH, CONTENUTO_PLAYVIDEO_HEIGHT)
        AxWindowsMediaPlayerD1.uiMode = "none"
        AxWindowsMediaPlayerD1.settings.volume = 0
        AxWindowsMediaPlayerD1.settings.setMode("loop", True)

        PictureBoxDevice2.BackgroundImageLayout = ImageLayout.Stretch
        PictureBoxDevice2Contens.SizeMode = PictureBoxSizeMode.StretchImage
        AxWindowsMediaPlayerD2.Location = New Point(CONTENUTO_PLAY_VIDEO2_LEFT, CONTENUTO_PLAY_VIDEO_TOP)
        AxWindowsMediaPlayerD2.Size = New Size(CONTENUTO_PLAY_VIDEO_WIDTH, CONTENUTO_PLAYVIDEO_HEIGHT)
        AxWindowsMediaPlayerD2.uiMode = "none"
        AxWindowsMediaPlayerD2.settings.volume = 0
        AxWindowsMediaPlayerD2.settings.setMode("loop", True)

        PictureBoxDevice3.BackgroundImageLayout = ImageLayout.Stretch
        PictureBoxDevice3Contens.SizeMode = PictureBoxSizeMode.StretchImage
        AxWindowsMediaPlayerD3.Location = New Point(CONTENUTO_PLAY_VIDEO3_LEFT, CONTENUTO_PLAY_VIDEO_TOP)
        AxWindowsMediaPlayerD3.Size = New Size(CONTENUTO_PLAY_VIDEO_WIDTH, CONTENUTO_PLAYVIDEO_HEIGHT)
        AxWindowsMediaPlayerD3.uiMode = "none"
        AxWindowsMediaPlayerD3.settings.volume = 0
        AxWindowsMediaPlayerD3.settings.setMode("loop", True)
    End Sub

#End Region
#Region "init buttons"
    ''' <summary>
    ''' Gives each button and the first device frame a transparent back color and an image from the
    ''' shared resource set. btnPlayPause's arrow is later replaced by the PLAY image when
    ''' readDataSong runs.
    ''' </summary>
    Public Sub init_button()
        With btnHome
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
        End With
        With ButtonMinimize
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
        End With
        With btnPlayPause
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SN", "ALL")
        End With
        With btnNextSong
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("NEXT_SONG", "ALL")
        End With
        With btnPrevSong
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("PREV_SONG", "ALL")
        End With
        With ButtonPrevModule
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SN", "ALL")
        End With
        With ButtonNextModule
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_DX", "ALL")
        End With
        With PictureBoxDevice1
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES_ON", "ALL")
        End With
        With ButtonPencil1
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("MARKER_BLUE_90", "ALL")
        End With
        With ButtonPencil2
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("MARKER_RED_90", "ALL")
        End With
        With ButtonPencil3
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("MARKER_GREEN_90", "ALL")
        End With
        With ButtonSn
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU", "ALL")
        End With
        With ButtonDx
            .BackColor = Color.Transparent
            .BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU", "ALL")
        End With
    End Sub
#End Region
#Region "init labels"
    Public Sub init_label()
        With LabelVersion
            ' Fixed pixel positions that match the fixed form size set in init_Picture.
            .Left = 199
            .Top = 525
            .Text = "v " & arrayINI(VERSIONE)
        End With
        LabelCom.Text = portname
        LabelDevice1NoLoad.Left = 137
        LabelDevice1NoLoad.Top = 195
        LabelDevice2NoLoad.Left = 407
        LabelDevice2NoLoad.Top = 195
        LabelDevice3NoLoad.Left = 677
        LabelDevice3NoLoad.Top = 195
        ' A default only: readDataSong overwrites this text for each song.
        LabelAudio12.Text = "Audio 1"
        With LabelWarning
            .Left = 561
            .Top = 525
            .Width = 300
            .Height = 20
            .BackColor = Color.Transparent
            .ForeColor = Color.Gold
            .Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Visible = False
        End With
    End Sub
#End Region

#End Region
#Region "SUB DI APPOGGIO x init"
    Public Sub init_port()
        portname = arrayINI(PORT_NAME)
        ' The port opens at baudRate with 8 data bits, no parity, one stop bit and no handshake.
        ' The Boolean result only chooses which warning is shown.
        If RS232_driver.init_portRS232(portname, baudRate, 8, Parity.None, StopBits.One, "None", 500) Then
            outLabelWarning(LabelWarning, True, RS232_PORT_IS_OPEN, True, 2000)
        Else
            outLabelWarning(LabelWarning, True, RS232_FAULT, True, 2000)
        End If
    End Sub

    Public Sub readDataSong()
        ' indexPointerPList and indexPointerSong must already point at a valid playlist and song.
        NumSong = ArrayIdPlist(indexPointerPList).NumSong
        idSongPublic = ArrayIdPlist(indexPointerPList).ArrayIdSong(indexPointerSong).id
        ' Both marker positions are cleared before the call, which passes them along with the
        ' other song fields.
        PosizioneIndicatoreSn = 0
        PosizioneIndicatoreDx = 0
        fill_all_items_of_song(pathProject, nameProject, idSongPublic, SongName, CoverPage, CoverPage1Visible, CoverPage2Visible, CoverPage3Visible, Audio1ToPlay, Audio2ToPlay, TimeSong1, TimeSong2, device1_type, device2_type, device3_type, MidiFlag, MidiFile, loop_s, NLoop, ContinueNextSong, NSecPause, Album, Author, Genre, PosizioneIndicatoreSn, min_looperA, sec_looperA, PosizioneIndicatoreDx, min_looperB, sec_looperB)
        ' "--" marks a track with no file. The label text set here decides in init_play_song which
        ' player is heard: track 1, or track 2 when only track 2 has a file.
        If Audio1ToPlay <> "--" Then
            LabelAudio12.Text = "Audio 1"
        ElseIf Audio2ToPlay <> "--" Then
            LabelAudio12.Text = "Audio 2"
        Else
            LabelAudio12.Text = ""
        End If
        toggleP1 = False
        toggleP2 = True
        toggleP3 = True
        ' Pushes the freshly read fields into the UI and the players, then sets the MIDI positions
        ' for the new song.
        setAllItemSong()
        SetAllPositionMidi()
        ' Every song load ends stopped: the play timer halts and the button shows PLAY again.
        PlayPressed = False
        TimerPlay.Stop()
        btnPlayPause.BackgroundImage = ClassPMS.ImgByResources("PLAY", "ALL")
    End Sub

    Public Sub setAllItemSong()
        Dim CoverPageName As String
        Dim DevEnum As MMDeviceEnumerator

        ' VB evaluates And before Or, so play is disabled when both tracks are "--", or when
        ' neither path is an existing file. For example, track 1 "--" with a missing track 2 file
        ' disables play.
        If Audio1ToPlay = "--" And Audio2ToPlay = "--" Or Not My.Computer.FileSystem.FileExists(Audio1ToPlay) And Not My.Computer.FileSystem.FileExists(Audio2ToPlay) Then
            btnPlayPause.Enabled = False
            outLabelWarning(LabelWarning, True, SONG_UNLOADED, True, 1300)
        Else
            btnPlayPause.Enabled = True
        End If
        DevEnum = New MMDeviceEnumerator()
        ' The handler is attached to the system's default multimedia output device, so changes to
        ' that device's volume reach AudioEndpointVolume_OnVolumeNotification.
        device = DevEnum.GetDefaultAudioEndpoint(EDataFlow.eRender, ERole.eMultimedia)
        AddHandler device.AudioEndpointVolume.OnVolumeNotification, AddressOf AudioEndpointVolume_OnVolumeNotification
        ' The video players stay muted; song audio comes only from the two audio players.
        AxWindowsMediaPlayerD1.settings.volume = 0
        AxWindowsMediaPlayerD2.settings.volume = 0
        AxWindowsMediaPlayerD3.settings.volume = 0
        Reset_VuMeter()
        init_play_song()
        ' A cover shown as visible turns its label red, otherwise lime.
        LabelCover1.ForeColor = IIf(CoverPage1Visible, Color.Red, Color.Lime)
        LabelCover2.ForeColor = IIf(CoverPage2Visible, Color.Red, Color.Lime)
        LabelCover3.ForeColor = IIf(CoverPage3Visible, Color.Red, Color.Lime)
        init_device1()
        init_device2()
        init_device3()
        init_midi()
        LabelPlaylist.Text = ArrayIdPlist(indexPointerPList).PListName
        LabelSong.Text = SongName
        LabelAlbum.Text = CheckItem(Album)
        LabelAutore.Text = CheckItem(Author)
        LabelGenre.Text = CheckItem(Genre)
        CoverPageName = CheckItem(CoverPage)
        ' Only the file name after the last backslash is shown. With no backslash, LastIndexOf
        ' gives -1, so the whole text, such as "UNKNOW", stays.
        LabelCoverPage.Text = CoverPageName.Substring(CoverPageName.LastIndexOf("\") + 1)
        CheckBoxLoop.Checked = loop_s
        LabelLoop.Text = NLoop.ToString
        ' The loop and pause counters restart from the song's settings. The pause counter starts
        ' one below, so 5 seconds gives 4.
        counterLoop = NLoop
        CheckBoxContinueNextSong.Checked = ContinueNextSong
        LabelPause.Text = NSecPause.ToString
        counterNsecPause = NSecPause - 1
        ProgressBarPL1.Value = 0
        CurrentPositionPlayerSet = 0
        ' Only players that were given a file in init_play_song are rewound.
        If Audio1ToPlay <> "--" Then AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
        If Audio2ToPlay <> "--" Then AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet
        LabelTime.Text = "00:00:0"
    End Sub

    ''' <summary>
    ''' Returns "UNKNOW" for empty text or Nothing (VB compares Nothing equal to ""), for text
    ''' holding "UUUU", or for text starting with "?" (code 63). Any other text comes back
    ''' unchanged.
    ''' </summary>
    Public Function CheckItem(ItemValue As String) As String
        If ItemValue = "" Then
            Return "UNKNOW"
        Else
            If ItemValue.Contains("UUUU") Then
                Return "UNKNOW"
            Else
                If Asc(ItemValue.Substring(0, 1)) = 63 Then
                    Return "UNKNOW"
                Else
                    Return ItemValue
                End If
            End If
        End If
    End Function

    Public Sub init_play_song()
        ' A track marked "--" keeps its previous URL; only tracks with a file are loaded, stopped
        ' and centred.
        If Audio1ToPlay <> "--" Then
            With AxWindowsMediaPlayer1
                .URL = Audio1ToPlay
                .Ctlcontrols.stop()
                .settings.balance = 0
            End With
        End If
        If Audio2ToPlay <> "--" Then
            With AxWindowsMediaPlayer2
                .URL = Audio2ToPlay
                .Ctlcontrols.stop()
                .settings.balance = 0
            End With
        End If
        ' The track chosen in readDataSong plays at volume 50 and the other is muted. An empty
        ' label also lands in the Else branch, so player 2 gets the volume.
        If LabelAudio12.Text = "Audio 1" Then
            AxWindowsMediaPlayer1.settings.volume = 50
            AxWindowsMediaPlayer2.settings.volume = 0
        Else
            AxWindowsMediaPlayer1.settings.volume = 0
            AxWindowsMediaPlayer2.settings.volume = 50
        End If
    End Sub
#End Region
End Class
