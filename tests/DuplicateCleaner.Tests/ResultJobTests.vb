Imports System.Data.SQLite
Imports System.Windows.Forms
Imports BrightIdeasSoftware

''' <summary>
''' D, E, G and J: jobs on the result list's rows and the duplicate-folder listing, on files
''' written here. The result list is set up as LoadSavedState does (ConfigureFileList), and its
''' rows are put in the data source's table, where the hidden row query would load them.
''' </summary>
Public Class ResultJobTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly main As MainForm = Driver.OpenMain()

    ''' <summary>
    ''' Writes a.txt (4 bytes) and b.txt (2 bytes) in dir.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "a.txt", "aaaa")
        File.WriteAllText(dir & "b.txt", "bb")
    End Sub

    ''' <summary>
    ''' Leaves the main window without results and without a connection, as the other tests find it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        main.AutoRefresh = False
        main.UpdateCounts(0, 0)
        If Database.MainConnection IsNot Nothing Then Database.CloseConnection()
        Database.MainConnection = Nothing
    End Sub

    ''' <summary>
    ''' Opens a database beside dir as the program's connection and runs the statements on it.
    ''' </summary>
    Private Sub OpenDatabase(ParamArray statements As String())
        Database.ConnectionString = New SQLiteConnectionStringBuilder With {.DataSource = dir.TrimEnd(Path.DirectorySeparatorChar) & ".db"}.ConnectionString
        Database.OpenConnection()
        For Each statement In statements
            Using c = Database.MainConnection.CreateCommand()
                c.CommandText = statement
                c.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The result list with a row per named file of dir (database IDs 5, 6, ...), the rows given
    ''' in selected selected.
    ''' </summary>
    Private Function List(names As String(), ParamArray selected As Integer()) As VirtualObjectListView
        Driver.Run(Sub() FileListColumns.ConfigureFileList(New Import.ScanOptions))
        ' The list's reloading, which ConfigureFileList turns on, stays off: it would run the hidden
        ' row query on the load worker, whose error box Mono's Windows Forms can't show off its thread.
        main.AutoRefresh = False
        Dim rows = main.ResultsListView
        Dim source = DirectCast(rows.VirtualListDataSource, FileListSource)
        source.Table = Driver.ResultTable()
        For i = 0 To names.Length - 1
            source.Table.Rows.Add(False, False, 5 + i, names(i), dir, 1, New FileInfo(dir & names(i)).Length, Date.Now, Date.Now, -1, False, False)
        Next
        source.RowCount = names.Length
        source.IsFullyLoaded = True
        main.UpdateCounts(names.Length, 0)
        rows.BuildList()
        ' Rows can be selected once the list has its window, which the hidden result page lacks.
        rows.Handle.ToString()
        rows.SelectedIndices.Clear()
        For Each i In selected
            rows.SelectedIndices.Add(i)
        Next
        Return rows
    End Function

    ''' <summary>
    ''' The text of a message box the program showed (Mono's message box form holds it).
    ''' </summary>
    Private Shared Function Message(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ' The properties item shows the selected file's properties, titled with its name and
    ' starting with its full path.
    <Fact>
    Public Sub Properties_ShowsSelectedFile()
        List({"a.txt", "b.txt"}, 1)
        Dim box = Driver.Run(AddressOf main.PrintMenuItem2.PerformClick).Single()
        Assert.Equal("b.txt", box.Text)
        Assert.StartsWith(dir & "b.txt" & vbCrLf, Message(box))
    End Sub

    ' The copy item puts the selected rows' full paths on the clipboard, the separator between
    ' them.
    <Fact>
    Public Sub CopyNames_PutsSelectedPathsOnClipboard()
        List({"a.txt", "b.txt"}, 0, 1)
        Clipboard.Clear()
        Assert.Empty(Driver.Run(AddressOf main.menu_CopyNameToClipboard.PerformClick))
        Assert.Equal(dir & "a.txt" & StringDecoder.Decode(-151137323) & dir & "b.txt", Clipboard.GetText())
    End Sub

    ' The folder info item shows the selected row's folder with the size of its files.
    <Fact>
    Public Sub FolderInfo_ShowsFolderAndSize()
        List({"a.txt", "b.txt"}, 0)
        Dim box = Driver.Run(AddressOf main.objectMenuItem4.PerformClick).Single()
        Assert.Equal(dir & " " & AppSettings.FormatSize(6), Message(box))
    End Sub

    ' The results window button shows the results window owned by the main window, with the
    ' last scan's file count.
    <Fact>
    Public Sub ResultsWindow_ShownWithCount()
        Dim results = AppContext.Forms.ResultsForm
        results.Hide()
        AppSettings.ScanInfo.ItemCount = 1234
        Assert.Empty(Driver.Run(AddressOf main.secondToolButton1.PerformClick))
        Assert.True(results.Visible)
        Assert.Same(main, results.Owner)
        Assert.Contains(FormatNumber(1234, 0), results.SummaryLabel.Text)
        results.Hide()
    End Sub

    ' Ticking a row's box stores the mark of that row's ID in filecrchms, through the plain SQL.
    <Fact>
    Public Sub TickRow_StoresMark()
        OpenDatabase("CREATE TABLE filecrchms (ID INTEGER, DELETED INTEGER)", "INSERT INTO filecrchms VALUES (5, 0), (6, 0)")
        Dim rows = List({"a.txt", "b.txt"})
        Driver.Run(Sub() DirectCast(rows.Items(1), OLVListItem).Checked = True)
        Using c = Database.MainConnection.CreateCommand()
            c.CommandText = "SELECT group_concat(DELETED) FROM (SELECT DELETED FROM filecrchms ORDER BY ID)"
            Assert.Equal("0,1", CStr(c.ExecuteScalar()))
        End Using
    End Sub

    ' Selecting a folder in the duplicate-folder tree lists its files by name: the one the
    ' scan's results mark for deletion, the other as ignored; the size line gives the size to
    ' delete. The listing's columns are made at the start (InitializeColumns).
    <Fact>
    Public Sub FolderTree_ListsFilesWithMarks()
        main.GetType().GetMethod("InitializeColumns", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, Nothing)
        OpenDatabase("CREATE TABLE results (scanid INTEGER, filename TEXT, keeper INTEGER)", "CREATE TABLE scans (scanid INTEGER, filenameid INTEGER, bestitemid INTEGER)",
                     "CREATE TABLE fileitem (scanid INTEGER, filename TEXT, size INTEGER, itemid INTEGER)", "INSERT INTO results VALUES (3, 'a.txt', 0)", "INSERT INTO scans VALUES (3, -1, -1)")
        Dim tree = main.DuplicateFolderTree, listing = main.GetFolderListView
        tree.Roots = {New FileTreeHelper.FileNode(False, 3, dir, 0, 6D, 1, 0, False, False, 1)}
        ' Both lists select and sort once they have their windows, as they do when shown.
        tree.Handle.ToString()
        listing.Handle.ToString()
        ' The listing is built on a worker and comes back through the message loop, as it does
        ' under Application.Run.
        Dim context = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        tree.SelectedIndex = 0
        Dim waited = Stopwatch.StartNew()
        While listing.Items.Count < 2 And waited.ElapsedMilliseconds < 5000
            Application.DoEvents()
        End While
        Dim shown = listing.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.ImageKey).ToArray()
        Dim size = main.GetFolderSizeLabel.Text
        ' Emptied again under the message loop, so no later selection lists this folder elsewhere.
        tree.Roots = New Object() {}
        Threading.SynchronizationContext.SetSynchronizationContext(context)
        Assert.Equal({"a.txt icon_delete", "b.txt icon_ignore"}, shown)
        Assert.StartsWith(AppUtils.FormatByteSize(4), size)
    End Sub

    ' The preview item shows a selected image file (no media file) in the preview window: its
    ' picture, full path and size.
    <Fact>
    Public Sub Preview_ShowsImage()
        Using picture As New Drawing.Bitmap(3, 2)
            picture.Save(dir & "c.png", Drawing.Imaging.ImageFormat.Png)
        End Using
        List({"a.txt", "c.png"}, 1)
        Assert.Empty(Driver.Run(AddressOf main.PreviewMenuItem.PerformClick))
        Dim preview = AppContext.Forms.PreviewForm
        Assert.True(preview.Visible)
        Assert.Equal(New Drawing.Size(3, 2), preview.PreviewBox.Image.Size)
        Assert.StartsWith(dir & "c.png" & vbCrLf, preview.InfoLabel.Text)
        preview.Hide()
    End Sub

End Class
