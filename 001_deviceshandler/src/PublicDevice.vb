' Program-wide shared state: settings slots addressed by named indexes, per-song device flags,
' current project and song, and message dialog parameters.
Imports System.Windows.Forms
Module PublicDevice
    Public Structure deviceBlk
        Dim idSong As Integer
        Dim Device1Associated As Boolean
        Dim Device2Associated As Boolean
        Dim Device3Associated As Boolean
        Dim Device1Auto As Boolean
        Dim Device2Auto As Boolean
        Dim Device3Auto As Boolean
    End Structure

    ''' <summary>
    ''' Twelve slots, 0 to 11, each reached through one of the constants that follow.
    ''' </summary>
    Public arrayINI(0 To 11) As String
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

    Public ArrayDevices() As deviceBlk
    Public pathProject As String = ""
    Public nameProject As String = ""
    ''' <summary>
    ''' Stays -1 until assigned; FormMainDevice's sequence queries filter on it.
    ''' </summary>
    Public idSongPublic As Integer = -1
    Public MsgBoxPointer As String = ""
    Public MsgBoxLook As String = "YesNoCancel"
    ''' <summary>
    ''' Sets both module fields before showing FormMsg modally so the dialog can read them, then
    ''' returns its result through response as text.
    ''' </summary>
    Public Sub MsgBoxPMS(ByVal MsgBoxPnt As String, ByVal MsgBoxLk As String, ByRef response As String)
        MsgBoxPointer = MsgBoxPnt
        MsgBoxLook = MsgBoxLk
        response = FormMsg.ShowDialog()
    End Sub
    Public VideoCommand As String = ""
    Public VideoFileGeneric As String = ""
    Public Response As String = ""
    Public CurrentPositionPlayerSetVideo As Double = 0
End Module
