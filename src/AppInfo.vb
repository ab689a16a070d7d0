''' <summary>
''' Holds shared app values: version text joining major, minor and revision with a decoded
''' separator, a display copy of it, buffer size 128, a fallback text and an unset release tag.
''' </summary>
Module AppInfo

    Public VersionText As String = CStr(My.Application.Info.Version.Major) & StringDecoder.Decode(-151142606) & CStr(My.Application.Info.Version.Minor) & StringDecoder.Decode(-151142606) & CStr(My.Application.Info.Version.Revision)

    Public DisplayVersion As String = VersionText

    Public BufferSize As Integer = 128

    Public FallbackText As String = StringDecoder.Decode(-151142646)

    Public ReleaseTag As String

End Module
