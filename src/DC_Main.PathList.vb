' Keeps the list of folders and zip files to scan, fed from a lazily filled folder tree, file
' drops, a folder dialog, an input box and a context menu. The tree nodes carry the full path in
' Tag, and each entry point hands a path to AddPath, which checks it and builds the row through
' AddPathLine. A row's state lives in strings: Tag holds INCLUDE, EXCLUDE or REMOVED, the third
' column's Tag holds "Yes" when subfolders are skipped, and the second column's Tag marks a zip.
' Handlers first change these tags and then call CheckPathList_Options, which rebuilds every row
' from them and drops the REMOVED ones, so a tag change shows only after that rebuild.
Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

#Region "TreeView Code"

    ''' <summary>
    ''' Fills Node only when it has no children, so a repeated call on an expanded node adds nothing
    ''' twice. Both listings finish before any child is added, so a read error leaves Node empty and
    ''' a later call tries again; the error reaches the outer handler, which shows it.
    ''' </summary>
    Sub LoadDir(ByVal DirPath As String, ByVal Node As TreeNode)
        Try
            If Node.Nodes.Count = 0 Then
                Dim dirList As System.Collections.Specialized.StringCollection
                Dim fileList As System.Collections.Specialized.StringCollection
                Dim obj As String
                Try
                    dirList = New System.Collections.Specialized.StringCollection
                    fileList = New System.Collections.Specialized.StringCollection
                    For Each obj In My.Computer.FileSystem.GetDirectories(DirPath)
                        dirList.Add(obj)
                    Next
                    For Each obj In My.Computer.FileSystem.GetFiles(DirPath, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                        fileList.Add(obj)
                    Next
                    ' ArrayList.Adapter wraps the StringCollection so the sort runs in place on
                    ' it; folders are then added before files, each group in sorted order.
                    ArrayList.Adapter(dirList).Sort()
                    ArrayList.Adapter(fileList).Sort()
                    Dim pointer As Integer
                    For Each obj In dirList
                        ' The text after the last backslash is the node label, e.g. "C:\A\B" gives
                        ' pointer 4 and Substring(5, 6 - 4 - 1) = "B"; the full path goes into Tag
                        ' for the path search and for AddPath.
                        pointer = obj.LastIndexOf("\")
                        Node.Nodes.Add(obj.Substring(pointer + 1, obj.Length - pointer - 1))
                        Node.LastNode.Tag = obj
                    Next
                    For Each obj In fileList
                        pointer = obj.LastIndexOf("\")
                        Node.Nodes.Add(obj.Substring(pointer + 1, obj.Length - pointer - 1))
                        Node.LastNode.Tag = obj
                        ' Only file nodes get image 19; folder nodes keep the tree's default
                        ' image.
                        Node.LastNode.ImageIndex = 19
                        Node.LastNode.SelectedImageIndex = 19
                    Next
                Catch ex As Exception
                    Throw
                End Try
            End If
        Catch ex As System.Exception
            MsgBox("An error has occured while trying to read the following foldler: '" +
             DirPath + vbNewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the path one segment at a time, e.g. "C:\Data\Sub" gives "C:\", "C:\DATA\",
    ''' "C:\DATA\SUB\", and for each prefix searches the tree from its roots, selecting and
    ''' expanding the match so the next segment's nodes can be reached. A PathCode shorter than two
    ''' characters makes Substring throw, which ends in the message below.
    ''' </summary>
    Private Sub SelectPath(ByVal PathCode As String)
        Try
            Dim tnode As TreeNode
            Dim ttnode As TreeNode
            Dim searchpath As String = String.Empty
            ' A UNC path starts the prefix with one backslash, so "\\srv\share" builds "\SRV\",
            ' matching a tag whose double backslash Replace has collapsed.
            If (PathCode.Substring(0, 2) = "\\") Then searchpath = "\"
            For Each pnode As String In PathCode.Split("\"c)
                If Not String.IsNullOrEmpty(pnode) Then
                    searchpath = searchpath + (pnode + "\").Trim.ToUpper
                    For Each tnode In FoldersView.Nodes
                        ' A root node matches only if its stored tag already ends with a
                        ' backslash, since the prefix always does and nothing is appended here.
                        If CStr(tnode.Tag).Trim.ToUpper.Replace("\\", "\") = searchpath Then
                            ' The node equal to the whole target is selected but left collapsed;
                            ' every node on the way to it is expanded.
                            If CStr(tnode.Tag).Trim.ToUpper.Replace("\\", "\") = PathCode.ToUpper Then
                            Else
                                tnode.Expand()
                            End If
                            tnode.EnsureVisible()
                            FoldersView.SelectedNode = tnode
                            ' Leaves only the search over root nodes; the outer loop goes on with
                            ' the next, longer prefix.
                            Exit For
                        Else
                            ttnode = SelectPathCycle(tnode, searchpath)
                            If ttnode IsNot Nothing Then
                                ttnode.EnsureVisible()
                                FoldersView.SelectedNode = ttnode
                                If CStr(ttnode.Tag).Trim.ToUpper.Replace("\\", "\") = PathCode.ToUpper Then
                                Else
                                    ttnode.Expand()
                                End If
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox("Problem scrolling to Folder - this would be a bug")
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search below RoturnNode for the first node whose tag, with a backslash added and
    ''' doubles collapsed, equals searchpath; returns Nothing when no node in the subtree matches.
    ''' </summary>
    Private Function SelectPathCycle(ByVal RoturnNode As TreeNode, ByVal searchpath As String) As TreeNode
        Dim tnode As TreeNode
        For Each tnode In RoturnNode.Nodes
            ' Child tags from LoadDir have no trailing backslash, so one is added here to compare
            ' with the prefix, which always ends with one.
            If (CStr(tnode.Tag).Trim.ToUpper + "\").Replace("\\", "\") = searchpath Then
                Return tnode
            Else
                Dim ttnode As TreeNode
                ttnode = SelectPathCycle(tnode, searchpath)
                If ttnode IsNot Nothing Then Return ttnode
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region "Path ListView Event Handlers"

    Private Sub AddTreeFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Acts only on a selected node without children; AddPath with an empty name takes that
        ' node's tag as the path.
        If FoldersView.SelectedNode IsNot Nothing AndAlso FoldersView.SelectedNode.Nodes.Count = 0 Then AddPath(String.Empty)
    End Sub

    Private Sub FileListView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Dropping data of this custom format onto the file list removes the selected rows of the
        ' path list.
        If e.Data.GetDataPresent("DRAG_DATA_FORMAT", True) Then RemoveFolder_ListView()
    End Sub

    Private Sub FileListView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Any drag is accepted as a copy; the drop handler decides what is actually added.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub FileListView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        DoDragDrop(e.Item, DragDropEffects.Copy)
    End Sub

    Private Sub PathListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles PathListView.ColumnClick
        Try
            Cursor = Cursors.WaitCursor
            ListViewSortHelper.SortListViewColumn(PathListView, e.Column, False, True)
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Problem sorting listview - this would be a bug")
        End Try
    End Sub

    Private Sub PathListView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PathListView.DragDrop
        ' Dropped folders are added, and dropped files only when they exist and end in ".zip",
        ' ignoring case.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            Dim sFileList() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim strFile As String
            For Each strFile In sFileList
                If IO.Directory.Exists(strFile) = True Then
                    AddPath(strFile)
                Else
                    If IO.File.Exists(strFile) And IO.Path.GetExtension(strFile).ToLower = ".zip" Then AddPath(strFile)
                End If
            Next
        End If
        ' A node dragged from the folder tree is added by the full path kept in its Tag.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = True Then
            Dim eNode As TreeNode = e.Data.GetData(GetType(TreeNode))
            AddPath(CStr(eNode.Tag))
        End If

    End Sub

    ''' <summary>
    ''' Runs on DragOver, so the copy effect is set again on each move over the list.
    ''' </summary>
    Private Sub PathListView_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PathListView.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub PathListView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles PathListView.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Copy)
    End Sub

    Private Sub PathListView_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PathListView.MouseUp
        ' With several rows selected both choices of each pair stay enabled; with one, the focused
        ' row's state turns off the choice it already has.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If PathListView.SelectedItems.Count > 0 Then
                If PathListView.SelectedItems.Count > 1 Then
                    IncludeFolderMenuStrip.Enabled = True
                    ExcludeFolderMenuStrip.Enabled = True
                Else
                    If CStr(PathListView.FocusedItem.Tag) = "EXCLUDE" Then
                        IncludeFolderMenuStrip.Enabled = True
                        ExcludeFolderMenuStrip.Enabled = False
                    Else
                        IncludeFolderMenuStrip.Enabled = False
                        ExcludeFolderMenuStrip.Enabled = True
                    End If
                End If
                If PathListView.SelectedItems.Count > 1 Then
                    ScanSubFolderMenuStrip.Enabled = True
                    NoScanSubFolderMenuStrip.Enabled = True
                Else
                    ' "Yes" in the third column's Tag means subfolders are skipped, so only
                    ' scanning them is offered.
                    If CStr(PathListView.FocusedItem.SubItems(2).Tag) = "Yes" Then
                        ScanSubFolderMenuStrip.Enabled = True
                        NoScanSubFolderMenuStrip.Enabled = False
                    Else
                        ScanSubFolderMenuStrip.Enabled = False
                        NoScanSubFolderMenuStrip.Enabled = True
                    End If
                End If

                IncludeFolderMenuStrip.Visible = True
                ExcludeFolderMenuStrip.Visible = True
                SelfScanToolStripSeparator4.Visible = True
                ' The subfolder choices are shown only while subfolders are scanned; with nothing
                ' selected all row commands are hidden and the menu still opens.
                If IsEnabledSubDirScan = True Then
                    ScanSubFolderMenuStrip.Visible = True
                    NoScanSubFolderMenuStrip.Visible = True
                End If
                BrowsePathMenuStrip.Visible = True
                OpenFolderMenuStrip.Visible = True
            Else
                IncludeFolderMenuStrip.Visible = False
                ExcludeFolderMenuStrip.Visible = False
                ScanSubFolderMenuStrip.Visible = False
                NoScanSubFolderMenuStrip.Visible = False
                SelfScanToolStripSeparator4.Visible = False
                BrowsePathMenuStrip.Visible = False
                OpenFolderMenuStrip.Visible = False
            End If
            PathListMenuStrip.Show(PathListView, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub AddBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBtn.Click
        AddPath(String.Empty)
    End Sub

    Private Sub PathListViewRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PathListView_RemoveAll()
    End Sub

    Private Sub PathListView_RemoveAll()
        ' MsgBox returns 6 for Yes; all rows are cleared at once, with no REMOVED marking and no
        ' rebuild.
        Dim i As Integer = MsgBox(Modal_MsgHand(78, String.Empty, String.Empty, String.Empty), MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If i = 6 Then PathListView.Items.Clear()
    End Sub

    Private Sub AddPathEntry()
        ' An empty reply, which is also what a cancelled InputBox returns, adds nothing.
        Dim pathname As String = InputBox(Modal_MsgHand(124, String.Empty, String.Empty, String.Empty))
        If pathname <> String.Empty Then AddPath(pathname)
    End Sub

    Private Sub AddPathBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddPathEntry()
    End Sub

    Private Sub AddPathMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddPathEntry()
    End Sub

    Private Sub IncludeFolderMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PathListView.FocusedItem IsNot Nothing Then
            For Each iitem As ListViewItem In PathListView.SelectedItems
                iitem.Tag = "INCLUDE"
            Next
            ' CheckPathList checks overlaps again before rebuilding, so a row switched to INCLUDE
            ' can remove the included rows nested in it.
            CheckPathList()
        End If
    End Sub

    Private Sub ExcludeFolderMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PathListView.FocusedItem IsNot Nothing Then
            For Each iitem As ListViewItem In PathListView.SelectedItems
                iitem.Tag = "EXCLUDE"
            Next
            CheckPathList()
        End If
    End Sub

    Private Sub ScanSubFolderMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PathListView.FocusedItem IsNot Nothing Then
            For Each iitem As ListViewItem In PathListView.SelectedItems
                ' The text set here is replaced by the rebuild, which writes it again from the
                ' Tag.
                iitem.SubItems(2).Tag = String.Empty
                iitem.SubItems(2).Text = Modal_MsgHand(301, String.Empty, String.Empty, String.Empty)
            Next
            CheckPathList_Options()
        End If
    End Sub

    Private Sub NoScanSubFolderMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PathListView.FocusedItem IsNot Nothing Then
            For Each iitem As ListViewItem In PathListView.SelectedItems
                iitem.SubItems(2).Tag = "Yes"
                iitem.SubItems(2).Text = Modal_MsgHand(302, String.Empty, String.Empty, String.Empty)
            Next
            CheckPathList_Options()
        End If
    End Sub

    Private Sub OpenFolderMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PathListView.FocusedItem IsNot Nothing Then
            Dim FolderPath As String = PathListView.FocusedItem.Text
            AppUtils.StartProcess(FolderPath, False)
        End If
    End Sub

    Private Sub PathMenuStrip_RemoveFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RemoveFolder_ListView()
    End Sub

    ''' <summary>
    ''' Rows are only marked here; CheckPathList_Options then drops them, and the rebuilt rows are
    ''' new items, so no selection carries over.
    ''' </summary>
    Private Sub RemoveFolder_ListView()
        For Each iitem As ListViewItem In PathListView.SelectedItems
            iitem.Tag = "REMOVED"
        Next
        CheckPathList_Options()
    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBtn.Click
        PathListView_RemoveAll()
    End Sub

    Private Sub ListView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PathListView.KeyUp
        If e.KeyData = Keys.Delete Then RemoveFolder_ListView()
    End Sub

    Private Sub SelFolderBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelFolderBtn.Click
        Dim path As String
        With FolderBrowserDialog1
            .ShowNewFolderButton = False
            ' A cancelled dialog returns before the path is read.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        path = FolderBrowserDialog1.SelectedPath
        If path <> String.Empty Then AddPath(path)
    End Sub

    ''' <summary>
    ''' Adds a folder or zip file as one row. Silent suppresses every message and leaves out a path
    ''' nested in an included row instead of asking; ExcludeIt adds the path as an exclusion.
    ''' </summary>
    Public Sub AddPath(Optional ByRef AddPathName As String = Nothing, Optional ByVal ExcludeIt As Boolean = False, Optional ByVal Silent As Boolean = False)
        Try
            Dim strPath As String = String.Empty
            Dim path As String
            ' In VB a string compared with Nothing is equal when it is empty, so both Nothing and
            ' String.Empty fall back to the path of the node selected in FoldersView.
            If AddPathName = Nothing Then
                If FoldersView.SelectedNode Is Nothing Then Exit Sub
                path = CStr(FoldersView.SelectedNode.Tag)
                If path = String.Empty Then Exit Sub
            Else
                path = AddPathName
            End If
            Dim PathisChecked As Boolean
            Dim IsZip As Boolean = Nothing
            ' Only an existing folder, or an existing file ending in ".zip", is accepted; anything
            ' else gets a message unless Silent.
            If IO.Directory.Exists(path) Then
                PathisChecked = True
            ElseIf IO.File.Exists(path) And IO.Path.GetExtension(path).ToLower = ".zip" Then
                PathisChecked = True
                IsZip = True
            Else
                PathisChecked = False
            End If
            If PathisChecked = True Then
                ' A trailing backslash is added, also to a zip path, so "C:\Data" becomes
                ' "C:\Data\" and the duplicate test, which ignores case, matches "c:\data\".
                If path.Substring(path.Length - 1, 1) <> "\" Then path = path & "\"
                Dim chkinclude As Boolean = True
                For Each scanitem As ListViewItem In PathListView.Items
                    If path.ToUpper = scanitem.Text.ToUpper Then
                        If Silent = False Then MsgBox("WARNING: " + path + vbNewLine + Modal_MsgHand(72, String.Empty, String.Empty, String.Empty), MsgBoxStyle.Information)
                        Exit Sub
                    End If
                Next
                ' Nesting is checked only while subfolders are scanned, because only then does an
                ' included folder cover the folders below it.
                If ScanSubChk.Checked = True Then
                    Dim PathItem As String
                    Dim pointer As Integer
                    For pointer = 0 To PathListView.Items.Count - 1
                        PathItem = PathListView.Items(pointer).Text
                        ' InStr finds the row's text anywhere inside the new path, ignoring case,
                        ' e.g. new "C:\DATA\SUB\" against included row "C:\Data\": the new path is
                        ' already covered.
                        If InStr(1, path, PathItem, CompareMethod.Text) > 0 AndAlso CStr(PathListView.Items(pointer).Tag) = "INCLUDE" Then
                            If ExcludeIt = True Then
                                chkinclude = False
                                Exit For
                            End If
                            If Silent = True Then Exit Sub
                            ' Yes (6) adds the path as an exclusion inside the covering folder; No
                            ' (7) adds nothing; only the first covering row is asked about.
                            Select Case MsgBox(path + vbNewLine + Modal_MsgHand(73, PathListView.Items(pointer).Text, String.Empty, String.Empty) +
                                               vbNewLine + Modal_MsgHand(74, String.Empty, String.Empty, String.Empty), MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                                Case 6
                                    chkinclude = False
                                Case 7
                                    Exit Sub
                            End Select
                            Exit For
                        End If
                        ' The reverse case: an included row lying under the new path is marked
                        ' REMOVED, and a note for it is collected for one message at the end.
                        If InStr(1, PathItem, path, CompareMethod.Text) > 0 And CStr(PathListView.Items(pointer).Tag) = "INCLUDE" Then
                            strPath = strPath & Modal_MsgHand(75, PathListView.Items(pointer).Text, path, String.Empty) + vbNewLine
                            PathListView.Items(pointer).Tag = "REMOVED"
                        End If
                    Next
                End If
                If ExcludeIt = True Then chkinclude = False
                ' The rebuild after the row is added drops the rows marked REMOVED above.
                AddPathLine(path, chkinclude, , IsZip)
                CheckPathList_Options()
                ' An empty string equals Nothing in VB, so the message shows only when notes were
                ' collected.
                If strPath <> Nothing And Silent = False Then MsgBox(strPath, MsgBoxStyle.Information)
            Else
                If Silent = False Then MsgBox("The following path: " + path + vbNewLine + Modal_MsgHand(76, String.Empty, String.Empty, String.Empty), MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Error trying to update path. Error Message: " + ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row of three columns: the path, an include or exclude status text, and the
    ''' subfolder option text. Omitted Boolean arguments are False.
    ''' </summary>
    Public Sub AddPathLine(ByVal Filename As String, ByVal include As Boolean, Optional ByVal NoSelfScan As Boolean = Nothing, Optional ZipFile As Boolean = Nothing)
        Dim LVItemArray(1) As String
        LVItemArray(0) = Filename
        Dim PathLineItem As ListViewItem
        If include = True Then
            LVItemArray(1) = Modal_MsgHand(279, String.Empty, String.Empty, String.Empty)
            PathLineItem = New ListViewItem(LVItemArray)
            If NoSelfScan = True Then
                ' A zip icon takes precedence over the no-subfolder icon.
                If ZipFile = True Then
                    PathLineItem.ImageKey = "DeLoadImageZip.ico"
                Else
                    PathLineItem.ImageKey = "DeLoadImageNoSubScan.ico"
                End If
            Else
                If ZipFile = True Then
                    PathLineItem.ImageKey = "DeLoadImageZip.ico"
                Else
                    PathLineItem.ImageKey = "DeLoadImage.ico"
                End If
            End If
            PathLineItem.Tag = "INCLUDE"
            PathLineItem.ForeColor = Nothing
        Else
            LVItemArray(1) = Modal_MsgHand(280, String.Empty, String.Empty, String.Empty)
            PathLineItem = New ListViewItem(LVItemArray)
            ' Excluded rows are drawn red with their own icon; their subfolder text is blanked
            ' below, but the option's Tag is still kept.
            PathLineItem.ImageKey = "Red x.ico"
            PathLineItem.ForeColor = Color.Red
            PathLineItem.Tag = "EXCLUDE"
        End If
        If NoSelfScan = True Then
            PathLineItem.SubItems.Add(Modal_MsgHand(302, String.Empty, String.Empty, String.Empty))
            PathLineItem.SubItems(2).Tag = "Yes"
        Else
            PathLineItem.SubItems.Add(Modal_MsgHand(301, String.Empty, String.Empty, String.Empty))
            PathLineItem.SubItems(2).Tag = String.Empty
        End If
        If include = False Then PathLineItem.SubItems(2).Text = String.Empty
        ' This tag is what CheckPathList_Options reads to keep the zip flag when it rebuilds the
        ' row.
        If ZipFile = True Then PathLineItem.SubItems(1).Tag = "DeLoadImageZip.ico"
        PathListView.Items.Add(PathLineItem)
    End Sub

    ''' <summary>
    ''' Compares every ordered pair of rows while subfolders are scanned: a row whose text contains
    ''' an included row's text is marked REMOVED unless it is an exclusion, e.g. included "C:\Data\"
    ''' removes included "C:\Data\Sub\" but keeps excluded "C:\Data\Tmp\". Rows already REMOVED no
    ''' longer remove others, and one message is shown however many were found.
    ''' </summary>
    Public Sub CheckPathList()
        Dim i As Integer
        Dim pointer As Integer
        Dim ptr1Path As String
        Dim ptr2Path As String
        Dim ChkWarningDupFound As Boolean = False
        Try
            If ScanSubChk.Checked = True Then
                For i = 0 To PathListView.Items.Count - 1
                    For pointer = 0 To PathListView.Items.Count - 1
                        If pointer <> i Then
                            ptr1Path = PathListView.Items(pointer).Text
                            ptr2Path = PathListView.Items(i).Text
                            If CStr(PathListView.Items(pointer).Tag) <> "REMOVED" Then
                                If InStr(1, ptr2Path, ptr1Path, CompareMethod.Text) > 0 AndAlso CStr(PathListView.Items(pointer).Tag) = "INCLUDE" _
                            And CStr(PathListView.Items(i).Tag) <> "EXCLUDE" Then
                                    PathListView.Items(i).Tag = "REMOVED"
                                    ChkWarningDupFound = True
                                End If
                                If InStr(1, ptr1Path, ptr2Path, CompareMethod.Text) > 0 AndAlso CStr(PathListView.Items(i).Tag) = "INCLUDE" _
                            And CStr(PathListView.Items(pointer).Tag) <> "EXCLUDE" Then
                                    PathListView.Items(pointer).Tag = "REMOVED"
                                    ChkWarningDupFound = True
                                End If
                            End If
                        End If
                    Next
                Next
            End If
            CheckPathList_Options()
            If ChkWarningDupFound = True Then MsgBox(Modal_MsgHand(77, String.Empty, String.Empty, String.Empty), MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox("Problem checking Scan list: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the rows tagged REMOVED and draws the others again from their tags, as AddPathLine
    ''' draws them.
    ''' </summary>
    Private Sub CheckPathList_Options()
        ' The rows are copied out before Clear, which empties the collection they are read from;
        ' the rebuild keeps their order.
        Dim rows As New List(Of ListViewItem)(PathListView.Items.Cast(Of ListViewItem)())
        PathListView.Items.Clear()
        For Each row As ListViewItem In rows
            ' CStr of an unset Tag compares equal to String.Empty, so only rows built with a zip
            ' tag are rebuilt as zips.
            If CStr(row.Tag) <> "REMOVED" Then AddPathLine(row.Text, CStr(row.Tag) = "INCLUDE", CStr(row.SubItems(2).Tag) = "Yes", CStr(row.SubItems(1).Tag) <> String.Empty)
        Next
    End Sub

    ' Each path has its own subfolder option only while subfolders are scanned.
    Private ReadOnly Property IsEnabledSubDirScan As Boolean
        Get
            Return ScanSubChk.Checked
        End Get
    End Property

    ' This version's texts have the numbers of AppSettings.Translate; the fourth argument is always
    ' empty.
    Private Function Modal_MsgHand(ByVal id As Integer, ByVal arg1 As String, ByVal arg2 As String, ByVal arg3 As String) As String
        Return AppSettings.Translate(id, arg1, arg2)
    End Function

#End Region

End Class
