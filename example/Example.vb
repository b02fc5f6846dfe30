' Calls library 002 on a project: Example.exe <project folder> <database file> [song id]
Module Example
    ''' <summary>
    ''' args(0) is the project folder and args(1) is the database file.
    ''' </summary>
    Sub Main(args() As String)
        Dim support As New PMS_SupportDLL.ClassPMS_Support
        Dim names() As String = {}
        Console.WriteLine("fillPListName: " & support.fillPListName(args(0), args(1), names) & " " & String.Join(", ", names))

        Dim song As PMS_SupportDLL.ClassPMS_Support.BlockSong
        ' Without a third argument, the song id defaults to 1.
        Dim result = support.fill_all_items_of_song(args(0), args(1), If(args.Length > 2, CInt(args(2)), 1), song)
        Console.WriteLine("fill_all_items_of_song: " & result)
        ' Reflection prints each public field of the song, so new BlockSong fields show up without
        ' changing this loop.
        For Each field In GetType(PMS_SupportDLL.ClassPMS_Support.BlockSong).GetFields()
            Console.WriteLine("  " & field.Name & " = " & Convert.ToString(field.GetValue(song)))
        Next
    End Sub
End Module
