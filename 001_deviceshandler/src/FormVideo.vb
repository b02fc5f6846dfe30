' Shows video or still images in a borderless, rounded, always-on-top floating window that can be
' dragged by the player, the frame picture or the image box. The main form drives it through init,
' load_video, load_img, the play, pause and stop calls and the position and duration accessors,
' and gets space presses and the close notice back through FormMainDevice. Video plays in the
' Windows Media Player control and images in PictureBoxContents, and each load hides the other
' one. After init, every move or resize writes the window geometry to V_Geometry.txt and reapplies
' the rounded region. Three timers handle delayed showing of the player, a one-shot pause and
' hiding on Escape.
Imports WMPLib
Imports System.Drawing.Drawing2D

Public Class FormVideo

#Region "CLASS"
    Dim ClassPMS As HandlerImgDLL.ClassPMS = New HandlerImgDLL.ClassPMS
#End Region

#Region "PARAMS"
    ''' <summary>
    ''' Stays True until the end of init, so the size and location changes that init makes do not
    ''' write the geometry file.
    ''' </summary>
    Dim IsInitialize As Boolean = True
    Dim DragEnabled As Boolean = False
    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner, captured on mouse down and shared by
    ''' all three drag sources, so the grab point stays under the cursor while dragging.
    ''' </summary>
    Dim MouseX As UInt16 = 0
    Dim MouseY As UInt16 = 0
    Dim dirEseguibile As String = ""
    ''' <summary>
    ''' Holds Left, Top, Width and Height in elements 0 to 3; element 4 is never set.
    ''' </summary>
    Dim arrayGeometry(4) As String
    Dim videofile As String = "" 'percorso dell'ultimo video offerto in visione
    Dim OldCommand As String = "" 'ultimo comando inviato
    Const SIZE_ZOOM As Integer = 20

    'ZOOM
    'Cornice (larghezza = 25 x 2 = 50; altezza = 23 + 12 = 35)
    Dim L0 As Integer = 25
    ''' <summary>
    ''' Wm and Hm are the form size and W and H the contents size; suffix 0 is the baseline
    ''' FloatZoom scales from and suffix 1 the newly computed value.
    ''' </summary>
    Dim Wm0 As Integer = 0
    Dim Wm1 As Integer = 0
    Dim W0 As Integer = 0
    Dim W1 As Integer = 0
    Dim T0 As Integer = 23
    Dim Hm0 As Integer = 0
    Dim Hm1 As Integer = 0
    Dim H0 As Integer = 0
    Dim H1 As Integer = 0

#End Region

#Region "DLL"
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Short
#End Region

#Region "LOAD"
    Private Sub FormVideo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub
    Private Sub FormVideo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Playback is stopped before the main form is told, so the control is no longer playing
        ' when the main form reacts to the close.
        stop_video()
        FormMainDevice.CloseFloatFormVideo()
    End Sub
#End Region

#Region "CHANGE SIZE"
    Private Sub FormVideo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Because of this guard, only moves and resizes made after init reach the file. A drag
        ' raises this event on every mouse move, so the file is rewritten many times during one
        ' drag.
        If Not IsInitialize Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            System.IO.File.WriteAllLines(dirEseguibile + "\V_Geometry.txt", arrayGeometry)
        End If
        ' The region is rebuilt on each size or location change so the rounded outline always
        ' matches the current width and height.
        ArrotondaFormGen(Me)
    End Sub

    Private Sub FormVideo_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If Not IsInitialize Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            System.IO.File.WriteAllLines(dirEseguibile + "\V_Geometry.txt", arrayGeometry)
        End If
        ArrotondaFormGen(Me)
    End Sub
#End Region

#Region "KEY PRESS"
    Private Sub FormVideo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(32) is the space character; the press is passed to the main form rather than handled
        ' here.
        If e.KeyChar = Chr(32) Then
            FormMainDevice.FormMainDevice_press_space()
        End If
    End Sub
#End Region

#Region "WINDOWS MEDIA PLAYER"
    Private Sub AxWindowsMediaPlayer2_MouseDownEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseDownEvent) Handles AxWindowsMediaPlayer2.MouseDownEvent
        ' In the player's event, nButton 1 is the left button; other buttons do not start a drag.
        If e.nButton = 1 Then
            DragEnabled = True
            MouseX = CType(Cursor.Position.X - Me.Left, UInt16)
            MouseY = CType(Cursor.Position.Y - Me.Top, UInt16)
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer2_MouseMoveEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseMoveEvent) Handles AxWindowsMediaPlayer2.MouseMoveEvent
        If DragEnabled = True Then
            ' New position = cursor minus the stored offset. For example, a press at screen x 300
            ' on a form at left 100 stores 200; moving the cursor to x 350 puts the form at left
            ' 150.
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer2_MouseUpEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseUpEvent) Handles AxWindowsMediaPlayer2.MouseUpEvent
        DragEnabled = False
    End Sub

    Private Sub AxWindowsMediaPlayer2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub
#End Region

#Region "PICTURE BOX CORNICE"
    Private Sub PictureBoxCornice_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseClick
        If My.Computer.Keyboard.CtrlKeyDown Then
            With AxWindowsMediaPlayer2
                ' Ctrl+click toggles between the player's full controls and no controls. With
                ' controls shown, Timer1 is stopped; switching back to none restarts it so the
                ' player is shown again once it plays.
                If .uiMode = "none" Then
                    .uiMode = "full"
                    .Visible = True
                    Timer1.Stop()
                Else
                    .uiMode = "none"
                    Timer1.Start()
                End If
            End With
        End If
    End Sub
    Private Sub PictureBoxCornice_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseDown
        DragEnabled = True
        MouseX = CType(Cursor.Position.X - Me.Left, UInt16)
        MouseY = CType(Cursor.Position.Y - Me.Top, UInt16)
    End Sub
    Private Sub PictureBoxCornice_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub
    Private Sub PictureBoxCornice_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseUp
        DragEnabled = False
    End Sub
#End Region

#Region "PICTURE BOX FLOATING"
    Private Sub PictureBoxContents_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            DragEnabled = True
            MouseX = CType(Cursor.Position.X - Me.Left, UInt16)
            MouseY = CType(Cursor.Position.Y - Me.Top, UInt16)
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
        End If
    End Sub
    Private Sub PictureBoxContents_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub
    Private Sub PictureBoxContents_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseUp
        DragEnabled = False
    End Sub
    Private Sub PictureBoxContents_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub
    Private Sub PictureBoxCornice_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseDoubleClick

    End Sub

#End Region

#Region "TIMER"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        With AxWindowsMediaPlayer2
            ' The player is made visible only when it is not paused, has moved past position 0 and
            ' reports a positive media duration.
            If .playState <> WMPLib.WMPPlayState.wmppsPaused And _
                        .Ctlcontrols.currentPosition > 0 Then
                If .currentMedia.duration > 0 Then
                    AxWindowsMediaPlayer2.Visible = True
                    Application.DoEvents()
                End If
            End If
        End With
    End Sub
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' One-shot: started by load_video for one specific file, it pauses the player after one
        ' interval and then stops itself.
        AxWindowsMediaPlayer2.Ctlcontrols.pause()
        Timer3.Stop()
    End Sub
    Private Sub TimerKeyb_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerKeyb.Tick
        ' GetAsyncKeyState returns a nonzero Short when Escape is down or was pressed since the
        ' last call; that value converts to True, and the form is hidden rather than closed.
        If GetAsyncKeyState(Keys.Escape) Then
            Me.Hide()
        End If
    End Sub
#End Region

#Region "INIT"
    Public Sub init()
        ' Geometry and media paths are built from this folder under the user's Documents.
        dirEseguibile = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\QuavirenData"

        With Me
            .Left = 0
            .Top = 0
            .Width = 600
            .Height = 338
            .BackColor = Color.Black
        End With

        With PictureBoxContents
            .Left = 47
            .Top = 35
            .Width = 507
            .Height = 268
            .BackColor = Color.Black
        End With
        ' FloatZoom scales from these sizes.
        Wm0 = Me.Width : W0 = PictureBoxContents.Width
        Hm0 = Me.Height : H0 = PictureBoxContents.Height
        ' These sizes become the baseline that the first FloatZoom call scales from: form 600 x
        ' 338, contents 507 x 268.
        PictureBoxCornice.BackgroundImage = ClassPMS.ImgByResources("CORNICE_FLOTTANTE_O", "devices_handler")

        With AxWindowsMediaPlayer2
            .Left = 30
            .Top = 25
            .Width = 530
            ' Height follows a 16:9 ratio minus 5: 530 / 1.777 = 298.26, minus 5 = 293.26, rounded
            ' to 293.
            .Height = CInt(.Width / 1.777 - 5)
            .Visible = True
            .uiMode = "none"
            .settings.volume = 0
            ' Loop mode is off and the volume is 0, so playback is silent and ends at the end of
            ' the media.
            .settings.setMode("loop", False)
            .enableContextMenu = False
            .Ctlenabled = False
        End With

        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
        btnHome.BackColor = Color.Transparent
        btnHome.Text = ""

        ArrotondaFormGen(Me)

        ' From this point, SizeChanged and LocationChanged persist the geometry.
        IsInitialize = False

        Me.TopMost = True
    End Sub
    Public Sub FloatZoom()
        Dim LeftVideo As Integer
        Dim TopVideo As Integer

        ' Height is forced to Width / 1.777; for example, a width of 800 gives CInt(450.2) = 450.
        Me.Height = CInt(Me.Width / 1.777)

        Wm1 = Me.Width
        ' Contents scale by the same ratio as the form and are centred. From the init baseline
        ' with width 800: W1 = CInt(507 * 800 / 600) = 676, left = (800 - 676) / 2 = 62; H1 =
        ' CInt(268 * 450 / 338) = 357, top = CInt(46.5) = 46 because CInt rounds halves to even.
        W1 = CInt(W0 * Wm1 / Wm0)
        LeftVideo = CInt((Wm1 - W1) / 2) 'The value to be used for 'left'

        Hm1 = Me.Height
        H1 = CInt(H0 * Hm1 / Hm0)
        TopVideo = CInt((Hm1 - H1) / 2) 'The value to be used for 'top'

        With PictureBoxContents
            .Left = LeftVideo
            .Top = TopVideo
            .Width = W1
            .Height = H1
            .BackColor = Color.Black
        End With

        With AxWindowsMediaPlayer2
            .Left = LeftVideo
            .Top = TopVideo
            .Width = W1
            .Height = H1
        End With

        ' The new sizes become the baseline, so the next call scales from the current sizes and
        ' not from the init sizes, and rounding carries over from call to call.
        Wm0 = Wm1
        W0 = W1
        Hm0 = Hm1
        H0 = H1
    End Sub

#End Region

#Region "LOAD/STOP/PAUSE/PLAY VIDEO"
    Public Function load_video(ByVal videofile As String)
        'carica filmati e immagini
        PictureBoxContents.Visible = False
        PictureBoxCornice.Visible = True
        AxWindowsMediaPlayer2.Visible = True

        ' The parameter shadows the field of the same name, so the field is not updated here.
        AxWindowsMediaPlayer2.URL = videofile
        ' The comparison is made against the player's URL after assignment, and only this exact
        ' path under the data folder starts the one-shot pause timer.
        If AxWindowsMediaPlayer2.URL = dirEseguibile + "\Media_files\POOM_video.mp4" Then
            Timer3.Start()
        End If

        ' The function has no declared return type, so it returns True as Object whatever the load
        ' does.
        Return True
    End Function
    Public Sub stop_video()
        With AxWindowsMediaPlayer2
            .Ctlcontrols.stop()
        End With
    End Sub
    Public Sub pause_video()
        With AxWindowsMediaPlayer2
            .Ctlcontrols.pause()
        End With
    End Sub
    Public Sub pause_wait()
        With AxWindowsMediaPlayer2
            ' The player is hidden while playback starts, so the first frame appears already
            ' paused.
            .Visible = False

            ' Busy-waits while pumping window messages; the loop ends only once the player reports
            ' the Playing state.
            While .playState <> WMPLib.WMPPlayState.wmppsPlaying
                Application.DoEvents()
            End While

            .Ctlcontrols.pause()
            .Visible = True
        End With

        Try

        Catch ex As Exception
        End Try


    End Sub
    Public Sub play_video()
        With AxWindowsMediaPlayer2
            .Ctlcontrols.play()
        End With
        ' Pumping messages here lets the player process the play request before the caller
        ' continues.
        Application.DoEvents()
    End Sub
#End Region

#Region "DIMENSIONE/POSIZIONE CORRENTE VIDEO"
    Public Function get_CurrentPosition() As Double
        With AxWindowsMediaPlayer2
            Return .Ctlcontrols.currentPosition
        End With
    End Function
    Public Sub set_CurrentPosition(ByVal currentPos As Double)
        With AxWindowsMediaPlayer2
            .Ctlcontrols.currentPosition = currentPos
        End With
    End Sub
    Public Function get_MediaDuration() As Integer
        With AxWindowsMediaPlayer2
            ' Duration is read by briefly playing the media and waiting, while pumping messages,
            ' until a nonzero duration is reported.
            play_video()
            While .currentMedia.duration = 0
                Application.DoEvents()
            End While
            stop_video()
            ' Stopping resets the playback position, and CInt rounds the duration in seconds to
            ' the nearest whole number.
            Return CInt(.currentMedia.duration)
        End With
    End Function
#End Region

#Region "LOAD IMAGE"
    Public Function load_img(ByVal ImgFile As String)
        AxWindowsMediaPlayer2.Visible = False

        PictureBoxContents.Visible = True
        Dim OldImage As Image = PictureBoxContents.BackgroundImage
        ' Image.FromFile keeps the file open while the image is alive, so the image file stays in
        ' use until this image is replaced and disposed.
        PictureBoxContents.BackgroundImage = Image.FromFile(ImgFile)
        ' The previous image is disposed only after the new one is assigned, so the control never
        ' holds a disposed image.
        If OldImage IsNot Nothing Then OldImage.Dispose()

        Application.DoEvents()

        Return True
    End Function
#End Region

#Region "PROCEDURE SPECIFICHE"
    ''ArrotondaFormGen
    ''Rende arrotondati i vertici del " Form " indicato.
    Public Sub ArrotondaFormGen(ByVal MyForm As Form)
        ' Builds a rounded-rectangle path with a corner radius of 15 and applies it as the form's
        ' region, clipping the corners.
        Dim MyBitmap As New Drawing.Bitmap(MyForm.Width, MyForm.Height) ''Bitmap rettangolare vuoto
        Dim MyGraphic As Drawing.Graphics = Graphics.FromImage(MyBitmap)
        Dim RaggioVertici As Integer = 15
        Dim A As Point, B As Point, C As Point, D As Point, E As Point, F As Point, G As Point, H As Point
        Dim X As Integer = 0, Y As Integer = 0, W As Integer, Z As Integer
        ' W and Z are the last pixel column and row; for a 600 x 338 form they are 599 and 337.
        W = MyForm.Width - X - 1 : Z = MyForm.Height - Y - 1
        Dim Rettangolo As New Drawing2D.GraphicsPath ''Rettangolo 

        ''Inizializzazione punti
        A = New Point(X + RaggioVertici, Y)
        B = New Point(W - RaggioVertici, Y)
        C = New Point(X + RaggioVertici, Z)
        D = New Point(W - RaggioVertici, Z)
        E = New Point(X, RaggioVertici + Y)
        F = New Point(W, Z - RaggioVertici)
        G = New Point(W, Y + RaggioVertici)
        H = New Point(W, Z - RaggioVertici)
        ''Costruzione del rettangolo ( in pratica è Quadrato ) temporaneo

        'Start del percorso grafico
        Rettangolo.AddArc(X, Y, RaggioVertici * 2, RaggioVertici * 2, 180, 90) 'angolo altro-sinistro
        Rettangolo.AddLine(A, B)  'lato superiore
        ' Each corner arc sits in a 30 x 30 box; on a 600 x 338 form, the top-right box starts at
        ' x 569 and the bottom-right box at (569, 307).
        Rettangolo.AddArc(W - RaggioVertici * 2, Y, RaggioVertici * 2, RaggioVertici * 2, 270, 90) 'angolo altro-destro
        Rettangolo.AddLine(H, G)  'lato destro
        Rettangolo.AddArc(W - RaggioVertici * 2, Z - RaggioVertici * 2, RaggioVertici * 2, RaggioVertici * 2, 0, 90) 'angolo basso-destro
        Rettangolo.AddLine(D, C)  'lato inferiore
        Rettangolo.AddArc(X, Z - RaggioVertici * 2, RaggioVertici * 2, RaggioVertici * 2, 90, 90) 'angolo basso-sinistro
        Rettangolo.AddLine(E, F)  'lato sinistro

        Dim OldRegion As Region = MyForm.Region
        MyForm.Region = New Region(Rettangolo)
        ' The old region is disposed only after the new one is assigned, so the form never refers
        ' to a disposed region.
        If OldRegion IsNot Nothing Then OldRegion.Dispose()
        Rettangolo.Dispose()
        MyGraphic.Dispose()
        MyBitmap.Dispose()
    End Sub
#End Region

#Region "MINIMIZE/HOME BUTTON"
    Private Sub ButtonMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub ButtonMinimize_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimize.MouseEnter
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE_ON", "ALL")
    End Sub
    Private Sub ButtonMinimize_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimize.MouseLeave
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
    End Sub
    Private Sub btnHome_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHome.MouseClick
        ' Hiding keeps the form and its player alive, and FormClosed is not raised, so playback is
        ' not stopped here.
        Me.Hide()
    End Sub
    Private Sub btnHome_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.MouseEnter
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME_ON", "ALL")
    End Sub
    Private Sub btnHome_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.MouseLeave
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
    End Sub
#End Region

End Class
