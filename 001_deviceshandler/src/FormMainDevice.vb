Imports Microsoft.Win32
Imports System.Data.SQLite
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMainDevice                                    'DEVICE_HANDLER
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent is the first statement, so any code added after it in this constructor
    ''' runs once the designer setup has finished and the WithEvents control fields have been
    ''' assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the component container throws,
        ' so the form's own window resources are still released.
        Try
            ' The container is disposed only when disposing is True, the explicit Dispose path.
            ' When disposing is False the call comes from finalization, and managed objects must
            ' not be touched there. The IsNot Nothing check covers a form whose designer code
            ' created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last, so child components are torn down before the form that
            ' hosts them.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field holds a control. Assigning a new object to one of these fields
    ''' detaches any Handles-clause handlers from the old object and attaches them to the new one,
    ''' so replacing a control at run time keeps its event wiring.
    ''' </summary>
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents LabelDevice As System.Windows.Forms.Label
    Friend WithEvents LabelTotPage As System.Windows.Forms.Label
    Friend WithEvents btnNextThumb As System.Windows.Forms.Button
    Friend WithEvents btnPrevThumb As System.Windows.Forms.Button
    Friend WithEvents ProgressBarPL1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelPageOf As System.Windows.Forms.Label
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents btnPrevDevice As System.Windows.Forms.Button
    Friend WithEvents btnNextDevice As System.Windows.Forms.Button
    Friend WithEvents LabelNDevice As System.Windows.Forms.Label
    ''' <summary>
    ''' The System.Windows.Forms timers raise Tick on the UI thread through the message loop, so
    ''' their handlers can touch controls directly. They do not fire while that thread is blocked.
    ''' </summary>
    Friend WithEvents TimerRec As System.Windows.Forms.Timer
    Friend WithEvents LabelTotalTime As System.Windows.Forms.Label
    Friend WithEvents TimerRecFlash As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The media player fields are ActiveX wrapper controls. Besides the two main players there are
    ''' four more (P1 to P4), one per frame slot.
    ''' </summary>
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayer2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents ButtonBack As System.Windows.Forms.Button
    Friend WithEvents ButtonPlayPause As System.Windows.Forms.Button
    Friend WithEvents LabelSongName As System.Windows.Forms.Label
    Friend WithEvents LabelThmb_1 As System.Windows.Forms.Label
    Friend WithEvents LabelThmb_2 As System.Windows.Forms.Label
    Friend WithEvents LabelThmb_3 As System.Windows.Forms.Label
    Friend WithEvents LabelThmb_4 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxCornice1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxContent1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCornice2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCornice4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCornice3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxContent2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxContent3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxContent4 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonRecFlash As System.Windows.Forms.Button
    Friend WithEvents LabelPlayList As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelWarning As System.Windows.Forms.Label
    Friend WithEvents CheckBoxNoAutomation As System.Windows.Forms.CheckBox
    Friend WithEvents AxWindowsMediaPlayerP1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayerP2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayerP3 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents AxWindowsMediaPlayerP4 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents TimerKeyb As System.Windows.Forms.Timer
    Friend WithEvents ButtonMinimize As System.Windows.Forms.Button
    Friend WithEvents LabelLinkQuaviren As System.Windows.Forms.Label
    Friend WithEvents LabelTwitter As System.Windows.Forms.Label
    Friend WithEvents LabelLinkYoutube As System.Windows.Forms.Label
    Friend WithEvents LabelLinkFaceBook As System.Windows.Forms.Label
    Friend WithEvents RadioButtonA2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonA1 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonHELP As System.Windows.Forms.Button
    Friend WithEvents ButtonAudio As System.Windows.Forms.Button
    Friend WithEvents ButtonFloat As System.Windows.Forms.Button
    Friend WithEvents ButtonMode As System.Windows.Forms.Button
    Friend WithEvents ButtonPList As System.Windows.Forms.Button
    Friend WithEvents PanelMode As System.Windows.Forms.Panel
    Friend WithEvents ButtonMode_Manual As System.Windows.Forms.Button
    Friend WithEvents ButtonMode_Auto As System.Windows.Forms.Button
    Friend WithEvents PanelAudio As System.Windows.Forms.Panel
    Friend WithEvents ButtonAudio2 As System.Windows.Forms.Button
    Friend WithEvents ButtonAudio1 As System.Windows.Forms.Button
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents ButtonFloat_No As System.Windows.Forms.Button
    Friend WithEvents ButtonFloat_Yes As System.Windows.Forms.Button
    Friend WithEvents PanelPList As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LabelMode As System.Windows.Forms.Label
    Friend WithEvents LabelAudio12 As System.Windows.Forms.Label
    Friend WithEvents ButtonNextSong As System.Windows.Forms.Button
    Friend WithEvents LabelFloatOnOff As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelHelp As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TimerWarning As System.Windows.Forms.Timer
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

#Region "Constants definition"
    'Impostazioni del Form
    Private Const PROGRAMMAZIONE As Integer = 0
    ''' <summary>
    ''' The form is fixed at 935 by 610 pixels. Every left/top constant below must fit inside it.
    ''' For example, the fourth frame ends at 665 + 185 = 850, which leaves 85 pixels on the right.
    ''' </summary>
    Private Const sizeForm_W As Integer = 935             'larghezza form
    Private Const sizeForm_H As Integer = 610             'altezza form
    'MaxNumPage set 1 for two Space, 2 for three Space and so on...
    Private Const MaxNumPage As Integer = 2               'Numero di spazi per pagina-1 <> max numero di foto SCROLL
    ''' <summary>
    ''' This value is 3, one more than MaxNumPage (2). Code that compares against either value must
    ''' keep the two in step if the number of page spaces changes.
    ''' </summary>
    Private Const LimScrollInf As Integer = 3             'limite in cui viene visualizzata l'immagine negli spazi INIZIALE
    'Gestione freccie Prev/Next
    Private Const LEFT_N_DEVICE_PREV As Integer = 425      'posizione left freccia sinistra gestione DEVICES
    ''' <summary>
    ''' The device arrows sit 562 - 425 = 137 pixels apart. The thumbnail arrows on the following
    ''' lines sit 549 - 444 = 105 pixels apart.
    ''' </summary>
    Private Const LEFT_N_DEVICE_NEXT As Integer = 562      'posizione left freccia destra gestione DEVICES
    Private Const TOP_N_DEVICE As Integer = 539      'posizione top   freccia di gestione DEVICES
    Private Const LEFT_N_THUMB_PREV As Integer = 444       'posizione left freccia sinistra gestione THUMBNAILS
    Private Const LEFT_N_THUMB_NEXT As Integer = 549       'posizione left freccia destra gestione THUMBNAILS
    Private Const TOP_N_THUMB As Integer = 304       'posizione top   freccia di gestione THUMBNAILS
    ''' <summary>
    ''' Every arrow is sized 11 by 14 pixels. The device arrows at top 539 end at 553, inside the
    ''' 610-pixel form height.
    ''' </summary>
    Private Const WITH_ARROW As Integer = 11
    Private Const HEIGHT_ARROW As Integer = 14
    'PICTUREBOX_CORNICE_
    Private Const CORNICE1_LEFT As Integer = 80
    ''' <summary>
    ''' The frame lefts step by 195 (80, 275, 470, 665). With a width of 185, that leaves a 10-pixel
    ''' gap between neighbouring frames.
    ''' </summary>
    Private Const CORNICE2_LEFT As Integer = 275
    Private Const CORNICE3_LEFT As Integer = 470
    Private Const CORNICE4_LEFT As Integer = 665
    Private Const CORNICE_TOP As Integer = 100
    Private Const CORNICE_WIDTH As Integer = 185
    Private Const CORNICE_HEIGHT As Integer = 150
    'PICTUREBOX_A2_CONTENT_
    'PICTUREBOX_A2_CONTENT_
    Private Const T1_CORNICE_LEFT As Integer = 95
    ''' <summary>
    ''' The T frames are narrower and taller than the plain frames (155 by 180 at top 85). Each one
    ''' is shifted 15 pixels right of the matching plain frame, so T1 starts at 95 against 80.
    ''' </summary>
    Private Const T2_CORNICE_LEFT As Integer = 290
    Private Const T3_CORNICE_LEFT As Integer = 485
    Private Const T4_CORNICE_LEFT As Integer = 680
    Private Const T_CORNICE_TOP As Integer = 85
    Private Const T_CORNICE_WIDTH As Integer = 155
    Private Const T_CORNICE_HEIGHT As Integer = 180
    ''' <summary>
    ''' Each T content box is inset 18 pixels from its frame on both sides: 113 - 95 = 18, and 155 -
    ''' 119 = 36 split evenly. Vertically the inset is 104 - 85 = 19 at the top and 180 - 140 - 19 =
    ''' 21 at the bottom.
    ''' </summary>
    Private Const T1_CONTENT_LEFT As Integer = 113
    Private Const T2_CONTENT_LEFT As Integer = 308
    Private Const T3_CONTENT_LEFT As Integer = 503
    Private Const T4_CONTENT_LEFT As Integer = 698
    Private Const T_CONTENT_TOP As Integer = 104
    Private Const T_CONTENT_WIDTH As Integer = 119
    Private Const T_CONTENT_HEIGHT As Integer = 140
    'PICTUREBOX_A2_CONTENT_
    'PICTUREBOX_A2_CONTENT_
    Private Const I1_CORNICE_LEFT As Integer = 80
    Private Const I2_CORNICE_LEFT As Integer = 275
    Private Const I3_CORNICE_LEFT As Integer = 470
    Private Const I4_CORNICE_LEFT As Integer = 665
    Private Const I_CORNICE_TOP As Integer = 100
    Private Const I_CORNICE_WIDTH As Integer = 185
    Private Const I_CORNICE_HEIGHT As Integer = 150
    Private Const I1_CONTENT_LEFT As Integer = 100
    Private Const I2_CONTENT_LEFT As Integer = 295
    Private Const I3_CONTENT_LEFT As Integer = 490
    Private Const I4_CONTENT_LEFT As Integer = 685
    Private Const I_CONTENT_TOP As Integer = 129
    Private Const I_CONTENT_WIDTH As Integer = 145
    Private Const I_CONTENT_HEIGHT As Integer = 100
    'PICTUREBOX_A2_CONTENT_
    'PICTUREBOX_A2_CONTENT_
    Private Const V1_CORNICE_LEFT As Integer = 80
    Private Const V2_CORNICE_LEFT As Integer = 275
    Private Const V3_CORNICE_LEFT As Integer = 470
    Private Const V4_CORNICE_LEFT As Integer = 665
    Private Const V_CORNICE_TOP As Integer = 100
    Private Const V_CORNICE_WIDTH As Integer = 185
    Private Const V_CORNICE_HEIGHT As Integer = 150
    Private Const V1_CONTENT_LEFT As Integer = 100
    Private Const V2_CONTENT_LEFT As Integer = 295
    Private Const V3_CONTENT_LEFT As Integer = 490
    Private Const V4_CONTENT_LEFT As Integer = 685
    Private Const V_CONTENT_TOP As Integer = 129
    Private Const V_CONTENT_WIDTH As Integer = 145
    Private Const V_CONTENT_HEIGHT As Integer = 100
    'PICTUREBOX_A2_CONTENT_
    Private Const LEFT_ZOOM As Integer = 460        ' POSXZOON
    ''' <summary>
    ''' The zoom area is 80 by 20 at (460, 354), so it spans x 460 to 540 and sits below the frames,
    ''' whose bottom edge is 100 + 150 = 250.
    ''' </summary>
    Private Const TOP_ZOOM As Integer = 354         ' POSYZOOM
    Private Const WITH_ZOOM As Integer = 80         'WITH
    Private Const HEIGHT_ZOOM As Integer = 20       'HEIGHT
    ''' <summary>
    ''' The record-flash area is a 20 by 20 square at (127, 436).
    ''' </summary>
    Private Const LEFT_REC_FLASH As Integer = 127
    Private Const TOP_REC_FLASH As Integer = 436
    Private Const WITH_REC_FLASH As Integer = 20         'WITH
    Private Const HEIGHT_REC_FLASH As Integer = 20       'HEIGHT
    ''' <summary>
    ''' These texts are shown to the user as status and warning messages. Editing one changes the
    ''' wording only, as long as no code compares a displayed text against these constants.
    ''' </summary>
    Private Const THUMB_NOT_PRESENT As String = "THUMBNAILS NOT PRESENT"
    Private Const SONG_IN_PLAY As String = "WARNING:SONG IN PLAY"
    Private Const RECORDS_CLEARED As String = "RECORD CLEARED"
    Private Const RECORD_ACTIVE As String = "RECORD ACTIVE"
    Private Const DEVICES_WITHOUT_ITEMS As String = "DEVICES WITHOUT ITEMS"
    Private Const DEVICES_ONE_ITEMS As String = "DEVICES WITH ONLY ONE ITEMS"
    Private Const TIME_SONG_IS_NULL As String = "AUDIO FILE SIZE TOO SHORT (Min 300Kb)"
    Private Const AUTOMATION_DEACTIVATION As String = "WARNING THE AUTOMATION DEACTIVATION CHECKBOX IS ON"
    Private Const CLICK_THUMB_PAGE As String = "CLICK A THUMBNAIL FOR FIRST PAGE..."
    Private Const CLICK_THUMB_IMAGE As String = "CLICK A THUMBNAIL FOR FIRST IMAGE..."
    Private Const CLICK_THUMB_VIDEO As String = "CLICK A THUMBNAIL FOR FIRST VIDEO..."
    Private Const CLICK_PLAY_BUTTON As String = "CLICK PLAY TO START RECORDING"
    Private Const CLICK_THUMB As String = "RECORDING...CLICK ON A THUMB TO PLACE MARKER"
    Private Const REC_PAUSE As String = "RECORDING IN PAUSE"
    Private Const REC_END As String = "END RECORDING"
    Private Const RECORDING As String = "RECORDING"
    Private Const REC_NO_END As String = "PRESS FIRST PAUSE TO END RECORDING"
    Private Const THUMB_EQ_0 As String = "NO MEDIA FILES FOUND"
    Private Const INDEX_NO_ZERO As String = "THE INDEX DEVICE CAN NOT BE ZERO"
    Private Const COVER_PAGE_ERROR As String = "COVERPAGE PROBLEM!"
    Private Const SAME_ITEM As String = "SAME ITEM"
    Private Const FIRST_ITEM_ADD As String = "FIRST ITEM ADD"
    Private Const NO_DATABASE As String = "DATABASE NOT EXISTS"

#End Region

#Region "Variables Declaration"
    ''' <summary>
    ''' These flags all start as False, so a new form begins with no drag, recording, playback or
    ''' cover-page state active until other code sets them.
    ''' </summary>
    Private show_form_float As Boolean = False
    Private DragEnabled As Boolean = False
    Private dragMarker As Boolean = False
    Private ClickMarker As Boolean = False
    Private PlayPressed As Boolean = False
    Private FlashRec As Boolean = False
    Private VideoEnabled As Boolean = False
    Private RecordEnabled As Boolean = False
    Private insertFirst As Boolean = False
    Private recordAnnullato As Boolean = False
    Private RecPressed As Boolean = False
    Private ItemAdd As Boolean = False
    Private CoverPageVisible As Boolean = False
    Private CoverPage1Visible As Boolean = False
    Private CoverPage2Visible As Boolean = False
    Private CoverPage3Visible As Boolean = False
    ''' <summary>
    ''' The path and name strings start empty rather than Nothing. String operations and comparisons
    ''' on them therefore work before they are first assigned.
    ''' </summary>
    Private dirEseguibile As String = ""
    Private dirEseguibileData As String = ""
    Private pathTablet As String = ""
    Private pathVideo As String = ""
    Private pathImages As String = ""
    Private SongName As String = ""
    Private Song1ToPlay As String = ""
    Private Song2ToPlay As String = ""
    Private DeviceType As String = ""
    Private VideoFile As String = ""
    Private DeviceOld As String = ""
    Private TypeDevice1 As String = ""
    Private TypeDevice2 As String = ""
    Private TypeDevice3 As String = ""
    Private CoverPage As String = ""
    Private indicePL As String = ""
    Private indicePLSong As String = ""

    Private SenderN As String = ""
    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until it is ReDim'd or assigned.
    ''' Reading its Length or an element before then raises NullReferenceException. The same holds
    ''' for the arrays declared further down.
    ''' </summary>
    Private array_plist() As String
    Private PPlist_name_old As String = ""
    ''' <summary>
    ''' UShort holds 0 to 65535. Assigning a negative coordinate, such as a mouse position left of
    ''' or above the form, raises OverflowException under VB's default integer checks.
    ''' </summary>
    Private MouseX As UShort = 0
    Private MouseY As UShort = 0
    ''' <summary>
    ''' Short holds -32768 to 32767. The Short counters and indexes here share that range, which is
    ''' ample for the form's 935-pixel width.
    ''' </summary>
    Private ProgressBarXsize As Short = 0
    Private TimeSong1 As Double = 0
    Private TimeSong2 As Double = 0
    Private indexPictureScroll As Short = 0
    Private indexMarker As Short = 0    ' indice marker (ON/OFF) nel cornice selezionata
    Private indexArrayThumbnails As Short = 0    ' indice per settare i thumbnails
    Private CurrentPositionPlayerSet As Double = 0
    Private XpositionProgressBar As Integer = 0
    ''' <summary>
    ''' The comment gives 0 to 4 for this index. Five values is one more than the four frame slots
    ''' laid out by the constants.
    ''' </summary>
    Private IndexDragMarker As Short = 0   'numero da 0 a 4 per indicare quale marker è steto selezionato per spostarlo
    Private limiteInf As Integer = 0
    Private limiteSup As Integer = 0
    Private DeviceNum As Short = 0
    Private PointerThumb As Short = 0 'cursore del thumbnail
    Private MaxNumThumb As Short = 0   'numero massimo di thumb inseribi sul media player
    Private pointerThumbOld As Short = 0 'contatore utileper il setting delle thupnails
    Private AxCurrentPosition As Double = 0    'variabile usata per la funzione record
    Private videoEnter As Short = 0 'returns index of the image  to see if the page has ever been open before
    Private indexSong As Short = 0  'Track number in playlist
    Private positionT As Double = 0
    Private indexM As Short = 0     'indice marker -1 perchè il primo rimnae sempre attivo
    Private NumSong As Short = 0
    Private IndexArrayIdSong As Short = 0
    Private PositionLabel As Short = 0  'Position label change position index for pl2
    Private Position_Plist_Green As Short = 0
    Private Position_Plist_Green_old As Short = 0
    ''' <summary>
    ''' Each of these arrays starts as Nothing, like array_plist.
    ''' </summary>
    Private ArraySequence() As SequenceBlk
    Private arrayThumbnail() As ThumbBlock                          'array con i vari campi del file *. xml per i CPUVIDEO
    Private arrayIndexSong() As String
    Private arrayPListGreen() As PListBlock

    ''' <summary>
    ''' The SQLite connection, command and reader are declared but not created here. Each stays
    ''' Nothing until assigned, and a reader must be closed before its connection is reused for
    ''' another command.
    ''' </summary>
    Private objConn As SQLiteConnection
    Private objCommand As SQLiteCommand
    Private objReader As SQLiteDataReader

    ''' <summary>
    ''' Field initializers run before the constructor body. The tooltip and both helper-library
    ''' objects therefore exist before InitializeComponent runs, and each form instance gets its own
    ''' copies.
    ''' </summary>
    Private toolTip1 As New ToolTip()
    Private classPMS As New HandlerImgDLL.ClassPMS()
    Private ClassPMS_Support As New PMS_SupportDLL.ClassPMS_Support()
    Private Vol1 As Boolean = False
    Private Vol2 As Boolean = False
    Private Vol3 As Boolean = False
    Private Vol4 As Boolean = False
    Private Vol5 As Boolean = False

    ''' <summary>
    ''' The menu sits at left 1 and the pop-out panels at left 75. The panel tops step 85, 102, 119
    ''' (17 apart) and then 133 (14 apart), one top for each of the Mode, Audio, Float and PList
    ''' panels.
    ''' </summary>
    Private Const LEFT_MENU As Integer = 1
    Private Const LEFT_PANELS As Integer = 75
    Private Const TOP_PANEL_MODE As Integer = 85
    Private Const TOP_PANEL_AUDIO As Integer = 102
    Private Const TOP_PANEL_FLOAT As Integer = 119
    Private Const TOP_PANEL_PLIST As Integer = 133

    ''' <summary>
    ''' GetAsyncKeyState is the Win32 call that reads a key's state at the moment of the call,
    ''' independent of the message queue. The most significant bit of the returned Short is set
    ''' while the key is held down, which makes the value negative. Passing a Keys value works
    ''' because the plain key codes in that enum equal Windows virtual-key codes.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Short

    Private Position_no_zero As Boolean = False

#End Region

End Class
