' Drives the main form's result-list context menu, its marked-file status labels and the
' folder-finder tree. PathSelections shows, hides and relabels menu items from the selection
' count, the focused row's archive id and hardlink count, whether its file exists, and the list
' data source's sort settings. UpdateCheckedCount can re-query the checked count and size from
' SQLite into ListCheckedCount and ListCheckedSize, which PathSelections also reads. The tree is
' built from special folders, drives and a network placeholder, and each node's Tag holds its path
' or an empty string. Menu handlers act on the SelectedNode that FFRightClick sets.
Imports System.Data.SQLite
Imports System.IO

Partial Public Class DC_Main
    Inherits Form


#Region "Variables for Controls"


#End Region


#Region "ListView selection stuff"

    ''' <summary>
    ''' Works in three branches by selection count (more than one, exactly one, none), then a shared
    ''' block for one or more and a block driven by ListCheckedCount. The order matters: the none
    ''' branch hides MenuSelN and disables MenuSelNA, and the shared block turns them back on
    ''' whenever something is selected.
    ''' </summary>
    Private Sub PathSelections()
        Dim Selected As Integer = PathListView.SelectedObjects.Count
        Dim itemname As String = String.Empty
        ' itemname comes from the focused row, while the single-selection branch reads
        ' SelectedObjects(0); itemname feeds the labels below.
        If Selected > 0 Then itemname = PathListView.FocusedItem.Text

        ' With several rows selected, only the combined compare and copy actions stay; per-item
        ' actions are hidden.
        If Selected > 1 Then
            'If we have more than 1 item selected then show combined compare
            MenuFsCompare.Visible = True
            MenuFsCopy.Visible = True

            MenuSelNR.Visible = False
            MenuFsGetHardLinks.Visible = False
            MenuFsExclude.Visible = False
            MenuFsMark.Visible = False
            CompareFilesToolStripMenuItem.Visible = False
            MenuSelN.Text = lng.Langstring(lng.Id.MainForm_MenuSelN1, String.Empty, String.Empty, String.Empty)
            MenuSortInGroup.Visible = False

            MenuMarkInGroupByFilename.Visible = False
            MenuMarkInGroupBySubfolder.Visible = False
            MenuMarkInGroupBy.Visible = False
            MenuCopyFilenamesToClipboard.Visible = False

            MenuFsHash.Visible = False
            MenuFsDelete.Visible = False
        ElseIf Selected = 1 Then
            'If we have one item show what we can do with it

            MenuFsCompare.Visible = False
            MenuFsCopy.Visible = False

            MenuSelNR.Visible = True
            MenuFsDelete.Visible = True
            MenuFsExclude.Visible = True
            MenuFsMark.Visible = True

            ' When lng.IsRegistered is false, these three items keep whatever visibility they
            ' already had.
            If lng.IsRegistered Then
                MenuSortInGroup.Visible = True
                MenuMarkInGroupByFilename.Visible = True
                MenuMarkInGroupBySubfolder.Visible = True
            End If

            MenuMarkInGroupBy.Visible = True
            MenuCopyFilenamesToClipboard.Visible = True
            Separator6.Visible = True
            MenuFsHash.Visible = True

            Dim thisobject As TreeListDataSource
            Dim myitem As TreeObject = DirectCast(PathListView.SelectedObjects(0), TreeObject)

            ' Rows with an ArchiveId of 0 or more cannot be renamed, moved or deleted, and the
            ' other rows can be.
            If myitem.ArchiveId > -1 Then
                MenuFsRename.Enabled = False
                MenuFsMove.Enabled = False
                MenuFsDelete.Enabled = False
            Else
                MenuFsRename.Enabled = True
                MenuFsMove.Enabled = True
                MenuFsDelete.Enabled = True
            End If

            ' Compare is offered only when folder_name combined with filename is an existing file,
            ' checked through fl.FileExists.
            If fl.FileExists(Path.Combine(myitem.folder_name, myitem.filename), False) Then
                CompareFilesToolStripMenuItem.Visible = True
            Else
                CompareFilesToolStripMenuItem.Visible = False
            End If

            If lng.IsRegistered Then
                MenuFsGetHardLinks.Visible = True
            End If

            ' The hard-link item shows only for registered users, but it is enabled only when the
            ' row's hardlink value is positive.
            If myitem.hardlink > 0 Then
                MenuFsGetHardLinks.Enabled = True
            Else
                MenuFsGetHardLinks.Enabled = False
            End If

            ' The list's data source holds the active secondary sort settings, and each sort item
            ' below reads as "enable" or "disable" depending on them.
            thisobject = DirectCast(PathListView.VirtualListDataSource, TreeListDataSource)

            ' Example: SortAlsoBy is "C:\a" and the row's folder is "C:\b", so the item offers
            ' enable with Folder.ico. If both are "C:\a", it offers disable with FolderSort.ico.
            ' VB's Or evaluates both comparisons.
            If thisobject.SortAlsoBy = String.Empty Or thisobject.SortAlsoBy <> myitem.folder_name Then
                MenuMarkInGroupBySubfolder.Text = lng.Langstring(lng.Id.MainForm_MenuSortEnable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainForm_MenuMarkInGroupBySubfolder, String.Empty, String.Empty, String.Empty)
                MenuMarkInGroupBySubfolder.Image = ImageList24.Images("Folder.ico")
            Else
                MenuMarkInGroupBySubfolder.Text = lng.Langstring(lng.Id.MainForm_MenuSortDisable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainForm_MenuMarkInGroupBySubfolder, String.Empty, String.Empty, String.Empty)
                MenuMarkInGroupBySubfolder.Image = ImageList24.Images("FolderSort.ico")
            End If

            ' Unlike the subfolder item, this toggle depends only on whether SortAlso is empty and
            ' not on the row. The label includes the extension, so "photo.JPG" adds ".JPG" between
            ' the separators.
            If thisobject.SortAlso = String.Empty Then
                MenuMarkInGroupByFilename.Text = lng.Langstring(lng.Id.MainForm_MenuSortEnable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainForm_MenuMarkInGroupByFilename, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + Path.GetExtension(itemname) + PathSeperatorSlashRight
                MenuMarkInGroupByFilename.Image = ImageList24.Images("Folder.ico")
            Else
                MenuMarkInGroupByFilename.Text = lng.Langstring(lng.Id.MainForm_MenuSortDisable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainForm_MenuMarkInGroupByFilename, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + Path.GetExtension(itemname) + PathSeperatorSlashRight
                MenuMarkInGroupByFilename.Image = ImageList24.Images("FolderSort.ico")
            End If

            ' When the size sort is off, the label shows the row's groupno. When it is on, the
            ' label shows the active SortAlsoBySize value instead (for example 12), so the text
            ' names what will be turned off.
            If thisobject.SortAlsoBySize = 0 Then
                MenuMarkInGroupBy.Text = lng.Langstring(lng.Id.MainForm_MenuSortEnable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainProgressGroup, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + CStr(myitem.groupno) + PathSeperatorSlashRight
                MenuMarkInGroupBy.Image = ImageList24.Images("Folder.ico")
            Else
                MenuMarkInGroupBy.Text = lng.Langstring(lng.Id.MainForm_MenuSortDisable, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + lng.Langstring(lng.Id.MainProgressGroup, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + CStr(thisobject.SortAlsoBySize) + PathSeperatorSlashRight
                MenuMarkInGroupBy.Image = ImageList24.Images("FolderSort.ico")
            End If

        Else
            ' With nothing selected, almost every item is hidden, and MenuSelNA is disabled rather
            ' than hidden.
            MenuFsCompare.Visible = False
            MenuFsCopy.Visible = False

            MenuSelNR.Visible = False
            MenuSelN.Visible = False
            CompareFilesToolStripMenuItem.Visible = False
            SelectAllToolStripMenuItem.Visible = False
            MenuMarkInDirectory.Visible = False
            MenuFsHash.Visible = False
            Separator6.Visible = False
            MenuMarkInGroup.Visible = False
            MenuFsExclude.Visible = False
            MenuFsMark.Visible = False
            MenuSortInGroup.Visible = False
            Separator7.Visible = False
            MenuFsDelete.Visible = False
            MenuSelNA.Enabled = False
            MenuMarkInGroupByFilename.Visible = False
            MenuMarkInGroupBySubfolder.Visible = False
            MenuMarkInGroupBy.Visible = False
            MenuCopyFilenamesToClipboard.Visible = False
            MenuFsGetHardLinks.Visible = False
        End If
        If Selected >= 1 Then

            MenuSelNA.Enabled = True
            MenuSelN.Visible = True
            SelectAllToolStripMenuItem.Visible = True
            MenuMarkInDirectory.Visible = True
            MenuMarkInGroup.Visible = True
            Separator6.Visible = True
            If lng.IsRegistered Then
                Separator7.Visible = True
            End If

            'Main context menu from listview
            If PathListView.Items(PathListView.FocusedItem.Index).Checked = True Then
                MenuSelNR.Text = lng.Langstring(lng.Id.MainForm_MenuSelNR1, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + itemname
                MenuSelNR.Image = MenuFsMark.Image
            Else
                MenuSelNR.Text = lng.Langstring(lng.Id.MainForm_MenuSelNR2, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + itemname
                MenuSelNR.Image = MenuFsExclude.Image
            End If

            ' These per-item texts are set only for a single selection, so with several rows
            ' MenuSelN keeps the MenuSelN1 text from the first branch.
            If Selected = 1 Then
                MenuSelN.Text = lng.Langstring(lng.Id.MainForm_MenuSelN3, itemname, String.Empty, String.Empty)
                MenuMarkInGroupByExtension.Text = lng.Langstring(lng.Id.MainForm_MenuMarkInGroup, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + Path.GetExtension(itemname) + PathSeperatorSlashRight
                MenuMarkInDirectoryByExtension.Text = lng.Langstring(lng.Id.MainForm_MenuMarkInDirectory, String.Empty, String.Empty, String.Empty) + PathSeperatorSlash + Path.GetExtension(itemname) + PathSeperatorSlashRight
            End If

        End If

        ' ListCheckedCount is the cached value from UpdateCheckedCount. Invert and clear need both
        ' checked rows and a selection, while MenuInvC and MenuSubCurrentResults need only checked
        ' rows.
        If ListCheckedCount = 0 Then
            MenuInvC.Enabled = False
            MenuSubCurrentResults.Enabled = False
            MenuFsInvert.Enabled = False
            MenuFsClear.Enabled = False
        Else
            MenuInvC.Enabled = True
            MenuSubCurrentResults.Enabled = True


            If Selected > 0 Then
                MenuFsInvert.Enabled = True
                MenuFsClear.Enabled = True
            Else
                MenuFsInvert.Enabled = False
                MenuFsClear.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region "SQL count stuff to update controls"

    ''' <summary>
    ''' Without ForceDBCount, this only redraws the labels from the cached ListCheckedCount and
    ''' ListCheckedSize. With it, it first re-reads both from FilesScanned. Any exception ends in a
    ''' generic message box.
    ''' </summary>
    Public Sub UpdateCheckedCount(Optional ForceDBCount As Boolean = False)
        Try
            If ForceDBCount = True Then
                Using mycommand As SQLiteCommand = DbConn.Connection.CreateCommand


                    ' This counts checked rows whose archiveid is -1, the same value
                    ' PathSelections treats as a plain file that can be renamed, moved or deleted.
                    mycommand.CommandText = "select count(id) from FilesScanned where checked = 1 and archiveid = '-1'"

                    ' The reader is closed explicitly before the command text is changed and the
                    ' same command is executed again.
                    Dim myreader As SQLiteDataReader = mycommand.ExecuteReader
                    myreader.Read()
                    ListCheckedCount = CInt(myreader.Item(0))
                    myreader.Close()

                    ' The sum is queried only when rows exist, because SQL SUM over no rows yields
                    ' NULL, which CDec cannot convert. With no rows, ListCheckedSize is reset to
                    ' its type's default.
                    If ListCheckedCount > 0 Then
                        mycommand.CommandText = "select sum(FileSize) as totalsize from FilesScanned where checked = 1 and archiveid = '-1'"
                        myreader = mycommand.ExecuteReader
                        myreader.Read()
                        ListCheckedSize = CDec(myreader.Item(0))
                        myreader.Close()
                    Else
                        ListCheckedSize = Nothing
                    End If
                End Using
            End If

            If ListCheckedCount > 0 Then
                MarkedLabel.Text = lng.Langstring(lng.Id.MainLabelXMarked, CStr(ListCheckedCount), String.Empty, String.Empty)
                ' The size is shown in readable form through fl.BytesToReadableString. MarkedLabel
                ' and the export-marked menu are visible or enabled only while the count is
                ' positive.
                SelLabel.Text = lng.Langstring(lng.Id.MainLabelXMarkedWithSize, CStr(ListCheckedCount), fl.BytesToReadableString(CDbl(ListCheckedSize)), String.Empty)
                MarkedLabel.Visible = True
                mExportMarked.Enabled = True
            Else
                MarkedLabel.Visible = False
                SelLabel.Text = lng.Langstring(lng.Id.MainLabelNoneSelected, String.Empty, String.Empty, String.Empty)
                mExportMarked.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("Error trying to get UpdateCheckedCount")
        End Try

    End Sub

#End Region

#Region "Folder Finder"
    ''' <summary>
    ''' Runs on form resize and refreshes the preview window only when exactly one row is selected
    ''' and MiniPreviewForm is visible. Archive rows (ArchiveId &gt; -1) are resolved to a real file
    ''' through Arc.RealPath. If the resolved file does not exist, playback is stopped instead.
    ''' </summary>
    Private Sub ShowMiniPreview() Handles Me.Resize
        If PathListView.SelectedObjects.Count = 1 And My.Forms.MiniPreviewForm.Visible Then
            Dim myfile As String
            Dim myobject As TreeObject = DirectCast(PathListView.SelectedObject, TreeObject)
            If myobject.ArchiveId > -1 Then
                myfile = Arc.RealPath(myobject.ArchiveId, Path.Combine(myobject.folder_name, myobject.filename), String.Empty, False)
            Else
                myfile = Path.Combine(myobject.folder_name, myobject.filename)
            End If

            If fl.FileExists(myfile, False) Then
                My.Forms.MiniPreviewForm.GroupNo = myobject.groupno
                My.Forms.MiniPreviewForm.Display(myfile, False)
            Else
                My.Forms.MiniPreviewForm.StopPlay()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the whole tree from scratch. Each special folder is loaded in its own Try, so one
    ''' missing or failing folder does not stop the rest.
    ''' </summary>
    Private Sub FFLoadTree() Handles FFSelButton.Click
        Try
            ffFolderTree.Nodes.Clear()

            Try
                ' Special folders pass 1 as the drive type, which LoadFolderTree uses as the node
                ' image.
                LoadFolderTree(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), 1, String.Empty)
            Catch ex As Exception

            End Try

            Try
                LoadFolderTree(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), 1, String.Empty)
            Catch ex As Exception

            End Try
            Try
                LoadFolderTree(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures), 1, String.Empty)
            Catch ex As Exception

            End Try

            Try
                LoadFolderTree(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), 1, String.Empty)
            Catch ex As Exception

            End Try

            Dim drivelabel As String = String.Empty
            For Each curDi As DriveInfo In My.Computer.FileSystem.Drives
                ' VolumeLabel is read only on ready drives, since reading it from a not-ready
                ' drive such as an empty optical drive throws. Those drives get an empty label.
                If curDi.IsReady Then
                    drivelabel = curDi.VolumeLabel
                Else
                    drivelabel = String.Empty
                End If
                ' The DriveType enum value doubles as the tree image index for the drive's root
                ' node.
                LoadFolderTree(curDi.Name, CInt(curDi.DriveType), drivelabel)
            Next
            ' The network branch is added only for registered users.
            If lng.IsRegistered Then
                LoadNetworkFiles()
            End If

        Catch ex As Exception
            MsgBox("Error loading folder tree: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' This overload has the standard event signature, so it can be wired as a handler while
    ''' forwarding to the parameterless version.
    ''' </summary>
    Private Sub FFLoadTree(ByVal sender As Object, ByVal e As EventArgs)
        FFLoadTree()
    End Sub
    ''' <summary>
    ''' Adds a "Network" root whose Name "MyNetwork" is what FolderTree_BeforeExpand checks for. Its
    ''' empty Tag makes FFRightClick disable path actions on it. The "NetWorkHost" child is a
    ''' placeholder that gives the node an expand glyph and marks it as not yet filled.
    ''' </summary>
    Private Sub LoadNetworkFiles()
        Try
            Dim mynode As TreeNode = ffFolderTree.Nodes.Add("Network")

            mynode.ImageIndex = 4
            mynode.SelectedImageIndex = 4
            mynode.Name = "MyNetwork"
            mynode.Tag = String.Empty

            Dim totalhost As New TreeNode(String.Empty)
            totalhost.Name = "NetWorkHost"
            mynode.Nodes.Add(totalhost)

        Catch ex As Exception
            MsgBox("Error loading the network list")
        End Try

    End Sub
    ''' <summary>
    ''' Adds one node per network host with an empty Tag, then one child per active disk share,
    ''' tagged with the share's full network path so it behaves like a folder elsewhere. An
    ''' exception stops the enumeration at that point, and hosts already added stay in the tree.
    ''' </summary>
    Private Sub FillRemoteNetNode(ByVal parentnode As TreeNode)
        Try
            Dim myresources As New List(Of String)
            Dim myhoststring As String
            Dim myhostnode As TreeNode
            Dim mysharenode As TreeNode
            Dim myhost As RemoteHost

            myresources = RemoteHost.GetNetworkResourceHosts()
            For Each myhoststring In myresources
                myhostnode = parentnode.Nodes.Add(myhoststring)
                myhostnode.Tag = String.Empty
                myhostnode.ImageIndex = 4
                myhostnode.SelectedImageIndex = 4
                myhost = New RemoteHost(myhoststring)
                For Each myshare As NetworkShare In myhost
                    If myshare.ShareType = NetworkShareHelper.ShareType.Disk And myshare.IsActive Then
                        mysharenode = myhostnode.Nodes.Add(myshare.ShareName)
                        mysharenode.Tag = myshare.FullNetworkShare.FullName
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox("Error filling netnode: " + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Adds a root node only if the directory exists. With a label, the text is label, separator,
    ''' path, closing separator; without one, it is the folder's name. The Tag stores the full path,
    ''' and LoadDir is then called with that path and node.
    ''' </summary>
    Public Sub LoadFolderTree(ByVal path As String, Optional ByVal drivetype As Integer = 0, Optional ByVal driveLabel As String = "")
        Try
            If Directory.Exists(path) Then
                Dim t As TreeNode
                If driveLabel <> String.Empty Then
                    t = ffFolderTree.Nodes.Add(driveLabel + PathSeperatorSlash + path + PathSeperatorSlashRight)
                Else
                    t = ffFolderTree.Nodes.Add(My.Computer.FileSystem.GetName(path))
                End If

                ' A drive root such as "C:\" has no name part, so GetName returns empty and the
                ' node text falls back to the path itself.
                If t.Text = String.Empty Then t.Text = path
                t.ImageIndex = drivetype
                t.SelectedImageIndex = drivetype
                t.Tag = path

                LoadDir(path, t)
            End If
        Catch ex As Exception
            MsgBox("Error loading folder " + path + ": " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected node's Tag into the input box. Network and host nodes copy an empty
    ''' string.
    ''' </summary>
    Private Sub FolderTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Try

            Dim vPath As String = e.Node.Tag.ToString
            FFInputBox.Text = vPath
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uppercases the path root and passes it through FileSav.GetFirstFolder, then does the same to
    ''' each root node's Tag. The method returns True at the first match, meaning the tree already
    ''' has a root for this path.
    ''' </summary>
    Private Function IsFirstLevelSubfolder(ByVal mypath As String) As Boolean
        Dim fsroot As String = System.IO.Path.GetPathRoot(mypath).Trim.ToUpper
        Dim fsroot2 As String = FileSav.GetFirstFolder(fsroot)
        Dim mynode As TreeNode
        Dim myreturn As Boolean = False

        For Each mynode In ffFolderTree.Nodes

            fsroot = CStr(mynode.Tag).Trim.ToUpper
            If FileSav.GetFirstFolder(fsroot) = fsroot2 Then
                'This folder IS listed in the tree already as root
                myreturn = True
                Exit For
            End If
        Next
        Return myreturn

    End Function

    ''' <summary>
    ''' On Enter, an existing folder is located in the tree with FFLoadNode. If no matching root
    ''' exists yet, the folder's drive root is added first with image 0. A path that does not exist
    ''' shows the localized invalid-folder message, and exceptions are ignored.
    ''' </summary>
    Private Sub FFInputBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If (e.KeyValue = Keys.Enter) Or e.KeyValue = Keys.Return Then
                Dim filename As String = FFInputBox.Text
                If filename <> String.Empty Then
                    If Directory.Exists(filename) Then
                        If IsFirstLevelSubfolder(filename) Then
                            FFLoadNode(filename)
                        Else
                            LoadFolderTree(Path.GetPathRoot(filename), 0, String.Empty)
                            FFLoadNode(filename)
                        End If

                    Else
                        MsgBox(lng.Langstring(lng.Id.MainFfInvFolder, filename, String.Empty, String.Empty))
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For the network node, the placeholder child is detected by its Name, removed and replaced
    ''' with real hosts. This means hosts are fetched only on the first expansion. For other nodes,
    ''' LoadDir is called for every child whose Tag is an existing folder, on each expansion.
    ''' </summary>
    Private Sub FolderTree_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim dr As TreeNode
        If e.Node.Name = "MyNetwork" Then
            If e.Node.Nodes(0).Name = "NetWorkHost" Then
                e.Node.Nodes.Clear()
                FillRemoteNetNode(e.Node)
            End If
        Else
            For Each dr In e.Node.Nodes
                If Directory.Exists(CStr(dr.Tag)) Then
                    LoadDir(CStr(dr.Tag), dr)
                End If
            Next

            ' Only non-root nodes with a path switch to image 13. Root nodes keep their drive-type
            ' image, and host nodes keep image 4.
            If Not e.Node.Parent Is Nothing And CStr(e.Node.Tag) <> String.Empty Then
                e.Node.ImageIndex = 13
                e.Node.SelectedImageIndex = 13
            End If
        End If


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This mirrors BeforeExpand: the same non-root nodes with a path get image 14 when collapsed.
    ''' </summary>
    Private Sub FolderTree_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        If Not e.Node.Parent Is Nothing And CStr(e.Node.Tag) <> String.Empty Then
            e.Node.ImageIndex = 14
            e.Node.SelectedImageIndex = 14
        End If
    End Sub

#End Region

#Region "Folder Finder right click menu"
    ''' <summary>
    ''' Ctrl+A in the tree calls the same AddPath as the Explorer menu item.
    ''' </summary>
    Private Sub FFSubPaths(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Keyboard handler for the treeview to select from scan
        If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            Me.AddPath(String.Empty, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Sub-folder menu items are enabled only when the clicked node has direct children
    ''' (GetNodeCount(False) counts immediate children only). Path items require a non-empty Tag, so
    ''' network and host nodes get them disabled. The node is also made the SelectedNode, which the
    ''' menu handlers below rely on.
    ''' </summary>
    Private Sub FFRightClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim node As TreeNode
                Dim clickpoint As New Point(e.X, e.Y)

                node = ffFolderTree.GetNodeAt(clickpoint)
                If Not node Is Nothing Then
                    If node.GetNodeCount(False) > 0 Then
                        FFSubAllMenu.Enabled = True
                        FFSubCheckedMenu.Enabled = True
                    Else
                        FFSubAllMenu.Enabled = False
                        FFSubCheckedMenu.Enabled = False
                    End If
                    Dim isVolume As Boolean = CStr(node.Tag) <> String.Empty
                    FFOpenFolderMenu.Enabled = isVolume
                    FFCopyClipboardMenu.Enabled = isVolume
                    FFExploreFolderMenu.Enabled = isVolume
                    FFLine5.Visible = isVolume
                    ffFolderTree.SelectedNode = node
                    FFRightClickMenu.Show(CType(ffFolderTree, Control), clickpoint)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not ffFolderTree.SelectedNode Is Nothing Then
            ' Repainting is suspended while the subtree expands. EnsureVisible afterwards scrolls
            ' the selected node back into view.
            ffFolderTree.BeginUpdate()
            ffFolderTree.SelectedNode.ExpandAll()
            ffFolderTree.EndUpdate()
            ffFolderTree.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub CollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not ffFolderTree.SelectedNode Is Nothing Then
            ffFolderTree.SelectedNode.Collapse()
        End If
    End Sub
    ''' <summary>
    ''' Opens the node's Tag path with fl.OpenPath. FFRightClick enables this only for nodes whose
    ''' Tag is not empty, and errors are ignored.
    ''' </summary>
    Private Sub OpenFolderMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not ffFolderTree.SelectedNode Is Nothing Then
                Dim i As TreeNode = ffFolderTree.SelectedNode
                Dim vPath As String = i.Tag.ToString
                fl.OpenPath(vPath, False)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Skips nodes with an empty Tag. Otherwise it passes the path and the form's window handle to
    ''' GetFileData.CopyFileToClipboard.
    ''' </summary>
    Private Sub CopyNameClipboard_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mynode As TreeNode
        Dim myfileorpath As String
        Dim myptr As IntPtr
        Try
            If Not ffFolderTree.SelectedNode Is Nothing Then
                mynode = ffFolderTree.SelectedNode
                myfileorpath = mynode.Tag.ToString

                If myfileorpath <> String.Empty Then
                    myptr = New IntPtr(Me.Handle.ToInt32)
                    GetFileData.CopyFileToClipboard(myfileorpath, myptr)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error trying to place string into the clipboard")
        End Try
    End Sub
    Private Sub ExplorerMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.AddPath(String.Empty, False, False)
    End Sub

    ''' <summary>
    ''' Passes the node's path to AddPath with True as the second argument. Network and host nodes,
    ''' whose Tag is empty, are skipped.
    ''' </summary>
    Private Sub FFSubCheckedMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not ffFolderTree.SelectedNode Is Nothing Then
            Dim thismylist As String = CStr(ffFolderTree.SelectedNode.Tag)
            If thismylist <> String.Empty Then
                AddPath(thismylist, True, False)
            End If
        End If
    End Sub
#End Region


End Class
