''' <summary>
''' The names BackupForm uses for MainForm's marked counts and reloads. The Alt pair is the
''' secondary count, which BackupForm reads in SilentMode.
''' </summary>
Partial Public NotInheritable Class MainForm

    Public Function MarkedFileCount() As Integer
        Return PrimaryCount
    End Function

    Public Function MarkedFileSize() As Decimal
        Return PrimarySize
    End Function

    Public Function MarkedFileCountAlt() As Integer
        Return SecondaryCount
    End Function

    Public Function MarkedFileSizeAlt() As Decimal
        Return SecondarySize
    End Function

    Public Sub UpdateRowCounts(ByVal newItemCount As Integer, ByVal newErrorCount As Integer)
        UpdateCounts(newItemCount, newErrorCount)
    End Sub

    Public Sub RefreshResults(ByVal SelectRefreshedObjects As Boolean, ByVal ReturnToTopOfList As Boolean, ByVal ReturnToBottomOfList As Boolean, ByVal NotifyAreaAfterRefresh As Boolean)
        BeginLoad(SelectRefreshedObjects, ReturnToTopOfList, ReturnToBottomOfList, NotifyAreaAfterRefresh)
    End Sub

    ''' <summary>
    ''' Reads the marked counts again after files were acted on.
    ''' </summary>
    Public Sub ReloadResults(Optional ByVal refreshPrimary As Boolean = True, Optional ByVal refreshSecondary As Boolean = True)
        UpdateMarkedCounts(refreshPrimary, refreshSecondary)
    End Sub

    Public Sub ShowBusy(ByVal busy As Boolean)
        Cursor = If(busy, Cursors.WaitCursor, Cursors.Default)
    End Sub

End Class
