''' <summary>
''' Holds one file row for display and editing. The constructor copies columns from a DataRow, and
''' reads the hash, tag and image-size columns only when their flags are set. String properties
''' format the numeric and date backing fields on get and parse them on set, so binding through them
''' converts both ways.
''' </summary>
Friend NotInheritable Class MediaEntry
    Public Id As Integer
    Public Kind As Integer
    Public Selected As Boolean
    Public ZipIndex As Integer
    Public GroupIndex As Integer
    Public SizeBytes As Decimal

    ''' <summary>
    ''' With dr Nothing only Id is set, and ZipIndex stays 0, which isZip treats as an archive
    ''' entry. The first ten columns are read by position, so column order must match, and a DBNull
    ''' there makes the casts throw.
    ''' </summary>
    Sub New(ByVal i As Integer, ByRef dr As DataRow, ByVal useTaglibSharp As Boolean, ByVal useFreeImage As Boolean, ByVal useHash As Boolean)
        Id = i
        If Not dr Is Nothing Then
            Selected = CBool(dr(0))
            IsChecked = CBool(dr(1))
            Kind = CInt(dr(2))
            filename = CStr(dr(3))
            folder_name = CStr(dr(4))
            GroupIndex = CInt(dr(5))
            SizeBytes = CDec(dr(6))
            ddatec = CDate(dr(7))
            ddatem = CDate(dr(8))
            ZipIndex = CInt(dr(9))
            If useHash Then
                Hash = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151144383)))
            End If
            isprotected = CBool(dr(StringDecoder.Decode(-151139893)))
            isseed = CBool(dr(StringDecoder.Decode(-151139879)))
            hardlink = AppUtils.ConvertDbNullToInt(dr(StringDecoder.Decode(-151143024)))
            If useTaglibSharp Then
                tagAlbum = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151139886)))
                tagTitle = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151139933)))
                tagArtist = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151139920)))
                ' Unlike the other tag columns, these three use CStr directly, so a DBNull value
                ' throws instead of becoming an empty string.
                tagDuration = CStr(dr(StringDecoder.Decode(-151139968)))
                tagBitRate = CStr(dr(StringDecoder.Decode(-151139950)))
                tagSampRate = CStr(dr(StringDecoder.Decode(-151140251)))
            End If

            If useFreeImage Then
                width = AppUtils.ConvertDbNullToInt(dr(StringDecoder.Decode(-151140233)))
                height = AppUtils.ConvertDbNullToInt(dr(StringDecoder.Decode(-151140285)))
            End If

            cust1 = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151140258)))
            cust2 = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151140310)))
            cust3 = AppUtils.ConvertDbNullToString(dr(StringDecoder.Decode(-151140314)))
        End If
    End Sub
    Public ReadOnly Property isZip As Boolean
        Get
            ' Any ZipIndex of 0 or more marks an entry inside an archive, and -1 marks a plain
            ' file.
            Return (ZipIndex > -1)
        End Get
    End Property
    Public Property isprotected As Boolean
    Public Property isseed As Boolean
    Public Property IsChecked As Boolean
    Public Property filename As String
    Public Property folder_name As String
    Public Property groupno As String
        Get
            ' GroupIndex 3 shows "3", and 0 or a negative value shows "". The setter's CInt throws
            ' on an empty string, so a blank group does not round-trip.
            Return If(GroupIndex > 0, GroupIndex.ToString, String.Empty)
        End Get
        Set(ByVal value As String)
            GroupIndex = CInt(value)
        End Set
    End Property
    Public Property Size As String
        Get
            ' Get returns the FormatByteSize text, but Set parses with CDec, so the getter's
            ' output can be assigned back only if that text is numeric.
            Return AppUtils.FormatByteSize(CDbl(SizeBytes))
        End Get
        Set(ByVal value As String)
            SizeBytes = CDec(value)
        End Set
    End Property
    Public Property Hash As String
    Public Property datec As String
        Get
            ' An unset Date shows as blank. Otherwise CStr uses the current culture's format,
            ' which CDate in the setter parses back.
            Return If(ddatec = Nothing, String.Empty, CStr(ddatec))
        End Get
        Set(ByVal value As String)
            ddatec = CDate(value)
        End Set
    End Property
    Public Property datem As String
        Get
            Return If(ddatem = Nothing, String.Empty, CStr(ddatem))
        End Get
        Set(ByVal value As String)
            ddatem = CDate(value)
        End Set
    End Property
    Public ReadOnly Property filetype As String
        Get
            ' Computed from filename by the shell helper on every read and never stored.
            Return NativeFileApi.GetShellTypeName(filename)
        End Get
    End Property
    Public Property tagTitle As String
    Public Property tagAlbum As String
    Public Property tagArtist As String
    Public Property tagDuration As String
    Public Property tagBitRate As String
    Public Property tagSampRate As String

    Public Property hardlink As Integer
    Public Property width As Integer
    Public Property height As Integer

    Public Property cust1 As String
    Public Property cust2 As String
    Public Property cust3 As String

    Private ddatec As Date
    Private ddatem As Date
End Class
