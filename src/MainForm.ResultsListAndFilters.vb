' Handles events for the results list, its filters and the option controls beside it. The results
' list gets per-cell highlighting, selection save and restore around sorting, in-place renaming of
' files and keyboard shortcuts. Each filter action writes one slot of the FileListSource's
' per-level filter arrays, indexed by SortLevel. It then calls RefreshFilterLabel to redraw the
' summary and SaveSelectedIndex to store the date filter and start BeginLoad, so that order must
' be kept. AutoRefresh gates most of these paths, and the _menuPending flag connects main-menu
' activation to the next key-up or mouse-down in the list.
Imports BrightIdeasSoftware

Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Main Window and ListView Controls and GroupBox"
    ''' <summary>
    ''' Runs for every visible cell and skips rows whose filename is Nothing. Checked rows are bold
    ''' in every column, but only the column whose Tag converts to 1 shows seed and zip styling.
    ''' Seeds are bolded, and zips are dark blue. Any exception is reported in a message box, so a
    ''' bad row can raise one dialog per cell painted.
    ''' </summary>
    Private Sub ApplyCellFormatting(ByVal e As Object, ByVal t As FormatCellEventArgs) Handles objectListView.FormatCell
        Try
            Dim item As MediaEntry = CType(t.Model, MediaEntry)
            If item.filename IsNot Nothing Then
                ' Highlighting
                If item.IsChecked Then t.SubItem.Font = AppSettings.BoldFont
                ' CInt of a Nothing Tag gives 0, so columns without a Tag never take the seed or
                ' zip styling.
                If CInt(t.Column.Tag) = 1 Then
                    If item.isseed Then
                        If item.IsChecked Then
                            ' A new Font is built on each format call for checked seed rows,
                            ' keeping the BoldFont settings and adding Bold.
                            t.SubItem.Font = New Font(AppSettings.BoldFont, AppSettings.BoldFont.Style Or FontStyle.Bold)
                        Else
                            t.SubItem.Font = New Font(t.SubItem.Font, FontStyle.Bold)
                        End If
                    End If
                    If item.isZip Then
                        t.SubItem.ForeColor = Color.DarkBlue
                    End If
                End If
                ' Search highlighting is checked after the other styling, so a matching cell keeps
                ' its font and colour and only gains the yellow background.
                If SearchText <> String.Empty Then
                    If ColumnSearchForm2.CheckedColumns.Contains(t.Column.AspectName) Then
                        ' Highlighting is a case-insensitive ordinal substring match. It applies
                        ' only to columns listed in CheckedColumns.
                        If t.CellValue.ToString.IndexOf(SearchText, StringComparison.OrdinalIgnoreCase) >= 0 Then
                            t.SubItem.BackColor = Color.Yellow
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136206) & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the selection before the list sorts, and HandleAfterSorting restores it. When the
    ''' source is flagged NeedsRefresh, the sort is cancelled and a reload runs instead. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub HandleBeforeSorting(ByVal sender As Object, ByVal e As BeforeSortingEventArgs) Handles objectListView.BeforeSorting
        Try
            CatalogCommands.SaveOrRestoreSelection(True)
            Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
            If resultsSource.NeedsRefresh Then
                ' The flag is cleared before the reload starts, so the next header click sorts
                ' normally instead of being cancelled again.
                resultsSource.NeedsRefresh = False
                e.Canceled = True
                BeginLoad(False, False, False, False)
            End If
            resultsSource = Nothing
        Catch
        End Try
    End Sub
    Private Sub HandleAfterSorting(ByVal sender As Object, ByVal e As AfterSortingEventArgs) Handles objectListView.AfterSorting
        Try
            ' Restores the selection that HandleBeforeSorting saved. It is skipped when
            ' SelectedItems is Nothing.
            If ResultsListView.SelectedItems IsNot Nothing Then CatalogCommands.SaveOrRestoreSelection(False)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only acts while AutoRefresh is on. Without grouping, the checkbox state is copied into
    ''' SortByColumn before reloading. With grouping, it only reloads.
    ''' </summary>
    Private Sub HandleFilterToggle(ByVal sender As Object, ByVal e As EventArgs) Handles chk_view.CheckedChanged
        If AutoRefresh Then
            If Not GroupingEnabled Then CType(ResultsListView.VirtualListDataSource, FileListSource).SortByColumn = chk_view.Checked
            BeginLoad(True, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Marks wheel events over the date combo as handled, so scrolling over it cannot change the
    ''' date filter and start a load. WinForms passes HandledMouseEventArgs for MouseWheel, which
    ''' makes the cast hold.
    ''' </summary>
    Private Sub SuppressMouseEvent(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DateFilterCombo.MouseWheel
        CType(e, HandledMouseEventArgs).Handled = True
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted is raised only for user choices, so this applies the new date
    ''' filter and then returns keyboard focus to the results list.
    ''' </summary>
    Private Sub RefreshAndFocusList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateFilterCombo.SelectionChangeCommitted
        SaveSelectedIndex()
        ResultsListView.Focus()
    End Sub
    ''' <summary>
    ''' Stores the combo's index as the date filter for the current SortLevel and starts a load. It
    ''' does nothing unless the combo is enabled and AutoRefresh is on. In that case, filter slots
    ''' that callers already changed stay stored but are not applied until a later load.
    ''' </summary>
    Public Sub SaveSelectedIndex()
        Try
            If DateFilterCombo.Enabled And AutoRefresh Then
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                ' NeedsRefresh is cleared because the load started below already covers the
                ' pending change, so the next sort is not cancelled.
                resultsSource.NeedsRefresh = False
                resultsSource.DateFilter(resultsSource.SortLevel) = DateFilterCombo.SelectedIndex
                resultsSource = Nothing
                BeginLoad(False, False, False, False)
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136228) & ex.Message)
        End Try
    End Sub

    Private Sub HandleSelectionSaved(ByVal sender As Object, ByVal e As EventArgs) Handles ApplyDateFilterButton.Click
        SaveSelectedIndex()
    End Sub

    Private Sub UpdateSelectionCountLabel(ByVal sender As Object, ByVal e As EventArgs) Handles objectListView.SelectedIndexChanged
        ' Shows a translated status text that takes the selection count as its argument. With
        ' nothing selected, the label is hidden.
        Dim selectionCount = ResultsListView.SelectedIndices.Count
        If selectionCount > 0 Then
            ProgressLabel.Text = AppSettings.Translate(278, CStr(selectionCount), String.Empty)
            ProgressLabel.Visible = True
        Else
            ProgressLabel.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Finishes an in-place edit by renaming the file on disk. The edit is cancelled when nothing
    ''' is focused, the text is unchanged or empty, or the edited column is not "filename". Example:
    ''' folder_name "D:\v\" and filename "a.mp4" edited to "b.mp4" moves "D:\v\a.mp4" to
    ''' "D:\v\b.mp4".
    ''' </summary>
    Private Sub RenameFileOnEdit(ByVal sender As Object, ByVal e As CellEditEventArgs) Handles objectListView.CellEditFinishing
        Try
            ' A Nothing NewValue throws here, and the outer handler reports it.
            Dim item As String = e.NewValue.ToString()
            If ResultsListView.FocusedItem Is Nothing Then
                e.Cancel = True
            ElseIf item = ResultsListView.FocusedItem.Text Then
                e.Cancel = True
            End If

            ' VB's Or evaluates every operand. Each earlier check only sets e.Cancel, so this
            ' single test combines all the reasons for cancelling.
            If item = String.Empty Or e.Cancel = True Or e.Column.AspectName <> "filename" Then
                e.Cancel = True
            Else
                Dim oldname, newname As String
                ' The paths come from the focused entry, the row being edited. folder_name is joined
                ' to the name with no separator, so it must already end with one.
                Dim itemf = CType(CType(ResultsListView.FocusedItem, OLVListItem).RowObject, MediaEntry)
                oldname = itemf.folder_name & itemf.filename
                newname = itemf.folder_name & item
                Try
                    Try
                        ' The rename is tried with FileInfo.MoveTo first. If that throws, the
                        ' Win32 MoveFileW call runs with the same decoded prefix added to both
                        ' paths.
                        Dim ioo As New IO.FileInfo(oldname)
                        ioo.MoveTo(newname)
                    Catch ex As Exception
                        If Not ShellFileOps.MoveFileW(StringDecoder.Decode(-151143747) & oldname, StringDecoder.Decode(-151143747) & newname) Then
                            ' When both attempts fail, the first exception's message is rethrown.
                            ' The handler below shows it and cancels the edit, so the cell keeps
                            ' its old text.
                            Throw New Exception(ex.Message)
                        End If
                    End Try
                    ' Runs only after a successful move, and records the new name in the source
                    ' against the entry's Id.
                    CType(ResultsListView.VirtualListDataSource, FileListSource).SetDescription(itemf.Id, item)
                Catch ex As Exception
                    MsgBox(StringDecoder.Decode(-151136028) & ex.Message)
                    e.Cancel = True
                End Try
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136028) & ex.Message)
        End Try
    End Sub
    Private Sub HandleListKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles objectListView.KeyDown
        ' Plain Enter opens the selection. Enter with only Ctrl or only Alt held matches neither
        ' this branch nor the next one.
        If e.KeyCode = Keys.Enter And Not (e.Control Or e.Alt) Then
            e.SuppressKeyPress = True
            OpenSelectedFiles()
        End If
        If e.KeyCode = Keys.Enter And e.Control And e.Alt Then
            e.SuppressKeyPress = True
            OnRunSelectedFile(sender, e)
        End If
        ' Before Ctrl+A selects everything in a partly loaded virtual list, NextLimit is set to -1
        ' and the full row range is cached. The group provider's CacheHint is used when grouping,
        ' PrepareCache otherwise. This ensures the selected rows are loaded.
        If e.KeyCode = Keys.A And e.Control Then
            e.SuppressKeyPress = True
            Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
            If Not resultsSource.IsFullyLoaded Then
                resultsSource.NextLimit = -1
                If GroupingEnabled Then
                    CType(ResultsListView.GroupingStrategy, VirtualGroupProvider).CacheHint(0, 0, 0, resultsSource.RowCount)
                Else
                    resultsSource.PrepareCache(0, resultsSource.RowCount)
                End If
            End If
            ResultsListView.SelectAll()
        End If
        ' Delete without Shift or Ctrl toggles the check mark of a single selected item. With no
        ' single SelectedItem, such as a multi-selection, it calls UpdateSelectedFlags(True,
        ' False) instead.
        If e.KeyCode = Keys.Delete And Not (e.Shift Or e.Control) Then
            e.SuppressKeyPress = True
            If ResultsListView.SelectedItem IsNot Nothing Then
                ResultsListView.SelectedItem.Checked = Not ResultsListView.SelectedItem.Checked
            Else
                CatalogCommands.UpdateSelectedFlags(True, False)
            End If
        End If
        ' Ctrl+N moves to the next match only while the search window is open. Otherwise the key
        ' passes through.
        If e.Control And e.KeyCode = Keys.N Then
            If ColumnSearchForm2.Visible Then
                e.SuppressKeyPress = True
                ColumnSearchForm2.FindMatch(False)
            End If
        End If
        ' With Scroll Lock on, Up and Down scroll the view one row at a time and leave the
        ' selection where it is. Up stops at the first row.
        If Control.IsKeyLocked(Keys.Scroll) Then
            If e.KeyCode = Keys.Down Then
                e.SuppressKeyPress = True
                ResultsListView.TopItemIndex += 1
            End If
            If e.KeyCode = Keys.Up Then
                e.SuppressKeyPress = True
                If ResultsListView.TopItemIndex > 0 Then ResultsListView.TopItemIndex -= 1
            End If
        End If
        If e.Control And e.KeyCode = Keys.F Then
            e.SuppressKeyPress = True
            ShowSearchBox()
        End If
    End Sub

    ''' <summary>
    ''' Runs on KeyUp, not KeyDown, and does nothing while a cell is being edited. VB's And binds
    ''' tighter than Or, so the menu test reads Apps, or Shift with F10. The menu is refreshed by
    ''' UpdateMenuEdit and shown at the list's top-left corner.
    ''' </summary>
    Private Sub HandleMenuKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles objectListView.KeyUp
        If ResultsListView.IsCellEditing Then 'cant alternate between controls while editing cell.
        Else
            If (e.KeyCode = Keys.Apps Or e.Shift And e.KeyCode = Keys.F10) AndAlso AutoRefresh Then
                UpdateMenuEdit()
                listContextMenu.Show(ResultsListView, 0, 0)
            End If
            ' _menuPending is set by MarkMenuPending. Whichever comes first, the next key or
            ' mouse-down, clears it and runs SendForThumbnails once.
            If _menuPending Then
                _menuPending = False
                SendForThumbnails()
                ResumePreviewIfPlaying()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised when the main menu is activated. The list's KeyUp and MouseDown handlers check this
    ''' flag.
    ''' </summary>
    Private Sub MarkMenuPending(sender As Object, e As System.EventArgs) Handles mainMenu.MenuActivate
        _menuPending = True
    End Sub
    ''' <summary>
    ''' The mouse counterpart of the _menuPending branch in HandleMenuKeyDown. Whichever handler
    ''' runs first clears the flag, so the thumbnail request and preview resume happen once.
    ''' </summary>
    Private Sub HandleMouseDownMenu(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles objectListView.MouseDown
        If _menuPending Then
            _menuPending = False
            SendForThumbnails()
            ResumePreviewIfPlaying()
        End If
    End Sub
    ''' <summary>
    ''' Shows the search window modelessly, owned by this form, on first use and only focuses it
    ''' afterwards. Both paths select the whole query so typing replaces it.
    ''' </summary>
    Private Sub ShowSearchBox()
        If Not ColumnSearchForm2.Visible Then
            ColumnSearchForm2.Show(Me)
            ColumnSearchForm2.SearchBox.Focus()
            ColumnSearchForm2.SearchBox.SelectAll()
        Else
            ColumnSearchForm2.Focus()
            ColumnSearchForm2.SearchBox.Focus()
            ColumnSearchForm2.SearchBox.SelectAll()
        End If
    End Sub

#End Region

#Region "Mouse Right-Click Group by Options"
    ''' <summary>
    ''' Toggles an extension filter from the focused row. If the row's extension already is the text
    ''' filter, the filter is cleared; otherwise it replaces the filter. Tag and keyword filters are
    ''' always cleared. With no focused item, the exception is shown in a message box.
    ''' </summary>
    Private Sub ToggleFilterFromMenu(sender As Object, e As EventArgs) Handles ExtensionFilterMenuItem.Click
        Try
            Dim gname = AppUtils.GetExtension(ResultsListView.FocusedItem.Text)
            If gname <> String.Empty Then
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                If gname = resultsSource.TextFilter(resultsSource.SortLevel) Then
                    resultsSource.TextFilter(resultsSource.SortLevel) = String.Empty
                Else
                    resultsSource.TextFilter(resultsSource.SortLevel) = gname
                End If
                resultsSource.TagFilter(resultsSource.SortLevel) = String.Empty
                resultsSource.KeywordFilter(resultsSource.SortLevel) = String.Empty
                RefreshFilterLabel()
                resultsSource = Nothing
                SaveSelectedIndex()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub OnSearchResetClicked(sender As Object, e As EventArgs) Handles ClearFiltersButton.Click, GetEditMenu.Click
        ResetFilters()
    End Sub
    ''' <summary>
    ''' Clears the text, name, rating, range, tag and keyword slots for the current SortLevel, but
    ''' only while AutoRefresh is on. The date slot is not reset here; SaveSelectedIndex later
    ''' writes the combo's current index into it.
    ''' </summary>
    Public Sub ResetFilters()
        Try
            If AutoRefresh Then
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                resultsSource.TextFilter(resultsSource.SortLevel) = String.Empty
                resultsSource.NameFilter(resultsSource.SortLevel) = String.Empty
                resultsSource.RatingFilter(resultsSource.SortLevel) = 0
                resultsSource.RangeFilter(resultsSource.SortLevel) = String.Empty
                resultsSource.TagFilter(resultsSource.SortLevel) = String.Empty
                resultsSource.KeywordFilter(resultsSource.SortLevel) = String.Empty
                resultsSource = Nothing
            End If
            ' Radio-style reset: the menu item tagged "x0x0x" is checked, and every other
            ' ToolStripMenuItem in the menu is unchecked.
            For Each child In GetAboutMenu.DropDownItems.OfType(Of ToolStripMenuItem)()
                If CStr(child.Tag) = "x0x0x" Then
                    child.Checked = True
                Else
                    child.Checked = False
                End If
            Next
            RefreshFilterLabel()
            SaveSelectedIndex()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136052) & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the RatingFilter slot using the selected row's GroupIndex and clears the name filter
    ''' when setting it. Example: GroupIndex 7 stores 7, and the label shows the translated caption
    ''' and 7. A GroupIndex of 0 leaves the slot at 0, which both this toggle and RefreshFilterLabel
    ''' treat as no filter.
    ''' </summary>
    Private Sub ToggleSeedFilter(sender As Object, e As EventArgs) Handles GroupFilterMenuItem.Click
        Dim item As MediaEntry = CType(ResultsListView.SelectedObject, MediaEntry)
        If item IsNot Nothing Then
            Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
            If resultsSource.RatingFilter(resultsSource.SortLevel) = 0 Then
                resultsSource.RatingFilter(resultsSource.SortLevel) = item.GroupIndex
                resultsSource.NameFilter(resultsSource.SortLevel) = String.Empty
            Else
                resultsSource.RatingFilter(resultsSource.SortLevel) = 0
            End If
            RefreshFilterLabel()
            resultsSource = Nothing
            SaveSelectedIndex()
        End If
    End Sub
    Private Sub OpenFolderFilter(ByVal sender As Object, ByVal e As EventArgs) Handles FolderFilterMenuItem.Click
        Dim item As MediaEntry = CType(ResultsListView.SelectedObject, MediaEntry)
        If item IsNot Nothing Then
            ToggleFolderFilter(item.folder_name)
        End If
    End Sub
    ''' <summary>
    ''' Does the same as ResetFilters, with an event-handler signature so it can be attached to
    ''' events.
    ''' </summary>
    Private Sub ClearFilters(ByVal sender As Object, ByVal e As EventArgs)
        ResetFilters()
    End Sub
    ''' <summary>
    ''' Toggles the name filter to the given folder path: the same path clears it, and any other
    ''' path replaces it. An empty string changes nothing. Errors show a fixed message without
    ''' details.
    ''' </summary>
    Private Sub ToggleFolderFilter(e As String)
        Try
            If e <> String.Empty Then
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                If e = resultsSource.NameFilter(resultsSource.SortLevel) Then
                    resultsSource.NameFilter(resultsSource.SortLevel) = String.Empty
                Else
                    resultsSource.NameFilter(resultsSource.SortLevel) = e
                End If
                RefreshFilterLabel()
                resultsSource = Nothing
                SaveSelectedIndex()
            End If
        Catch
            MsgBox(StringDecoder.Decode(-151136083))
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the filter summary from the slots of the current SortLevel. The parts appear in
    ''' this order: text, rating, name, tag preset, size range. Each part after the first is
    ''' preceded by the decoded separator. KeywordFilter alone does not count as an active filter.
    ''' </summary>
    Public Sub RefreshFilterLabel()
        Try
            If AutoRefresh Then
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                If resultsSource.NameFilter(resultsSource.SortLevel) = String.Empty And resultsSource.TextFilter(resultsSource.SortLevel) = String.Empty And resultsSource.RatingFilter(resultsSource.SortLevel) < 1 And resultsSource.TagFilter(resultsSource.SortLevel) = String.Empty And resultsSource.RangeFilter(resultsSource.SortLevel) = String.Empty Then
                    ActiveFilterLabel.Text = AppSettings.Translate(368, String.Empty, String.Empty)
                    ClearFiltersButton.Visible = False
                Else
                    Dim filterText As String = String.Empty
                    If resultsSource.TextFilter(resultsSource.SortLevel) <> String.Empty Then
                        filterText = filterText & AppSettings.Translate(59, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & resultsSource.TextFilter(resultsSource.SortLevel)
                    End If
                    If resultsSource.RatingFilter(resultsSource.SortLevel) > 0 Then
                        If filterText <> String.Empty Then
                            filterText &= StringDecoder.Decode(-151136116)
                        End If
                        filterText = filterText & AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & CStr(resultsSource.RatingFilter(resultsSource.SortLevel))
                    End If
                    ' The name filter adds only its translated caption to the summary, not the
                    ' folder path.
                    If resultsSource.NameFilter(resultsSource.SortLevel) <> String.Empty Then
                        If filterText <> String.Empty Then
                            filterText &= StringDecoder.Decode(-151136116)
                        End If
                        filterText &= AppSettings.Translate(56, String.Empty, String.Empty)
                    End If
                    ' A tag filter is named by the preset whose tag and keyword both match.
                    ' Without a match, the generic translated caption is used.
                    If resultsSource.TagFilter(resultsSource.SortLevel) <> String.Empty Then
                        Dim presetIndex As Integer = -1
                        If filterText <> String.Empty Then
                            filterText &= StringDecoder.Decode(-151136116)
                        End If
                        ' The loop has no exit, so the last preset matching both tag and keyword
                        ' wins. FilterKeywords and FilterNames must be at least as
                        ' long as FilterTags.
                        For i As Integer = 0 To AppSettings.FilterTags.Length - 1
                            If resultsSource.TagFilter(resultsSource.SortLevel) = AppSettings.FilterTags(i) And resultsSource.KeywordFilter(resultsSource.SortLevel) = AppSettings.FilterKeywords(i) Then
                                presetIndex = i
                            End If
                        Next
                        If presetIndex > -1 Then
                            filterText = filterText & StringDecoder.Decode(-151136121) & AppSettings.FilterNames(presetIndex) & StringDecoder.Decode(-151136097)
                        Else
                            filterText = filterText & StringDecoder.Decode(-151136121) & AppSettings.Translate(483, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                        End If
                    End If
                    If resultsSource.RangeFilter(resultsSource.SortLevel) <> String.Empty Then
                        If filterText <> String.Empty Then
                            filterText &= StringDecoder.Decode(-151136116)
                        End If
                        ' The range is stored as "start|end", for example "100|500", which becomes
                        ' FileSizeString(100, 500). Text without a "|" or with non-numeric parts
                        ' throws, and the empty Catch leaves the label as it was.
                        Dim parts As String() = resultsSource.RangeFilter(resultsSource.SortLevel).Split("|"c)
                        Dim rangeStart As Integer = CInt(parts(0))
                        Dim rangeEnd As Integer = CInt(parts(1))
                        filterText &= FileSizeString(rangeStart, rangeEnd)
                    End If
                    ActiveFilterLabel.Text = filterText
                    ClearFiltersButton.Visible = True
                    ' Places the clear button 8 pixels to the right of the label's current width,
                    ' so it follows the summary text.
                    ClearFiltersButton.Left = ActiveFilterLabel.Left + ActiveFilterLabel.Width + 8
                End If
                ' Sets the combo from the stored date filter. SelectionChangeCommitted is not
                ' raised for changes made in code, so this does not start another load.
                DateFilterCombo.SelectedIndex = resultsSource.DateFilter(resultsSource.SortLevel)
                resultsSource = Nothing
            Else
                ActiveFilterLabel.Text = AppSettings.Translate(368, String.Empty, String.Empty)
                ClearFiltersButton.Visible = False
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Formats tree rows by node Kind. Kind 1 is bold. Kind 2 is italic and is grey, dark grey when
    ''' empty, or bold dark red when checked. Other kinds are dark grey when empty, dim grey when
    ''' protected, or bold indian red when checked. Errors are ignored.
    ''' </summary>
    Private Sub ApplyRowFormatting(ByVal sender As Object, ByVal e As FormatRowEventArgs) Handles treeView.FormatRow
        Try
            Dim node = CType(e.Model, FileTreeHelper.FileNode)
            Select Case node.Kind
                Case 1
                    e.Item.Font = New Font(DuplicateFolderTree.Font, FontStyle.Bold)
                Case 2
                    e.Item.Font = New Font(DuplicateFolderTree.Font, FontStyle.Italic)
                    If node.FileCount = 0 Then
                        e.Item.ForeColor = Color.DarkGray
                    ElseIf node.Checked Then
                        e.Item.Font = AppSettings.BoldFont
                        e.Item.ForeColor = Color.DarkRed
                    Else
                        e.Item.ForeColor = Color.Gray
                    End If
                Case Else
                    If node.FileCount = 0 Then
                        e.Item.ForeColor = Color.DarkGray
                    ElseIf node.IsProtected Then
                        e.Item.ForeColor = Color.DimGray
                    ElseIf node.Checked Then
                        e.Item.Font = AppSettings.BoldFont
                        e.Item.ForeColor = Color.IndianRed
                    End If
            End Select
            ' Nodes with an Order of 0 or more become italic. A checked node keeps its existing
            ' style and adds italic. An unchecked one is replaced by plain italic, so an unchecked
            ' Kind 1 node loses its bold.
            If node.Order > -1 Then
                If node.Checked Then
                    e.Item.Font = New Font(e.Item.Font, e.Item.Font.Style Or FontStyle.Italic)
                Else
                    e.Item.Font = New Font(e.Item.Font, FontStyle.Italic)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the name filter to the selected tree node's RawPath in the same way as
    ''' ToggleFolderFilter. It then switches to the results view even when no node is selected.
    ''' </summary>
    Private Sub ToggleCategoryFilter(sender As Object, e As EventArgs) Handles ContextAddFolderMenuItem.Click
        Try
            Dim node = CType(DuplicateFolderTree.SelectedObject, FileTreeHelper.FileNode)
            If node IsNot Nothing Then
                Dim path As String = node.RawPath
                Dim resultsSource = CType(ResultsListView.VirtualListDataSource, FileListSource)
                If path = resultsSource.NameFilter(resultsSource.SortLevel) Then
                    resultsSource.NameFilter(resultsSource.SortLevel) = String.Empty
                Else
                    resultsSource.NameFilter(resultsSource.SortLevel) = path
                End If
                RefreshFilterLabel()
                resultsSource = Nothing
                SaveSelectedIndex()
            End If
            ChangeFormMode(ViewMode.Results, False)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136105) & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the checkbox caption into the label whenever the caption changes.
    ''' </summary>
    Private Sub CopyTextToLabel(sender As Object, e As EventArgs) Handles GetCheckBoxSlot6.TextChanged
        GetLabelSlot4.Text = GetCheckBoxSlot6.Text
    End Sub
    ''' <summary>
    ''' Opens the duplicates form modelessly the first time, owned by this form, and only focuses it
    ''' on later clicks.
    ''' </summary>
    Private Sub ShowTreeDialog(sender As Object, e As EventArgs) Handles treeMenuItemA.Click
        If Not FindDuplicatesForm.Visible Then
            FindDuplicatesForm.Show(Me)
        Else
            FindDuplicatesForm.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same show-once-then-focus pattern for the other dialog.
    ''' </summary>
    Private Sub ShowOtherDialog(sender As Object, e As EventArgs) Handles treeMenuItemB.Click
        If Not AboutForm2.Visible Then
            AboutForm2.Show(Me)
        Else
            AboutForm2.Focus()
        End If
    End Sub
#End Region

#Region "Scanning Form options"
    ''' <summary>
    ''' Each of these four handlers enables one control only while its paired checkbox or menu item
    ''' is unchecked.
    ''' </summary>
    Private Sub SyncFolderMenuEnabled(sender As Object, e As EventArgs) Handles MatchExtensionCheckBox.CheckedChanged
        GetCheckBoxSlot6.Enabled = Not MatchExtensionCheckBox.Checked
    End Sub
    Private Sub SyncSeedMenuEnabled(sender As Object, e As EventArgs) Handles OptionsMenuItem2.CheckedChanged
        ArchiveCheckBox.Enabled = Not OptionsMenuItem2.Checked
    End Sub
    Private Sub SyncZipMenuEnabled(sender As Object, e As EventArgs) Handles HelpMenuItem.CheckedChanged
        ExitMenuItem.Enabled = Not HelpMenuItem.Checked
    End Sub
    Private Sub SyncCategoryMenuEnabled(sender As Object, e As EventArgs) Handles RefreshMenuItem.CheckedChanged
        ApplyButton.Enabled = Not RefreshMenuItem.Checked
    End Sub
    ''' <summary>
    ''' When the field is left blank, its text is reset to the decoded default, and Value is set to
    ''' 0 directly instead of relying on the text being parsed back.
    ''' </summary>
    Private Sub ResetBlankNumberFirst(sender As Object, e As EventArgs) Handles MaxSizeUpDown.Leave
        If MaxSizeUpDown.Text = String.Empty Then
            MaxSizeUpDown.Text = StringDecoder.Decode(-151144256)
            MaxSizeUpDown.Value = 0
        End If
    End Sub
    ''' <summary>
    ''' Does the same blank-field reset for the second numeric field.
    ''' </summary>
    Private Sub ResetBlankNumberSecond(sender As Object, e As EventArgs) Handles fuzzy_end.Leave
        If fuzzy_end.Text = String.Empty Then
            fuzzy_end.Text = StringDecoder.Decode(-151144256)
            fuzzy_end.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' The page-size field is enabled only while the checkbox is checked, and the label is shown
    ''' only while it is unchecked.
    ''' </summary>
    Private Sub SyncPanelEnabled(sender As Object, e As EventArgs) Handles ShowHiddenCheck.CheckedChanged
        PageSizeUpDown.Enabled = ShowHiddenCheck.Checked
        audio_scan_match_label.Visible = Not ShowHiddenCheck.Checked
    End Sub
    ''' <summary>
    ''' Example: index 0 disables all four controls, index 2 disables only the first two, and any
    ''' other index enables all four. The interval input is visible only at index 4.
    ''' </summary>
    Private Sub UpdateOptionControls(sender As System.Object, e As EventArgs) Handles FilterCombo.SelectedIndexChanged
        ToolsMenuItem2.Enabled = Not (FilterCombo.SelectedIndex = 0 Or FilterCombo.SelectedIndex = 2)
        ViewMenuItem.Enabled = Not (FilterCombo.SelectedIndex = 0 Or FilterCombo.SelectedIndex = 2)
        GetCheckBoxSlot1.Enabled = Not FilterCombo.SelectedIndex = 0
        ZoomMenuItem.Enabled = Not FilterCombo.SelectedIndex = 0
        GetIntervalInput.Visible = (FilterCombo.SelectedIndex = 4)
    End Sub
#End Region
    ''' <summary>
    ''' On collapse, a branch showing "Spin1.ico" goes back to "closedfolder.ico". Other image keys
    ''' are left unchanged.
    ''' </summary>
    Private Sub HandleBranchCollapsed(ByVal e As Object, ByVal t As TreeBranchCollapsedEventArgs) Handles secondTreeView.Collapsed
        Dim u = CType(t.Model, FileEntry)
        If u.ImageKey = "Spin1.ico" Then
            u.ImageKey = "closedfolder.ico"
        End If
        u = Nothing
    End Sub
    ''' <summary>
    ''' The reverse of HandleBranchCollapsed: an expanded branch with "closedfolder.ico" switches to
    ''' "Spin1.ico", and any other key stays as it is.
    ''' </summary>
    Private Sub HandleBranchExpanded(ByVal e As Object, ByVal t As TreeBranchExpandedEventArgs) Handles secondTreeView.Expanded
        Dim u = CType(t.Model, FileEntry)
        If u.ImageKey = "closedfolder.ico" Then
            u.ImageKey = "Spin1.ico"
        End If
        u = Nothing
    End Sub

End Class
