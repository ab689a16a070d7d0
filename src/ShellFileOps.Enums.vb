Partial Public NotInheritable Class ShellFileOps

    ''' <summary>
    ''' SHFileOperation FOF_ flags. The native field is a 16-bit WORD and the structures marshal
    ''' Flags at the enum's own size, so the enum must stay UShort.
    ''' </summary>
    <Flags>
    Public Enum ShellOpFlags As UShort
        FOF_SILENT = &H4
        FOF_RENAMEONCOLLISION = &H8
        FOF_NOCONFIRMATION = &H10
        FOF_NOERRORUI = &H400
    End Enum

    Private Enum ShellOpFunc
        FO_MOVE = 1
        FO_COPY = 2
    End Enum

End Class
