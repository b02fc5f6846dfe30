''' <summary>
''' Holds program-wide preview state: index constants into arrayINI, per-song device flags, the open
''' project's path and name, the selected song id, and a helper that shows FormMsgPreview as a modal
''' dialog.
''' </summary>
Friend Module PublicPreview

    Public Const PATH_DB As Integer = 0
    Public Const NAME_DB As Integer = 1
    Public Const LAST_PL As Integer = 2
    Public Const LAST_SONG As Integer = 3
    Public Const NUM_DEVICE As Integer = 4
    Public Const TYPE_DEVICE As Integer = 5
    Public Const LEFT_MAIN As Integer = 6
    Public Const TOP_MAIN As Integer = 7
    Public Const PROJECT_CHANGE As Integer = 8
    Public Const PORT_NAME As Integer = 9
    Public Const VERSIONE As Integer = 10
    Public Const SOTTOPROGRAMMA As Integer = 11

    Public Structure deviceBlk
        Public idSong As Integer
        Public Device1Associated As Boolean
        Public Device2Associated As Boolean
        Public Device3Associated As Boolean
        Public Device1Auto As Boolean
        Public Device2Auto As Boolean
        Public Device3Auto As Boolean
    End Structure

    Public ArrayDevices() As deviceBlk
    Public pathProject As String = ""
    Public nameProject As String = ""
    Public MsgBoxPointer As String = ""
    Public MsgBoxLook As String = "YesNoCancel"
    ''' <summary>
    ''' Upper bound 11 gives 12 slots, one for each constant from PATH_DB (0) to SOTTOPROGRAMMA
    ''' (11).
    ''' </summary>
    Public arrayINI(11) As String
    Public Response As String = ""
    Public idSongPublic As Integer = -1

    ''' <summary>
    ''' Sets the shared pointer and look fields before ShowDialog, so the dialog reads them from
    ''' here. Its DialogResult comes back as text through CStr.
    ''' </summary>
    Public Sub MsgBoxPMS(MsgBoxPnt As String, MsgBoxLk As String, ByRef msgResponse As String)
        MsgBoxPointer = MsgBoxPnt
        MsgBoxLook = MsgBoxLk
        msgResponse = CStr(My.Forms.FormMsgPreview.ShowDialog())
    End Sub
End Module
