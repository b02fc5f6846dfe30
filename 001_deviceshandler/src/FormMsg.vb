''' <summary>
''' Borderless message dialog that shows the text in PublicDevice.MsgBoxPointer and the buttons
''' chosen by PublicDevice.MsgBoxLook, and returns the user's choice through DialogResult. Load runs
''' init, which loads the frame and button images, hides every button, then places and shows only
''' those the layout asks for. Mouse handlers on both the form and LabelMsg share one drag state, so
''' the window can be moved by grabbing either. Each button swaps to an "_ON" image on hover and
''' back on leave.
''' </summary>
Public Class FormMsg

    Private commandEdit As String = ""
    ''' <summary>
    ''' Single flag shared by the label and form handlers; it is set on mouse down and cleared on
    ''' mouse up, so moves only reposition the form while a button is held.
    ''' </summary>
    Private DragEnabled As Boolean = False
    ''' <summary>
    ''' MouseX and MouseY store the cursor's offset from the form's top-left corner at press time,
    ''' so the grabbed point stays under the cursor while dragging.
    ''' </summary>
    Private MouseX As UInt16 = 0
    Private MouseY As UInt16 = 0
    Dim classPMS As New HandlerImgDLL.ClassPMS()
    Dim ClassPMS_Support As New PMS_SupportDLL.ClassPMS_Support
    Private Sub FormMsg_Load(sender As Object, e As EventArgs) Handles Me.Load
        init()
    End Sub


#Region "Gestione Drag LabelMsg"
    Private Sub LabelMsg_MouseDown(sender As Object, e As MouseEventArgs) Handles LabelMsg.MouseDown
        DragEnabled = True
        ' Example: cursor X 500 with Left 420 gives MouseX 80; when the cursor later reaches 600,
        ' MouseMove sets Left to 520.
        MouseX = Cursor.Position.X - Left
        MouseY = Cursor.Position.Y - Top
    End Sub

    Private Sub LabelMsg_MouseUp(sender As Object, e As MouseEventArgs) Handles LabelMsg.MouseUp
        DragEnabled = False
    End Sub
    Private Sub LabelMsg_MouseMove(sender As Object, e As MouseEventArgs) Handles LabelMsg.MouseMove
        ' In a single-line If, every colon-separated statement belongs to the Then branch, so Left
        ' and Top move together only while dragging.
        If DragEnabled Then Left = Cursor.Position.X - MouseX : Top = Cursor.Position.Y - MouseY
    End Sub
#End Region

