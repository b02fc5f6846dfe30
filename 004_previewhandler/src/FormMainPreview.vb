' Defines the state and fixed geometry of a preview form that shows three side-by-side slots (a
' frame plus inner content for tablet, image and video views), with audio level drawing, status
' texts and the looper A/B markers. Fields hold a SQLite connection, command and reader, playlist
' and song pointers, playback flags, mouse-drag state and volume/balance values. These are shared
' across the form's instance members. Dispose releases the component container and then the base
' form, and the constructor only runs InitializeComponent. Pixel positions are hard-coded, so
' moving one slot means changing every matching LEFT constant.
Imports HandlerImgDLL
Imports System.Threading
Imports System.Data.SQLite
Imports CoreAudioApi
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMainPreview
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form is disposed even if releasing the container throws,
        ' so window handles are still freed.
        Try
            ' disposing is False on the finalizer path, where managed objects such as the
            ' container must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses;
    ''' reassigning the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ButtonSn As System.Windows.Forms.Button
    Friend WithEvents Label_A As System.Windows.Forms.Label
    Friend WithEvents Label_B As System.Windows.Forms.Label

    'locals
    Private Const PROGRAMMAZIONE As Integer = 0
    ''' <summary>
    ''' Fixed client size in pixels; every LEFT and TOP constant below assumes this 935 x 610 area.
    ''' </summary>
    Private Const sizeForm_W As Integer = 935
    Private Const sizeForm_H As Integer = 610

    ''' <summary>
    ''' All three pencil tops and starting lefts are equal, so the slots can differ only by a
    ''' horizontal offset such as DeltaLeftPencil.
    ''' </summary>
    Private Const TopPencil1 As Integer = 60
    Private Const TopPencil2 As Integer = 60
    Private Const TopPencil3 As Integer = 60

    Private Const LeftPencil1 As Integer = 185
    Private Const LeftPencil2 As Integer = 185
    Private Const LeftPencil3 As Integer = 185
    ''' <summary>
    ''' The slot frames step by exactly this amount: 80, 340 and 600 each differ by 260.
    ''' </summary>
    Private Const DeltaLeftPencil As Integer = 260

    ''' <summary>
    ''' Slot frames are 250 wide, so frame 1 spans 80 to 330 and frame 2 starts at 340, leaving a 10
    ''' pixel gap between slots.
    ''' </summary>
    Private Const CORNICE1_LEFT As Integer = 80
    Private Const CORNICE2_LEFT As Integer = 340
    Private Const CORNICE3_LEFT As Integer = 600
    Private Const CORNICE_TOP As Integer = 80
    Private Const CORNICE_WIDTH As Integer = 250
    Private Const CORNICE_HEIGHT As Integer = 205


    ''' <summary>
    ''' The tablet frame is narrower than the generic frame: 120 + 170 ends at 290, centred in the
    ''' 80 to 330 slot with 40 pixels each side.
    ''' </summary>
    Private Const CORNICE_TABLET1_LEFT As Integer = 120
    Private Const CORNICE_TABLET2_LEFT As Integer = 380
    Private Const CORNICE_TABLET3_LEFT As Integer = 640
    Private Const CORNICE_TABLET_TOP As Integer = 72
    Private Const CORNICE_TABLET_WIDTH As Integer = 170
    Private Const CORNICE_TABLET_HEIGHT As Integer = 200

    ''' <summary>
    ''' Tablet content sits 20 pixels inside its frame on both sides: 140 + 130 = 270, which is 20
    ''' short of the frame's right edge at 290.
    ''' </summary>
    Private Const CONTENUTO_TABLET1_LEFT As Integer = 140
    Private Const CONTENUTO_TABLET2_LEFT As Integer = 400
    Private Const CONTENUTO_TABLET3_LEFT As Integer = 660
    Private Const CONTENUTO_TABLET_TOP As Integer = 95
    Private Const CONTENUTO_TABLET_WIDTH As Integer = 130
    Private Const CONTENUTO_TABLET_HEIGHT As Integer = 155

    Private Const CORNICE_IMG1_LEFT As Integer = 80
    Private Const CORNICE_IMG2_LEFT As Integer = 340
    Private Const CORNICE_IMG3_LEFT As Integer = 600
    Private Const CORNICE_IMG_TOP As Integer = 80
    Private Const CORNICE_IMG_WIDTH As Integer = 250
    Private Const CORNICE_IMG_HEIGHT As Integer = 205

    ''' <summary>
    ''' Image content is inset 30 pixels horizontally: 110 + 190 = 300 against a frame ending at
    ''' 330.
    ''' </summary>
    Private Const CONTENUTO_IMG1_LEFT As Integer = 110
    Private Const CONTENUTO_IMG2_LEFT As Integer = 370
    Private Const CONTENUTO_IMG3_LEFT As Integer = 630
    Private Const CONTENUTO_IMG_TOP As Integer = 120
    Private Const CONTENUTO_IMG_WIDTH As Integer = 190
    Private Const CONTENUTO_IMG_HEIGHT As Integer = 135

    Private Const CORNICE_VIDEO1_LEFT As Integer = 80
    Private Const CORNICE_VIDEO2_LEFT As Integer = 340
    Private Const CORNICE_VIDEO3_LEFT As Integer = 600
    Private Const CORNICE_VIDEO_TOP As Integer = 80
    Private Const CORNICE_VIDEO_WIDTH As Integer = 250
    Private Const CORNICE_VIDEO_HEIGHT As Integer = 205

    Private Const CONTENUTO_VIDEO1_LEFT As Integer = 110
    Private Const CONTENUTO_VIDEO2_LEFT As Integer = 370
    Private Const CONTENUTO_VIDEO3_LEFT As Integer = 630
    ''' <summary>
    ''' The still-video content starts 2 pixels higher than the playing-video content below (118 vs
    ''' 120), while width, height and lefts match.
    ''' </summary>
    Private Const CONTENUTO_VIDEO_TOP As Integer = 118
    Private Const CONTENUTO_VIDEO_WIDTH As Integer = 190
    Private Const CONTENUTO_VIDEO_HEIGHT As Integer = 135

    Private Const CONTENUTO_PLAY_VIDEO1_LEFT As Integer = 110
    Private Const CONTENUTO_PLAY_VIDEO2_LEFT As Integer = 370
    Private Const CONTENUTO_PLAY_VIDEO3_LEFT As Integer = 630
    Private Const CONTENUTO_PLAY_VIDEO_TOP As Integer = 120
    Private Const CONTENUTO_PLAY_VIDEO_WIDTH As Integer = 190
    Private Const CONTENUTO_PLAYVIDEO_HEIGHT As Integer = 135

    'disegno dell'audio DEVICE
    Private Const Y_MAX_OUT As Integer = 365
    ''' <summary>
    ''' DELTA_OUT equals the vertical span of the output meter: 480 - 365 = 115.
    ''' </summary>
    Private Const Y_MIN_OUT As Integer = 480
    Private Const DELTA_OUT As Integer = 115
    ''' <summary>
    ''' Midpoint of the meter, (365 + 480) / 2 = 422.5, rounded down to 422.
    ''' </summary>
    Private Const top_50 As Integer = 422

    ''' <summary>
    ''' These check positions are not evenly spaced: 100 to 365 is 265, but 365 to 663 is 298.
    ''' </summary>
    Private Const LeftCheck_d1 As Integer = 100
    Private Const TopCheck_d1 As Integer = 190

    Private Const LeftCheck_d2 As Integer = 365
    Private Const TopCheck_d2 As Integer = 190

    Private Const LeftCheck_d3 As Integer = 663
    Private Const TopCheck_d3 As Integer = 190

    Private Const AB_DELTA_LEFT As Integer = 13

    ''' <summary>
    ''' As Const values these texts are fixed at compile time and cannot be localised at run time.
    ''' </summary>
    Private Const RS232_FAULT As String = "PORT NOT CONNECTED"
    Private Const RS232_DISCONNECT As String = "RS232 IS DISCONNECTED"
    Private Const RS232_CONNECT As String = "RS232 IS CONNECTED"
    Private Const RS232_PORT_IS_OPEN As String = "PORT IS OPEN"
    Private Const NO_DATABASE As String = "DATABASE NOT EXISTS"
    Private Const PLIST_WITHOUT_SONG As String = "PLIST WITHOUT SONGS"
    Private Const NO_MIDI_TEXT As String = "NO INITMIDI.TXT SONG EXISTS"
    Private Const SONG_UNLOADED As String = "NO AUDIO FILES LOADED INTO SONG"
    Private Const DEVICES_UNLOADED As String = "DEVICE UNLOADEDE"
    Private Const INDEX_NO_ZERO As String = "THE INDEX DEVICE CAN NOT BE ZERO"
    Private Const NUMBER_RECORD_ONE As String = "THE NUMBER OF RECORDS MUST BE ONE !"

    ''' <summary>
    ''' The Win32 call returns a Short whose high bit is set while the key is held down; the Keys
    ''' value supplies the virtual-key code.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Short

    Dim device As MMDevice

    'SqliteData
    Dim objConn As SQLiteConnection
    ''' <summary>
    ''' The connection, command and reader are single shared fields, so any method that opens a
    ''' reader should close it before another one reuses these fields.
    ''' </summary>
    Dim objCommand As SQLiteCommand
    Dim objReader As SQLiteDataReader
    Private toolTip1 As New System.Windows.Forms.ToolTip()
    Dim debugVol As Boolean = False

    Dim DragEnabled As Boolean = False
    Dim DragFader As Boolean = False
    Dim PlayPressed As Boolean = False
    Dim ContinueNextSong As Boolean = False

    Dim loop_s As Boolean = False
    Dim markMidiOn As Boolean = False


    Dim toggleP1 As Boolean = False
    Dim toggleP2 As Boolean = False
    Dim toggleP3 As Boolean = False

    Dim InitSong As Boolean = False

    Dim MidiFlag As Boolean = False
    Dim nextSongImmediatly As Boolean = False
    Dim Position_no_zero As Boolean = False

    Dim Audio1ToPlay As String = ""
    Dim Audio2ToPlay As String = ""

    Dim indicePL As String = ""
    Dim indicePLSong As String = ""
    Dim SongName As String = ""
    Dim CoverPage As String = ""
    Dim CoverPage1Visible As Boolean = False
    Dim CoverPage2Visible As Boolean = False
    Dim CoverPage3Visible As Boolean = False

    Dim device1_type As String = ""
    Dim device2_type As String = ""
    Dim device3_type As String = ""

    Dim dirEseguibile As String = ""
    Dim dirEseguibileData As String = ""
    Dim pathTablet As String = ""
    Dim pathVideo As String = ""
    Dim pathImages As String = ""


    ''' <summary>
    ''' Both are stored as strings and must be converted before use on a serial port; 31250 is the
    ''' standard MIDI serial rate.
    ''' </summary>
    Dim portname As String = "Com3"
    Dim baudRate As String = "31250"
    Dim Album As String = ""
    Dim Author As String = ""
    Dim Genre As String = ""
    Dim Extension As String = ""
    Dim MidiFile As String = ""
    Dim PPlist_name_old As String = ""

    ''' <summary>
    ''' UInt16 holds only 0 to 65535, so assigning a negative coordinate, for example from a drag
    ''' past the form's left edge, raises an OverflowException.
    ''' </summary>
    Dim MouseX As UInt16 = 0
    Dim MouseY As UInt16 = 0
    Dim CurrentPositionPlayerSet As Double = 0
    Dim CurrentPositionPlayerSetV1 As Integer = 0
    Dim CurrentPositionPlayerSetV2 As Integer = 0
    Dim CurrentPositionPlayerSetV3 As Integer = 0
    Dim TimeSong1 As Double = 0
    Dim TimeSong2 As Double = 0
    Dim indexMarker1 As Short = 0
    Dim indexMarker2 As Short = 0
    Dim indexMarker3 As Short = 0
    Dim indexMarker4 As Short = 0
    Dim MouseY_fader As Short = 0
    Dim MouseX_fader As Short = 0
    Dim ProgressBarXsize As Short = 0
    Dim err As Short = 0
    Dim NLoop As Short = 0
    Dim NSecPause As Integer = 0
    Dim savePosLeft As Short = 0
    Dim savePosTop As Short = 0
    Dim saveWith As Short = 0
    Dim saveHeight As Short = 0

    Dim IndexModule As Short = 0

    Dim indexPointerPList As Short = 0
    Dim maxPList As Short = 0
    Dim NumPList As Short = 0

    Dim indexPointerSong As Short = 0
    Dim maxSongPList As Short = 0

    Dim counterLoop As Short = 0
    Dim counterNsecPause As Short = 0
    Dim NumSong As Short = 0

    ''' <summary>
    ''' These arrays stay Nothing until code fills them, so loops over them must test for Nothing
    ''' first.
    ''' </summary>
    Dim ArrayIdPlist As blockIdPlist()
    Dim ArrayPointerPList As blkPointerPList()
    Public arrayINI_MIDI As blkIniMidi()
    Dim arrayThumbnail As ThumbBlock()
    Dim ArrayPointerSong As blkPointerSong()
    Dim arrayIndexSong As String()

    ''' <summary>
    ''' Field initializers like these run before the constructor body, so both helper objects exist
    ''' before InitializeComponent builds the controls.
    ''' </summary>
    Dim ClassPMS As New HandlerImgDLL.ClassPMS
    Dim ClassPMS_Support As New PMS_SupportDLL.ClassPMS_Support

    ''' <summary>
    ''' Exposes an event using the CoreAudioApi volume-notification delegate type, so listeners can
    ''' receive endpoint volume changes through this form.
    ''' </summary>
    Public Event AudioEndpointVolumeNotificationDelegate As AudioEndpointVolumeNotificationDelegateEventHandler


    Private Const LEFT_MENU As Integer = 3
    Private Const LEFT_PANELS As Integer = 69
    Private Const TOP_PANEL_AUDIO As Integer = 80
    Private Const TOP_PANEL_PLIST As Integer = 97
    Private Looper_first_play As Boolean = False

    Private ArraySequence1 As SequenceBlk()
    Private ArraySequence2 As SequenceBlk()
    Private ArraySequence3 As SequenceBlk()
    Private ArraySequence_midi As BlkMidiCode()

    ''' <summary>
    ''' Both cursor positions start at the first check position (100), so the first movement is
    ''' measured from slot 1.
    ''' </summary>
    Private cursorLeft_old As Short = LeftCheck_d1
    Private cursorRight_old As Short = LeftCheck_d1


    Private volumeL As Short = 0
    Private volumeR As Short = 0
    Private balance As Short = 0
    Private volume As Short = 0
    Private MLeft_pressed As Boolean = False
    Private MRight_pressed As Boolean = False
    Private toggleBalance As Short = 0

    Private LooperEnable As Boolean = False
    Private Looper_inPosDX As Boolean = False

    ''' <summary>
    ''' Remains Nothing until loop points are loaded; a loop length of zero means no A/B values have
    ''' been set.
    ''' </summary>
    Private ArrayLooperValues As String() = Nothing
    Private TimeSong As Double = 0
    Private minuti As String = ""
    Private secondi As String = ""
    Private decimi As String = ""

    Private MouseSnPremuto As Boolean = False
    Private Limite1_Sn As Integer = 0
    Private Limite2_Sn As Integer = 0
    Private MouseButtonSnPosition As Integer = 0
    Private MouseButtonSnPosition_old As Integer = 0
    Private MouseButtonSnDelta As Short = 0
    Private PosizioneIndicatoreSn As Double = 0
    Private Looper_A_Click As Boolean = False
    Private min_looperA As Short = 0
    Private sec_looperA As Short = 0

    Private MouseDxPremuto As Boolean = False
    Private Limite1_Dx As Integer = 0
    Private Limite2_Dx As Integer = 0
    Private MouseButtonDxPosition As Integer = 0
    Private MouseButtonDxPosition_old As Integer = 0
    Private MouseButtonDxDelta As Short = 0
    Private PosizioneIndicatoreDx As Double = 0
    Private Looper_B_Click As Boolean = False
    Private min_looperB As Short = 0
    Private sec_looperB As Short = 0

    ''' <summary>
    ''' Only builds the controls; the runtime state above keeps its declared defaults until other
    ''' members change it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
