' Shows an image in a borderless, always-on-top window with rounded corners that the user can
' drag, scale to a 16:9 shape and dismiss. init sets a fixed starting layout and loads the frame
' and button images. Only then does it clear IsInitialize, so from that point each move or resize
' writes left, top, width and height to I_Geometry.txt under the Documents folder. Both pairs of
' drag handlers share DragEnabled and the cursor offset kept in MouseX and MouseY. FloatZoom
' rescales the picture box from the last sizes it recorded, and each size or position change
' rebuilds the rounded region.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class FormImage
    ''' <summary>
    ''' GetAsyncKeyState reads the key state system-wide, so Escape is seen even when this window
    ''' does not have focus; the returned Short counts as true when nonzero.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" Alias "GetAsyncKeyState" (ByVal vKey As Keys) As Short
    '***********************************************************
    ' Variables
    '***********************************************************
    Private IsInitialize As Boolean = True
    '   ----------------------------
    Private DragEnabled As Boolean = False
    ''' <summary>
    ''' Offset of the cursor from the window's top-left corner, taken at mouse-down; subtracting it
    ''' on each move keeps the same point of the window under the cursor.
    ''' </summary>
    Private MouseX As UInt16 = 0
    Private MouseY As UInt16 = 0
    '----------------------------
    Private dirEseguibile As String = "" 'La directory dell'eseguibile del programma
    Private arrayGeometry(4) As String
    Private Const SIZE_ZOOM As Integer = 20   ' Number of pixels

    Private L0 As Integer = 25
    ''' <summary>
    ''' Wm and Hm hold the window width and height, and W and H hold the picture box size; index 0
    ''' is the base from the last layout and index 1 is the new value computed in FloatZoom.
    ''' </summary>
    Private Wm0 As Integer = 0
    Private Wm1 As Integer = 0
    Private W0 As Integer = 0
    Private W1 As Integer = 0
    Private T0 As Integer = 23
    Private Hm0 As Integer = 0
    Private Hm1 As Integer = 0
    Private H0 As Integer = 0
    Private H1 As Integer = 0
    '***********************************************************
    '   OBJECTS
    '***********************************************************
    Dim ClassPMS As New HandlerImgDLL.ClassPMS

    Private Sub FormImage_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        init()

    End Sub

    Private Sub FormImage_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ' The save is skipped during init, but the region is still rebuilt for every size because
        ' it must follow the new width and height.
        If Not IsInitialize Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            ' This runs on every drag step, rewriting the file each time. WriteAllLines throws if
            ' the QuavirenData folder does not exist.
            System.IO.File.WriteAllLines(dirEseguibile + "\I_Geometry.txt", arrayGeometry)
        End If
        ArrotondaFormGen(Me)
    End Sub

    Private Sub FormImage_LocationChanged(sender As Object, e As System.EventArgs) Handles Me.LocationChanged
        ' Same save as on resize, so the file holds the position reached by each drag step.
        If Not IsInitialize Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            System.IO.File.WriteAllLines(dirEseguibile + "\I_Geometry.txt", arrayGeometry)
        End If
        ArrotondaFormGen(Me)
    End Sub

    Private Sub PictureBoxContents_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            DragEnabled = True
            Me.MouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
            Me.MouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click hides rather than closes, so the form and its loaded image stay in
            ' memory for the next display_contentsImage call.
            Me.Hide()
        End If

    End Sub

    Private Sub PictureBoxContents_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseMove
        If (DragEnabled) Then
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.MouseX
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.MouseY
        End If
    End Sub

    Private Sub PictureBoxContents_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseUp
        ' Ends the drag, so later mouse moves no longer shift the window.
        DragEnabled = False
    End Sub

    Private Sub PictureBoxContents_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxContents.MouseDoubleClick
    End Sub

    Private Sub PictureBoxContents_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub

    Private Sub PictureBoxCornice_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseDown
        ' The frame starts a drag on any mouse button, whereas the contents drag only on the left
        ' button and hide on the right.
        DragEnabled = True
        MouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        MouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub PictureBoxCornice_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseMove
        If (DragEnabled = True) Then
            Me.Left = System.Windows.Forms.Cursor.Position.X - MouseX
            Me.Top = System.Windows.Forms.Cursor.Position.Y - MouseY
        End If

    End Sub

    Private Sub PictureBoxCornice_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseUp

        DragEnabled = False
    End Sub

    Private Sub TimerKeyb_Tick(sender As System.Object, e As System.EventArgs) Handles TimerKeyb.Tick
        ' se viene premuto il tasto ESC
        If GetAsyncKeyState(Keys.Escape) Then
            Me.Hide()
            Exit Sub
        End If
    End Sub


    Public Sub init()

        ' Folder that receives I_Geometry.txt, under the user's Documents.
        dirEseguibile = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\QuavirenData"
        With Me
            .Left = 0
            .Top = 0
            .Width = 600
            .Height = 338
        End With
        With Me.PictureBoxContents
            .Left = 47
            .Top = 35
            .Width = 507
            .Height = 268
        End With
        ' FloatZoom scales from these sizes.
        Wm0 = Me.Width : W0 = Me.PictureBoxContents.Width
        Hm0 = Me.Height : H0 = Me.PictureBoxContents.Height
        Me.PictureBoxCornice.BackgroundImage = ClassPMS.ImgByResources("CORNICE_FLOTTANTE_O", "devices_handler")
        Me.ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
        Me.btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
        Me.btnHome.BackColor = Color.Transparent
        Me.btnHome.Text = ""
        IsInitialize = False
        ArrotondaFormGen(Me)
        Me.TopMost = True
    End Sub

#Region "FUNCTION"
    ''' <summary>
    ''' Example from the init layout: a width of 600 gives a height of CInt(600 / 1.777) = 338.
    ''' Widening to 800 gives a height of 450 and W1 = CInt(507 * 800 / 600) = 676, so the left
    ''' offset is (800 - 676) / 2 = 62. H1 = CInt(268 * 450 / 338) = 357, so the top offset is
    ''' CInt(46.5) = 46. The box stays centred. The new sizes then become the base, so each call
    ''' scales from the previous result.
    ''' </summary>
    Public Sub FloatZoom()
        'crop aplect ratio 16:9
        Me.Height = CInt(Me.Width / 1.777)     'determino altezza finestra in base ad aplect ratio

        ' Setting Height above has already raised SizeChanged, so the geometry file and the
        ' rounded region reflect the new height before the box is resized.
        Wm1 = Me.Width      'determino larghezza postazione di lavoro
        W1 = CInt(W0 * Wm1 / Wm0)       'determino larghezza finestra proporzionata a larg. physical workspace
        Dim L0 As Integer = CInt((Wm1 - W1) / 2)
        Hm1 = Me.Height     'determino altezza postazione di lavoro
        H1 = CInt(H0 * Hm1 / Hm0)       'determino altezza finestra proporzionata a ratio physical workspace
        Dim T0 As Integer = CInt((Hm1 - H1) / 2)

        With Me.PictureBoxContents
            .Left = L0
            .Top = T0
            .Width = W1
            .Height = H1
        End With

        Wm0 = Wm1
        W0 = W1
        Hm0 = Hm1
        H0 = H1
    End Sub
    ' ************************************************************************
    ' visualizza immagini aperte soltanto in questa form
    ' ************************************************************************
    Public Sub display_contentsImage(fileImage As String)

        ' The previous image is disposed only after the box holds the new one, so the control
        ' never paints a disposed image. Image.FromFile keeps the file open while the image lives,
        ' and a missing or unreadable file throws before anything is replaced.
        Dim OldImage As Image = Me.PictureBoxContents.BackgroundImage
        Me.PictureBoxContents.BackgroundImage = System.Drawing.Image.FromFile(fileImage)
        If OldImage IsNot Nothing Then OldImage.Dispose()
        ' DoEvents lets the new background paint before returning; TopMost is set again to bring
        ' the window back in front.
        My.Application.DoEvents()
        Me.TopMost = True
    End Sub
    ''' <summary>
    ''' Clips the window to a rounded rectangle made of four quarter-circle arcs of radius 15, each
    ''' drawn in a 30-pixel square at a corner and joined by straight edges. xw and yh are the last
    ''' pixel column and row. For a 600 by 338 window the top-right arc sits in the square from x
    ''' 569 to 599. Everything outside the path is neither drawn nor clickable.
    ''' </summary>
    Public Sub ArrotondaFormGen(ByVal MyForm As Form)

        Dim B As New Bitmap(MyForm.Width, MyForm.Height)
        Dim G As Graphics = Graphics.FromImage(B)
        Dim RoundSize As Integer = 15
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim xw As Integer = MyForm.Width - X - 1
        Dim yh As Integer = MyForm.Height - Y - 1
        Dim CurvePointF1 As Drawing.Point
        Dim CurvePointF2 As Drawing.Point
        Dim CurvePointF3 As Drawing.Point
        Dim CurvePointF4 As Drawing.Point
        Dim CurvePointF_11 As Drawing.Point
        Dim CurvePointF_21 As Drawing.Point
        Dim CurvePointF_31 As Drawing.Point
        Dim CurvePointF_41 As Drawing.Point

        Dim GraphicPath As Drawing.Drawing2D.GraphicsPath
        GraphicPath = New Drawing2D.GraphicsPath

        CurvePointF1 = New Point(X + RoundSize, Y)
        CurvePointF2 = New Point(xw - RoundSize, Y)
        CurvePointF3 = New Point(X + RoundSize, yh)
        CurvePointF4 = New Point(xw - RoundSize, yh)
        CurvePointF_11 = New Point(X, RoundSize + Y)
        CurvePointF_21 = New Point(xw, yh - RoundSize)
        CurvePointF_31 = New Point(xw, Y + RoundSize)
        CurvePointF_41 = New Point(xw, yh - RoundSize)

        GraphicPath.AddArc(X, Y, RoundSize * 2, RoundSize * 2, 180, 90)
        GraphicPath.AddLine(CurvePointF1, CurvePointF2)
        GraphicPath.AddArc(xw - RoundSize * 2, Y, RoundSize * 2, RoundSize * 2, 270, 90)
        GraphicPath.AddLine(CurvePointF_41, CurvePointF_31)
        GraphicPath.AddArc(xw - RoundSize * 2, yh - RoundSize * 2, RoundSize * 2, RoundSize * 2, 0, 90)
        GraphicPath.AddLine(CurvePointF4, CurvePointF3)
        GraphicPath.AddArc(X, yh - RoundSize * 2, RoundSize * 2, RoundSize * 2, 90, 90)
        GraphicPath.AddLine(CurvePointF_11, CurvePointF_21)

        ' The replaced region is disposed after the new one is assigned, since the form holds only
        ' the new one and each resize would otherwise leave an unreleased region behind.
        Dim OldRegion As Region = MyForm.Region
        MyForm.Region = New Region(GraphicPath)
        If OldRegion IsNot Nothing Then OldRegion.Dispose()
        GraphicPath.Dispose()
        G.Dispose()
        B.Dispose()

    End Sub

#End Region

#Region "MOUSE_BUTTONs"
    Private Sub ButtonMinimize_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ButtonMinimize_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ButtonMinimize.MouseEnter
        ' Hovering swaps in the _ON image, and MouseLeave restores the normal one.
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE_ON", "ALL")
    End Sub

    Private Sub ButtonMinimize_MouseLeave(sender As System.Object, e As System.EventArgs) Handles ButtonMinimize.MouseLeave
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
    End Sub
    Private Sub btnHome_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnHome.MouseClick
        ' Home hides the window the same way Escape and a right click do; the form is not closed.
        Me.Hide()
    End Sub

    Private Sub btnHome_MouseEnter(sender As System.Object, e As System.EventArgs) Handles btnHome.MouseEnter
        Me.btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME_ON", "ALL")
    End Sub

    Private Sub btnHome_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnHome.MouseLeave
        Me.btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
    End Sub
#End Region

End Class
