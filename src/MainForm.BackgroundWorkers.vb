' Wires MainForm's menus, panels and three BackgroundWorker components: LoadWorker refills the
' virtual ResultsListView, SaveWorker recomputes duplicate groups for DuplicateFolderTree, and
' ExportWorker carries out one marking request. Each DoWork handler gets its input from e.Argument
' and passes it back through e.Result, so the matching RunWorkerCompleted handler can read it on
' the form's thread. BeginLoad and StartScan start a worker only when none of the three is busy.
' Otherwise they set _isClosing or _isLoaded, which OnItemsLoaded reads to run the reload or the
' scan once the current load ends. ExportWorker's completion either rebuilds the tree or marks a
' scan as pending and calls BeginLoad, so one marking action can lead to a load and then a scan.
Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Variables - Local"

#End Region

#Region "Menu Stuff"

    ''' <summary>
    ''' Sets the tree menu items from the selection count in FolderBrowserTree just before the menu
    ''' opens. With one selection, an entry whose FullName is empty keeps both open items disabled
    ''' and both file ignore items hidden, while the folder items follow HasSubfolders. With several
    ''' selections, opening is allowed and every ignore item is hidden. With no selection,
    ''' everything is turned off.
    ''' </summary>
    Private Sub UpdateContextMenu(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles treeContextMenu.Opening
        Try
            Select Case FolderBrowserTree.SelectedObjects.Count
                Case 1
                    Dim SelectedStaticFile As FileEntry = FolderBrowserTree.SelectedObjects.Item(0)

                    mnuOpenFileLocation.Enabled = Not (SelectedStaticFile.FullName = String.Empty)
                    mnuOpenFileScanner.Enabled = Not (SelectedStaticFile.FullName = String.Empty)
                    mnuIgnoreFile.Visible = Not (SelectedStaticFile.FullName = String.Empty)
                    mnuUnignoreFile.Visible = Not (SelectedStaticFile.FullName = String.Empty)

                    mnuIgnoreFolder.Visible = SelectedStaticFile.HasSubfolders
                    mnuUnignoreFolder.Visible = SelectedStaticFile.HasSubfolders
                Case Is > 1
                    mnuOpenFileLocation.Enabled = True
                    mnuOpenFileScanner.Enabled = True
                    mnuIgnoreFile.Visible = False
                    mnuUnignoreFile.Visible = False

                    mnuIgnoreFolder.Visible = False
                    mnuUnignoreFolder.Visible = False
                Case Else
                    mnuOpenFileLocation.Enabled = False
                    mnuOpenFileScanner.Enabled = False
                    mnuIgnoreFile.Visible = False
                    mnuUnignoreFile.Visible = False

                    mnuIgnoreFolder.Visible = False
                    mnuUnignoreFolder.Visible = False
            End Select

            Dim cms As ContextMenuStrip = treeContextMenu
            ' This runs after all visibility changes so TidySeparators works on the final set of
            ' visible items.
            AppUtils.TidySeparators(cms)
            treeContextMenu = cms

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised by secondTreeView, but the selection it reads comes from FolderBrowserTree.
    ''' </summary>
    Private Sub UpdateSelectionState(ByVal sender As Object, ByVal e As System.EventArgs) Handles secondTreeView.SelectedIndexChanged
        Try
            Dim FirstOffSet As Integer = FolderBrowserTree.SelectedObjects.Count

            If FirstOffSet = 1 Then
                Dim SelectedStaticFile As FileEntry = FolderBrowserTree.SelectedObject
                txtCustomKeep.Text = SelectedStaticFile.FullName
            End If

            ' With exactly one selection the text box was just set to that entry's FullName. So
            ' the item is enabled for a single entry with a non-empty path or for any multiple
            ' selection, and disabled when nothing is selected.
            If FirstOffSet > 1 Or (FirstOffSet = 1 And Not txtCustomKeep.Text = String.Empty) Then
                ExitMenuItem.Enabled = True
            Else
                ExitMenuItem.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps pnlAutoFill two pixels narrower than pnlSelect, whose leftmost pixel column carries
    ''' the line that DrawBorder paints.
    ''' </summary>
    Private Sub ResizeToHost(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlSelect.Resize
        pnlAutoFill.Width = pnlSelect.Width - 2
    End Sub

    Private Sub DrawBorder(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSelect.Paint
        'Draw black border across left side of the panel
        Using p As New Pen(Color.Black, 1)
            ' Height - 1 is the last pixel row inside the panel, so the line runs the full height
            ' without going past the edge.
            e.Graphics.DrawLine(p, 0, 0, 0, pnlSelect.Height - 1)
        End Using
    End Sub

    Private Sub SyncPanelWidth(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoFileSize.SizeChanged
        MainTabs.Width = chkAutoFileSize.Width
    End Sub

    Private Sub SyncListWidth(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFlowLayoutPanel33.SizeChanged
        GetPageLabel.Width = GetFlowLayoutPanel33.Width
    End Sub

    Private Sub ShowSearchBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripButton1.Click
        pnlCustomMark.Visible = True
        ' Besides showing the panel, stores its open state in AppSettings.
        AppSettings.OpenCustomMarkPanel = True
        pnlCustomMark.Focus()
    End Sub

    Private Sub ToggleSearchBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlCustomMark.VisibleChanged
        ' Keeps pnlAutoMark and pnlCustomMark mutually exclusive: showing one hides the other, and
        ' hiding one shows the other.
        pnlAutoMark.Visible = Not pnlCustomMark.Visible
    End Sub

    Private Sub CopyPathToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Joins a decoded string with AppInfo.FallbackText and passes the result to
        ' AppUtils.OpenWithShell.
        Dim WebsiteLink As String = StringDecoder.Decode(-151136752) & AppInfo.FallbackText
        AppUtils.OpenWithShell(WebsiteLink)
    End Sub

    Private Sub OnSecondaryAction(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunOperation()
    End Sub

    Private Sub OnClearSearch(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ProfileStore.ImportProfileFile(String.Empty)
    End Sub

    Private Sub OnResetFilters(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ProfileStore.ExportProfileFile()
    End Sub

    Private Sub OnRefreshTree(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treeMenuRefreshItem.Click
        PopulateTree()
    End Sub

    ''' <summary>
    ''' A single handler serves five controls, and each of them opens help for AppInfo.ReleaseTag.
    ''' </summary>
    Private Sub OnShowHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optionCheck4.Click, DeleteButton.Click, MenuEntry7.Click, MenuEntry8.Click, MenuEntry9.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag)
    End Sub

    Private Sub OnExit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem2.Click, ExitToolButton.Click
        Close()
    End Sub

    Private Sub OnBrowserCollapseAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treeMenuCollapseItem.Click
        FolderBrowserTree().CollapseAll()
    End Sub

    Private Sub OnBrowserExpandAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treeMenuExpandItem.Click
        FolderBrowserTree().ExpandAll()
    End Sub

    Private Sub OnSetFlatView(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeSplitterMode(0)
    End Sub

    Private Sub OnSortByName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listMenuCopyItem.Click
        SortByName()
    End Sub

    Private Sub OnSortBySize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listMenuDeleteItem.Click
        SortBySize()
    End Sub

    Private Sub OnShowGroupsToggled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowGroups.CheckedChanged
        AppSettings.ShowGroups = mnuShowGroups.Checked
        PopulateTree()
    End Sub

    Private Sub OnResetLayout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEntry10.Click
        ShowSearchBox()
    End Sub

#End Region

#Region "Long Running Tasks"

    ''' <summary>
    ''' Starts LoadWorker to refill ResultsListView, but only when AutoRefresh is on.
    ''' SelectRefreshedObjects keeps the current selection and top row so they can be restored. When
    ''' ReturnToTopOfList is True, the stored scroll index is not touched and keeps its earlier
    ''' value. ReturnToBottomOfList becomes PruneMissing, and NotifyAreaAfterRefresh becomes
    ''' RefreshTotals. Any exception shows a decoded message.
    ''' </summary>
    Public Sub BeginLoad(ByVal SelectRefreshedObjects As Boolean, ByVal ReturnToTopOfList As Boolean, ByVal ReturnToBottomOfList As Boolean, ByVal NotifyAreaAfterRefresh As Boolean)
        Try
            If AutoRefresh Then
                Dim SFRefreshTerms As New Import.ScanState

                If Not (SaveWorker.IsBusy Or ExportWorker.IsBusy Or LoadWorker.IsBusy) Then
                    StatusLabel.Text = AppSettings.Translate(182, String.Empty, String.Empty)

                    ' -1 means there is nothing to reselect, since OnItemsLoaded reselects only
                    ' indexes above -1.
                    If SelectRefreshedObjects Then SFRefreshTerms.SelectedIndex = ResultsListView.SelectedIndex Else SFRefreshTerms.SelectedIndex = -1
                    ProgressLabel.Text = String.Empty
                    ListCountStatusLabel.Text = String.Empty

                    ' The list stays disabled while the worker rebuilds its data source;
                    ' OnItemsLoaded enables it again.
                    ResultsListView.Enabled = False
                    AppSettings.MustRefreshObjectList = False

                    ' ShowAll decides which saved position is used, ScrollIndexList or
                    ' ScrollIndexFolderTree, and which control gets the busy image. LoadItems and
                    ' OnItemsLoaded branch the same way, so all three use the same setting.
                    If CType(ResultsListView.VirtualListDataSource, FileListSource).ShowAll Then
                        Button_ModeMultiResults.Image = ImageResources.Image117
                        If Not ReturnToTopOfList Then
                            '===If not returning to top of list after refresh, remember the selected index at the top===
                            If SelectRefreshedObjects Then AppSettings.ScrollIndexList = ResultsListView.TopItemIndex Else AppSettings.ScrollIndexList = 0
                        End If
                    Else
                        PreviewBox.Image = ImageResources.Image117
                        If Not ReturnToTopOfList Then
                            If SelectRefreshedObjects Then AppSettings.ScrollIndexFolderTree = ResultsListView.TopItemIndex Else AppSettings.ScrollIndexFolderTree = 0
                        End If
                    End If

                    '===Continue refresh of object list re-fetch data===
                    SFRefreshTerms.PruneMissing = ReturnToBottomOfList
                    SFRefreshTerms.RefreshTotals = NotifyAreaAfterRefresh

                    ' The ScanState goes to LoadItems as e.Argument and comes back to
                    ' OnItemsLoaded through e.Result.
                    LoadWorker.RunWorkerAsync(SFRefreshTerms)
                Else
                    ' Records that a reload was wanted while a worker was busy. When the current
                    ' load completes, OnItemsLoaded clears this flag and calls BeginLoad(False,
                    ' False, False, False).
                    _isClosing = True

                End If

            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151134350))
        End Try
    End Sub

    ''' <summary>
    ''' Runs on LoadWorker's thread. In order, it prunes missing files if asked, resets the row
    ''' count, widens NextLimit, builds the list, loads rows from 0, optionally builds groups, and
    ''' builds the list again.
    ''' </summary>
    Private Sub LoadItems(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LoadWorker.DoWork
        Dim myObjFiles As FileListSource = ResultsListView.VirtualListDataSource
        Dim SFRefreshTerms As Import.ScanState = e.Argument
        Dim i As Integer

        If SFRefreshTerms.PruneMissing Then
            CatalogCommands.PruneMissingFiles(myObjFiles.ShowAll)
        End If

        myObjFiles.RowCount = 0

        If myObjFiles.ShowAll Then
            i = AppSettings.ScrollIndexList
        Else
            i = AppSettings.ScrollIndexFolderTree
        End If

        ' Raises NextLimit in steps of 10000 until it reaches the saved top index. For example, a
        ' saved index of 25000 with NextLimit at 0 (where the end of this method leaves it) goes
        ' 10000, 20000, 30000. An index of 10000 or less skips the loop.
        If i > 10000 Then
            Do While myObjFiles.NextLimit < i
                myObjFiles.NextLimit += 10000
            Loop
        End If

        ResultsListView.BuildList()

        myObjFiles.NeedsRefresh = False
        ' IsBuilding stays True across LoadRows and grouping and is set back to False before the
        ' method returns.
        myObjFiles.IsBuilding = True
        myObjFiles.LoadRows(0)

        ' Groups are built only when GroupingEnabled is True; this method never turns ShowGroups
        ' off.
        If Me.GroupingEnabled Then
            CType(ResultsListView.GroupingStrategy, VirtualGroupProvider).BuildGroups()
            ResultsListView.ShowGroups = True
        End If

        ResultsListView.BuildList()

        ' The count is taken after rows and groups are loaded, and OnItemsLoaded shows it.
        SFRefreshTerms.FileCount = myObjFiles.GetObjectCount

        e.Result = SFRefreshTerms

        myObjFiles.IsBuilding = False
        ' Resets NextLimit to 0 so the next run's stepping starts over.
        myObjFiles.NextLimit = 0

        myObjFiles = Nothing
    End Sub

    ''' <summary>
    ''' Runs on the form's thread once LoadItems finishes, and restores the view from the ScanState
    ''' it returned.
    ''' </summary>
    Private Sub OnItemsLoaded(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadWorker.RunWorkerCompleted
        Try
            Dim SFRefreshTerms As Import.ScanState = e.Result

            If IsFullyExpanded Then
                ResultsListView.View = View.LargeIcon
            End If

            ' Restores the top row from the same setting BeginLoad saved, then swaps the busy
            ' image for one of two images depending on CurrentMode.
            If CType(ResultsListView.VirtualListDataSource, FileListSource).ShowAll Then
                ResultsListView.TopItemIndex = AppSettings.ScrollIndexList
                If CurrentMode = ViewMode.AutomarkList_BigList Then
                    Button_ModeMultiResults.Image = ImageResources.Image068
                Else
                    Button_ModeMultiResults.Image = ImageResources.Image025
                End If
            Else
                ResultsListView.TopItemIndex = AppSettings.ScrollIndexFolderTree
                If CurrentMode = ViewMode.AutomarkList_FolderTree Then
                    PreviewBox.Image = ImageResources.Image067
                Else
                    PreviewBox.Image = ImageResources.Image024
                End If
            End If

            ' Reselects only if the saved index still fits the new item count. For example, a
            ' saved index of 12 with 10 items now leaves nothing selected.
            If SFRefreshTerms.SelectedIndex > -1 Then
                If SFRefreshTerms.SelectedIndex < ResultsListView.Items.Count Then
                    ResultsListView.SelectedIndex = SFRefreshTerms.SelectedIndex
                    ResultsListView.FocusedObject = ResultsListView.SelectedObject
                End If
            End If

            ' A reload that was requested during this run takes precedence. Counts, status,
            ' enabling and the scan check are skipped, and the list stays disabled until that
            ' reload finishes.
            If _isClosing Then
                _isClosing = False
                BeginLoad(False, False, False, False)
            Else
                Dim myStaticObjectListStorage As FileListSource = ResultsListView.VirtualListDataSource
                ' When the data source is not fully loaded, a decoded prefix goes in front of the
                ' count inside text 377.
                If myStaticObjectListStorage.IsFullyLoaded Then
                    ListCountStatusLabel.Text = AppSettings.Translate(377, CStr(SFRefreshTerms.FileCount), String.Empty)
                Else
                    ListCountStatusLabel.Text = AppSettings.Translate(377, StringDecoder.Decode(-151148713) & CStr(SFRefreshTerms.FileCount), String.Empty)
                End If

                If SFRefreshTerms.RefreshTotals Then
                    ' Totals are recounted only when BeginLoad was called with
                    ' NotifyAreaAfterRefresh set.
                    UpdateCounts(Database.CountRows(False), Database.CountRows(True))
                    UpdateMarkedCounts(Not myStaticObjectListStorage.ShowAll, myStaticObjectListStorage.ShowAll)
                End If

                myStaticObjectListStorage = Nothing

                StatusLabel.Text = AppSettings.Translate(5, String.Empty, String.Empty)

                ResultsListView.Enabled = True
                ResultsListView.Visible = True

                ' And binds tighter than Or, so this reads (ScanPending And (form visible Or
                ' FindDuplicates mode)) Or _isLoaded. _isLoaded is True when StartScan found a
                ' worker busy, so a deferred scan starts here.
                If AppSettings.ScanPending And (AppContext.Forms.FindDuplicatesForm.Visible Or CurrentMode = ViewMode.FindDuplicates) Or _isLoaded Then
                    StartScan()
                Else
                    ' If no scan starts, the tree is enabled again here, because no rebuild will
                    ' follow.
                    DuplicateFolderTree.Enabled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151134370) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts SaveWorker only when all three workers are idle, and clears ScanPending and _isLoaded
    ''' once it has started.
    ''' </summary>
    Public Sub StartScan()
        Try
            If Not (SaveWorker.IsBusy Or ExportWorker.IsBusy Or LoadWorker.IsBusy) Then
                pbScanStatus.Image = ImageResources.Image117
                ' The folder listing is loaded and the tree disabled before the worker starts;
                ' PopulateTree2 enables the tree again afterwards.
                LoadFolderListing(Nothing)
                DuplicateFolderTree.Enabled = False
                SaveWorker.RunWorkerAsync()

                AppSettings.ScanPending = False
                _isLoaded = False
            Else
                ' A busy worker defers the scan, and OnItemsLoaded retries it when the current
                ' load completes.
                _isLoaded = True
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151134401))
        End Try
    End Sub

    Private Sub ComputeTree(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles SaveWorker.DoWork
        ' Runs on SaveWorker's thread; the integer result is read back in OnTreeComputed.
        e.Result = HashCacheDatabase.RefreshDuplicateGroups()
    End Sub

    Private Sub OnTreeComputed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles SaveWorker.RunWorkerCompleted
        If CurrentMode = ViewMode.FindDuplicates Then
            pbScanStatus.Image = ImageResources.Image070
        Else
            pbScanStatus.Image = ImageResources.Image027
        End If

        Dim TotalFiles As Integer = e.Result

        PopulateTree2()
    End Sub

    ''' <summary>
    ''' Freezes DuplicateFolderTree while its columns and roots are replaced. It expands only the
    ''' first 1000 roots but counts all of them for the labels. For example, 1500 roots gives 1000
    ''' expanded nodes and a label built from 1500 formatted without decimals. Any exception shows a
    ''' decoded message followed by ex.Message.
    ''' </summary>
    Private Sub PopulateTree2()
        Dim TotalFiles As Integer
        Try
            DuplicateFolderTree.Freeze()
            FileTreeHelper.SetupColumns()
            DuplicateFolderTree.Roots = HashCacheDatabase.LoadFileEntries()

            For Each RootNode As FileTreeHelper.FileNode In DuplicateFolderTree.Roots
                ' The check runs before the increment, so roots 0 through 999 are expanded.
                If TotalFiles < 1000 Then
                    DuplicateFolderTree.Expand(RootNode)
                End If
                TotalFiles += 1
            Next

            ' Unfreezes only after the loop so all the expansions are drawn together.
            DuplicateFolderTree.Unfreeze()
            DuplicateFolderTree.Enabled = True

            GetTitleLabel.Text = FormatNumber(TotalFiles, 0) & StringDecoder.Decode(-151145867) & AppSettings.Translate(339, String.Empty, String.Empty)

            If CurrentMode = ViewMode.FindDuplicates Then
                pbScanStatus.Image = ImageResources.Image070
            Else
                pbScanStatus.Image = ImageResources.Image027
            End If

            ' The export menu item and pnlFindDupesFuncs are offered only when at least one root
            ' exists.
            If TotalFiles > 0 Then
                ContextExportFolderListMenuItem.Enabled = True
            Else
                ContextExportFolderListMenuItem.Enabled = False
            End If

            pnlFindDupesFuncs.Visible = (TotalFiles > 0)
            ' The count is copied to FindDuplicatesForm only while that form is visible, and its
            ' action panel and continue button are revealed along with it.
            If AppContext.Forms.FindDuplicatesForm.Visible Then
                AppContext.Forms.FindDuplicatesForm.lblFileCount.Text = FormatNumber(TotalFiles, 0) & StringDecoder.Decode(-151145867) & AppSettings.Translate(339, String.Empty, String.Empty)
                AppContext.Forms.FindDuplicatesForm.pnlActions.Visible = True
                AppContext.Forms.FindDuplicatesForm.btnContinue.Visible = True
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151134230) & ex.Message)
        End Try
    End Sub

    Private Sub OnViewRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SortByName()
    End Sub

#End Region

#Region "Scheduled File Amount"

    ''' <summary>
    ''' Runs on ExportWorker's thread. It prepares the tables unless the action is Clear, then
    ''' passes the request to the handler for its action.
    ''' </summary>
    Private Sub ProcessRequest(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ExportWorker.DoWork
        Try
            Dim bpx As ItemMarkingTasks.MarkRequest = e.Argument

            ' For every action except Clear, it empties table B, sets MarkedAmount to 2 or 1
            ' depending on UseArchive, and may run the filtered delete.
            If bpx.Action <> ItemMarkingTasks.MarkAction.Clear Then
                Database.ClearTableB()

                If bpx.UseArchive Then
                    AppSettings.MarkedAmount = 2
                Else
                    AppSettings.MarkedAmount = 1
                End If

                ' And binds before Or, so Reset always runs the filtered delete. Other actions
                ' need ClearFirst, and DeleteByPath never triggers it here.
                If bpx.ClearFirst And bpx.Action <> ItemMarkingTasks.MarkAction.DeleteByPath Or bpx.Action = ItemMarkingTasks.MarkAction.Reset Then
                    Database.ExecuteFilteredDelete(bpx.IncludeChildren, bpx.UseArchive)
                End If
            End If

            ' MarkByColumn shares Apply's value, MarkByFolder UpdateByPath's, InvertMarks DeleteByPath's,
            ' UnmarkAll Clear's and Settings Reset's (ItemMarkingTasks.MarkAction).
            Select Case bpx.Action
                Case ItemMarkingTasks.MarkAction.Apply
                    ItemMarkingTasks.ApplyMarkRequest(bpx)
                Case ItemMarkingTasks.MarkAction.MarkMatching, ItemMarkingTasks.MarkAction.MarkByText
                    ItemMarkingTasks.MarkMatchingRows(bpx)
                Case ItemMarkingTasks.MarkAction.UpdateByPath
                    ItemMarkingTasks.UpdateMarkByPath(bpx)
                Case ItemMarkingTasks.MarkAction.Clear
                    ItemMarkingTasks.ClearTableRows(bpx)
                Case ItemMarkingTasks.MarkAction.DeleteByPath
                    ItemMarkingTasks.DeleteMarkByPath(bpx)
                Case ItemMarkingTasks.MarkAction.Insert
                    ItemMarkingTasks.InsertMarkRecord(bpx)
                ' Four actions share PropagateMarks.
                Case ItemMarkingTasks.MarkAction.Propagate, ItemMarkingTasks.MarkAction.PropagateAll, ItemMarkingTasks.MarkAction.ScanFolderAndLoad, ItemMarkingTasks.MarkAction.ScanFolderSilent
                    ItemMarkingTasks.PropagateMarks(bpx)
                Case ItemMarkingTasks.MarkAction.MarkByName, ItemMarkingTasks.MarkAction.Filter
                    ItemMarkingTasks.MarkByName(bpx)
                Case ItemMarkingTasks.MarkAction.MarkDuplicatePrefixes
                    ItemMarkingTasks.MarkDuplicatePrefixes(bpx)
                Case ItemMarkingTasks.MarkAction.CreateTable
                    ItemMarkingTasks.CreateMarkTable()
                Case ItemMarkingTasks.MarkAction.ByFolder, ItemMarkingTasks.MarkAction.SelectByLocation
                    ' These two actions skip ItemMarkingTasks and update the folder record
                    ' directly from four request fields.
                    CatalogCommands.UpdateFolderRecord(bpx.MarkValue, bpx.Target, bpx.BasePath, bpx.UseArchive)
                Case ItemMarkingTasks.MarkAction.ActionEndFolderProcessing
                    ' The scan starts in OnRequestCompleted, on the form's thread.
            End Select

            ' If anything above throws, e.Result stays Nothing, which OnRequestCompleted reads as an
            ' empty request (MarkRequest is a structure), so the list and totals are still refreshed.
            e.Result = bpx
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the form's thread after ProcessRequest. It refreshes the tree or the list, shows the
    ''' change in marked count, and resets the stop button and panel.
    ''' </summary>
    Private Sub OnRequestCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ExportWorker.RunWorkerCompleted
        Try
            Dim bpx As ItemMarkingTasks.MarkRequest = e.Result

            ' A processed request rebuilds the tree at once. Otherwise a scan is marked pending
            ' and a reload starts with the selection kept, so OnItemsLoaded can start the scan.
            If bpx.Processed Then
                AppSettings.MustRefreshObjectList = True
                DuplicateFolderTree.RebuildAll(True)

                DuplicateFolderTree.Enabled = True

                pbScanStatus.Image = ImageResources.Image027
            Else
                AppSettings.ScanPending = True

                BeginLoad(True, False, False, False)
            End If

            ' These first hold the counts from before UpdateMarkedCounts and then become after
            ' minus before. For example, PrimaryCount going from 40 to 55 gives 15, which is
            ' positive, so an extra decoded piece goes before the number. A change of -5 prints
            ' with its minus sign.
            Dim FileDecrease As Integer
            Dim SizeDecrease As Decimal

            If Not bpx.UseArchive Then
                FileDecrease = PrimaryCount
                SizeDecrease = PrimarySize
            Else
                FileDecrease = SecondaryCount
                SizeDecrease = SecondarySize
            End If

            UpdateMarkedCounts(Not bpx.UseArchive, bpx.UseArchive)

            If Not bpx.UseArchive Then
                FileDecrease = PrimaryCount - FileDecrease
                SizeDecrease = PrimarySize - SizeDecrease
            Else
                FileDecrease = SecondaryCount - FileDecrease
                SizeDecrease = SecondarySize - SizeDecrease
            End If
            ' A zero change adds nothing. Text is appended to TimeLabel, so any earlier text
            ' stays.
            If FileDecrease <> 0 Then
                Dim FileLabels As String = StringDecoder.Decode(-151148780) & If(FileDecrease > 0, StringDecoder.Decode(-151134247), String.Empty) & CStr(FileDecrease) & StringDecoder.Decode(-151150138)
                TimeLabel.Text &= FileLabels
            End If

            ' The stop button is disabled after Clear and enabled after any other action.
            If bpx.Action = ItemMarkingTasks.MarkAction.Clear Then
                pnlCustomMark.btnStop.Enabled = False
            Else
                pnlCustomMark.btnStop.Enabled = True
            End If

            StatusLabel.Text = AppSettings.Translate(5, String.Empty, String.Empty)

            pnlCustomMark.Enabled = True

            ' Runs last, after counts, status and the panel are updated.
            If bpx.Action = ItemMarkingTasks.MarkAction.ActionEndFolderProcessing Then StartDetection()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151134255) & ex.Message)
        End Try
    End Sub

#End Region

#Region "Form Load Stuff"

    ''' <summary>
    ''' Sets panels, labels, lists, buttons and combo boxes to the current system window colors,
    ''' except pnlCleanerInner, which takes the menu bar color. It also gives six layouts and the
    ''' path text box a single fixed border.
    ''' </summary>
    Private Sub ResetColors()
        SecondPanel.BackColor = SystemColors.Window
        pnlRenameFind.BackColor = SystemColors.Window
        pnlRenameReplace.BackColor = SystemColors.Window
        pnlSearchPathInclude.BackColor = SystemColors.Window
        GetTableLayoutPanel56.BackColor = SystemColors.Window
        GetTableLayoutPanel58.BackColor = SystemColors.Window
        FooterLayout.BackColor = SystemColors.Window
        VersionLabel.BackColor = SystemColors.Window
        FooterLabel2.BackColor = SystemColors.Window
        AuthorLabel.BackColor = SystemColors.Window
        DateLabel2.BackColor = SystemColors.Window
        pnlMusicAlbum.BackColor = SystemColors.Window
        SizeLabel.BackColor = SystemColors.Window
        UserLabel.BackColor = SystemColors.Window
        HostLabel.BackColor = SystemColors.Window
        MainPanel.BackColor = SystemColors.Window

        ResultsListView.ForeColor = SystemColors.WindowText
        ResultsListView.BackColor = SystemColors.Window
        DuplicateFolderTree.BackColor = SystemColors.Window
        ScanListView.BackColor = SystemColors.Window

        GetCheckBoxSlot6.ForeColor = SystemColors.WindowText

        pnlCustomMark.pnlCleanerInner.BackColor = SystemColors.MenuBar

        btnAedExit.BackColor = SystemColors.Window
        btnAedHelp.BackColor = SystemColors.Window
        btnStart.BackColor = SystemColors.Window

        GetFlowLayoutPanel26.BackColor = SystemColors.Window
        GetFlowLayoutPanel9.BackColor = SystemColors.Window
        cmbSearchUsing.BackColor = SystemColors.Window
        cmbSelectAction.BackColor = SystemColors.Window
        cmbSelectConfirmAction.BackColor = SystemColors.Window
        GetTableLayoutPanel40.BackColor = SystemColors.Window
        GetTableLayoutPanel37.BackColor = SystemColors.Window

        txtSearchPathInclude.BorderStyle = BorderStyle.FixedSingle
        GetMainLayout.BorderStyle = BorderStyle.FixedSingle
        PreviewLayout.BorderStyle = BorderStyle.FixedSingle
        GetThumbnailLayout.BorderStyle = BorderStyle.FixedSingle
        GetToolbarLayout.BorderStyle = BorderStyle.FixedSingle
        GetFooterLayout.BorderStyle = BorderStyle.FixedSingle

        Me.BackColor = SystemColors.Window
    End Sub

    Private Sub OnShowGroupsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetLoopCheck.CheckedChanged
        ' Changes group display first, then rebuilds through RebuildList2 so the change is
        ' applied.
        ScanListView.ShowGroups = GetLoopCheck.Checked
        RebuildList2()
    End Sub

    Private Sub OnRebuildRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebuildMenuItem.Click
        RebuildList2()
    End Sub

    ''' <summary>
    ''' Shared by the rebuild menu item and the group check box. It empties _driveCache, then fully
    ''' rebuilds ScanListView. An exception ends it without any message.
    ''' </summary>
    Public Sub RebuildList2()
        Try
            _driveCache.Clear()

            ScanListView.BuildList(True)
        Catch
        End Try
    End Sub

    Private Sub OnHideDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetZoomOutButton.Click
        RefreshPreview(False)
    End Sub

#End Region

End Class
