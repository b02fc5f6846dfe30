' Shows a borderless, skinned message dialog and returns the user's choice as a DialogResult. On
' load, init reads the message text and a layout keyword from PublicPreview, shows and places only
' the matching buttons, and then clips the window to rounded corners with ArrotondaForm. The form
' and the label share the same drag state, so pressing on either one and moving the mouse drags
' the window. Each button swaps its image on hover and closes the form with its own DialogResult.
Imports System.Drawing.Drawing2D

Public Class FormMsgPreview

    Dim commandEdit As String = ""
    'private vars
    Dim DragEnabled As Boolean = False
    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner, captured on mouse-down. It is held as
    ''' an unsigned 16-bit value, so it ranges from 0 to 65535.
    ''' </summary>
    Dim MouseX As UInt16 = 0
    Dim MouseY As UInt16 = 0
    ''' <summary>
    ''' Supplies, by name and group, every image used here: the window skin and the normal and hover
    ''' images of each button.
    ''' </summary>
    Dim ClassPMS As New HandlerImgDLL.ClassPMS
    Dim ClassPMS_Support As New PMS_SupportDLL.ClassPMS_Support

    Private Sub FormMsgPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init()
    End Sub

    Private Sub FormMsgPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        DragEnabled = True
        ' Example: with the cursor at (500,300) and the form at (450,280), the offset is (50,20).
        ' Moving the cursor to (510,305) then places the form at (460,285), so the grabbed point
        ' stays under the cursor.
        MouseX = CType((Cursor.Position.X - Me.Left), UShort)
        MouseY = CType((Cursor.Position.Y - Me.Top), UShort)
    End Sub

    Private Sub FormMsgPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub

    Private Sub FormMsgPreview_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        DragEnabled = False
    End Sub

    ''' <summary>
    ''' The label gets its own mouse events, so without these copies of the form handlers, pressing
    ''' on the message text would not drag the window.
    ''' </summary>
    Private Sub LabelMsg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelMsg.MouseDown
        DragEnabled = True
        MouseX = CType((Cursor.Position.X - Me.Left), UShort)
        MouseY = CType((Cursor.Position.Y - Me.Top), UShort)
    End Sub

    Private Sub LabelMsg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelMsg.MouseUp
        DragEnabled = False
    End Sub

    Private Sub LabelMsg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelMsg.MouseMove
        If DragEnabled = True Then
            Me.Left = Cursor.Position.X - MouseX
            Me.Top = Cursor.Position.Y - MouseY
        End If
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Setting DialogResult before Close makes a ShowDialog call return OK. The Yes, No and
        ' Cancel handlers work the same way with their own values.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonOk_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.MouseEnter
        ' On hover it shows the "_ON" image, and on leave it restores the plain image that init
        ' assigned.
        ButtonOk.BackgroundImage = ClassPMS.ImgByResources("OK_ON", "ALL")
    End Sub

    Private Sub ButtonOk_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.MouseLeave
        ButtonOk.BackgroundImage = ClassPMS.ImgByResources("OK", "ALL")
    End Sub

    Private Sub ButtonYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.Click
        DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub ButtonYes_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.MouseEnter
        ButtonYes.BackgroundImage = ClassPMS.ImgByResources("YES_ON", "ALL")
    End Sub

    Private Sub ButtonYes_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.MouseLeave
        ButtonYes.BackgroundImage = ClassPMS.ImgByResources("YES", "ALL")
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub ButtonNo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.MouseEnter
        ButtonNo.BackgroundImage = ClassPMS.ImgByResources("NO_ON", "ALL")
    End Sub

    Private Sub ButtonNo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.MouseLeave
        ButtonNo.BackgroundImage = ClassPMS.ImgByResources("NO", "ALL")
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.MouseEnter
        ButtonCancel.BackgroundImage = ClassPMS.ImgByResources("CANCEL_ON", "ALL")
    End Sub

    Private Sub ButtonCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.MouseLeave
        ButtonCancel.BackgroundImage = ClassPMS.ImgByResources("CANCEL", "ALL")
    End Sub

    ''' <summary>
    ''' Runs once from Load. It applies the skin, prepares the buttons and lays them out, and rounds
    ''' the corners last, when the form already has its final size.
    ''' </summary>
    Private Sub init()
        ' Pixels of this colour in the stretched background image are drawn as see-through.
        Me.TransparencyKey = Color.Fuchsia
        Me.BackgroundImage = ClassPMS.ImgByResources("CORNICE_EDIT", "PMS")
        Me.BackgroundImageLayout = ImageLayout.Stretch

        ' All four buttons start hidden and blank, so only the ones the Select Case below turns on
        ' are shown.
        With ButtonOk
            .Visible = False
            .BackColor = Color.Transparent
            .Text = ""
            .BackgroundImage = ClassPMS.ImgByResources("OK", "ALL")
        End With

        With ButtonYes
            .Visible = False
            .BackColor = Color.Transparent
            .Text = ""
            .BackgroundImage = ClassPMS.ImgByResources("YES", "ALL")
        End With

        With ButtonCancel
            .Visible = False
            .BackColor = Color.Transparent
            .Text = ""
            .BackgroundImage = ClassPMS.ImgByResources("CANCEL", "ALL")
        End With

        With ButtonNo
            .Visible = False
            .BackColor = Color.Transparent
            .Text = ""
            .BackgroundImage = ClassPMS.ImgByResources("NO", "ALL")
        End With

        ' PublicPreview.MsgBoxPointer and PublicPreview.MsgBoxLook must be set before the form
        ' loads, because they are read only here.
        LabelMsg.Text = PublicPreview.MsgBoxPointer
        ' The match is case-sensitive on fixed keywords. "Ok", "Yes" and "No" each show a single
        ' button, and "Yes" and "No" share the same spot at (130,99).
        Select Case PublicPreview.MsgBoxLook
            Case "Ok"
                With ButtonOk
                    .Left = 136
                    .Top = 165
                    .Visible = True
                End With
            Case "Yes"
                With ButtonYes
                    .Left = 130
                    .Top = 99
                    .Visible = True
                End With
            Case "No"
                With ButtonNo
                    .Left = 130
                    .Top = 99
                    .Visible = True
                End With
            ' Both spellings give the same layout: Yes on the left at x=75 and No on the right at
            ' x=191.
            Case "NoYes", "YesNo"
                With ButtonNo
                    .Left = 191
                    .Top = 169
                    .Visible = True
                End With
                With ButtonYes
                    .Left = 75
                    .Top = 169
                    .Visible = True
                End With
            ' Three buttons in a row at y=169, placed 97 pixels apart (39, 136, 233).
            Case "NoYesCancel"
                With ButtonYes
                    .Left = 39
                    .Top = 169
                    .Visible = True
                End With
                With ButtonNo
                    .Left = 136
                    .Top = 169
                    .Visible = True
                End With
                With ButtonCancel
                    .Left = 233
                    .Top = 169
                    .Visible = True
                End With
            ' Any other value, including an empty string, shows No, Yes and Cancel higher up at
            ' y=99.
            Case Else
                With ButtonNo
                    .Left = 26
                    .Top = 99
                    .Visible = True
                End With
                With ButtonYes
                    .Left = 130
                    .Top = 99
                    .Visible = True
                End With
                With ButtonCancel
                    .Left = 239
                    .Top = 99
                    .Visible = True
                End With
        End Select
        'give to the form rounded borders
        ArrotondaForm(Me)
    End Sub

    ''' <summary>
    ''' Clips the given form to a rectangle with rounded corners by building a GraphicsPath and
    ''' assigning it as the form's Region.
    ''' </summary>
    Public Sub ArrotondaForm(ByVal MyForm As Form)

        Dim rec As New Bitmap(MyForm.Width, MyForm.Height)
        Dim fill As System.Drawing.Graphics
        fill = System.Drawing.Graphics.FromImage(rec)

        Dim topLeft, topRight, bottomLeft, bottomRight As Point
        Dim arc, Top, LeftMy, Right, Bottom As Integer

        ' Corner radius in pixels. Each corner arc is drawn in a square of arc*2 = 10 pixels.
        arc = 5
        LeftMy = 0
        Top = 0
        ' For a 300x200 form, Right = 299 and Bottom = 199.
        Right = MyForm.Width - LeftMy - 1
        Bottom = MyForm.Height - Top - 1

        Dim shape As New GraphicsPath

        topLeft = New Point(LeftMy + arc, Top)
        topRight = New Point(Right - arc, Top)
        bottomLeft = New Point(LeftMy + arc, Bottom + 2)
        bottomRight = New Point(Right - arc, Bottom + 2)

        Dim leftBottom, leftTop, rightTop, rightBottom As Point
        leftBottom = New Point(LeftMy, arc + Top)
        leftTop = New Point(Right, Bottom - arc)
        rightTop = New Point(Right + 2, Top + arc)
        rightBottom = New Point(Right + 2, Bottom - arc)

        ' The corner arcs are added clockwise from the top-left, each sweeping 90 degrees: 180,
        ' 270, 0, then 90. GraphicsPath joins each added segment to the previous one, so the
        ' outline forms one figure.
        shape.AddArc(LeftMy, Top, arc * 2, arc * 2, 180, 90)
        shape.AddLine(topLeft, topRight)
        shape.AddArc(Right - arc * 2, Top, arc * 2, arc * 2, 270, 90)
        shape.AddLine(rightBottom, rightTop)
        shape.AddArc(Right - arc * 2, Bottom - arc * 2, arc * 2, arc * 2, 0, 90)
        shape.AddLine(bottomRight, bottomLeft)
        shape.AddArc(LeftMy, Bottom - arc * 2, arc * 2, arc * 2, 90, 90)
        shape.AddLine(leftBottom, leftTop)

        ' Everything outside the path is no longer painted and no longer takes mouse input, which
        ' is what makes the corners look round.
        MyForm.Region = New Region(shape)
        fill.Dispose()
        rec.Dispose()

    End Sub

End Class
