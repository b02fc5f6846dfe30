Imports System.IO
Imports System.IO.Ports
Imports PMS_SupportDLL

Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Startup: reads Init.txt and the project database, loads the module list, opens the port and
    ''' loads the last playlist and song. The program ends when it was not started by the main
    ''' program or the database is missing.
    ''' </summary>
    Private Sub init()
        dirEseguibile = My.Application.Info.DirectoryPath
        dirEseguibileData = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\QuavirenData"
        If ReadInitFile() = False Then
            MsgBoxPMS("Run first PMS.exe", "Ok", Response)
            End
        End If
        pathProject = arrayINI(PATH_DB) & "\"
        nameProject = arrayINI(NAME_DB)
        If My.Computer.FileSystem.FileExists(pathProject & nameProject) = False Then
            MsgBoxPMS("Database :" & pathProject & nameProject & NO_DATABASE, "Ok", Response)
            End
        End If
        ListModules = pathProject & "Midi\ListModules.txt"
        Me.Left = CInt(arrayINI(LEFT_MAIN))
        Me.Top = CInt(arrayINI(TOP_MAIN))
        LabelVersion.Text = "v." & arrayINI(VERSIONE)
        ProgressBarXsize = ProgressBarPL1.Width

        ' The port named in Init.txt; live mode needs it open.
        portname = arrayINI(PORT_NAME)
        LabelCom.Text = portname
        PListPort_old = portname
        If init_portRS232(portname, baudRate, 8, Parity.None, StopBits.One, "None", 500) Then
            LabelConnect.Text = "Connected"
            LabelConnect.ForeColor = Color.Lime
            outLabelWarning(LabelWarning, True, RS232_PORT_IS_OPEN, True, 2000, False)
        Else
            LabelConnect.Text = "Disconnected"
            LabelConnect.ForeColor = Color.Red
            ButtonModeLive.Enabled = False
            outLabelWarning(LabelWarning, True, RS232_FAULT, True, 2000, False)
        End If
        TimerRS232_timeOut.Start()

        If init_MIDI() > 0 Then
            NumMidiModule = arrayINI_MIDI.Length
            init_module_exists()
        Else
            ButtonRenModule.Enabled = False
            ButtonDelModule.Enabled = False
            ButtonListModule.Enabled = False
        End If

        indicePL = arrayINI(LAST_PL)
        indicePLSong = arrayINI(LAST_SONG)
        NumSong = fillIndexSong(pathProject, nameProject, indicePL, arrayIndexSong)
        LabelPlayList.Text = SearchPListName(pathProject, nameProject, indicePL)
        Fill_Song_Master()
        initSongMidi(indicePL, indicePLSong)
        init_menu()
        TimerWriteMDF.Start()
    End Sub

    ''' <summary>
    ''' Reads Init.txt from the data folder into arrayINI. True only when its twelfth line is "1",
    ''' the mark of a start by the main program.
    ''' </summary>
    Private Function ReadInitFile() As Boolean
        Dim filecfg As String = dirEseguibileData & "\Init.txt"

        If My.Computer.FileSystem.FileExists(filecfg) Then
            arrayINI = File.ReadAllLines(filecfg)
            Return arrayINI.Length > SOTTOPROGRAMMA AndAlso arrayINI(SOTTOPROGRAMMA) = "1"
        End If
        Return False
    End Function

    ''' <summary>
    ''' Places the side menu's panels beside their buttons and rebuilds the playlist and module
    ''' labels, the current ones in lime.
    ''' </summary>
    Public Sub init_menu()
        PanelPorts.Top = TOP_PANEL_PORTS
        PanelPorts.Width = 125
        PanelMode.Top = TOP_PANEL_MODE
        PanelListModules.Top = TOP_PANEL_MODULES
        PanelAudio.Top = TOP_PANEL_AUDIO
        ResetAllMenu()
        ButtonModeManual.ForeColor = IIf(LabelMode.Text = "LIVE", Color.White, Color.Lime)
        ButtonModeLive.ForeColor = IIf(LabelMode.Text = "LIVE", Color.Lime, Color.White)
        ButtonAudio1.ForeColor = IIf(RadioButtonA1.Checked, Color.Lime, Color.White)
        ButtonAudio2.ForeColor = IIf(RadioButtonA1.Checked, Color.White, Color.Lime)

        With PanelPlist
            .Top = TOP_PANEL_PLIST
            If fillPListName(pathProject, nameProject, array_plist) > 0 Then
                .Height = 35 + 15 * UBound(array_plist)
                .Width = 15 + ClassPMS_Support.char_detect(array_plist, "Arial", 8.25)
                CreateLabelPList()
                For j As Int16 = 0 To .Controls.Count - 1
                    If LabelPlayList.Text = .Controls(j).Name Then
                        .Controls(j).ForeColor = Color.Lime
                        PPlist_name_old = .Controls(j).Name
                        Exit For
                    End If
                Next
            End If
        End With

        With PanelListModules
            If IsNothing(arrayINI_MIDI) Then
                DeleteLabelModules()
            Else
                .Height = 35 + 15 * UBound(arrayINI_MIDI)
                .Width = 15 + ClassPMS_Support.char_detect(arrayINI_MIDI, "Arial", 8.25)
                CreateLabelModules()
                ' A module label is named "channel-name".
                For j As Int16 = 0 To .Controls.Count - 1
                    If .Controls(j).Name = ChannelNumber & "-" & LabelModuleName.Text Then
                        .Controls(j).ForeColor = Color.Lime
                        PListModule_name_old = .Controls(j).Name
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enables what needs at least one module: editing, deleting and listing modules.
    ''' </summary>
    Public Sub init_module_exists()
        ButtonRenModule.Enabled = True
        ButtonDelModule.Enabled = True
        ButtonListModule.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the song indicePLSong of playlist indicePL: its id, name, audio files and lengths and
    ''' MIDI flag, and points the two players at its audio ("--" when a track has none).
    ''' </summary>
    Public Sub Fill_Song_Master()
        Dim song As ClassPMS_Support.BlockSong = Nothing
        Song1ToPlay = "--"
        Song2ToPlay = "--"
        MidiFlag = False
        If ClassPMS_Support.search_id_song(pathProject, nameProject, indicePL, indicePLSong, idSongPublic) AndAlso _
           ClassPMS_Support.fill_all_items_of_song(pathProject, nameProject, idSongPublic, song) = 1 Then
            SongName = song.SongName
            LabelSongName.Text = SongName
            If song.Audio1FileName <> "" Then Song1ToPlay = song.Audio1FileName
            If song.Audio2FileName <> "" Then Song2ToPlay = song.Audio2FileName
            TimeSong1 = song.NsecTimeSong1
            TimeSong2 = song.NsecTimeSong2
            MidiFlag = (song.Midi <> 0)
            MidiFile = song.MidiFileName
        End If
        ' Setting URL starts the player, so it is stopped at once.
        If Song1ToPlay <> "--" Then
            AxWindowsMediaPlayer1.URL = Song1ToPlay
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
        End If
        If Song2ToPlay <> "--" Then
            AxWindowsMediaPlayer2.URL = Song2ToPlay
            AxWindowsMediaPlayer2.Ctlcontrols.stop()
        End If
    End Sub

    ''' <summary>
    ''' Seeks to the clicked point of the bar and sends the code in force there; a playing song goes
    ''' on from it. Not while recording.
    ''' </summary>
    Private Sub ProgressBarPL1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProgressBarPL1.MouseClick
        If RecPressed Then Exit Sub
        SetAllPosition(e.X)
        If PlayPressed Then
            start_play()
            ' As at play start, indexMIDI is the last code whose time has passed.
            If Not IsNothing(arrayMidiCode) Then
                indexMIDI = UBound(arrayMidiCode)
                Do While indexMIDI >= 0 AndAlso CurrentPositionPlayerSet * 10 < arrayMidiCode(indexMIDI).TimeFromStart
                    indexMIDI -= 1
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' A picked trace line goes into the send box, to be sent by hand.
    ''' </summary>
    Private Sub ListBoxTrace_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxTrace.MouseClick
        If ListBoxTrace.SelectedIndex >= 0 Then TextBoxSend.Text = ListBoxTrace.SelectedItem
    End Sub

    ''' <summary>
    ''' Ends one wait of the trace replay.
    ''' </summary>
    Private Sub TimerWaitTrace_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWaitTrace.Tick
        TimerWaitTrace.Stop()
    End Sub

    ''' <summary>
    ''' Codes from the device, in live mode: each received block is completed by Vamp3 (running
    ''' status) and the code goes into the code box. While recording with Store hidden, it is stored
    ''' at once.
    ''' </summary>
    Private Sub TimerMidiRec_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMidiRec.Tick
        ' Mono's SerialPort raises no DataReceived, so waiting bytes are fetched here.
        If isPortOpen() AndAlso port_rs232.BytesToRead > 0 Then SerialPort_DataReceived(port_rs232, Nothing)
        If index_1 <> index_2 Then
            car_str = BufferRS232(index_2)
            index_2 += 1
            If index_2 > UBound(BufferRS232) Then index_2 = 0
            Vamp3(car_str.Length / 2)
        End If
        If bufferReadable Then
            bufferReadable = False
            txtCodeMidi.Text = bufferMIDIin
            If RecPressed And Not ButtonStore.Visible Then Store_Click(ButtonStore, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Follows the port's state: label, live mode and a warning when it changes.
    ''' </summary>
    Private Sub TimerRS232_timeOut_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRS232_timeOut.Tick
        Dim portOpen As Boolean = isPortOpen()
        If portOpen <> (LabelConnect.Text = "Connected") Then
            LabelConnect.Text = IIf(portOpen, "Connected", "Disconnected")
            LabelConnect.ForeColor = IIf(portOpen, Color.Lime, Color.Red)
            ButtonModeLive.Enabled = portOpen
            outLabelWarning(LabelWarning, True, IIf(portOpen, RS232_CONNECT, RS232_DISCONNECT), True, 2000, False)
        End If
    End Sub

End Class
