' Drives the preview form's VU meters and its A-B looper. Vu_meter_realTime maps the audio
' device's two peak channels onto one of fifteen meter images. init_looper sets the pixel limits
' from the progress bar and must run before the percent conversions, which read them. The A and B
' marker handlers share module state: MouseDown sets a pressed flag, MouseMove loops while that
' flag holds, and MouseUp clears it and saves both markers to the songs table through
' writeLooperValuesDB. Marker positions are kept as 0 to 100 percentages and as minutes and
' seconds.
Option Explicit On

Imports System.Media
Imports System.Data.SQLite
Imports System.IO.Ports
Imports CoreAudioApi
Imports System.Math
Imports AxWMPLib

Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

#Region "DECLARATION"

    ''' <summary>
    ''' Delegate for a handler that takes the volume notification as a plain Object.
    ''' </summary>
    Public Delegate Sub AudioEndpointVolumeNotificationDelegateEventHandler(AudioEndpointVolume_OnVolumeNotification As Object)

    ''' <summary>
    ''' The array fields have no declared size, so they stay Nothing until a caller ReDims them.
    ''' </summary>
    Public Structure BlkMidiCode
        Public ModuleName As String
        Public MidiCode() As String
        Public TimeFromStart() As Double
        Public x_marker() As Integer
    End Structure

    ''' <summary>
    ''' ModuleName and CodeModule are unsized arrays and stay Nothing until ReDim'd; the other
    ''' fields are scalars.
    ''' </summary>
    Public Structure SequenceBlk
        Public idDevice As Integer
        Public IdSong As Short
        Public DeviceType As String
        Public DeviceNum As Short
        Public CodeFileName As String
        Public FileName As String
        Public TimeFromStart As Double
        Public x_marker As Double
        Public NameMark As String
        Public ControlIndex As Short
        Public x As Double
        Public y As Double
        Public TimeVideoRif As Double
        Public ModuleName() As String
        Public CodeModule() As String
    End Structure

    Public Structure ThumbBlock
        Public IdDevice As Integer
        Public idSong As Integer
        Public DeviceType As String
        Public DeviceNum As Short
        Public CodeFileName As String
        Public ImageFileName As String
        Public VideoFileName As String
        Public VideoTime As Double
        Public TimeVideoRif As Double
        Public TimeVideoProgress As Double
    End Structure

    Public Structure blkIniMidi
        Public NomeModulo As String
        Public Abilitato As Boolean
    End Structure

    Public Structure blkPointerPList
        Public id As Integer
        Public IdPList As String
    End Structure

    Public Structure blkPointerSong
        Public id As Integer
        Public IdPList As String
        Public IdSong As String
        Public SongName As String
        Public Audio1FileName As String
        Public Audio2FileName As String
        Public Midi As Boolean
        Public Device1_Type As String
        Public Device2_Type As String
        Public Device3_Type As String
        Public loop_ As Boolean
        Public NLoop As Short
        Public ContinueNextSong As Boolean
        Public NSecPause As Short
        Public NsecTimeSong1 As Double
        Public NsecTimeSong2 As Double
        Public Author As String
        Public Album As String
        Public Genre As String
        Public CoverPage As String
    End Structure

    ''' <summary>
    ''' ArrayIdSong holds the playlist's songs as blockIdSong entries.
    ''' </summary>
    Public Structure blockIdPlist
        Public idPList As String
        Public NumSong As Integer
        Public PListName As String
        Public ArrayIdSong() As blockIdSong
    End Structure

    Public Structure blockIdSong
        Public id As Integer
        Public idSong As String
    End Structure

#End Region   'declaration

#Region "VU_METER_CODE"

    ''' <summary>
    ''' Each channel peak is scaled to an integer from 0 to 100 and matched to a band. For example,
    ''' a peak of 0.5 gives 50, which falls in 49 To 54 and shows V_METER_8. A value that matches no
    ''' case leaves the current image in place.
    ''' </summary>
    Public Sub Vu_meter_realTime()
        Dim vuValue As Integer = CInt(device.AudioMeterInformation.PeakValues(0) * 100)
        With PictureBoxVuMeter1
            Select Case vuValue
                Case 0 To 2
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_0", "ALL")
                Case 3 To 12
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_1", "ALL")
                Case 13 To 18
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_2", "ALL")
                Case 19 To 24
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_3", "ALL")
                Case 25 To 30
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_4", "ALL")
                Case 31 To 36
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_5", "ALL")
                Case 37 To 42
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_6", "ALL")
                Case 43 To 48
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_7", "ALL")
                Case 49 To 54
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_8", "ALL")
                Case 55 To 60
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_9", "ALL")
                Case 61 To 66
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_10", "ALL")
                Case 67 To 72
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_11", "ALL")
                Case 73 To 80
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_12", "ALL")
                Case 81 To 86
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_13", "ALL")
                Case 87 To 100
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_14", "ALL")
            End Select
        End With
        ' Index 1 is the second channel and drives the second meter with the same bands.
        vuValue = CInt(device.AudioMeterInformation.PeakValues(1) * 100)
        With PictureBoxVuMeter2
            Select Case vuValue
                Case 0 To 2
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_0", "ALL")
                Case 3 To 12
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_1", "ALL")
                Case 13 To 18
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_2", "ALL")
                Case 19 To 24
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_3", "ALL")
                Case 25 To 30
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_4", "ALL")
                Case 31 To 36
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_5", "ALL")
                Case 37 To 42
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_6", "ALL")
                Case 43 To 48
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_7", "ALL")
                Case 49 To 54
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_8", "ALL")
                Case 55 To 60
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_9", "ALL")
                Case 61 To 66
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_10", "ALL")
                Case 67 To 72
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_11", "ALL")
                Case 73 To 80
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_12", "ALL")
                Case 81 To 86
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_13", "ALL")
                Case 87 To 100
                    .BackgroundImage = ClassPMS.ImgByResources("V_METER_14", "ALL")
            End Select
        End With
    End Sub

