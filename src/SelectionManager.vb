Friend Module SelectionManager

    ''' <summary>
    ''' What the preview window is told about the one selected file.
    ''' </summary>
    Public NotInheritable Class ItemDetails
        Public fullname As String
        Public org_state As Integer
        Public isMovedBySavemode As Boolean
        Public hasHardlinkAction As Integer
        Public isProtected As Boolean
        Public isProtectionLocked As Boolean
        Public HasAction As Boolean
        Public orderPosition As Integer
        Public FileLength As Decimal
        Public lockAction As Boolean
    End Class

End Module
