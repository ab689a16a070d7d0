' Turns a field name into a value taken either from an image's metadata or from an audio file's
' tags. Two public arrays list the names. Each lookup function switches on the same decoded
' strings: GetFieldValue reads an ImageMetadata object for the computed names, and
' GetTagFieldValue reads a TagLib.File's Tag for the tag names. Names that match no case give
' Nothing, except for the one tag path noted below.
Imports System.IO
Imports TagLib
Imports File = TagLib.File

Module TrackFieldLookup

    ''' <summary>
    ''' Names handled by GetTagFieldValue. Entries without a matching case fall to its Else branch.
    ''' </summary>
    Public TagFieldNames() As String = New String() {StringDecoder.Decode(-151142625), StringDecoder.Decode(-151142419), StringDecoder.Decode(-151142404), StringDecoder.Decode(-151142453), StringDecoder.Decode(-151142437), StringDecoder.Decode(-151142444), StringDecoder.Decode(-151142493), StringDecoder.Decode(-151142465), StringDecoder.Decode(-151142515), StringDecoder.Decode(-151142501), StringDecoder.Decode(-151142806), StringDecoder.Decode(-151142796), StringDecoder.Decode(-151142831), StringDecoder.Decode(-151142856), StringDecoder.Decode(-151142898)}

    ''' <summary>
    ''' Names handled by GetFieldValue. Each entry here matches one of its cases.
    ''' </summary>
    Public ComputedFieldNames() As String = New String() {StringDecoder.Decode(-151142881), StringDecoder.Decode(-151142663), StringDecoder.Decode(-151142708), StringDecoder.Decode(-151142697), StringDecoder.Decode(-151142725), StringDecoder.Decode(-151142769), StringDecoder.Decode(-151142767), StringDecoder.Decode(-151143058), StringDecoder.Decode(-151143096), StringDecoder.Decode(-151143085), StringDecoder.Decode(-151143133)}

    ''' <summary>
    ''' Text results that end up empty become Nothing, so callers see a missing value rather than a
    ''' blank. Raw latitude and longitude are returned directly and bypass that step.
    ''' </summary>
    Public Function GetFieldValue(ByVal fieldName As String, ByRef metadata As ImageMetadata) As Object

        Dim fieldText As String

        Select Case fieldName

            Case StringDecoder.Decode(-151142725)
                fieldText = metadata.GetImageId()
            Case StringDecoder.Decode(-151142881)
                ' A date equal to Nothing (the type's default) gives no value. Otherwise, the full
                ' date and time are formatted with the current culture.
                If metadata.GetDateTimeOriginal = Nothing Then
                    fieldText = String.Empty
                Else
                    Dim dateValue As DateTime = metadata.GetDateTimeOriginal()
                    fieldText = dateValue.ToString
                End If
            Case StringDecoder.Decode(-151142663)
                If metadata.GetDateTimeOriginal = Nothing Then
                    fieldText = String.Empty
                Else
                    Dim dateValue As DateTime = metadata.GetDateTimeOriginal()
                    ' Drops the time of day and formats the result in the current culture's short
                    ' date form.
                    dateValue = dateValue.Date
                    fieldText = dateValue.ToShortDateString
                End If
            Case StringDecoder.Decode(-151142708)
                If metadata.GetDateTaken = Nothing Then
                    fieldText = String.Empty
                Else
                    Dim dateValue As DateTime = metadata.GetDateTaken()
                    fieldText = dateValue.ToString
                End If
            Case StringDecoder.Decode(-151142697)
                If metadata.GetDateTaken = Nothing Then
                    fieldText = String.Empty
                Else
                    Dim dateValue As DateTime = metadata.GetDateTaken()
                    dateValue = dateValue.Date
                    fieldText = dateValue.ToShortDateString
                End If
            Case StringDecoder.Decode(-151142769)
                fieldText = Trim(metadata.GetUserComment())
            Case StringDecoder.Decode(-151142767)
                ' The three coordinate fields differ only in the argument passed to the format
                ' calls: 6, 3 or 2. Each number is followed by its reference text, the two halves
                ' are joined by a fixed separator, and the result is trimmed.
                fieldText = Trim(metadata.FormatLatitude(6) + metadata.GetLatitudeRef() + StringDecoder.Decode(-151145867) + metadata.FormatLongitude(6) + metadata.GetLongitudeRef())
            Case StringDecoder.Decode(-151143058)
                fieldText = Trim(metadata.FormatLatitude(3) + metadata.GetLatitudeRef() + StringDecoder.Decode(-151145867) + metadata.FormatLongitude(3) + metadata.GetLongitudeRef())
            Case StringDecoder.Decode(-151143096)
                fieldText = Trim(metadata.FormatLatitude(2) + metadata.GetLatitudeRef() + StringDecoder.Decode(-151145867) + metadata.FormatLongitude(2) + metadata.GetLongitudeRef())
            Case StringDecoder.Decode(-151143085)
                Return metadata.GetLatitude
            Case StringDecoder.Decode(-151143133)
                Return metadata.GetLongitude
            Case Else
                Return Nothing

        End Select

        If fieldText = String.Empty Then
            Return Nothing
        Else
            Return fieldText
        End If

    End Function

    ''' <summary>
    ''' Returns the Tag property that matches the name, boxed as Object.
    ''' </summary>
    Public Function GetTagFieldValue(ByVal fieldName As String, ByRef tagFile As TagLib.File) As Object

        Select Case fieldName

            Case StringDecoder.Decode(-151142625)
                Return tagFile.Tag.Track
            Case StringDecoder.Decode(-151142419)
                Return tagFile.Tag.TrackCount
            Case StringDecoder.Decode(-151142404)
                Return tagFile.Tag.Disc
            Case StringDecoder.Decode(-151142453)
                Return tagFile.Tag.DiscCount
            Case StringDecoder.Decode(-151142437)
                Return tagFile.Tag.Year
            Case StringDecoder.Decode(-151142493)
                Return tagFile.Tag.FirstGenre
            Case StringDecoder.Decode(-151142465)
                Return tagFile.Tag.Comment
            Case StringDecoder.Decode(-151142806)
                Return tagFile.Tag.MusicBrainzArtistId
            Case StringDecoder.Decode(-151142796)
                Return tagFile.Tag.MusicBrainzReleaseId
            Case StringDecoder.Decode(-151142831)
                Return tagFile.Tag.MusicBrainzTrackId
            Case StringDecoder.Decode(-151142856)
                Return tagFile.Tag.AmazonId
            Case Else
                ' For any other name the result is Nothing, unless reading the Id3v2 tag throws,
                ' in which case String.Empty is returned.
                Try
                    Dim id3Tag As Id3v2.Tag = tagFile.GetTag(TagTypes.Id3v2)
                Catch
                    Return String.Empty
                End Try
                Return Nothing
        End Select

    End Function

End Module
