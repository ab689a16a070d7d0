' Reads the first picture embedded in a TagLib file's tag and turns its raw bytes into a drawing
' image, returning Nothing when the tag holds no pictures.
Imports TagLib

Module CoverArt

    Public Function GetAlbumArt(ByRef mp3file As File) As System.Drawing.Image
        If mp3file.Tag.Pictures.Length > 0 Then
            Dim bin As IPicture = mp3file.Tag.Pictures(0)
            Dim stream As IO.MemoryStream = New IO.MemoryStream(bin.Data.Data)
            Using stream
                stream.Seek(0, IO.SeekOrigin.Begin)
                Return System.Drawing.Image.FromStream(stream)
            End Using
        Else
            Return Nothing
        End If
    End Function

End Module
