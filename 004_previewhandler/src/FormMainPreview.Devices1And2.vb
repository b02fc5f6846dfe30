' Builds the on-screen preview of two content devices, each a frame picture box over a content
' area that is either an image box or an embedded media player. init_device1 and init_device2
' reset the shared progress bar and their marker index, reload the device's sequence with
' fillStructureSequence, choose a cover page, sequence file, searched file or bundled logo, then
' call the matching SwitchCornice routine. SwitchCornice1 flips the frame between plain and "ON"
' artwork, reloading the sequence and drawing markers only when turning on. SetAllPositionDevice_1
' maps the progress bar position to a time and shows device 1's entry active then.
Imports System.Math
Imports System.IO
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Security
Imports Microsoft.Win32
Imports HandlerImgDLL
Imports PMS_SupportDLL

Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    'T_ABLET : 

    'Module Screen Obj,

    '  indexMarker1 e indexMarker2 puntano alle struttura ArraySequence1 e ArraySequence2



    'inizializza il Device per stamapare le immagine sullo schermo
    Public Sub init_device1()
        ' The picture shown before; disposed at the end once it is replaced.
        Dim OldImage As Image = MyClass.PictureBoxDevice1Contens.Image

        ' Inizializza il ProgressBar per il Player sound 
        ' ... the result can be from 3 cases depending on the "DEVICE" 
        MyClass.indexMarker1 = 0 ' Set the index to begin the Sequence 
        ' Resetting indexMarker1 to 0 first means every later ArraySequence1(indexMarker1) lookup
        ' in this method reads the first sequence entry. With the bar back at 0, a later
        ' SetAllPositionDevice_1 call computes an elapsed time of zero.
        MyClass.ProgressBarPL1.Value = 0

        ' Holds what fillStructureSequence returns; the branches below read 0 as "no sequence" and
        ' use the array otherwise, while marker labels are cleared whenever the value is not
        ' positive.
        Dim ris As Short

        If (device1_type = "T" Or device1_type = "I" Or device1_type = "V") Then
            ' visualizza l'immagine cornice 
            MyClass.LabelDevice1NoLoad.Visible = False
            ' The pencil button is hidden while the device is being set up and is shown again only
            ' after all controls are in place.
            MyClass.ButtonPencil1.Visible = False

            ' Device 1 always uses the blue pencil; device 2 uses the red one.
            SetPencil(device1_type, "blu")

            ' Note : questo e necessario per far capire che la prima volta 
            '       dobbiamo settare i controlli per il tipo immagine O T 
            MyClass.PictureBoxDevice1.Visible = False
            ' Both content controls are made visible here; each type branch below then hides
            ' whichever one it does not use, so after the branches exactly one of them is shown.
            MyClass.PictureBoxDevice1Contens.Visible = True
            MyClass.AxWindowsMediaPlayerD1.Visible = True

            ' The array is cleared before loading so an empty or failed load cannot leave entries
            ' from an earlier load behind; fillStructureSequence receives it to fill for device
            ' number 1.
            ArraySequence1 = Nothing


            ris = fillStructureSequence(PublicPreview.pathProject, PublicPreview.nameProject, device1_type, 1, ArraySequence1)

            ' The empty Then part means a positive count changes nothing here; markers are drawn
            ' later by SwitchCornice1. Otherwise leftover "MarkPicture1" labels are removed.
            If ris > 0 Then
            Else
                clearControlsLbl("MarkPicture1")
            End If


            ' se di tipo Tablet 'T' allora apre 'PictureBoxDevice1'  
            If device1_type = "T" Then
                ' Tablet frame and content box get their fixed geometry; the frame itself stays
                ' hidden here until SwitchCornice1 makes it visible.
                MyClass.PictureBoxDevice1.Location = New Point(CORNICE_TABLET1_LEFT, CORNICE_TABLET_TOP)
                MyClass.PictureBoxDevice1.Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                MyClass.PictureBoxDevice1.BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")
                MyClass.PictureBoxDevice1Contens.Location = New Point(CONTENUTO_TABLET1_LEFT, CONTENUTO_TABLET_TOP)
                MyClass.PictureBoxDevice1Contens.Size = New Size(CONTENUTO_TABLET_WIDTH, CONTENUTO_TABLET_HEIGHT)

                ' Image choice, in this order: an existing cover page when covers are on for
                ' device 1; the bundled logo when covers are on but the path is "--" or missing;
                ' otherwise a file from the sequence or from SearchFileName. Example:
                ' CoverPage1Visible True with CoverPage "--" takes the second branch and shows the
                ' logo.
                If (Me.CoverPage1Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage1Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                ElseIf (Me.CoverPage1Visible = False) Then
                    ' Stays empty until one of the two sources below fills it.
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        filenameOrFullPathname = PublicPreview.pathProject & SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "T", 1)
                    Else
                        ' indexMarker1 is 0 here, so this reads the first entry of the sequence.
                        filenameOrFullPathname = PublicPreview.pathProject & ArraySequence1(MyClass.indexMarker1).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        ' Image.FromFile keeps the file open until the image is disposed, which is
                        ' why the replaced image is disposed at the end of the method.
                        MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                End If

                ' Tablet content is always a still image, so the media player is hidden.
                MyClass.PictureBoxDevice1Contens.Visible = True
                MyClass.AxWindowsMediaPlayerD1.Visible = False

            ElseIf device1_type = "I" Then
                ' Image frame geometry; unlike the tablet case, the frame is shown at once.
                MyClass.PictureBoxDevice1.Location = New Point(CORNICE_IMG1_LEFT, CORNICE_IMG_TOP)
                MyClass.PictureBoxDevice1.Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                MyClass.PictureBoxDevice1.BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                MyClass.PictureBoxDevice1.Visible = True

                MyClass.PictureBoxDevice1Contens.Location = New Point(CONTENUTO_IMG1_LEFT, CONTENUTO_IMG_TOP)
                MyClass.PictureBoxDevice1Contens.Size = New Size(CONTENUTO_IMG_WIDTH, CONTENUTO_IMG_HEIGHT)

                If (Me.CoverPage1Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage1Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf (Me.CoverPage1Visible = False) Then
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        ' No pathProject prefix here, so this name must already be usable as a
                        ' path for FileExists to find it.
                        filenameOrFullPathname = SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "I", 1)
                    Else
                        filenameOrFullPathname = ArraySequence1(MyClass.indexMarker1).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If

                MyClass.PictureBoxDevice1Contens.Visible = True
                MyClass.AxWindowsMediaPlayerD1.Visible = False

            ElseIf device1_type = "V" Then
                ' The video frame only gets its artwork here; its size and position are set by
                ' SwitchCornice1, which init_device1 calls last.
                MyClass.PictureBoxDevice1.BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                MyClass.PictureBoxDevice1.Visible = True

                ' Content box geometry is set only in the branches that show a picture; when a
                ' video plays, the box is hidden and keeps whatever geometry it had.
                If (Me.CoverPage1Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice1Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD1.Visible = False
                    MyClass.PictureBoxDevice1Contens.Location = New Point(CONTENUTO_VIDEO1_LEFT, CONTENUTO_VIDEO_TOP)
                    MyClass.PictureBoxDevice1Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                    MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage1Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice1Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD1.Visible = False
                    MyClass.PictureBoxDevice1Contens.Location = New Point(CONTENUTO_VIDEO1_LEFT, CONTENUTO_VIDEO_TOP)
                    MyClass.PictureBoxDevice1Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                    MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf (Me.CoverPage1Visible = False) Then
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        filenameOrFullPathname = SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "V", 1)
                    Else
                        ' Uses index 0 directly rather than indexMarker1; both are 0 at this
                        ' point, so the first sequence entry is played.
                        filenameOrFullPathname = ArraySequence1(0).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice1Contens.Visible = False
                        MyClass.AxWindowsMediaPlayerD1.Visible = True
                        ' Setting URL hands the file to the embedded player; the picture box is
                        ' hidden so the player area is what shows.
                        MyClass.AxWindowsMediaPlayerD1.URL = filenameOrFullPathname
                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice1Contens.Visible = True
                        MyClass.AxWindowsMediaPlayerD1.Visible = False
                        MyClass.PictureBoxDevice1Contens.Location = New Point(CONTENUTO_VIDEO1_LEFT, CONTENUTO_VIDEO_TOP)
                        MyClass.PictureBoxDevice1Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If

            End If

            ' The pencil button comes back only for a loaded device; SwitchCornice1 then applies
            ' the frame state and may draw the markers.
            MyClass.ButtonPencil1.Visible = True
            ' SwitchCornice1 flips toggleP1, so which frame artwork appears after this call
            ' depends on the flag's value before init_device1 ran.
            SwitchCornice1()
        Else
            ' Unloaded state: no frame, content or player, just the "no load" label and the
            ' DEVICES_UNLOADED warning passed to outLabelWarning.
            MyClass.LabelDevice1NoLoad.Visible = True
            MyClass.PictureBoxDevice1.Visible = False
            MyClass.PictureBoxDevice1Contens.Visible = False
            MyClass.AxWindowsMediaPlayerD1.Visible = False
            outLabelWarning(LabelWarning, True, DEVICES_UNLOADED, True, 2000)
            MyClass.ButtonPencil1.Visible = False
        End If
        ' Disposes the earlier picture only when a different one now fills the box; disposing an
        ' image still assigned to the box would break its next repaint. In the unloaded branch the
        ' image is not replaced, so nothing is disposed.
        If OldImage IsNot Nothing AndAlso OldImage IsNot MyClass.PictureBoxDevice1Contens.Image Then OldImage.Dispose()
    End Sub

    'inizializza il Device per stamapare le immagine sullo schermo
    Public Sub SetAllPositionDevice_1()
        ' se la structura e istanziata
        Dim index As Short
        ' Nothing happens when no sequence has been loaded for device 1.
        If (Not IsNothing(ArraySequence1)) Then
            ' The song length comes from TimeSong1 when the audio label reads "Audio 1" and from
            ' TimeSong2 otherwise.
            Dim timeSong As Double = CDbl(IIf(MyClass.LabelAudio12.Text = "Audio 1", Me.TimeSong1, TimeSong2))
            ' Elapsed time is the song length scaled by how far the progress bar has advanced.
            ' Example: timeSong 120, Maximum 100, Value 25 gives 120 / 100 * 25 = 30.
            Dim timeSongLbl As Double = (timeSong / MyClass.ProgressBarPL1.Maximum) * MyClass.ProgressBarPL1.Value
            Dim timeSec As Double
            index = 0
            ' cerca il tempo successivo 
            For index = 0 To UBound(ArraySequence1)
                timeSec = (ArraySequence1(index).TimeFromStart / 10) ' in decimi di secondo 
                If timeSec > timeSongLbl Then
                    Exit For
                End If
            Next
            Dim filenameOrFullPathname As String
            ' index stays 0 when the first entry already starts after the elapsed time or the
            ' array has no entries; nothing is shown then and the INDEX_NO_ZERO warning is raised
            ' instead.
            If index > 0 Then
                ' The picture shown before; disposed below once it is replaced.
                Dim OldImage As Image = MyClass.PictureBoxDevice1Contens.Image
                'Lo sincronizza 
                If (device1_type = "T") Then
                    ' As in init_device1, tablet file names are joined to pathProject while image
                    ' and video names are used as stored.
                    filenameOrFullPathname = PublicPreview.pathProject & ArraySequence1(index - 1).FileName
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                    MyClass.PictureBoxDevice1Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD1.Visible = False
                ElseIf (device1_type = "I") Then
                    filenameOrFullPathname = ArraySequence1(index - 1).FileName
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice1Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                    MyClass.PictureBoxDevice1Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD1.Visible = False
                ElseIf (device1_type = "V") Then
                    filenameOrFullPathname = ArraySequence1(index - 1).FileName
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        ' The player is given the new file before it is made visible; if the file
                        ' is missing, the logo is shown in the picture box instead.
                        MyClass.AxWindowsMediaPlayerD1.URL = filenameOrFullPathname
                        MyClass.PictureBoxDevice1Contens.Visible = False
                        MyClass.AxWindowsMediaPlayerD1.Visible = True
                    Else
                        MyClass.PictureBoxDevice1Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                        MyClass.PictureBoxDevice1Contens.Visible = True
                        MyClass.AxWindowsMediaPlayerD1.Visible = False
                    End If
                End If
                ' Same disposal rule as in init_device1; when a video starts, the picture box
                ' keeps its image, so nothing is disposed.
                If OldImage IsNot Nothing AndAlso OldImage IsNot MyClass.PictureBoxDevice1Contens.Image Then OldImage.Dispose()
            Else
                outLabelWarning(MyClass.LabelWarning, True, INDEX_NO_ZERO, True, 2000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each call flips toggleP1 and swaps device 1's frame between its "ON" artwork and its plain
    ''' artwork. Turning it on also reloads ArraySequence1 and draws the sequence markers through
    ''' markerCreate; turning it off removes those markers. The device type decides which frame is
    ''' used; any other type leaves the frame untouched, but the flag still flips.
    ''' </summary>
    Public Sub SwitchCornice1()
        With MyClass.PictureBoxDevice1
            If toggleP1 = False Then
                If (device1_type = "T") Then

                    ' The "ON" tablet frame has its own fixed size and position, 198 by 228 at
                    ' 106, 58, instead of the tablet constants used in the plain state.
                    .Size = New Size(198, 228)
                    .Location = New Point(106, 58)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET_ON", "preview_handler")
                    .Visible = True
                ElseIf (device1_type = "I") Then
                    .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                    .Location = New Point(CORNICE_IMG1_LEFT, CORNICE_IMG_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES_ON", "preview_handler")
                    .Visible = True
                ElseIf (device1_type = "V") Then
                    .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                    .Location = New Point(CORNICE_VIDEO1_LEFT, CORNICE_VIDEO_TOP)
                    .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO_ON", "preview_handler")
                    .Visible = True
                End If
                ' The sequence is reloaded every time the frame turns on, replacing the array
                ' init_device1 had just filled, so the markers are built from a fresh load.
                ArraySequence1 = Nothing
                Dim ris As Short
                ris = fillStructureSequence(PublicPreview.pathProject, PublicPreview.nameProject, device1_type, 1, ArraySequence1)
                ' A positive count draws the markers for the sequence; zero or less clears any old
                ' ones.
                If ris > 0 Then
                    markerCreate("MarkPicture1", ArraySequence1)
                Else
                    clearControlsLbl("MarkPicture1")
                End If
            Else

                Select Case (device1_type)
                    Case "T"
                        .Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                        .Location = New Point(CORNICE_TABLET1_LEFT, CORNICE_TABLET_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")
                        .Visible = True
                    Case "I"
                        .Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                        .Location = New Point(CORNICE_IMG1_LEFT, CORNICE_IMG_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                        .Visible = True
                    Case "V"
                        .Size = New Size(CORNICE_VIDEO_WIDTH, CORNICE_VIDEO_HEIGHT)
                        .Location = New Point(CORNICE_VIDEO1_LEFT, CORNICE_VIDEO_TOP)
                        .BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                        .Visible = True
                End Select

                ' In the plain state the markers are always removed, whatever the sequence holds.
                clearControlsLbl("MarkPicture1")

            End If
            ' Flipped on every call, so two calls in a row bring the frame back to its starting
            ' artwork.
            toggleP1 = Not toggleP1

        End With
    End Sub

    ''' <summary>
    ''' Sets up device 2 the same way init_device1 does device 1, using the red pencil,
    ''' CoverPage2Visible, ArraySequence2, device number 2 for the loaders, the "MarkPicture2"
    ''' markers and the device-2 left positions; the CoverPage path itself is shared with device 1.
    ''' It ends by calling SwitchCornice2 and disposes the replaced content image only when a
    ''' different one is now shown.
    ''' </summary>
    Public Sub init_device2()
        ' The picture shown before; disposed at the end once it is replaced.
        Dim OldImage As Image = MyClass.PictureBoxDevice2Contens.Image
        ' Inizializza il ProgressBar per il Player sound 
        ' ... the result can be from 3 cases depending on the "DEVICE" 
        MyClass.indexMarker2 = 0
        ' Resets ProgressBarPL1, the same bar init_device1 resets, so setting up either device
        ' moves the shared bar back to the start.
        MyClass.ProgressBarPL1.Value = 0

        ' ritorna 0 se non sono state caricate sequenze 

        ' inizalizza la Sequence i 
        Dim ris As Short

        ' reset screen
        If (device2_type = "T" Or device2_type = "I" Or device2_type = "V") Then
            MyClass.LabelDevice2NoLoad.Visible = False
            MyClass.ButtonPencil2.Visible = False
            ' set the pencil's color 
            SetPencil(device2_type, "red")

            ' visualizza l'immagine cornice 
            ' Note : questo e necessario per far capire che la prima volta 
            '       dobbiamo settare i controlli per il tipo immagine O T 
            MyClass.PictureBoxDevice2.Visible = False
            MyClass.PictureBoxDevice2Contens.Visible = True
            MyClass.AxWindowsMediaPlayerD2.Visible = True

            ' visto che e la prima volta 

            ArraySequence2 = Nothing

            ' Passes device number 2 so the sequence is loaded for the second device; an empty or
            ' failed load clears "MarkPicture2" below.
            ris = fillStructureSequence(PublicPreview.pathProject, PublicPreview.nameProject, device2_type, 2, ArraySequence2)

            If ris > 0 Then
            Else
                clearControlsLbl("MarkPicture2")
            End If


            If device2_type = "T" Then

                MyClass.PictureBoxDevice2.Location = New Point(CORNICE_TABLET2_LEFT, CORNICE_TABLET_TOP)
                MyClass.PictureBoxDevice2.Size = New Size(CORNICE_TABLET_WIDTH, CORNICE_TABLET_HEIGHT)
                MyClass.PictureBoxDevice2.BackgroundImage = ClassPMS.ImgByResources("CORNICE_TABLET", "preview_handler")
                MyClass.PictureBoxDevice2Contens.Location = New Point(CONTENUTO_TABLET2_LEFT, CONTENUTO_TABLET_TOP)
                MyClass.PictureBoxDevice2Contens.Size = New Size(CONTENUTO_TABLET_WIDTH, CONTENUTO_TABLET_HEIGHT)

                ' Same order as device 1: an existing cover, then the logo if covers are on but
                ' the cover is "--" or missing, then a sequence or searched file when covers are
                ' off for device 2.
                If (Me.CoverPage2Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice2Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage2Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                ElseIf (Me.CoverPage2Visible = False) Then
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        ' Tablet names are joined to pathProject; indexMarker2 was just reset to
                        ' 0, so the first sequence entry is used.
                        filenameOrFullPathname = PublicPreview.pathProject & SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "T", 2)
                    Else
                        filenameOrFullPathname = PublicPreview.pathProject & ArraySequence2(MyClass.indexMarker2).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice2Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_V", "ALL")
                    End If
                End If

                MyClass.PictureBoxDevice2Contens.Visible = True
                MyClass.AxWindowsMediaPlayerD2.Visible = False

            ElseIf device2_type = "I" Then
                ' Image frame at the device-2 left constant and shown immediately; top, width and
                ' height use the same constants as device 1.
                MyClass.PictureBoxDevice2.Location = New Point(CORNICE_IMG2_LEFT, CORNICE_IMG_TOP)
                MyClass.PictureBoxDevice2.Size = New Size(CORNICE_IMG_WIDTH, CORNICE_IMG_HEIGHT)
                MyClass.PictureBoxDevice2.BackgroundImage = ClassPMS.ImgByResources("CORNICE_IMAGES", "preview_handler")
                MyClass.PictureBoxDevice2.Visible = True

                MyClass.PictureBoxDevice2Contens.Location = New Point(CONTENUTO_IMG2_LEFT, CONTENUTO_IMG_TOP)
                MyClass.PictureBoxDevice2Contens.Size = New Size(CONTENUTO_IMG_WIDTH, CONTENUTO_IMG_HEIGHT)

                If (Me.CoverPage2Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice2Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage2Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf (Me.CoverPage2Visible = False) Then
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        filenameOrFullPathname = SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "I", 2)
                    Else
                        filenameOrFullPathname = ArraySequence2(MyClass.indexMarker2).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice2Contens.Image = Image.FromFile(filenameOrFullPathname)
                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If

                MyClass.PictureBoxDevice2Contens.Visible = True
                MyClass.AxWindowsMediaPlayerD2.Visible = False

            ElseIf device2_type = "V" Then
                ' Only the artwork is set; this method never sets the size or position of the
                ' video frame.
                MyClass.PictureBoxDevice2.BackgroundImage = ClassPMS.ImgByResources("CORNICE_VIDEO", "preview_handler")
                MyClass.PictureBoxDevice2.Visible = True

                If (Me.CoverPage2Visible = True And Me.CoverPage <> "--" And My.Computer.FileSystem.FileExists(Me.CoverPage) = True) Then
                    ' esiste e visbile 
                    MyClass.PictureBoxDevice2Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD2.Visible = False
                    MyClass.PictureBoxDevice2Contens.Location = New Point(CONTENUTO_VIDEO2_LEFT, CONTENUTO_VIDEO_TOP)
                    MyClass.PictureBoxDevice2Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                    MyClass.PictureBoxDevice2Contens.Image = Image.FromFile(Me.CoverPage)
                ElseIf (Me.CoverPage2Visible = True And (Me.CoverPage = "--" Or My.Computer.FileSystem.FileExists(Me.CoverPage) = False)) Then
                    ' e visibile ma non esiste 
                    MyClass.PictureBoxDevice2Contens.Visible = True
                    MyClass.AxWindowsMediaPlayerD2.Visible = False
                    MyClass.PictureBoxDevice2Contens.Location = New Point(CONTENUTO_VIDEO2_LEFT, CONTENUTO_VIDEO_TOP)
                    MyClass.PictureBoxDevice2Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                    MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                ElseIf (Me.CoverPage2Visible = False) Then
                    Dim filenameOrFullPathname As String = ""
                    ' Controllo se ha sequenza 
                    If ris = 0 Then ' non c'e la sequenza 
                        filenameOrFullPathname = SearchFileName(PublicPreview.pathProject, PublicPreview.nameProject, "V", 2)
                    Else
                        ' Index 0 is the first entry, the same one indexMarker2 points to after
                        ' the reset.
                        filenameOrFullPathname = ArraySequence2(0).FileName
                    End If
                    ' se non visibile 
                    If My.Computer.FileSystem.FileExists(filenameOrFullPathname) = True Then
                        MyClass.PictureBoxDevice2Contens.Visible = False
                        MyClass.AxWindowsMediaPlayerD2.Visible = True
                        ' The player receives the file only when it exists; otherwise the picture
                        ' box shows the logo at the video content geometry.
                        MyClass.AxWindowsMediaPlayerD2.URL = filenameOrFullPathname
                        ' settiamo qui il file di avio 

                    Else
                        ' si blocca qui con filenameOrFullPathname   genera polimorfismo 
                        MyClass.PictureBoxDevice2Contens.Visible = True
                        MyClass.AxWindowsMediaPlayerD2.Visible = False
                        MyClass.PictureBoxDevice2Contens.Location = New Point(CONTENUTO_VIDEO2_LEFT, CONTENUTO_VIDEO_TOP)
                        MyClass.PictureBoxDevice2Contens.Size = New Size(CONTENUTO_VIDEO_WIDTH, CONTENUTO_VIDEO_HEIGHT)
                        MyClass.PictureBoxDevice2Contens.Image = ClassPMS.ImgByResources("LOGO_MUSIC_O", "ALL")
                    End If
                End If

            End If

            ' The pencil is shown only once device 2 is fully set up.
            MyClass.ButtonPencil2.Visible = True

            ' SwitchCornice2 is the last setup step, as SwitchCornice1 is for device 1.
            MyClass.SwitchCornice2()
        Else
            ' Unloaded state for device 2 hides the pencil, frame, content and player, shows the
            ' "no load" label and raises DEVICES_UNLOADED.
            MyClass.ButtonPencil2.Visible = False
            MyClass.PictureBoxDevice2.Visible = False
            MyClass.PictureBoxDevice2Contens.Visible = False
            MyClass.AxWindowsMediaPlayerD2.Visible = False
            MyClass.LabelDevice2NoLoad.Visible = True
            outLabelWarning(LabelWarning, True, DEVICES_UNLOADED, True, 2000)

        End If
        ' The old picture is disposed only if it was replaced; in the unloaded branch it stays
        ' assigned and is kept.
        If OldImage IsNot Nothing AndAlso OldImage IsNot MyClass.PictureBoxDevice2Contens.Image Then OldImage.Dispose()

    End Sub


End Class
