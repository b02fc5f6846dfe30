' Picks what each of the three preview outputs shows, and which MIDI codes to send, from the
' current play position, and moves the audio players to a point chosen on the progress bar.
' SetAllPosition turns a bar position into seconds, stores it in CurrentPositionPlayerSet, seeks
' the players and then hands off to the per-device and MIDI positioning routines. OutDevMidi reads
' the same CurrentPositionPlayerSet together with the ArraySequence fields, pathProject and the
' device type letters to load a picture or video per device and build one MIDI frame. ReadInitFile
' loads Init.txt into arrayINI, Reset_VuMeter restores the zero-level meter images, and volume
' notifications are marshalled onto the UI thread.
Imports System.IO.Ports

Imports System.IO
Imports HandlerImgDLL
Imports System.Drawing.Imaging
Imports CoreAudioApi


Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    ' Dichiaro una classe dichiarata in una DLL esterna

    '-----------------------------------------------------------------------------------------------------------------------------------------
    'GESTIONE DELLA COMUNICAZIONE VERSO DISPOSITIVI ESTERNI VIA MIDI (INPUT DALL'HOST)
    '
    Public Sub OutDevMidi()

        Dim find1 As Boolean ' VARIABILE INDICATRICE DI CORRIPSONDENZA admVID
        Dim Ix1 As Int16 ' VARIABILE PER NAVIGARE FRA LE MATRICI  SINCRONIZZAZIONI 

        Dim find2 As Boolean ' VARIABILE INDICATRICE DI CORRIPSONDENZA admVID
        Dim Ix2 As Int16 ' VARIABILE PER NAVIGARE FRA LE MATRICI  SINCRONIZZAZIONI 

        Dim find3 As Boolean ' VARIABILE INDICATRICE DI CORRIPSONDENZA admVID
        Dim Ix3 As Int16 ' VARIABILE PER NAVIGARE FRA LE MATRICI SINCRONIZZAZIONI 


        ' FrameStringMidi collects the chosen code of each enabled module, appended in
        ' arrayINI_MIDI order, and is sent as a single frame at the end.
        Dim Ix0_1 As Int16, FrameStringMidi As String

        Dim Path_image1 As String, path_video1 As String
        Dim Path_image2 As String, path_video2 As String
        Dim Path_image3 As String, path_video3 As String
        ' DeltaTime holds the start of the next MIDI entry in seconds, converted from the stored
        ' tenths so it can be compared with CurrentPositionPlayerSet.
        Dim DeltaTime As Double

        Dim Ix0_2 As Int16

        ' The pictures shown before this call; each one that an output replaces is disposed below.
        Dim OldImage1 As Image = PictureBoxDevice1Contens.Image
        Dim OldImage2 As Image = PictureBoxDevice2Contens.Image
        Dim OldImage3 As Image = PictureBoxDevice3Contens.Image

        'Array used in title
        'Se la sequenza non è unitaria
        If Not IsNothing(ArraySequence1) Then

            ' The marker is reset on every call, and the scan below runs only past the first
            ' second, so at positions of 1 s or less entry 0 is shown whatever the entry times
            ' are.
            indexMarker1 = 0

            If CurrentPositionPlayerSet > 1 Then
                find1 = False
                For Ix1 = 0 To UBound(ArraySequence1)
                    ' TimeFromStart is in tenths of a second, hence the factor 10. At 12.5 s the
                    ' scan looks for the first entry above 125, and the entry before it is active;
                    ' before the first entry's time, entry 0 stays. The entries must be in
                    ' ascending time order.
                    If CurrentPositionPlayerSet * 10 < ArraySequence1(Ix1).TimeFromStart Then
                        indexMarker1 = Math.Max(Ix1 - 1, 0)
                        find1 = True
                        Exit For
                    End If
                Next
                ' No entry starts after the current position, so the last entry applies; with the
                ' last entry at 200 tenths and the position at 30 s, the marker becomes UBound.
                If find1 = False Then
                    indexMarker1 = UBound(ArraySequence1)
                End If
            End If
            'TESTO
            If device1_type = "T" Then
                ' For text outputs the stored name is relative and is joined to pathProject; a
                ' missing file falls back to a different resource logo than the image and video
                ' outputs use.
                Path_image1 = pathProject & ArraySequence1(indexMarker1).FileName
                If Path_image1 <> "" And My.Computer.FileSystem.FileExists(Path_image1) Then

                    PictureBoxDevice1Contens.Image = System.Drawing.Image.FromFile(Path_image1)

                Else

                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")

                End If
                'IMAGE
            ElseIf device1_type = "I" Then

                ' For image outputs FileName is used as a full path, with no pathProject prefix.
                Path_image1 = ArraySequence1(indexMarker1).FileName
                If Path_image1 <> "" And My.Computer.FileSystem.FileExists(Path_image1) Then

                    PictureBoxDevice1Contens.Image = System.Drawing.Image.FromFile(Path_image1)

                Else

                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                End If
                'Media
            ElseIf device1_type = "V" Then
                path_video1 = ArraySequence1(indexMarker1).FileName
                If path_video1 <> "" And My.Computer.FileSystem.FileExists(path_video1) Then

                    ' A found video is handed to the player and the picture box is hidden; the
                    ' picture is not replaced here, so the disposal step below keeps it.
                    AxWindowsMediaPlayerD1.URL = path_video1

                    PictureBoxDevice1Contens.Visible = False

                    AxWindowsMediaPlayerD1.Visible = True
                Else
                    ' When the video is missing the fallback picture is made visible and the
                    ' player is hidden; the player's previous URL is left as it was.
                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    PictureBoxDevice1Contens.Visible = True
                    AxWindowsMediaPlayerD1.Visible = False
                End If

            End If
        Else
            If device1_type = "T" Then
                ' With no sequence the file is looked up by type letter and device number; only
                ' the text result gets the pathProject prefix, image and video results are used as
                ' returned.
                Path_image1 = pathProject & SearchFileName(pathProject, nameProject, "T", 1)
                If Path_image1 <> "" And My.Computer.FileSystem.FileExists(Path_image1) Then

                    PictureBoxDevice1Contens.Image = System.Drawing.Image.FromFile(Path_image1)

                Else
                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")


                End If
                'IMAGE
            ElseIf device1_type = "I" Then
                Path_image1 = SearchFileName(pathProject, nameProject, "I", 1)
                If Path_image1 <> "" And My.Computer.FileSystem.FileExists(Path_image1) Then

                    PictureBoxDevice1Contens.Image = System.Drawing.Image.FromFile(Path_image1)
                Else

                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                End If
                'Media
            ElseIf device1_type = "V" Then
                path_video1 = SearchFileName(pathProject, nameProject, "V", 1)
                If path_video1 <> "" And My.Computer.FileSystem.FileExists(path_video1) Then
                    AxWindowsMediaPlayerD1.URL = path_video1


                    PictureBoxDevice1Contens.Visible = False

                    AxWindowsMediaPlayerD1.Visible = True

                Else
                    PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                    PictureBoxDevice1Contens.Visible = True
                    AxWindowsMediaPlayerD1.Visible = False
                End If
            End If
        End If
        'Array used in title
        'Se la sequenza non è unitaria
        If Not IsNothing(ArraySequence2) Then

            ' Device 2 repeats device 1's selection against ArraySequence2 and indexMarker2, with
            ' its own picture box and player.
            indexMarker2 = 0

            If CurrentPositionPlayerSet > 1 Then
                find2 = False
                For Ix2 = 0 To UBound(ArraySequence2)
                    If CurrentPositionPlayerSet * 10 < ArraySequence2(Ix2).TimeFromStart Then
                        indexMarker2 = Math.Max(Ix2 - 1, 0)
                        find2 = True
                        Exit For
                    End If
                Next
                If find2 = False Then
                    indexMarker2 = UBound(ArraySequence2)
                End If
            End If
            'TESTO
            If device2_type = "T" Then
                Path_image2 = pathProject & ArraySequence2(indexMarker2).FileName
                If Path_image2 <> "" And My.Computer.FileSystem.FileExists(Path_image2) Then

                    PictureBoxDevice2Contens.Image = System.Drawing.Image.FromFile(Path_image2)

                Else
                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")

                End If
                'IMAGE
            ElseIf device2_type = "I" Then

                Path_image2 = ArraySequence2(indexMarker2).FileName
                If Path_image2 <> "" And My.Computer.FileSystem.FileExists(Path_image2) Then

                    PictureBoxDevice2Contens.Image = System.Drawing.Image.FromFile(Path_image2)

                Else

                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                End If
                'MEDIA
            ElseIf device2_type = "V" Then
                path_video2 = ArraySequence2(indexMarker2).FileName
                If path_video2 <> "" And My.Computer.FileSystem.FileExists(path_video2) Then

                    AxWindowsMediaPlayerD2.URL = path_video2

                    PictureBoxDevice2Contens.Visible = False
                    AxWindowsMediaPlayerD2.Visible = True
                Else
                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    PictureBoxDevice2Contens.Visible = True
                    AxWindowsMediaPlayerD2.Visible = False
                End If

            End If
        Else
            If device2_type = "T" Then
                Path_image2 = pathProject & SearchFileName(pathProject, nameProject, "T", 2)
                If Path_image2 <> "" And My.Computer.FileSystem.FileExists(Path_image2) Then

                    PictureBoxDevice2Contens.Image = System.Drawing.Image.FromFile(Path_image2)

                Else
                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")

                End If
                'IMAGE
            ElseIf device2_type = "I" Then
                Path_image2 = SearchFileName(pathProject, nameProject, "I", 2)
                If Path_image2 <> "" And My.Computer.FileSystem.FileExists(Path_image2) Then

                    PictureBoxDevice2Contens.Image = System.Drawing.Image.FromFile(Path_image2)
                Else

                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                End If
                'MEDIA
            ElseIf device2_type = "V" Then
                path_video2 = SearchFileName(pathProject, nameProject, "V", 2)
                If path_video2 <> "" And My.Computer.FileSystem.FileExists(path_video2) Then
                    AxWindowsMediaPlayerD2.URL = path_video2


                    PictureBoxDevice2Contens.Visible = False

                    AxWindowsMediaPlayerD2.Visible = True

                Else
                    PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                    PictureBoxDevice2Contens.Visible = True
                    AxWindowsMediaPlayerD2.Visible = False
                End If
            End If
        End If
        'Array used in title
        'Se la sequenza non è unitaria
        If Not IsNothing(ArraySequence3) Then

            ' Device 3 repeats the same selection against ArraySequence3 and indexMarker3.
            indexMarker3 = 0

            If CurrentPositionPlayerSet > 1 Then
                find3 = False
                For Ix3 = 0 To UBound(ArraySequence3)
                    If CurrentPositionPlayerSet * 10 < ArraySequence3(Ix3).TimeFromStart Then
                        indexMarker3 = Math.Max(Ix3 - 1, 0)
                        find3 = True
                        Exit For
                    End If
                Next
                If find3 = False Then
                    indexMarker3 = UBound(ArraySequence3)
                End If
            End If
            'TESTO
            If device3_type = "T" Then
                Path_image3 = pathProject & ArraySequence3(indexMarker3).FileName
                If Path_image3 <> "" And My.Computer.FileSystem.FileExists(Path_image3) Then

                    PictureBoxDevice3Contens.Image = System.Drawing.Image.FromFile(Path_image3)

                Else
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")

                End If
                'IMAGE
            ElseIf device3_type = "I" Then

                Path_image3 = ArraySequence3(indexMarker3).FileName
                If Path_image3 <> "" And My.Computer.FileSystem.FileExists(Path_image3) Then

                    PictureBoxDevice3Contens.Image = System.Drawing.Image.FromFile(Path_image3)
                Else

                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                End If
                'MEDIA
            ElseIf device3_type = "V" Then
                path_video3 = ArraySequence3(indexMarker3).FileName
                If path_video3 <> "" And My.Computer.FileSystem.FileExists(path_video3) Then
                    AxWindowsMediaPlayerD3.URL = path_video3

                    PictureBoxDevice3Contens.Visible = False


                    AxWindowsMediaPlayerD3.Visible = True

                Else
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False
                End If

            End If
        Else
            If device3_type = "T" Then
                Path_image3 = pathProject & SearchFileName(pathProject, nameProject, "T", 3)
                If Path_image3 <> "" And My.Computer.FileSystem.FileExists(Path_image3) Then

                    PictureBoxDevice3Contens.Image = System.Drawing.Image.FromFile(Path_image3)

                Else
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")

                End If
                'IMAGE
            ElseIf device3_type = "I" Then
                Path_image3 = SearchFileName(pathProject, nameProject, "I", 3)
                If Path_image3 <> "" And My.Computer.FileSystem.FileExists(Path_image3) Then

                    PictureBoxDevice3Contens.Image = System.Drawing.Image.FromFile(Path_image3)

                Else

                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                End If
                'MEDIA
            ElseIf device3_type = "V" Then
                path_video3 = SearchFileName(pathProject, nameProject, "V", 3)
                If path_video3 <> "" And My.Computer.FileSystem.FileExists(path_video3) Then
                    AxWindowsMediaPlayerD3.URL = path_video3


                    PictureBoxDevice3Contens.Visible = False


                    AxWindowsMediaPlayerD3.Visible = True

                Else
                    PictureBoxDevice3Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")

                    PictureBoxDevice3Contens.Visible = True
                    AxWindowsMediaPlayerD3.Visible = False
                End If
            End If


        End If
        ' Disposal runs only after all three outputs are set, and compares by reference, so an
        ' image still on screen is never disposed. Disposing earlier would leave the picture box
        ' painting a disposed image.
        If OldImage1 IsNot Nothing AndAlso OldImage1 IsNot PictureBoxDevice1Contens.Image Then OldImage1.Dispose()
        If OldImage2 IsNot Nothing AndAlso OldImage2 IsNot PictureBoxDevice2Contens.Image Then OldImage2.Dispose()
        If OldImage3 IsNot Nothing AndAlso OldImage3 IsNot PictureBoxDevice3Contens.Image Then OldImage3.Dispose()


        ' Se l'array non è vuoto
        '

        If Not IsNothing(ArraySequence_midi) Then

            FrameStringMidi = ""
            For Ix0_1 = 0 To UBound(arrayINI_MIDI)


                ' Modules that are not enabled add nothing to the frame.
                If AbilitazioneModulo(arrayINI_MIDI(Ix0_1).NomeModulo) = True Then


                    If Not IsNothing(ArraySequence_midi(Ix0_1).MidiCode) Then


                        ' MidiCode and TimeFromStart are read as parallel arrays of equal length:
                        ' entry k starts at TimeFromStart(k) tenths, and the loop picks the entry
                        ' whose successor starts after the current position.
                        For Ix0_2 = 0 To UBound(ArraySequence_midi(Ix0_1).MidiCode)


                            ' Example with times {0, 50, 120} tenths at 7 s: k=0 gives 5 s, not
                            ' later; k=1 gives 12 s, later, so MidiCode(1) is used. At 15 s
                            ' neither test passes and k=2 takes the Else branch, adding
                            ' MidiCode(2).
                            If Ix0_2 < UBound(ArraySequence_midi(Ix0_1).TimeFromStart) Then

                                DeltaTime = ArraySequence_midi(Ix0_1).TimeFromStart(Ix0_2 + 1) / 10


                                If DeltaTime > CurrentPositionPlayerSet Then
                                    FrameStringMidi = FrameStringMidi & ArraySequence_midi(Ix0_1).MidiCode(Ix0_2)

                                    ' The command label shows the code only for the module named
                                    ' in LabelModuleName; other modules reach just the full frame.
                                    If LabelModuleName.Text = arrayINI_MIDI(Ix0_1).NomeModulo Then
                                        LabelMidiCommand.Text = ArraySequence_midi(Ix0_1).MidiCode(Ix0_2)

                                    End If

                                    ' This leaves only the inner loop, so the remaining modules
                                    ' are still processed.
                                    Exit For
                                End If

                            Else
                                ' The last entry is reached only when no later entry starts after
                                ' the current position, so it stays active until the end.
                                FrameStringMidi = FrameStringMidi & ArraySequence_midi(Ix0_1).MidiCode(Ix0_2)

                            End If
                        Next


                    End If

                End If
            Next
            ' Nothing is transmitted for an empty frame, though the label below is still
            ' overwritten, with an empty string in that case.
            If FrameStringMidi <> "" Then
                Call FrameTrasmit(FrameStringMidi, err)
            End If
            LabelAllCode.Text = FrameStringMidi
        End If


    End Sub
    '----------------------------------------------------------------------
    'FUNZONE PER  ESTRAZIONE DATI DA FILE esteso INI
    '------------------------------------------------------
    Private Function ReadInitFile() As Boolean
        Dim filecfg As String

        ' Init.txt is read from the executable's data folder held in dirEseguibileData.
        filecfg = dirEseguibileData & "\Init.txt"

        If My.Computer.FileSystem.FileExists(filecfg) Then

            ' arrayINI is replaced by every line of the file, even when the function then returns
            ' False.
            arrayINI = System.IO.File.ReadAllLines(filecfg)

            ' The line at index SOTTOPROGRAMMA must match "1" exactly, so " 1" or "1 " gives
            ' False. A file with too few lines throws IndexOutOfRangeException here instead of
            ' returning.
            If arrayINI(SOTTOPROGRAMMA) = "1" Then


                Return True
            End If


            Return False
        Else
            Return False
        End If
    End Function
    '-------------------------------------------
    'FUNZIONE PER IL POSIZIONAMENTO DEI BROADCAST NEI PUNTI DI JUMP
    '

    '--------------------------------------------------------
    Public Sub SetAllPosition(ByVal X_PosBar As Double)
        Dim Timesong As Double
        Dim Media_to_play As String = ""


        Dim Sm1, Sd2 As String
        Dim Sd1, Ss1 As Double

        ' X_PosBar is measured in the same units as ProgressBarXsize and must lie between 0 and
        ' that width, or the scaled value can fall outside the bar's range and the assignment
        ' throws.
        ProgressBarPL1.Value = X_PosBar * ProgressBarPL1.Maximum / ProgressBarXsize

        ' The song length follows the label: "Audio 1" selects TimeSong1 and any other text
        ' selects TimeSong2.
        Timesong = IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2)

        ' Example: on a 400-wide bar, X_PosBar = 100 with a 240 s song gives 60 s.
        CurrentPositionPlayerSet = X_PosBar * Timesong / ProgressBarXsize

        ' A player whose audio field is "--" has nothing loaded and is not moved.
        If Audio1ToPlay <> "--" Then


            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CurrentPositionPlayerSet

        End If



        If Audio2ToPlay <> "--" Then


            AxWindowsMediaPlayer2.Ctlcontrols.currentPosition = CurrentPositionPlayerSet

        End If





        '-------------------------------

        Sm1 = Format((Math.Truncate(CurrentPositionPlayerSet) \ 60), "0#")

        ' Example for 75.46 s: minutes 75 \ 60 = 1 gives "01", seconds 75 Mod 60 = 15 gives "15",
        ' and tenths 0.46 * 10 truncated gives 4, so the label reads "01:15:4".
        Sd1 = Math.Truncate(CurrentPositionPlayerSet) Mod 60
        Sd2 = Format((Sd1), "0#")
        Ss1 = (CurrentPositionPlayerSet - Int(CurrentPositionPlayerSet)) * 10

        If Sd2 = "60" Then Sd2 = "00"
        ' The device and MIDI positioning routines called next read CurrentPositionPlayerSet, so
        ' it has to be updated before them.
        LabelTime.Text = Sm1 & ":" & Sd2 & ":" & Int(Ss1).ToString
        '------------------------------------------------------------------------------
        'VIDEO 1
        'GESTIONE POSIZIONAMENTO DELLA SORGENTE MEDIA
        Call SetAllPositionDevice_1()
        'VIDEO 2
        'GESTIONE POSIZIONAMENTO DELLA SORGENTE MEDIA

        Call SetAllPositionDevice_2()
        'VIDEO 3
        'GESTIONE POSIZIONAMENTO DELLA SORGENTE MEDIA

        Call SetAllPositionDevice_3()
        'MIDI

        Call SetAllPositionMidi()
    End Sub


    '****************************************************************************************************
    'AZZERAMENTO VUMETER
    '****************************************************************************************************
    Public Sub Reset_VuMeter()
        ' AGIUNGE BACKGROUND DI ZERO LIVELLO

        PictureBoxVuMeter1.BackgroundImage = ClassPMS.ImgByResources("V_METER_0", "ALL")
        ' Both meters get the same zero-level background.
        PictureBoxVuMeter2.BackgroundImage = ClassPMS.ImgByResources("V_METER_0", "ALL")

    End Sub

    ''' <summary>
    ''' Volume changes may be reported on a thread other than the form's; the handler re-enters
    ''' itself through Invoke, which blocks until the UI thread has run it, and on the UI thread the
    ''' Else branch does nothing.
    ''' </summary>
    Private Sub AudioEndpointVolume_OnVolumeNotification(ByVal data As AudioVolumeNotificationData)
        If Me.InvokeRequired Then
            Me.Invoke(New AudioEndpointVolumeNotificationDelegate( _
                AddressOf AudioEndpointVolume_OnVolumeNotification), data)
        Else
        End If
    End Sub
End Class
