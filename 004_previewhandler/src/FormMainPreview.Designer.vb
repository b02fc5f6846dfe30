Partial Class FormMainPreview
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMainPreview))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelPlaylist = New System.Windows.Forms.Label()
        Me.LabelGenre = New System.Windows.Forms.Label()
        Me.LabelSong = New System.Windows.Forms.Label()
        Me.LabelAutore = New System.Windows.Forms.Label()
        Me.LabelAlbum = New System.Windows.Forms.Label()
        Me.LabelPause = New System.Windows.Forms.Label()
        Me.LabelLoop = New System.Windows.Forms.Label()
        Me.CheckBoxLoop = New System.Windows.Forms.CheckBox()
        Me.CheckBoxContinueNextSong = New System.Windows.Forms.CheckBox()
        Me.ProgressBarPL1 = New System.Windows.Forms.ProgressBar()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.TimerPlay = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LabelDevice1NoLoad = New System.Windows.Forms.Label()
        Me.LabelDevice2NoLoad = New System.Windows.Forms.Label()
        Me.LabelDevice3NoLoad = New System.Windows.Forms.Label()
        Me.ButtonPencil3 = New System.Windows.Forms.Button()
        Me.ButtonPencil2 = New System.Windows.Forms.Button()
        Me.ButtonPencil1 = New System.Windows.Forms.Button()
        Me.PictureBoxNoV3 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxNoV2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxVuMeter1 = New System.Windows.Forms.PictureBox()
        Me.btnPrevSong = New System.Windows.Forms.Button()
        Me.ButtonMute2 = New System.Windows.Forms.Button()
        Me.ButtonMute1 = New System.Windows.Forms.Button()
        Me.ButtonFaderMaster = New System.Windows.Forms.Button()
        Me.ButtonFaderOutput2 = New System.Windows.Forms.Button()
        Me.ButtonFaderOutput1 = New System.Windows.Forms.Button()
        Me.btnNextSong = New System.Windows.Forms.Button()
        Me.btnPlayPause = New System.Windows.Forms.Button()
        Me.PictureBoxVuMeter2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice3Contens = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice2Contens = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice1Contens = New System.Windows.Forms.PictureBox()
        Me.PictureBoxNoV1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice3 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDevice1 = New System.Windows.Forms.PictureBox()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.TimerWarning = New System.Windows.Forms.Timer(Me.components)
        Me.LabelCover1 = New System.Windows.Forms.Label()
        Me.LabelCover2 = New System.Windows.Forms.Label()
        Me.LabelCover3 = New System.Windows.Forms.Label()
        Me.LabelCom = New System.Windows.Forms.Label()
        Me.ListBoxPortName = New System.Windows.Forms.ListBox()
        Me.ListBoxReadMidi = New System.Windows.Forms.ListBox()
        Me.TimerKeyb = New System.Windows.Forms.Timer(Me.components)
        Me.LabelMidiCommand = New System.Windows.Forms.Label()
        Me.ButtonMinimize = New System.Windows.Forms.Button()
        Me.TimerSyncA12 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStopVideo = New System.Windows.Forms.Timer(Me.components)
        Me.TimerDebugAudio = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelLinkQuaviren = New System.Windows.Forms.Label()
        Me.LabelTwitter = New System.Windows.Forms.Label()
        Me.LabelLinkFaceBook = New System.Windows.Forms.Label()
        Me.LabelLinkYoutube = New System.Windows.Forms.Label()
        Me.LabelModuleName = New System.Windows.Forms.Label()
        Me.ButtonNextModule = New System.Windows.Forms.Button()
        Me.ButtonPrevModule = New System.Windows.Forms.Button()
        Me.CheckBoxModuleOn = New System.Windows.Forms.CheckBox()
        Me.LabelCoverPage = New System.Windows.Forms.Label()
        Me.LabelAudio12 = New System.Windows.Forms.Label()
        Me.LabelAllCode = New System.Windows.Forms.Label()
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonLooper = New System.Windows.Forms.Button()
        Me.ButtonPList = New System.Windows.Forms.Button()
        Me.ButtonAudio = New System.Windows.Forms.Button()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.ButtonHELP = New System.Windows.Forms.Button()
        Me.PanelPList = New System.Windows.Forms.Panel()
        Me.PanelAudio = New System.Windows.Forms.Panel()
        Me.ButtonAudio2 = New System.Windows.Forms.Button()
        Me.ButtonAudio1 = New System.Windows.Forms.Button()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LabelVolumeL = New System.Windows.Forms.Label()
        Me.LabelVolumeR = New System.Windows.Forms.Label()
        Me.LabelBalance = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LabelVolume = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.AxWindowsMediaPlayer2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerD3 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerD2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayerD1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.ButtonDx = New System.Windows.Forms.Button()
        Me.ButtonSn = New System.Windows.Forms.Button()
        Me.Label_A = New System.Windows.Forms.Label()
        Me.Label_B = New System.Windows.Forms.Label()
        CType(Me.PictureBoxNoV3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNoV2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxVuMeter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxVuMeter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice3Contens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice2Contens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice1Contens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNoV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDevice1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMenu.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.PanelAudio.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerD3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayerD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'LabelPlaylist
        '
        Me.LabelPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.LabelPlaylist.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlaylist.ForeColor = System.Drawing.Color.Transparent
        Me.LabelPlaylist.Location = New System.Drawing.Point(437, 403)
        Me.LabelPlaylist.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPlaylist.Name = "LabelPlaylist"
        Me.LabelPlaylist.Size = New System.Drawing.Size(144, 15)
        Me.LabelPlaylist.TabIndex = 105
        Me.LabelPlaylist.Text = "--"
        Me.LabelPlaylist.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGenre
        '
        Me.LabelGenre.BackColor = System.Drawing.Color.Transparent
        Me.LabelGenre.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGenre.ForeColor = System.Drawing.Color.Transparent
        Me.LabelGenre.Location = New System.Drawing.Point(437, 420)
        Me.LabelGenre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelGenre.Name = "LabelGenre"
        Me.LabelGenre.Size = New System.Drawing.Size(144, 15)
        Me.LabelGenre.TabIndex = 106
        Me.LabelGenre.Text = "--"
        Me.LabelGenre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSong
        '
        Me.LabelSong.BackColor = System.Drawing.Color.Transparent
        Me.LabelSong.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSong.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelSong.Location = New System.Drawing.Point(356, 356)
        Me.LabelSong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSong.Name = "LabelSong"
        Me.LabelSong.Size = New System.Drawing.Size(223, 21)
        Me.LabelSong.TabIndex = 106
        Me.LabelSong.Text = "song"
        Me.LabelSong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelAutore
        '
        Me.LabelAutore.BackColor = System.Drawing.Color.Transparent
        Me.LabelAutore.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAutore.ForeColor = System.Drawing.Color.Transparent
        Me.LabelAutore.Location = New System.Drawing.Point(437, 438)
        Me.LabelAutore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelAutore.Name = "LabelAutore"
        Me.LabelAutore.Size = New System.Drawing.Size(144, 15)
        Me.LabelAutore.TabIndex = 106
        Me.LabelAutore.Text = "--"
        Me.LabelAutore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelAlbum
        '
        Me.LabelAlbum.BackColor = System.Drawing.Color.Transparent
        Me.LabelAlbum.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAlbum.ForeColor = System.Drawing.Color.Transparent
        Me.LabelAlbum.Location = New System.Drawing.Point(437, 457)
        Me.LabelAlbum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelAlbum.Name = "LabelAlbum"
        Me.LabelAlbum.Size = New System.Drawing.Size(144, 15)
        Me.LabelAlbum.TabIndex = 106
        Me.LabelAlbum.Text = "--"
        Me.LabelAlbum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPause
        '
        Me.LabelPause.AutoSize = True
        Me.LabelPause.BackColor = System.Drawing.Color.Transparent
        Me.LabelPause.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPause.ForeColor = System.Drawing.Color.Transparent
        Me.LabelPause.Location = New System.Drawing.Point(551, 493)
        Me.LabelPause.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPause.Name = "LabelPause"
        Me.LabelPause.Size = New System.Drawing.Size(20, 16)
        Me.LabelPause.TabIndex = 106
        Me.LabelPause.Text = "99"
        Me.LabelPause.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLoop
        '
        Me.LabelLoop.AutoSize = True
        Me.LabelLoop.BackColor = System.Drawing.Color.Transparent
        Me.LabelLoop.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLoop.ForeColor = System.Drawing.Color.Transparent
        Me.LabelLoop.Location = New System.Drawing.Point(435, 493)
        Me.LabelLoop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLoop.Name = "LabelLoop"
        Me.LabelLoop.Size = New System.Drawing.Size(20, 16)
        Me.LabelLoop.TabIndex = 106
        Me.LabelLoop.Text = "99"
        Me.LabelLoop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxLoop
        '
        Me.CheckBoxLoop.AutoSize = True
        Me.CheckBoxLoop.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxLoop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.24999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxLoop.ForeColor = System.Drawing.Color.Lime
        Me.CheckBoxLoop.Location = New System.Drawing.Point(57, 359)
        Me.CheckBoxLoop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxLoop.Name = "CheckBoxLoop"
        Me.CheckBoxLoop.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxLoop.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxLoop.TabIndex = 108
        Me.CheckBoxLoop.UseVisualStyleBackColor = False
        Me.CheckBoxLoop.Visible = False
        '
        'CheckBoxContinueNextSong
        '
        Me.CheckBoxContinueNextSong.AutoSize = True
        Me.CheckBoxContinueNextSong.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxContinueNextSong.Enabled = False
        Me.CheckBoxContinueNextSong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.24999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxContinueNextSong.ForeColor = System.Drawing.Color.Lime
        Me.CheckBoxContinueNextSong.Location = New System.Drawing.Point(57, 386)
        Me.CheckBoxContinueNextSong.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxContinueNextSong.Name = "CheckBoxContinueNextSong"
        Me.CheckBoxContinueNextSong.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxContinueNextSong.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxContinueNextSong.TabIndex = 107
        Me.CheckBoxContinueNextSong.UseVisualStyleBackColor = False
        Me.CheckBoxContinueNextSong.Visible = False
        '
        'ProgressBarPL1
        '
        Me.ProgressBarPL1.Location = New System.Drawing.Point(140, 325)
        Me.ProgressBarPL1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProgressBarPL1.Name = "ProgressBarPL1"
        Me.ProgressBarPL1.Size = New System.Drawing.Size(625, 12)
        Me.ProgressBarPL1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarPL1.TabIndex = 109
        '
        'LabelTime
        '
        Me.LabelTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelTime.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTime.ForeColor = System.Drawing.Color.Aquamarine
        Me.LabelTime.Location = New System.Drawing.Point(772, 314)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Size = New System.Drawing.Size(99, 35)
        Me.LabelTime.TabIndex = 110
        Me.LabelTime.Text = "00:00:0"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(157, 497)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(80, 13)
        Me.LinkLabel1.TabIndex = 116
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "WWW.PREVIEWSITE.EXAMPLE"
        Me.LinkLabel1.Visible = False
        '
        'LabelDevice1NoLoad
        '
        Me.LabelDevice1NoLoad.BackColor = System.Drawing.Color.Transparent
        Me.LabelDevice1NoLoad.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDevice1NoLoad.ForeColor = System.Drawing.Color.FromArgb(97, 201, 255)
        Me.LabelDevice1NoLoad.Location = New System.Drawing.Point(217, 239)
        Me.LabelDevice1NoLoad.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDevice1NoLoad.Name = "LabelDevice1NoLoad"
        Me.LabelDevice1NoLoad.Size = New System.Drawing.Size(178, 21)
        Me.LabelDevice1NoLoad.TabIndex = 106
        Me.LabelDevice1NoLoad.Text = "Device 1 unloaded"
        Me.LabelDevice1NoLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelDevice1NoLoad.Visible = False
        '
        'LabelDevice2NoLoad
        '
        Me.LabelDevice2NoLoad.BackColor = System.Drawing.Color.Transparent
        Me.LabelDevice2NoLoad.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDevice2NoLoad.ForeColor = System.Drawing.Color.FromArgb(97, 201, 255)
        Me.LabelDevice2NoLoad.Location = New System.Drawing.Point(415, 226)
        Me.LabelDevice2NoLoad.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDevice2NoLoad.Name = "LabelDevice2NoLoad"
        Me.LabelDevice2NoLoad.Size = New System.Drawing.Size(178, 21)
        Me.LabelDevice2NoLoad.TabIndex = 126
        Me.LabelDevice2NoLoad.Text = "Device 2 unloaded"
        Me.LabelDevice2NoLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelDevice2NoLoad.Visible = False
        '
        'LabelDevice3NoLoad
        '
        Me.LabelDevice3NoLoad.BackColor = System.Drawing.Color.Transparent
        Me.LabelDevice3NoLoad.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDevice3NoLoad.ForeColor = System.Drawing.Color.FromArgb(97, 201, 255)
        Me.LabelDevice3NoLoad.Location = New System.Drawing.Point(677, 226)
        Me.LabelDevice3NoLoad.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDevice3NoLoad.Name = "LabelDevice3NoLoad"
        Me.LabelDevice3NoLoad.Size = New System.Drawing.Size(178, 21)
        Me.LabelDevice3NoLoad.TabIndex = 127
        Me.LabelDevice3NoLoad.Text = "Device 3 unloaded"
        Me.LabelDevice3NoLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelDevice3NoLoad.Visible = False
        '
        'ButtonPencil3
        '
        Me.ButtonPencil3.AutoSize = True
        Me.ButtonPencil3.BackColor = System.Drawing.Color.DimGray
        Me.ButtonPencil3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPencil3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPencil3.FlatAppearance.BorderSize = 0
        Me.ButtonPencil3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPencil3.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPencil3.Location = New System.Drawing.Point(705, 16)
        Me.ButtonPencil3.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPencil3.Name = "ButtonPencil3"
        Me.ButtonPencil3.Size = New System.Drawing.Size(40, 6)
        Me.ButtonPencil3.TabIndex = 124
        Me.ButtonPencil3.UseVisualStyleBackColor = False
        '
        'ButtonPencil2
        '
        Me.ButtonPencil2.AutoSize = True
        Me.ButtonPencil2.BackColor = System.Drawing.Color.DimGray
        Me.ButtonPencil2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPencil2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPencil2.FlatAppearance.BorderSize = 0
        Me.ButtonPencil2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPencil2.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPencil2.Location = New System.Drawing.Point(445, 16)
        Me.ButtonPencil2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPencil2.Name = "ButtonPencil2"
        Me.ButtonPencil2.Size = New System.Drawing.Size(40, 6)
        Me.ButtonPencil2.TabIndex = 123
        Me.ButtonPencil2.UseVisualStyleBackColor = False
        '
        'ButtonPencil1
        '
        Me.ButtonPencil1.AutoSize = True
        Me.ButtonPencil1.BackColor = System.Drawing.Color.DimGray
        Me.ButtonPencil1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPencil1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPencil1.FlatAppearance.BorderSize = 0
        Me.ButtonPencil1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPencil1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPencil1.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPencil1.Location = New System.Drawing.Point(185, 9)
        Me.ButtonPencil1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPencil1.Name = "ButtonPencil1"
        Me.ButtonPencil1.Size = New System.Drawing.Size(40, 6)
        Me.ButtonPencil1.TabIndex = 122
        Me.ButtonPencil1.UseVisualStyleBackColor = False
        '
        'PictureBoxNoV3
        '
        Me.PictureBoxNoV3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxNoV3.Location = New System.Drawing.Point(723, 151)
        Me.PictureBoxNoV3.Name = "PictureBoxNoV3"
        Me.PictureBoxNoV3.Size = New System.Drawing.Size(96, 49)
        Me.PictureBoxNoV3.TabIndex = 121
        Me.PictureBoxNoV3.TabStop = False
        Me.PictureBoxNoV3.Visible = False
        '
        'PictureBoxNoV2
        '
        Me.PictureBoxNoV2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxNoV2.Location = New System.Drawing.Point(473, 151)
        Me.PictureBoxNoV2.Name = "PictureBoxNoV2"
        Me.PictureBoxNoV2.Size = New System.Drawing.Size(96, 49)
        Me.PictureBoxNoV2.TabIndex = 121
        Me.PictureBoxNoV2.TabStop = False
        Me.PictureBoxNoV2.Visible = False
        '
        'PictureBoxVuMeter1
        '
        Me.PictureBoxVuMeter1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxVuMeter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxVuMeter1.Location = New System.Drawing.Point(707, 373)
        Me.PictureBoxVuMeter1.Name = "PictureBoxVuMeter1"
        Me.PictureBoxVuMeter1.Size = New System.Drawing.Size(14, 135)
        Me.PictureBoxVuMeter1.TabIndex = 118
        Me.PictureBoxVuMeter1.TabStop = False
        '
        'btnPrevSong
        '
        Me.btnPrevSong.AutoSize = True
        Me.btnPrevSong.BackColor = System.Drawing.Color.DimGray
        Me.btnPrevSong.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevSong.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPrevSong.FlatAppearance.BorderSize = 0
        Me.btnPrevSong.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPrevSong.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPrevSong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevSong.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevSong.Location = New System.Drawing.Point(122, 381)
        Me.btnPrevSong.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrevSong.Name = "btnPrevSong"
        Me.btnPrevSong.Size = New System.Drawing.Size(38, 38)
        Me.btnPrevSong.TabIndex = 102
        Me.btnPrevSong.UseVisualStyleBackColor = False
        '
        'ButtonMute2
        '
        Me.ButtonMute2.AutoSize = True
        Me.ButtonMute2.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMute2.BackgroundImage = CType(resources.GetObject("ButtonMute2.BackgroundImage"), System.Drawing.Image)
        Me.ButtonMute2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMute2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMute2.FlatAppearance.BorderSize = 0
        Me.ButtonMute2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMute2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMute2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMute2.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMute2.Location = New System.Drawing.Point(679, 513)
        Me.ButtonMute2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMute2.Name = "ButtonMute2"
        Me.ButtonMute2.Size = New System.Drawing.Size(20, 15)
        Me.ButtonMute2.TabIndex = 101
        Me.ButtonMute2.UseVisualStyleBackColor = False
        '
        'ButtonMute1
        '
        Me.ButtonMute1.AutoSize = True
        Me.ButtonMute1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMute1.BackgroundImage = CType(resources.GetObject("ButtonMute1.BackgroundImage"), System.Drawing.Image)
        Me.ButtonMute1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMute1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMute1.FlatAppearance.BorderSize = 0
        Me.ButtonMute1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMute1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMute1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMute1.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMute1.Location = New System.Drawing.Point(627, 513)
        Me.ButtonMute1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMute1.Name = "ButtonMute1"
        Me.ButtonMute1.Size = New System.Drawing.Size(20, 15)
        Me.ButtonMute1.TabIndex = 101
        Me.ButtonMute1.UseVisualStyleBackColor = False
        '
        'ButtonFaderMaster
        '
        Me.ButtonFaderMaster.AutoSize = True
        Me.ButtonFaderMaster.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderMaster.BackgroundImage = CType(resources.GetObject("ButtonFaderMaster.BackgroundImage"), System.Drawing.Image)
        Me.ButtonFaderMaster.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFaderMaster.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFaderMaster.FlatAppearance.BorderSize = 0
        Me.ButtonFaderMaster.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderMaster.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderMaster.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFaderMaster.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFaderMaster.Location = New System.Drawing.Point(768, 423)
        Me.ButtonFaderMaster.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFaderMaster.Name = "ButtonFaderMaster"
        Me.ButtonFaderMaster.Size = New System.Drawing.Size(20, 46)
        Me.ButtonFaderMaster.TabIndex = 101
        Me.ButtonFaderMaster.UseVisualStyleBackColor = False
        '
        'ButtonFaderOutput2
        '
        Me.ButtonFaderOutput2.AutoSize = True
        Me.ButtonFaderOutput2.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput2.BackgroundImage = CType(resources.GetObject("ButtonFaderOutput2.BackgroundImage"), System.Drawing.Image)
        Me.ButtonFaderOutput2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFaderOutput2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFaderOutput2.FlatAppearance.BorderSize = 0
        Me.ButtonFaderOutput2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFaderOutput2.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput2.Location = New System.Drawing.Point(678, 423)
        Me.ButtonFaderOutput2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFaderOutput2.Name = "ButtonFaderOutput2"
        Me.ButtonFaderOutput2.Size = New System.Drawing.Size(20, 46)
        Me.ButtonFaderOutput2.TabIndex = 101
        Me.ButtonFaderOutput2.UseVisualStyleBackColor = False
        '
        'ButtonFaderOutput1
        '
        Me.ButtonFaderOutput1.AutoSize = True
        Me.ButtonFaderOutput1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput1.BackgroundImage = CType(resources.GetObject("ButtonFaderOutput1.BackgroundImage"), System.Drawing.Image)
        Me.ButtonFaderOutput1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonFaderOutput1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonFaderOutput1.FlatAppearance.BorderSize = 0
        Me.ButtonFaderOutput1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFaderOutput1.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonFaderOutput1.Location = New System.Drawing.Point(626, 423)
        Me.ButtonFaderOutput1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonFaderOutput1.Name = "ButtonFaderOutput1"
        Me.ButtonFaderOutput1.Size = New System.Drawing.Size(20, 46)
        Me.ButtonFaderOutput1.TabIndex = 101
        Me.ButtonFaderOutput1.UseVisualStyleBackColor = False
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
        Me.btnNextSong.Location = New System.Drawing.Point(261, 381)
        Me.btnNextSong.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextSong.Name = "btnNextSong"
        Me.btnNextSong.Size = New System.Drawing.Size(38, 38)
        Me.btnNextSong.TabIndex = 101
        Me.btnNextSong.UseVisualStyleBackColor = False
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
        Me.btnPlayPause.Location = New System.Drawing.Point(173, 360)
        Me.btnPlayPause.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPlayPause.Name = "btnPlayPause"
        Me.btnPlayPause.Size = New System.Drawing.Size(76, 76)
        Me.btnPlayPause.TabIndex = 100
        Me.btnPlayPause.UseVisualStyleBackColor = False
        '
        'PictureBoxVuMeter2
        '
        Me.PictureBoxVuMeter2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxVuMeter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxVuMeter2.Location = New System.Drawing.Point(830, 373)
        Me.PictureBoxVuMeter2.Name = "PictureBoxVuMeter2"
        Me.PictureBoxVuMeter2.Size = New System.Drawing.Size(14, 135)
        Me.PictureBoxVuMeter2.TabIndex = 96
        Me.PictureBoxVuMeter2.TabStop = False
        '
        'PictureBoxDevice3Contens
        '
        Me.PictureBoxDevice3Contens.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxDevice3Contens.Location = New System.Drawing.Point(738, 68)
        Me.PictureBoxDevice3Contens.Name = "PictureBoxDevice3Contens"
        Me.PictureBoxDevice3Contens.Size = New System.Drawing.Size(59, 73)
        Me.PictureBoxDevice3Contens.TabIndex = 95
        Me.PictureBoxDevice3Contens.TabStop = False
        '
        'PictureBoxDevice2Contens
        '
        Me.PictureBoxDevice2Contens.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxDevice2Contens.Location = New System.Drawing.Point(483, 68)
        Me.PictureBoxDevice2Contens.Name = "PictureBoxDevice2Contens"
        Me.PictureBoxDevice2Contens.Size = New System.Drawing.Size(59, 73)
        Me.PictureBoxDevice2Contens.TabIndex = 94
        Me.PictureBoxDevice2Contens.TabStop = False
        '
        'PictureBoxDevice1Contens
        '
        Me.PictureBoxDevice1Contens.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxDevice1Contens.Location = New System.Drawing.Point(283, 129)
        Me.PictureBoxDevice1Contens.Name = "PictureBoxDevice1Contens"
        Me.PictureBoxDevice1Contens.Size = New System.Drawing.Size(61, 35)
        Me.PictureBoxDevice1Contens.TabIndex = 93
        Me.PictureBoxDevice1Contens.TabStop = False
        '
        'PictureBoxNoV1
        '
        Me.PictureBoxNoV1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxNoV1.Location = New System.Drawing.Point(248, 170)
        Me.PictureBoxNoV1.Name = "PictureBoxNoV1"
        Me.PictureBoxNoV1.Size = New System.Drawing.Size(96, 49)
        Me.PictureBoxNoV1.TabIndex = 93
        Me.PictureBoxNoV1.TabStop = False
        Me.PictureBoxNoV1.Visible = False
        '
        'PictureBoxDevice3
        '
        Me.PictureBoxDevice3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxDevice3.Location = New System.Drawing.Point(687, 52)
        Me.PictureBoxDevice3.Name = "PictureBoxDevice3"
        Me.PictureBoxDevice3.Size = New System.Drawing.Size(161, 164)
        Me.PictureBoxDevice3.TabIndex = 92
        Me.PictureBoxDevice3.TabStop = False
        '
        'PictureBoxDevice2
        '
        Me.PictureBoxDevice2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxDevice2.Location = New System.Drawing.Point(432, 52)
        Me.PictureBoxDevice2.Name = "PictureBoxDevice2"
        Me.PictureBoxDevice2.Size = New System.Drawing.Size(161, 164)
        Me.PictureBoxDevice2.TabIndex = 91
        Me.PictureBoxDevice2.TabStop = False
        '
        'PictureBoxDevice1
        '
        Me.PictureBoxDevice1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxDevice1.BackgroundImage = CType(resources.GetObject("PictureBoxDevice1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBoxDevice1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxDevice1.Location = New System.Drawing.Point(149, 35)
        Me.PictureBoxDevice1.Name = "PictureBoxDevice1"
        Me.PictureBoxDevice1.Size = New System.Drawing.Size(250, 205)
        Me.PictureBoxDevice1.TabIndex = 91
        Me.PictureBoxDevice1.TabStop = False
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
        Me.btnHome.TabIndex = 89
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'LabelWarning
        '
        Me.LabelWarning.ForeColor = System.Drawing.Color.Yellow
        Me.LabelWarning.Location = New System.Drawing.Point(589, 583)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(279, 13)
        Me.LabelWarning.TabIndex = 128
        Me.LabelWarning.Text = "-"
        Me.LabelWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelWarning.Visible = False
        '
        'TimerWarning
        '
        Me.TimerWarning.Interval = 3000
        '
        'LabelCover1
        '
        Me.LabelCover1.AutoSize = True
        Me.LabelCover1.BackColor = System.Drawing.Color.Transparent
        Me.LabelCover1.ForeColor = System.Drawing.Color.Lime
        Me.LabelCover1.Location = New System.Drawing.Point(207, 298)
        Me.LabelCover1.Name = "LabelCover1"
        Me.LabelCover1.Size = New System.Drawing.Size(61, 13)
        Me.LabelCover1.TabIndex = 132
        Me.LabelCover1.Text = "cover page"
        Me.LabelCover1.Visible = False
        '
        'LabelCover2
        '
        Me.LabelCover2.AutoSize = True
        Me.LabelCover2.BackColor = System.Drawing.Color.Transparent
        Me.LabelCover2.ForeColor = System.Drawing.Color.Lime
        Me.LabelCover2.Location = New System.Drawing.Point(466, 298)
        Me.LabelCover2.Name = "LabelCover2"
        Me.LabelCover2.Size = New System.Drawing.Size(61, 13)
        Me.LabelCover2.TabIndex = 133
        Me.LabelCover2.Text = "cover page"
        Me.LabelCover2.Visible = False
        '
        'LabelCover3
        '
        Me.LabelCover3.AutoSize = True
        Me.LabelCover3.BackColor = System.Drawing.Color.Transparent
        Me.LabelCover3.ForeColor = System.Drawing.Color.Lime
        Me.LabelCover3.Location = New System.Drawing.Point(732, 298)
        Me.LabelCover3.Name = "LabelCover3"
        Me.LabelCover3.Size = New System.Drawing.Size(61, 13)
        Me.LabelCover3.TabIndex = 134
        Me.LabelCover3.Text = "cover page"
        Me.LabelCover3.Visible = False
        '
        'LabelCom
        '
        Me.LabelCom.BackColor = System.Drawing.Color.Transparent
        Me.LabelCom.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCom.ForeColor = System.Drawing.Color.Lime
        Me.LabelCom.Location = New System.Drawing.Point(359, 600)
        Me.LabelCom.Name = "LabelCom"
        Me.LabelCom.Size = New System.Drawing.Size(53, 13)
        Me.LabelCom.TabIndex = 136
        Me.LabelCom.Text = "COM??"
        Me.LabelCom.Visible = False
        '
        'ListBoxPortName
        '
        Me.ListBoxPortName.BackColor = System.Drawing.Color.Black
        Me.ListBoxPortName.ForeColor = System.Drawing.Color.White
        Me.ListBoxPortName.FormattingEnabled = True
        Me.ListBoxPortName.Location = New System.Drawing.Point(311, 433)
        Me.ListBoxPortName.Name = "ListBoxPortName"
        Me.ListBoxPortName.Size = New System.Drawing.Size(53, 56)
        Me.ListBoxPortName.TabIndex = 135
        Me.ListBoxPortName.Visible = False
        '
        'ListBoxReadMidi
        '
        Me.ListBoxReadMidi.BackColor = System.Drawing.Color.Black
        Me.ListBoxReadMidi.ForeColor = System.Drawing.Color.White
        Me.ListBoxReadMidi.FormattingEnabled = True
        Me.ListBoxReadMidi.Location = New System.Drawing.Point(869, 102)
        Me.ListBoxReadMidi.Name = "ListBoxReadMidi"
        Me.ListBoxReadMidi.Size = New System.Drawing.Size(100, 108)
        Me.ListBoxReadMidi.TabIndex = 137
        Me.ListBoxReadMidi.Visible = False
        '
        'TimerKeyb
        '
        Me.TimerKeyb.Enabled = True
        Me.TimerKeyb.Interval = 200
        '
        'LabelMidiCommand
        '
        Me.LabelMidiCommand.BackColor = System.Drawing.Color.Transparent
        Me.LabelMidiCommand.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMidiCommand.ForeColor = System.Drawing.Color.Transparent
        Me.LabelMidiCommand.Location = New System.Drawing.Point(471, 529)
        Me.LabelMidiCommand.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMidiCommand.Name = "LabelMidiCommand"
        Me.LabelMidiCommand.Size = New System.Drawing.Size(75, 15)
        Me.LabelMidiCommand.TabIndex = 139
        Me.LabelMidiCommand.Text = "--"
        Me.LabelMidiCommand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ButtonMinimize.TabIndex = 145
        Me.ButtonMinimize.UseVisualStyleBackColor = False
        '
        'TimerSyncA12
        '
        Me.TimerSyncA12.Interval = 500
        '
        'TimerStopVideo
        '
        Me.TimerStopVideo.Interval = 5000
        '
        'TimerDebugAudio
        '
        Me.TimerDebugAudio.Interval = 500
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Lime
        Me.Label6.Location = New System.Drawing.Point(354, 582)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 150
        Me.Label6.Text = "0"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Aqua
        Me.Label5.Location = New System.Drawing.Point(327, 582)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 149
        Me.Label5.Text = "0"
        Me.Label5.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Aqua
        Me.Label1.Location = New System.Drawing.Point(308, 582)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 13)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "0"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(292, 523)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Sync Audio :"
        Me.Label2.Visible = False
        '
        'LabelLinkQuaviren
        '
        Me.LabelLinkQuaviren.BackColor = System.Drawing.Color.Transparent
        Me.LabelLinkQuaviren.Location = New System.Drawing.Point(146, 597)
        Me.LabelLinkQuaviren.Name = "LabelLinkQuaviren"
        Me.LabelLinkQuaviren.Size = New System.Drawing.Size(132, 28)
        Me.LabelLinkQuaviren.TabIndex = 152
        '
        'LabelTwitter
        '
        Me.LabelTwitter.BackColor = System.Drawing.Color.Transparent
        Me.LabelTwitter.Location = New System.Drawing.Point(814, 599)
        Me.LabelTwitter.Name = "LabelTwitter"
        Me.LabelTwitter.Size = New System.Drawing.Size(30, 30)
        Me.LabelTwitter.TabIndex = 155
        '
        'LabelLinkFaceBook
        '
        Me.LabelLinkFaceBook.AutoEllipsis = True
        Me.LabelLinkFaceBook.BackColor = System.Drawing.Color.Transparent
        Me.LabelLinkFaceBook.Location = New System.Drawing.Point(749, 599)
        Me.LabelLinkFaceBook.Name = "LabelLinkFaceBook"
        Me.LabelLinkFaceBook.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkFaceBook.TabIndex = 153
        '
        'LabelLinkYoutube
        '
        Me.LabelLinkYoutube.BackColor = System.Drawing.Color.Transparent
        Me.LabelLinkYoutube.Location = New System.Drawing.Point(782, 599)
        Me.LabelLinkYoutube.Name = "LabelLinkYoutube"
        Me.LabelLinkYoutube.Size = New System.Drawing.Size(30, 30)
        Me.LabelLinkYoutube.TabIndex = 154
        '
        'LabelModuleName
        '
        Me.LabelModuleName.BackColor = System.Drawing.Color.Transparent
        Me.LabelModuleName.Enabled = False
        Me.LabelModuleName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModuleName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelModuleName.Location = New System.Drawing.Point(451, 509)
        Me.LabelModuleName.Name = "LabelModuleName"
        Me.LabelModuleName.Size = New System.Drawing.Size(103, 19)
        Me.LabelModuleName.TabIndex = 173
        Me.LabelModuleName.Text = "1234567890123"
        Me.LabelModuleName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonNextModule
        '
        Me.ButtonNextModule.AutoSize = True
        Me.ButtonNextModule.BackColor = System.Drawing.Color.DimGray
        Me.ButtonNextModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonNextModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonNextModule.FlatAppearance.BorderSize = 0
        Me.ButtonNextModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonNextModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonNextModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNextModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonNextModule.Location = New System.Drawing.Point(560, 515)
        Me.ButtonNextModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonNextModule.Name = "ButtonNextModule"
        Me.ButtonNextModule.Size = New System.Drawing.Size(10, 9)
        Me.ButtonNextModule.TabIndex = 174
        Me.ButtonNextModule.UseVisualStyleBackColor = False
        '
        'ButtonPrevModule
        '
        Me.ButtonPrevModule.AutoSize = True
        Me.ButtonPrevModule.BackColor = System.Drawing.Color.DimGray
        Me.ButtonPrevModule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPrevModule.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonPrevModule.FlatAppearance.BorderSize = 0
        Me.ButtonPrevModule.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonPrevModule.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonPrevModule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPrevModule.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonPrevModule.Location = New System.Drawing.Point(437, 515)
        Me.ButtonPrevModule.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPrevModule.Name = "ButtonPrevModule"
        Me.ButtonPrevModule.Size = New System.Drawing.Size(10, 9)
        Me.ButtonPrevModule.TabIndex = 175
        Me.ButtonPrevModule.UseVisualStyleBackColor = False
        '
        'CheckBoxModuleOn
        '
        Me.CheckBoxModuleOn.AutoSize = True
        Me.CheckBoxModuleOn.Location = New System.Drawing.Point(580, 513)
        Me.CheckBoxModuleOn.Name = "CheckBoxModuleOn"
        Me.CheckBoxModuleOn.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxModuleOn.TabIndex = 176
        Me.CheckBoxModuleOn.UseVisualStyleBackColor = True
        '
        'LabelCoverPage
        '
        Me.LabelCoverPage.BackColor = System.Drawing.Color.Transparent
        Me.LabelCoverPage.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCoverPage.ForeColor = System.Drawing.Color.Transparent
        Me.LabelCoverPage.Location = New System.Drawing.Point(437, 474)
        Me.LabelCoverPage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCoverPage.Name = "LabelCoverPage"
        Me.LabelCoverPage.Size = New System.Drawing.Size(144, 15)
        Me.LabelCoverPage.TabIndex = 138
        Me.LabelCoverPage.Text = "--"
        Me.LabelCoverPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelAudio12
        '
        Me.LabelAudio12.AutoSize = True
        Me.LabelAudio12.BackColor = System.Drawing.Color.Transparent
        Me.LabelAudio12.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAudio12.ForeColor = System.Drawing.Color.White
        Me.LabelAudio12.Location = New System.Drawing.Point(437, 385)
        Me.LabelAudio12.Name = "LabelAudio12"
        Me.LabelAudio12.Size = New System.Drawing.Size(14, 16)
        Me.LabelAudio12.TabIndex = 150
        Me.LabelAudio12.Text = "--"
        '
        'LabelAllCode
        '
        Me.LabelAllCode.BackColor = System.Drawing.Color.Transparent
        Me.LabelAllCode.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAllCode.ForeColor = System.Drawing.Color.Transparent
        Me.LabelAllCode.Location = New System.Drawing.Point(614, 610)
        Me.LabelAllCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelAllCode.Name = "LabelAllCode"
        Me.LabelAllCode.Size = New System.Drawing.Size(75, 15)
        Me.LabelAllCode.TabIndex = 184
        Me.LabelAllCode.Text = "--"
        Me.LabelAllCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAllCode.Visible = False
        '
        'PanelMenu
        '
        Me.PanelMenu.BackColor = System.Drawing.Color.Black
        Me.PanelMenu.Controls.Add(Me.Label9)
        Me.PanelMenu.Controls.Add(Me.Label3)
        Me.PanelMenu.Controls.Add(Me.Panel3)
        Me.PanelMenu.Controls.Add(Me.PanelHelp)
        Me.PanelMenu.Location = New System.Drawing.Point(4, 65)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(65, 135)
        Me.PanelMenu.TabIndex = 203
        Me.PanelMenu.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label9.Location = New System.Drawing.Point(20, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 14)
        Me.Label9.TabIndex = 217
        Me.Label9.Text = "Help"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.LimeGreen
        Me.Label3.Location = New System.Drawing.Point(14, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 14)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "Setting"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.ButtonLooper)
        Me.Panel3.Controls.Add(Me.ButtonPList)
        Me.Panel3.Controls.Add(Me.ButtonAudio)
        Me.Panel3.Location = New System.Drawing.Point(5, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(58, 71)
        Me.Panel3.TabIndex = 199
        '
        'ButtonLooper
        '
        Me.ButtonLooper.BackColor = System.Drawing.Color.Transparent
        Me.ButtonLooper.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonLooper.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonLooper.FlatAppearance.BorderSize = 0
        Me.ButtonLooper.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonLooper.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonLooper.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLooper.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLooper.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonLooper.Location = New System.Drawing.Point(3, 41)
        Me.ButtonLooper.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonLooper.Name = "ButtonLooper"
        Me.ButtonLooper.Size = New System.Drawing.Size(55, 23)
        Me.ButtonLooper.TabIndex = 206
        Me.ButtonLooper.Text = "Looper"
        Me.ButtonLooper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonLooper.UseVisualStyleBackColor = False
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
        Me.ButtonPList.Location = New System.Drawing.Point(3, 22)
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
        Me.ButtonAudio.Location = New System.Drawing.Point(3, 5)
        Me.ButtonAudio.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio.Name = "ButtonAudio"
        Me.ButtonAudio.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio.TabIndex = 203
        Me.ButtonAudio.Text = "Audio"
        Me.ButtonAudio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio.UseVisualStyleBackColor = False
        '
        'PanelHelp
        '
        Me.PanelHelp.BackColor = System.Drawing.Color.Transparent
        Me.PanelHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHelp.Controls.Add(Me.ButtonHELP)
        Me.PanelHelp.Location = New System.Drawing.Point(5, 95)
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
        Me.ButtonHELP.Location = New System.Drawing.Point(3, 5)
        Me.ButtonHELP.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonHELP.Name = "ButtonHELP"
        Me.ButtonHELP.Size = New System.Drawing.Size(55, 23)
        Me.ButtonHELP.TabIndex = 204
        Me.ButtonHELP.Text = "Guide"
        Me.ButtonHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHELP.UseVisualStyleBackColor = False
        '
        'PanelPList
        '
        Me.PanelPList.BackColor = System.Drawing.Color.Black
        Me.PanelPList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPList.Location = New System.Drawing.Point(75, 274)
        Me.PanelPList.Name = "PanelPList"
        Me.PanelPList.Size = New System.Drawing.Size(130, 45)
        Me.PanelPList.TabIndex = 210
        Me.PanelPList.Visible = False
        '
        'PanelAudio
        '
        Me.PanelAudio.BackColor = System.Drawing.Color.Black
        Me.PanelAudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAudio.Controls.Add(Me.ButtonAudio2)
        Me.PanelAudio.Controls.Add(Me.ButtonAudio1)
        Me.PanelAudio.Location = New System.Drawing.Point(75, 223)
        Me.PanelAudio.Name = "PanelAudio"
        Me.PanelAudio.Size = New System.Drawing.Size(58, 45)
        Me.PanelAudio.TabIndex = 208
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
        Me.ButtonAudio2.Location = New System.Drawing.Point(1, 21)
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
        Me.ButtonAudio1.BackColor = System.Drawing.Color.Black
        Me.ButtonAudio1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonAudio1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonAudio1.FlatAppearance.BorderSize = 0
        Me.ButtonAudio1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAudio1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAudio1.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonAudio1.Location = New System.Drawing.Point(2, 5)
        Me.ButtonAudio1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAudio1.Name = "ButtonAudio1"
        Me.ButtonAudio1.Size = New System.Drawing.Size(55, 23)
        Me.ButtonAudio1.TabIndex = 128
        Me.ButtonAudio1.Text = "Audio 1"
        Me.ButtonAudio1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAudio1.UseVisualStyleBackColor = False
        '
        'LabelVersion
        '
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.Gainsboro
        Me.LabelVersion.Location = New System.Drawing.Point(200, 518)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(69, 21)
        Me.LabelVersion.TabIndex = 220
        Me.LabelVersion.Text = "v.2.0"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(802, 539)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(39, 25)
        Me.Button1.TabIndex = 221
        Me.Button1.Text = "0"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'LabelVolumeL
        '
        Me.LabelVolumeL.AutoSize = True
        Me.LabelVolumeL.BackColor = System.Drawing.Color.Transparent
        Me.LabelVolumeL.ForeColor = System.Drawing.Color.MintCream
        Me.LabelVolumeL.Location = New System.Drawing.Point(885, 531)
        Me.LabelVolumeL.Name = "LabelVolumeL"
        Me.LabelVolumeL.Size = New System.Drawing.Size(25, 13)
        Me.LabelVolumeL.TabIndex = 222
        Me.LabelVolumeL.Text = "100"
        Me.LabelVolumeL.Visible = False
        '
        'LabelVolumeR
        '
        Me.LabelVolumeR.AutoSize = True
        Me.LabelVolumeR.BackColor = System.Drawing.Color.Transparent
        Me.LabelVolumeR.ForeColor = System.Drawing.Color.MintCream
        Me.LabelVolumeR.Location = New System.Drawing.Point(906, 531)
        Me.LabelVolumeR.Name = "LabelVolumeR"
        Me.LabelVolumeR.Size = New System.Drawing.Size(25, 13)
        Me.LabelVolumeR.TabIndex = 223
        Me.LabelVolumeR.Text = "100"
        Me.LabelVolumeR.Visible = False
        '
        'LabelBalance
        '
        Me.LabelBalance.AutoSize = True
        Me.LabelBalance.BackColor = System.Drawing.Color.Transparent
        Me.LabelBalance.ForeColor = System.Drawing.Color.MintCream
        Me.LabelBalance.Location = New System.Drawing.Point(905, 570)
        Me.LabelBalance.Name = "LabelBalance"
        Me.LabelBalance.Size = New System.Drawing.Size(28, 13)
        Me.LabelBalance.TabIndex = 224
        Me.LabelBalance.Text = "-100"
        Me.LabelBalance.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(814, 570)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(39, 26)
        Me.Button2.TabIndex = 225
        Me.Button2.Text = "TOP"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'LabelVolume
        '
        Me.LabelVolume.AutoSize = True
        Me.LabelVolume.BackColor = System.Drawing.Color.Transparent
        Me.LabelVolume.ForeColor = System.Drawing.Color.MintCream
        Me.LabelVolume.Location = New System.Drawing.Point(891, 549)
        Me.LabelVolume.Name = "LabelVolume"
        Me.LabelVolume.Size = New System.Drawing.Size(25, 13)
        Me.LabelVolume.TabIndex = 226
        Me.LabelVolume.Text = "100"
        Me.LabelVolume.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MintCream
        Me.Label4.Location = New System.Drawing.Point(859, 570)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 227
        Me.Label4.Text = "Balance:"
        Me.Label4.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.MintCream
        Me.Label7.Location = New System.Drawing.Point(847, 548)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 228
        Me.Label7.Text = "Volume:"
        Me.Label7.Visible = False
        '
        'AxWindowsMediaPlayer2
        '
        Me.AxWindowsMediaPlayer2.Enabled = True
        Me.AxWindowsMediaPlayer2.Location = New System.Drawing.Point(167, 444)
        Me.AxWindowsMediaPlayer2.Name = "AxWindowsMediaPlayer2"
        Me.AxWindowsMediaPlayer2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer2.Size = New System.Drawing.Size(132, 44)
        Me.AxWindowsMediaPlayer2.TabIndex = 115
        Me.AxWindowsMediaPlayer2.Visible = False
        '
        'AxWindowsMediaPlayerD3
        '
        Me.AxWindowsMediaPlayerD3.Enabled = True
        Me.AxWindowsMediaPlayerD3.Location = New System.Drawing.Point(621, 52)
        Me.AxWindowsMediaPlayerD3.Name = "AxWindowsMediaPlayerD3"
        Me.AxWindowsMediaPlayerD3.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerD3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerD3.Size = New System.Drawing.Size(60, 45)
        Me.AxWindowsMediaPlayerD3.TabIndex = 114
        Me.AxWindowsMediaPlayerD3.Visible = False
        '
        'AxWindowsMediaPlayerD2
        '
        Me.AxWindowsMediaPlayerD2.Enabled = True
        Me.AxWindowsMediaPlayerD2.Location = New System.Drawing.Point(366, 52)
        Me.AxWindowsMediaPlayerD2.Name = "AxWindowsMediaPlayerD2"
        Me.AxWindowsMediaPlayerD2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerD2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerD2.Size = New System.Drawing.Size(60, 45)
        Me.AxWindowsMediaPlayerD2.TabIndex = 113
        Me.AxWindowsMediaPlayerD2.Visible = False
        '
        'AxWindowsMediaPlayerD1
        '
        Me.AxWindowsMediaPlayerD1.Enabled = True
        Me.AxWindowsMediaPlayerD1.Location = New System.Drawing.Point(112, -1)
        Me.AxWindowsMediaPlayerD1.Name = "AxWindowsMediaPlayerD1"
        Me.AxWindowsMediaPlayerD1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayerD1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayerD1.Size = New System.Drawing.Size(60, 45)
        Me.AxWindowsMediaPlayerD1.TabIndex = 112
        Me.AxWindowsMediaPlayerD1.Visible = False
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(21, 444)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(132, 45)
        Me.AxWindowsMediaPlayer1.TabIndex = 99
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'ButtonDx
        '
        Me.ButtonDx.AutoSize = True
        Me.ButtonDx.BackColor = System.Drawing.Color.DimGray
        Me.ButtonDx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonDx.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonDx.FlatAppearance.BorderSize = 0
        Me.ButtonDx.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonDx.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonDx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDx.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonDx.Location = New System.Drawing.Point(522, 338)
        Me.ButtonDx.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonDx.Name = "ButtonDx"
        Me.ButtonDx.Size = New System.Drawing.Size(14, 15)
        Me.ButtonDx.TabIndex = 231
        Me.ButtonDx.UseVisualStyleBackColor = False
        Me.ButtonDx.Visible = False
        '
        'ButtonSn
        '
        Me.ButtonSn.AutoSize = True
        Me.ButtonSn.BackColor = System.Drawing.Color.DimGray
        Me.ButtonSn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonSn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonSn.FlatAppearance.BorderSize = 0
        Me.ButtonSn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonSn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonSn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSn.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonSn.Location = New System.Drawing.Point(474, 338)
        Me.ButtonSn.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSn.Name = "ButtonSn"
        Me.ButtonSn.Size = New System.Drawing.Size(14, 15)
        Me.ButtonSn.TabIndex = 232
        Me.ButtonSn.UseVisualStyleBackColor = False
        Me.ButtonSn.Visible = False
        '
        'Label_A
        '
        Me.Label_A.AutoSize = True
        Me.Label_A.BackColor = System.Drawing.Color.Transparent
        Me.Label_A.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_A.ForeColor = System.Drawing.Color.Lime
        Me.Label_A.Location = New System.Drawing.Point(461, 338)
        Me.Label_A.Name = "Label_A"
        Me.Label_A.Size = New System.Drawing.Size(15, 15)
        Me.Label_A.TabIndex = 233
        Me.Label_A.Text = "A"
        Me.Label_A.Visible = False
        '
        'Label_B
        '
        Me.Label_B.AutoSize = True
        Me.Label_B.BackColor = System.Drawing.Color.Transparent
        Me.Label_B.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_B.ForeColor = System.Drawing.Color.Lime
        Me.Label_B.Location = New System.Drawing.Point(539, 338)
        Me.Label_B.Name = "Label_B"
        Me.Label_B.Size = New System.Drawing.Size(15, 15)
        Me.Label_B.TabIndex = 234
        Me.Label_B.Text = "B"
        Me.Label_B.Visible = False
        '
        'FormMainPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(sizeForm_W, sizeForm_H)
        Me.Controls.Add(Me.ButtonPencil3)
        Me.Controls.Add(Me.ButtonPencil2)
        Me.Controls.Add(Me.ButtonPencil1)
        Me.Controls.Add(Me.LabelTime)
        Me.Controls.Add(Me.Label_A)
        Me.Controls.Add(Me.Label_B)
        Me.Controls.Add(Me.ButtonSn)
        Me.Controls.Add(Me.ButtonDx)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelVolume)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.LabelBalance)
        Me.Controls.Add(Me.LabelVolumeR)
        Me.Controls.Add(Me.LabelVolumeL)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.PanelAudio)
        Me.Controls.Add(Me.PanelPList)
        Me.Controls.Add(Me.PanelMenu)
        Me.Controls.Add(Me.LabelAllCode)
        Me.Controls.Add(Me.CheckBoxModuleOn)
        Me.Controls.Add(Me.ButtonPrevModule)
        Me.Controls.Add(Me.ButtonNextModule)
        Me.Controls.Add(Me.LabelModuleName)
        Me.Controls.Add(Me.LabelTwitter)
        Me.Controls.Add(Me.LabelLinkFaceBook)
        Me.Controls.Add(Me.LabelLinkYoutube)
        Me.Controls.Add(Me.LabelLinkQuaviren)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelAudio12)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonMinimize)
        Me.Controls.Add(Me.LabelMidiCommand)
        Me.Controls.Add(Me.LabelCoverPage)
        Me.Controls.Add(Me.PictureBoxDevice1Contens)
        Me.Controls.Add(Me.ListBoxReadMidi)
        Me.Controls.Add(Me.LabelCom)
        Me.Controls.Add(Me.ListBoxPortName)
        Me.Controls.Add(Me.LabelCover3)
        Me.Controls.Add(Me.LabelCover2)
        Me.Controls.Add(Me.LabelCover1)
        Me.Controls.Add(Me.LabelWarning)
        Me.Controls.Add(Me.LabelDevice3NoLoad)
        Me.Controls.Add(Me.LabelDevice2NoLoad)
        Me.Controls.Add(Me.LabelDevice1NoLoad)
        Me.Controls.Add(Me.PictureBoxNoV3)
        Me.Controls.Add(Me.PictureBoxNoV2)
        Me.Controls.Add(Me.PictureBoxVuMeter1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.AxWindowsMediaPlayer2)
        Me.Controls.Add(Me.AxWindowsMediaPlayerD3)
        Me.Controls.Add(Me.AxWindowsMediaPlayerD2)
        Me.Controls.Add(Me.AxWindowsMediaPlayerD1)
        Me.Controls.Add(Me.ProgressBarPL1)
        Me.Controls.Add(Me.CheckBoxLoop)
        Me.Controls.Add(Me.CheckBoxContinueNextSong)
        Me.Controls.Add(Me.LabelSong)
        Me.Controls.Add(Me.LabelLoop)
        Me.Controls.Add(Me.LabelPause)
        Me.Controls.Add(Me.LabelAlbum)
        Me.Controls.Add(Me.LabelAutore)
        Me.Controls.Add(Me.LabelGenre)
        Me.Controls.Add(Me.LabelPlaylist)
        Me.Controls.Add(Me.btnPrevSong)
        Me.Controls.Add(Me.ButtonMute2)
        Me.Controls.Add(Me.ButtonMute1)
        Me.Controls.Add(Me.ButtonFaderMaster)
        Me.Controls.Add(Me.ButtonFaderOutput2)
        Me.Controls.Add(Me.ButtonFaderOutput1)
        Me.Controls.Add(Me.btnNextSong)
        Me.Controls.Add(Me.btnPlayPause)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.PictureBoxVuMeter2)
        Me.Controls.Add(Me.PictureBoxDevice3Contens)
        Me.Controls.Add(Me.PictureBoxDevice2Contens)
        Me.Controls.Add(Me.PictureBoxNoV1)
        Me.Controls.Add(Me.PictureBoxDevice3)
        Me.Controls.Add(Me.PictureBoxDevice2)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.PictureBoxDevice1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormMainPreview"
        Me.Text = "PMS (v.1.2)"
        Me.TransparencyKey = System.Drawing.SystemColors.InactiveCaption
        CType(Me.PictureBoxNoV3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNoV2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxVuMeter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxVuMeter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice3Contens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice2Contens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice1Contens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNoV1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDevice1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelHelp.ResumeLayout(False)
        Me.PanelAudio.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerD3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayerD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
