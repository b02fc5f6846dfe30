Partial Class FormMainMidi
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents LabelTotalTime As System.Windows.Forms.Label
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents ProgressBarPL1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPlayPause As System.Windows.Forms.Button
    Friend WithEvents AxWindowsMediaPlayer2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents ButtonRecFlash As System.Windows.Forms.Button
    Friend WithEvents ButtonBack As System.Windows.Forms.Button
    Friend WithEvents TimerPlaySong As System.Windows.Forms.Timer
    Friend WithEvents TimerRecFlash As System.Windows.Forms.Timer
    Friend WithEvents LabelSongName As System.Windows.Forms.Label
    Friend WithEvents TimerKeyb As System.Windows.Forms.Timer
    Friend WithEvents TimerWarning As System.Windows.Forms.Timer
    Friend WithEvents LabelCom As System.Windows.Forms.Label
    Friend WithEvents ButtonMinimize As System.Windows.Forms.Button
    Friend WithEvents ButtonClearTrace As System.Windows.Forms.Button
    Friend WithEvents ListBoxTrace As System.Windows.Forms.ListBox
    Friend WithEvents TimerDebug As System.Windows.Forms.Timer
    Friend WithEvents TextBoxSend As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSend As System.Windows.Forms.Button
    Friend WithEvents CheckBoxOutAll As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStopScan As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDebug As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxFrameAnalyzer As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxIntervalTimer As System.Windows.Forms.TextBox
    Friend WithEvents TimerWaitTrace As System.Windows.Forms.Timer
    Friend WithEvents ButtonTraceTimer As System.Windows.Forms.Button
    Friend WithEvents TimerMidiRec As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelTwitter As System.Windows.Forms.Label
    Friend WithEvents LabelLinkFaceBook As System.Windows.Forms.Label
    Friend WithEvents LabelLinkYoutube As System.Windows.Forms.Label
    Friend WithEvents LabelLinkQuaviren As System.Windows.Forms.Label
    Friend WithEvents LabelModuleName As System.Windows.Forms.Label
    Friend WithEvents LabelAudio12 As System.Windows.Forms.Label
    Friend WithEvents txtCodeMidi As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCodeName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonStore As System.Windows.Forms.Button
    Friend WithEvents LabelN_channel As System.Windows.Forms.Label
    Friend WithEvents LabelMode As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonMode As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
