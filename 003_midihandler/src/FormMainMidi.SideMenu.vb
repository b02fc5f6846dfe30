' Runs the side menu of the MIDI form: adding, editing and deleting modules, choosing the serial
' port, switching between manual and live mode, picking the audio output and selecting the current
' module. Each module is a "channel-name-S" or "channel-name-R" string in arrayINI_MIDI, and the
' array is written back to ListModules after every change. The channel part is the key used to
' find an entry. Dialogs are fed through shared fields (sectionPointer, the *Gen fields,
' MsgBoxPointer and MsgBoxLook), which are set before ShowDialog and read after it. Lime marks a
' selected item, and the hover handlers never recolour a lime item.
Imports Microsoft
Imports System.IO
Imports System.IO.File
Imports System.Data.SQLite

Imports System.Math
Imports System.Diagnostics

Imports System

Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form


#Region "MODULES RESORCES"

    Private Sub ButtonAddModule_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonAddModule.MouseClick

        ' FormEditMidiSetup reads sectionPointer to know it is adding, and leaves its results in
        ' the midiChannelNumberGen, midiModuleNameGen and midiModuleSequenceGen fields read below.
        sectionPointer = "ADD_MODULE"

        If FormEditMidiSetup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' A module is only added when chech_channel_one returns False for the chosen channel;
            ' otherwise the duplicate-channel warning is shown and nothing changes.
            If Not chech_channel_one(midiChannelNumberGen) Then

                ' arrayINI_MIDI is Nothing when no module exists yet, so the first entry needs a
                ' fresh ReDim rather than ReDim Preserve.
                If IsNothing(arrayINI_MIDI) Then
                    ReDim arrayINI_MIDI(0)
                Else
                    ReDim Preserve arrayINI_MIDI(UBound(arrayINI_MIDI) + 1)
                End If

                ' Entry format is channel, name and type joined by "-", with "S" for a sequence
                ' module and "R" otherwise. For example, channel 3, name Drums and sequence True
                ' give "3-Drums-S". The parsers elsewhere in this form rely on this layout.
                arrayINI_MIDI(UBound(arrayINI_MIDI)) = midiChannelNumberGen.ToString() & "-" & midiModuleNameGen & "-" & IIf(midiModuleSequenceGen = True, "S", "R")

                With My.Computer.FileSystem
                    ' When the list file is missing, the Midi folder and a one-line placeholder
                    ' file are created first. WriteAllLines on the next line then replaces the
                    ' file's content with the whole array.
                    If Not .FileExists(ListModules) Then
                        .CreateDirectory(pathProject & "Midi")
                        Using sw As StreamWriter = IO.File.CreateText(pathProject & "Midi\ListModules.txt")
                            sw.WriteLine("")
                        End Using
                    End If
                End With

                IO.File.WriteAllLines(ListModules, arrayINI_MIDI)

                ' An upper bound of 0 means this is the first and only module, so the module count
                ' is set to 1 and init_module_exists runs only in that case.
                If UBound(arrayINI_MIDI) = 0 Then
                    NumMidiModule = 1
                    init_module_exists()
                End If

                Dim modeStatus As String = sender.name

                ' The new module becomes the current one: name, type image and channel label all
                ' switch to it before SetAllItemModule and init_menu refresh the rest of the form.
                ModuleName = midiModuleNameGen
                LabelModuleName.Text = ModuleName

                ModuleSequence = midiModuleSequenceGen

                If midiModuleSequenceGen = True Then
                    PictureBoxModuleType.BackgroundImage = ImgByResources("SEQUENCE", "midi_handler")
                Else
                    PictureBoxModuleType.BackgroundImage = ImgByResources("RANDOM", "midi_handler")
                End If

                ChannelNumber = midiChannelNumberGen
                LabelN_channel.Text = ChannelNumber.ToString

                SetAllItemModule()
                init_menu()

            Else

                outLabelWarning(LabelWarning, True, NUM_CHANNEL_EXISTS, True, 2000, False)
            End If

        Else
            outLabelWarning(LabelWarning, True, MODULE_NOT_INSERTED, True, 2000, False)
        End If

    End Sub

    Private Sub ButtonAddModule_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddModule.MouseEnter

        ResetAllMenu()
        ' Every top-level menu button first calls ResetAllMenu and then takes the blue hover
        ' colour, so only the item under the pointer stands out.
        ButtonAddModule.ForeColor = Color.FromArgb(0, 126, 255)

    End Sub

    Private Sub ButtonAddModule_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddModule.MouseLeave

        With ButtonAddModule
            ' Leaving restores the menu's left position and white text, undoing any hover state.
            .Left = LEFT_MENU
            .ForeColor = Color.White
        End With

    End Sub


    Private Sub ButtonRenModule_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonRenModule.MouseClick

        ' The search compares the current ChannelNumber with the text before the first "-" of each
        ' entry. indexArrayMIDI stays -1 when no entry matches, which leads to the not-found
        ' warning.
        indexArrayMIDI = -1
        For i As Int16 = 0 To UBound(arrayINI_MIDI)
            If ChannelNumber = arrayINI_MIDI(i).Substring(0, arrayINI_MIDI(i).IndexOf("-")) Then
                indexArrayMIDI = i
                Exit For
            End If
        Next


        If indexArrayMIDI >= 0 Then

            Dim old_midiModuleNameGen As String = LabelModuleName.Text

            ' The shared *Gen fields are preloaded with the current module so the dialog, told by
            ' "EDIT_MODULE" that it is editing, opens with those values.
            midiChannelNumberGen = ChannelNumber
            midiModuleNameGen = LabelModuleName.Text
            midiModuleSequenceGen = ModuleSequence

            sectionPointer = "EDIT_MODULE"

            If FormEditMidiSetup.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' Only the matched entry is rebuilt in the same channel-name-type layout and the
                ' whole list is saved again; a cancelled dialog leaves both the array and the file
                ' as they were.
                arrayINI_MIDI(indexArrayMIDI) = midiChannelNumberGen & "-" & midiModuleNameGen & "-" & IIf(midiModuleSequenceGen = True, "S", "R")
                IO.File.WriteAllLines(ListModules, arrayINI_MIDI)

                LabelModuleName.Text = midiModuleNameGen
                ModuleSequence = midiModuleSequenceGen

                If midiModuleSequenceGen = True Then
                    PictureBoxModuleType.BackgroundImage = ImgByResources("SEQUENCE", "midi_handler")
                Else
                    PictureBoxModuleType.BackgroundImage = ImgByResources("RANDOM", "midi_handler")
                End If

                init_menu()

            Else
            End If

        Else

            outLabelWarning(LabelWarning, True, MODULE_NOT_FOUND, True, 2000, False)
        End If

    End Sub

    Private Sub ButtonRenModule_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRenModule.MouseEnter

        ResetAllMenu()
        ButtonRenModule.ForeColor = Color.FromArgb(0, 126, 255)

    End Sub

    Private Sub ButtonRenModule_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRenModule.MouseLeave

        With ButtonRenModule
            .Left = LEFT_MENU
            .ForeColor = Color.White
        End With

    End Sub


    Private Sub ButtonDelModule_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonDelModule.MouseClick
        Dim msgResult As String
        Dim nameModulePath As String
        Dim i, k As Int16
        Dim itemModule As String

        ' FormMsgMidi takes its text from MsgBoxPointer and its button set from MsgBoxLook, so
        ' both are set before ShowDialog.
        MsgBoxPointer = "The Module with all recorded Markers will be deleted." & vbCrLf & "Continue?"
        MsgBoxLook = "YesNo"

        msgResult = FormMsgMidi.ShowDialog()

        If msgResult = Windows.Forms.DialogResult.Yes Then

            i = 0
            ' Exit For leaves i on the entry whose channel matches the current module, and that
            ' index is where the removal below starts.
            For i = 0 To UBound(arrayINI_MIDI)
                If ChannelNumber = arrayINI_MIDI(i).Substring(0, arrayINI_MIDI(i).IndexOf("-")) Then
                    Exit For
                End If
            Next

            clearControlsLbl("MarkPicture")
            clearControlsLbl("MarkErrorPicture")

            ' Stored records for this channel go first, then the per-module text file named after
            ' the module in the data folder.
            DeleteRecordsMultiMidi(pathProject, nameProject, ChannelNumber)

            nameModulePath = dirEseguibileData & "\" & LabelModuleName.Text & ".txt"

            If (My.Computer.FileSystem.FileExists(nameModulePath)) Then
                My.Computer.FileSystem.DeleteFile(nameModulePath)
            End If

            ' Entries after position i are moved down one slot, overwriting the deleted entry. For
            ' example, in ["1-A-S","2-B-R","5-C-S"], deleting channel 2 gives i=1, copies "5-C-S"
            ' into slot 1, and the trim below leaves ["1-A-S","5-C-S"].
            For k = i To UBound(arrayINI_MIDI) - 1
                arrayINI_MIDI(k) = arrayINI_MIDI(k + 1)
            Next

            ' With more than one entry, the array is shortened and saved, and the first remaining
            ' module becomes current. With a single entry, every trace of modules is cleared
            ' instead.
            If arrayINI_MIDI.Length > 1 Then
                ReDim Preserve arrayINI_MIDI(UBound(arrayINI_MIDI) - 1)
                IO.File.WriteAllLines(ListModules, arrayINI_MIDI)

                itemModule = arrayINI_MIDI(0)
                ' The name lies between the first and last "-", so a name that itself contains "-"
                ' is kept whole. For "5-C-S", IndexOf gives 1 and LastIndexOf gives 3, so the code
                ' takes Substring(2, 1), which is "C".
                ModuleName = itemModule.Substring(itemModule.IndexOf("-") + 1, itemModule.LastIndexOf("-") - itemModule.IndexOf("-") - 1)
                LabelModuleName.Text = ModuleName

                ModuleSequence = IIf(itemModule.Substring(itemModule.LastIndexOf("-") + 1) = "S", True, False)

                If ModuleSequence = True Then
                    PictureBoxModuleType.BackgroundImage = ImgByResources("SEQUENCE", "midi_handler")
                Else
                    PictureBoxModuleType.BackgroundImage = ImgByResources("RANDOM", "midi_handler")
                End If


                ' The channel is the text before the first "-", assigned straight to
                ' ChannelNumber.
                ChannelNumber = itemModule.Substring(0, itemModule.IndexOf("-"))
                LabelN_channel.Text = ChannelNumber.ToString

                SetAllItemModule()
                UpdateMDF()


            Else
                ' Removing the last module resets the array to Nothing and the count to 0, deletes
                ' the list file, and blanks the labels. The next add then takes the fresh-array
                ' path.
                arrayINI_MIDI = Nothing
                NumMidiModule = 0
                My.Computer.FileSystem.DeleteFile(ListModules)

                LabelModuleName.Text = ""
                LabelN_channel.Text = "-"

                Dim nameMidifile As String = GetMidiFileName(idSongPublic)
                ' The code uses "--" as the marker for no MIDI file: an existing song MIDI file is
                ' deleted only when the name is not "--", and "--" is then stored for the song
                ' through UpdateMidi.
                If nameMidifile <> "--" And My.Computer.FileSystem.FileExists(pathProject & "\MIDI\" & nameMidifile) Then
                    My.Computer.FileSystem.DeleteFile(pathProject & "\MIDI\" & nameMidifile)
                End If
                UpdateMidi(pathProject, nameProject, idSongPublic, False, "--")

                PictureBoxModuleType.BackgroundImage = ImgByResources("NO_MODULE", "midi_handler")

            End If

            ' Both branches clear the code box and rebuild the menu, so no stale code from the
            ' deleted module stays visible.
            txtCodeMidi.Text = ""

            init_menu()

        End If

    End Sub

    Private Sub ButtonDelModule_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelModule.MouseEnter

        ResetAllMenu()
        ButtonDelModule.ForeColor = Color.FromArgb(0, 126, 255)

    End Sub

    Private Sub ButtonDelModule_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelModule.MouseLeave

        With ButtonDelModule
            .Left = LEFT_MENU
            .ForeColor = Color.White
        End With

    End Sub

#End Region

#Region "GRAFIC AND COM OBJECTS"

    Private Sub ButtonPort_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPort.MouseEnter

        ResetAllMenu()
        ButtonPort.ForeColor = Color.FromArgb(0, 126, 255)
        ' CreateLabelPorts returns how many port labels it made, and the panel is sized from that
        ' count: 35 pixels for the first port plus 15 for each further one. For example, 3 ports
        ' give a height of 65. With no ports the panel stays hidden.
        num_ports = CreateLabelPorts()

        If num_ports > 0 Then
            PanelPorts.Height = 35 + ((num_ports - 1) * 15)
            PanelPorts.Visible = True
        Else
            PanelPorts.Visible = False
        End If

    End Sub

    Private Sub ButtonMode_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMode.MouseEnter

        ResetAllMenu()
        ButtonMode.ForeColor = Color.FromArgb(0, 126, 255)
        ' Showing the panel on hover is all this handler does; ResetAllMenu runs first so other
        ' panels and highlights are cleared before this one appears.
        PanelMode.Visible = True

    End Sub

    Private Sub ButtonListModule_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonListModule.MouseEnter

        ResetAllMenu()
        ButtonListModule.ForeColor = Color.FromArgb(0, 126, 255)
        PanelListModules.Visible = True

    End Sub

    Private Sub ButtonAudio_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudio.MouseEnter

        ResetAllMenu()
        ButtonAudio.ForeColor = Color.FromArgb(0, 126, 255)
        PanelAudio.Visible = True

    End Sub

    Private Sub ButtonPList_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPList.MouseEnter

        ResetAllMenu()
        ButtonPList.ForeColor = Color.FromArgb(0, 126, 255)
        PanelPlist.Visible = True

    End Sub

    Private Sub ButtonHELP_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHELP.MouseClick

        System.Diagnostics.Process.Start("www.vendor-site.example/help/download")

    End Sub

    Private Sub ButtonHELP_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHELP.MouseEnter

        ResetAllMenu()
        ButtonHELP.ForeColor = Color.FromArgb(0, 126, 255)

    End Sub

    Private Sub ButtonHELP_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHELP.MouseLeave

        ' Unlike the other menu buttons, this leave handler does not reset Left.
        With ButtonHELP
            .ForeColor = Color.White
        End With

    End Sub


    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for labels it is attached to at run
    ''' time. The clicked label's name is used as the port name.
    ''' </summary>
    Private Sub lblPorts_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' PListPort_old holds the name of the previously selected port label; that label goes back
        ' to white before the clicked one turns lime and takes its place.
        For i As Int16 = 0 To PanelPorts.Controls.Count - 1
            If PanelPorts.Controls(i).Name = PListPort_old Then
                PanelPorts.Controls(i).ForeColor = Color.White
                Exit For
            End If
        Next

        For i As Int16 = 0 To PanelPorts.Controls.Count - 1
            If PanelPorts.Controls(i).Name = sender.name Then
                PanelPorts.Controls(i).ForeColor = Color.Lime
                PListPort_old = PanelPorts.Controls(i).Name
                Exit For
            End If
        Next

        LabelCom.Text = sender.name

        'aggiornamento rs232
        port_rs232.Close()
        portname = LabelCom.Text
        ' The port name is saved to Init.txt so the choice is kept for the next start.
        arrayINI(PORT_NAME) = portname

        File.WriteAllLines(dirEseguibileData & "\Init.txt", arrayINI)

        If Not port_rs232.IsOpen Then

            ' The port is opened with 8 data bits, no parity and one stop bit. Live mode can only
            ' be chosen while this succeeds, because ButtonModeLive is enabled or disabled to
            ' match.
            If init_portRS232(portname, baudRate, 8, Ports.Parity.None, Ports.StopBits.One, "None", 500) Then
                LabelConnect.Text = "Connected"
                LabelConnect.ForeColor = Color.Lime
                ButtonModeLive.Enabled = True
                outLabelWarning(LabelWarning, True, RS232_PORT_IS_OPEN, True, 2000, False)
            Else
                LabelConnect.Text = "Disconnected"
                LabelConnect.ForeColor = Color.Red
                ButtonModeLive.Enabled = False
            End If
        Else
        End If

    End Sub

    Private Sub lblPorts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Int16

        For i = 0 To PanelPorts.Controls.Count - 1
            If sender.name = PanelPorts.Controls(i).Name Then
                ' A lime label is the selected port, so hover colouring skips it and the selection
                ' stays visible.
                If PanelPorts.Controls(i).ForeColor <> Color.Lime Then
                    PanelPorts.Controls(i).ForeColor = Color.FromArgb(0, 126, 255)
                End If
            End If
        Next
    End Sub

    Private Sub lblPorts_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Int16

        For i = 0 To PanelPorts.Controls.Count - 1
            If sender.name = PanelPorts.Controls(i).Name Then
                If PanelPorts.Controls(i).ForeColor <> Color.Lime Then
                    ' Leaving a non-selected label sets it to Transparent rather than white.
                    PanelPorts.Controls(i).ForeColor = Color.Transparent
                End If
            End If
        Next
    End Sub


    Private Sub ButtonModeManual_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonModeManual.MouseClick

        ButtonModeLive.ForeColor = Color.White
        ButtonModeManual.ForeColor = Color.Lime
        LabelMode.Text = "MANUAL"
        ' Manual mode always offers Store and stops TimerMidiRec, so no live input is processed.
        ButtonStore.Visible = True
        TimerMidiRec.Stop()

    End Sub

    Private Sub ButtonModeManual_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModeManual.MouseEnter

        With ButtonModeManual
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If
        End With

    End Sub

    Private Sub ButtonModeManual_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModeManual.MouseLeave

        With ButtonModeManual
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.White
            End If
        End With

    End Sub


    Private Sub ButtonModeLive_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonModeLive.MouseClick

        ButtonModeManual.ForeColor = Color.White
        ButtonModeLive.ForeColor = Color.Lime
        LabelMode.Text = "LIVE"
        ' Live mode clears the code box, shows Store only for sequence modules, and starts
        ' TimerMidiRec.
        txtCodeMidi.Text = ""
        ButtonStore.Visible = ModuleSequence
        TimerMidiRec.Start()

    End Sub

    Private Sub ButtonModeLive_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModeLive.MouseEnter

        With ButtonModeLive
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If
        End With

    End Sub

    Private Sub ButtonModeLive_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModeLive.MouseLeave

        With ButtonModeLive
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.White
            End If
        End With

    End Sub


    ''' <summary>
    ''' This handler has no Handles clause either; it runs only for module labels attached at run
    ''' time. It makes the clicked module current, following the same lime selection pattern as the
    ''' port list.
    ''' </summary>
    Private Sub lblModules_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim index As String
        Dim i_channel As Int16
        Dim i_index As Int16
        Dim a As Int16

        For i As Int16 = 0 To PanelListModules.Controls.Count - 1
            If PanelListModules.Controls(i).Name = PListModule_name_old Then
                PanelListModules.Controls(i).ForeColor = Color.White
                Exit For
            End If
        Next

        For i As Int16 = 0 To PanelListModules.Controls.Count - 1
            If PanelListModules.Controls(i).Name = sender.name Then
                PanelListModules.Controls(i).ForeColor = Color.Lime
                PListModule_name_old = PanelListModules.Controls(i).Name
                Exit For
            End If
        Next


        index = sender.name

        ' The sender's name is compared with each entry minus its type suffix, meaning the text
        ' before the last "-". On a match, index is replaced by the full entry so all three parts
        ' can be parsed.
        For a = 0 To UBound(arrayINI_MIDI)
            If index = arrayINI_MIDI(a).Substring(0, arrayINI_MIDI(a).LastIndexOf("-")) Then
                index = arrayINI_MIDI(a)
                Exit For
            End If
        Next

        ' i_channel is the start of the name and i_index the position of the last "-", so their
        ' difference is the name length. For "12-Lead-R", i_channel is 3 and i_index is 7, so the
        ' name is Substring(3, 4), which is "Lead".
        i_channel = index.IndexOf("-") + 1
        i_index = index.LastIndexOf("-")

        ModuleName = index.Substring(index.IndexOf("-") + 1, i_index - i_channel)
        ModuleSequence = IIf(index.Substring(i_index + 1) = "S", True, False)

        If ModuleSequence = True Then
            PictureBoxModuleType.BackgroundImage = ImgByResources("SEQUENCE", "midi_handler")
        Else
            PictureBoxModuleType.BackgroundImage = ImgByResources("RANDOM", "midi_handler")
        End If

        LabelModuleName.Text = ModuleName

        ' The Store rule matches the mode buttons: always shown in manual mode, and in live mode
        ' only for a sequence module.
        ButtonStore.Visible = (ModuleSequence And LabelMode.Text.ToUpper = "LIVE") Or (LabelMode.Text.ToUpper = "MANUAL")
        ChannelNumber = index.Substring(0, index.IndexOf("-"))

        LabelN_channel.Text = ChannelNumber.ToString

        ' indexImgSave is reset so SetAllItemModule starts from the first image slot for the newly
        ' chosen module.
        indexImgSave = 0

        SetAllItemModule()


    End Sub

    Private Sub lblModules_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Int16

        For i = 0 To PanelListModules.Controls.Count - 1
            If sender.name = PanelListModules.Controls(i).Name Then
                If PanelListModules.Controls(i).ForeColor <> Color.Lime Then
                    PanelListModules.Controls(i).ForeColor = Color.FromArgb(0, 126, 255)
                End If
            End If
        Next
    End Sub

    Private Sub lblModules_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Int16


        For i = 0 To PanelListModules.Controls.Count - 1
            If sender.name = PanelListModules.Controls(i).Name Then
                If PanelListModules.Controls(i).ForeColor <> Color.Lime Then
                    PanelListModules.Controls(i).ForeColor = Color.Transparent
                End If
            End If
        Next
    End Sub


    Private Sub ButtonAudio1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonAudio1.MouseClick

        ' The label text, the lime highlight and the checked radio button are kept in step, so
        ' Audio 1 and Audio 2 stay mutually exclusive.
        LabelAudio12.Text = "AUDIO 1"

        ButtonAudio2.ForeColor = Color.White
        ButtonAudio1.ForeColor = Color.Lime

        RadioButtonA1.Checked = True

    End Sub

    Private Sub ButtonAudio1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudio1.MouseEnter

        With ButtonAudio1
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If
        End With

    End Sub

    Private Sub ButtonAudio1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudio1.MouseLeave

        With ButtonAudio1
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.White
            End If
        End With

    End Sub


    Private Sub ButtonAudio2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonAudio2.MouseClick

        ' This mirrors the Audio 1 handler: Audio 2 takes the lime highlight and its radio button,
        ' and Audio 1 goes back to white.
        LabelAudio12.Text = "AUDIO 2"

        ButtonAudio1.ForeColor = Color.White
        ButtonAudio2.ForeColor = Color.Lime

        RadioButtonA2.Checked = True

    End Sub

    Private Sub ButtonAudio2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudio2.MouseEnter

        With ButtonAudio2
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If
        End With

    End Sub

    Private Sub ButtonAudio2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudio2.MouseLeave

        With ButtonAudio2
            If .ForeColor <> Color.Lime Then
                .ForeColor = Color.White
            End If
        End With

    End Sub


    Private Sub PanelListModules_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelListModules.MouseEnter
        ' The panel's visibility is set again while the pointer is over it, so the list stays open
        ' after the pointer moves off its menu button.
        PanelListModules.Visible = True
    End Sub

    Private Sub PanelListModules_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelListModules.MouseLeave
    End Sub

    Private Sub PanelMode_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelMode.MouseEnter
        ' The mode panel likewise stays visible while the pointer is inside it.
        PanelMode.Visible = True
    End Sub

#End Region

End Class
