' Builds and compares multi-resolution grayscale signatures of images for similarity matching.
' FillSignature shrinks an image to 16x16 through ResizeBitmap, then ReadPixelBytes packs its 1x1,
' 2x2, 4x4, 8x8 and 16x16 versions into a 341-byte array, coarsest first, for each of the eight
' rotations and mirrors. CompareHashes scores two such arrays from 0 to 100 and weights coarse
' bytes more heavily. The shared UseGrayscale and Tolerance settings change the results of
' FillSignature and CompareHashes for every caller.
Imports System.Drawing.Imaging

Friend Module ImageHelpers
    ''' <summary>
    ''' When True, FillSignature turns the 16x16 bitmap gray before hashing; otherwise only the red
    ''' channel of the colour image is sampled.
    ''' </summary>
    Public UseGrayscale As Boolean = True
    ''' <summary>
    ''' Per-byte differences up to and including this value are ignored by CompareHashes.
    ''' </summary>
    Public Tolerance As Integer = 10

    ''' <summary>
    ''' Each output channel becomes 0.3 R + 0.59 G + 0.11 B, so R, G and B end up equal and reading
    ''' R alone gives the brightness.
    ''' </summary>
    Private grayscaleMatrix As ColorMatrix = New ColorMatrix({New Single() {0.3F, 0.3F, 0.3F, 0, 0}, New Single() {0.59F, 0.59F, 0.59F, 0, 0}, New Single() {0.11F, 0.11F, 0.11F, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})

    Private Function ApplyColorMatrix(ByVal bit As Image, ByVal cm As ColorMatrix) As Boolean
        Try
            ' The pixels are drawn from a copy onto the original, because one image cannot be both
            ' the source and the target of the same draw.
            Using copy As New Bitmap(bit)
                Dim attributes As New ImageAttributes
                Dim bounds As New Rectangle(0, 0, bit.Width, bit.Height)
                Dim g As Graphics = Graphics.FromImage(bit)
                attributes.SetColorMatrix(cm)
                g.DrawImage(copy, bounds, 0, 0, bit.Width, bit.Height, GraphicsUnit.Pixel, attributes)
                attributes.Dispose()
                g.Dispose()
            End Using

            Return True
        Catch
            MsgBox(StringDecoder.Decode(-151182843))
            Return False
        End Try
    End Function

    Public Function ResizeBitmap(ByRef sourceimage As Bitmap, ByVal newwidth As Integer, ByVal newheight As Integer, ByVal aforcebw As Boolean, ByVal bNormalize As Boolean) As Bitmap
        Dim resized As New Bitmap(CType(sourceimage, Image), New Size(newwidth, newheight))

        Using g As Graphics = Graphics.FromImage(resized)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            g.DrawImage(sourceimage, New Rectangle(0, 0, newwidth, newheight), 0, 0, sourceimage.Width, sourceimage.Height, GraphicsUnit.Pixel)
        End Using
        If aforcebw Then ApplyColorMatrix(resized, grayscaleMatrix)

        'Normalize the image
        Dim i, j As Integer
        Dim pixelValue As Byte
        ' Normalisation stretches the red channel so that the darkest pixel becomes 0 and the
        ' brightest becomes 255, and it writes the result back as gray.
        If bNormalize Then
            Dim maxval As Byte = 0
            Dim minval As Byte = 255

            'Find min and max values
            For i = 0 To newwidth - 1
                For j = 0 To newheight - 1
                    pixelValue = resized.GetPixel(j, i).R
                    If pixelValue > maxval Then maxval = pixelValue
                    If pixelValue < minval Then minval = pixelValue
                Next
            Next i

            ' A uniform image is left as it is, which also avoids a division by zero.
            If Not maxval = minval Then
                Dim scale As Double = 255 / CType(maxval - minval, Byte)

                For i = 0 To newwidth - 1
                    For j = 0 To newheight - 1
                        pixelValue = resized.GetPixel(j, i).R
                        ' Example: min 50 and max 150 give a scale of 2.55; a pixel of 100 maps to
                        ' (100-50)*2.55 = 127.5, which the Byte conversion rounds to 128.
                        Dim stretched As Byte = CType((pixelValue - minval) * scale, Byte)
                        resized.SetPixel(j, i, Color.FromArgb(stretched, stretched, stretched))
                    Next
                Next i
            End If
        End If

        Return resized
    End Function


    ''' <summary>
    ''' When sourceRes is not empty, it supplies the recorded dimensions in place of the bitmap's
    ''' own. Any exception returns False and leaves pHash partly filled.
    ''' </summary>
    Public Function FillSignature(ByVal sourceImage As Bitmap, ByRef pHash As Import.Chunk, ByVal sourceRes As Size) As Boolean
        Try
            If sourceImage Is Nothing Then Return False

            If sourceRes.IsEmpty Then
                pHash.Width = sourceImage.Width
                pHash.Height = sourceImage.Height
            Else
                pHash.Width = sourceRes.Width
                pHash.Height = sourceRes.Height
            End If

            ' Ratios are rounded to one decimal place: 1920x1080 gives 1.8, and the rotated ratio
            ' is 0.6 (from 0.5625).
            pHash.AspectRatio = Math.Round(CType(pHash.Width / pHash.Height, Double), 1)
            pHash.RotatedAspectRatio = Math.Round(CType(pHash.Height / pHash.Width, Double), 1)

            Dim signatureBitmap = ResizeBitmap(sourceImage, 16, 16, UseGrayscale, True)
            ' 341 bytes = 1 + 4 + 16 + 64 + 256 pixels, one for each pixel of the 1x1 to 16x16
            ' levels; New Byte(340) declares indices 0 to 340.
            pHash.Hash = New Byte(340) {}
            ReadPixelBytes(signatureBitmap, pHash.Hash)
            pHash.RotatedHash90 = New Byte(340) {}
            pHash.RotatedHash180 = New Byte(340) {}
            pHash.RotatedHash270 = New Byte(340) {}

            ' Each RotateFlip acts on the current state, so order matters: Hash, RotatedHash90,
            ' RotatedHash180 and RotatedHash270 hold 0°, 90°, 180° and 270°.
            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.RotatedHash90)

            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.RotatedHash180)

            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.RotatedHash270)

            pHash.FlippedHash90 = New Byte(340) {}
            pHash.FlippedHash180 = New Byte(340) {}
            pHash.FlippedHash270 = New Byte(340) {}
            pHash.FlippedHash = New Byte(340) {}

            ' After 270°, a further 90° returns to upright and FlipX mirrors it; the FlippedHash
            ' fields are the mirror at 0°, 90°, 180° and 270°, giving all eight orientations.
            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
            ReadPixelBytes(signatureBitmap, pHash.FlippedHash)

            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.FlippedHash90)

            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.FlippedHash180)

            signatureBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ReadPixelBytes(signatureBitmap, pHash.FlippedHash270)
            signatureBitmap.Dispose()

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Expects a 16x16 bitmap. The smaller levels are recomputed from it, and each is normalised on
    ''' its own.
    ''' </summary>
    Public Sub ReadPixelBytes(ByVal bit As Bitmap, ByRef hashbytes As Byte())
        Dim bit8 = ResizeBitmap(bit, 8, 8, False, True)
        Dim bit4 = ResizeBitmap(bit, 4, 4, False, True)
        Dim bit2 = ResizeBitmap(bit, 2, 2, False, True)
        Dim bit1 = ResizeBitmap(bit, 1, 1, False, True)

        Dim x, y, intH As Integer
        ' Layout: byte 0 is the 1x1 level, 1 to 4 the 2x2, 5 to 20 the 4x4, 21 to 84 the 8x8 and
        ' 85 to 340 the 16x16, each stored row by row.
        hashbytes(0) = CType(bit1.GetPixel(0, 0), Color).R
        hashbytes(1) = CType(bit2.GetPixel(0, 0), Color).R
        hashbytes(2) = CType(bit2.GetPixel(1, 0), Color).R
        hashbytes(3) = CType(bit2.GetPixel(0, 1), Color).R
        hashbytes(4) = CType(bit2.GetPixel(1, 1), Color).R

        intH = 5
        For y = 0 To 3
            For x = 0 To 3
                hashbytes(intH) = CType(bit4.GetPixel(x, y), Color).R
                intH += 1
            Next x
        Next y

        For y = 0 To 7
            For x = 0 To 7
                hashbytes(intH) = CType(bit8.GetPixel(x, y), Color).R
                intH += 1
            Next x
        Next y

        For y = 0 To 15
            For x = 0 To 15
                hashbytes(intH) = CType(bit.GetPixel(x, y), Color).R
                intH += 1
            Next x
        Next y
        bit1.Dispose()
        bit2.Dispose()
        bit4.Dispose()
        bit8.Dispose()
    End Sub

    ''' <summary>
    ''' Higher results mean closer images; 100 means that no byte differs by more than Tolerance.
    ''' aim is the score, on the same 0 to 100 scale, at which scanning may stop.
    ''' </summary>
    Public Function CompareHashes(ByVal h1 As Byte(), ByVal h2 As Byte(), ByVal aim As Integer, ByVal numofbytes As Integer) As Double
        Dim i, weight, diff As Integer
        Dim total As Integer = 0
        ' 65280 is 255 * 256, the cost of one maximal difference in byte 0, and 652.8 is one
        ' percent of it. With aim 90, maxCost = 65280 - 58752 = 6528.
        Dim maxCost As Integer = CType(65280 - 652.8 * aim, Integer)

        For i = 0 To numofbytes
            diff = Math.Abs(CInt(h1(i)) - CInt(h2(i)))

            If diff > Tolerance Then
                ' Weights follow the ReadPixelBytes layout: 256 for the 1x1 byte, 64 for 2x2, 16
                ' for 4x4, 4 for 8x8 and 1 for 16x16.
                If i > 84 Then
                    weight = 1
                ElseIf i > 20 Then
                    weight = 4
                ElseIf i > 4 Then
                    weight = 16
                ElseIf i > 0 Then
                    weight = 64
                Else
                    weight = 256
                End If
                total += diff * weight
            End If
            ' total only grows, so once it reaches maxCost the score is already at most aim. The
            ' loop then stops early.
            If total >= maxCost Then
                Exit For
            End If
        Next i

        ' Example: a total of 6528 gives 100 - 10 = 90. Totals above 65280 give negative scores.
        Return 100 - (total / 65280) * 100
    End Function
End Module
