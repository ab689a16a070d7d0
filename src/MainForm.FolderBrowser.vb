' Builds a folder-browser tree of FileEntry models and sets up the columns and drive groups of the
' scan list. PopulateTree gives the tree one column and lazy child loading: a branch first shows a
' blank placeholder while its subfolders are read on a background task, and is refreshed on the UI
' thread when the read ends. Its roots are special folders, ready drives and one directory-less
' entry. NavigateToPath walks a typed or scanned path down those roots, expanding each matching
' node, and is used both at startup and by the path box. ConfigureColumns groups scan rows by path
' root, and its title converter and group formatter share _driveCache.
Imports System.IO
Imports System.Data.SQLite
Imports FreeImageAPI
Imports BrightIdeasSoftware
Imports System.Drawing.Drawing2D

Partial Public NotInheritable Class MainForm
    Inherits Form

    Private Sub PopulateTree()

        Try
            With FolderBrowserTree()

                ' Starts from an empty selection and column set, so the column added below is the
                ' tree's only one.
                .SelectedObject = Nothing
                .AllColumns.Clear()
                .FullRowSelect = True
                .HideSelection = False
                .CheckBoxes = False
                .HierarchicalCheckboxes = False
                .IsSimpleDragSource = True
                .MultiSelect = True
                .HeaderStyle = ColumnHeaderStyle.None

                ' Rows can be dragged out of the tree; no drop spot is marked on it, and AllowModelDrop
                ' decides which drops it takes.
                Dim dropper As SimpleDropSink = .DropSink
                dropper.CanDropOnBackground = False
                dropper.CanDropBetween = False
                dropper.CanDropOnItem = False
                dropper.CanDropOnSubItem = False


                ' The tree's single column shows each entry's Nameanddescription text and the icon
                ' named by its ImageKey, and is as wide as the tree itself.
                Dim colexcludEFiles As New OLVColumn()
                colexcludeFiles.Name = "col_main"
                colExcludeFiles.AspectName = "Nameanddescription"
                colexcludeFiles.Text = String.Empty

                colexcludeFiles.ShowTextInHeader = False

                colexcludeFiles.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)

                With colExcludeFiles
                    .ImageGetter = Function(e) CType(e, FileEntry).ImageKey
                    .Width = FolderBrowserTree().Width
                End With

                FolderBrowserTree().AllColumns.Add(colexcludeFiles)
                FolderBrowserTree().RebuildColumns()

                ' The expand glyph depends only on HasSubfolders, so a branch can look expandable
                ' before any of its children have been read.
                FolderBrowserTree().CanExpandGetter = Function(e) CType(e, FileEntry).HasSubfolders

                ' The tree calls this each time it needs a branch's children; the result depends
                ' on the model's isempty and bgwrunning flags.
                FolderBrowserTree().ChildrenGetter = Function(ChildModel)

                                                         Try
                                                             With CType(ChildModel, FileEntry)

                                                                 ' When isempty is set, the model's Children list is
                                                                 ' returned as is, with no new read.
                                                                 If .isempty Then

                                                                     Return .Children

                                                                 Else

                                                                     Dim validchildren As Boolean = False

                                                                     ' A new read starts only when bgwrunning is false,
                                                                     ' so repeated calls do not queue one read each.
                                                                     If Not .bgwrunning Then

                                                                         ' Start the asynchronous operation.
                                                                         ' The tree keeps the placeholder until the branch is
                                                                         ' fetched again, once the subfolders are read.
                                                                         Dim tree = FolderBrowserTree()
                                                                         ' AddsubFolders runs on the thread pool; the
                                                                         ' continuation must go through BeginInvoke because
                                                                         ' RefreshObject touches the control, and the refresh
                                                                         ' makes the tree call ChildrenGetter again for this
                                                                         ' model.
                                                                         Task.Factory.StartNew(Sub() .AddsubFolders()).ContinueWith(Sub(t) tree.BeginInvoke(New Action(Sub() tree.RefreshObject(ChildModel))))

                                                                     End If

                                                                     ' validchildren is never set above, so this branch
                                                                     ' always returns the single blank placeholder row
                                                                     ' until the refresh arrives.
                                                                     If Not validchildren Then

                                                                         Dim possiblechild As New ArrayList

                                                                         possiblechild.Add(New FileEntry(Nothing, String.Empty, String.Empty, False, String.Empty, False, False, False))

                                                                         Return possiblechild

                                                                     Else

                                                                         Return New ArrayList()

                                                                     End If

                                                                 End If

                                                             End With
                                                         Catch eNa As UnauthorizedAccessException
                                                             ' A folder the user may not read shows the error and
                                                             ' ends up with no children instead of failing the
                                                             ' whole tree.
                                                             MsgBox(eNa.Message)
                                                             Return New ArrayList()

                                                         End Try

                                                     End Function

                With FolderBrowserTree().TreeColumnRenderer

                    .LinePen = New Pen(Color.Firebrick, 0.5F)
                    .LinePen.DashStyle = Drawing2D.DashStyle.Dot
                    .Spacing = 50

                End With

                ' Order of roots here is the order shown: five special folders, then ready drives,
                ' then the extra entry below.
                Dim filesystemroots As New ArrayList()

                AddEntry(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Desktop", filesystemroots, "")
                AddEntry(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Documents", filesystemroots, "")
                AddEntry(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures), "Pictures", filesystemroots, "")
                AddEntry(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "Music", filesystemroots, "")
                AddEntry(Environment.GetFolderPath(Environment.SpecialFolder.MyVideos), "Videos", filesystemroots, "")

                Try

                    ' Drives that are not ready, or throw while being read, are skipped one at a
                    ' time; only a failure to enumerate drives at all is reported.
                    For Each drive As DriveInfo In IO.DriveInfo.GetDrives

                        Try

                            If drive.IsReady Then

                                ' The drive's root name, such as C:\, is the folder; its DriveType
                                ' text is the kind, and its volume label goes in the relativepath
                                ' slot.
                                AddEntry(drive.Name, drive.DriveType.ToString, filesystemroots, drive.VolumeLabel)

                            End If
                        Catch

                        End Try

                    Next
                Catch ex As Exception

                    MsgBox("Error reading drives: " & ex.Message)

                End Try

                ' This last root has no DirectoryInfo and differs from the placeholder child only
                ' by its sixth argument being True.
                filesystemroots.Add(New FileEntry(Nothing, String.Empty, String.Empty, False, String.Empty, True, False, False))

                .Roots = filesystemroots


                .Enabled = True

            End With

            ' Once the roots exist, the path in the scan list's first row is opened in the tree,
            ' if there is one.
            If ScanListView().Items.Count > 0 Then
                NavigateToPath(ScanListView().Items(0).Text)

            End If
        Catch ex As Exception

            MsgBox("error occured while loading filesystem: " & ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Adds one root for folder path e; any exception while building the DirectoryInfo or FileEntry
    ''' is swallowed, so that root is simply left out.
    ''' </summary>
    Private Sub AddEntry(e As String, kindof As String, ByRef filesystemroots As ArrayList, relativepath As String)
        Try

            filesystemroots.Add(New FileEntry(New DirectoryInfo(e), kindof, relativepath, False, String.Empty, False, False, False))

        Catch eq As Exception

        End Try


    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        PopulateTree()

    End Sub

    Private Sub OnPathKeyDown(sender As Object, e As KeyEventArgs) Handles GetPathTextBox.KeyDown
        Try
            ' Only the Enter key acts; other keys and every exception in this handler are ignored.
            If e.KeyValue = Keys.Enter Or e.KeyValue = Keys.Enter Then

                Dim name As String = GetPathTextBox().Text

                If name <> String.Empty Then

                    ' If the folder exists but NavigateToPath finds not even a matching root, its
                    ' drive root is added as a new top-level node, e.g. D:\Data adds D:\;
                    ' navigation is not retried.
                    If Directory.Exists(name) Then
                        If Not NavigateToPath(name) Then
                            If name.Length > 1 Then
                                FolderBrowserTree().AddObject(New FileEntry(New DirectoryInfo(System.IO.Path.GetPathRoot(name)), String.Empty, String.Empty, False, String.Empty, False, False, False))

                            End If
                        End If
                    Else
                        ' Text 334 is the translated message for a path that does not exist,
                        ' filled with the typed name.
                        MsgBox(AppSettings.Translate(334, name, String.Empty))

                    End If


                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub OnBrowserExpandSelected(sender As Object, e As EventArgs) Handles MenuEntry56.Click
        Try
            If FolderBrowserTree().SelectedObjects.Count > 0 Then

                ' BeginUpdate holds redrawing until all selected nodes are expanded.
                FolderBrowserTree().BeginUpdate()

                ' The selection is copied first so the expand loop walks a fixed list even if
                ' expanding changes SelectedObjects.
                Dim aritems As New List(Of FileEntry)

                For x1 As Integer = 0 To (FolderBrowserTree().SelectedObjects.Count) - 1
                    aritems.Add(FolderBrowserTree().SelectedObjects(x1))
                Next

                For X As Integer = 0 To aritems.Count - 1

                    FolderBrowserTree().Expand(aritems(X))

                Next

                FolderBrowserTree().EndUpdate()

            End If

        Catch ex As Exception

            MsgBox("Error: " & ex.Message)

        End Try

    End Sub

    Private Sub OnBrowserCollapseSelected(sender As Object, e As EventArgs) Handles MenuEntry57.Click

        If FolderBrowserTree().SelectedObjects.Count > 0 Then

            Dim folderinfoitem As FileEntry

            ' Unlike expanding, SelectedObjects is read again on each pass, and nothing here
            ' catches errors.
            For subfolders As Integer = 0 To (FolderBrowserTree().SelectedObjects.Count - 1)

                folderinfoitem = FolderBrowserTree().SelectedObjects(subfolders)

                FolderBrowserTree().Collapse(folderinfoitem)

            Next


        End If

    End Sub

    Private Sub OnOpenSelected(sender As Object, e As EventArgs) Handles mnuOpenFileLocation.Click

        Try
            ' Acts only when exactly one row is selected; AppUtils.StartProcess gets its FullName,
            ' and any error is dropped silently.
            If FolderBrowserTree().SelectedObjects.Count = 1 Then

                AppUtils.StartProcess(CType(FolderBrowserTree().SelectedObjects(0), FileEntry).FullName, False)

            End If

        Catch

        End Try

    End Sub

    Private Sub OnShowPropertiesClicked(sender As Object, e As EventArgs) Handles treeMenuPropertiesItem.Click

        Try
            If FolderBrowserTree().SelectedObjects.Count = 1 Then

                Dim selectedItem As FileEntry = CType(FolderBrowserTree().SelectedObjects(0), FileEntry)

                ' The form's window handle is passed so the properties dialog has an owner window.
                Dim hand As New IntPtr(Me.Handle.ToInt32)

                PropertiesDialog.ShowProperties(selectedItem.FullName, hand)

            End If
        Catch

            MsgBox("ErrReadFld01")

        End Try

    End Sub

    Private Sub OnExpandAllClicked(sender As Object, e As EventArgs)
        ' Passes True to ReportSelectedPaths; the collapse handler below passes False.
        ReportSelectedPaths(True)

    End Sub

    Private Sub OnCollapseAllClicked(sender As Object, e As EventArgs) Handles treeMenuSelectItem.Click
        ReportSelectedPaths(False)

    End Sub

    ''' <summary>
    ''' Returns True once any path segment has matched a node, so a partial match still selects the
    ''' deepest node reached; e.g. C:\Data\Photos matches root C:\ (expanded), then C:\DATA\ among
    ''' its children (expanded), then C:\DATA\PHOTOS\, which equals the whole path and ends the
    ''' search.
    ''' </summary>
    Private Function NavigateToPath(e As String) As Boolean

        Dim foundval As Boolean = False

        Try
            Dim targetfolder As String = String.Empty
            Dim networkpc As Boolean = False

            ' Paths shorter than two characters cannot hold a drive or a UNC prefix and are
            ' rejected before Substring runs.
            If e.Length < 2 Then
                Return False
            End If

            'networkshare / fileserver
            If e.Substring(0, 2) = "\\" Then
                targetfolder = "\"
                networkpc = True

            End If

            ' Segments are upper-cased and suffixed with a separator as they are appended, so
            ' targetfolder is comparable to node names normalised the same way.
            e = AppUtils.AppendTrailingSeparator(e)

            Dim firstloop As Boolean = True

            Dim objNetwrok As FileEntry = Nothing

            ' Each segment is matched among the children of the node matched for the segment
            ' before; on the first pass those are the tree's roots.
            For Each addressitem In e.Split("\")

                If Not String.IsNullOrEmpty(addressitem) Or networkpc Then

                    If Not (firstloop And networkpc) Then
                        targetfolder += ((addressitem) & "\").Trim.ToUpper
                    End If

                    Dim children As IEnumerable

                    If firstloop Then
                        children = FolderBrowserTree().Objects
                    Else
                        children = FolderBrowserTree().GetChildren(objNetwrok)
                    End If

                    For Each CurrentFolder As FileEntry In children
                        ' The network root is expanded and remembered, then Continue For keeps
                        ' scanning the remaining roots for this segment.
                        If networkpc And CurrentFolder.IsNetworkRoot Then
                            objNetwrok = CurrentFolder
                            FolderBrowserTree().Expand(CurrentFolder)
                            firstloop = False
                            Continue For

                        End If


                        If networkpc And CurrentFolder.IsComputer Then

                            ' Computers are matched by Name, not FullName, prefixed with \\ to
                            ' look like a UNC server path.
                            If AppUtils.AppendTrailingSeparator("\\" + CurrentFolder.Name.ToUpper) = targetfolder Then

                                objNetwrok = CurrentFolder
                                FolderBrowserTree().Expand(CurrentFolder)

                            End If

                        Else

                            If AppUtils.AppendTrailingSeparator(CurrentFolder.FullName.Trim.ToUpper) = targetfolder Then
                                ' A node equal to the whole path ends the search without being
                                ' expanded; an intermediate match is expanded so its children can
                                ' be searched by the next segment.
                                If AppUtils.AppendTrailingSeparator(CurrentFolder.FullName.Trim.ToUpper) = e.ToUpper Then

                                    foundval = True
                                    objNetwrok = CurrentFolder
                                    Exit For

                                Else

                                    objNetwrok = CurrentFolder
                                    FolderBrowserTree().Expand(CurrentFolder)
                                    firstloop = False
                                    foundval = True
                                    Exit For

                                End If

                            End If

                        End If


                    Next

                End If

            Next

            If foundval Then

                ' The final node is scrolled into view and selected; if nothing matched, the tree
                ' is left as it was.
                FolderBrowserTree().EnsureModelVisible(objNetwrok)

                FolderBrowserTree().SelectObject(objNetwrok)

            End If

        Catch ex As Exception

            MsgBox("Error while opening path: " & ex.Message)

        End Try

        Return foundval

    End Function


    Private Sub ConfigureColumns()

        Try
            With ScanListView()

                .ShowHeaderInAllViews = True

                .ShowImagesOnSubItems = True
                .AllColumns.Clear()


                ' Colours for the overlay text the list shows when it has no rows.
                Dim overlay = ScanListView().EmptyListMsgOverlay
                CType(overlay, TextOverlay).TextColor = Color.White
                CType(overlay, TextOverlay).BackColor = Color.IndianRed
                CType(overlay, TextOverlay).BorderWidth = 0

                ' The scan list takes no drops on its background, between rows, on rows or on
                ' cells.
                Dim dropper As SimpleDropSink = .DropSink

                dropper.CanDropOnBackground = False
                dropper.CanDropBetween = False
                dropper.CanDropOnItem = False
                dropper.CanDropOnSubItem = False


                ' Padding for the button cells, 14 pixels across and 2 down.
                Dim colsize As New Size(14, 2)

                ' Each OLVColumn gets a translated header and an aspect name; the seven columns
                ' are added in the order that the colsmode widths below are indexed.
                Dim col As New OLVColumn(AppSettings.Translate(185, String.Empty, String.Empty), "path_col")


                With col

                    .ImageGetter = Function(e) CType(e, ScanEntry).GetImageKey

                    ' Rows are grouped by the root of their path, such as C:\ or a UNC share root;
                    ' a path that makes GetPathRoot throw falls in a group with an empty key.
                    .GroupKeyGetter =
                        Function(e)
                            Dim pathinfo As Object
                            Try
                                pathinfo = IO.Path.GetPathRoot(CType(e, ScanEntry).pathname)
                            Catch
                                pathinfo = String.Empty
                            End Try

                            Return pathinfo
                        End Function
                End With


                col.GroupKeyToTitleConverter =
                    Function(key)

                        Dim groupName As String = CType(key, String)

                        ' UNC roots keep their key as title; a drive shows Label (C:\), plain C:\
                        ' when unlabelled, or C:\ with text 481 when not ready; any error also
                        ' falls back to the key.
                        If Not groupName.StartsWith("\\") Then
                            Try

                                Dim dd As IO.DriveInfo

                                ' One DriveInfo per root is created and stored in _driveCache,
                                ' which this converter and the group formatter below both read and
                                ' fill.
                                If Not _driveCache.ContainsKey(groupName) Then

                                    dd = New IO.DriveInfo(groupName)
                                    _driveCache.Add(groupName, dd)

                                Else

                                    dd = _driveCache(groupName)

                                End If

                                If dd.IsReady Then
                                    If dd.VolumeLabel = String.Empty Then
                                        Return groupName

                                    Else

                                        Return dd.VolumeLabel & " (" & groupName & ")"

                                    End If

                                Else

                                    Return groupName & " (" & AppSettings.Translate(481, String.Empty, String.Empty) & ")"

                                End If

                            Catch
                            End Try
                        End If
                        Return groupName

                    End Function

                col.GroupFormatter =
                    Sub(group As OLVGroup, parms As GroupingParameters)

                        Dim groupName As String = CType(group.Key, String)

                        If Not groupName.StartsWith("\\") Then

                            Try

                                Dim dd As IO.DriveInfo

                                If Not _driveCache.ContainsKey(groupName) Then

                                    dd = New IO.DriveInfo(groupName)
                                    _driveCache.Add(groupName, dd)

                                Else

                                    dd = _driveCache(groupName)

                                End If

                                If dd.IsReady Then

                                    Dim amountfreeperc As Double = 0
                                    ' Both sizes must be positive or the ratio stays 0, which
                                    ' keeps the division free of NaN; e.g. 125 GB free of 500 GB
                                    ' gives 0.25, shown by {0:p} as 25.00 % in en-US.
                                    If dd.TotalFreeSpace > 0 And dd.TotalSize > 0 Then
                                        amountfreeperc = dd.TotalFreeSpace / dd.TotalSize

                                    End If

                                    group.Subtitle = dd.DriveType.ToString + " " + dd.DriveFormat + ", " + AppUtils.FormatByteSize(dd.TotalSize) + " (" + String.Format("{0:p}", amountfreeperc) + " " + AppSettings.Translate(480, String.Empty, String.Empty) + ")"

                                    ' Network, CD and removable drives get their own title icons;
                                    ' every other drive type uses the hard-drive icon.
                                    Select Case dd.DriveType

                                        Case DriveType.Network
                                            group.TitleImage = "drive-network"

                                        Case DriveType.CDRom
                                            group.TitleImage = "drive-cd"
                                        Case DriveType.Removable
                                            group.TitleImage = "drive-usb"
                                        Case Else
                                            group.TitleImage = "drive-harddrive"
                                    End Select

                                Else
                                    ' A drive that is not ready gets the unmounted-device image;
                                    ' an error reading the drive falls back to the hard-drive
                                    ' icon.
                                    group.TitleImage = "device_unmount.png"

                                End If

                            Catch

                                group.TitleImage = "drive-harddrive"

                            End Try

                        Else

                            group.TitleImage = "drive-network"

                        End If

                        ' Every group gets the same translated task link, text 261.
                        group.Task = AppSettings.Translate(261, String.Empty, String.Empty)

                    End Sub

                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(215, String.Empty, String.Empty), "status_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center

                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(403, String.Empty, String.Empty), "protected_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center

                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(402, String.Empty, String.Empty), "seed_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center

                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(300, String.Empty, String.Empty), "scan_self_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center
                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(458, String.Empty, String.Empty), "scan_uniques_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center

                .AllColumns.Add(col)


                col = New OLVColumn(AppSettings.Translate(145, String.Empty, String.Empty), "scan_subs_col")
                col.IsButton = True
                col.ButtonSizing = OLVColumn.ButtonSizingMode.TextBounds
                col.ButtonPadding = colsize
                col.TextAlign = HorizontalAlignment.Center


                .AllColumns.Add(col)

                ' A zero first width is taken to mean no widths are saved, so all seven are
                ' seeded: 200 for the path column and 80 for each other.
                If AppSettings.colsmode(0) = 0 Then

                    AppSettings.colsmode(0) = 200
                    AppSettings.colsmode(1) = 80
                    AppSettings.colsmode(2) = 80
                    AppSettings.colsmode(3) = 80
                    AppSettings.colsmode(4) = 80
                    AppSettings.colsmode(5) = 80
                    AppSettings.colsmode(6) = 80

                End If

                ' Widths are applied by column position, so a column added or moved above must get
                ' a matching colsmode slot.
                For ColNumber As Integer = 0 To .AllColumns.Count - 1
                    .AllColumns(ColNumber).Width = AppSettings.colsmode(ColNumber)

                Next

                .RebuildColumns()

                ' Turns on the list's cell and row formatting events.
                .UseCellFormatEvents = True

                .BuildList()

                .Refresh()
            End With

        Catch ex As Exception

            MsgBox("ErrCreatFols01" & ex.Message)

        End Try

    End Sub

End Class
