Imports System.IO
Imports HandlerImgDLL

Public Class FormTablet

    'dichiarazioni variabili globali
    Dim IsInitialize As Boolean = True
    Dim dirEseguibile As String = ""
    ''' <summary>
    ''' Upper bound 4 gives five slots, but only indexes 0 to 3 are filled, so the geometry file
    ''' gets a fifth line left as Nothing.
    ''' </summary>
    Dim arrayGeometry(4) As String

    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Short     'Richiama una API di Windows
    Private DragEnabled As Boolean = False      'Per il trascinamento del Form (vedi MouseDown)
    Private MouseX As UInt16 = 0
    Private MouseY As UInt16 = 0                'Per il trascinamento del Form

    Const SIZE_ZOOM = 20                        'dimensione pulsanti minimize e maximize

    Dim ClassPMS As New HandlerImgDLL.ClassPMS

    'Gestione posizione/dimensione FORM
    Private Sub FormTablet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()      'Inizializzazione di tutte le variabili del form
    End Sub
    Private Sub FormTablet_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' While init sets the default size and position, every assignment raises this event; the
        ' flag keeps those values out of the file, and before Load the folder path is still empty.
        If IsInitialize = False Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            ' Written on every change, so a drag rewrites the file on each mouse move. The
            ' QuavirenData folder must already exist, because WriteAllLines does not create it.
            File.WriteAllLines(dirEseguibile & "\T_Geometry.txt", arrayGeometry)
        End If
        'routine arrotonda bordi window
        ArrotondaFormGen(Me)
    End Sub
    Private Sub FormTablet_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        If IsInitialize = False Then
            arrayGeometry(0) = Me.Left.ToString
            arrayGeometry(1) = Me.Top.ToString
            arrayGeometry(2) = Me.Width.ToString
            arrayGeometry(3) = Me.Height.ToString
            File.WriteAllLines(dirEseguibile & "\T_Geometry.txt", arrayGeometry)
        End If
        'routine arrotonda bordi window
        ArrotondaFormGen(Me)
    End Sub
    'FINE  Gestione posizione/dimensione FORM

    'Drag Content (alla coordinata MouseDown del pulsante sx del mouse sposta il foglio)
    Private Sub PictureBoxTabletContent_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTabletContent.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then      'PER MUOVERE IL TABLET
            DragEnabled = True
            ' Offset of the cursor from the form corner, e.g. cursor at 500,300 with the form at
            ' 400,200 gives 100,100; moving the cursor to 520,310 puts the form at 420,210.
            MouseX = Cursor.Position.X - Me.Left
            MouseY = Cursor.Position.Y - Me.Top
        End If
    End Sub
    Private Sub PictureBoxTabletContent_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTabletContent.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub
    Private Sub PictureBoxTabletContent_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTabletContent.MouseUp
        DragEnabled = False
    End Sub
    'Personalizzazione della rotellina del mouse
    Private Sub PictureBoxTabletContent_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

    End Sub
    Private Sub PictureBoxCornice_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseDown
        ' Unlike the content picture, the frame starts a drag with any mouse button.
        DragEnabled = True
        MouseX = Cursor.Position.X - Me.Left
        MouseY = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub PictureBoxCornice_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub
    Private Sub PictureBoxCornice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxCornice.MouseUp
        DragEnabled = False
    End Sub
    'con ESC nasconde il form, ma non se sono premuti i tasti + o -
    Private Sub TimerKeyb_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerKeyb.Tick
        ' GetAsyncKeyState reads the global keyboard, so this 200 ms poll hides the form on Escape
        ' even when another window has focus; a nonzero result means pressed now or since the last
        ' call.
        If CBool(GetAsyncKeyState(Keys.Oemplus) Or GetAsyncKeyState(Keys.Add)) = True Then Exit Sub
        ' Escape is ignored while plus or minus is held, so zoom key combinations do not hide the
        ' form.
        If CBool(GetAsyncKeyState(Keys.OemMinus) Or GetAsyncKeyState(Keys.Subtract)) = True Then Exit Sub
        If CBool(GetAsyncKeyState(Keys.Escape)) = True Then Hide()
    End Sub
    'FINE gestione pannello ZOOM


    'proprietà FORM
    Sub init()
        'dichiarazione percorso per memorizzare dati
        dirEseguibile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\QuavirenData"

        'gestione dimensione forms
        Me.Left = 0
        Me.Top = 0
        Me.Width = 465
        Me.Height = 660
        'CARICAMENTO IMMAGINI
        PictureBoxCornice.BackgroundImage = ClassPMS.ImgByResources("CORNICE_FLOTTANTE_V", "devices_handler")
        ' The one-pixel change from the sizes above raises SizeChanged again, so the region is
        ' rebuilt for the final size.
        Me.Width = 466
        Me.Height = 659

        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
        btnHome.BackColor = Color.Transparent
        btnHome.Text = ""
        'FINE CARICAMENTO IMMAGINI

        IsInitialize = False            'Permette di riattivare il salvataggio della nuova geometria del FORM (Top, Left, Width, Height)
        'routine arrotonda bordi window
        ArrotondaFormGen(Me)
        TopMost = True
    End Sub
    'Visualizzatore immagine gestione ZOOM 
    Public Sub display_contentsTablet(ByVal fileTablet As String)
        ' Image.FromFile keeps the file locked while the image is in use, and it throws if the
        ' path is missing or is not a valid image.
        Dim OldImage As Image = PictureBoxTabletContent.BackgroundImage
        PictureBoxTabletContent.BackgroundImage = Image.FromFile(fileTablet)
        If OldImage IsNot Nothing Then OldImage.Dispose()
        'routine arrotonda bordi window
        ArrotondaFormGen(Me)
        TopMost = True
    End Sub
    Public Sub ArrotondaFormGen(ByVal MyForm As Form)
        Dim BitmapForm As New Bitmap(MyForm.Width, MyForm.Height)     'Immagine che contiene la regione arrotondata
        Dim GraphicsForm As Graphics = Graphics.FromImage(BitmapForm) 'Risorsa grafica necessaria ad operare sul Form
        'Arrotondamento dei 4 vertici con diametro ARC_DIAM
        Const ARC_DIAM As Integer = 20
        Dim BOUND_TOP As Integer = 0
        Dim BOUND_LEFT As Integer = 0
        ' Last pixel index, e.g. width 465 gives 464.
        Dim BOUND_RIGHT As Integer = MyForm.Width - BOUND_LEFT - 1
        Dim BOUND_BOTTOM As Integer = MyForm.Height - BOUND_TOP - 1
        Dim FormPath As New Drawing2D.GraphicsPath
        Dim TL As Point = New Point(BOUND_LEFT + ARC_DIAM, BOUND_TOP)
        Dim TR As Point = New Point(BOUND_RIGHT - ARC_DIAM, BOUND_TOP)
        Dim BL As Point = New Point(BOUND_LEFT + ARC_DIAM, BOUND_BOTTOM)
        Dim BR As Point = New Point(BOUND_RIGHT - ARC_DIAM, BOUND_BOTTOM)
        Dim LT As Point = New Point(BOUND_LEFT, ARC_DIAM + BOUND_TOP)
        Dim LB As Point = New Point(BOUND_RIGHT, BOUND_BOTTOM - ARC_DIAM)
        Dim RT As Point = New Point(BOUND_RIGHT, BOUND_TOP + ARC_DIAM)
        Dim RB As Point = New Point(BOUND_RIGHT, BOUND_BOTTOM - ARC_DIAM)
        ' The arc box is ARC_DIAM * 2 = 40 pixels, so each corner has a radius of 20. Starting at
        ' 180 degrees with a 90-degree sweep draws the top-left corner.
        FormPath.AddArc(BOUND_LEFT, BOUND_TOP, ARC_DIAM * 2, ARC_DIAM * 2, 180, 90)
        FormPath.AddLine(TL, TR)
        FormPath.AddArc(BOUND_RIGHT - ARC_DIAM * 2, BOUND_TOP, ARC_DIAM * 2, ARC_DIAM * 2, 270, 90)
        FormPath.AddLine(RB, RT)
        FormPath.AddArc(BOUND_RIGHT - ARC_DIAM * 2, BOUND_BOTTOM - ARC_DIAM * 2, ARC_DIAM * 2, ARC_DIAM * 2, 0, 90)
        FormPath.AddLine(BR, BL)
        FormPath.AddArc(BOUND_LEFT, BOUND_BOTTOM - ARC_DIAM * 2, ARC_DIAM * 2, ARC_DIAM * 2, 90, 90)
        FormPath.AddLine(LT, LB)
        ' The region clips both painting and mouse hits to the rounded shape, and it is rebuilt on
        ' every move or resize.
        Dim OldRegion As Region = MyForm.Region
        MyForm.Region = New Region(FormPath)
        If OldRegion IsNot Nothing Then OldRegion.Dispose()
        FormPath.Dispose()
        GraphicsForm.Dispose()
        BitmapForm.Dispose()
    End Sub
    'FINE proprietà FORM 

    'gestione bottone min-max-close
    Private Sub ButtonMinimize_MouseEnter(sender As Object, e As EventArgs) Handles ButtonMinimize.MouseEnter
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE_ON", "ALL")
    End Sub
    Private Sub ButtonMinimize_MouseLeave(sender As Object, e As EventArgs) Handles ButtonMinimize.MouseLeave
        ButtonMinimize.BackgroundImage = ClassPMS.ImgByResources("MINIMIZE", "ALL")
    End Sub
    Private Sub ButtonMinimize_Click(sender As Object, e As EventArgs) Handles ButtonMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnHome_MouseClick(sender As Object, e As MouseEventArgs) Handles btnHome.MouseClick
        Me.Hide()
    End Sub
    Private Sub btnHome_MouseEnter(sender As Object, e As EventArgs) Handles btnHome.MouseEnter
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME_ON", "ALL")
    End Sub
    Private Sub btnHome_MouseLeave(sender As Object, e As EventArgs) Handles btnHome.MouseLeave
        btnHome.BackgroundImage = ClassPMS.ImgByResources("HOME", "ALL")
    End Sub
    'fine gestione bottone min-max-close
End Class
