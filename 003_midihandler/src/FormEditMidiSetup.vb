''' <summary>
''' The add/edit-module dialog. sectionPointer ("ADD_MODULE" or "EDIT_MODULE") is set before
''' ShowDialog; on OK the channel, name and type are left in midiChannelNumberGen,
''' midiModuleNameGen and midiModuleSequenceGen, and the result is DialogResult.OK.
''' </summary>
Public Class FormEditMidiSetup

    ''' <summary>
    ''' DragEnabled, MouseX and MouseY carry one window drag: MouseDown sets them, MouseMove reads
    ''' them and MouseUp ends the drag.
    ''' </summary>
    Private DragEnabled As Boolean = False
    Private MouseX As UInt16 = 0
    Private MouseY As UInt16 = 0
    Dim ClassPMS As New HandlerImgDLL.ClassPMS

    Private Sub FormEditMidiSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each button has a normal image and an "_ON" image, which the MouseEnter and MouseLeave
        ' handlers swap while the cursor hovers.
        Me.BackgroundImage = ClassPMS.ImgByResources("CORNICE_EDIT", "PMS")
        ButtonOk.BackgroundImage = ClassPMS.ImgByResources("OK", "ALL")
        ButtonCancel.BackgroundImage = ClassPMS.ImgByResources("CANCEL", "ALL")
        ' Editing shows the current module. Its channel is the key of its list entry and of its
        ' recorded codes, so only a new module chooses one.
        If sectionPointer = "EDIT_MODULE" Then
            LabelTitle.Text = "EDIT MODULE"
            NumericUpDownChannel.Value = midiChannelNumberGen
            TextBoxName.Text = midiModuleNameGen
            RadioButtonSequence.Checked = midiModuleSequenceGen
            RadioButtonRandom.Checked = Not midiModuleSequenceGen
        Else
            ' Any sectionPointer other than "EDIT_MODULE" gets the add title, but the channel box
            ' below is enabled only for exactly "ADD_MODULE".
            LabelTitle.Text = "ADD MODULE"
            TextBoxName.Text = ""
        End If
        NumericUpDownChannel.Enabled = (sectionPointer = "ADD_MODULE")
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' The shared values are written only here, so Cancel leaves them as they were and the
        ' caller must check DialogResult before reading them. The type comes from
        ' RadioButtonSequence alone, so an unchecked box means random.
        midiChannelNumberGen = NumericUpDownChannel.Value
        midiModuleNameGen = TextBoxName.Text
        midiModuleSequenceGen = RadioButtonSequence.Checked
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonOk_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.MouseEnter
        ButtonOk.BackgroundImage = ClassPMS.ImgByResources("OK_ON", "ALL")
    End Sub

    Private Sub ButtonOk_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.MouseLeave
        ButtonOk.BackgroundImage = ClassPMS.ImgByResources("OK", "ALL")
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

    Private Sub FormEditMidiSetup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        DragEnabled = True
        ' Keeps the cursor's offset from the window corner, so the window keeps the same grab
        ' point while it moves.
        MouseX = Cursor.Position.X - Me.Left
        MouseY = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormEditMidiSetup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' In a single-line If, both statements joined by the colon belong to the If, so neither
        ' coordinate moves unless a drag is active.
        If DragEnabled Then Me.Left = Cursor.Position.X - MouseX : Me.Top = Cursor.Position.Y - MouseY
    End Sub

    Private Sub FormEditMidiSetup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        DragEnabled = False
    End Sub

End Class
