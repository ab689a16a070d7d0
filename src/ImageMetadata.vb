' Extracts camera, exposure, date, resolution and GPS metadata from an image and keeps it in
' private fields that getter functions expose. LoadFile opens a path, checks that the image has
' property items and passes it to ReadImage, and ReadBitmap does the same work for a FreeImage
' bitmap. Both copy size and resolution straight from the image, send each property item to
' ReadProperty, which dispatches on the EXIF tag number, and end with CheckGpsMissing, which sets
' the flag that the GPS getters check. ResetValues runs at construction and at the start of
' LoadFile, so a direct call to ReadImage or ReadBitmap adds to the values already held.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text.RegularExpressions

Public NotInheritable Class ImageMetadata
    Public FilePath As String
    Private make As String
    Private model As String
    Private userComment As String
    Private exposureTime As Single
    Private fNumber As Single
    Private isoSpeed As Integer
    Private horizontalResolution As Double
    Private verticalResolution As Double
    Private width As Integer
    Private height As Integer
    Private software As String
    Private copyright As String
    Private bitsPerPixel As Integer
    Private dateTaken As Date
    Private dateTimeOriginal As Date
    Private imageId As String
    Private orientation As Integer
    ''' <summary>
    ''' Holds whatever PropertyValueReader.eao returns, or Nothing until a GPS tag 2 item is read,
    ''' and the getters convert it with CDec or CDbl.
    ''' </summary>
    Private latitude As Object
    Private latitudeRef As String
    Private longitudeRef As String
    Private longitude As Object
    ''' <summary>
    ''' Only CheckGpsMissing sets this to True and only ResetValues clears it, so it stays True
    ''' until the next reset.
    ''' </summary>
    Private noGps As Boolean

    Public Sub New()
        ResetValues()
    End Sub

    Public Function GetDateTaken() As Date
        Return dateTaken
    End Function

    Public Function GetDateTimeOriginal() As Date
        Return dateTimeOriginal
    End Function

    Public Function GetCopyright() As String
        Return copyright
    End Function

    Public Function GetMake() As String
        Return make
    End Function

    Public Function GetBitsPerPixel() As Integer
        Return bitsPerPixel
    End Function

    Public Function GetSoftware() As String
        Return software
    End Function

    Public Function GetModel() As String
        Return model
    End Function

    Public Function GetUserComment() As String
        Return userComment
    End Function

    Public Function GetExposureTime() As Single
        Return exposureTime
    End Function

    Public Function GetFNumber() As Single
        Return fNumber
    End Function

    Public Function GetIsoSpeed() As Integer
        Return isoSpeed
    End Function

    Public Function GetHorizontalResolution() As Double
        Return horizontalResolution
    End Function

    Public Function GetVerticalResolution() As Double
        Return verticalResolution
    End Function

    Public Function GetWidth() As Integer
        Return width
    End Function

    Public Function GetHeight() As Integer
        Return height
    End Function

    Public Function GetImageId() As String
        Return imageId
    End Function

    Public Function GetOrientation() As Integer
        Return orientation
    End Function

    ''' <summary>
    ''' Returns a boxed Decimal, or Nothing when noGps is set, so callers must test for Nothing
    ''' before they unbox.
    ''' </summary>
    Public Function GetLatitude() As Object
        If noGps Then Return Nothing
        ' A reference equal to the decoded marker negates the stored magnitude, so the value 12.5
        ' with that reference returns -12.5.
        If latitudeRef = StringDecoder.Decode(-151142154) Then
            Return (CDec(latitude) * -1)
        End If
        Return CDec(latitude)
    End Function

    Public Function GetLongitude() As Object
        If noGps Then Return Nothing
        If longitudeRef = StringDecoder.Decode(-151142194) Then
            Return (CDec(longitude) * -1)
        End If
        Return CDec(longitude)
    End Function

    Public Function FormatLongitude(decimals As Integer) As String
        ' The format string is a decoded prefix followed by the decimal count, so decimals = 3
        ' appends "3". The value is the stored magnitude, and the reference sign is not applied
        ' here.
        Return If(noGps, String.Empty, CDbl(longitude).ToString(StringDecoder.Decode(-151142202) & decimals))
    End Function

    Public Function FormatLatitude(decimals As Integer) As String
        Return If(noGps, String.Empty, CDbl(latitude).ToString(StringDecoder.Decode(-151142202) & decimals))
    End Function

    Public Function GetLatitudeRef() As String
        Return If(noGps, Nothing, latitudeRef)
    End Function

    Public Function GetLongitudeRef() As String
        Return If(noGps, Nothing, longitudeRef)
    End Function

    Public Sub ReadImage(ByRef image As System.Drawing.Image)
        width = image.Size.Width
        height = image.Size.Height
        bitsPerPixel = System.Drawing.Image.GetPixelFormatSize(image.PixelFormat)
        horizontalResolution = image.HorizontalResolution
        verticalResolution = image.VerticalResolution
        ' Items are handled in the image's order, so when two tags set the same field, such as
        ' exposureTime, the later item wins.
        For Each item As PropertyItem In image.PropertyItems
            ReadProperty(item)
        Next
        ' This has to run after every item is read, because the coordinates arrive as separate
        ' tags.
        CheckGpsMissing()
    End Sub

    Public Sub ReadBitmap(ByRef bitmap As FreeImageAPI.FreeImageBitmap)
        width = bitmap.Size.Width
        height = bitmap.Size.Height
        bitsPerPixel = System.Drawing.Image.GetPixelFormatSize(bitmap.PixelFormat)
        horizontalResolution = bitmap.HorizontalResolution
        verticalResolution = bitmap.VerticalResolution
        ' The null check is here because bitmap.PropertyItems may be Nothing, while the
        ' System.Drawing path checks this first in LoadFile.
        If bitmap.PropertyItems IsNot Nothing Then
            For Each item As PropertyItem In bitmap.PropertyItems
                ReadProperty(item)
            Next
        End If
        CheckGpsMissing()
    End Sub

    Private Sub CheckGpsMissing()
        ' Or and And evaluate both sides, but the null test comes first in its own branch, so CDbl
        ' never sees Nothing. Coordinates of exactly (0, 0) also count as no GPS.
        If (longitude Is Nothing) Or (latitude Is Nothing) Then
            noGps = True
        ElseIf (CDbl(latitude) = 0) And (CDbl(longitude) = 0) Then
            noGps = True
        End If
    End Sub

    Private Sub ReadProperty(ByRef item As PropertyItem)
        ' The empty Catch means a malformed item only leaves its field at the previous value and
        ' never stops the loop over the items.
        Try
            Select Case item.Id
                Case 33432
                    copyright = ReadString(item.Value)
                    Exit Select
                Case &H10F
                    make = ReadString(item.Value)
                    Exit Select
                Case &H110
                    model = ReadString(item.Value)
                    Exit Select
                Case &H131
                    software = ReadString(item.Value)
                    Exit Select
                Case 37510
                    userComment = ReadString(item.Value)
                    Exit Select
                Case 33434
                    exposureTime = ReadRational(item.Value)
                    Exit Select
                Case 37377
                    Dim num As Single = ReadRational(item.Value)
                    ' APEX shutter value to seconds: a value of 8 gives 1 / 2^8 = 0.0039.
                    exposureTime = CSng(1.0 / (Math.Pow(2, num)))
                    Exit Select
                Case 33437
                    fNumber = ReadRational(item.Value)
                    Exit Select
                Case 37378
                    Dim num2 As Single = ReadRational(item.Value)
                    ' APEX aperture value to f-number: a value of 4 gives 2^(4 / 2) = 4.
                    fNumber = CSng(Math.Pow(2, (num2 / 2.0F)))
                    Exit Select
                Case 34855
                    ' Only the first unsigned 16-bit value is read, even if the item holds
                    ' several.
                    isoSpeed = System.BitConverter.ToUInt16(item.Value, &H0)
                    Exit Select
                Case &H132
                    ' The decoded format must match exactly or ParseExact throws and the date
                    ' stays Date.MinValue. A Nothing provider means the current culture is used.
                    dateTaken = DateTime.ParseExact(ReadString(item.Value), StringDecoder.Decode(-151142178), Nothing)
                    Exit Select
                Case 36868
                    dateTimeOriginal = DateTime.ParseExact(ReadString(item.Value), StringDecoder.Decode(-151142178), Nothing)
                    Exit Select
                Case 42016
                    imageId = ReadString(item.Value)
                    Exit Select
                Case &H112
                    orientation = ReadShort(item.Value)
                    Exit Select
                Case 2
                    ' Tags 1 to 4 are the GPS reference and coordinate tags. The coordinate bytes
                    ' are decoded by PropertyValueReader rather than by ReadRational.
                    latitude = New PropertyValueReader(item.Value).eao()
                    Exit Select
                Case 1
                    latitudeRef = ReadString(item.Value)
                    Exit Select
                Case 4
                    longitude = New PropertyValueReader(item.Value).eao()
                    Exit Select
                Case 3
                    longitudeRef = ReadString(item.Value)
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns False for an unreadable path, a non-image file, or an image without property items.
    ''' FilePath is still set in every case.
    ''' </summary>
    Public Function LoadFile(path As String) As Boolean
        ResetValues()
        Try
            FilePath = path
            Using stream As Stream = New FileStream(path, FileMode.Open, FileAccess.Read)
                ' Embedded colour management and image validation are turned off, and the nested
                ' Using blocks keep the stream open until ReadImage has finished with the image.
                Using i As System.Drawing.Image = System.Drawing.Image.FromStream(stream, False, False)
                    If Not HasPropertyItems(CType(i, Bitmap)) Then
                        Return False
                    End If
                    ReadImage(i)
                End Using
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' PropertyItems can throw on some images, so both an exception and Nothing count as having no
    ''' metadata.
    ''' </summary>
    Private Shared Function HasPropertyItems(bitmap As Bitmap) As Boolean
        Try
            If bitmap.PropertyItems Is Nothing Then
                Return False
            End If
        Catch
            Return False
        End Try
        Return True
    End Function

    Private Sub ResetValues()
        make = String.Empty
        model = String.Empty
        userComment = String.Empty
        exposureTime = 0
        fNumber = 0
        isoSpeed = 0
        horizontalResolution = 0
        verticalResolution = 0
        width = 0
        height = 0
        software = String.Empty
        copyright = String.Empty
        bitsPerPixel = 0
        dateTaken = Date.MinValue
        dateTimeOriginal = Date.MinValue
        imageId = String.Empty
        orientation = 0
        latitude = Nothing
        ' The GPS fields go back to Nothing, not empty strings, so CheckGpsMissing can tell that a
        ' tag was absent.
        latitudeRef = Nothing
        longitudeRef = Nothing
        longitude = Nothing
        noGps = False
    End Sub

    Private Function ReadString(ByVal data() As Byte) As String
        Try
            ' Length - 1 drops the last byte, so 6 bytes yield 5 characters. Matches of the
            ' decoded pattern are then removed, and an empty array throws, which gives
            ' String.Empty.
            Return Regex.Replace(System.Text.Encoding.ASCII.GetString(data, 0, data.Length - 1).Trim, StringDecoder.Decode(-151142212), String.Empty)
        Catch
            Return String.Empty
        End Try

    End Function

    Private Function ReadRational(ByVal data() As Byte) As Single
        Try
            ' The first four bytes are the signed numerator and the next four the denominator, so
            ' 1 and 250 give 0.004. Fewer than eight bytes throws and returns 0.
            Return CSng(System.BitConverter.ToInt32(data, &H0) / System.BitConverter.ToInt32(data, &H4))
        Catch
            Return 0
        End Try
    End Function

    Private Function ReadShort(ByVal data() As Byte) As Integer
        Try
            ' Reads a signed 16-bit value from the first two bytes, and an array shorter than two
            ' bytes returns 0.
            Return System.BitConverter.ToInt16(data, &H0)
        Catch
            Return 0
        End Try
    End Function

    Private Function ReadBoolean(ByVal data() As Byte) As Boolean
        Try
            ' Any nonzero first 16-bit value counts as True.
            Return System.BitConverter.ToInt16(data, &H0) <> 0
        Catch
            Return False
        End Try
    End Function

End Class
