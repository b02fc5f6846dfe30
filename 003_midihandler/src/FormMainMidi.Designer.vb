Partial Class FormMainMidi
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMainMidi))
        Me.LabelTotalTime = New System.Windows.Forms.Label()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.ProgressBarPL1 = New System.Windows.Forms.ProgressBar()
        Me.ButtonRecFlash = New System.Windows.Forms.Button()
        Me.ButtonBack = New System.Windows.Forms.Button()
        Me.btnPlayPause = New System.Windows.Forms.Button()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.TimerPlaySong = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRecFlash = New System.Windows.Forms.Timer(Me.components)
        Me.LabelSongName = New System.Windows.Forms.Label()
        Me.TimerKeyb = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWarning = New System.Windows.Forms.Timer(Me.components)
        Me.LabelCom = New System.Windows.Forms.Label()
        Me.ButtonMinimize = New System.Windows.Forms.Button()
        Me.ButtonClearTrace = New System.Windows.Forms.Button()
        Me.ListBoxTrace = New System.Windows.Forms.ListBox()
        Me.TimerDebug = New System.Windows.Forms.Timer(Me.components)
        Me.TextBoxSend = New System.Windows.Forms.TextBox()
        Me.ButtonSend = New System.Windows.Forms.Button()
        Me.CheckBoxOutAll = New System.Windows.Forms.CheckBox()
        Me.ButtonStopScan = New System.Windows.Forms.Button()
        Me.GroupBoxDebug = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonTraceTimer = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxFrameAnalyzer = New System.Windows.Forms.CheckBox()
        Me.TextBoxIntervalTimer = New System.Windows.Forms.TextBox()
        Me.TimerWaitTrace = New System.Windows.Forms.Timer(Me.components)
        Me.TimerMidiRec = New System.Windows.Forms.Timer(Me.components)
        Me.LabelTwitter = New System.Windows.Forms.Label()
        Me.LabelLinkFaceBook = New System.Windows.Forms.Label()
        Me.LabelLinkYoutube = New System.Windows.Forms.Label()
        Me.LabelLinkQuaviren = New System.Windows.Forms.Label()
        Me.LabelModuleName = New System.Windows.Forms.Label()
        Me.LabelAudio12 = New System.Windows.Forms.Label()
        Me.txtCodeMidi = New System.Windows.Forms.TextBox()
        Me.TextBoxCodeName = New System.Windows.Forms.TextBox()
        Me.ButtonStore = New System.Windows.Forms.Button()
        Me.LabelN_channel = New System.Windows.Forms.Label()
        Me.LabelMode = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonPList = New System.Windows.Forms.Button()
        Me.ButtonAudio = New System.Windows.Forms.Button()
        Me.ButtonPort = New System.Windows.Forms.Button()
        Me.ButtonListModule = New System.Windows.Forms.Button()
        Me.ButtonDelModule = New System.Windows.Forms.Button()
        Me.ButtonRenModule = New System.Windows.Forms.Button()
        Me.ButtonMode = New System.Windows.Forms.Button()
        Me.ButtonAddModule = New System.Windows.Forms.Button()
        Me.ButtonHELP = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.PanelListModules = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBoxModuleType = New System.Windows.Forms.PictureBox()
        Me.PanelMode = New System.Windows.Forms.Panel()
        Me.ButtonModeLive = New System.Windows.Forms.Button()
        Me.ButtonModeManual = New System.Windows.Forms.Button()
        Me.PanelPorts = New System.Windows.Forms.Panel()
        Me.LabelConnect = New System.Windows.Forms.Label()
        Me.TimerRS232_timeOut = New System.Windows.Forms.Timer(Me.components)
        Me.PanelAudio = New System.Windows.Forms.Panel()
        Me.ButtonAudio2 = New System.Windows.Forms.Button()
        Me.ButtonAudio1 = New System.Windows.Forms.Button()
        Me.btnNextSong = New System.Windows.Forms.Button()
        Me.PanelPlist = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.LabelPlayList = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.RadioButtonA1 = New System.Windows.Forms.RadioButton()
        Me.TimerWriteMDF = New System.Windows.Forms.Timer(Me.components)
        Me.AxWindowsMediaPlayer2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.RadioButtonA2 = New System.Windows.Forms.RadioButton()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.GroupBoxDebug.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelMenu.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.PanelListModules.SuspendLayout()
        CType(Me.PictureBoxModuleType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMode.SuspendLayout()
        Me.PanelAudio.SuspendLayout()
        Me.PanelPlist.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTotalTime
        '
        Me.LabelTotalTime.AutoSize = True
        Me.LabelTotalTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelTotalTime.ForeColor = System.Drawing.Color.Lime
        Me.LabelTotalTime.Location = New System.Drawing.Point(956, 466)
        Me.LabelTotalTime.Name = "LabelTotalTime"
        Me.LabelTotalTime.Size = New System.Drawing.Size(13, 13)
        Me.LabelTotalTime.TabIndex = 107
        Me.LabelTotalTime.Text = "0"
        Me.LabelTotalTime.Visible = False
        '
        'LabelTime
        '
        Me.LabelTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelTime.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTime.ForeColor = System.Drawing.Color.Aquamarine
        Me.LabelTime.Location = New System.Drawing.Point(770, 400)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Size = New System.Drawing.Size(125, 34)
        Me.LabelTime.TabIndex = 105
        Me.LabelTime.Text = "00:00:0"
        '
        'ProgressBarPL1
        '
        Me.ProgressBarPL1.Location = New System.Drawing.Point(285, 411)
        Me.ProgressBarPL1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProgressBarPL1.Name = "ProgressBarPL1"
        Me.ProgressBarPL1.Size = New System.Drawing.Size(482, 12)
        Me.ProgressBarPL1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarPL1.TabIndex = 106
        '
        'ButtonRecFlash
        '
        Me.ButtonRecFlash.AutoSize = True
        Me.ButtonRecFlash.BackColor = System.Drawing.Color.DimGray
        Me.ButtonRecFlash.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonRecFlash.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonRecFlash.FlatAppearance.BorderSize = 0
        Me.ButtonRecFlash.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonRecFlash.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonRecFlash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRecFlash.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonRecFlash.Location = New System.Drawing.Point(126, 435)
        Me.ButtonRecFlash.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonRecFlash.Name = "ButtonRecFlash"
        Me.ButtonRecFlash.Size = New System.Drawing.Size(20, 20)
        Me.ButtonRecFlash.TabIndex = 119
        Me.ButtonRecFlash.UseVisualStyleBackColor = False
        '
        'ButtonBack
        '
        Me.ButtonBack.AutoSize = True
        Me.ButtonBack.BackColor = System.Drawing.Color.DimGray
        Me.ButtonBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonBack.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonBack.FlatAppearance.BorderSize = 0
        Me.ButtonBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonBack.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonBack.Location = New System.Drawing.Point(97, 399)
        Me.ButtonBack.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(38, 38)
        Me.ButtonBack.TabIndex = 118
        Me.ButtonBack.UseVisualStyleBackColor = False
        '
        'btnPlayPause
        '
        Me.btnPlayPause.AutoSize = True
        Me.btnPlayPause.BackColor = System.Drawing.Color.DimGray
        Me.btnPlayPause.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPlayPause.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPlayPause.FlatAppearance.BorderSize = 0
        Me.btnPlayPause.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPlayPause.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPlayPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlayPause.ForeColor = System.Drawing.Color.Transparent
        Me.btnPlayPause.Location = New System.Drawing.Point(148, 378)
        Me.btnPlayPause.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPlayPause.Name = "btnPlayPause"
        Me.btnPlayPause.Size = New System.Drawing.Size(76, 76)
        Me.btnPlayPause.TabIndex = 113
        Me.btnPlayPause.UseVisualStyleBackColor = False
        '
        'btnHome
        '
        Me.btnHome.AutoSize = True
        Me.btnHome.BackColor = System.Drawing.Color.DimGray
        Me.btnHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHome.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnHome.FlatAppearance.BorderSize = 0
        Me.btnHome.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnHome.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnHome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHome.ForeColor = System.Drawing.Color.Transparent
        Me.btnHome.Location = New System.Drawing.Point(877, 286)
        Me.btnHome.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(40, 40)
        Me.btnHome.TabIndex = 101
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'TimerRecFlash
        '
        Me.TimerRecFlash.Interval = 500
        '
        'LabelSongName
        '
        Me.LabelSongName.BackColor = System.Drawing.Color.Transparent
        Me.LabelSongName.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSongName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelSongName.Location = New System.Drawing.Point(295, 431)
        Me.LabelSongName.Name = "LabelSongName"
        Me.LabelSongName.Size = New System.Drawing.Size(349, 22)
        Me.LabelSongName.TabIndex = 121
        Me.LabelSongName.Text = "Song"
        Me.LabelSongName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerKeyb
        '
        Me.TimerKeyb.Enabled = True
        Me.TimerKeyb.Interval = 500
        '
        'TimerWarning
        '
        Me.TimerWarning.Interval = 2000
        '
        'LabelCom
        '
        Me.LabelCom.BackColor = System.Drawing.Color.Transparent
        Me.LabelCom.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCom.ForeColor = System.Drawing.Color.White
        Me.LabelCom.Location = New System.Drawing.Point(658, 237)
        Me.LabelCom.Name = "LabelCom"
        Me.LabelCom.Size = New System.Drawing.Size(53, 13)
        Me.LabelCom.TabIndex = 134
        Me.LabelCom.Text = "-"
        '
        'ButtonMinimize
        '
        Me.ButtonMinimize.AutoSize = True
        Me.ButtonMinimize.BackColor = System.Drawing.Color.DimGray
        Me.ButtonMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMinimize.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMinimize.FlatAppearance.BorderSize = 0
        Me.ButtonMinimize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMinimize.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.Location = New System.Drawing.Point(895, 35)
        Me.ButtonMinimize.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMinimize.Name = "ButtonMinimize"
        Me.ButtonMinimize.Size = New System.Drawing.Size(20, 20)
        Me.ButtonMinimize.TabIndex = 144
        Me.ButtonMinimize.UseVisualStyleBackColor = False
        '
        'ButtonClearTrace
        '
        Me.ButtonClearTrace.Location = New System.Drawing.Point(22, 105)
        Me.ButtonClearTrace.Name = "ButtonClearTrace"
        Me.ButtonClearTrace.Size = New System.Drawing.Size(123, 26)
        Me.ButtonClearTrace.TabIndex = 145
        Me.ButtonClearTrace.Text = "Clear Trace"
        Me.ButtonClearTrace.UseVisualStyleBackColor = True
        '
        'ListBoxTrace
        '
        Me.ListBoxTrace.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ListBoxTrace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBoxTrace.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxTrace.ForeColor = System.Drawing.Color.White
        Me.ListBoxTrace.FormattingEnabled = True
        Me.ListBoxTrace.IntegralHeight = False
        Me.ListBoxTrace.ItemHeight = 14
        Me.ListBoxTrace.Location = New System.Drawing.Point(161, 23)
        Me.ListBoxTrace.Name = "ListBoxTrace"
        Me.ListBoxTrace.Size = New System.Drawing.Size(276, 153)
        Me.ListBoxTrace.TabIndex = 146
        '
        'TimerDebug
        '
        Me.TimerDebug.Interval = 10
        '
        'TextBoxSend
        '
        Me.TextBoxSend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSend.Location = New System.Drawing.Point(155, 185)
        Me.TextBoxSend.Name = "TextBoxSend"
        Me.TextBoxSend.Size = New System.Drawing.Size(276, 20)
        Me.TextBoxSend.TabIndex = 154
        '
        'ButtonSend
        '
        Me.ButtonSend.ForeColor = System.Drawing.Color.Blue
        Me.ButtonSend.Location = New System.Drawing.Point(22, 184)
        Me.ButtonSend.Name = "ButtonSend"
        Me.ButtonSend.Size = New System.Drawing.Size(123, 24)
        Me.ButtonSend.TabIndex = 154
        Me.ButtonSend.Text = "Send MIDI"
        Me.ButtonSend.UseVisualStyleBackColor = True
        '
        'CheckBoxOutAll
        '
        Me.CheckBoxOutAll.AutoSize = True
        Me.CheckBoxOutAll.ForeColor = System.Drawing.Color.White
        Me.CheckBoxOutAll.Location = New System.Drawing.Point(80, 162)
        Me.CheckBoxOutAll.Name = "CheckBoxOutAll"
        Me.CheckBoxOutAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxOutAll.Size = New System.Drawing.Size(65, 17)
        Me.CheckBoxOutAll.TabIndex = 157
        Me.CheckBoxOutAll.Text = "Send All"
        Me.CheckBoxOutAll.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.CheckBoxOutAll.UseVisualStyleBackColor = True
        '
        'ButtonStopScan
        '
        Me.ButtonStopScan.Location = New System.Drawing.Point(22, 63)
        Me.ButtonStopScan.Name = "ButtonStopScan"
        Me.ButtonStopScan.Size = New System.Drawing.Size(123, 25)
        Me.ButtonStopScan.TabIndex = 158
        Me.ButtonStopScan.Text = "Start TRACE"
        Me.ButtonStopScan.UseVisualStyleBackColor = True
        '
        'GroupBoxDebug
        '
        Me.GroupBoxDebug.Controls.Add(Me.Label2)
        Me.GroupBoxDebug.Controls.Add(Me.ButtonTraceTimer)
        Me.GroupBoxDebug.Controls.Add(Me.Label1)
        Me.GroupBoxDebug.Controls.Add(Me.CheckBoxFrameAnalyzer)
        Me.GroupBoxDebug.Controls.Add(Me.TextBoxIntervalTimer)
        Me.GroupBoxDebug.Controls.Add(Me.ListBoxTrace)
        Me.GroupBoxDebug.Controls.Add(Me.CheckBoxOutAll)
        Me.GroupBoxDebug.Controls.Add(Me.ButtonStopScan)
        Me.GroupBoxDebug.Controls.Add(Me.ButtonSend)
        Me.GroupBoxDebug.Controls.Add(Me.ButtonClearTrace)
        Me.GroupBoxDebug.Controls.Add(Me.TextBoxSend)
        Me.GroupBoxDebug.Location = New System.Drawing.Point(285, 13)
        Me.GroupBoxDebug.Name = "GroupBoxDebug"
        Me.GroupBoxDebug.Size = New System.Drawing.Size(443, 242)
        Me.GroupBoxDebug.TabIndex = 159
        Me.GroupBoxDebug.TabStop = False
        Me.GroupBoxDebug.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(19, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "Timer scan"
        '
        'ButtonTraceTimer
        '
        Me.ButtonTraceTimer.BackColor = System.Drawing.Color.LimeGreen
        Me.ButtonTraceTimer.Location = New System.Drawing.Point(22, 23)
        Me.ButtonTraceTimer.Name = "ButtonTraceTimer"
        Me.ButtonTraceTimer.Size = New System.Drawing.Size(123, 25)
        Me.ButtonTraceTimer.TabIndex = 162
        Me.ButtonTraceTimer.Text = "Start TIMER"
        Me.ButtonTraceTimer.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(113, 210)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 161
        Me.Label1.Text = "msec"
        '
        'CheckBoxFrameAnalyzer
        '
        Me.CheckBoxFrameAnalyzer.AutoSize = True
        Me.CheckBoxFrameAnalyzer.ForeColor = System.Drawing.Color.White
        Me.CheckBoxFrameAnalyzer.Location = New System.Drawing.Point(48, 137)
        Me.CheckBoxFrameAnalyzer.Name = "CheckBoxFrameAnalyzer"
        Me.CheckBoxFrameAnalyzer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxFrameAnalyzer.Size = New System.Drawing.Size(97, 17)
        Me.CheckBoxFrameAnalyzer.TabIndex = 159
        Me.CheckBoxFrameAnalyzer.Text = "Frame analyzer"
        Me.CheckBoxFrameAnalyzer.UseVisualStyleBackColor = True
        '
        'TextBoxIntervalTimer
        '
        Me.TextBoxIntervalTimer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxIntervalTimer.Location = New System.Drawing.Point(77, 210)
        Me.TextBoxIntervalTimer.Name = "TextBoxIntervalTimer"
        Me.TextBoxIntervalTimer.Size = New System.Drawing.Size(30, 13)
        Me.TextBoxIntervalTimer.TabIndex = 160
        Me.TextBoxIntervalTimer.Text = "1000"
        Me.TextBoxIntervalTimer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TimerWaitTrace
        '
        Me.TimerWaitTrace.Interval = 500
        '
        'TimerMidiRec
        '
        Me.TimerMidiRec.Interval = 10
        '
        'LabelTwitter
        '
        Me.LabelTwitter.BackColor = System.Drawing.Color.DimGray
        Me.LabelTwitter.Location = New System.Drawing.Point(815, 563)
        Me.LabelTwitter.Name = "LabelTwitter"
        Me.LabelTwitter.Size = New System.Drawing.Size(30, 30)
        Me.LabelTwitter.TabIndex = 168
        '
        'LabelLinkFaceBook
        '
        Me.LabelLinkFaceBook.AutoEllipsis = True
        Me.LabelLinkFaceBook.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkFaceBook.Location = New System.Drawing.Point(748, 563)
        Me.LabelLinkFaceBook.Name = "LabelLinkFaceBook"
        Me.LabelLinkFaceBook.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkFaceBook.TabIndex = 166
        '
        'LabelLinkYoutube
        '
        Me.LabelLinkYoutube.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkYoutube.Location = New System.Drawing.Point(781, 563)
        Me.LabelLinkYoutube.Name = "LabelLinkYoutube"
        Me.LabelLinkYoutube.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkYoutube.TabIndex = 167
        '
        'LabelLinkQuaviren
        '
        Me.LabelLinkQuaviren.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkQuaviren.Location = New System.Drawing.Point(146, 561)
        Me.LabelLinkQuaviren.Name = "LabelLinkQuaviren"
        Me.LabelLinkQuaviren.Size = New System.Drawing.Size(132, 28)
        Me.LabelLinkQuaviren.TabIndex = 165
        '
        'LabelModuleName
        '
        Me.LabelModuleName.BackColor = System.Drawing.Color.Transparent
        Me.LabelModuleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelModuleName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModuleName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelModuleName.Location = New System.Drawing.Point(387, 520)
        Me.LabelModuleName.Name = "LabelModuleName"
        Me.LabelModuleName.Size = New System.Drawing.Size(170, 22)
        Me.LabelModuleName.TabIndex = 172
        Me.LabelModuleName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelAudio12
        '
        Me.LabelAudio12.AutoSize = True
        Me.LabelAudio12.BackColor = System.Drawing.Color.Transparent
        Me.LabelAudio12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAudio12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelAudio12.Location = New System.Drawing.Point(24, 499)
        Me.LabelAudio12.Name = "LabelAudio12"
        Me.LabelAudio12.Size = New System.Drawing.Size(61, 15)
        Me.LabelAudio12.TabIndex = 188
        Me.LabelAudio12.Text = "AUDIO 12"
        Me.LabelAudio12.Visible = False
        '
        'txtCodeMidi
        '
        Me.txtCodeMidi.BackColor = System.Drawing.Color.Black
        Me.txtCodeMidi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeMidi.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeMidi.ForeColor = System.Drawing.Color.White
        Me.txtCodeMidi.Location = New System.Drawing.Point(401, 493)
        Me.txtCodeMidi.Name = "txtCodeMidi"
        Me.txtCodeMidi.Size = New System.Drawing.Size(42, 21)
        Me.txtCodeMidi.TabIndex = 193
        Me.txtCodeMidi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCodeName
        '
        Me.TextBoxCodeName.BackColor = System.Drawing.Color.Black
        Me.TextBoxCodeName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCodeName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCodeName.ForeColor = System.Drawing.Color.White
        Me.TextBoxCodeName.Location = New System.Drawing.Point(450, 493)
        Me.TextBoxCodeName.Name = "TextBoxCodeName"
        Me.TextBoxCodeName.Size = New System.Drawing.Size(134, 21)
        Me.TextBoxCodeName.TabIndex = 194
        Me.TextBoxCodeName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonStore
        '
        Me.ButtonStore.BackColor = System.Drawing.Color.Transparent
        Me.ButtonStore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonStore.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonStore.FlatAppearance.BorderSize = 0
        Me.ButtonStore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonStore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonStore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonStore.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonStore.Location = New System.Drawing.Point(593, 493)
        Me.ButtonStore.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonStore.Name = "ButtonStore"
        Me.ButtonStore.Size = New System.Drawing.Size(53, 20)
        Me.ButtonStore.TabIndex = 195
        Me.ButtonStore.Text = "STORE"
        Me.ButtonStore.UseVisualStyleBackColor = False
        '
        'LabelN_channel
        '
        Me.LabelN_channel.BackColor = System.Drawing.Color.Transparent
        Me.LabelN_channel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelN_channel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelN_channel.ForeColor = System.Drawing.Color.White
        Me.LabelN_channel.Location = New System.Drawing.Point(345, 493)
        Me.LabelN_channel.Name = "LabelN_channel"
        Me.LabelN_channel.Size = New System.Drawing.Size(49, 21)
        Me.LabelN_channel.TabIndex = 196
        Me.LabelN_channel.Text = "-"
        Me.LabelN_channel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMode
        '
        Me.LabelMode.BackColor = System.Drawing.Color.Transparent
        Me.LabelMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelMode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelMode.Location = New System.Drawing.Point(24, 525)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.Size = New System.Drawing.Size(91, 21)
        Me.LabelMode.TabIndex = 197
        Me.LabelMode.Text = "MANUAL"
        Me.LabelMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMode.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.ButtonPList)
        Me.Panel3.Controls.Add(Me.ButtonAudio)
        Me.Panel3.Controls.Add(Me.ButtonPort)
        Me.Panel3.Controls.Add(Me.ButtonListModule)
        Me.Panel3.Controls.Add(Me.ButtonDelModule)
        Me.Panel3.Controls.Add(Me.ButtonRenModule)
        Me.Panel3.Controls.Add(Me.ButtonMode)
        Me.Panel3.Controls.Add(Me.ButtonAddModule)
        Me.Panel3.Location = New System.Drawing.Point(5, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(58, 150)
        Me.Panel3.TabIndex = 199
        '
        'ButtonPList
        '
        Me.ButtonPList.BackColor = System.Drawing.Color.Transparent
        Me.ButtonPList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPList.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPList.FlatAppearance.BorderSize = 0
        Me.ButtonPList.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPList.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPList.Location = New System.Drawing.Point(3, 124)
        Me.ButtonPList.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPList.Name = "ButtonPList"
        Me.ButtonPList.Size = New System.Drawing.Size(55, 23)
        Me.ButtonPList.TabIndex = 204
        Me.ButtonPList.Text = "Playlist"
        Me.ButtonPList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPList.UseVisualStyleBackColor = False
        '
        'ButtonAudio
        '
        Me.ButtonAudio.BackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonAudio.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonAudio.FlatAppearance.BorderSize = 0
        Me.ButtonAudio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAudio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAudio.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonAudio.Location = New System.Drawing.Point(3, 107)
        Me.ButtonAudio.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio.Name = "ButtonAudio"
        Me.ButtonAudio.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio.TabIndex = 203
        Me.ButtonAudio.Text = "Audio"
        Me.ButtonAudio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio.UseVisualStyleBackColor = False
        '
        'ButtonPort
        '
        Me.ButtonPort.BackColor = System.Drawing.Color.Transparent
        Me.ButtonPort.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPort.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPort.FlatAppearance.BorderSize = 0
        Me.ButtonPort.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPort.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPort.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPort.Location = New System.Drawing.Point(3, 56)
        Me.ButtonPort.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPort.Name = "ButtonPort"
        Me.ButtonPort.Size = New System.Drawing.Size(55, 23)
        Me.ButtonPort.TabIndex = 202
        Me.ButtonPort.Text = "Port"
        Me.ButtonPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPort.UseVisualStyleBackColor = False
        '
        'ButtonListModule
        '
        Me.ButtonListModule.BackColor = System.Drawing.Color.Transparent
        Me.ButtonListModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonListModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonListModule.FlatAppearance.BorderSize = 0
        Me.ButtonListModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonListModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonListModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonListModule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonListModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonListModule.Location = New System.Drawing.Point(3, 90)
        Me.ButtonListModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonListModule.Name = "ButtonListModule"
        Me.ButtonListModule.Size = New System.Drawing.Size(55, 23)
        Me.ButtonListModule.TabIndex = 201
        Me.ButtonListModule.Text = "ModList"
        Me.ButtonListModule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonListModule.UseVisualStyleBackColor = False
        '
        'ButtonDelModule
        '
        Me.ButtonDelModule.BackColor = System.Drawing.Color.Transparent
        Me.ButtonDelModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonDelModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonDelModule.FlatAppearance.BorderSize = 0
        Me.ButtonDelModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonDelModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonDelModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelModule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDelModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonDelModule.Location = New System.Drawing.Point(3, 39)
        Me.ButtonDelModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonDelModule.Name = "ButtonDelModule"
        Me.ButtonDelModule.Size = New System.Drawing.Size(55, 23)
        Me.ButtonDelModule.TabIndex = 125
        Me.ButtonDelModule.Text = "Delete"
        Me.ButtonDelModule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDelModule.UseVisualStyleBackColor = False
        '
        'ButtonRenModule
        '
        Me.ButtonRenModule.BackColor = System.Drawing.Color.Transparent
        Me.ButtonRenModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonRenModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonRenModule.FlatAppearance.BorderSize = 0
        Me.ButtonRenModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonRenModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonRenModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRenModule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRenModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonRenModule.Location = New System.Drawing.Point(3, 22)
        Me.ButtonRenModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonRenModule.Name = "ButtonRenModule"
        Me.ButtonRenModule.Size = New System.Drawing.Size(55, 23)
        Me.ButtonRenModule.TabIndex = 123
        Me.ButtonRenModule.Text = "Edit"
        Me.ButtonRenModule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRenModule.UseVisualStyleBackColor = False
        '
        'ButtonMode
        '
        Me.ButtonMode.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMode.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMode.FlatAppearance.BorderSize = 0
        Me.ButtonMode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMode.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMode.Location = New System.Drawing.Point(3, 73)
        Me.ButtonMode.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMode.Name = "ButtonMode"
        Me.ButtonMode.Size = New System.Drawing.Size(55, 23)
        Me.ButtonMode.TabIndex = 127
        Me.ButtonMode.Text = "Mode"
        Me.ButtonMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMode.UseVisualStyleBackColor = False
        '
        'ButtonAddModule
        '
        Me.ButtonAddModule.BackColor = System.Drawing.Color.Transparent
        Me.ButtonAddModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonAddModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonAddModule.FlatAppearance.BorderSize = 0
        Me.ButtonAddModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonAddModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonAddModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAddModule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonAddModule.Location = New System.Drawing.Point(3, 5)
        Me.ButtonAddModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAddModule.Name = "ButtonAddModule"
        Me.ButtonAddModule.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAddModule.TabIndex = 86
        Me.ButtonAddModule.Text = "Insert"
        Me.ButtonAddModule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddModule.UseVisualStyleBackColor = False
        '
        'ButtonHELP
        '
        Me.ButtonHELP.BackColor = System.Drawing.Color.Transparent
        Me.ButtonHELP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonHELP.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonHELP.FlatAppearance.BorderSize = 0
        Me.ButtonHELP.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonHELP.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonHELP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHELP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonHELP.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonHELP.Location = New System.Drawing.Point(3, 5)
        Me.ButtonHELP.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonHELP.Name = "ButtonHELP"
        Me.ButtonHELP.Size = New System.Drawing.Size(55, 23)
        Me.ButtonHELP.TabIndex = 204
        Me.ButtonHELP.Text = "Guide"
        Me.ButtonHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHELP.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label5.Location = New System.Drawing.Point(13, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 14)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "Setting"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelMenu
        '
        Me.PanelMenu.BackColor = System.Drawing.Color.Black
        Me.PanelMenu.Controls.Add(Me.Label9)
        Me.PanelMenu.Controls.Add(Me.PanelHelp)
        Me.PanelMenu.Controls.Add(Me.Label5)
        Me.PanelMenu.Controls.Add(Me.Panel3)
        Me.PanelMenu.Location = New System.Drawing.Point(4, 65)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(65, 221)
        Me.PanelMenu.TabIndex = 201
        Me.PanelMenu.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label9.Location = New System.Drawing.Point(19, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 14)
        Me.Label9.TabIndex = 218
        Me.Label9.Text = "Help"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelHelp
        '
        Me.PanelHelp.BackColor = System.Drawing.Color.Transparent
        Me.PanelHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHelp.Controls.Add(Me.ButtonHELP)
        Me.PanelHelp.Location = New System.Drawing.Point(5, 176)
        Me.PanelHelp.Name = "PanelHelp"
        Me.PanelHelp.Size = New System.Drawing.Size(58, 34)
        Me.PanelHelp.TabIndex = 211
        Me.PanelHelp.Visible = False
        '
        'PanelListModules
        '
        Me.PanelListModules.BackColor = System.Drawing.Color.Black
        Me.PanelListModules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelListModules.Controls.Add(Me.Button4)
        Me.PanelListModules.Controls.Add(Me.Button3)
        Me.PanelListModules.Controls.Add(Me.Button2)
        Me.PanelListModules.Controls.Add(Me.Button1)
        Me.PanelListModules.Location = New System.Drawing.Point(75, 142)
        Me.PanelListModules.Name = "PanelListModules"
        Me.PanelListModules.Size = New System.Drawing.Size(65, 79)
        Me.PanelListModules.TabIndex = 203
        Me.PanelListModules.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Transparent
        Me.Button4.Location = New System.Drawing.Point(5, 49)
        Me.Button4.Margin = New System.Windows.Forms.Padding(0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(52, 20)
        Me.Button4.TabIndex = 127
        Me.Button4.Text = "Manual"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Transparent
        Me.Button3.Location = New System.Drawing.Point(5, 34)
        Me.Button3.Margin = New System.Windows.Forms.Padding(0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(52, 20)
        Me.Button3.TabIndex = 126
        Me.Button3.Text = "Manual"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Transparent
        Me.Button2.Location = New System.Drawing.Point(5, 19)
        Me.Button2.Margin = New System.Windows.Forms.Padding(0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(52, 20)
        Me.Button2.TabIndex = 125
        Me.Button2.Text = "Manual"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Location = New System.Drawing.Point(5, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 20)
        Me.Button1.TabIndex = 124
        Me.Button1.Text = "Manual"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBoxModuleType
        '
        Me.PictureBoxModuleType.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxModuleType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxModuleType.Location = New System.Drawing.Point(140, 162)
        Me.PictureBoxModuleType.Name = "PictureBoxModuleType"
        Me.PictureBoxModuleType.Size = New System.Drawing.Size(126, 86)
        Me.PictureBoxModuleType.TabIndex = 226
        Me.PictureBoxModuleType.TabStop = False
        '
        'PanelMode
        '
        Me.PanelMode.BackColor = System.Drawing.Color.Black
        Me.PanelMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMode.Controls.Add(Me.ButtonModeLive)
        Me.PanelMode.Controls.Add(Me.ButtonModeManual)
        Me.PanelMode.Location = New System.Drawing.Point(75, 86)
        Me.PanelMode.Name = "PanelMode"
        Me.PanelMode.Size = New System.Drawing.Size(58, 50)
        Me.PanelMode.TabIndex = 204
        Me.PanelMode.Visible = False
        '
        'ButtonModeLive
        '
        Me.ButtonModeLive.BackColor = System.Drawing.Color.Transparent
        Me.ButtonModeLive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonModeLive.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonModeLive.FlatAppearance.BorderSize = 0
        Me.ButtonModeLive.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonModeLive.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonModeLive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonModeLive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonModeLive.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonModeLive.Location = New System.Drawing.Point(1, 19)
        Me.ButtonModeLive.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonModeLive.Name = "ButtonModeLive"
        Me.ButtonModeLive.Size = New System.Drawing.Size(52, 20)
        Me.ButtonModeLive.TabIndex = 123
        Me.ButtonModeLive.Text = "Live"
        Me.ButtonModeLive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonModeLive.UseVisualStyleBackColor = False
        '
        'ButtonModeManual
        '
        Me.ButtonModeManual.BackColor = System.Drawing.Color.Transparent
        Me.ButtonModeManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonModeManual.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonModeManual.FlatAppearance.BorderSize = 0
        Me.ButtonModeManual.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonModeManual.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonModeManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonModeManual.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonModeManual.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonModeManual.Location = New System.Drawing.Point(1, 4)
        Me.ButtonModeManual.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonModeManual.Name = "ButtonModeManual"
        Me.ButtonModeManual.Size = New System.Drawing.Size(52, 20)
        Me.ButtonModeManual.TabIndex = 123
        Me.ButtonModeManual.Text = "Manual"
        Me.ButtonModeManual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonModeManual.UseVisualStyleBackColor = False
        '
        'PanelPorts
        '
        Me.PanelPorts.BackColor = System.Drawing.Color.Black
        Me.PanelPorts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPorts.Location = New System.Drawing.Point(75, 29)
        Me.PanelPorts.Name = "PanelPorts"
        Me.PanelPorts.Size = New System.Drawing.Size(50, 51)
        Me.PanelPorts.TabIndex = 204
        Me.PanelPorts.Visible = False
        '
        'LabelConnect
        '
        Me.LabelConnect.BackColor = System.Drawing.Color.Transparent
        Me.LabelConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelConnect.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelConnect.ForeColor = System.Drawing.Color.Lime
        Me.LabelConnect.Location = New System.Drawing.Point(658, 265)
        Me.LabelConnect.Name = "LabelConnect"
        Me.LabelConnect.Size = New System.Drawing.Size(85, 21)
        Me.LabelConnect.TabIndex = 205
        Me.LabelConnect.Text = "-"
        Me.LabelConnect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerRS232_timeOut
        '
        Me.TimerRS232_timeOut.Interval = 500
        '
        'PanelAudio
        '
        Me.PanelAudio.BackColor = System.Drawing.Color.Black
        Me.PanelAudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAudio.Controls.Add(Me.ButtonAudio2)
        Me.PanelAudio.Controls.Add(Me.ButtonAudio1)
        Me.PanelAudio.Location = New System.Drawing.Point(75, 233)
        Me.PanelAudio.Name = "PanelAudio"
        Me.PanelAudio.Size = New System.Drawing.Size(58, 50)
        Me.PanelAudio.TabIndex = 205
        Me.PanelAudio.Visible = False
        '
        'ButtonAudio2
        '
        Me.ButtonAudio2.BackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonAudio2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonAudio2.FlatAppearance.BorderSize = 0
        Me.ButtonAudio2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAudio2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAudio2.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonAudio2.Location = New System.Drawing.Point(1, 19)
        Me.ButtonAudio2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio2.Name = "ButtonAudio2"
        Me.ButtonAudio2.Size = New System.Drawing.Size(52, 20)
        Me.ButtonAudio2.TabIndex = 124
        Me.ButtonAudio2.Text = "Audio 2"
        Me.ButtonAudio2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio2.UseVisualStyleBackColor = False
        '
        'ButtonAudio1
        '
        Me.ButtonAudio1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonAudio1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonAudio1.FlatAppearance.BorderSize = 0
        Me.ButtonAudio1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAudio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAudio1.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.Location = New System.Drawing.Point(1, 4)
        Me.ButtonAudio1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio1.Name = "ButtonAudio1"
        Me.ButtonAudio1.Size = New System.Drawing.Size(52, 20)
        Me.ButtonAudio1.TabIndex = 125
        Me.ButtonAudio1.Text = "Audio 1"
        Me.ButtonAudio1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio1.UseVisualStyleBackColor = False
        '
        'btnNextSong
        '
        Me.btnNextSong.AutoSize = True
        Me.btnNextSong.BackColor = System.Drawing.Color.DimGray
        Me.btnNextSong.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNextSong.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnNextSong.FlatAppearance.BorderSize = 0
        Me.btnNextSong.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNextSong.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNextSong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextSong.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextSong.Location = New System.Drawing.Point(236, 399)
        Me.btnNextSong.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextSong.Name = "btnNextSong"
        Me.btnNextSong.Size = New System.Drawing.Size(38, 38)
        Me.btnNextSong.TabIndex = 215
        Me.btnNextSong.UseVisualStyleBackColor = False
        '
        'PanelPlist
        '
        Me.PanelPlist.BackColor = System.Drawing.Color.Black
        Me.PanelPlist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPlist.Controls.Add(Me.Button7)
        Me.PanelPlist.Controls.Add(Me.Button8)
        Me.PanelPlist.Controls.Add(Me.Button9)
        Me.PanelPlist.Location = New System.Drawing.Point(75, 289)
        Me.PanelPlist.Name = "PanelPlist"
        Me.PanelPlist.Size = New System.Drawing.Size(80, 79)
        Me.PanelPlist.TabIndex = 204
        Me.PanelPlist.Visible = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Transparent
        Me.Button7.Location = New System.Drawing.Point(5, 34)
        Me.Button7.Margin = New System.Windows.Forms.Padding(0)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(110, 20)
        Me.Button7.TabIndex = 126
        Me.Button7.Text = "Concerto 3"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Transparent
        Me.Button8.Location = New System.Drawing.Point(5, 19)
        Me.Button8.Margin = New System.Windows.Forms.Padding(0)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(110, 20)
        Me.Button8.TabIndex = 125
        Me.Button8.Text = "Concerto 2"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.Transparent
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Transparent
        Me.Button9.Location = New System.Drawing.Point(5, 4)
        Me.Button9.Margin = New System.Windows.Forms.Padding(0)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 20)
        Me.Button9.TabIndex = 124
        Me.Button9.Text = "Concerto 1"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.UseVisualStyleBackColor = False
        '
        'LabelPlayList
        '
        Me.LabelPlayList.BackColor = System.Drawing.Color.Transparent
        Me.LabelPlayList.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlayList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelPlayList.Location = New System.Drawing.Point(239, 378)
        Me.LabelPlayList.Name = "LabelPlayList"
        Me.LabelPlayList.Size = New System.Drawing.Size(115, 22)
        Me.LabelPlayList.TabIndex = 216
        Me.LabelPlayList.Text = "PList"
        Me.LabelPlayList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPlayList.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(350, 496)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 217
        Me.Label4.Text = "CH"
        '
        'LabelVersion
        '
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.Gainsboro
        Me.LabelVersion.Location = New System.Drawing.Point(23, 518)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(62, 21)
        Me.LabelVersion.TabIndex = 220
        Me.LabelVersion.Text = "v.2.0"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioButtonA1
        '
        Me.RadioButtonA1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonA1.Checked = True
        Me.RadioButtonA1.ForeColor = System.Drawing.Color.White
        Me.RadioButtonA1.Location = New System.Drawing.Point(161, 238)
        Me.RadioButtonA1.Name = "RadioButtonA1"
        Me.RadioButtonA1.Size = New System.Drawing.Size(14, 17)
        Me.RadioButtonA1.TabIndex = 221
        Me.RadioButtonA1.TabStop = True
        Me.RadioButtonA1.Text = "  "
        Me.RadioButtonA1.UseVisualStyleBackColor = False
        Me.RadioButtonA1.Visible = False
        '
        'TimerWriteMDF
        '
        Me.TimerWriteMDF.Interval = 1000
        '
        'AxWindowsMediaPlayer2
        '
        Me.AxWindowsMediaPlayer2.Enabled = True
        Me.AxWindowsMediaPlayer2.Location = New System.Drawing.Point(642, 339)
        Me.AxWindowsMediaPlayer2.Name = "AxWindowsMediaPlayer2"
        Me.AxWindowsMediaPlayer2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer2.Size = New System.Drawing.Size(137, 46)
        Me.AxWindowsMediaPlayer2.TabIndex = 48
        Me.AxWindowsMediaPlayer2.Visible = False
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(784, 339)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(137, 46)
        Me.AxWindowsMediaPlayer1.TabIndex = 48
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'RadioButtonA2
        '
        Me.RadioButtonA2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonA2.ForeColor = System.Drawing.Color.White
        Me.RadioButtonA2.Location = New System.Drawing.Point(161, 257)
        Me.RadioButtonA2.Name = "RadioButtonA2"
        Me.RadioButtonA2.Size = New System.Drawing.Size(14, 17)
        Me.RadioButtonA2.TabIndex = 222
        Me.RadioButtonA2.Text = "RadioButton2"
        Me.RadioButtonA2.UseVisualStyleBackColor = False
        Me.RadioButtonA2.Visible = False
        '
        'LabelWarning
        '
        Me.LabelWarning.ForeColor = System.Drawing.Color.Yellow
        Me.LabelWarning.Location = New System.Drawing.Point(636, 542)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(279, 13)
        Me.LabelWarning.TabIndex = 223
        Me.LabelWarning.Text = "-"
        Me.LabelWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelWarning.Visible = False
        '
        'FormMainMidi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.LabelWarning)
        Me.Controls.Add(Me.RadioButtonA2)
        Me.Controls.Add(Me.RadioButtonA1)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelPlayList)
        Me.Controls.Add(Me.PanelPlist)
        Me.Controls.Add(Me.btnNextSong)
        Me.Controls.Add(Me.PanelAudio)
        Me.Controls.Add(Me.LabelConnect)
        Me.Controls.Add(Me.PanelPorts)
        Me.Controls.Add(Me.PanelMode)
        Me.Controls.Add(Me.PanelListModules)
        Me.Controls.Add(Me.LabelMode)
        Me.Controls.Add(Me.LabelN_channel)
        Me.Controls.Add(Me.LabelModuleName)
        Me.Controls.Add(Me.LabelSongName)
        Me.Controls.Add(Me.ButtonStore)
        Me.Controls.Add(Me.TextBoxCodeName)
        Me.Controls.Add(Me.txtCodeMidi)
        Me.Controls.Add(Me.LabelAudio12)
        Me.Controls.Add(Me.LabelTwitter)
        Me.Controls.Add(Me.LabelLinkFaceBook)
        Me.Controls.Add(Me.LabelLinkYoutube)
        Me.Controls.Add(Me.LabelLinkQuaviren)
        Me.Controls.Add(Me.GroupBoxDebug)
        Me.Controls.Add(Me.LabelTotalTime)
        Me.Controls.Add(Me.ButtonMinimize)
        Me.Controls.Add(Me.ProgressBarPL1)
        Me.Controls.Add(Me.LabelCom)
        Me.Controls.Add(Me.ButtonRecFlash)
        Me.Controls.Add(Me.ButtonBack)
        Me.Controls.Add(Me.btnPlayPause)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.AxWindowsMediaPlayer2)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.PanelMenu)
        Me.Controls.Add(Me.PictureBoxModuleType)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormMainMidi"
        Me.Text = "PMS (v.1.2)"
        Me.GroupBoxDebug.ResumeLayout(False)
        Me.GroupBoxDebug.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        Me.PanelHelp.ResumeLayout(False)
        Me.PanelListModules.ResumeLayout(False)
        CType(Me.PictureBoxModuleType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMode.ResumeLayout(False)
        Me.PanelAudio.ResumeLayout(False)
        Me.PanelPlist.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