#End Region

    Public Sub init_looper()
        ' Picks the track length that matches the audio label. IIf evaluates both TimeSong1 and
        ' TimeSong2 before choosing.
        TimeSong = CDbl(IIf(LabelAudio12.Text = "Audio 1", TimeSong1, TimeSong2))
        ' With a bar at Left 20 and Width 400, A travels from 13 to 405 and B from 13 to 413. The
        ' upper limit for A is 8 px lower than for B.
        Limite1_Sn = ProgressBarPL1.Left - 7
        Limite2_Sn = ProgressBarPL1.Left + ProgressBarPL1.Width - 15
        Limite1_Dx = ProgressBarPL1.Left - 7
        Limite2_Dx = ProgressBarPL1.Left + ProgressBarPL1.Width - 7
        ' Turns the stored percentages back into pixel Lefts. This works only because the limits
        ' were set just above.
        ButtonSn.Left = ConvertiPerc("S", CInt(PosizioneIndicatoreSn))
        Label_A.Left = ButtonSn.Left - AB_DELTA_LEFT
        ButtonDx.Left = ConvertiPerc("D", CInt(PosizioneIndicatoreDx))
        Label_B.Left = ButtonDx.Left + AB_DELTA_LEFT
        Looper_inPosDX = False
    End Sub

    Private Sub ButtonSn_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonSn.MouseClick
        Looper_A_Click = True
        Looper_B_Click = False
    End Sub

    Private Sub ButtonSn_MouseEnter(sender As Object, e As System.EventArgs) Handles ButtonSn.MouseEnter
        ButtonSn.BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU_ON", "ALL")
    End Sub

    Private Sub ButtonSn_MouseLeave(sender As Object, e As System.EventArgs) Handles ButtonSn.MouseLeave
        ButtonSn.BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU", "ALL")
    End Sub

    Private Sub ButtonSn_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonSn.MouseDown
        MouseSnPremuto = True
        ' The cursor X is taken relative to the form's Left. MouseMove measures its movement
        ' against this starting value.
        MouseButtonSnPosition = Cursor.Position.X - Me.Left
        MouseButtonSnPosition_old = MouseButtonSnPosition
        PosizioneIndicatoreSn = ConvertiLeft("S", ButtonSn.Left)
        ' Pixels from the left limit are scaled by seconds per pixel. For example, with TimeSong
        ' 240, Width 400, a bar Left of 20 and a marker Left of 163: 240 / 400 * 150 = 90 s, shown
        ' as 01:30. CShort rounds the result.
        Dim totalSeconds As Short = CShort(TimeSong / ProgressBarPL1.Width * (ButtonSn.Left - ProgressBarPL1.Left + 7))
        minuti = Format(totalSeconds \ 60, "0#")
        secondi = Format(totalSeconds Mod 60, "0#")
        If secondi = "60" Then secondi = "00"
        LabelTime.Text = minuti & ":" & secondi & ":0"
        ' The A time is stored as numbers parsed back from the formatted strings.
        min_looperA = CShort(minuti)
        sec_looperA = CShort(secondi)
        Label_A.Visible = True
        Label_A.Left = ButtonSn.Left - AB_DELTA_LEFT
    End Sub

    Private Sub ButtonSn_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonSn.MouseUp
        MouseSnPremuto = False
        ' Saves both markers, not only A, so the row always holds the current pair.
        writeLooperValuesDB(pathProject, nameProject, idSongPublic, CShort(PosizioneIndicatoreSn), min_looperA, sec_looperA, CShort(PosizioneIndicatoreDx), min_looperB, sec_looperB)
    End Sub

    Private Sub ButtonSn_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonSn.MouseMove
        ' Runs a busy loop for as long as the button is held. DoEvents lets the MouseUp handler
        ' clear MouseSnPremuto, and that ends the loop. Without DoEvents the loop would never see
        ' MouseUp.
        Do While MouseSnPremuto
            My.Application.DoEvents()
            MouseButtonSnPosition = Cursor.Position.X - Me.Left
            MouseButtonSnDelta = CShort(MouseButtonSnPosition - MouseButtonSnPosition_old)
            ' Minimum pixel step for one tick. For example, (400 - 7) / 240 = 1.64 rounds to 2. If
            ' TimeSong exceeds the width, the step rounds to 0 and every pass qualifies.
            Dim stepPixels As Short = CShort((ProgressBarPL1.Width - 7) / TimeSong)
            Dim newLeft As Integer
            Dim totalSeconds As Short
            ' Small movements build up against the old position until they reach the step. The
            ' delta is then replaced by the positive step, so the new Left is the cursor position
            ' plus the step whichever way the mouse moved.
            If Math.Abs(MouseButtonSnDelta) >= stepPixels Then
                MouseButtonSnDelta = stepPixels
                newLeft = MouseButtonSnPosition
                newLeft = newLeft + MouseButtonSnDelta
                ' Keeps A at or right of its left limit and at least 15 px left of marker B.
                If newLeft >= Limite1_Sn And newLeft <= ButtonDx.Left - 15 Then
                    ButtonSn.Left = newLeft
                    Label_A.Left = ButtonSn.Left - AB_DELTA_LEFT
                    PosizioneIndicatoreSn = ConvertiLeft("S", newLeft)
                    totalSeconds = CShort(TimeSong / ProgressBarPL1.Width * (ButtonSn.Left - ProgressBarPL1.Left + 7))
                    minuti = Format(totalSeconds \ 60, "0#")
                    secondi = Format(totalSeconds Mod 60, "0#")
                    If secondi = "60" Then secondi = "00"
                    LabelTime.Text = minuti & ":" & secondi & ":0"
                    min_looperA = CShort(minuti)
                    sec_looperA = CShort(secondi)
                End If
                ' The reference position moves only when the step threshold is crossed, even if
                ' the clamp rejected the move.
                MouseButtonSnPosition_old = MouseButtonSnPosition
            End If
        Loop
    End Sub

    Private Sub ButtonDx_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonDx.MouseClick
        Looper_B_Click = True
        Looper_A_Click = False
    End Sub

    Private Sub ButtonDx_MouseEnter(sender As Object, e As System.EventArgs) Handles ButtonDx.MouseEnter
        ButtonDx.BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU_ON", "ALL")
    End Sub

    Private Sub ButtonDx_MouseLeave(sender As Object, e As System.EventArgs) Handles ButtonDx.MouseLeave
        ButtonDx.BackgroundImage = ClassPMS.ImgByResources("FRECCIA_SU", "ALL")
    End Sub

    Private Sub ButtonDx_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonDx.MouseDown
        MouseDxPremuto = True
        MouseButtonDxPosition = Cursor.Position.X - Me.Left
        MouseButtonDxPosition_old = MouseButtonDxPosition
        ' Same procedure as for marker A, but it fills the B fields.
        PosizioneIndicatoreDx = ConvertiLeft("D", ButtonDx.Left)
        Dim totalSeconds As Short = CShort(TimeSong / ProgressBarPL1.Width * (ButtonDx.Left - ProgressBarPL1.Left + 7))
        minuti = Format(totalSeconds \ 60, "0#")
        secondi = Format(totalSeconds Mod 60, "0#")
        If secondi = "60" Then secondi = "00"
        LabelTime.Text = minuti & ":" & secondi & ":0"
        min_looperB = CShort(minuti)
        sec_looperB = CShort(secondi)
        Label_B.Visible = True
        Label_B.Left = ButtonDx.Left + AB_DELTA_LEFT
    End Sub

    Private Sub ButtonDx_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonDx.MouseUp
        MouseDxPremuto = False
        ' Saves both markers so the row keeps the pair together.
        writeLooperValuesDB(pathProject, nameProject, idSongPublic, CShort(PosizioneIndicatoreSn), min_looperA, sec_looperA, CShort(PosizioneIndicatoreDx), min_looperB, sec_looperB)
    End Sub

    Private Sub ButtonDx_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ButtonDx.MouseMove
        ' Same DoEvents loop as for A. It ends when ButtonDx_MouseUp clears MouseDxPremuto.
        Do While MouseDxPremuto
            My.Application.DoEvents()
            MouseButtonDxPosition = Cursor.Position.X - Me.Left
            MouseButtonDxDelta = CShort(MouseButtonDxPosition - MouseButtonDxPosition_old)
            Dim stepPixels As Short = CShort((ProgressBarPL1.Width - 7) / TimeSong)
            Dim newLeft As Integer
            Dim totalSeconds As Short
            If Math.Abs(MouseButtonDxDelta) >= stepPixels Then
                MouseButtonDxDelta = stepPixels
                newLeft = MouseButtonDxPosition
                newLeft = newLeft + MouseButtonDxDelta
                ' Keeps B at or left of its right limit and at least 15 px right of marker A.
                If newLeft <= Limite2_Dx And newLeft >= ButtonSn.Left + 15 Then
                    ButtonDx.Left = newLeft
                    Label_B.Left = ButtonDx.Left + AB_DELTA_LEFT
                    PosizioneIndicatoreDx = ConvertiLeft("D", newLeft)
                    totalSeconds = CShort(TimeSong / ProgressBarPL1.Width * (ButtonDx.Left - ProgressBarPL1.Left + 7))
                    minuti = Format(totalSeconds \ 60, "0#")
                    secondi = Format(totalSeconds Mod 60, "0#")
                    If secondi = "60" Then secondi = "00"
                    LabelTime.Text = minuti & ":" & secondi & ":0"
                    min_looperB = CShort(minuti)
                    sec_looperB = CShort(secondi)
                End If
                MouseButtonDxPosition_old = MouseButtonDxPosition
            End If
        Loop
    End Sub

    Private Sub ButtonLooper_Click(sender As Object, e As System.EventArgs) Handles ButtonLooper.Click
        ' Toggles the looper. Enabling shows both markers and lines their labels up by
        ' AB_DELTA_LEFT. Disabling hides them and resets the time label.
        LooperEnable = Not LooperEnable
        If LooperEnable Then
            ButtonLooper.ForeColor = Color.Lime
            ButtonSn.Visible = True
            ButtonDx.Visible = True
            Label_A.Visible = True
            Label_A.Left = ButtonSn.Left - AB_DELTA_LEFT
            Label_B.Visible = True
            Label_B.Left = ButtonDx.Left + AB_DELTA_LEFT
        Else
            ButtonLooper.ForeColor = Color.White
            ButtonSn.Visible = False
            ButtonDx.Visible = False
            Label_A.Visible = False
            Label_B.Visible = False
            LabelTime.Text = "00:00:0"
        End If
    End Sub

    Private Sub ButtonLooper_MouseEnter(sender As Object, e As System.EventArgs) Handles ButtonLooper.MouseEnter
        ' Resets the other menu buttons to Left 3 and white and hides their panels, so only the
        ' looper entry looks active.
        With ButtonAudio
            .Left = 3
            .ForeColor = Color.White
        End With
        PanelAudio.Visible = False
        With ButtonPList
            .Left = 3
            .ForeColor = Color.White
        End With
        PanelPList.Visible = False
        With ButtonHELP
            .Left = 3
            .ForeColor = Color.White
        End With
        With ButtonLooper
            .Left = 3
            ' The hover blue is applied only when the looper is off, so the Lime "enabled" colour
            ' is not overwritten.
            If Not LooperEnable Then
                .ForeColor = Color.FromArgb(0, 126, 255)
            End If
        End With
    End Sub

    Private Sub ButtonLooper_MouseLeave(sender As Object, e As System.EventArgs) Handles ButtonLooper.MouseLeave
        With ButtonLooper
            ' Lime means the looper is on, so hovering away from it keeps that colour.
            If .ForeColor <> Color.Lime Then .ForeColor = Color.White
        End With
    End Sub

    Public Sub writeLooperValuesDB(PathP As String, NameP As String, id As Integer, LooperA_pos As Short, LooperA_min As Short, LooperA_sec As Short, LooperB_pos As Short, LooperB_min As Short, LooperB_sec As Short)
        ' PathP and NameP are joined with no separator, so PathP must end with one.
        Dim connString As String = "Data Source=" & PathP & NameP & ";Version=3;"
        Try
            ' Uses the shared objConn and objCommand rather than locals. Parameters are bound by
            ' name, and the Short values are widened to Integer.
            objConn = New SQLiteConnection(connString)
            objConn.Open()
            objCommand = objConn.CreateCommand()
            With objCommand
                .CommandText = "UPDATE songs SET LooperA_pos =@LooperA_pos,LooperA_min =@LooperA_min,LooperA_sec =@LooperA_sec,LooperB_pos =@LooperB_pos,LooperB_min =@LooperB_min,LooperB_sec =@LooperB_sec  WHERE id=@id;"
                .Parameters.AddWithValue("@LooperA_pos", CInt(LooperA_pos))
                .Parameters.AddWithValue("@LooperA_min", CInt(LooperA_min))
                .Parameters.AddWithValue("@LooperA_sec", CInt(LooperA_sec))
                .Parameters.AddWithValue("@LooperB_pos", CInt(LooperB_pos))
                .Parameters.AddWithValue("@LooperB_min", CInt(LooperB_min))
                .Parameters.AddWithValue("@LooperB_sec", CInt(LooperB_sec))
                .Parameters.AddWithValue("@id", id)
            End With
            ' If no row has this id, the UPDATE changes nothing and raises no error.
            objCommand.ExecuteNonQuery()
            objConn.Close()
        Catch ex As Exception
            ' On any failure the connection is closed if it exists, and the message is shown to
            ' the user instead of being thrown.
            If Not IsNothing(objConn) Then objConn.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This maps a marker's Left onto 0 to 100 across its travel range: the left limit
    ''' gives 0 and the right limit gives 100. Equal limits would divide by zero.
    ''' </summary>
    Public Function ConvertiLeft(SD As String, LeftSD As Integer) As Integer
        If SD = "S" Then
            Return CInt(100 * (LeftSD - Limite1_Sn) / (Limite2_Sn - Limite1_Sn))
        Else
            Return CInt(100 * (LeftSD - Limite1_Dx) / (Limite2_Dx - Limite1_Dx))
        End If
    End Function

    ''' <summary>
    ''' Inverse of ConvertiLeft. For example, with limits 13 and 405, 50% gives 50 * 392 / 100 + 13
    ''' = 209.
    ''' </summary>
    Public Function ConvertiPerc(SD As String, PercSD As Integer) As Integer
        If SD = "S" Then
            Return CInt(PercSD * (Limite2_Sn - Limite1_Sn) / 100 + Limite1_Sn)
        Else
            Return CInt(PercSD * (Limite2_Dx - Limite1_Dx) / 100 + Limite1_Dx)
        End If
    End Function

    Public Sub CalcolaTempo(PosizioneIndicatore As Short, ByRef min As String, ByRef sec As String, ByRef decimi As String)
        ' The indicator is scaled by TimeSong over the bar's Maximum. For example, 50 with
        ' TimeSong 240 and Maximum 100 gives 120 s, which is "02", "00", decimi "0".
        CurrentPositionPlayerSet = PosizioneIndicatore * TimeSong / ProgressBarPL1.Maximum
        min = Format(CurrentPositionPlayerSet \ 60, "0#")
        sec = Format(CurrentPositionPlayerSet Mod 60, "0#")
        ' Tenths come from the fractional part of the position times 10, turned into text with
        ' CStr.
        decimi = CStr((CurrentPositionPlayerSet - Int(CurrentPositionPlayerSet)) * 10)
        ' Format rounds, so a remainder just under 60 can print as "60". That case is rewritten to
        ' "00" without changing the minutes.
        If sec = "60" Then sec = "00"
    End Sub

    ''' <summary>
    ''' tempoval is in seconds. "S" places ButtonSn and "D" places ButtonDx at tempoval seconds.
    ''' With TimeSong 240, a bar at Left 20 and Width 400, 90 s
    ''' gives 90 * 1.667 + 13 = 163. Any other SD only updates the label and rewrites the current
    ''' values.
    ''' </summary>
    Public Sub Regolazione_1sec(SD As String, tempoval As Short)
        Dim minutesValue As Short
        ' For example, tempoval 90 gives 1 minute and 30 seconds, shown as 01:30:0.
        Dim secondsValue As Short = CShort(tempoval Mod 60)
        minutesValue = CShort(tempoval \ 60)
        LabelTime.Text = Format(minutesValue, "0#") & ":" & Format(secondsValue, "0#") & ":0"
        If SD = "S" Then
            With ButtonSn
                .Left = CInt(tempoval * (ProgressBarPL1.Width / TimeSong) + ProgressBarPL1.Left - 7)
            End With
            PosizioneIndicatoreSn = ConvertiLeft("S", ButtonSn.Left)
            min_looperA = minutesValue
            sec_looperA = secondsValue
        ElseIf SD = "D" Then
            ButtonDx.Left = CInt(tempoval * (ProgressBarPL1.Width / TimeSong) + ProgressBarPL1.Left - 7)
            PosizioneIndicatoreDx = ConvertiLeft("D", ButtonDx.Left)
            min_looperB = minutesValue
            sec_looperB = secondsValue
        End If
        ' Writes both markers for any SD, so even an unmatched SD saves the current pair.
        writeLooperValuesDB(pathProject, nameProject, idSongPublic, CShort(PosizioneIndicatoreSn), min_looperA, sec_looperA, CShort(PosizioneIndicatoreDx), min_looperB, sec_looperB)
    End Sub

End Class
