Imports System.Windows.Forms

''' <summary>
''' BackupForm's actions on the checked rows of the result list, on files written here.
''' BackupForm runs in SilentMode (its pre-check queries are hidden SQL there otherwise), with
''' replace on, delete-source off and skip-folders on, so each action runs on the UI thread.
''' </summary>
Public Class FileActionTests

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    ''' <summary>
    ''' Lists the files of dir as result rows (name, group, checked) in the main window, a row per
    ''' file; the files named in write get their name as content. Returns a fresh, shown BackupForm.
    ''' </summary>
    Private Function Prepare(write As String(), ParamArray rows As (Name As String, Group As Integer, Marked As Boolean)()) As BackupForm
        Directory.CreateDirectory(dir)
        For Each name In write
            File.WriteAllText(dir & name, name)
        Next
        Dim main = Driver.OpenMain()
        Dim source As New FileListSource(main.ResultsListView, False, False, False, False, False)
        main.ResultsListView.VirtualListDataSource = source
        source.Table = Driver.ResultTable()
        For Each row In rows
            source.Table.Rows.Add(False, row.Marked, 0, row.Name, dir, row.Group, 0D, Date.Now, Date.Now, -1, False, False)
        Next
        source.RowCount = rows.Length
        source.IsFullyLoaded = True
        main.SecondaryCount = rows.Count(Function(r) r.Marked)
        Database.ConnectionString = New Data.SQLite.SQLiteConnectionStringBuilder With {.DataSource = dir & "results.db"}.ConnectionString
        AppSettings.ReplaceFiles = True
        AppSettings.DeleteSource = False
        AppSettings.SkipFolders = True
        AppSettings.ConfirmOption = False
        AppContext.Current.BackupForm = Nothing
        Dim dialog = AppContext.Current.BackupForm
        dialog.SilentMode = True
        dialog.Show()
        Return dialog
    End Function

    ' The marked file is deleted, the unmarked one of its group stays.
    <Fact>
    Public Sub Delete_RemovesMarkedFilesOnly()
        Dim dialog = Prepare({"a.txt", "b.txt"}, ("a.txt", 1, True), ("b.txt", 1, False))
        Driver.Run(Sub() dialog.StartButton.PerformClick())
        dialog.Close()
        Assert.False(File.Exists(dir & "a.txt"))
        Assert.True(File.Exists(dir & "b.txt"))
    End Sub

    ' The marked file moves into the target folder; a marked file no longer on disk is
    ' passed over, not counted as an error.
    <Fact>
    Public Sub Move_MovesMarkedFiles_PassesOverMissingOne()
        Dim dialog = Prepare({"a.txt", "b.txt"}, ("a.txt", 1, True), ("b.txt", 1, False), ("gone.txt", 2, True))
        dialog.PathTextBox.Text = dir & "moved"
        Directory.CreateDirectory(dialog.PathTextBox.Text)
        Driver.Run(Sub() dialog.ArchiveButton.PerformClick(), 1)
        dialog.Close()
        Assert.False(File.Exists(dir & "a.txt"))
        Assert.Equal("a.txt", File.ReadAllText(Path.Combine(dir & "moved", "a.txt")))
        Assert.False(File.Exists(Path.Combine(dir & "moved", "b.txt")))
        Assert.Equal(0, FileActions.ErrorCount)
    End Sub

    ' The marked files are copied; one whose name is taken in the target is left as it is.
    <Fact>
    Public Sub Copy_CopiesMarkedFiles_SkipsTakenName()
        Dim dialog = Prepare({"a.txt", "c.txt"}, ("a.txt", 1, True), ("c.txt", 2, True))
        dialog.PathTextBox.Text = dir & "copies"
        Directory.CreateDirectory(dialog.PathTextBox.Text)
        File.WriteAllText(Path.Combine(dir & "copies", "c.txt"), "taken")
        Driver.Run(Sub() dialog.CopyButton.PerformClick(), 1)
        dialog.Close()
        Assert.Equal("a.txt", File.ReadAllText(Path.Combine(dir & "copies", "a.txt")))
        Assert.True(File.Exists(dir & "a.txt"))
        Assert.Equal("taken", File.ReadAllText(Path.Combine(dir & "copies", "c.txt")))
    End Sub

    ' A name with a character no file name may hold is refused; then the marked file takes
    ' the new name before and the suffix after its own name.
    <Fact>
    Public Sub Rename_RefusesInvalidName_ThenRenamesMarkedFile()
        Dim dialog = Prepare({"a.txt", "b.txt"}, ("a.txt", 1, True), ("b.txt", 1, False))
        dialog.NameTextBox.Text = "new/"
        Driver.Run(Sub() dialog.BackupNewButton.PerformClick(), 1)
        Assert.True(File.Exists(dir & "a.txt"))
        dialog.NameTextBox.Text = "new_"
        dialog.SuffixTextBox.Text = "_x"
        Driver.Run(Sub() dialog.BackupNewButton.PerformClick(), 1)
        dialog.Close()
        Assert.Equal("a.txt", File.ReadAllText(dir & "new_a_x.txt"))
        Assert.False(File.Exists(dir & "a.txt"))
        Assert.True(File.Exists(dir & "b.txt"))
    End Sub

    ' The merge button is hidden in SilentMode, so merge runs through FileActions.MergeMarked:
    ' a marked file is to become a hard link to its group's unmarked file, but CreateHardLink
    ' (kernel32) is not there under Mono, so the marked file stays as it was, untouched before the
    ' link, and the error is counted; a group with no unmarked file is skipped.
    <Fact>
    Public Sub Merge_MarkedFileStaysWhenLinkFails_SkipsGroupWithoutKeptFile()
        Prepare({"a.txt", "b.txt", "c.txt"}, ("a.txt", 1, True), ("b.txt", 1, False), ("c.txt", 2, True)).Close()
        FileActions.ErrorCount = 0
        Dim current, skipped As Integer
        Assert.Equal(0, FileActions.MergeMarked(current, skipped, False))
        For Each name In {"a.txt", "b.txt", "c.txt"}
            Assert.Equal(name, File.ReadAllText(dir & name))
        Next
        Assert.Equal(1, FileActions.ErrorCount)
        Assert.Equal(1, skipped)
    End Sub

End Class
