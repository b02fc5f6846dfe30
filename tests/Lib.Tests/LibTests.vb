Imports System.Data.SQLite
Imports System.IO
Imports PMS_SupportDLL

''' <summary>
''' Library 002 and HandlerImgDLL, through their own code, on a database made from schema.sql.
''' </summary>
Public Class LibTests
    ''' <summary>
    ''' A new folder for each test instance; xUnit makes one instance per test, so each test gets
    ''' its own database. The trailing slash is needed because the library joins folder and file
    ''' name directly.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "libtests_" & Guid.NewGuid().ToString("N")) & "/"
    Private Const DB As String = "project.db"
    Private ReadOnly support As New ClassPMS_Support

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' schema.sql is read from the test output folder and run through Exec with no values, so
        ' nothing is bound.
        Dim schema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
        Using conn As New SQLiteConnection("Data Source=" & folder & DB & ";Version=3;")
            conn.Open()
            Exec(conn, schema)
            Exec(conn, "INSERT INTO plist (PListName) VALUES (@a), (@b)", "Rock", "Empty")
            ' Columns and values pair by position, 38 of each. idPLIST 1 and idSong 2 put this
            ' song, the first row, second in playlist 1.
            Dim columns() As String = {"idPLIST", "idSong", "SongName", "Audio1", "Audio1FileName", "BitRateSong1",
                "NbytesLengthSong1", "NsecTimeSong1", "Audio2", "Audio2FileName", "BitRateSong2", "NbytesLengthSong2",
                "NsecTimeSong2", "Midi", "MidiFileName", "Loop", "NLoop", "ContinueNextSong", "NsecPause", "Author",
                "Genre", "Album", "CoverPage", "CoverPage1Visible", "CoverPage2Visible", "CoverPage3Visible",
                "SongSequence", "AutomationManual1", "AutomationManual2", "AutomationManual3", "TypeDevice1",
                "TypeDevice2", "TypeDevice3", "PrimarySample", "AccentSample", "NumBeat", "DenBeat", "BPM"}
            Dim values() As Object = {"1", "2", "Intro", 1, "intro.wav", 128, 4000, 95, 0, "", 0, 0,
                0, 1, "intro.MDF", 1, 3, 0, 5, "Band", "Rock", "First", "cover.png", 1, 0, 0,
                2, 1, 0, 1, "T", "I", "V", 0, 0, 4, 4, 96}
            ' Builds @idPLIST,@idSong,... so that Exec binds the values in column order.
            Exec(conn, "INSERT INTO songs (" & String.Join(",", columns) & ") VALUES (@" & String.Join(",@", columns) & ")", values)
        End Using
    End Sub

    Private Shared Sub Exec(conn As SQLiteConnection, sql As String, ParamArray values() As Object)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            ' Parameter names are taken from the SQL text in order of appearance and paired with
            ' values by index. With fewer values than names, the remaining names stay unbound.
            Dim names = System.Text.RegularExpressions.Regex.Matches(sql, "@\w+")
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue(names(i).Value, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub SongIsFoundByPlaylistAndSongThenLoaded()
        ' Starts at -5 so the tests show that id is set on a match and left alone otherwise.
        Dim id As Integer = -5
        ' Playlist 1 with song number 2 matches the only row, whose id is 1.
        Assert.True(support.search_id_song(folder, DB, "1", "2", id))
        Assert.Equal(1, id)

        Dim song As ClassPMS_Support.BlockSong
        Assert.Equal(1, support.fill_all_items_of_song(folder, DB, id, song))
        Assert.Equal("Intro", song.SongName)
        Assert.Equal("intro.wav", song.Audio1FileName)
        Assert.Equal(3, song.NLoop)
        ' Loop_ holds the Loop column, since Loop is a Visual Basic keyword.
        Assert.Equal(1, song.Loop_)
        Assert.True(song.CoverPage1Visible)
        Assert.False(song.AutomationManual2)
        Assert.Equal("V", song.TypeDevice3)
        Assert.Equal(4, song.DenBeat)
        Assert.Equal(96, song.BPM)
    End Sub

    <Fact>
    Public Sub SongThatMatchesNothing()
        Dim id As Integer = -5
        Assert.False(support.search_id_song(folder, DB, "1", "9", id))
        Assert.Equal(-5, id)
        Dim song As ClassPMS_Support.BlockSong
        ' No row with id 42 gives 0. A missing database gives False from the search and -1 from
        ' the load.
        Assert.Equal(0, support.fill_all_items_of_song(folder, DB, 42, song))
        Assert.False(support.search_id_song(folder, "missing.db", "1", "2", id), "an error is no match")
        Assert.Equal(-1, support.fill_all_items_of_song(folder, "missing.db", 1, song))
    End Sub

    <Fact>
    Public Sub PlaylistNames()
        Dim names() As String = Nothing
        Assert.Equal(2, support.fillPListName(folder, DB, names))
        ' Names come back in insertion order.
        Assert.Equal({"Rock", "Empty"}, names)
    End Sub

    <Fact>
    Public Sub SetFontGivesTheLabelTheFamilyOfTheFileJustGiven()
        Dim label As New System.Windows.Forms.Label
        ' Needs the Liberation font files at these system paths. The second call must replace the
        ' family, not keep the first one.
        support.SetFont("/usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf", label, 20, System.Drawing.FontStyle.Bold)
        Assert.Equal("Liberation Sans", label.Font.Name)
        support.SetFont("/usr/share/fonts/truetype/liberation/LiberationSerif-Regular.ttf", label, 20, System.Drawing.FontStyle.Bold)
        Assert.Equal("Liberation Serif", label.Font.Name)
    End Sub

    <Fact>
    Public Sub Hex32Widths()
        ' Zeros pad values up to the width, and longer values are not cut: 65536 at width 4 gives
        ' 10000, and 511 at width 2 gives 1FF. Width 3 gives an empty string.
        Assert.Equal("00FF", support.HEX32(255, 4))
        Assert.Equal("0ABC", support.HEX32(2748, 4))
        Assert.Equal("10000", support.HEX32(65536, 4))
        Assert.Equal("05", support.HEX32(5, 2))
        Assert.Equal("1FF", support.HEX32(511, 2))
        Assert.Equal("", support.HEX32(5, 3))
    End Sub

    <Fact>
    Public Sub CopyDirectoryThenDirectorySize()
        Directory.CreateDirectory(folder & "src/sub")
        ' 100 bytes at the top and 50 in sub: 150 counting subfolders, 100 without them, and 0 for
        ' a folder that does not exist.
        File.WriteAllBytes(folder & "src/a.bin", New Byte(99) {})
        File.WriteAllBytes(folder & "src/sub/b.bin", New Byte(49) {})
        support.CopyDirectory(folder & "src", folder & "dst")
        Assert.Equal(150L, support.DirectorySize(folder & "dst", True))
        Assert.Equal(100L, support.DirectorySize(folder & "dst", False))
        Assert.Equal(0L, support.DirectorySize(folder & "nowhere", True))
    End Sub

    <Fact>
    Public Sub PictureIsLookedUpInItsGroup()
        Dim classPMS As New HandlerImgDLL.ClassPMS
        ' Images are looked up by group and name. midi_handler is found in SEQUENCE and ALL is
        ' not, yet NO with ALL gives an image through HandlerImgDLL.ImgByResources.
        Assert.NotNull(classPMS.ImgByResources("SEQUENCE", "midi_handler"))
        Assert.Null(classPMS.ImgByResources("SEQUENCE", "ALL"))
        Assert.NotNull(HandlerImgDLL.ImgByResources("NO", "ALL"))
    End Sub
End Class
