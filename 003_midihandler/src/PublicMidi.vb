''' <summary>
''' Keeps state shared across the program: a twelve-slot INI settings array read through named index
''' constants, a 256-entry character table, the project name and path, defaults for MIDI module and
''' channel, and a message-box helper that passes its text key and button layout through module
''' fields.
''' </summary>
Module PublicMidi
    'ripristino array standard
    Public arrayINI_MIDI As String()

    'definizioni costanti array INI
    Public Const PATH_DB = 0
    Public Const NAME_DB = 1
    Public Const LAST_PL = 2
    Public Const LAST_SONG = 3
    Public Const NUM_DEVICE = 4
    Public Const TYPE_DEVICE = 5
    Public Const LEFT_MAIN = 6
    Public Const TOP_MAIN = 7
    Public Const PROJECT_CHANGE = 8
    Public Const PORT_NAME = 9
    Public Const VERSIONE = 10
    Public Const SOTTOPROGRAMMA = 11

    Public idSongPublic As Integer = -1

    Public Structure blkASCII
        Public valChar As Char
        Public enabledChar As Boolean
    End Structure
    Public arrayINI(11) As String
    Public arrayASCII(255) As blkASCII
    Public pathProject As String = ""
    Public nameProject As String = ""
    Public MidiType As String = ""
    'input/output msgBox
    Public MsgBoxPointer As String = ""
    Public MsgBoxLook As String = "YesNoCancel"
    Public Response As String = ""

    ''' <summary>
    ''' Blocks until the modal dialog closes. The result goes back through the ByRef parameter,
    ''' which shadows the module field Response inside this sub.
    ''' </summary>
    Public Sub MsgBoxPMS(ByVal MsgBoxPnt As String, ByVal MsgBoxLk As String, ByRef response As String)

        MsgBoxPointer = MsgBoxPnt
        MsgBoxLook = MsgBoxLk
        response = FormMsgMidi.ShowDialog()

    End Sub

    Public midiModuleNameGen As String = ""
    Public midiModuleSequenceGen As Boolean = False
    Public midiChannelNumberGen As Int16 = 0

    Public sectionPointer As String = ""

End Module
