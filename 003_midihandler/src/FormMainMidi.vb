' Holds the state of a Windows Forms main window: its designer controls, the fixed pixel geometry
' used to place menu panels and a flashing record marker, the status texts it can show for serial
' port, MIDI, recording, module and database conditions, and the fields its handlers share, such
' as SQLite objects, song and module indexes and saved control bounds. The constructor builds
' every control through InitializeComponent, and Dispose releases them through the designer
' container. The user32 GetAsyncKeyState import lets handlers read a key's live state directly
' instead of waiting for keyboard events.
Imports System.Runtime.InteropServices
Imports HandlerImgDLL
Imports PMS_SupportDLL
Imports System.Data.SQLite
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form dispose still run even if disposing the designer
        ' container throws.
        Try
            ' disposing is False when reached from the finalizer, so managed components are
            ' released only on an explicit Dispose; components stays Nothing if the designer added
            ' nothing to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the form's own window resources and must run last, after the
            ' child components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses; each field stays
    ''' Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents ButtonListModule As System.Windows.Forms.Button
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents PanelListModules As System.Windows.Forms.Panel
    Friend WithEvents PanelMode As System.Windows.Forms.Panel
    Friend WithEvents ButtonModeLive As System.Windows.Forms.Button
    Friend WithEvents ButtonModeManual As System.Windows.Forms.Button
    Friend WithEvents PanelPorts As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LabelConnect As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update labels and
    ''' panels without Invoke.
    ''' </summary>
    Friend WithEvents TimerRS232_timeOut As System.Windows.Forms.Timer
    Friend WithEvents ButtonAudio As System.Windows.Forms.Button
    Friend WithEvents PanelAudio As System.Windows.Forms.Panel
    Friend WithEvents ButtonAudio2 As System.Windows.Forms.Button
    Friend WithEvents ButtonAudio1 As System.Windows.Forms.Button
    Friend WithEvents ButtonHELP As System.Windows.Forms.Button
    Friend WithEvents ButtonPort As System.Windows.Forms.Button
    Friend WithEvents ButtonDelModule As System.Windows.Forms.Button
    Friend WithEvents ButtonRenModule As System.Windows.Forms.Button
    Friend WithEvents ButtonAddModule As System.Windows.Forms.Button
    Friend WithEvents btnNextSong As System.Windows.Forms.Button
    Friend WithEvents PanelHelp As System.Windows.Forms.Panel
    Friend WithEvents ButtonPList As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelPlist As System.Windows.Forms.Panel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents LabelPlayList As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents RadioButtonA1 As System.Windows.Forms.RadioButton
    Friend WithEvents TimerWriteMDF As System.Windows.Forms.Timer
    Friend WithEvents PictureBoxModuleType As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonA2 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelWarning As System.Windows.Forms.Label

    Const PROGRAMMAZIONE As Integer = 0
    ''' <summary>
    ''' Fixed client size of the form in pixels, 935 wide by 610 high.
    ''' </summary>
    Const sizeForm_W As Integer = 935
    Const sizeForm_H As Integer = 610
    ''' <summary>
    ''' Arrow marker size in pixels, 11 wide and 14 high.
    ''' </summary>
    Const WITH_ARROW As Integer = 11
    Const HEIGHT_ARROW As Integer = 14
    Const LEFT_MENU = 3
    ''' <summary>
    ''' Record-flash square: left 141, top 494, 20 by 20, so it covers x 141 to 160 and y 494 to
    ''' 513.
    ''' </summary>
    Const LEFT_REC_FLASH As Integer = &H8D '141
    Const TOP_REC_FLASH As Integer = &H1EA '494

    Const WITH_REC_FLASH As Integer = &H14 '20
    Const HEIGHT_REC_FLASH As Integer = &H14 '20

    ''' <summary>
    ''' User-facing status texts. Keeping them as constants means a label shows exactly the same
    ''' wording wherever the same condition is reported.
    ''' </summary>
    Const RS232_FAULT As String = "PORT NOT CONNECTED"
    Const RS232_DISCONNECT As String = "RS232 IS DISCONNECTED"
    Const RS232_CONNECT As String = "RS232 IS CONNECTED"
    Const RS232_PORT_IS_OPEN As String = "PORT IS OPEN"
    Const TIME_SONG_IS_NULL As String = "AUDIO FILE SIZE TOO SHORT (Min 300Kb)"
    Const MIDI_WAIT_CODE As String = "WAIT FOR CORRECT CODE"
    Const MIDI_CORRECT_CODE As String = "CORRECT CODE"
    Const MIDI_CONCATENATE_CODE As String = "CONCATENATE CODE"
    Const NO_MODULE_IN_INIT_FILE As String = "MODULE NOT EXISTING"
    Const INDEX_NO_ZERO As String = "THE INDEX DEVICE CAN NOT BE ZERO"
    Const SONG_IN_PLAY As String = "WARNING:SONG IN PLAY"
    Const NUM_CHANNEL_EXISTS As String = "CHANNEL NOT AVAILABLE"
    Const MODULE_NOT_INSERTED As String = "MODULE NOT INSERTED"
    Const MODULE_NOT_CHANGED As String = "THE MODULE HAS NOT BEEN CHANGED"
    Const MODULE_NOT_FOUND As String = "MODULE NOT FOUND"
    Const MODULE_NOT_LOADED As String = "MODULE IS NOT LOADED"
    Const MODULE_INSERT_CODE As String = "INSERT CODE BY MODULE"
    Const MODULE_INSERT_CODE_LIVE As String = "RECORDING...INSERT CODE BY MODULE"
    Const RECORDS_CLEARED As String = "RECORD CLEARED"
    Const REC_NO_END As String = "RECORD NO ENDING PUSH PLAY BUTTON FOR PAUSE"
    Const RECORDING As String = "RECORDING"
    Const REC_PAUSE As String = "RECORDING IN PAUSE"
    Const NO_DATABASE As String = "DATABASE NOT EXISTS"

    ''' <summary>
    ''' Held at form level so one connection, command and reader can be shared across handlers
    ''' instead of being local to a single method.
    ''' </summary>
    Dim objConn As SQLiteConnection
    Dim objCommand As SQLiteCommand
    Dim objReader As SQLiteDataReader
    ''' <summary>
    ''' Created directly rather than through the components container, so the Dispose override above
    ''' does not dispose it.
    ''' </summary>
    Dim toolTip1 As New ToolTip()
    Dim DragEnabled As Boolean = False
    Dim PlayPressed As Boolean = False
    Dim FlashRec As Boolean = False
    Dim dragMarker As Boolean = False
    Dim MidiFlag As Boolean = False
    Dim RecPressed As Boolean = False
    Dim firstByteAnalyzed As Boolean = False
    Dim ScanTrace As Boolean = False
    Dim ClickMarker As Boolean = False
    Dim WriteMDF_OK As Boolean = False
    Dim dirEseguibile As String = ""
    Dim dirEseguibileData As String = ""
    Dim ListModules As String = ""
    Dim SongName As String = ""
    Dim Song1ToPlay As String = ""
    Dim Song2ToPlay As String = ""
    ''' <summary>
    ''' Defaults kept as strings and converted where the port is opened; 31250 is the standard MIDI
    ''' serial baud rate.
    ''' </summary>
    Dim portname As String = "Com3"
    Dim baudRate As String = "31250"
    Dim MidiFile As String = ""
    Dim indicePL As String = ""
    Dim indicePLSong As String = ""
    Dim frameInput As String = ""
    Dim frameOutput As String = ""
    Dim firstByte As String = ""
    Dim SenderN As String = ""
    Dim codeMidi_old As String = ""
    ''' <summary>
    ''' Stays Nothing until first assigned, so code must check it before reading its length or
    ''' elements.
    ''' </summary>
    Dim array_plist() As String
    Dim PPlist_name_old As String = ""
    Dim PListModule_name_old As String = ""
    Dim PListPort_old As String = ""

    Dim SongSequence As Short = 0

    Dim CurrentPositionPlayerSet As Integer = 0
    Dim ProgressBarXsize As Short = 0

    ''' <summary>
    ''' Assigning Nothing to a value type gives its default, so this and the other "= Nothing"
    ''' numeric fields start at 0 and Booleans start at False.
    ''' </summary>
    Dim MouseX As UShort = Nothing
    Dim MouseY As UShort = Nothing

    Dim TimeSong1 As Double = Nothing
    Dim TimeSong2 As Double = Nothing

    ''' <summary>
    ''' An untyped ArrayList, so elements come back as Object and need a cast when read.
    ''' </summary>
    Protected lstDevices As ArrayList

    Protected Const deviceSize As Integer = 32
    Protected hMidiIn As Integer

    Dim indexArrayMIDI As Integer = Nothing


    Dim sec_100 As Double = Nothing
    Dim sec_100_rif As Double = Nothing
    Dim indexFrame As Integer = Nothing
    Dim frameOUT As String = ""
    Dim err As Short = Nothing
    Dim IndexDragMarker As Short = Nothing
    Dim indexMIDI As Integer = Nothing
    Dim indexCOD As Short = Nothing
    Dim indexModule As Short = Nothing
    ''' <summary>
    ''' ChannelNumber starts at -1 rather than the 0 default of the other index fields, which keeps
    ''' it apart from any real channel index of 0 or more.
    ''' </summary>
    Dim ChannelNumber As Short = -1, ModuleName As String = ""
    Dim ModuleSequence As Boolean
    Dim posMarker As Double = Nothing
    Dim positionT As Double = Nothing

    Dim savePosLeft As Short = Nothing
    Dim savePosTop As Short = Nothing
    Dim saveWith As Short = Nothing
    Dim saveHeight As Short = Nothing

    Dim indexM As Short = Nothing

    Dim LeftSetModule As Short = Nothing
    Dim TopSetModule As Short = Nothing
    Dim WidthSetModule As Short = Nothing
    Dim HeightSetModule As Short = Nothing

    ''' <summary>
    ''' The Store button's own bounds in the designer: left 593, top 493, width 53, height 20.
    ''' </summary>
    Dim LeftStore As Short = 593
    Dim TopStore As Short = 493
    Dim WidthStore As Short = 53
    Dim HeightStore As Short = 20

    Dim LeftPrevSong As Short = Nothing
    Dim TopPrevSong As Short = Nothing
    Dim WidthPrevSong As Short = Nothing
    Dim HeightPrevSong As Short = Nothing

    Dim LeftNextSong As Short = Nothing
    Dim TopNextSong As Short = Nothing
    Dim WidthNextSong As Short = Nothing
    Dim HeightNextSong As Short = Nothing

    Dim LeftPrevModule As Short = Nothing
    Dim TopPrevModule As Short = Nothing
    Dim WidthPrevModule As Short = Nothing
    Dim HeightPrevModule As Short = Nothing

    Dim LeftNextModule As Short = Nothing
    Dim TopNextModule As Short = Nothing
    Dim WidthNextModule As Short = Nothing
    Dim HeightNextModule As Short = Nothing

    Dim indexImgSave As Short = Nothing
    Dim num_ports As Short = Nothing
    Dim NumSong As Short = Nothing

    ''' <summary>
    ''' The only Public array here, so code outside the form can read or replace it.
    ''' </summary>
    Public arrayMIDI() As String = Nothing
    Dim arrayIndexSong() As String
    Dim arrayMidiCode() As blkMIDI
    Dim ArrayFileMidi() As String = Nothing
    ''' <summary>
    ''' Five fixed four-character codes at indexes 0 to 4.
    ''' </summary>
    Dim arrayCodici() As String = {"C314", "C315", "C316", "C317", "C318"}
    Dim arrayMidiConstructor() As String = Nothing
    Dim arrayCorrispondenze() As String = Nothing
    ''' <summary>
    ''' Single instances created with the form and shared by all its handlers for the form's
    ''' lifetime.
    ''' </summary>
    Dim ClassPMS As New HandlerImgDLL.ClassPMS
    Dim ClassPMS_Support As New PMS_SupportDLL.ClassPMS_Support

    ''' <summary>
    ''' Top offsets of the five menu panels: 131, 149, 166, 183 and 200, so each panel starts 17 or
    ''' 18 pixels below the one before.
    ''' </summary>
    Const TOP_PANEL_PORTS As Integer = 131
    Const TOP_PANEL_MODE As Integer = 149
    Const TOP_PANEL_MODULES As Integer = 166
    Const TOP_PANEL_AUDIO As Integer = 183
    Const TOP_PANEL_PLIST As Integer = 200

    Dim Position_no_zero As Boolean = False


    Dim NumMidiModule As Short = Nothing

    Const MAX_N_SONG_NOTEXISTING As Integer = 100

    ''' <summary>
    ''' The returned Short has its most significant bit set when the key is down at the moment of
    ''' the call, whatever the keyboard message queue holds.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Short
    Dim InCodeName As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, since every WithEvents
    ''' field is Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