#Region "Gestione Drag Form"
    ''' <summary>
    ''' Same drag logic as the label, so the user can also grab the window on any bare area.
    ''' </summary>
    Private Sub FormMsg_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        DragEnabled = True
        MouseX = Cursor.Position.X - Left
        MouseY = Cursor.Position.Y - Top
    End Sub
    Private Sub FormMsg_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If DragEnabled Then Left = Cursor.Position.X - MouseX : Top = Cursor.Position.Y - MouseY
    End Sub
    Private Sub FormMsg_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        DragEnabled = False
    End Sub
#End Region

    Private Sub ButtonYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.Click
        ' With ShowDialog, the caller receives this value as the dialog's result.
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()
    End Sub
    Private Sub ButtonYes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonYes.MouseEnter
        ' Hover image; MouseLeave restores the plain "YES" image.
        ButtonYes.BackgroundImage = classPMS.ImgByResources("YES_ON", "ALL")
    End Sub

    Private Sub ButtonYes_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYes.MouseLeave
        ButtonYes.BackgroundImage = classPMS.ImgByResources("YES", "ALL")
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        DialogResult = Windows.Forms.DialogResult.No
        Close()
    End Sub
    Private Sub ButtonNo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNo.MouseEnter
        ButtonNo.BackgroundImage = classPMS.ImgByResources("NO_ON", "ALL")
    End Sub

    Private Sub ButtonNo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.MouseLeave
        ButtonNo.BackgroundImage = classPMS.ImgByResources("NO", "ALL")
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Private Sub ButtonCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.MouseEnter
        ButtonCancel.BackgroundImage = classPMS.ImgByResources("CANCEL_ON", "ALL")
    End Sub

    Private Sub ButtonCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.MouseLeave
        ButtonCancel.BackgroundImage = classPMS.ImgByResources("CANCEL", "ALL")
    End Sub

    Private Sub init()
        ' Pixels of this colour in the background image are drawn transparent, which gives the
        ' window a shaped outline.
        Me.TransparencyKey = Color.Fuchsia
        Me.BackgroundImage = classPMS.ImgByResources("CORNICE_EDIT", "PMS")
        Me.BackgroundImageLayout = ImageLayout.Stretch
        ' Text comes from the shared PublicDevice field, so the caller must set it before showing
        ' the form.
        LabelMsg.Text = PublicDevice.MsgBoxPointer
        With ButtonOk
            .BackColor = Color.Transparent
            ' Every button starts hidden so that only those turned on by the Select Case below
            ' appear.
            .Visible = False
            .Text = ""
            .BackgroundImage = classPMS.ImgByResources("OK", "ALL")
        End With

        With ButtonYes
            .BackColor = Color.Transparent
            .Visible = False
            .Text = ""
            .BackgroundImage = classPMS.ImgByResources("YES", "ALL")
        End With
        With ButtonNo
            .BackColor = Color.Transparent
            .Visible = False
            .Text = ""
            .BackgroundImage = classPMS.ImgByResources("NO", "ALL")
        End With

        With ButtonCancel
            .BackColor = Color.Transparent
            .Visible = False
            .Text = ""
            .BackgroundImage = classPMS.ImgByResources("CANCEL", "ALL")
        End With

        ' Matching is on exact strings; any value not listed, including an empty one, falls to
        ' Case Else.
        Select Case PublicDevice.MsgBoxLook
            Case "Ok"
                With ButtonOk
                    .Left = 136 : .Top = 165 : .Visible = True

                End With
            Case "Yes"
                With ButtonYes
                    .Left = 136 : .Top = 165 : .Visible = True
                End With
            Case "No"
                With ButtonNo
                    .Left = 136 : .Top = 165 : .Visible = True
                End With
            ' Both spellings give the same layout: Yes on the left at 75 and No on the right at
            ' 191.
            Case "NoYes", "YesNo"
                With ButtonNo
                    .Left = 191 : .Top = 169 : .Visible = True
                End With
                With ButtonYes
                    .Left = 75 : .Top = 169 : .Visible = True
                End With

            ' Yes, No and Cancel go left to right at 97-pixel steps, with No centred at 136.
            Case "NoYesCancel"
                With ButtonYes
                    .Left = 39 : .Top = 169 : .Visible = True
                End With
                With ButtonNo
                    .Left = 136 : .Top = 169 : .Visible = True
                End With
                With ButtonCancel
                    .Left = 233 : .Top = 169 : .Visible = True
                End With
            ' The fallback also shows three buttons, but with No first at 18, Yes at 136 and
            ' Cancel at 250.
            Case Else
                With ButtonNo
                    .Left = 18 : .Top = 165 : .Visible = True
                End With
                With ButtonYes
                    .Left = 136 : .Top = 165 : .Visible = True
                End With
                With ButtonCancel
                    .Left = 250 : .Top = 165 : .Visible = True
                End With

        End Select
        ' Runs last, after every button has been placed and shown.
        ClassPMS_Support.ArrotondaFormGen(Me, 5)
    End Sub

    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click
        ' Ok returns Yes, so the caller sees the same result from Ok as from Yes.
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()
    End Sub

    Private Sub ButtonOk_MouseEnter(sender As Object, e As EventArgs) Handles ButtonOk.MouseEnter
        ' Hover image; MouseLeave puts back the plain "OK" image.
        ButtonOk.BackgroundImage = classPMS.ImgByResources("OK_ON", "ALL")
    End Sub

    Private Sub ButtonOk_MouseLeave(sender As Object, e As EventArgs) Handles ButtonOk.MouseLeave
        ButtonOk.BackgroundImage = classPMS.ImgByResources("OK", "ALL")
    End Sub
End Class
