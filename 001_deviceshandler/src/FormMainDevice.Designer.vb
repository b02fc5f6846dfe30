Partial Class FormMainDevice
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMainDevice))
        Me.LabelDevice = New System.Windows.Forms.Label()
        Me.LabelTotPage = New System.Windows.Forms.Label()
        Me.ProgressBarPL1 = New System.Windows.Forms.ProgressBar()
        Me.LabelPageOf = New System.Windows.Forms.Label()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.LabelNDevice = New System.Windows.Forms.Label()
        Me.TimerRec = New System.Windows.Forms.Timer(Me.components)
        Me.LabelTotalTime = New System.Windows.Forms.Label()
        Me.TimerRecFlash = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LabelSongName = New System.Windows.Forms.Label()
        Me.LabelThmb_1 = New System.Windows.Forms.Label()
        Me.LabelThmb_2 = New System.Windows.Forms.Label()
        Me.LabelThmb_3 = New System.Windows.Forms.Label()
        Me.LabelThmb_4 = New System.Windows.Forms.Label()
        Me.LabelPlayList = New System.Windows.Forms.Label()
        Me.ButtonRecFlash = New System.Windows.Forms.Button()
        Me.ButtonBack = New System.Windows.Forms.Button()
        Me.ButtonPlayPause = New System.Windows.Forms.Button()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.btnNextThumb = New System.Windows.Forms.Button()
        Me.btnPrevThumb = New System.Windows.Forms.Button()
        Me.btnNextDevice = New System.Windows.Forms.Button()
        Me.btnPrevDevice = New System.Windows.Forms.Button()
        Me.PictureBoxContent4 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxContent3 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxContent2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxContent1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCornice3 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCornice4 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCornice2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCornice1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.CheckBoxNoAutomation = New System.Windows.Forms.CheckBox()
        Me.TimerKeyb = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonMinimize = New System.Windows.Forms.Button()
        Me.LabelLinkQuaviren = New System.Windows.Forms.Label()
        Me.LabelTwitter = New System.Windows.Forms.Label()
        Me.LabelLinkYoutube = New System.Windows.Forms.Label()
        Me.LabelLinkFaceBook = New System.Windows.Forms.Label()
        Me.RadioButtonA2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonA1 = New System.Windows.Forms.RadioButton()
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonPList = New System.Windows.Forms.Button()
        Me.ButtonAudio = New System.Windows.Forms.Button()
        Me.ButtonFloat = New System.Windows.Forms.Button()
        Me.ButtonMode = New System.Windows.Forms.Button()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.ButtonHELP = New System.Windows.Forms.Button()
        Me.PanelMode = New System.Windows.Forms.Panel()
        Me.ButtonMode_Manual = New System.Windows.Forms.Button()
        Me.ButtonMode_Auto = New System.Windows.Forms.Button()
        Me.PanelAudio = New System.Windows.Forms.Panel()
        Me.ButtonAudio2 = New System.Windows.Forms.Button()
        Me.ButtonAudio1 = New System.Windows.Forms.Button()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.ButtonFloat_No = New System.Windows.Forms.Button()
        Me.ButtonFloat_Yes = New System.Windows.Forms.Button()
        Me.PanelPList = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelMode = New System.Windows.Forms.Label()
        Me.LabelAudio12 = New System.Windows.Forms.Label()
        Me.ButtonNextSong = New System.Windows.Forms.Button()
        Me.LabelFloatOnOff = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TimerWarning = New System.Windows.Forms.Timer(Me.components)
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.AxWindowsMediaPlayerP1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerP4 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerP3 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerP2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayer2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.PictureBoxContent4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxContent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxContent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxContent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCornice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCornice4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCornice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCornice1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMenu.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.PanelMode.SuspendLayout()
        Me.PanelAudio.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        CType(Me.AxWindowsMediaPlayerP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelDevice
        '
        Me.LabelDevice.BackColor = System.Drawing.Color.Transparent
        Me.LabelDevice.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDevice.ForeColor = System.Drawing.Color.White
        Me.LabelDevice.Location = New System.Drawing.Point(405, 502)
        Me.LabelDevice.Name = "LabelDevice"
        Me.LabelDevice.Size = New System.Drawing.Size(88, 28)
        Me.LabelDevice.TabIndex = 91
        Me.LabelDevice.Text = "Device"
        '
        'LabelTotPage
        '
        Me.LabelTotPage.BackColor = System.Drawing.Color.Transparent
        Me.LabelTotPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTotPage.ForeColor = System.Drawing.Color.White
        Me.LabelTotPage.Location = New System.Drawing.Point(887, 349)
        Me.LabelTotPage.Name = "LabelTotPage"
        Me.LabelTotPage.Size = New System.Drawing.Size(30, 23)
        Me.LabelTotPage.TabIndex = 92
        Me.LabelTotPage.Text = "2"
        Me.LabelTotPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelTotPage.Visible = False
        '
        'ProgressBarPL1
        '
        Me.ProgressBarPL1.Location = New System.Drawing.Point(285, 412)
        Me.ProgressBarPL1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProgressBarPL1.Name = "ProgressBarPL1"
        Me.ProgressBarPL1.Size = New System.Drawing.Size(482, 12)
        Me.ProgressBarPL1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarPL1.TabIndex = T1_CORNICE_LEFT
        '
        'LabelPageOf
        '
        Me.LabelPageOf.BackColor = System.Drawing.Color.Transparent
        Me.LabelPageOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPageOf.ForeColor = System.Drawing.Color.White
        Me.LabelPageOf.Location = New System.Drawing.Point(937, 280)
        Me.LabelPageOf.Name = "LabelPageOf"
        Me.LabelPageOf.Size = New System.Drawing.Size(50, 18)
        Me.LabelPageOf.TabIndex = 92
        Me.LabelPageOf.Text = "0/0"
        Me.LabelPageOf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPageOf.Visible = False
        '
        'LabelTime
        '
        Me.LabelTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelTime.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTime.ForeColor = System.Drawing.Color.Aquamarine
        Me.LabelTime.Location = New System.Drawing.Point(772, 400)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Size = New System.Drawing.Size(T1_CORNICE_LEFT, 34)
        Me.LabelTime.TabIndex = 92
        Me.LabelTime.Text = "00:00:0"
        Me.LabelTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNDevice
        '
        Me.LabelNDevice.BackColor = System.Drawing.Color.Transparent
        Me.LabelNDevice.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNDevice.ForeColor = System.Drawing.Color.White
        Me.LabelNDevice.Location = New System.Drawing.Point(497, T3_CONTENT_LEFT)
        Me.LabelNDevice.Name = "LabelNDevice"
        Me.LabelNDevice.Size = New System.Drawing.Size(15, 28)
        Me.LabelNDevice.TabIndex = 92
        Me.LabelNDevice.Text = "3"
        Me.LabelNDevice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerRec
        '
        '
        'LabelTotalTime
        '
        Me.LabelTotalTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelTotalTime.ForeColor = System.Drawing.Color.Lime
        Me.LabelTotalTime.Location = New System.Drawing.Point(945, 434)
        Me.LabelTotalTime.Name = "LabelTotalTime"
        Me.LabelTotalTime.Size = New System.Drawing.Size(35, 13)
        Me.LabelTotalTime.TabIndex = 99
        Me.LabelTotalTime.Text = "00:00"
        Me.LabelTotalTime.Visible = False
        '
        'TimerRecFlash
        '
        Me.TimerRecFlash.Interval = 500
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(949, 470)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(31, 20)
        Me.TextBox1.TabIndex = 107
        Me.TextBox1.Text = "0"
        Me.TextBox1.Visible = False
        '
        'LabelSongName
        '
        Me.LabelSongName.BackColor = System.Drawing.Color.Transparent
        Me.LabelSongName.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSongName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelSongName.Location = New System.Drawing.Point(321, 439)
        Me.LabelSongName.Name = "LabelSongName"
        Me.LabelSongName.Size = New System.Drawing.Size(289, 22)
        Me.LabelSongName.TabIndex = 91
        Me.LabelSongName.Text = "Song"
        Me.LabelSongName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelThmb_1
        '
        Me.LabelThmb_1.AutoSize = True
        Me.LabelThmb_1.BackColor = System.Drawing.Color.Transparent
        Me.LabelThmb_1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelThmb_1.ForeColor = System.Drawing.Color.Lime
        Me.LabelThmb_1.Location = New System.Drawing.Point(164, 270)
        Me.LabelThmb_1.Name = "LabelThmb_1"
        Me.LabelThmb_1.Size = New System.Drawing.Size(16, 16)
        Me.LabelThmb_1.TabIndex = 99
        Me.LabelThmb_1.Text = "1"
        '
        'LabelThmb_2
        '
        Me.LabelThmb_2.AutoSize = True
        Me.LabelThmb_2.BackColor = System.Drawing.Color.Transparent
        Me.LabelThmb_2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelThmb_2.ForeColor = System.Drawing.Color.Lime
        Me.LabelThmb_2.Location = New System.Drawing.Point(359, 270)
        Me.LabelThmb_2.Name = "LabelThmb_2"
        Me.LabelThmb_2.Size = New System.Drawing.Size(16, 16)
        Me.LabelThmb_2.TabIndex = 99
        Me.LabelThmb_2.Text = "2"
        '
        'LabelThmb_3
        '
        Me.LabelThmb_3.AutoSize = True
        Me.LabelThmb_3.BackColor = System.Drawing.Color.Transparent
        Me.LabelThmb_3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelThmb_3.ForeColor = System.Drawing.Color.Lime
        Me.LabelThmb_3.Location = New System.Drawing.Point(554, 270)
        Me.LabelThmb_3.Name = "LabelThmb_3"
        Me.LabelThmb_3.Size = New System.Drawing.Size(16, 16)
        Me.LabelThmb_3.TabIndex = 99
        Me.LabelThmb_3.Text = "3"
        '
        'LabelThmb_4
        '
        Me.LabelThmb_4.AutoSize = True
        Me.LabelThmb_4.BackColor = System.Drawing.Color.Transparent
        Me.LabelThmb_4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelThmb_4.ForeColor = System.Drawing.Color.Lime
        Me.LabelThmb_4.Location = New System.Drawing.Point(749, 270)
        Me.LabelThmb_4.Name = "LabelThmb_4"
        Me.LabelThmb_4.Size = New System.Drawing.Size(16, 16)
        Me.LabelThmb_4.TabIndex = 99
        Me.LabelThmb_4.Text = "4"
        '
        'LabelPlayList
        '
        Me.LabelPlayList.BackColor = System.Drawing.Color.Transparent
        Me.LabelPlayList.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlayList.ForeColor = System.Drawing.Color.White
        Me.LabelPlayList.Location = New System.Drawing.Point(582, -3)
        Me.LabelPlayList.Name = "LabelPlayList"
        Me.LabelPlayList.Size = New System.Drawing.Size(281, 18)
        Me.LabelPlayList.TabIndex = 91
        Me.LabelPlayList.Text = "PList"
        Me.LabelPlayList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPlayList.Visible = False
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
        Me.ButtonRecFlash.Location = New System.Drawing.Point(LEFT_REC_FLASH, TOP_REC_FLASH)
        Me.ButtonRecFlash.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonRecFlash.Name = "ButtonRecFlash"
        Me.ButtonRecFlash.Size = New System.Drawing.Size(20, 20)
        Me.ButtonRecFlash.TabIndex = 117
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
        Me.ButtonBack.Location = New System.Drawing.Point(98, 398)
        Me.ButtonBack.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(38, 38)
        Me.ButtonBack.TabIndex = T1_CONTENT_LEFT
        Me.ButtonBack.UseVisualStyleBackColor = False
        '
        'ButtonPlayPause
        '
        Me.ButtonPlayPause.AutoSize = True
        Me.ButtonPlayPause.BackColor = System.Drawing.Color.DimGray
        Me.ButtonPlayPause.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPlayPause.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPlayPause.FlatAppearance.BorderSize = 0
        Me.ButtonPlayPause.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPlayPause.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPlayPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPlayPause.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPlayPause.Location = New System.Drawing.Point(149, 377)
        Me.ButtonPlayPause.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPlayPause.Name = "ButtonPlayPause"
        Me.ButtonPlayPause.Size = New System.Drawing.Size(76, 76)
        Me.ButtonPlayPause.TabIndex = 112
        Me.ButtonPlayPause.UseVisualStyleBackColor = False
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
        Me.btnHome.TabIndex = 88
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'btnNextThumb
        '
        Me.btnNextThumb.AutoSize = True
        Me.btnNextThumb.BackColor = System.Drawing.Color.Gray
        Me.btnNextThumb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNextThumb.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnNextThumb.FlatAppearance.BorderSize = 0
        Me.btnNextThumb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNextThumb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNextThumb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextThumb.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextThumb.Location = New System.Drawing.Point(510, 294)
        Me.btnNextThumb.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextThumb.Name = "btnNextThumb"
        Me.btnNextThumb.Size = New System.Drawing.Size(WITH_ARROW, HEIGHT_ARROW)
        Me.btnNextThumb.TabIndex = 93
        Me.btnNextThumb.UseVisualStyleBackColor = False
        '
        'btnPrevThumb
        '
        Me.btnPrevThumb.AutoSize = True
        Me.btnPrevThumb.BackColor = System.Drawing.Color.DimGray
        Me.btnPrevThumb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevThumb.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPrevThumb.FlatAppearance.BorderSize = 0
        Me.btnPrevThumb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPrevThumb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPrevThumb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevThumb.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevThumb.Location = New System.Drawing.Point(401, 294)
        Me.btnPrevThumb.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrevThumb.Name = "btnPrevThumb"
        Me.btnPrevThumb.Size = New System.Drawing.Size(WITH_ARROW, HEIGHT_ARROW)
        Me.btnPrevThumb.TabIndex = 94
        Me.btnPrevThumb.UseVisualStyleBackColor = False
        '
        'btnNextDevice
        '
        Me.btnNextDevice.AutoSize = True
        Me.btnNextDevice.BackColor = System.Drawing.Color.DimGray
        Me.btnNextDevice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNextDevice.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnNextDevice.FlatAppearance.BorderSize = 0
        Me.btnNextDevice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNextDevice.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNextDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextDevice.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextDevice.Location = New System.Drawing.Point(517, 510)
        Me.btnNextDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextDevice.Name = "btnNextDevice"
        Me.btnNextDevice.Size = New System.Drawing.Size(WITH_ARROW, HEIGHT_ARROW)
        Me.btnNextDevice.TabIndex = 96
        Me.btnNextDevice.UseVisualStyleBackColor = False
        '
        'btnPrevDevice
        '
        Me.btnPrevDevice.AutoSize = True
        Me.btnPrevDevice.BackColor = System.Drawing.Color.DimGray
        Me.btnPrevDevice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevDevice.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPrevDevice.FlatAppearance.BorderSize = 0
        Me.btnPrevDevice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPrevDevice.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPrevDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevDevice.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevDevice.Location = New System.Drawing.Point(393, 510)
        Me.btnPrevDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrevDevice.Name = "btnPrevDevice"
        Me.btnPrevDevice.Size = New System.Drawing.Size(WITH_ARROW, HEIGHT_ARROW)
        Me.btnPrevDevice.TabIndex = 97
        Me.btnPrevDevice.UseVisualStyleBackColor = False
        '
        'PictureBoxContent4
        '
        Me.PictureBoxContent4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxContent4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxContent4.InitialImage = Nothing
        Me.PictureBoxContent4.Location = New System.Drawing.Point(785, 167)
        Me.PictureBoxContent4.Name = "PictureBoxContent4"
        Me.PictureBoxContent4.Size = New System.Drawing.Size(48, 67)
        Me.PictureBoxContent4.TabIndex = 115
        Me.PictureBoxContent4.TabStop = False
        Me.PictureBoxContent4.Visible = False
        '
        'PictureBoxContent3
        '
        Me.PictureBoxContent3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxContent3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxContent3.InitialImage = Nothing
        Me.PictureBoxContent3.Location = New System.Drawing.Point(LEFT_N_DEVICE_NEXT, 150)
        Me.PictureBoxContent3.Name = "PictureBoxContent3"
        Me.PictureBoxContent3.Size = New System.Drawing.Size(48, 67)
        Me.PictureBoxContent3.TabIndex = 115
        Me.PictureBoxContent3.TabStop = False
        Me.PictureBoxContent3.Visible = False
        '
        'PictureBoxContent2
        '
        Me.PictureBoxContent2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxContent2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxContent2.InitialImage = Nothing
        Me.PictureBoxContent2.Location = New System.Drawing.Point(309, 143)
        Me.PictureBoxContent2.Name = "PictureBoxContent2"
        Me.PictureBoxContent2.Size = New System.Drawing.Size(48, 67)
        Me.PictureBoxContent2.TabIndex = 115
        Me.PictureBoxContent2.TabStop = False
        Me.PictureBoxContent2.Visible = False
        '
        'PictureBoxContent1
        '
        Me.PictureBoxContent1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxContent1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxContent1.InitialImage = Nothing
        Me.PictureBoxContent1.Location = New System.Drawing.Point(LEFT_REC_FLASH, 153)
        Me.PictureBoxContent1.Name = "PictureBoxContent1"
        Me.PictureBoxContent1.Size = New System.Drawing.Size(96, 57)
        Me.PictureBoxContent1.TabIndex = 115
        Me.PictureBoxContent1.TabStop = False
        Me.PictureBoxContent1.Visible = False
        '
        'PictureBoxCornice3
        '
        Me.PictureBoxCornice3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxCornice3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxCornice3.Location = New System.Drawing.Point(470, 88)
        Me.PictureBoxCornice3.Name = "PictureBoxCornice3"
        Me.PictureBoxCornice3.Size = New System.Drawing.Size(185, 150)
        Me.PictureBoxCornice3.TabIndex = 115
        Me.PictureBoxCornice3.TabStop = False
        Me.PictureBoxCornice3.Visible = False
        '
        'PictureBoxCornice4
        '
        Me.PictureBoxCornice4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxCornice4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxCornice4.Location = New System.Drawing.Point(665, 88)
        Me.PictureBoxCornice4.Name = "PictureBoxCornice4"
        Me.PictureBoxCornice4.Size = New System.Drawing.Size(185, 150)
        Me.PictureBoxCornice4.TabIndex = 115
        Me.PictureBoxCornice4.TabStop = False
        Me.PictureBoxCornice4.Visible = False
        '
        'PictureBoxCornice2
        '
        Me.PictureBoxCornice2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxCornice2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxCornice2.Location = New System.Drawing.Point(259, 82)
        Me.PictureBoxCornice2.Name = "PictureBoxCornice2"
        Me.PictureBoxCornice2.Size = New System.Drawing.Size(145, 152)
        Me.PictureBoxCornice2.TabIndex = 115
        Me.PictureBoxCornice2.TabStop = False
        Me.PictureBoxCornice2.Visible = False
        '
        'PictureBoxCornice1
        '
        Me.PictureBoxCornice1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxCornice1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxCornice1.Location = New System.Drawing.Point(110, 88)
        Me.PictureBoxCornice1.Name = "PictureBoxCornice1"
        Me.PictureBoxCornice1.Size = New System.Drawing.Size(128, 150)
        Me.PictureBoxCornice1.TabIndex = 115
        Me.PictureBoxCornice1.TabStop = False
        Me.PictureBoxCornice1.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(416, 293)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 17)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "Thumbnails"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelWarning
        '
        Me.LabelWarning.BackColor = System.Drawing.Color.DimGray
        Me.LabelWarning.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWarning.ForeColor = System.Drawing.Color.Yellow
        Me.LabelWarning.Location = New System.Drawing.Point(602, 527)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(317, 25)
        Me.LabelWarning.TabIndex = 119
        Me.LabelWarning.Text = "-"
        Me.LabelWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelWarning.Visible = False
        '
        'CheckBoxNoAutomation
        '
        Me.CheckBoxNoAutomation.AutoSize = True
        Me.CheckBoxNoAutomation.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxNoAutomation.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxNoAutomation.ForeColor = System.Drawing.Color.White
        Me.CheckBoxNoAutomation.Location = New System.Drawing.Point(954, 559)
        Me.CheckBoxNoAutomation.Name = "CheckBoxNoAutomation"
        Me.CheckBoxNoAutomation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxNoAutomation.Size = New System.Drawing.Size(15, HEIGHT_ARROW)
        Me.CheckBoxNoAutomation.TabIndex = 122
        Me.CheckBoxNoAutomation.UseVisualStyleBackColor = False
        Me.CheckBoxNoAutomation.Visible = False
        '
        'TimerKeyb
        '
        Me.TimerKeyb.Enabled = True
        Me.TimerKeyb.Interval = 200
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
        'LabelLinkQuaviren
        '
        Me.LabelLinkQuaviren.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkQuaviren.Location = New System.Drawing.Point(TOP_PANEL_PLIST, 558)
        Me.LabelLinkQuaviren.Name = "LabelLinkQuaviren"
        Me.LabelLinkQuaviren.Size = New System.Drawing.Size(132, 28)
        Me.LabelLinkQuaviren.TabIndex = 153
        '
        'LabelTwitter
        '
        Me.LabelTwitter.BackColor = System.Drawing.Color.DimGray
        Me.LabelTwitter.Location = New System.Drawing.Point(814, 563)
        Me.LabelTwitter.Name = "LabelTwitter"
        Me.LabelTwitter.Size = New System.Drawing.Size(30, 30)
        Me.LabelTwitter.TabIndex = 154
        '
        'LabelLinkYoutube
        '
        Me.LabelLinkYoutube.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkYoutube.Location = New System.Drawing.Point(780, 563)
        Me.LabelLinkYoutube.Name = "LabelLinkYoutube"
        Me.LabelLinkYoutube.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkYoutube.TabIndex = T_CORNICE_WIDTH
        '
        'LabelLinkFaceBook
        '
        Me.LabelLinkFaceBook.AutoEllipsis = True
        Me.LabelLinkFaceBook.BackColor = System.Drawing.Color.DimGray
        Me.LabelLinkFaceBook.Location = New System.Drawing.Point(747, 563)
        Me.LabelLinkFaceBook.Name = "LabelLinkFaceBook"
        Me.LabelLinkFaceBook.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkFaceBook.TabIndex = 156
        '
        'RadioButtonA2
        '
        Me.RadioButtonA2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonA2.ForeColor = System.Drawing.Color.White
        Me.RadioButtonA2.Location = New System.Drawing.Point(96, 322)
        Me.RadioButtonA2.Name = "RadioButtonA2"
        Me.RadioButtonA2.Size = New System.Drawing.Size(HEIGHT_ARROW, 17)
        Me.RadioButtonA2.TabIndex = 186
        Me.RadioButtonA2.Text = "RadioButton2"
        Me.RadioButtonA2.UseVisualStyleBackColor = False
        Me.RadioButtonA2.Visible = False
        '
        'RadioButtonA1
        '
        Me.RadioButtonA1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonA1.Checked = True
        Me.RadioButtonA1.ForeColor = System.Drawing.Color.White
        Me.RadioButtonA1.Location = New System.Drawing.Point(96, 303)
        Me.RadioButtonA1.Name = "RadioButtonA1"
        Me.RadioButtonA1.Size = New System.Drawing.Size(HEIGHT_ARROW, 17)
        Me.RadioButtonA1.TabIndex = 185
        Me.RadioButtonA1.TabStop = True
        Me.RadioButtonA1.Text = "  "
        Me.RadioButtonA1.UseVisualStyleBackColor = False
        Me.RadioButtonA1.Visible = False
        '
        'PanelMenu
        '
        Me.PanelMenu.BackColor = System.Drawing.Color.Black
        Me.PanelMenu.Controls.Add(Me.Label9)
        Me.PanelMenu.Controls.Add(Me.Label6)
        Me.PanelMenu.Controls.Add(Me.Panel3)
        Me.PanelMenu.Controls.Add(Me.PanelHelp)
        Me.PanelMenu.Location = New System.Drawing.Point(4, 65)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(65, 152)
        Me.PanelMenu.TabIndex = 202
        Me.PanelMenu.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label9.Location = New System.Drawing.Point(HEIGHT_ARROW, TOP_PANEL_AUDIO)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, HEIGHT_ARROW)
        Me.Label9.TabIndex = 217
        Me.Label9.Text = "Help"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label6.Location = New System.Drawing.Point(12, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, HEIGHT_ARROW)
        Me.Label6.TabIndex = 200
        Me.Label6.Text = "Setting"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.ButtonPList)
        Me.Panel3.Controls.Add(Me.ButtonAudio)
        Me.Panel3.Controls.Add(Me.ButtonFloat)
        Me.Panel3.Controls.Add(Me.ButtonMode)
        Me.Panel3.Location = New System.Drawing.Point(5, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(58, 84)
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
        Me.ButtonPList.Location = New System.Drawing.Point(1, 56)
        Me.ButtonPList.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPList.Name = "ButtonPList"
        Me.ButtonPList.Size = New System.Drawing.Size(55, 23)
        Me.ButtonPList.TabIndex = 205
        Me.ButtonPList.Text = "PList"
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
        Me.ButtonAudio.Location = New System.Drawing.Point(1, 22)
        Me.ButtonAudio.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio.Name = "ButtonAudio"
        Me.ButtonAudio.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio.TabIndex = 203
        Me.ButtonAudio.Text = "Audio"
        Me.ButtonAudio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio.UseVisualStyleBackColor = False
        '
        'ButtonFloat
        '
        Me.ButtonFloat.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFloat.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFloat.FlatAppearance.BorderSize = 0
        Me.ButtonFloat.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFloat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonFloat.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFloat.Location = New System.Drawing.Point(1, 39)
        Me.ButtonFloat.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFloat.Name = "ButtonFloat"
        Me.ButtonFloat.Size = New System.Drawing.Size(55, 23)
        Me.ButtonFloat.TabIndex = 201
        Me.ButtonFloat.Text = "Zoom"
        Me.ButtonFloat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFloat.UseVisualStyleBackColor = False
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
        Me.ButtonMode.Location = New System.Drawing.Point(1, 5)
        Me.ButtonMode.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMode.Name = "ButtonMode"
        Me.ButtonMode.Size = New System.Drawing.Size(55, 23)
        Me.ButtonMode.TabIndex = LEFT_REC_FLASH
        Me.ButtonMode.Text = "Mode"
        Me.ButtonMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMode.UseVisualStyleBackColor = False
        '
        'PanelHelp
        '
        Me.PanelHelp.BackColor = System.Drawing.Color.Transparent
        Me.PanelHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHelp.Controls.Add(Me.ButtonHELP)
        Me.PanelHelp.Location = New System.Drawing.Point(4, 111)
        Me.PanelHelp.Name = "PanelHelp"
        Me.PanelHelp.Size = New System.Drawing.Size(58, 34)
        Me.PanelHelp.TabIndex = 210
        Me.PanelHelp.Visible = False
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
        Me.ButtonHELP.Location = New System.Drawing.Point(1, 5)
        Me.ButtonHELP.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonHELP.Name = "ButtonHELP"
        Me.ButtonHELP.Size = New System.Drawing.Size(55, 23)
        Me.ButtonHELP.TabIndex = 204
        Me.ButtonHELP.Text = "Guide"
        Me.ButtonHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHELP.UseVisualStyleBackColor = False
        '
        'PanelMode
        '
        Me.PanelMode.BackColor = System.Drawing.Color.Black
        Me.PanelMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMode.Controls.Add(Me.ButtonMode_Manual)
        Me.PanelMode.Controls.Add(Me.ButtonMode_Auto)
        Me.PanelMode.Location = New System.Drawing.Point(86, WITH_ARROW)
        Me.PanelMode.Name = "PanelMode"
        Me.PanelMode.Size = New System.Drawing.Size(71, 45)
        Me.PanelMode.TabIndex = 205
        Me.PanelMode.Visible = False
        '
        'ButtonMode_Manual
        '
        Me.ButtonMode_Manual.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Manual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMode_Manual.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMode_Manual.FlatAppearance.BorderSize = 0
        Me.ButtonMode_Manual.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Manual.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Manual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMode_Manual.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMode_Manual.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Manual.Location = New System.Drawing.Point(1, 19)
        Me.ButtonMode_Manual.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMode_Manual.Name = "ButtonMode_Manual"
        Me.ButtonMode_Manual.Size = New System.Drawing.Size(55, 23)
        Me.ButtonMode_Manual.TabIndex = 129
        Me.ButtonMode_Manual.Text = "Manual"
        Me.ButtonMode_Manual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMode_Manual.UseVisualStyleBackColor = False
        '
        'ButtonMode_Auto
        '
        Me.ButtonMode_Auto.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Auto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMode_Auto.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMode_Auto.FlatAppearance.BorderSize = 0
        Me.ButtonMode_Auto.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Auto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Auto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMode_Auto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMode_Auto.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMode_Auto.Location = New System.Drawing.Point(2, 2)
        Me.ButtonMode_Auto.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMode_Auto.Name = "ButtonMode_Auto"
        Me.ButtonMode_Auto.Size = New System.Drawing.Size(85, 23)
        Me.ButtonMode_Auto.TabIndex = 128
        Me.ButtonMode_Auto.Text = "Automation"
        Me.ButtonMode_Auto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMode_Auto.UseVisualStyleBackColor = False
        '
        'PanelAudio
        '
        Me.PanelAudio.BackColor = System.Drawing.Color.Black
        Me.PanelAudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAudio.Controls.Add(Me.ButtonAudio2)
        Me.PanelAudio.Controls.Add(Me.ButtonAudio1)
        Me.PanelAudio.Location = New System.Drawing.Point(17, 280)
        Me.PanelAudio.Name = "PanelAudio"
        Me.PanelAudio.Size = New System.Drawing.Size(71, 45)
        Me.PanelAudio.TabIndex = 207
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
        Me.ButtonAudio2.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio2.TabIndex = 129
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
        Me.ButtonAudio1.Location = New System.Drawing.Point(2, 2)
        Me.ButtonAudio1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio1.Name = "ButtonAudio1"
        Me.ButtonAudio1.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio1.TabIndex = 128
        Me.ButtonAudio1.Text = "Audio 1"
        Me.ButtonAudio1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio1.UseVisualStyleBackColor = False
        '
        'PanelFloat
        '
        Me.PanelFloat.BackColor = System.Drawing.Color.Black
        Me.PanelFloat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFloat.Controls.Add(Me.ButtonFloat_No)
        Me.PanelFloat.Controls.Add(Me.ButtonFloat_Yes)
        Me.PanelFloat.Location = New System.Drawing.Point(15, 413)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Size = New System.Drawing.Size(39, 45)
        Me.PanelFloat.TabIndex = 208
        Me.PanelFloat.Visible = False
        '
        'ButtonFloat_No
        '
        Me.ButtonFloat_No.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_No.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFloat_No.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFloat_No.FlatAppearance.BorderSize = 0
        Me.ButtonFloat_No.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_No.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFloat_No.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonFloat_No.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_No.Location = New System.Drawing.Point(1, 19)
        Me.ButtonFloat_No.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFloat_No.Name = "ButtonFloat_No"
        Me.ButtonFloat_No.Size = New System.Drawing.Size(55, 23)
        Me.ButtonFloat_No.TabIndex = 129
        Me.ButtonFloat_No.Text = "Off"
        Me.ButtonFloat_No.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFloat_No.UseVisualStyleBackColor = False
        '
        'ButtonFloat_Yes
        '
        Me.ButtonFloat_Yes.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_Yes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFloat_Yes.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFloat_Yes.FlatAppearance.BorderSize = 0
        Me.ButtonFloat_Yes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_Yes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_Yes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFloat_Yes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonFloat_Yes.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFloat_Yes.Location = New System.Drawing.Point(2, 2)
        Me.ButtonFloat_Yes.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFloat_Yes.Name = "ButtonFloat_Yes"
        Me.ButtonFloat_Yes.Size = New System.Drawing.Size(55, 23)
        Me.ButtonFloat_Yes.TabIndex = 128
        Me.ButtonFloat_Yes.Text = "On"
        Me.ButtonFloat_Yes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFloat_Yes.UseVisualStyleBackColor = False
        '
        'PanelPList
        '
        Me.PanelPList.BackColor = System.Drawing.Color.Black
        Me.PanelPList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPList.Location = New System.Drawing.Point(19, 331)
        Me.PanelPList.Name = "PanelPList"
        Me.PanelPList.Size = New System.Drawing.Size(130, 45)
        Me.PanelPList.TabIndex = 209
        Me.PanelPList.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Lime
        Me.Label7.Location = New System.Drawing.Point(53, 516)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 16)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Mode :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Lime
        Me.Label11.Location = New System.Drawing.Point(2, 494)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(TOP_PANEL_AUDIO, 16)
        Me.Label11.TabIndex = 212
        Me.Label11.Text = "Audio Source :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'LabelMode
        '
        Me.LabelMode.BackColor = System.Drawing.Color.Transparent
        Me.LabelMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelMode.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMode.ForeColor = System.Drawing.Color.White
        Me.LabelMode.Location = New System.Drawing.Point(TOP_PANEL_AUDIO, 515)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.Size = New System.Drawing.Size(91, 21)
        Me.LabelMode.TabIndex = 211
        Me.LabelMode.Text = "Automation"
        Me.LabelMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMode.Visible = False
        '
        'LabelAudio12
        '
        Me.LabelAudio12.BackColor = System.Drawing.Color.Transparent
        Me.LabelAudio12.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAudio12.ForeColor = System.Drawing.Color.White
        Me.LabelAudio12.Location = New System.Drawing.Point(TOP_PANEL_AUDIO, 496)
        Me.LabelAudio12.Name = "LabelAudio12"
        Me.LabelAudio12.Size = New System.Drawing.Size(54, 15)
        Me.LabelAudio12.TabIndex = 210
        Me.LabelAudio12.Text = "Audio 1"
        Me.LabelAudio12.Visible = False
        '
        'ButtonNextSong
        '
        Me.ButtonNextSong.AutoSize = True
        Me.ButtonNextSong.BackColor = System.Drawing.Color.DimGray
        Me.ButtonNextSong.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonNextSong.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonNextSong.FlatAppearance.BorderSize = 0
        Me.ButtonNextSong.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonNextSong.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonNextSong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNextSong.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonNextSong.Location = New System.Drawing.Point(237, 399)
        Me.ButtonNextSong.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonNextSong.Name = "ButtonNextSong"
        Me.ButtonNextSong.Size = New System.Drawing.Size(38, 38)
        Me.ButtonNextSong.TabIndex = 214
        Me.ButtonNextSong.UseVisualStyleBackColor = False
        '
        'LabelFloatOnOff
        '
        Me.LabelFloatOnOff.BackColor = System.Drawing.Color.Transparent
        Me.LabelFloatOnOff.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFloatOnOff.ForeColor = System.Drawing.Color.White
        Me.LabelFloatOnOff.Location = New System.Drawing.Point(TOP_PANEL_AUDIO, 473)
        Me.LabelFloatOnOff.Name = "LabelFloatOnOff"
        Me.LabelFloatOnOff.Size = New System.Drawing.Size(30, 15)
        Me.LabelFloatOnOff.TabIndex = 215
        Me.LabelFloatOnOff.Text = "Off"
        Me.LabelFloatOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelFloatOnOff.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Lime
        Me.Label8.Location = New System.Drawing.Point(56, 471)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 216
        Me.Label8.Text = "Float :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'TimerWarning
        '
        Me.TimerWarning.Interval = 2000
        '
        'LabelVersion
        '
        Me.LabelVersion.BackColor = System.Drawing.Color.DimGray
        Me.LabelVersion.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.Gainsboro
        Me.LabelVersion.Location = New System.Drawing.Point(200, 518)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(60, 21)
        Me.LabelVersion.TabIndex = 220
        Me.LabelVersion.Text = "v.2.0"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.BackColor = System.Drawing.Color.DimGray
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Location = New System.Drawing.Point(309, 388)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 221
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.BackColor = System.Drawing.Color.DimGray
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.Color.Transparent
        Me.Button2.Location = New System.Drawing.Point(403, 388)
        Me.Button2.Margin = New System.Windows.Forms.Padding(0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 222
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'AxWindowsMediaPlayerP1
        '
        Me.AxWindowsMediaPlayerP1.Enabled = True
        Me.AxWindowsMediaPlayerP1.Location = New System.Drawing.Point(207, 15)
        Me.AxWindowsMediaPlayerP1.Name = "AxWindowsMediaPlayerP1"
        Me.AxWindowsMediaPlayerP1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerP1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerP1.Size = New System.Drawing.Size(79, 57)
        Me.AxWindowsMediaPlayerP1.TabIndex = 123
        Me.AxWindowsMediaPlayerP1.Visible = False
        '
        'AxWindowsMediaPlayerP4
        '
        Me.AxWindowsMediaPlayerP4.Enabled = True
        Me.AxWindowsMediaPlayerP4.Location = New System.Drawing.Point(778, 15)
        Me.AxWindowsMediaPlayerP4.Name = "AxWindowsMediaPlayerP4"
        Me.AxWindowsMediaPlayerP4.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerP4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerP4.Size = New System.Drawing.Size(80, 54)
        Me.AxWindowsMediaPlayerP4.TabIndex = 125
        Me.AxWindowsMediaPlayerP4.Visible = False
        '
        'AxWindowsMediaPlayerP3
        '
        Me.AxWindowsMediaPlayerP3.Enabled = True
        Me.AxWindowsMediaPlayerP3.Location = New System.Drawing.Point(631, 22)
        Me.AxWindowsMediaPlayerP3.Name = "AxWindowsMediaPlayerP3"
        Me.AxWindowsMediaPlayerP3.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerP3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerP3.Size = New System.Drawing.Size(83, 50)
        Me.AxWindowsMediaPlayerP3.TabIndex = 125
        Me.AxWindowsMediaPlayerP3.Visible = False
        '
        'AxWindowsMediaPlayerP2
        '
        Me.AxWindowsMediaPlayerP2.Enabled = True
        Me.AxWindowsMediaPlayerP2.Location = New System.Drawing.Point(417, 19)
        Me.AxWindowsMediaPlayerP2.Name = "AxWindowsMediaPlayerP2"
        Me.AxWindowsMediaPlayerP2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerP2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerP2.Size = New System.Drawing.Size(83, 53)
        Me.AxWindowsMediaPlayerP2.TabIndex = 124
        Me.AxWindowsMediaPlayerP2.Visible = False
        '
        'AxWindowsMediaPlayer2
        '
        Me.AxWindowsMediaPlayer2.Enabled = True
        Me.AxWindowsMediaPlayer2.Location = New System.Drawing.Point(585, 322)
        Me.AxWindowsMediaPlayer2.Name = "AxWindowsMediaPlayer2"
        Me.AxWindowsMediaPlayer2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer2.Size = New System.Drawing.Size(109, 45)
        Me.AxWindowsMediaPlayer2.TabIndex = 110
        Me.AxWindowsMediaPlayer2.Visible = False
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(701, 327)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(108, 45)
        Me.AxWindowsMediaPlayer1.TabIndex = 109
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'FormMainDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(sizeForm_W, sizeForm_H)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LabelFloatOnOff)
        Me.Controls.Add(Me.ButtonNextSong)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.LabelMode)
        Me.Controls.Add(Me.LabelAudio12)
        Me.Controls.Add(Me.PanelPList)
        Me.Controls.Add(Me.PanelAudio)
        Me.Controls.Add(Me.PanelFloat)
        Me.Controls.Add(Me.PanelMode)
        Me.Controls.Add(Me.PanelMenu)
        Me.Controls.Add(Me.RadioButtonA2)
        Me.Controls.Add(Me.RadioButtonA1)
        Me.Controls.Add(Me.LabelLinkFaceBook)
        Me.Controls.Add(Me.LabelLinkYoutube)
        Me.Controls.Add(Me.LabelTwitter)
        Me.Controls.Add(Me.LabelLinkQuaviren)
        Me.Controls.Add(Me.ButtonMinimize)
        Me.Controls.Add(Me.AxWindowsMediaPlayerP1)
        Me.Controls.Add(Me.AxWindowsMediaPlayerP4)
        Me.Controls.Add(Me.AxWindowsMediaPlayerP3)
        Me.Controls.Add(Me.AxWindowsMediaPlayerP2)
        Me.Controls.Add(Me.CheckBoxNoAutomation)
        Me.Controls.Add(Me.LabelWarning)
        Me.Controls.Add(Me.ButtonRecFlash)
        Me.Controls.Add(Me.ButtonBack)
        Me.Controls.Add(Me.ButtonPlayPause)
        Me.Controls.Add(Me.AxWindowsMediaPlayer2)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.LabelThmb_4)
        Me.Controls.Add(Me.LabelThmb_3)
        Me.Controls.Add(Me.LabelThmb_2)
        Me.Controls.Add(Me.LabelThmb_1)
        Me.Controls.Add(Me.LabelTotalTime)
        Me.Controls.Add(Me.LabelNDevice)
        Me.Controls.Add(Me.LabelPageOf)
        Me.Controls.Add(Me.LabelTotPage)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelPlayList)
        Me.Controls.Add(Me.LabelSongName)
        Me.Controls.Add(Me.LabelDevice)
        Me.Controls.Add(Me.ProgressBarPL1)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.btnNextThumb)
        Me.Controls.Add(Me.btnPrevThumb)
        Me.Controls.Add(Me.btnNextDevice)
        Me.Controls.Add(Me.btnPrevDevice)
        Me.Controls.Add(Me.PictureBoxContent4)
        Me.Controls.Add(Me.PictureBoxContent3)
        Me.Controls.Add(Me.PictureBoxContent2)
        Me.Controls.Add(Me.PictureBoxContent1)
        Me.Controls.Add(Me.PictureBoxCornice3)
        Me.Controls.Add(Me.PictureBoxCornice4)
        Me.Controls.Add(Me.PictureBoxCornice2)
        Me.Controls.Add(Me.PictureBoxCornice1)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.Transparent
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormMainDevice"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " PMS (v.1.2)"
        Me.TransparencyKey = System.Drawing.SystemColors.InactiveCaption
        CType(Me.PictureBoxContent4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxContent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxContent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxContent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCornice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCornice4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCornice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCornice1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelHelp.ResumeLayout(False)
        Me.PanelMode.ResumeLayout(False)
        Me.PanelAudio.ResumeLayout(False)
        Me.PanelFloat.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayerP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
