Partial Module FileListColumns

    Partial Public NotInheritable Class ImageListHolder

        ''' <summary>
        ''' The small-list index for a name. A key the list already holds, such as the images
        ''' ConfigureFileList adds, is used as it is; any other name stands for its file type, whose
        ''' shell icon is added to both lists under the extension the first time, or the
        ''' placeholder where the shell gives none.
        ''' </summary>
        Public Function GetImageIndex(name As String) As Integer
            Dim key As String = If(SmallImages().ContainsKey(name), name, "." & AppUtils.GetExtension(name).ToLower)
            If Not SmallImages().ContainsKey(key) Then
                Dim image As Image = ImageResources.Image037
                Try
                    Using ico As Icon = NativeFileApi.GetFileIcon(name, False, False)
                        image = ico.ToBitmap
                    End Using
                Catch
                End Try
                SmallImages().Add(key, image)
                LargeImages().Add(key, image)
            End If
            Return SmallImages().IndexOfKey(key)
        End Function

        ''' <summary>
        ''' Expanded mode: the large-list index of a file's own picture, made once per path, checked
        ''' state and archive index. A file on disk becomes a thumbnail, or the placeholder when no
        ''' loader reads it; a file inside an archive shows its type's icon with the folder badge.
        ''' Checked files get the overlay.
        ''' </summary>
        Public Function GetImageIndex(path As String, isChecked As Boolean, zipIndex As Integer) As Integer
            Dim key As String = path & "|" & isChecked & "|" & zipIndex
            If Not LargeImages().ContainsKey(key) Then
                If zipIndex > -1 Then
                    LargeImages().Add(key, LoadThumbnailFromSource(path, isChecked, True))
                ElseIf FreeImageAPI.FreeImage.IsAvailable() Then
                    LargeImages().Add(key, LoadThumbnail(path, isChecked, False))
                Else
                    LargeImages().Add(key, LoadBitmapThumbnail(path, isChecked, False))
                End If
            End If
            Return LargeImages().IndexOfKey(key)
        End Function

    End Class

End Module
