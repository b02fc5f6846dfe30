' Utility routines for a media player: reading song and playlist rows from an SQLite file,
' measuring and truncating text, padding hex strings, rounding a form's outline, sizing and
' copying directories, and loading private font files onto labels. The three database methods
' reuse the class-level connection, command and reader fields, and each opens its own connection
' and closes it before returning. search_id_song yields the row id that fill_all_items_of_song
' then loads into a BlockSong. Measure is the width primitive behind StringTruncate and
' char_detect. The private font collection is kept for the object's lifetime and grows with every
' SetFont call.
Imports System.Data.SQLite
Imports System.Drawing
Imports System.Drawing.FontFamily
Imports System.Drawing.Text
Imports System.Windows.Forms


Public Class ClassPMS_Support
    ''' <summary>
    ''' Each database method overwrites these three fields on every call, so they hold only the
    ''' objects from the most recent query.
    ''' </summary>
    Dim objConn As SQLiteConnection
    Dim objCommand As SQLiteCommand
    Dim objReader As SQLiteDataReader

    ''' <summary>
    ''' Fonts assigned by SetFont take their family from this collection, so it has to outlive the
    ''' labels that use them.
    ''' </summary>
    Dim pfc As New PrivateFontCollection

    ''' <summary>
    ''' fill_all_items_of_song has a ByRef parameter with this same name, which shadows this field.
    ''' The field changes only if a caller passes it in explicitly.
    ''' </summary>
    Public StructureSong As BlockSong

    ''' <summary>
    ''' fill_all_items_of_song fills every field from the songs column of the same name, except
    ''' Loop_, which reads the column "Loop".
    ''' </summary>
    Structure BlockSong
        Public idPLIST As String
        Public idSong As String
        Public SongName As String
        Public Audio1 As Integer
        Public Audio1FileName As String
        Public BitRateSong1 As Integer
        Public NbytesLengthSong1 As Double
        Public NsecTimeSong1 As Integer
        Public Audio2 As Integer
        Public Audio2FileName As String
        Public BitRateSong2 As Integer
        Public NbytesLengthSong2 As Double
        Public NsecTimeSong2 As Integer
        Public Midi As Integer
        Public MidiFileName As String
        Public Loop_ As Integer
        Public NLoop As Integer
        Public ContinueNextSong As Integer
        Public NsecPause As Integer
        Public Author As String
        Public Genre As String
        Public Album As String
        Public CoverPage As String
        Public CoverPage1Visible As Boolean
        Public CoverPage2Visible As Boolean
        Public CoverPage3Visible As Boolean
        Public SongSequence As Integer
        Public AutomationManual1 As Boolean
        Public AutomationManual2 As Boolean
        Public AutomationManual3 As Boolean
        Public TypeDevice1 As String
        Public TypeDevice2 As String
        Public TypeDevice3 As String
        Public PrimarySample As Integer
        Public AccentSample As Integer
        Public NumBeat As Integer
        Public DenBeat As Integer
        Public BPM As Integer
    End Structure

    ''' <summary>
    ''' Has no declared return type, so it returns Object: the argument unchanged, or "" when it is
    ''' DBNull or Nothing.
    ''' </summary>
    Public Function n(ByVal arg)
        n = arg

        If IsDBNull(arg) Then
            n = ""
        End If

        If IsNothing(arg) Then
            n = ""
        End If
    End Function

    ''' <summary>
    ''' Pads the hex text to the width given by cifre. For 255 with 4 the result is "FF", which
    ''' becomes "00FF". For 10 with 2 the result is "0A". Any width other than 2 or 4 gives "".
    ''' </summary>
    Public Function HEX32(ByVal valInt As Integer, ByVal cifre As Short) As String
        Dim HexValue As String = Hex(valInt)

        Select Case cifre
            Case 4
                If valInt < 16 Then
                    Return "000" & HexValue
                ElseIf valInt < 256 Then
                    Return "00" & HexValue
                ElseIf valInt < 4096 Then
                    Return "0" & HexValue
                Else
                    ' No padding or truncation happens here, so for 4 a value of 65536 gives
                    ' "10000", and for 2 a value of 300 gives "12C".
                    Return Hex(valInt)
                End If
            Case 2
                If valInt < 16 Then
                    Return "0" & HexValue
                Else
                    Return Hex(valInt)
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Builds a closed rounded-rectangle path from four 90-degree arcs and the straight edges
    ''' between them, then sets it as the form's region.
    ''' </summary>
    Public Sub ArrotondaFormGen(ByVal MyForm As System.Windows.Forms.Form, ByVal radius As Integer)
        Dim PtLeftUpperBegin As Point
        Dim PtRightUpperBegin As Point
        Dim PtLeftDownsBegin As Point
        Dim PtRightDownsBegin As Point
        Dim PtLeftUpperEnd As Point
        Dim PtRightDownsEnd As Point
        Dim RGpath As System.Drawing.Drawing2D.GraphicsPath
        Dim PtRightUpperEnd As Point
        Dim PtRightDownsEnd2 As Point

        Dim x = 0
        Dim y = 0


        ' Subtracting 1 makes the right and bottom edges fall on the last pixel column and row.
        ' For a 200x100 form with radius 10, width is 199 and height is 99, so the top edge runs
        ' from (10,0) to (189,0).
        Dim width = MyForm.Width - x - 1
        Dim height = MyForm.Height - y - 1


        RGpath = New System.Drawing.Drawing2D.GraphicsPath()


        PtRightUpperBegin = New Point(x + radius, y)
        PtLeftUpperBegin = New Point(width - radius, y)

        PtRightDownsBegin = New Point(x + radius, height)
        PtLeftDownsBegin = New Point(width - radius, height)

        PtLeftUpperEnd = New Point(x, radius + y)
        PtRightDownsEnd2 = New Point(width, height - radius)

        PtRightUpperEnd = New Point(width, y + radius)
        PtRightDownsEnd = New Point(width, height - radius)


        ' The corner arcs start at 180, 270, 0 and 90 degrees in turn, which traces top-left,
        ' top-right, bottom-right and bottom-left clockwise.
        RGpath.AddArc(x, y, radius * 2, radius * 2, 180, 90)
        RGpath.AddLine(PtRightUpperBegin, PtLeftUpperBegin)

        RGpath.AddArc(width - (radius * 2), y, radius * 2, radius * 2, 270, 90)
        RGpath.AddLine(PtRightDownsEnd, PtRightUpperEnd)

        RGpath.AddArc(width - (radius * 2), height - (radius * 2), radius * 2, radius * 2, 0, 90)

        RGpath.AddLine(PtLeftDownsBegin, PtRightDownsBegin)

        RGpath.AddArc(x, height - (radius * 2), radius * 2, radius * 2, 90, 90)
        RGpath.AddLine(PtLeftUpperEnd, PtRightDownsEnd2)

        ' Parts of the form outside this region are neither painted nor hit-tested.
        MyForm.Region = New Region(RGpath)
    End Sub

    ''' <summary>
    ''' Grows a prefix one character at a time, measuring each in Arial 9, until it reaches MaxPixel
    ''' or the loop reaches the last character.
    ''' </summary>
    Public Function StringTruncate(ByVal StringValue As String, ByVal MaxPixel As Integer) As String
        Dim Len As Short
        Dim Width As Short

        If StringValue <> "" Then
            Len = 1
            Width = 0

            Do
                ' Width is a Short while Measure expects a Single ByRef, so the measured value is
                ' converted and copied back rounded.
                Measure(StringValue.Substring(0, Len), "Arial", 9, Width)
                Len += 1
            Loop While Width < MaxPixel And Len < StringValue.Length

            ' Len was incremented after the last measurement, so the prefix returned is one
            ' character longer than the last one measured. If the first character alone already
            ' reaches MaxPixel, Len is 2 and the whole string is returned.
            If Len > 2 Then
                Return (StringValue.Substring(0, Len))
            Else
                Return (StringValue)
            End If
        Else
            ' A Nothing argument also lands here, because VB string comparison treats Nothing as
            ' equal to "".
            MsgBox("Stringa vuota")
            Return ("")
        End If
    End Function

    ''' <summary>
    ''' Returns the widest measured width among the strings, using the given font name and size, and
    ''' writes each width to the console.
    ''' </summary>
    Public Function char_detect(ByVal arrayChar() As String, ByVal charName As String, ByVal sizeChar As Single) As Short
        Dim width As Single = 0
        Dim widthPlus As Single = 0
        Dim index As Short

        For index = 0 To UBound(arrayChar)
            Measure(arrayChar(index), charName, sizeChar, width)
            Console.WriteLine(width)
            If width > widthPlus Then
                widthPlus = width
            End If
        Next

        ' For an empty array UBound is -1, so the loop does not run and the result is 0. The
        ' Single maximum is rounded when it is converted to the Short return type.
        Return (widthPlus)
    End Function

    ''' <summary>
    ''' Measures a string's width in a given font and returns it through the ByRef Width argument.
    ''' </summary>
    Public Sub Measure(ByVal BannerText As String, _
                       ByVal FontName As String, _
                       ByVal FontSize As Single, _
                       ByRef Width As Single)
        ' See how wide the text string would be.

        Dim ban_font As New Font(FontName, FontSize)
        ' The 1x1 bitmap exists only to provide a Graphics object for MeasureString. Its size does
        ' not affect the measurement.
        Dim bm As New Bitmap(1, 1, _
            Imaging.PixelFormat.Format32bppArgb)
        Dim gr As Graphics = Graphics.FromImage(bm)
        Dim string_size As SizeF

        string_size = gr.MeasureString(BannerText, ban_font)

        Width = string_size.Width

        gr.Dispose()
        bm.Dispose()
        ban_font.Dispose()
    End Sub

    ''' <summary>
    ''' Adds up file lengths in bytes under sPath, and also in all subdirectories when bRecursive is
    ''' set.
    ''' </summary>
    Public Function DirectorySize(ByVal sPath As String, ByVal bRecursive As Boolean) As Long
        Dim flen As Long = 0
        Dim di As New System.IO.DirectoryInfo(sPath)

        Try
            For Each fi As System.IO.FileInfo In di.GetFiles()
                flen = flen + fi.Length
            Next
            If bRecursive Then
                For Each cdi As System.IO.DirectoryInfo In di.GetDirectories()
                    ' A failure inside a subdirectory is caught by that recursive call, which
                    ' returns 0, so only that subtree drops out of the total.
                    flen = flen + DirectorySize(cdi.FullName, True)
                Next
            End If
            Return flen
        Catch e As System.IO.FileNotFoundException
            ' Do nothing!
        Catch e As Exception
            ' A failure at this level discards the partial sum. The FileNotFoundException branch
            ' also ends the function with the Long default of 0.
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Recreates sourcePath under destinationPath, creating missing folders and recursing into each
    ''' subdirectory. Any exception propagates to the caller.
    ''' </summary>
    Public Sub CopyDirectory(ByVal sourcePath As String, ByVal destinationPath As String)
        Dim info As New System.IO.DirectoryInfo(sourcePath)
        If Not System.IO.Directory.Exists(destinationPath) Then
            System.IO.Directory.CreateDirectory(destinationPath)
        End If

        Dim fsinfos As System.IO.FileSystemInfo() = info.GetFileSystemInfos()
        For Each fsinfo As System.IO.FileSystemInfo In fsinfos
            Dim destName As String = System.IO.Path.Combine(destinationPath, fsinfo.Name)

            If TypeOf fsinfo Is System.IO.FileInfo Then
                ' Existing files with the same name are overwritten. Files already in the
                ' destination that have no counterpart in the source are left in place.
                System.IO.File.Copy(fsinfo.FullName, destName, True)
            Else
                CopyDirectory(fsinfo.FullName, destName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every call adds the file to the shared collection, and the label's font is built from the
    ''' family of that file, found by its name. Errors show a message box instead of being thrown.
    ''' </summary>
    Public Sub SetFont(ByVal FontFIleName As String, ByRef LabelName As Label, ByVal LabelSize As Single, ByVal LabelStyle As FontStyle)
        If My.Computer.FileSystem.FileExists(FontFIleName) Then
            Try
                pfc.AddFontFile(FontFIleName)
                ' The temporary collection holds only this file, so its first family gives the
                ' family name to look up in pfc.
                Dim added As New PrivateFontCollection
                added.AddFontFile(FontFIleName)
                ' The family comes from pfc, not from the temporary collection disposed next. If
                ' no name matches, Find returns Nothing, the Font constructor throws, and the
                ' Catch shows the message.
                LabelName.Font = New Font(Array.Find(pfc.Families, Function(f) f.Name = added.Families(0).Name), LabelSize, LabelStyle)
                added.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("FIle nt exists")
        End If
    End Sub

    Public Function search_id_song(ByVal PathP As String, _
                                   ByVal NameP As String, _
                                   ByVal idPLIST As String, _
                                   ByVal idSong As String, _
                                   ByRef id As Integer) As Boolean
        Dim connectionString As String
        Dim nr As Short = 0

        Try
            ' PathP and NameP are joined with no separator, so PathP must already end with a
            ' directory separator.
            connectionString = "Data Source=" & PathP & NameP & ";Version=3;"
            objConn = New SQLiteConnection(connectionString)
            objConn.Open()
            objCommand = objConn.CreateCommand

            ' Both ids are passed as parameters rather than concatenated into the SQL text.
            objCommand.CommandText = "SELECT * FROM songs WHERE idPLIST=@idPLIST AND idSong=@idSong"
            objCommand.Parameters.AddWithValue("@idPLIST", idPLIST)
            objCommand.Parameters.AddWithValue("@idSong", idSong)

            objReader = objCommand.ExecuteReader()
            Do While objReader.Read()
                ' When several rows match, id ends up with the last row's value. When none match,
                ' the caller's value is left unchanged.
                id = objReader("id")
                nr = nr + 1
            Loop

            objConn.Close()
        Catch ex As Exception
            objConn.Close()
            ' The -1 marker makes the return value False, just as no match does.
            nr = -1
        End Try

        ' Only one or more matches give True: no match and the error value -1 both give False.
        Return (nr > 0)

    End Function

    ''' <summary>
    ''' Loads the songs row whose id matches into the ByRef structure. Returns the number of rows
    ''' read, or -1 on any error.
    ''' </summary>
    Public Function fill_all_items_of_song(ByVal PathP As String, _
                                           ByVal NameP As String, _
                                           ByVal id As Integer, _
                                           ByRef StructureSong As BlockSong)

        Dim connectionString As String
        Dim nr As Short = 0

        Try
            connectionString = "Data Source=" & PathP & NameP & ";Version=3;"
            objConn = New SQLiteConnection(connectionString)
            objConn.Open()
            objCommand = objConn.CreateCommand

            ' id is an Integer, so the concatenated text can contain only digits and an optional
            ' minus sign.
            objCommand.CommandText = "SELECT * FROM songs WHERE id=" & id

            objReader = objCommand.ExecuteReader()
            Do While objReader.Read()
                ' A NULL column yields DBNull, and assigning it to these typed fields throws. The
                ' result is then -1, with the fields before that column already overwritten.
                StructureSong.idPLIST = objReader("idPLIST")
                StructureSong.idSong = objReader("idSong")
                StructureSong.SongName = objReader("SongName")
                StructureSong.Audio1 = objReader("Audio1")
                StructureSong.Audio1FileName = objReader("Audio1FileName")
                StructureSong.BitRateSong1 = objReader("BitRateSong1")
                StructureSong.NbytesLengthSong1 = objReader("NbytesLengthSong1")
                StructureSong.NsecTimeSong1 = objReader("NsecTimeSong1")
                StructureSong.Audio2 = objReader("Audio2")
                StructureSong.Audio2FileName = objReader("Audio2FileName")
                StructureSong.BitRateSong2 = objReader("BitRateSong2")
                StructureSong.NbytesLengthSong2 = objReader("NbytesLengthSong2")
                StructureSong.NsecTimeSong2 = objReader("NsecTimeSong2")
                StructureSong.Midi = objReader("Midi")
                StructureSong.MidiFileName = objReader("MidiFileName")
                StructureSong.Loop_ = objReader("Loop")
                StructureSong.NLoop = objReader("NLoop")
                StructureSong.ContinueNextSong = objReader("ContinueNextSong")
                StructureSong.NsecPause = objReader("NsecPause")
                StructureSong.Author = objReader("Author")
                StructureSong.Genre = objReader("Genre")
                StructureSong.Album = objReader("Album")
                StructureSong.CoverPage = objReader("CoverPage")
                StructureSong.CoverPage1Visible = objReader("CoverPage1Visible")
                StructureSong.CoverPage2Visible = objReader("CoverPage2Visible")
                StructureSong.CoverPage3Visible = objReader("CoverPage3Visible")
                StructureSong.SongSequence = objReader("SongSequence")
                StructureSong.AutomationManual1 = objReader("AutomationManual1")
                StructureSong.AutomationManual2 = objReader("AutomationManual2")
                StructureSong.AutomationManual3 = objReader("AutomationManual3")
                StructureSong.TypeDevice1 = objReader("TypeDevice1")
                StructureSong.TypeDevice2 = objReader("TypeDevice2")
                StructureSong.TypeDevice3 = objReader("TypeDevice3")
                StructureSong.PrimarySample = objReader("PrimarySample")
                StructureSong.AccentSample = objReader("AccentSample")
                StructureSong.NumBeat = objReader("NumBeat")
                StructureSong.DenBeat = objReader("DenBeat")
                StructureSong.BPM = objReader("BPM")
                nr = nr + 1
            Loop

            objConn.Close()
        Catch ex As Exception
            objConn.Close()
            nr = -1
        End Try

        ' With no declared return type, the Short count is returned boxed as Object.
        Return (nr)

    End Function

    ''' <summary>
    ''' Copies the PListName column of every plist row into ArrayInternal and returns the number of
    ''' rows copied.
    ''' </summary>
    Public Function fillPListName(ByVal PathP As String, _
                                  ByVal NameP As String, _
                                  ByRef ArrayInternal() As String) As Short
        Dim connectionString As String
        Dim nr As Short
        nr = 0
        connectionString = "Data Source=" & PathP & NameP & ";Version=3;"
        objConn = New SQLiteConnection(connectionString)
        ' The connection is opened outside the Try, so a failure to open propagates, while any
        ' later failure still closes the connection in the Finally block.
        objConn.Open()
        Try
            objCommand = objConn.CreateCommand
            objCommand.CommandText = "SELECT * FROM plist"
            objReader = objCommand.ExecuteReader()
            Do While objReader.Read()
                ' The array grows by one element per row, keeping the earlier names.
                ReDim Preserve ArrayInternal(nr)
                ArrayInternal(nr) = objReader("PListName")
                nr = nr + 1
            Loop
        Finally
            objConn.Close()
        End Try
        ' When the table is empty the result is 0 and ArrayInternal is left as the caller passed
        ' it.
        Return (nr)
    End Function

End Class
