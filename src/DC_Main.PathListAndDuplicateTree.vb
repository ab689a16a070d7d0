' Backs the main form's path list, the duplicate list's context actions, the action panel and the
' subfolder tree with its file panel. Duplicate-list handlers act on the Path_Entry objects
' selected in DuplicateListView, and action-panel handlers only forward a keep/remove flag and an
' OKActions.ApplyScope to SetOKColor or SetOKColorInFolder. Selecting a tree node runs
' UpdateFileListOnSelected, which clears FileList and calls UpdateDFfiles with the node's id_sub.
' UpdateDFfiles reads the file classification from SQLite and lists either the entries of a zip
' archive or the files of a directory, colouring each and summing sizes. Clicking an entry in
' FileList runs SortOK_CountLabel_Click, which uses that entry's Name to move the tree selection.
Imports System.IO
Imports BrightIdeasSoftware
Imports System.Data.SQLite
Imports Ionic.Zip
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

#Region "Path List Control"


    ''' <summary>
    ''' Restyles every row of PathListView from the type string stored in its Tag: included rows get
    ''' an image key from the two subitem tags, excluded rows turn red, and invalid rows are
    ''' deleted.
    ''' </summary>
    Private Sub ApplyPathItemPropertiesOnCheck()
        Dim count As Integer
        Dim type As String
        Dim highlightColor As Color

        ' Walks from the last row to the first so RemoveAt on an invalid row only shifts rows
        ' already visited; with rows 0 to 3 and row 3 invalid, rows 2, 1 and 0 keep their indices.
        For count = PathListView.Items.Count - 1 To 0 Step -1
            type = PathListView.Items(count).Tag.ToString

            'Set Image Index and Style According to what the directory is being used for
            Select Case type
                Case cPath.type_inc
                    PathListView.Items(count).SubItems(1).Text = GetMiscString(279, String.Empty, String.Empty, String.Empty)
                    PathListView.Items(count).ForeColor = highlightColor
                    ' The subfolder tag on column 1 and the protection tag on column 2 together
                    ' choose one of four image keys; only the no-subfolder cases also rewrite the
                    ' column 2 text.
                    If CStr(PathListView.Items(count).SubItems(1).Tag) = cLVI_SubFolders Then
                        If CStr(PathListView.Items(count).SubItems(2).Tag) = cLVI_Subfolder_Protection Then
                            PathListView.Items(count).ImageKey = cLVI_SubFolders
                        Else
                            PathListView.Items(count).ImageKey = cLVI_SubFolders_Protected
                        End If
                    Else
                        If CStr(PathListView.Items(count).SubItems(2).Tag) = cLVI_Subfolder_Protection Then
                            PathListView.Items(count).ImageKey = cLVI_NoSub
                            PathListView.Items(count).SubItems(2).Text = GetMiscString(302, String.Empty, String.Empty, String.Empty)
                        Else
                            PathListView.Items(count).ImageKey = cLVI_NoSub_Protected
                            PathListView.Items(count).SubItems(2).Text = GetMiscString(301, String.Empty, String.Empty, String.Empty)
                        End If
                    End If

                    'Excluded
                Case cPath.type_exc
                    PathListView.Items(count).SubItems(1).Text = GetMiscString(280, String.Empty, String.Empty, String.Empty)
                    PathListView.Items(count).ForeColor = Color.Red
                    PathListView.Items(count).ImageKey = cLVI_Excluded
                    PathListView.Items(count).SubItems(2).Text = String.Empty

                    'Invalid
                Case cPath.type_inv
                    PathListView.Items.RemoveAt(count)
            End Select

        Next
    End Sub

    ''' <summary>
    ''' Any change to the scan-subfolders checkbox rebuilds the path list state through
    ''' CheckPathList.
    ''' </summary>
    Private Sub OnChkScanFromSubfolders(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles ScanSubChk.CheckedChanged


        CheckPathList()
    End Sub

    Private Sub OnOpenPathlist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenPathList()
    End Sub

    ''' <summary>
    ''' Opens each selected duplicate with the shell. A row with id above -1 has its path resolved
    ''' through GetDuplicatePath_ByID, given the combined folder and file name; other rows use that
    ''' combined path directly.
    ''' </summary>
    Private Sub OpenPathList() Handles mPreview.Click

        If DuplicateListView.SelectedObjects.Count > 0 Then
            Dim filePath As String = String.Empty
            Try
                For Each path As Path_Entry In DuplicateListView.SelectedObjects


                    If path.id > -1 Then
                        filePath = GetDuplicatePath_ByID(path.id, IO.Path.Combine(path.folder_name, path.filename), String.Empty, False)
                    Else
                        filePath = IO.Path.Combine(path.folder_name, path.filename)
                    End If

                    ' An empty resolved path ends the whole handler, so selections after it are
                    ' not opened; those before it were already started.
                    If filePath = String.Empty Then Exit Sub

                    Dim pi As New ProcessStartInfo(filePath)
                    Process.Start(pi)
                Next path

            Catch Ex As Exception
                ' filePath holds the entry being opened when the failure happened, so the message
                ' names that file.
                MsgBox(GetMiscString(819) & " " & filePath & " - " & GetMiscString(626) & " " & Ex.Message)

            End Try
        End If
    End Sub

    Private Sub Explorer_open_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs)

        ' Works only with exactly one selected row and selects that file in the shell's folder
        ' window.
        If DuplicateListView.SelectedObjects.Count = 1 Then
            Dim path As Path_Entry = DuplicateListView.SelectedObject
            Dim pathName As String = IO.Path.Combine(path.folder_name, path.filename)

            Explorer_Select_Folder(pathName, True)
        End If
    End Sub

    Private Sub OnShowProperties_ContextMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowProperties()
    End Sub

    Private Sub ShowProperties()
        Try
            ' Shows the shell properties dialog for a single selected file, owned by this form's
            ' window handle; any failure shows a fixed message.
            If DuplicateListView.SelectedObjects.Count = 1 Then
                Dim path As Path_Entry = DuplicateListView.SelectedObject
                Dim pathName As String = IO.Path.Combine(path.folder_name, path.filename)
                If pathName <> String.Empty Then
                    Dim FWhandle = New IntPtr(Me.Handle.ToInt32)
                    ShowFileProperties.ShowFileProperties(pathName, FWhandle)
                End If
            End If
        Catch Ex As Exception
            MsgBox(GetMiscString(829))
        End Try
    End Sub

    Private Sub RemovePath(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Asks for confirmation first; QuickRemovePath below calls the same removal without asking
        ' and with the flags swapped.
        If MsgBox(GetMiscString(269, String.Empty, String.Empty, String.Empty) & vbNewLine, MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
            RemoveSelectedPaths(True, False)
        End If
    End Sub

    Private Sub QuickRemovePath(ByVal sender As System.Object, ByVal e As System.EventArgs)

        RemoveSelectedPaths(False, True)

    End Sub

    Private Sub StartCellEdit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Editing starts on column 0 of the focused item, and only when exactly one row is
        ' selected.
        If DuplicateListView.SelectedObjects.Count = 1 Then
            DuplicateListView.StartCellEdit(DuplicateListView.FocusedItem, 0)
        End If
    End Sub

    Private Sub SelectAll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCheckBoxPath()
    End Sub

    Private Sub SelectNone(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UnSelectCheckBoxPath()
    End Sub

    Private Sub SelectIncluded(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectIncludedFolders()
    End Sub

    ''' <summary>
    ''' These four handlers all use the folder of the first selected row; the second argument is
    ''' True for the variants with "Under" in their name, and the third is True to select and False
    ''' to unselect.
    ''' </summary>
    Private Sub OnSelectPathSubs_Context(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DuplicateListView.SelectedObjects.Count > 0 Then
            Dim path As Path_Entry = DuplicateListView.SelectedObjects.Item(0)
            SelectPathSubs(path.folder_name, False, True, False)
        End If
    End Sub
    Private Sub OnSelectPathUnderSubs_Context(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DuplicateListView.SelectedObjects.Count > 0 Then
            Dim path As Path_Entry = DuplicateListView.SelectedObjects.Item(0)
            SelectPathSubs(path.folder_name, True, True, False)
        End If
    End Sub
    Private Sub OnUnselectPathSubs_Context(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DuplicateListView.SelectedObjects.Count > 0 Then
            Dim path As Path_Entry = DuplicateListView.SelectedObjects.Item(0)
            SelectPathSubs(path.folder_name, False, False, False)
        End If
    End Sub
    Private Sub OnUnselectPathUnderSubs_Context(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DuplicateListView.SelectedObjects.Count > 0 Then
            Dim path As Path_Entry = DuplicateListView.SelectedObjects.Item(0)
            SelectPathSubs(path.folder_name, True, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Passes the selected file's full path to FixUpPathName, then refreshes that row's column 0
    ''' through the virtual data source using the entry's row_index.
    ''' </summary>
    Private Sub TextEditPath(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs)
        Try
            Dim path As Path_Entry = DuplicateListView.SelectedObject
            If path IsNot Nothing Then
                Dim pathName As String = IO.Path.Combine(path.folder_name, path.filename)
                If pathName <> String.Empty Then
                    FixUpPathName(pathName)
                    With CType(DuplicateListView.VirtualListDataSource, DuplicateListDataSource)
                        .UpdateObject(path.row_index, 0)
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    Private Sub OnPreviousChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GoToCheckedItem(True)
    End Sub

    Private Sub OnNextChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GoToCheckedItem(False)
    End Sub

    ''' <summary>
    ''' Moves the selection to the next (or previous) checked row, starting after the first selected
    ''' row, or after row 0 if none is selected. The search does not wrap: reaching either end
    ''' resets index to startIndex, which ends the loop and reselects the start row. Example with 5
    ''' rows, row 3 selected, forwards: row 4 is tested; if unchecked, index becomes 5, equals
    ''' Count, returns to 3 and row 3 is selected again.
    ''' </summary>
    Private Sub GoToCheckedItem(ByVal backwards As Boolean)
        If DuplicateListView.Items.Count > 0 Then
            Dim index As Integer
            If DuplicateListView.SelectedIndices.Count = 0 Then
                index = 0
            Else
                index = DuplicateListView.SelectedIndices(0)
            End If
            ' The selection is cleared before the search, so the chosen row ends up as the only
            ' selected one.
            DuplicateListView.SelectedIndices.Clear()
            Dim startIndex As Integer = index
            Do
                If backwards Then
                    index = index - 1
                Else
                    index = index + 1
                End If
                If index = -1 Then
                    index = startIndex
                End If
                If index = DuplicateListView.Items.Count Then
                    index = startIndex
                End If
                ' The start row itself is never tested; when the loop ends without a hit it is
                ' still selected and focused.
                If DuplicateListView.Items(index).Checked Then
                    Exit Do
                End If
            Loop While index <> startIndex
            DuplicateListView.Items(index).Selected = True
            DuplicateListView.FocusedItem = DuplicateListView.Items(index)
            DuplicateListView.Items(index).EnsureVisible()
        End If
    End Sub

    Private Sub OnShowOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.DC_Options.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Comparing by content forces the same-size option on and locks it; clearing content
    ''' comparison unlocks it and also unchecks it.
    ''' </summary>
    Private Sub OnSameContentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If SameContentChk.Checked Then
            SameSize.Enabled = False
            SameSize.Checked = True
        Else
            SameSize.Enabled = True
            SameSize.Checked = False
        End If
    End Sub

    Private Sub OnSizeFilterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The minimum and maximum size boxes are enabled only while the size filter is checked.
        If SizeFilterChk.Checked Then
            MinSizeBox.Enabled = True
            MaxSizeBox.Enabled = True
        Else
            MinSizeBox.Enabled = False
            MaxSizeBox.Enabled = False
        End If
    End Sub
#End Region

#Region "Action Panel"
    ''' <summary>
    ''' The three toggles differ only in the two flags passed to SetOKColor: True/False, False/False
    ''' and True/True.
    ''' </summary>
    Private Sub ToggleAppKeep(ByVal sender As Object, _
                           ByVal e As System.EventArgs)
        SetOKColor(True, False)
    End Sub

    Private Sub ToggleAppNo(ByVal sender As Object, _
                           ByVal e As System.EventArgs)
        SetOKColor(False, False)
    End Sub
    Private Sub ToggleAppNoZero(ByVal sender As Object, _
                           ByVal e As System.EventArgs)
        SetOKColor(True, True)
    End Sub

    Private Sub SetOKAll_Preset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColor(True)
    End Sub

    Private Sub ClearOKList_Click(ByVal sender As Object, _
                                           ByVal e As System.EventArgs)
        ClearOKlist()
    End Sub

    ''' <summary>
    ''' Each pair below passes True for keep or False for remove, and an ApplyScope naming the set
    ''' of items to act on: folder, folder and subfolders, selection, group or same size.
    ''' </summary>
    Private Sub ToggleAppKeepInFolder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(True, OKActions.ApplyScope.InFolder)
    End Sub

    Private Sub ToggleAppRemoveInFolder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(False, OKActions.ApplyScope.InFolder)
    End Sub

    Private Sub ToggleAppKeepInFolderAndSub(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(True, OKActions.ApplyScope.InFolderAndSubfolders)
    End Sub

    Private Sub ToggleAppRemoveInFolderAndSub(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(False, OKActions.ApplyScope.InFolderAndSubfolders)
    End Sub

    Private Sub ToggleAppKeepInSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(True, OKActions.ApplyScope.InSelection)
    End Sub

    Private Sub ToggleAppRemoveInSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(False, OKActions.ApplyScope.InSelection)
    End Sub

    Private Sub ToggleAppKeepInGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(True, OKActions.ApplyScope.InGroup)
    End Sub

    Private Sub ToggleAppRemoveInGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(False, OKActions.ApplyScope.InGroup)
    End Sub

    Private Sub ToggleApply1_SameSize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(True, OKActions.ApplyScope.SameSize)
    End Sub

    Private Sub ToggleRemove_SameSize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetOKColorInFolder(False, OKActions.ApplyScope.SameSize)
    End Sub

#End Region

#Region "Treelist View"

    ''' <summary>
    ''' Expands only selected nodes that report children, batching the redraw between BeginUpdate
    ''' and EndUpdate.
    ''' </summary>
    Private Sub ExpandSelectedSubFolders(ByVal sender As Object, _
                        ByVal e As System.EventArgs)
        Dim node As SubFolder
        Try
            TreeList.BeginUpdate()
            For Each node In TreeList.SelectedObjects
                If node.has_children = True Then
                    TreeList.Expand(node)
                End If
            Next
            TreeList.EndUpdate()
        Catch
            MsgBox(GetMiscString(804))
        End Try
    End Sub
    ''' <summary>
    ''' Collapses every selected node, skipping Nothing entries; any exception shows a message and
    ''' stops the remaining nodes.
    ''' </summary>
    Private Sub CollapseSelectedSubFolders(ByVal sender As Object, _
                        ByVal e As System.EventArgs)
        Dim node As SubFolder
        Try
            For Each node In TreeList.SelectedObjects
                If node IsNot Nothing Then
                    TreeList.Collapse(node)
                End If
            Next
        Catch
            MsgBox(GetMiscString(853) & vbNewLine)
        End Try
    End Sub

    Private Sub ExpandDuplicateTree_Click(ByVal sender As Object, _
                        ByVal e As System.EventArgs)
        TreeList.ExpandAll()
    End Sub

    Private Sub CollapseDuplicateTree_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs)
        TreeList.CollapseAll()
    End Sub

    ''' <summary>
    ''' Recolours through SetOKColor before sorting, so the sort by the drop list sees the updated
    ''' state.
    ''' </summary>
    Private Sub ReSortDuplicateTree_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs)

        SetOKColor(True)
        SortByDropList()
    End Sub

    ''' <summary>
    ''' Navigates the tree from the FileList entry that was clicked. The archive entry moves the
    ''' selection up to the current node's parent; a subfolder entry expands the current node and
    ''' selects the child whose id_sub matches the entry's Name. If nothing is selected,
    ''' SelectedItems(0) throws and message 417 is shown.
    ''' </summary>
    Private Sub SortOK_CountLabel_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs)

        Try
            Dim text As String = FileList.SelectedItems(0).Name

            ' UpdateDFfiles gives a Name only to the archive entry and to subfolder entries, so
            ' clicks on plain file entries and on the empty-list placeholder stop here.
            If text = String.Empty Then Exit Sub

            Dim parent_SF As SubFolder
            Dim node As SubFolder
            parent_SF = TreeList.SelectedObject
            If text = cLVI_Arch Then
                node = TreeList.GetParent(parent_SF)
                TreeList.SelectObject(node, True)
            Else
                TreeList.Expand(parent_SF)
                For Each node In TreeList.GetChildren(parent_SF)
                    ' Val turns the name, set in UpdateDFfiles from sq_sub_id, back into a number;
                    ' the first matching child is selected and expanded.
                    If node.id_sub = Val(text) Then
                        TreeList.SelectObject(node, True)
                        TreeList.Expand(node)
                        Exit For
                    End If

                Next

            End If
        Catch Ex As Exception
            MsgBox(GetMiscString(417))

        End Try

    End Sub

    ''' <summary>
    ''' Fills FileList for tree folder id without clearing it first, so UpdateFileListOnSelected
    ''' clears the list before calling. For id 0 or above it loads the two name lists from SQLite,
    ''' adds the archive entry and subfolder entries at the top, then lists zip entries when the
    ''' folder lies inside an archive, or else the directory's files, and finishes by writing the
    ''' size summary. A negative id greys out and empties the panel instead. Nothing happens while
    ''' FileListEnabled is False.
    ''' </summary>
    Public Sub UpdateDFfiles(ByVal id As Integer)
        If FileListEnabled = False Then Exit Sub

        Dim ListOfKeeps As New ArrayList
        Dim ListOfActKeeps As New ArrayList
        Dim SizeOfKeeps As New Decimal
        Dim SizeOfExcludes As Decimal
        Dim folder_name As String
        Dim FileListView_Item As ListViewItem
        Dim cmd As SQLiteCommand = Nothing

        Try
            If id >= 0 Then
                FileList.Font = AppFile_Font
                folder_name = DotF_Entries(id).folder_name
                SF_Path_Label.Text = folder_name

                SizeOfKeeps = 0
                SizeOfExcludes = 0
                'create arraylists of files (one for delete(keep), one for do not delete(act_keep)
                cmd = sq_db.CreateCommand
                cmd.CommandText = sql_getfiles & CStr(id)
                Dim rdr As SQLiteDataReader = cmd.ExecuteReader
                Using rdr
                    While rdr.Read()
                        ' Column 1 of each row decides the list: True puts the name (column 0) in
                        ' ListOfActKeeps, False puts it in ListOfKeeps; names are matched later by
                        ' exact, case-sensitive Contains.
                        If CBool(rdr.Item(1)) Then
                            ListOfActKeeps.Add(rdr.Item(0))
                        Else
                            ListOfKeeps.Add(rdr.Item(0))
                        End If
                    End While
                    rdr.Close()
                End Using
                cmd.Dispose()

                'get the number of files in this subfolder that have been archived 
                cmd = sq_db.CreateCommand
                cmd.CommandText = cst_get_sf_archive_info & CStr(id)
                Dim ardr As SQLiteDataReader = cmd.ExecuteReader
                Dim countSF As Integer, countID As Integer
                Using ardr
                    ' Only one row is read; if the query returns no row, reading its items throws
                    ' and the outer Catch shows message 204.
                    ardr.Read()
                    countSF = ardr.Item(sq_a_count_sf)
                    countID = ardr.Item(sq_a_count_id)
                    ardr.Close()
                End Using

                ' The archive entry is named cLVI_Arch so that SortOK_CountLabel_Click can
                ' recognise it and move to the parent node.
                If countID > -1 Then
                    FileListView_Item = New ListViewItem(GetMiscString(778))
                    FileListView_Item.SubItems.Add(String.Empty)
                    FileListView_Item.Name = cLVI_Arch
                    FileListView_Item.SubItems(1).Tag = 0
                    FileListView_Item.ImageIndex = 14
                    FileList.Items.Insert(0, FileListView_Item)
                End If
                Dim arch_subFile As Boolean = False

                'create listview node for the removed FILES in subfolders
                cmd.CommandText = sql_get_subfiles_LVI & CStr(id)
                Dim sub_Rdr As SQLiteDataReader = cmd.ExecuteReader
                Using sub_Rdr
                    While sub_Rdr.Read()
                        FileListView_Item = New ListViewItem(cLVI_SubFile & cApp.FormatSubPath(CStr(sub_Rdr.Item(sq_sub_name))))
                        FileListView_Item.SubItems.Add(String.Empty)
                        FileListView_Item.Name = sub_Rdr.Item(sq_sub_id).ToString
                        FileListView_Item.SubItems(1).Tag = 0
                        ' Both branches use image 14; the branch only records in arch_subFile that
                        ' some subfolder row has an archive id above -1.
                        If CInt(sub_Rdr.Item(sq_sub_arch_id)) > -1 Then
                            FileListView_Item.ImageIndex = 14
                            arch_subFile = True
                        Else
                            FileListView_Item.ImageIndex = 14
                        End If
                        FileList.Items.Insert(0, FileListView_Item)
                    End While
                    sub_Rdr.Close()
                End Using

                ' countSF above -1 means folder_name is split into an archive file and a path
                ' inside it. Example: "C:\d\a.zip\sub\" with countSF 3 gives i = 1, drops 3 + 2 =
                ' 5 characters for arch_file "C:\d\a.zip", and keeps the last 4, "sub\", as
                ' inArch_subpath. With countSF 0, i is 0, only the final character is dropped and
                ' the inner path is empty.
                If countSF > -1 Then

                    Dim i As Integer = 0
                    If countSF > 0 Then i = 1

                    Dim arch_file As String = Strings.Left(folder_name, folder_name.Length - countSF - (1 + i))
                    Dim inArch_subpath As String = Strings.Right(folder_name, countSF + i)

                    Using readingZip As ZipFile = ZipFile.Read(arch_file)
                        Dim D1 As String
                        For Each e As ZipEntry In readingZip
                            ' Path.GetDirectoryName gives the entry's folder with backslashes and
                            ' no trailing separator, so one is appended to compare against an
                            ' inner path such as "sub\"; for the archive root both sides are
                            ' empty.
                            D1 = Path.GetDirectoryName(e.FileName)
                            If inArch_subpath <> String.Empty Then D1 = D1 & "\"
                            ' The names are compared as plain text. Only entries directly inside
                            ' the inner folder match.
                            If D1 = inArch_subpath Then
                                Dim str As String = Path.GetFileName(e.FileName)

                                ' Entries that are folders have an empty file name and are
                                ' skipped.
                                If str <> String.Empty Then
                                    FileListView_Item = New ListViewItem(str)
                                    FileListView_Item.SubItems.Add(cApp.FormatSize(e.UncompressedSize))
                                    FileListView_Item.SubItems(1).Tag = e.UncompressedSize
                                    ' Names in either list count toward SizeOfExcludes with image
                                    ' 21, and names in ListOfActKeeps are also bold and red; every
                                    ' other entry is grey, uses image 20 and counts toward
                                    ' SizeOfKeeps.
                                    If ListOfKeeps.Contains(str) Then
                                        SizeOfExcludes += e.UncompressedSize
                                        FileListView_Item.ImageIndex = 21
                                    ElseIf ListOfActKeeps.Contains(str) Then
                                        FileListView_Item.Font = Duplicate_Bold
                                        FileListView_Item.ForeColor = Color.IndianRed
                                        SizeOfExcludes += e.UncompressedSize
                                        FileListView_Item.ImageIndex = 21
                                    Else
                                        FileListView_Item.ForeColor = Color.Gray
                                        SizeOfKeeps += e.UncompressedSize
                                        FileListView_Item.ImageIndex = 20
                                    End If
                                    FileList.Items.Add(FileListView_Item)

                                End If
                            End If
                        Next
                        ' Leaving the Using block disposes the zip and skips the directory scan,
                        ' going straight to the summary.
                        GoTo Msg
                    End Using

                End If

                'need to find the last \ in the path - and then search for files.
                Dim dr_SF As New DirectoryInfo(folder_name)


                ' Only the folder's own files are listed, not those of its subfolders.
                Dim fifs() As FileInfo = dr_SF.GetFiles("*", SearchOption.TopDirectoryOnly)
                For Each fif As FileInfo In fifs
                    ' When a subfolder row with an archive id was found, files whose lower-cased
                    ' extension equals cExt are hidden here.
                    If Not ((IO.Path.GetExtension(fif.Name).ToLower) = cExt And arch_subFile) Then
                        FileListView_Item = New ListViewItem(fif.Name)
                        FileListView_Item.SubItems.Add(cApp.FormatSize(fif.Length))
                        FileListView_Item.SubItems(1).Tag = fif.Length
                        If ListOfKeeps.Contains(fif.Name) Then
                            SizeOfExcludes += fif.Length
                            FileListView_Item.ImageIndex = 21

                        ElseIf ListOfActKeeps.Contains(fif.Name) Then
                            FileListView_Item.Font = Duplicate_Bold
                            FileListView_Item.ForeColor = Color.IndianRed
                            SizeOfExcludes += fif.Length
                            FileListView_Item.ImageIndex = 21

                        Else
                            FileListView_Item.ForeColor = Color.Gray
                            SizeOfKeeps += fif.Length
                            FileListView_Item.ImageIndex = 20

                        End If
                        FileList.Items.Add(FileListView_Item)
                    End If
                Next
Msg:
                ResizeColumnPath(FileList, 0, True, True)

                ' The label shows the total of both sums and appends SizeOfKeeps only when it is
                ' positive; with 300 in excludes and 200 in keeps it shows 500 followed by 200.
                TotalSizeLabel.Text = cSelSize & cApp.FormatSize(Convert.ToDouble(SizeOfExcludes + SizeOfKeeps))
                If SizeOfKeeps > 0 Then TotalSizeLabel.Text = TotalSizeLabel.Text & cRmvSize & cApp.FormatSize(Convert.ToDouble(SizeOfKeeps)) & cSpc

                ' A placeholder text row keeps the list from looking blank when the folder has
                ' nothing to show.
                If FileList.Items.Count = 0 Then
                    FileList.Items.Add(GetMiscString(641))
                End If
                FileList.Enabled = True
                FileList.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Window)
                mPreview.Enabled = True

                cmd.Dispose()
            Else
                FileList.Items.Clear()
                FileList.Enabled = False
                FileList.BackColor = System.Drawing.Color.LightGray
                SF_Path_Label.Text = String.Empty
                TotalSizeLabel.Text = String.Empty
                mPreview.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure replaces the size label with message 204; rows added before the failure
            ' stay in the list.
            TotalSizeLabel.Text = GetMiscString(204)
        Finally
            If cmd IsNot Nothing Then cmd.Dispose()
        End Try
    End Sub

    Private Sub OnPropertesToggle(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateFileListOnSelected()
    End Sub

    ''' <summary>
    ''' Clears FileList, then either disables the panel when no tree node is selected or loads the
    ''' selected node's files through UpdateDFfiles using its id_sub.
    ''' </summary>
    Public Sub UpdateFileListOnSelected()

        FileList.Items.Clear()
        Dim node As SubFolder

        node = TreeList.SelectedObject
        If node Is Nothing Then
            FileList.Enabled = False
            FileList.BackColor = System.Drawing.Color.LightGray
            SF_Path_Label.Text = String.Empty
            TotalSizeLabel.Text = String.Empty
            mPreview.Enabled = False
        Else
            Try
                Dim dup_id As Integer = node.id_sub
                UpdateDFfiles(dup_id)
            Catch ex As Exception
                MsgBox(GetMiscString(417) & " " & ex.Message)
            End Try

            node = Nothing
        End If

    End Sub

#End Region

#End Region

#Region "Main Form"


#End Region

End Class
