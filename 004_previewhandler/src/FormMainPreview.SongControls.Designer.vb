Partial Class FormMainPreview
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents PictureBoxDevice1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDevice2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDevice3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDevice1Contens As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDevice2Contens As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDevice3Contens As System.Windows.Forms.PictureBox
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btnPlayPause As System.Windows.Forms.Button
    Friend WithEvents btnPrevSong As System.Windows.Forms.Button
    Friend WithEvents btnNextSong As System.Windows.Forms.Button
    Friend WithEvents LabelPlaylist As System.Windows.Forms.Label
    Friend WithEvents LabelGenre As System.Windows.Forms.Label
    Friend WithEvents LabelSong As System.Windows.Forms.Label
    Friend WithEvents LabelAutore As System.Windows.Forms.Label
    Friend WithEvents LabelAlbum As System.Windows.Forms.Label
    Friend WithEvents LabelPause As Label
    Friend WithEvents LabelLoop As Label
    Friend WithEvents CheckBoxLoop As CheckBox
    Friend WithEvents CheckBoxContinueNextSong As CheckBox
    Friend WithEvents ProgressBarPL1 As ProgressBar
    Friend WithEvents LabelTime As Label
    Friend WithEvents TimerPlay As Timer
    Friend WithEvents AxWindowsMediaPlayerD1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayerD2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayerD3 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayer2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents ButtonFaderOutput1 As Button
    Friend WithEvents ButtonFaderOutput2 As Button
    Friend WithEvents ButtonFaderMaster As Button
    Friend WithEvents ButtonMute1 As Button
    Friend WithEvents ButtonMute2 As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents PictureBoxVuMeter2 As PictureBox
    Friend WithEvents PictureBoxVuMeter1 As PictureBox
    Friend WithEvents PictureBoxNoV1 As PictureBox
    Friend WithEvents PictureBoxNoV2 As PictureBox
    Friend WithEvents PictureBoxNoV3 As PictureBox
    Friend WithEvents ButtonPencil1 As Button
    Friend WithEvents ButtonPencil2 As Button
    Friend WithEvents ButtonPencil3 As Button
    Friend WithEvents LabelDevice1NoLoad As Label
    Friend WithEvents LabelDevice2NoLoad As Label
    Friend WithEvents LabelDevice3NoLoad As Label
    Friend WithEvents LabelWarning As Label
    Friend WithEvents TimerWarning As Timer
    Friend WithEvents LabelCover1 As Label
    Friend WithEvents LabelCover2 As Label
    Friend WithEvents LabelCover3 As Label
    Friend WithEvents LabelCom As Label

End Class
