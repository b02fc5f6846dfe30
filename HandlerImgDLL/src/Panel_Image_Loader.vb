Imports System.Drawing

''' <summary>
''' The pictures of the programs, embedded in this library by group ("ALL", "devices_handler",
''' "midi_handler", "preview_handler", "PMS"). The art is not part of this code base: each picture is a
''' plain placeholder.
''' </summary>
Public Module Panel_Image_Loader

    ''' <summary>
    ''' The picture named name of the group, or Nothing when the group has no such picture.
    ''' </summary>
    Public Function ImgByResources(ByVal name As String, ByVal group As String) As Image
        Dim stream As IO.Stream = GetType(Panel_Image_Loader).Assembly.GetManifestResourceStream(group & "." & name & ".png")

        If stream Is Nothing Then
            Return Nothing
        End If
        Return Image.FromStream(stream)
    End Function

End Module

Public Class ClassPMS

    Public Function ImgByResources(ByVal name As String, ByVal group As String) As Image
        Return Panel_Image_Loader.ImgByResources(name, group)
    End Function

End Class
