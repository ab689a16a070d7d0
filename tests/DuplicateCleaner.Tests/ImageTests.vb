Imports System.Drawing
Imports System.Drawing.Imaging

Public Class ImageTests

    ' A picture that looks different turned round: a diagonal gradient with a bright corner block.
    Private Shared Function Picture() As Bitmap
        Dim b As New Bitmap(64, 48)
        For x = 0 To 63
            For y = 0 To 47
                Dim v = If(x < 16 And y < 12, 255, x * 3 + y)
                b.SetPixel(x, y, Color.FromArgb(v, v, 255 - v))
            Next
        Next
        Return b
    End Function

    ' The same pixels give the same hash whatever the file format; one changed pixel gives
    ' another; a file that is no picture, or is missing, gives "0".
    <Fact>
    Public Sub PixelHash_SameForSamePixels()
        Dim name = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Using b = Picture()
            b.Save(name & ".png", ImageFormat.Png)
            b.Save(name & ".bmp", ImageFormat.Bmp)
            b.SetPixel(40, 30, Color.Black)
            b.Save(name & "-1.png", ImageFormat.Png)
        End Using
        File.WriteAllText(name & ".txt", "no picture")
        Dim hash = ImageHasher.ComputeBitmapHash(name & ".png")
        Assert.Matches("^[0-9a-f]{32}$", hash)
        Assert.Equal(hash, ImageHasher.ComputeBitmapHash(name & ".bmp"))
        Assert.NotEqual(hash, ImageHasher.ComputeBitmapHash(name & "-1.png"))
        Assert.Equal("0", ImageHasher.ComputeBitmapHash(name & ".txt"))
        Assert.Equal("0", ImageHasher.ComputeBitmapHash(name & ".gif"))
    End Sub

    ' A picture and its 180-degree turn match through the turned signature but not the upright
    ' one; size and aspect ratios come from the picture or from the size given.
    <Fact>
    Public Sub Signature_MatchesTurnedPicture()
        Dim a, b As Import.Chunk
        Using p = Picture(), q = Picture()
            q.RotateFlip(RotateFlipType.Rotate180FlipNone)
            Assert.Empty(Driver.Run(Sub()
                                   Assert.True(ImageHelpers.FillSignature(p, a, Size.Empty))
                                   Assert.True(ImageHelpers.FillSignature(q, b, New Size(480, 640)))
                               End Sub))
        End Using
        Assert.True(ImageHelpers.CompareHashes(a.Hash, b.RotatedHash180, 90, 340) > 97)
        Assert.True(ImageHelpers.CompareHashes(a.Hash, b.Hash, 90, 340) < 90)
        Assert.Equal(100, ImageHelpers.CompareHashes(a.Hash, a.Hash, 90, 340))
        Assert.Equal({64.0, 48, 1.3, 0.8}, {a.Width, a.Height, a.AspectRatio, a.RotatedAspectRatio})
        Assert.Equal({480.0, 640, 0.8, 1.3}, {b.Width, b.Height, b.AspectRatio, b.RotatedAspectRatio})
        Assert.False(ImageHelpers.FillSignature(Nothing, a, Size.Empty))
    End Sub

    ' In the score, differences up to Tolerance count as none; each level of the pyramid weighs the same
    ' in full (a 16x16 byte weighs 1); counting stops once the score falls to the aim; only bytes up
    ' to numofbytes count.
    <Fact>
    Public Sub CompareHashes_ToleranceWeightsAndStop()
        Dim zero(340) As Byte
        Dim diff = Function(v As Byte, first As Integer, last As Integer)
                       Dim h(340) As Byte
                       For i = first To last : h(i) = v : Next
                       Return h
                   End Function
        Assert.Equal(100, ImageHelpers.CompareHashes(zero, diff(10, 0, 340), 0, 340))
        Dim levels = {{0, 0}, {1, 4}, {5, 20}, {21, 84}, {85, 340}}
        For k = 0 To 4
            Assert.Equal(0, ImageHelpers.CompareHashes(zero, diff(255, levels(k, 0), levels(k, 1)), 0, 340))
        Next
        Assert.Equal(100 - 255 / 652.8, ImageHelpers.CompareHashes(zero, diff(255, 340, 340), 0, 340), 6)
        Assert.Equal(100 - 3 * 255 / 652.8, ImageHelpers.CompareHashes(zero, diff(255, 85, 340), 99, 340), 6)
        Assert.Equal(100, ImageHelpers.CompareHashes(zero, diff(255, 85, 340), 0, 84))
    End Sub

End Class
