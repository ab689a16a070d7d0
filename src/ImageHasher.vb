' Hashes an image's decoded pixel data with MD5 and returns the hash as lowercase hex, or "0" when
' the image is skipped, cannot be loaded or any step throws. The two functions differ only in how
' they get the bitmap. Both then lock it as 32-bit RGB, copy stride times height bytes, unlock it
' and hash the buffer with the one module-level MD5 instance.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Friend Module ImageHasher
    Private ReadOnly MD5 As New MD5CryptoServiceProvider

    Function ComputeBitmapHash(FileName As String) As String

        Try
            ' Names that AppUtils.GetExtension reports as ".jpg" get the same "0" as a failure, so
            ' callers cannot tell a skip from an error.
            If AppUtils.GetExtension(FileName) = ".jpg" Then Return "0"

            Using bmp As Bitmap = ImageLoader.LoadBitmapFromFile(FileName)

                If bmp Is Nothing Then Return "0"

                Dim i As Byte
                Dim bmpData As System.Drawing.Imaging.BitmapData
                Dim width As Integer = bmp.Width
                Dim height As Integer = bmp.Height
                ' Asking for Format32bppRgb gives a fixed four-bytes-per-pixel buffer whatever the
                ' file's own pixel format.
                bmpData = bmp.LockBits(New Rectangle(0, 0, width, height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format32bppRgb)

                ' Stride is negative for bottom-up bitmaps, hence Abs; a 10 by 5 image gives 40
                ' times 5, 200 bytes.
                Dim bytes As Integer = Math.Abs(bmpData.Stride * height)
                Dim rgbValues(bytes - 1) As Byte
                Marshal.Copy(bmpData.Scan0, rgbValues, 0, bytes)
                bmp.UnlockBits(bmpData)

                Dim MD5hash As Byte() = MD5.ComputeHash(rgbValues)

                Dim strMD5 As String = String.Empty

                ' Each of the 16 hash bytes becomes two hex digits, giving a 32-character string.
                For i = 0 To MD5hash.Length - 1
                    strMD5 = strMD5 + String.Format("{0:x2}", MD5hash(i))
                Next i
                Return strMD5
            End Using

        Catch
            Return "0"
        End Try


    End Function

    Function ComputeFileHash(FileName As String, getFreeImage As Boolean) As String

        Try

            Dim bmp As Bitmap = Nothing

            If getFreeImage Then
                ' True loads through FreeImage directly; False loads the file as RAW with tone
                ' mapping and asks for no metadata.
                Call (New ImageLoader2).TryLoadBitmap(FileName, bmp)
            Else
                Call (New ImageLoader2).LoadBitmapWithInfo(FileName, bmp, False, Nothing)
            End If

            If bmp Is Nothing Then Return "0"

            Dim i As Byte
            Dim bmpData As System.Drawing.Imaging.BitmapData
            Dim width As Integer = bmp.Width
            Dim height As Integer = bmp.Height
            bmpData = bmp.LockBits(New Rectangle(0, 0, width, height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format32bppRgb)

            Dim bytes As Integer = Math.Abs(bmpData.Stride * height)
            Dim rgbValues(bytes - 1) As Byte
            Marshal.Copy(bmpData.Scan0, rgbValues, 0, bytes)
            bmp.UnlockBits(bmpData)

            Dim MD5hash As Byte() = MD5.ComputeHash(rgbValues)

            Dim strMD5 As String = String.Empty

            For i = 0 To MD5hash.Length - 1
                strMD5 = strMD5 + String.Format("{0:x2}", MD5hash(i))
            Next i

            bmp.Dispose()

            Return strMD5

        Catch
            Return "0"
        End Try


    End Function

End Module
