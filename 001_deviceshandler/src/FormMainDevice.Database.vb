' Reads and writes a SQLite project database for the device form: playlist names and ids from
' plist, device types from devicedata, and per-device marker sequences in devicesequence. Each
' database method builds a connection from PathP plus NameP into the shared objConn, objCommand
' and objReader fields, runs its statements, then closes, so one call must finish before another
' starts. Sequence queries filter on the module's idSongPublic together with the form's DeviceType
' and DeviceNum fields, which must be set beforehand. fillStructureSequence loads rows into
' ArraySequence and WriteSequence stores them back from it, while a label and timer pair shows
' warnings.
Imports System.Runtime.InteropServices
Imports HandlerImgDLL
Imports System.Data.SQLite
Imports WMPLib

Partial Public Class FormMainDevice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors one devicesequence row; fillStructureSequence fills every field except NameMark and
    ''' posFloat, and WriteSequence saves only CodeFileName, FileName, TimeFromStart and x_marker
    ''' from each element, taking song, type and number from the form instead.
    ''' </summary>
    Public Structure SequenceBlk
        Dim idDevice As Integer
        Dim IdSong As Short
        Dim DeviceType As String
        Dim DeviceNum As Short
        Dim CodeFileName As String
        Dim FileName As String
        Dim TimeFromStart As Double
        Dim x_marker As Double
        Dim NameMark As String
        Dim posFloat As Double
    End Structure
    Public Structure ThumbBlock
        Dim IdDevice As Integer
        Dim idSong As Integer
        Dim DeviceType As String
        Dim DeviceNum As Short
        Dim CodeFileName As String
        Dim FileName As String
        Dim PositionLabel As Short
    End Structure
    Public Structure PListBlock
        Dim PListName As String
        Dim PListColor As Color
    End Structure

    ''' <summary>
    ''' Returns the PListName of the plist row whose idPLIST equals iPL; if several rows match, the
    ''' last one read wins, and an empty string comes back when none match.
    ''' </summary>
    Public Function searchPListName(ByVal PathP As String, ByVal NameP As String, ByVal iPL As String) As String
        Dim ConnString As String
        Dim txt As String
        txt = ""
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM plist WHERE idPLIST=@idPList"
        objCommand.Parameters.AddWithValue("@idPList", iPL)
        objReader = objCommand.ExecuteReader()

        While objReader.Read()
            txt = objReader("PListName")
        End While
        objConn.Close()
        Return (txt)
    End Function
    ''' <summary>
    ''' Rebuilds array_plist with one name per plist row in read order and returns the row count;
    ''' for example three rows fill indexes 0 to 2 and return 3. With no rows it returns 0 and
    ''' array_plist is left as it was.
    ''' </summary>
    Public Function fillPListName(ByVal PathP As String, ByVal NameP As String) As Short
        Dim ConnString As String
        Dim txt As String
        Dim NPL As Short


        txt = ""
        NPL = 0
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM plist"
        objReader = objCommand.ExecuteReader()

        While objReader.Read()
            txt = objReader("PListName")
            ' Preserve keeps the names already copied while the array grows by one slot for this
            ' row.
            ReDim Preserve array_plist(0 To NPL)
            array_plist(NPL) = objReader("PListName")
            NPL = NPL + 1
        End While
        objConn.Close()
        Return (NPL)
    End Function
    ''' <summary>
    ''' Looks up a playlist by name and returns its idPList as text, the last match if names repeat,
    ''' or an empty string if the name is absent.
    ''' </summary>
    Public Function SearchIndexPList(ByVal PathP As String, ByVal NameP As String, ByVal NamePList As String) As String
        Dim ConnString As String
        Dim txt As String
        txt = ""
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM plist WHERE PListName=@PListName"
        objCommand.Parameters.AddWithValue("@PListName", NamePList)
        objReader = objCommand.ExecuteReader()

        While objReader.Read()
            txt = objReader("idPList")
        End While
        objConn.Close()
        Return (txt)
    End Function
    ''' <summary>
    ''' Returns the DeviceType stored in devicedata for the current song and the given DeviceNum, or
    ''' an empty string when no row exists.
    ''' </summary>
    Private Function SearchDeviceType(ByVal PathP As String, ByVal NameP As String, ByVal DeviceNum As Short) As String
        Dim ConnString As String
        Dim DeviceTypeSD As String
        DeviceTypeSD = ""
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM devicedata where idSong=@idSong AND DeviceNum=@DeviceNum"
        objCommand.Parameters.AddWithValue("@idSong", idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objReader = objCommand.ExecuteReader()

        While objReader.Read()
            DeviceTypeSD = objReader("DeviceType")
        End While
        objConn.Close()
        Return (DeviceTypeSD)
    End Function
    ''' <summary>
    ''' Loads every devicesequence row for the current song, DeviceType and DeviceNum into
    ''' ArraySequence, sorted by CodeFileName, and returns how many were read.
    ''' </summary>
    Public Function fillStructureSequence(ByVal PathP As String, ByVal NameP As String) As Short
        Dim ConnString As String
        Dim NPL As Short
        Dim txt As String
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"

        NPL = 0
        txt = ""
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM devicesequence WHERE (idSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum) order by CodeFileName"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objReader = objCommand.ExecuteReader()
        ' Clearing first means a query with no rows leaves ArraySequence as Nothing with a return
        ' of 0, so callers must check the count before indexing it or calling UBound.
        ArraySequence = Nothing
        While objReader.Read()
            ReDim Preserve ArraySequence(0 To NPL)
            With ArraySequence(NPL)
                .idDevice = CInt(objReader("id"))
                .IdSong = CShort(objReader("IdSong"))
                .DeviceType = objReader("DeviceType")
                .DeviceNum = CShort(objReader("DeviceNum"))
                .CodeFileName = objReader("CodeFileName")
                .FileName = objReader("FileName")
                .TimeFromStart = CDbl(objReader("TimeFromStart"))
                .x_marker = CDbl(objReader("X_marker"))
            End With
            NPL = NPL + 1
        End While
        objConn.Close()
        Return (NPL)
    End Function
    ''' <summary>
    ''' Removes all sequence rows for the current song, DeviceType and DeviceNum; the affected count
    ''' is not used.
    ''' </summary>
    Private Sub DeleteAllRecordsSequence(ByVal PathP As String, ByVal NameP As String)
        Dim ConnString As String
        Dim NPL As Short
        Dim recordCount As Integer
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        NPL = 0
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "DELETE FROM devicesequence WHERE (IdSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum)"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        recordCount = objCommand.ExecuteNonQuery()
        objConn.Close()
    End Sub
    ''' <summary>
    ''' Deletes the row whose CodeFileName is cod_rif, then counts what remains for the same song,
    ''' type and number, and if exactly one row is left deletes it too, so a sequence is not left
    ''' with a single marker.
    ''' </summary>
    Private Sub DeleteOneRecordSequence(ByVal PathP As String, ByVal NameP As String, ByVal cod_rif As String)
        Dim ConnString As String
        Dim NPL As Short
        Dim recordCount As Integer
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        NPL = 0
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "DELETE FROM devicesequence WHERE (IdSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum AND  CodeFileName=@CodeFileName)"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        ' Only the first character of DeviceType is bound, here and in both later queries; an
        ' empty DeviceType makes Substring throw before anything is deleted.
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType.Substring(0, 1))
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objCommand.Parameters.AddWithValue("@CodeFileName", cod_rif)
        recordCount = objCommand.ExecuteNonQuery()
        objConn.Close()
        '  'LEGGO SE NON CI SONO RIMASTI ZERI RECORDS, ALLORA VADO A CANCELLARE TUTTO SOSPETTANDO CHE NE SIA RIMASTO 1 SOLO.
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "SELECT * FROM devicesequence  WHERE (IdSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum)"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType.Substring(0, 1))
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objReader = objCommand.ExecuteReader()
        While objReader.Read()
            NPL = NPL + 1
        End While
        objConn.Close()
        ' Counts of 0 or of 2 and more leave the remaining rows alone; deleting one of three
        ' markers leaves two, while deleting one of two also removes the other.
        If NPL = 1 Then
            objConn.Open()
            objCommand = objConn.CreateCommand()
            objCommand.CommandText = "DELETE FROM devicesequence WHERE (IdSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum)"
            objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
            objCommand.Parameters.AddWithValue("@DeviceType", DeviceType.Substring(0, 1))
            objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
            recordCount = objCommand.ExecuteNonQuery()
            objConn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sets TimeFromStart and X_marker on the one row keyed by song, DeviceType, DeviceNum and
    ''' cod_rif; nothing changes when no row matches.
    ''' </summary>
    Private Sub UpdateRecordDeviceSequence(ByVal PathP As String, ByVal NameP As String, ByVal cod_rif As String, ByVal TimeFromStart As Double, ByVal X_marker As Integer)
        Dim ConnString As String
        Dim recordCount As Integer
        Dim NPL As Short
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        NPL = 0
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "UPDATE devicesequence" & " SET TimeFromStart=@TimeFromStart" & _
        ",X_marker=@X_marker WHERE IdSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum AND CodeFileName=@CodeFileName;"
        ' CInt rounds to the nearest whole number with halves going to even, so 12.5 is stored as
        ' 12 and 13.7 as 14; WriteSequence instead stores the full Double.
        objCommand.Parameters.AddWithValue("@TimeFromStart", CInt(TimeFromStart))
        objCommand.Parameters.AddWithValue("@X_marker", X_marker)
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        objCommand.Parameters.AddWithValue("@CodeFileName", cod_rif)
        recordCount = objCommand.ExecuteNonQuery()
        objConn.Close()
    End Sub
    ''' <summary>
    ''' Counts devicesequence rows for the current song and DeviceNum across every device type by
    ''' reading them one at a time.
    ''' </summary>
    Private Function requestNumRecords_SequenceMarker(ByVal PathP As String, ByVal NameP As String) As Short
        Dim ConnString As String
        Dim NPL As Short
        Dim NC As Short
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        NC = 0

        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        NPL = 0
        objCommand.CommandText = "SELECT * FROM devicesequence WHERE (idSong=@idSong and DeviceNum=@DeviceNum)"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        ' DeviceNum is bound as text here, whereas the other queries bind it as a number.
        objCommand.Parameters.AddWithValue("@DeviceNum", CStr(DeviceNum))
        objReader = objCommand.ExecuteReader()

        While objReader.Read()
            NPL = NPL + 1
        End While
        objConn.Close()


        Return (NPL)
    End Function

    ''' <summary>
    ''' Replaces the stored sequence for the current song, DeviceType and DeviceNum with
    ''' ArraySequence: old rows are deleted, then one INSERT runs per element on the same command
    ''' and connection. Statements run one by one without a transaction, so a failure part way
    ''' leaves the old rows gone and only some new ones written.
    ''' </summary>
    Private Sub WriteSequence(ByVal PathP As String, ByVal NameP As String)
        Dim ConnString As String
        Dim NPL As Short
        Dim recordCount As Integer
        Dim i As Short
        ConnString = "Data Source=" + PathP + NameP + ";Version=3;"
        NPL = 0
        objConn = New SQLiteConnection(ConnString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "DELETE FROM devicesequence WHERE (idSong=@idSong AND DeviceType=@DeviceType AND DeviceNum=@DeviceNum)"
        objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
        objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
        objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
        recordCount = objCommand.ExecuteNonQuery()

        ' UBound throws when ArraySequence is Nothing, as after fillStructureSequence found no
        ' rows, and by then the delete above has already taken effect.
        For i = 0 To UBound(ArraySequence)
            objCommand.CommandText = "INSERT INTO devicesequence (idSong,DeviceType,DeviceNum,CodeFileName,FileName,TimeFromStart,X_marker) VALUES (@idSong,@DeviceType,@DeviceNum,@CodeFileName,@FileName,@TimeFromStart,@X_marker);"
            ' Clearing is needed because the command still holds the delete's parameters and every
            ' pass adds all seven names again.
            objCommand.Parameters.Clear()
            objCommand.Parameters.AddWithValue("@idSong", PublicDevice.idSongPublic)
            objCommand.Parameters.AddWithValue("@DeviceType", DeviceType)
            objCommand.Parameters.AddWithValue("@DeviceNum", DeviceNum)
            objCommand.Parameters.AddWithValue("@CodeFileName", ArraySequence(i).CodeFileName)
            objCommand.Parameters.AddWithValue("@FileName", ArraySequence(i).FileName)
            objCommand.Parameters.AddWithValue("@TimeFromStart", ArraySequence(i).TimeFromStart)
            objCommand.Parameters.AddWithValue("@X_marker", ArraySequence(i).x_marker)
            recordCount = objCommand.ExecuteNonQuery()
        Next
        objConn.Close()
    End Sub
    ''' <summary>
    ''' Shows msgWarning on the given label, or only hides it when SetWarning is False. With
    ''' timeOut, TimerWarning hides the message after timeSize milliseconds, 2000 by default; adding
    ''' noExit pumps the message loop with DoEvents until the timer stops, so the call returns only
    ''' after the message has gone.
    ''' </summary>
    Private Sub outLabelWarning(ByRef LabelWarning As Label, Optional ByRef SetWarning As Boolean = True, Optional ByVal msgWarning As String = "-", Optional ByRef timeOut As Boolean = False, Optional ByRef timeSize As Integer = 2000, Optional noExit As Boolean = False)
        If SetWarning Then
            LabelWarning.Text = msgWarning
            LabelWarning.Visible = True
            If timeOut Then
                TimerWarning.Interval = timeSize
                TimerWarning.Start()
                If noExit Then
                    While TimerWarning.Enabled
                        Application.DoEvents()
                    End While
                End If
            End If
        Else
            LabelWarning.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Fires once per start because it stops the timer; it clears the form's own LabelWarning
    ''' whichever label outLabelWarning was given, and its stop ends the noExit wait.
    ''' </summary>
    Private Sub TimerWarning_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWarning.Tick
        LabelWarning.Text = ""
        LabelWarning.Visible = False
        TimerWarning.Stop()
    End Sub

End Class
