' Builds the form's clickable label lists and wraps its SQLite access to the songs, plist and
' multi_midi tables. Three panels are filled from arrayINI_MIDI, the system's serial port names
' and array_plist, with every row 15 pixels below the one before. Each database helper opens its
' own connection and stores it in the shared objConn, objCommand and objReader fields, runs its
' statements and closes again, so two of them must never run at the same time. fill_MidiCode and
' WriteMidiSequence load and save the events for the current idSongPublic and ChannelNumber
' through arrayMidiCode. midi_constructor flattens all of a song's events into lines that
' UpdateMDF writes to an .MDF file, and it runs when TimerWriteMDF ticks with WriteMDF_OK set.
Imports System.Data.SQLite
Imports System.Threading 'necessario x thread e timers
Imports System.IO.Ports 'necessario per gestione porte seriali SerialPort
Imports AxWMPLib
Imports System.Text 'stringbuilder (testo su tooltip)

Partial Public Class FormMainMidi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each arrayINI_MIDI entry is cut at its last "-", and the part before it becomes both the
    ''' label's name and its text, so "Mixer-3" gives "Mixer". Every entry must contain a "-":
    ''' without one, LastIndexOf returns -1 and Substring throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub CreateLabelModules()
        Dim TitleMenu As Label
        Dim myFont As Font

        DeleteLabelModules()

        ' One Font object is shared by every label this call creates.
        myFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

        ' Rows start at 8 and step by 15, the same as the label height, so they touch without
        ' overlapping: j = 0 sits at 8 and j = 2 at 38.
        For j As Int16 = 0 To UBound(arrayINI_MIDI)
            TitleMenu = New Label

            TitleMenu.Name = arrayINI_MIDI(j).Substring(0, arrayINI_MIDI(j).LastIndexOf("-"))
            TitleMenu.Text = arrayINI_MIDI(j).Substring(0, arrayINI_MIDI(j).LastIndexOf("-"))

            TitleMenu.Font = myFont
            TitleMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft

            TitleMenu.BackColor = Color.Transparent
            TitleMenu.ForeColor = Color.White

            TitleMenu.Left = 5
            TitleMenu.Top = 8 + 15 * j
            TitleMenu.Width = 120
            TitleMenu.Height = 15
            Me.PanelListModules.Controls.Add(TitleMenu)

            ' Every label gets the same three handlers, and the Name set above is the only thing
            ' that tells one label from another.
            AddHandler TitleMenu.MouseDown, AddressOf lblModules_Click
            AddHandler TitleMenu.MouseEnter, AddressOf lblModules_MouseEnter
            AddHandler TitleMenu.MouseLeave, AddressOf lblModules_MouseLeave
        Next
    End Sub

    Public Sub DeleteLabelPorts()
        ' Disposing index 0 (with the font CreateLabelPorts made for it) removes it, so repeating
        ' until the panel is empty clears it whatever the count.
        Do While PanelPorts.Controls.Count > 0
            PanelPorts.Controls(0).Font.Dispose()
            PanelPorts.Controls(0).Dispose()
        Loop
    End Sub

    ''' <summary>
    ''' Makes one label per port reported by SerialPort.GetPortNames and returns how many it made.
    ''' The count is 0 when the system reports no ports. The port equal to PListPort_old is drawn in
    ''' lime and the rest in white.
    ''' </summary>
    Public Function CreateLabelPorts() As Int16
        Dim myFont As Font
        Dim PortLabel As Label
        Dim nomePorta As String
        Dim item_port As String
        Dim i As Int16

        DeleteLabelPorts()

        i = 0

        myFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

        For Each item_port In System.IO.Ports.SerialPort.GetPortNames()
            PortLabel = New Label

            ' The port name is capitalised before it becomes the name and text, so PListPort_old
            ' must hold the name in this capitalised form to match at the colour check.
            nomePorta = FirstCharToUpper(item_port)

            PortLabel.Name = nomePorta
            PortLabel.Text = nomePorta

            PortLabel.Font = myFont
            PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft

            PortLabel.BackColor = Color.Transparent
            If (PListPort_old = PortLabel.Text) Then
                PortLabel.ForeColor = Color.Lime
            Else
                PortLabel.ForeColor = Color.White
            End If

            PortLabel.Left = 5
            PortLabel.Top = 8 + 15 * i
            PortLabel.Width = 120
            PortLabel.Height = 15
            Me.PanelPorts.Controls.Add(PortLabel)

            AddHandler PortLabel.MouseDown, AddressOf lblPorts_Click
            AddHandler PortLabel.MouseEnter, AddressOf lblPorts_MouseEnter
            AddHandler PortLabel.MouseLeave, AddressOf lblPorts_MouseLeave

            ' i sets each label's row and also becomes the return value.
            i += 1
        Next

        Return (i)
    End Function

    ''' <summary>
    ''' Works like DeleteLabelPorts for the playlist panel. Disposing the control at index 0 takes
    ''' it out of the collection, so the loop ends once the panel is empty.
    ''' </summary>
    Public Sub Delete_controls_PanelPlist()
        Do While PanelPlist.Controls.Count > 0
            PanelPlist.Controls(0).Font.Dispose()
            PanelPlist.Controls(0).Dispose()
        Loop
    End Sub

    ''' <summary>
    ''' Makes one label per array_plist entry and uses the full entry as both its name and its text.
    ''' It uses the same layout and handler scheme as the module list.
    ''' </summary>
    Public Sub CreateLabelPList()
        Dim myFont As Font
        Dim PlistLabel As Label
        Dim item_Plist As String

        Delete_controls_PanelPlist()

        myFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

        For j As Int16 = 0 To UBound(array_plist)
            item_Plist = array_plist(j)
            PlistLabel = New Label

            PlistLabel.Name = array_plist(j)
            PlistLabel.Text = array_plist(j)
            PlistLabel.Font = myFont
            PlistLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            PlistLabel.BackColor = Color.Transparent
            PlistLabel.ForeColor = Color.White
            PlistLabel.Left = 5
            PlistLabel.Top = 8 + 15 * j
            PlistLabel.Width = 120
            PlistLabel.Height = 15
            Me.PanelPlist.Controls.Add(PlistLabel)

            AddHandler PlistLabel.MouseDown, AddressOf lblPlist_Click
            AddHandler PlistLabel.MouseEnter, AddressOf lblPlist_MouseEnter
            AddHandler PlistLabel.MouseLeave, AddressOf lblPlist_MouseLeave
        Next
    End Sub

    ''' <summary>
    ''' Reloads the current song/channel sequence and rewinds to its first event, then resets the
    ''' playback position, progress bar, time label and sec_100 to zero. fill_MidiCode must run
    ''' before the IsNothing test because it leaves arrayMidiCode as Nothing when the table has no
    ''' rows.
    ''' </summary>
    Public Sub SetAllItemModule()
        ' --- caricamento sequenza record dalla tabella sequence ovvero verifica esistenza di sequenza midi per questo modulo
        fill_MidiCode(pathProject, nameProject)
        indexMIDI = 0

        If Not IsNothing(arrayMidiCode) Then
            ' With events present, the marker pictures are created and the first event's code is
            ' passed to FrameTrasmit with err and shown in txtCodeMidi.
            markerCreate() 'create picture cursor in display marker
            markerErrorCreate()

            ' Index 0 always exists here, because fill_MidiCode only allocates the array when it
            ' reads at least one row.
            Dim MidiCode As String = arrayMidiCode(indexMIDI).MidiCode
            FrameTrasmit(MidiCode, err)
            txtCodeMidi.Text = MidiCode
        Else
            ' With no events, the code box is emptied and the marker pictures are removed by name.
            txtCodeMidi.Text = ""
            clearControlsLbl("MarkPicture")
            clearControlsLbl("MarkErrorPicture")
        End If

        CurrentPositionPlayerSet = 0
        ProgressBarPL1.Value = 0
        LabelTime.Text = "00:00:0"
        sec_100 = 0
    End Sub

    ''' <summary>
    ''' Capitalises the first character and keeps the rest, e.g. "com3" gives "Com3" and
    ''' "/dev/ttyUSB0" stays as it is. Throws ArgumentException on Nothing or "".
    ''' </summary>
    Public Function FirstCharToUpper(ByVal input As String) As String
        If String.IsNullOrEmpty(input) Then Throw New ArgumentException("Stringa nulla o vuota")
        Return input.First().ToString().ToUpper() + input.Substring(1)
    End Function

    ''' <summary>
    ''' Sets the Midi flag to '1' or '0' and stores MidiFileName on the songs row with the given Id.
    ''' A file name of Nothing is stored as "".
    ''' </summary>
    Private Sub UpdateMidi(ByVal PathP As String, ByVal NameP As String, ByVal Ids As Integer, ByVal FlagMidi As Boolean, ByVal FileName_Midi As String)
        Dim value_flag As String
        Dim connetionString As String
        value_flag = IIf(FlagMidi, "1", "0")

        ' The path and file name are joined directly, so PathP must end with a separator, as in
        ' "C:\proj\" & "songs.db".
        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "UPDATE songs SET Midi='" & value_flag & "',MidiFileName=@MidiFileName WHERE Id=" & Ids & ";"
        objCommand.Parameters.AddWithValue("@MidiFileName", If(FileName_Midi, ""))
        objCommand.ExecuteNonQuery()
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Fills ArrayInternal with the idSONG column of every song in the playlist, in SongSequence
    ''' order, and returns how many there are. The counter is Int16, so more than 32767 rows raise
    ''' an OverflowException.
    ''' </summary>
    Function fillIndexSong(ByVal PathP As String, ByVal NameP As String, ByVal idPList As String, ByRef ArrayInternal() As String) As Integer
        Dim index_Internal As Int16
        Dim connetionString As String

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        index_Internal = 0

        ' Count records.
        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList ORDER BY SongSequence"
        objCommand.Parameters.AddWithValue("@idPList", If(idPList, ""))
        objReader = objCommand.ExecuteReader()
        ' The array is reset first so that an empty playlist hands back Nothing rather than the
        ' caller's old contents. ReDim Preserve then grows it by one slot per row.
        ArrayInternal = Nothing
        Do While objReader.Read()
            ReDim Preserve ArrayInternal(index_Internal)
            ArrayInternal(index_Internal) = objReader("idSONG")
            index_Internal += 1
        Loop
        objConn.Close()

        Return (index_Internal)
    End Function

    ''' <summary>
    ''' Runs the same playlist query as fillIndexSong but collects the id column into an Int32
    ''' array, returning the count.
    ''' </summary>
    Function fillIdSong(ByVal PathP As String, ByVal NameP As String, ByVal idPList As String, ByRef Array_internal() As Int32) As Int16
        Dim index_Internal As Int16
        Dim connetionString As String
        Dim idx As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        index_Internal = 0

        ' Count records.
        objCommand.CommandText = "SELECT * FROM songs WHERE idPList=@idPList ORDER BY SongSequence"
        objCommand.Parameters.AddWithValue("@idPList", If(idPList, ""))
        objReader = objCommand.ExecuteReader()
        Array_internal = Nothing
        idx = 0
        Do While objReader.Read()
            ReDim Preserve Array_internal(idx)
            Array_internal(idx) = objReader("id")
            idx += 1
        Loop
        objConn.Close()

        Return (idx)
    End Function

    ''' <summary>
    ''' Collects every PListName in the order SQLite returns them, since the query has no ORDER BY.
    ''' ArrayInternal is not reset: with no rows it keeps whatever the caller passed in. Otherwise
    ''' the first ReDim Preserve cuts it down to one slot, so older entries are dropped.
    ''' </summary>
    Function fillPListName(ByVal PathP As String, ByVal NameP As String, ByRef ArrayInternal() As String) As Int16
        Dim index_Internal As Int16
        Dim connetionString As String
        Dim NomePlist As String = ""

        index_Internal = 0

        ' Creates Database connetionString.
        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"

        ' Creates Database connection.
        objConn = New SQLiteConnection(connetionString)

        ' Open Database connection.
        objConn.Open()

        ' Creates a command.
        objCommand = objConn.CreateCommand()

        ' Selects all records.
        objCommand.CommandText = "SELECT * FROM plist"

        ' Count records.
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            NomePlist = objReader("PListName")
            ReDim Preserve ArrayInternal(index_Internal)
            ArrayInternal(index_Internal) = objReader("PListName")
            index_Internal += 1
        Loop
        objConn.Close()

        Return (index_Internal)
    End Function

    ''' <summary>
    ''' Returns the idPList of the playlist with the given name. If several rows match, the last one
    ''' read wins, and if none match the result is "".
    ''' </summary>
    Function SearchIndexPList(ByVal PathP As String, ByVal NameP As String, ByVal NamePList As String) As String
        Dim connetionString As String
        Dim ret As String = ""

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM plist WHERE PListName=@PListName"
        objCommand.Parameters.AddWithValue("@PListName", If(NamePList, ""))
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ret = objReader("idPList")
        Loop
        objConn.Close()

        Return (ret)
    End Function

    ''' <summary>
    ''' Does the reverse lookup, from idPLIST to PListName, and returns "" when no row matches.
    ''' </summary>
    Function SearchPListName(ByVal PathP As String, ByVal NameP As String, ByVal idPL As String) As String
        Dim connetionString As String
        Dim ret As String = ""

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM plist WHERE idPLIST=@idPLIST"
        objCommand.Parameters.AddWithValue("@idPLIST", If(idPL, ""))
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ret = objReader("PListName")
        Loop
        objConn.Close()

        Return (ret)
    End Function

    ''' <summary>
    ''' Loads the events for idSongPublic and ChannelNumber, sorted by TimeFromStart, into
    ''' arrayMidiCode. The array stays Nothing when there are none. Each row's id is kept as idMidi
    ''' so that one event can later be updated or deleted by id.
    ''' </summary>
    Private Sub fill_MidiCode(ByVal PathP As String, ByVal NameP As String)
        Dim connetionString As String
        Dim max_n_MIDIcode As Int16
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        max_n_MIDIcode = 0

        arrayMidiCode = Nothing
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        index_int = 0
        ' Selects all records.
        objCommand.CommandText = "SELECT * FROM multi_midi WHERE (idSong=" & idSongPublic & " and ChannelNumber=" & ChannelNumber & ") order by TimeFromStart"

        ' Count records.
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ReDim Preserve arrayMidiCode(index_int)
            arrayMidiCode(index_int).idMidi = objReader("id")
            arrayMidiCode(index_int).ChannelNumber = objReader("ChannelNumber")
            arrayMidiCode(index_int).ModuleName = objReader("ModuleName")
            arrayMidiCode(index_int).MidiCode = objReader("MidiCode")
            arrayMidiCode(index_int).TimeFromStart = objReader("TimeFromStart")
            arrayMidiCode(index_int).X_marker = objReader("X_marker")
            index_int = index_int + 1
        Loop

        objConn.Close()
    End Sub

    ''' <summary>
    ''' Counts the rows for the current song and channel by reading them one by one. No ORDER BY is
    ''' needed because only the count matters.
    ''' </summary>
    Private Function requestNumRecords_MidiCode(ByVal PathP As String, ByVal NameP As String) As Int16
        Dim connetionString As String
        Dim index_int As Int16
        Dim max_n_MIDIcode As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        max_n_MIDIcode = 0

        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        index_int = 0
        ' Selects all records.
        objCommand.CommandText = "SELECT * FROM multi_midi WHERE (idSong=" & idSongPublic & " and ChannelNumber=" & ChannelNumber & ")"

        ' Count records.
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            index_int = index_int + 1
        Loop
        objConn.Close()

        Return index_int
    End Function

    ''' <summary>
    ''' Replaces the stored sequence: it deletes every row for the current song and channel, then
    ''' inserts one row per arrayMidiCode element. The inserts give no id, so the database assigns
    ''' new ones, and the idMidi values still held in arrayMidiCode need not match the new rows
    ''' until fill_MidiCode runs again.
    ''' </summary>
    Private Sub WriteMidiSequence(ByVal PathP As String, ByVal NameP As String)
        Dim connetionString As String
        Dim Rows As Integer
        Dim index_int As Int16
        Dim i As Integer
        Dim idx As Int16

        ' A Nothing array returns before the delete, so an empty sequence in memory leaves the
        ' stored rows as they are. DeleteAllRecordsSequence is what removes them.
        If IsNothing(arrayMidiCode) Then Exit Sub

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0

        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "DELETE FROM multi_midi WHERE (idSong=" & idSongPublic & " and ChannelNumber=" & ChannelNumber & ")"
        Rows = objCommand.ExecuteNonQuery()

        ' crea i record in objCommand
        For idx = 0 To UBound(arrayMidiCode)
            ' The same command object is reused on every pass, so its parameters are cleared
            ' first. Otherwise AddWithValue would add a second @ModuleName and @MidiCode.
            objCommand.Parameters.Clear()
            ' idSong always comes from idSongPublic, while ChannelNumber comes from each element
            ' rather than from the form's ChannelNumber.
            objCommand.CommandText = _
            "INSERT INTO multi_midi (idSong,ChannelNumber,ModuleName,MidiCode,TimeFromStart,X_marker) VALUES (" & _
                idSongPublic & "," & arrayMidiCode(idx).ChannelNumber & ",@ModuleName,@MidiCode," & _
                arrayMidiCode(idx).TimeFromStart & "," & arrayMidiCode(idx).X_marker & ");"
            objCommand.Parameters.AddWithValue("@ModuleName", If(arrayMidiCode(idx).ModuleName, ""))
            objCommand.Parameters.AddWithValue("@MidiCode", If(arrayMidiCode(idx).MidiCode, ""))
            i = objCommand.ExecuteNonQuery()
        Next
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Moves one event, found by its row Id, to a new time and marker position. CInt rounds the
    ''' time to the nearest even integer on ties, so 12.5 becomes 12 and 13.5 becomes 14.
    ''' </summary>
    Private Sub UpdateRecordDeviceSequence(ByVal PathP As String, ByVal NameP As String, ByVal idMidi As Int32, ByVal TimeFromStart As Double, ByVal X_marker As Int32)
        Dim connetionString As String
        Dim Rows As Int32
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0

        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        ' crea i record in objCommand
        objCommand.CommandText = "UPDATE multi_midi SET TimeFromStart=" & CInt(TimeFromStart) & ",X_marker=" & X_marker & " WHERE Id=" & idMidi & ";"

        Rows = objCommand.ExecuteNonQuery()

        objConn.Close()
    End Sub

    ''' <summary>
    ''' Deletes the current song's events on the current channel only. This is the same delete that
    ''' WriteMidiSequence runs as its first step.
    ''' </summary>
    Private Sub DeleteAllRecordsSequence(ByVal PathP As String, ByVal NameP As String)
        Dim connetionString As String
        Dim Rows As Int32
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0

        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "DELETE FROM multi_midi WHERE (IdSong=" & idSongPublic & " AND ChannelNumber=" & ChannelNumber & ")"
        Rows = objCommand.ExecuteNonQuery()

        objConn.Close()
    End Sub

    ''' <summary>
    ''' Reads the current song's MidiFileName, then permanently deletes that file from
    ''' dirEseguibileData\WorkPath\MIDI if an .MDF file there contains the name.
    ''' </summary>
    Private Sub DeleteFileMidi(ByVal PathP As String, ByVal NameP As String)
        Dim connetionString As String
        Dim NomeMidiFile As String = ""

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"

        ' Creates Database connection.
        objConn = New SQLiteConnection(connetionString)

        ' Open Database connection.
        objConn.Open()

        ' Creates a command.
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "SELECT * FROM songs WHERE id=" & idSongPublic
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            NomeMidiFile = objReader("MidiFileName")
        Loop

        objConn.Close()

        For Each foundFile As String In My.Computer.FileSystem.GetFiles _
        (dirEseguibileData & "\WorkPath\MIDI\", FileIO.SearchOption.SearchTopLevelOnly, _
         "*.MDF")

            ' The full path is uppercased but the stored name is not, so only an uppercase name
            ' such as "M0000042.MDF" can match. The "" test stops an empty name, which Contains
            ' would find in every path, from matching.
            If NomeMidiFile <> "" AndAlso foundFile.ToUpper().Contains(NomeMidiFile) Then
                ' The file that gets deleted is built from the stored name, not from foundFile.
                My.Computer.FileSystem.DeleteFile(dirEseguibileData & "\WorkPath\MIDI\" & NomeMidiFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Deletes the single multi_midi row whose Id is given, whatever its song or channel.
    ''' </summary>
    Private Sub DeleteOneRecordSequence(ByVal PathP As String, ByVal NameP As String, ByVal idMidi As Int32)
        Dim connetionString As String
        Dim Rows As Int32
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "DELETE FROM multi_midi WHERE (Id=" & idMidi & ")"
        Rows = objCommand.ExecuteNonQuery()
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Lists each distinct ChannelNumber across the whole table, for all songs. It returns True
    ''' when there is at least one. With no As clause, the Boolean comes back boxed as Object.
    ''' </summary>
    Function FillArrayChannel(ByVal PathP As String, ByVal NameP As String, ByRef ArrayChannel() As Int32)
        Dim connetionString As String
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0
        ArrayChannel = Nothing
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        index_int = 0
        ' Selects all records.
        objCommand.CommandText = "SELECT DISTINCT ChannelNumber FROM multi_midi"

        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ReDim Preserve ArrayChannel(index_int)
            ArrayChannel(index_int) = objReader("ChannelNumber")
            index_int = index_int + 1
        Loop

        objConn.Close()

        Return (Not IsNothing(ArrayChannel))
    End Function

    ''' <summary>
    ''' Counts one song's events across all channels by reading every matching row.
    ''' </summary>
    Function ContaNumRecordsInMulti_midi(ByVal PathP As String, ByVal NameP As String, ByVal IdSong As Integer) As Integer
        Dim connetionString As String
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        index_int = 0
        ' Selects all records.
        objCommand.CommandText = "SELECT * FROM multi_midi WHERE idSong=" & IdSong

        ' Count records.
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            index_int = index_int + 1
        Loop

        objConn.Close()

        Return (index_int)
    End Function

    ''' <summary>
    ''' Empties multi_midi for every song and every channel.
    ''' </summary>
    Private Sub DeleteAllRecordsMultiMidi(ByVal PathP As String, ByVal NameP As String)
        Dim connetionString As String
        Dim Rows As Int32
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "DELETE FROM multi_midi"
        Rows = objCommand.ExecuteNonQuery()

        objConn.Close()
    End Sub

    ''' <summary>
    ''' Deletes one channel's events across every song.
    ''' </summary>
    Private Sub DeleteRecordsMultiMidi(ByVal PathP As String, ByVal NameP As String, ByVal channel As Integer)
        Dim connetionString As String
        Dim Rows As Int32
        Dim index_int As Int16

        connetionString = "Data Source=" & PathP & NameP & ";Version=3;"
        index_int = 0
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()

        objCommand.CommandText = "DELETE FROM multi_midi WHERE (ChannelNumber=" & channel & ")"
        Rows = objCommand.ExecuteNonQuery()

        objConn.Close()
    End Sub

    ''' <summary>
    ''' TimeFromStart is held as a String, so midi_constructor groups events by comparing the text
    ''' of their times.
    ''' </summary>
    Structure BlkMidiC
        Dim MidiCode As String
        Dim TimeFromStart As String
    End Structure
    ''' <summary>
    ''' Reads all of a song's events on every channel, in time order, and joins the codes of events
    ''' that share a time into one line. It writes the group count, then a code line and a time line
    ''' for each group. For example, rows (A,100), (B,100), (C,250) give "2","AB","100","C","250".
    ''' It returns False and leaves the array untouched when the song has no events.
    ''' </summary>
    Function midi_constructor(ByVal pathP As String, ByVal nameP As String, ByVal IdSong As Integer, ByRef ArrayMidiConstructor() As String) As Boolean
        Dim connetionString As String
        Dim ArrayBlkMidiC() As BlkMidiC = Nothing
        Dim idx, index_midiC_src, idxBlkMidiC, idz As Int16

        connetionString = "Data Source=" & pathP & nameP & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        midi_constructor = False

        ' Selects all records.
        objCommand.CommandText = "SELECT * FROM multi_midi WHERE idSong=" & IdSong & " ORDER BY TimeFromStart"

        ' ricavo per il songID a tutti i comandi midi in BlkMidiC
        objReader = objCommand.ExecuteReader()
        idx = 0
        Do While objReader.Read()
            ReDim Preserve ArrayBlkMidiC(idx)
            ArrayBlkMidiC(idx).MidiCode = objReader("MidiCode")
            ArrayBlkMidiC(idx).TimeFromStart = objReader("TImeFromStart")
            idx = idx + 1
        Loop
        objConn.Close()

        ' When no rows were read, the function jumps straight to the result without touching
        ' ArrayMidiConstructor.
        If idx <= 0 Then GoTo Fine

        'riordina la struttura e compatta i comandi MIDI che hanno uguale TimeFromStart
        index_midiC_src = 0 'idx (screening di ArrayBlkMidiC)
        idxBlkMidiC = 0 'idxBlkMidiC (indice di ArrayMidiConstructor)
        ' Slot 0 holds "0" until the number of groups is known. ReDim Preserve on the caller's
        ' array also cuts off any older, longer contents.
        ReDim Preserve ArrayMidiConstructor(idxBlkMidiC)
        ArrayMidiConstructor(idxBlkMidiC) = "0"
        idxBlkMidiC = idxBlkMidiC + 1

        Do While index_midiC_src <= UBound(ArrayBlkMidiC)
            ReDim Preserve ArrayMidiConstructor(idxBlkMidiC)
            ArrayMidiConstructor(idxBlkMidiC) = ArrayBlkMidiC(index_midiC_src).MidiCode
            idz = index_midiC_src

            ' idz stays on the first event of the group, and each following event with the same
            ' time is appended to it. Because the query sorts by time, equal times always sit next
            ' to each other.
            Do While index_midiC_src < UBound(ArrayBlkMidiC) AndAlso (ArrayBlkMidiC(idz).TimeFromStart = ArrayBlkMidiC(index_midiC_src + 1).TimeFromStart)
                ArrayMidiConstructor(idxBlkMidiC) = ArrayMidiConstructor(idxBlkMidiC) + ArrayBlkMidiC(index_midiC_src + 1).MidiCode
                index_midiC_src = index_midiC_src + 1
            Loop
            idxBlkMidiC = idxBlkMidiC + 1
            ReDim Preserve ArrayMidiConstructor(idxBlkMidiC)
            ' index_midiC_src now points at the last event of the group, whose time equals the
            ' group's time.
            ArrayMidiConstructor(idxBlkMidiC) = ArrayBlkMidiC(index_midiC_src).TimeFromStart

            idxBlkMidiC = idxBlkMidiC + 1
            index_midiC_src = index_midiC_src + 1
        Loop

        ' The array holds 1 plus 2 times the number of groups, so its UBound is always even and
        ' halving it gives the exact count. In the example, UBound 4 gives "2".
        ArrayMidiConstructor(0) = UBound(ArrayMidiConstructor) / 2

Fine:
        Return (idx > 0)
    End Function

    ''' <summary>
    ''' Shows msgWarning on the label passed in, or hides the label when SetWarning is False. With
    ''' timeOut, TimerWarning fires after timeSize milliseconds. The tick hides the form's
    ''' LabelWarning field, whichever label was passed here.
    ''' </summary>
    Private Sub outLabelWarning(ByRef LabelWarning As System.Windows.Forms.Label, Optional ByRef SetWarning As Boolean = True, Optional ByVal msgWarning As String = "-", Optional ByRef timeOut As Boolean = False, Optional ByRef timeSize As Integer = 2000, Optional ByVal noExit As Boolean = False)
        If SetWarning Then
            LabelWarning.Text = msgWarning
            LabelWarning.Visible = True
            If timeOut Then
                TimerWarning.Interval = timeSize
                TimerWarning.Start()
                If noExit Then
                    ' With noExit, the caller blocks here until the tick stops the timer.
                    ' Application.DoEvents keeps handling other UI events, including clicks, while
                    ' it waits.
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
    ''' Stopping the timer inside its own tick makes each warning fire once, and that stop is also
    ''' what ends the wait loop in outLabelWarning.
    ''' </summary>
    Private Sub TimerWarning_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWarning.Tick
        LabelWarning.Text = ""
        LabelWarning.Visible = False
        TimerWarning.Stop()
    End Sub

    ''' <summary>
    ''' InCodeName is True only while the pointer is over TextBoxCodeName.
    ''' </summary>
    Private Sub TextBoxCodeName_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCodeName.MouseEnter
        InCodeName = True
    End Sub

    Private Sub TextBoxCodeName_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCodeName.MouseLeave
        InCodeName = False
    End Sub

    ''' <summary>
    ''' The file name pads the song id to at least seven digits, so 42 gives "M0000042.MDF". Each
    ''' array element becomes one line of the file. When the song has no events, nothing is written
    ''' and the songs row is left as it is.
    ''' </summary>
    Private Sub UpdateMDF()
        MidiFile = "M" & Format(idSongPublic, "000000#") & ".MDF"

        ' CALCOLO del file MIDI
        If midi_constructor(pathProject, nameProject, idSongPublic, arrayMidiConstructor) Then
            My.Computer.FileSystem.CreateDirectory(pathProject & "Midi\")
            IO.File.WriteAllLines(pathProject & "\Midi\" & MidiFile, arrayMidiConstructor)
            'AGGiorna il file MIDI nel database (lo propone nella waveLIST)
            UpdateMidi(pathProject, nameProject, idSongPublic, True, MidiFile)
        End If

    End Sub

    ''' <summary>
    ''' Saves are deferred: WriteMDF_OK can be set many times between ticks, but the file is rebuilt
    ''' only once per tick. The flag is cleared after UpdateMDF, so if UpdateMDF throws, the flag
    ''' stays set and the next tick tries again.
    ''' </summary>
    Private Sub TimerWriteMDF_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWriteMDF.Tick
        If WriteMDF_OK Then
            UpdateMDF()
            WriteMDF_OK = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the form's pathProject and nameProject rather than parameters. It returns the
    ''' MidiFileName of the song with that Id, or "" when there is no such row.
    ''' </summary>
    Public Function GetMidiFileName(ByVal IdSong As Integer) As String
        Dim connetionString As String
        Dim ReturnNameMidi As String
        ReturnNameMidi = ""
        connetionString = "Data Source=" & pathProject & nameProject & ";Version=3;"
        objConn = New SQLiteConnection(connetionString)
        objConn.Open()
        objCommand = objConn.CreateCommand()
        objCommand.CommandText = "SELECT * FROM songs WHERE Id =" & IdSong

        ' Count records.
        objReader = objCommand.ExecuteReader()
        Do While objReader.Read()
            ReturnNameMidi = objReader("MidiFileName")
        Loop
        objConn.Close()

        Return ReturnNameMidi
    End Function
End Class
