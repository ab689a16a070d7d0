Imports FreeImageAPI

''' <summary>
''' Loads pictures through FreeImage and hands them back as GDI+ bitmaps. The FreeImage handles
''' never outlive a call.
''' </summary>
Public NotInheritable Class ImageLoader2

    Dim _bm As FIBITMAP
    Dim _tb As FIBITMAP

    ''' <summary>
    ''' Load an image file and perform a TMO (Reduce contrast)
    ''' </summary>
    ''' <param name="getTags">Whether to return the image's metadata</param>
    Public Function LoadBitmapWithInfo(ByVal FileName As String, ByRef outBmp As Bitmap, ByVal getTags As Boolean, ByRef outTag As ImageMetadata) As Boolean
        Try


            ' The file is always read as camera RAW, then tone-mapped with gamma 1 and exposure 0
            ' so the result fits a displayable range.
            _bm = FreeImage.LoadEx(FileName, FREE_IMAGE_FORMAT.FIF_RAW)
            _tb = FreeImage.TmoDrago03(_bm, 1, 0)
            outBmp = FreeImage.GetBitmap(_tb)
            ' Both handles are unloaded and nulled right after conversion, so only outBmp survives
            ' the call.
            FreeImage.Unload(_bm)
            _bm.SetNull()
            FreeImage.Unload(_tb)
            _tb.SetNull()

            If getTags Then

                Dim imgToRead As System.Drawing.Image
                imgToRead = outBmp
                outTag = New ImageMetadata
                outTag.FilePath = FileName
                ' Tags come from the converted bitmap, not re-read from the file.
                If imgToRead.PropertyItems IsNot Nothing Then outTag.ReadImage(imgToRead)

            End If
            Return True
        Catch
            Return False
        Finally
            FreeImage.UnloadEx(_bm)
            FreeImage.UnloadEx(_tb)
        End Try
    End Function

    ''' <summary>
    ''' Load an image file to find out its dimensions
    ''' </summary>
    Public Function GetImageSize(ByVal FileName As String) As Size
        ' LOAD_NOPIXELS reads only the header. Errors are not caught and reach the caller.
        Using bmp As New FreeImageAPI.FreeImageBitmap(FileName, FREE_IMAGE_LOAD_FLAGS.LOAD_NOPIXELS)
            Return bmp.Size
        End Using
    End Function
    ''' <summary>
    ''' Load an image file
    ''' </summary>
    Public Function TryLoadBitmap(ByVal FileName As String, ByRef outBmp As Bitmap) As Boolean
        Try
            Dim bm As FIBITMAP
            ' The format is detected from the file, and JPEG_FAST trades some quality for decode
            ' speed.
            bm = FreeImage.LoadEx(FileName, FREE_IMAGE_LOAD_FLAGS.JPEG_FAST)
            Try
                outBmp = FreeImage.GetBitmap(bm)
            Finally
                FreeImage.Unload(bm)
                bm.SetNull()
            End Try
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Read an image's metadata
    ''' </summary>
    Public Shared Function ReadImageInfo(ByVal FileName As String, ByRef outTag As ImageMetadata) As Boolean

        ' Returns True or throws, never False.
        Using bm As New FreeImageAPI.FreeImageBitmap(FileName, FREE_IMAGE_LOAD_FLAGS.LOAD_NOPIXELS)

            outTag = New ImageMetadata
            outTag.FilePath = FileName
            outTag.ReadBitmap(bm)

            Return True
        End Using

    End Function

End Class
