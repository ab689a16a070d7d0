Imports System.Windows.Forms

Public Class ScanListTests

    Private Shared Function NewFolder() As String
        Dim p = Path.Combine(Path.GetTempPath(), "dc-scan-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    ' The main window with the scan list's columns and the folder tree made as its start makes them.
    Private Shared Function StartedMainForm() As MainForm
        Dim f As New MainForm
        GetType(MainForm).GetMethod("ConfigureColumns", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        f.treeMenuRefreshItem.PerformClick()
        Return f
    End Function

    ' A found folder is added once, included and scanning its subfolders; given again with the
    ' other flag it is toggled, with the same flag refused; a missing path is refused, an empty one
    ' ignored.
    <Fact>
    Public Sub AddStartFolder_AddsTogglesAndRefuses()
        Using f As New MainForm
            Dim folder = NewFolder(), given = folder
            Assert.Equal("", f.AddStartFolder(given, False))
            Dim entry = f.ScanListView.Objects.Cast(Of ScanEntry).Single()
            Assert.True(entry.included And entry.scan_subs And Not entry.ignore)
            Assert.Equal(given & StringDecoder.Decode(-151148849), entry.pathname)
            Assert.NotEqual("", f.AddStartFolder((folder), False))
            Assert.True(entry.included)
            Assert.Equal("", f.AddStartFolder((folder), True))
            Assert.False(entry.included)
            Assert.NotEqual("", f.AddStartFolder(folder & "-missing", False))
            Assert.Equal("", f.AddStartFolder("", False))
            Assert.Single(f.ScanListView.Objects.Cast(Of ScanEntry))
        End Using
    End Sub

    ' A row shows its path, status and flags in the columns ConfigureColumns
    ' makes (captions 403 protect, 402 seed, 300 self scan, 458 uniques, 145 subfolders); the
    ' protect item and the subfolders off-item, reached by its localized name, set their flags.
    <Fact>
    Public Sub ScanList_RowShowsPathAndFlags()
        Using f = StartedMainForm()
            Dim list = f.ScanListView
            f.AddStartFolder(NewFolder(), False)
            list.SelectObject(list.Objects(0))
            f.EnableProtectMenuItem.PerformClick()
            f.MenuEntry28.PerformClick()
            Dim yes = AppSettings.Translate(301, "", ""), no = AppSettings.Translate(302, "", "")
            Dim texts = list.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text)
            Assert.Equal({list.Objects(0).pathname, AppSettings.Translate(279, "", ""), yes, no, yes, no, no}, texts)
        End Using
    End Sub

    ' A folder dragged from the folder tree reaches the list's own drop handlers,
    ' which add it while the tree node keeps its path; the row dragged back onto the tree is
    ' removed.
    <Fact>
    Public Sub ScanList_DropFromTreeAddsAndBackRemoves()
        Using f = StartedMainForm()
            Dim list = f.ScanListView, tree = f.FolderBrowserTree
            Dim drag = Sub(target As Control, source As BrightIdeasSoftware.ObjectListView, model As Object)
                           Dim data As New DataObject(GetType(BrightIdeasSoftware.DragModels).FullName, New BrightIdeasSoftware.DragModels(source, {model}))
                           Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                           Dim raise = Sub(name As String) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
                           raise("OnDragOver")
                           If e.Effect <> DragDropEffects.None Then raise("OnDragDrop")
                       End Sub
            Dim node As New FileEntry(New DirectoryInfo(NewFolder()), "", "", False, "", False, False, False)
            Dim folder = node.FullName
            Assert.Empty(Driver.Run(Sub() drag(list, tree, node)))
            Dim entry = list.Objects.Cast(Of ScanEntry).Single()
            Assert.StartsWith(folder, entry.pathname)
            Assert.Equal(folder, node.FullName)
            drag(tree, list, entry)
            Assert.Empty(list.Objects)
        End Using
    End Sub

    ' At 10,000 rows a new path is refused while a listed one can still be toggled. The rows are
    ' padded directly, as adding 10,000 entries one by one rebuilds the list each time.
    <Fact>
    Public Sub AddStartFolder_CapAt10000()
        Using f As New MainForm
            Dim list = f.ScanListView, listed = NewFolder()
            Dim pad = Sub() list.Items.AddRange(Enumerable.Range(0, 10000 - list.Items.Count).Select(Function(i) New ListViewItem(CStr(i))).ToArray())
            f.AddStartFolder((listed), False)
            pad()
            Assert.Equal("", f.AddStartFolder((listed), True))
            Assert.False(list.Objects.Cast(Of ScanEntry).Single().included)
            pad()
            Assert.NotEqual("", f.AddStartFolder(NewFolder(), False))
            Assert.Single(list.Objects.Cast(Of ScanEntry))
        End Using
    End Sub

    ' A listed folder inside an included folder that scans its subfolders is ignored, also when
    ' typed in other letter case, a sibling with a longer name is not; the list menu's flags (exclude, include, subfolders, seed, protect)
    ' change the selected entry and the ignore flags and seed state are worked out again.
    <Fact>
    Public Sub ScanFlags_FromMenuAndIgnoreRules()
        Using f As New MainForm
            Dim list = f.ScanListView
            For Each p In {"/a/b/", "/a/", "/ab/", "/C/", "/c/d/"}
                f.AddStartFolderEntry(p, True, False, False, False, False, True, False, 0)
            Next
            Assert.Empty(Driver.Run(AddressOf f.RecalculateIgnoredFolders))
            Dim e = list.Objects.Cast(Of ScanEntry).ToDictionary(Function(x) x.pathname)
            Dim child = e("/a/b/"), parent = e("/a/")
            Assert.True(child.ignore And e("/c/d/").ignore)
            Assert.False(parent.ignore Or e("/ab/").ignore)
            Dim click = Sub(entry As ScanEntry, item As ToolStripMenuItem)
                            For Each i As BrightIdeasSoftware.OLVListItem In list.Items
                                i.Selected = i.RowObject Is entry
                            Next
                            Assert.Empty(Driver.Run(AddressOf item.PerformClick))
                        End Sub
            click(parent, f.ToolStripMenuItem13)
            Assert.False(parent.included Or child.ignore)
            click(parent, f.ToolStripMenuItem12)
            Assert.True(parent.included And child.ignore)
            click(parent, f.ToolStripMenuItem35)
            Assert.False(parent.scan_subs Or child.ignore)
            click(child, f.EnableSeedMenuItem)
            Assert.True(child.IsSeed And f.HasSeedPaths)
            click(parent, f.ToolStripMenuItem34)
            Assert.True(child.ignore)
            Assert.False(f.HasSeedPaths)
            click(child, f.EnableProtectMenuItem)
            Assert.True(child.protect)
            Assert.False(parent.protect)
        End Using
    End Sub

    ' On the scan-location page, Remove takes the selected entries off the scan list and works
    ' out the ignore flags again (the child of a removed folder is scanned on its own); the clear
    ' button, answered Yes, empties the list.
    <Fact>
    Public Sub RemoveSelected_AndClearList()
        Dim main = Driver.OpenMain(), list = main.ScanListView
        main.ChangeFormMode(MainForm.ViewMode.ScanLocation, False)
        list.ClearObjects()
        For Each p In {"/a/", "/a/b/", "/c/"}
            main.AddStartFolderEntry(p, True, False, False, False, False, True, False, 0)
        Next
        main.RecalculateIgnoredFolders()
        For Each i As BrightIdeasSoftware.OLVListItem In list.Items
            i.Selected = CType(i.RowObject, ScanEntry).pathname <> "/a/b/"
        Next
        main.OkButton.PerformClick()
        Dim child = list.Objects.Cast(Of ScanEntry).Single()
        Assert.Equal("/a/b/", child.pathname)
        Assert.False(child.ignore)
        Driver.Run(AddressOf main.ActionButton9.PerformClick, 1)
        Assert.Empty(list.Objects)
    End Sub

    ' The tree menu's Refresh lists the special folders first and the network root last; a
    ' drive expanded from the tree menu shows its subfolders, by name, once they are read.
    <Fact>
    Public Sub FolderTree_RootsAndExpandedDrive()
        Dim main = Driver.OpenMain(), tree = main.FolderBrowserTree
        main.ChangeFormMode(MainForm.ViewMode.ScanLocation, False)
        main.treeMenuRefreshItem.PerformClick()
        Dim roots = tree.Roots.Cast(Of FileEntry).ToList()
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), roots(0).FullName)
        Assert.True(roots.Last().IsNetworkRoot)
        Dim drive = roots.First(Function(r) r.FullName = Path.GetPathRoot(Path.GetTempPath()))
        tree.SelectObject(drive)
        main.MenuEntry56.PerformClick()
        Dim shown = Function() tree.GetChildren(drive).Cast(Of FileEntry).Select(Function(c) c.FullName).ToList()
        For i = 1 To 250
            If shown().Count > 0 AndAlso shown()(0) <> String.Empty Then Exit For
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        Assert.Equal(Directory.GetDirectories(drive.FullName).OrderBy(Function(d) d, StringComparer.CurrentCultureIgnoreCase), shown())
    End Sub

End Class
