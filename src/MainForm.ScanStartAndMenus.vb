' Switches the result list between display presets and runs the checks that lead up to a scan,
' with the menu handlers of the main form alongside. The column presets all follow the same order:
' MediaSplitter(Integer) stores the mode and highlights one toolbar button, MediaColumnVisibility
' then toggles columns by their numeric Tag, and one RebuildColumns call at the end applies the
' batch. StartDetection validates in a fixed order and stops at the first failure, after moving
' the form to the view that needs attention. Only then does it save the profile and open the
' progress dialog modally. The code that follows that dialog runs once it closes.
Imports System.IO
Imports System.Text.RegularExpressions
Imports BrightIdeasSoftware

Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Splitter Drag"

    ''' <summary>
    ''' Applies view mode 0, 1 or 2 and reloads the list, but does nothing when the mode is already
    ''' current, so repeated clicks cost no reload. _currentViewMode is set only inside a matching
    ''' Case. Any other value therefore clears all three button highlights and refreshes the action
    ''' controls while leaving the stored mode as it was.
    ''' </summary>
    Private Sub ChangeSplitterMode(ByVal NewMode As Integer)
        If NewMode <> _currentViewMode Then
            ' Update the Splitter Status
            Me.GetPrintButton.BackColor = If(NewMode = 0, Color.Tomato, Nothing)
            Me.GroupedViewButton.BackColor = If(NewMode = 1, Color.Tomato, Nothing)
            Me.ToolSaveButton.BackColor = If(NewMode = 2, Color.Tomato, Nothing)
            Select Case NewMode
                Case 0
                    IsFullyExpanded = False
                    GroupingEnabled = False
                    Me.ResultsListView.ShowGroups = False
                    ' Mode 0 sorts by column only when that menu item is checked, while modes 1
                    ' and 2 always turn column sorting on.
                    CType(Me.ResultsListView.VirtualListDataSource, FileListSource).SortByColumn = GroupsmediaToolStripMenuItem.Checked
                    Me.ResultsListView.View = View.Details
                    BeginLoad(True, False, False, False)
                    _currentViewMode = 0
                Case 1
                    IsFullyExpanded = False
                    GroupingEnabled = True
                    CType(Me.ResultsListView.VirtualListDataSource, FileListSource).SortByColumn = True
                    Me.ResultsListView.View = View.Details
                    BeginLoad(True, False, False, False)
                    _currentViewMode = 1
                ' Mode 2 keeps whatever View the list already has, and only modes 0 and 1 force
                ' Details.
                Case 2
                    IsFullyExpanded = True
                    GroupingEnabled = True
                    CType(Me.ResultsListView.VirtualListDataSource, FileListSource).SortByColumn = True
                    BeginLoad(True, False, False, False)
                    _currentViewMode = 2
            End Select
            UpdateActionControls(False)
        End If
    End Sub

    ''' <summary>
    ''' Saves the preset number to AppSettings.SplitDisplayMode and highlights the toolbar button
    ''' for presets 0 to 3. Preset 4 clears all four buttons, so the user-chosen column set shows no
    ''' highlight. Any other value is still saved but leaves the button colours untouched.
    ''' </summary>
    Private Sub MediaSplitter(ByVal Value As Integer)
        AppSettings.SplitDisplayMode = Value

        Select Case Value
            Case 0
                Me.CommandMediatoolstripbutton.BackColor = Color.Tomato
                Me.FolderMediatoolstripbutton.BackColor = Nothing
                Me.MarksSizeDateTakenToolStripButton.BackColor = Nothing
                Me.CustomMediatoolstripbutton.BackColor = Nothing
            Case 1
                Me.CommandMediatoolstripbutton.BackColor = Nothing
                Me.FolderMediatoolstripbutton.BackColor = Color.Tomato
                Me.MarksSizeDateTakenToolStripButton.BackColor = Nothing
                Me.CustomMediatoolstripbutton.BackColor = Nothing
            Case 2
                Me.CommandMediatoolstripbutton.BackColor = Nothing
                Me.FolderMediatoolstripbutton.BackColor = Nothing
                Me.MarksSizeDateTakenToolStripButton.BackColor = Color.Tomato
                Me.CustomMediatoolstripbutton.BackColor = Nothing
            Case 3
                Me.CommandMediatoolstripbutton.BackColor = Nothing
                Me.FolderMediatoolstripbutton.BackColor = Nothing
                Me.MarksSizeDateTakenToolStripButton.BackColor = Nothing
                Me.CustomMediatoolstripbutton.BackColor = Color.Tomato
            Case 4
                Me.CommandMediatoolstripbutton.BackColor = Nothing
                Me.FolderMediatoolstripbutton.BackColor = Nothing
                Me.MarksSizeDateTakenToolStripButton.BackColor = Nothing
                Me.CustomMediatoolstripbutton.BackColor = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Displays all columns
    ''' </summary>
    Public Sub MediaSplitter()
        ' Highlights the first button, marks every tagged column 1 to 16 visible, and then
        ' rebuilds the columns once, since IsVisible changes show up only after RebuildColumns.
        MediaSplitter(0)
        MediaColumnVisibility(1, True)
        MediaColumnVisibility(2, True)
        MediaColumnVisibility(3, True)
        MediaColumnVisibility(4, True)
        MediaColumnVisibility(5, True)
        MediaColumnVisibility(6, True)
        MediaColumnVisibility(7, True)
        MediaColumnVisibility(8, True)
        MediaColumnVisibility(9, True)
        MediaColumnVisibility(10, True)
        MediaColumnVisibility(11, True)
        MediaColumnVisibility(12, True)
        MediaColumnVisibility(13, True)
        MediaColumnVisibility(14, True)
        MediaColumnVisibility(16, True)
        MediaColumnVisibility(15, True)
        Me.ResultsListView.RebuildColumns()
    End Sub

    Private Sub MediaSplitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandMediatoolstripbutton.Click
        MediaSplitter()
    End Sub

    Private Sub FolderSplitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolderMediatoolstripbutton.Click
        FolderSplitter()
    End Sub

    Private Sub MarksSizeDateSplitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarksSizeDateTakenToolStripButton.Click
        MarksSizeDateSplitter()
    End Sub

    Private Sub DetailSplitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomMediatoolstripbutton.Click
        DetailSplitter()
    End Sub

    ''' <summary>
    ''' Displays the columns chosen by the user
    ''' </summary>
    Public Sub CustomSplitter()
        MediaSplitter(4)
        ' Index 0 of the stored array is skipped, so entry X drives the column tagged X. An array
        ' of length 0 or 1 makes the range empty, which leaves every column as it was while still
        ' rebuilding.
        For X As Integer = 1 To AppSettings.CustomColumnVisibility.Length - 1
            MediaColumnVisibility(X, AppSettings.CustomColumnVisibility(X))
        Next
        Me.ResultsListView.RebuildColumns()
    End Sub

    ''' <summary>
    ''' Shows column 7 and columns 9 to 14 and hides the rest. The order of the calls does not
    ''' matter, because nothing is drawn until RebuildColumns.
    ''' </summary>
    Public Sub FolderSplitter()
        MediaSplitter(1)
        MediaColumnVisibility(1, False)
        MediaColumnVisibility(2, False)
        MediaColumnVisibility(3, False)
        MediaColumnVisibility(4, False)
        MediaColumnVisibility(5, False)
        MediaColumnVisibility(6, False)
        MediaColumnVisibility(7, True)
        MediaColumnVisibility(8, False)
        MediaColumnVisibility(9, True)
        MediaColumnVisibility(10, True)
        MediaColumnVisibility(11, True)
        MediaColumnVisibility(12, True)
        MediaColumnVisibility(13, True)
        MediaColumnVisibility(14, True)
        MediaColumnVisibility(16, False)
        MediaColumnVisibility(15, False)
        Me.ResultsListView.RebuildColumns()
    End Sub

    ''' <summary>
    ''' Shows only columns 1, 6, 7 and 8.
    ''' </summary>
    Public Sub MarksSizeDateSplitter()
        MediaSplitter(2)
        MediaColumnVisibility(1, True)
        MediaColumnVisibility(2, False)
        MediaColumnVisibility(3, False)
        MediaColumnVisibility(4, False)
        MediaColumnVisibility(5, False)
        MediaColumnVisibility(6, True)
        MediaColumnVisibility(7, True)
        MediaColumnVisibility(8, True)
        MediaColumnVisibility(9, False)
        MediaColumnVisibility(10, False)
        MediaColumnVisibility(11, False)
        MediaColumnVisibility(12, False)
        MediaColumnVisibility(13, False)
        MediaColumnVisibility(14, False)
        MediaColumnVisibility(16, False)
        MediaColumnVisibility(15, False)
        Me.ResultsListView.RebuildColumns()
    End Sub

    ''' <summary>
    ''' Highlights the same button as preset 3 and shows only columns 1, 7, 15 and 16.
    ''' </summary>
    Public Sub DetailSplitter()
        MediaSplitter(3)
        MediaColumnVisibility(1, True)
        MediaColumnVisibility(2, False)
        MediaColumnVisibility(3, False)
        MediaColumnVisibility(4, False)
        MediaColumnVisibility(5, False)
        MediaColumnVisibility(6, False)
        MediaColumnVisibility(7, True)
        MediaColumnVisibility(8, False)
        MediaColumnVisibility(9, False)
        MediaColumnVisibility(10, False)
        MediaColumnVisibility(11, False)
        MediaColumnVisibility(12, False)
        MediaColumnVisibility(13, False)
        MediaColumnVisibility(14, False)
        MediaColumnVisibility(16, True)
        MediaColumnVisibility(15, True)
        Me.ResultsListView.RebuildColumns()
    End Sub

    ''' <summary>
    ''' Sets IsVisible on every column, visible or hidden, whose Tag converts to the given number,
    ''' so several columns that share a tag change together. A column with no Tag converts to 0 and
    ''' matches only status 0. A Tag that does not convert throws, and then the remaining columns of
    ''' that call are skipped and a message is shown.
    ''' </summary>
    Private Sub MediaColumnVisibility(ByVal status As Integer, ByVal visibility As Boolean)
        Try
            For Each columnheader As OLVColumn In Me.ResultsListView.AllColumns
                If CInt(columnheader.Tag) = status Then
                    columnheader.IsVisible = visibility
                End If
            Next
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136314))
        End Try
    End Sub
#End Region

#Region "Filelist Switch"
    ''' <summary>
    ''' Shows the results window when it is hidden. When it is already visible, the window is
    ''' brought to the front if BringToFront is set and only focused otherwise.
    ''' </summary>
    Private Sub ToggleFileList(ByVal BringToFront As Boolean)
        Try
            If Not AppContext.Current.ResultsForm.Visible Then
                ' The form is shown before its location is set, and it is owned by this form. The
                ' saved location is used only if it lands on a screen, and if it does not, the
                ' window falls back to this form's top-left corner.
                AppContext.Current.ResultsForm.Show(Me)
                AppContext.Current.ResultsForm.Location = AppSettings.ResultsLocation
                If Not AppUtils.IsFormOnAnyScreenSafe(AppContext.Current.ResultsForm) Then
                    AppContext.Current.ResultsForm.Location = Location
                End If

                ' Picks the first row when nothing is selected, so the results window has an item
                ' to show. Any failure here is ignored so that the window still refreshes.
                Try
                    If Me.ResultsListView.SelectedObject Is Nothing AndAlso Me.ResultsListView.GetItemCount > 0 Then
                        Me.ResultsListView.SelectedIndex = 0
                    End If
                Catch
                End Try
                AppContext.Current.ResultsForm.RefreshResults()
            ElseIf BringToFront Then
                AppContext.Current.ResultsForm.BroughttoFront()
            Else
                AppContext.Current.ResultsForm.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Visiblity"

    Private Sub MoreInfoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles secondToolButton1.Click
        ToggleFileList(False)
    End Sub

    Private Sub PreView_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ToggleFileList(False)
    End Sub

    ''' <summary>
    ''' EnableCheckBox locks the first group of controls while it is checked, and ModeRadioButton
    ''' locks the date pickers and the buttons. Both handlers below call this, so the two groups are
    ''' always recomputed together.
    ''' </summary>
    Private Sub EnableTimeCheck()
        MaxSizeUpDown.Enabled = Not EnableCheckBox.Checked
        Minutes.Enabled = Not EnableCheckBox.Checked
        ExitMenuItem.Enabled = Not EnableCheckBox.Checked
        ArchiveCheckBox.Enabled = Not EnableCheckBox.Checked
        ModeCombo.Enabled = Not EnableCheckBox.Checked
        ModeLabel.Enabled = Not EnableCheckBox.Checked
        EndDatePicker.Enabled = Not ModeRadioButton.Checked
        StartDatePicker.Enabled = Not ModeRadioButton.Checked
        ApplyButton.Enabled = Not ModeRadioButton.Checked
        BrowseButton.Enabled = Not ModeRadioButton.Checked
    End Sub

    Private Sub ContinueAfterCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableCheckBox.CheckedChanged, ModeRadioButton.CheckedChanged
        EnableTimeCheck()
    End Sub
    Private Sub CustomRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeCombo.SelectedIndexChanged
        ModeLabel.Text = ModeCombo.Text
    End Sub

    Private Sub ContinueDetection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        EnableTimeCheck()
    End Sub

#End Region

#Region "Detection"

    ''' <summary>
    ''' Counts the included entries that can be scanned, using the function's implicit result, which
    ''' starts at 0. Zipped entries, entries with testpath above 0 and folders that exist each add
    ''' one. For a missing folder the user is asked: OK skips it without counting, and Cancel
    ''' returns -1 at once. For example, three included entries where one folder is missing and OK
    ''' is chosen return 2. An empty list returns 0.
    ''' </summary>
    Private Function CheckTestPaths() As Integer
        If ScanListView.Items.Count > 0 Then
            For Each item As ScanEntry In ScanListView.Objects
                If item.included Then
                    If Not item.IsZipped Then
                        If item.testpath > 0 Then
                            CheckTestPaths = CheckTestPaths + 1
                        ElseIf Not Directory.Exists(item.pathname) Then
                            If MsgBox(item.pathname & StringDecoder.Decode(-151137323) & AppSettings.Translate(76, String.Empty, String.Empty), MsgBoxStyle.OkCancel) <> MsgBoxResult.Cancel Then
                                Continue For
                            Else
                                Return -1
                            End If
                        Else
                            CheckTestPaths = CheckTestPaths + 1
                        End If
                    Else
                        CheckTestPaths = CheckTestPaths + 1
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Builds one text listing every pair of included, non-ignored entries that lead to the same
    ''' place, with an empty result meaning no pair was found. Every ordered pair is tested, so the
    ''' scan_subs branch is applied from both sides, and a match in both directions lists the pair
    ''' twice.
    ''' </summary>
    Private Function CheckForDuplicatedPaths() As String
        CheckForDuplicatedPaths = String.Empty
        Try
            For Each item As ScanEntry In ScanListView.Objects
                For Each item2 As ScanEntry In ScanListView.Objects
                    If Not item Is item2 And item.included And item2.included And Not item.ignore And Not item2.ignore Then
                        Dim Found As Boolean = False
                        ' Two entries are first compared directly. When the first one includes
                        ' subfolders, the code then tries to rebuild the second path beneath the
                        ' first and checks whether the two resolve to the same file.
                        If NativeFile.AreSameFile(item.pathname, item2.pathname) Then
                            Found = True
                        ElseIf item.scan_subs Then
                            ' If the second path contains the parent-folder text of the first, the
                            ' part of the second path after that text is appended to the first
                            ' path and compared.
                            Dim temp As String = AppUtils.GetParentFolderName(item.pathname)
                            If item2.pathname.Contains(temp) Then
                                If NativeFile.AreSameFile(item.pathname & item2.pathname.Substring(item2.pathname.IndexOf(temp) + temp.Length), item2.pathname) Then
                                    Found = True
                                End If
                            Else
                                ' Otherwise the root of the second path is cut off, and the
                                ' remainder is appended to the first path.
                                Dim root As String = Path.GetPathRoot(item2.pathname)
                                ' A root with more than two backslashes, such as "\\server\share",
                                ' which has three, is shortened before use. A drive root such as
                                ' "C:\", with one backslash, is used as it is, so "C:\Music\A"
                                ' leaves Last = "Music\A".
                                If root.Split("\"c).Length - 1 > 2 Then
                                    root = Strings.Left(root, root.Length - AppUtils.GetParentFolderName(root & StringDecoder.Decode(-151148849)).Length)
                                End If

                                Dim Last As String = item2.pathname.Substring(root.Length)
                                If NativeFile.AreSameFile(item.pathname & Last, item2.pathname) Then
                                    Found = True
                                End If
                                ' When Last still has at least two backslashes, the text up to and
                                ' just past the first match of the decoded marker is dropped, and
                                ' the result is tested once more.
                                If Not Found And Last.Split("\"c).Length - 1 > 1 Then
                                    Last = Last.Substring(Last.IndexOf(StringDecoder.Decode(-151148849)) + 1)
                                    If NativeFile.AreSameFile(item.pathname & Last, item2.pathname) Then
                                        Found = True
                                    End If
                                End If
                            End If

                        End If
                        If Found Then CheckForDuplicatedPaths = CheckForDuplicatedPaths & StringDecoder.Decode(-151137323) & item.pathname & StringDecoder.Decode(-151136346) & item2.pathname
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136333) & ex.Message)
        End Try
    End Function

    Private Sub ScanStartButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles scanStartButton.Click
        StartDetection()
    End Sub

    ''' <summary>
    ''' Runs the checks one at a time and returns at the first one that fails. The checks are: the
    ''' background export is idle, the sort text matches the pattern, the selected tab has at least
    ''' one criterion, at least one path is usable, no duplicate paths are found unless the user
    ''' chooses Ignore, free space is sufficient, and the user agrees to replace existing results.
    ''' </summary>
    Private Sub StartDetection()
        Try
            MainTabs.Focus()
            StopPlayback(False)
            Dim Caption As String = AppSettings.Translate(47, String.Empty, String.Empty) & StringDecoder.Decode(-151136361) & MainTabs.SelectedTab.Text

            If ExportWorker.IsBusy Then
                MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
                Exit Sub
            End If

            ' On failure the form switches to the criteria view first, so the user sees the
            ' settings the message refers to.
            If Not Regex.IsMatch(SortComboBox.Text, StringDecoder.Decode(-151136671)) Then
                ChangeFormMode(ViewMode.SearchCriteria, False)
                MsgBox(AppSettings.Translate(178, String.Empty, String.Empty), MsgBoxStyle.Information, Caption)
                Exit Sub
            End If

            ' On tab 0, name matching on its own is not enough: at least one of the other match
            ' options must be checked as well.
            If MainTabs.SelectedIndex = 0 AndAlso (Include_Name_Detect.Checked And Not (GetCheckBoxSlot6.Checked Or SearchTitle.Checked Or MatchFirstDateCheckBox.Checked Or MatchSecondDateCheckBox.Checked Or MatchExtensionCheckBox.Checked Or MatchSizeCheckBox.Checked Or PrefixLengthCheckBox.Checked)) Then
                ChangeFormMode(ViewMode.SearchCriteria, False)
                MsgBox(AppSettings.Translate(177, String.Empty, String.Empty), MsgBoxStyle.Information, Caption)
                Exit Sub
            End If

            ' Tab 1 is refused only when all four of these settings are at their defaults at the
            ' same time.
            If MainTabs.SelectedIndex = 1 And FilterCombo.SelectedIndex = 5 And ThemeCombo.SelectedIndex = 0 And ShortAudio.SelectedIndex = 0 And Not ShowHiddenCheck.Checked Then
                ChangeFormMode(ViewMode.SearchCriteria, False)
                MsgBox(AppSettings.Translate(177, String.Empty, String.Empty), MsgBoxStyle.Information, Caption)
                Exit Sub
            End If

            If MainTabs.SelectedIndex = 2 Then
                If Not (Same_Type.SelectedIndex > 0 Or ArchiveCheckBox.Checked Or ShowHiddenCheckBox.Checked Or ReadOnlyCheckBox.Checked Or RefreshMenuItem.Checked Or HelpMenuItem.Checked Or OptionsMenuItem2.Checked Or SortCombo.SelectedIndex > 0 Or GroupCombo.SelectedIndex > 0 Or SameReadOnly.SelectedIndex > 0) Then
                    ChangeFormMode(ViewMode.SearchCriteria, False)
                    MsgBox(AppSettings.Translate(177, String.Empty, String.Empty), MsgBoxStyle.Information, Caption)
                    Exit Sub
                End If
            End If

            Dim paths As Integer = CheckTestPaths()
            ' A result of -1 means the user cancelled at a missing folder, so no further message
            ' is shown. A result of 0 means no included entry could be used.
            If paths <= 0 Then
                ChangeFormMode(ViewMode.ScanLocation, False)
                If paths = 0 Then
                    MsgBox(AppSettings.Translate(81, String.Empty, String.Empty), MsgBoxStyle.Information, AppSettings.Translate(119, String.Empty, String.Empty))
                End If
                Exit Sub
            End If

            Dim real_paths As String = CheckForDuplicatedPaths()

            If real_paths <> String.Empty Then
                ChangeFormMode(ViewMode.ScanLocation, False)
                ' Only Ignore goes on with the scan, and both Abort and Retry end here.
                If MsgBox(AppSettings.Translate(420, String.Empty, String.Empty) & StringDecoder.Decode(-151137323) & real_paths, MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical, AppSettings.Translate(119, String.Empty, String.Empty)) <> MsgBoxResult.Ignore Then Exit Sub
            End If

            If FreeSpaceCheckBox.Checked Then
                If AppUtils.GetFreeDiskSpace() < AppSettings.MinimumFreeSpace Then
                    MsgBox(AppSettings.Translate(356, AppUtils.FormatByteSize(AppUtils.GetFreeDiskSpace()), String.Empty), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
            If AppContext.Current.PreviewForm.Visible Then AppContext.Current.PreviewForm.Hide()

            If AppContext.Current.ResultsForm.Visible Then AppContext.Current.ResultsForm.BroughttoFront()

            ' Existing results in either count need a Yes before they are replaced.
            If PrimaryCount > 0 Or SecondaryCount > 0 Then
                If MsgBox(AppSettings.Translate(203, String.Empty, String.Empty), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppSettings.Translate(103, String.Empty, String.Empty)) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' The profile is saved before the scan and again after the combo histories and side
            ' panel have been updated. ShowDialog blocks, so the lines after it run only once the
            ' progress dialog has closed.
            ProfileStore.SaveProfile()
            AppContext.Current.ProgressForm.PrepareScan()
            AppContext.Current.ProgressForm.ShowDialog(Me)
            AppContext.Current.ProgressForm.BringToFront()
            AppContext.Current.ProgressForm.Focus()

            StatusLabel.Text = AppSettings.Translate(5, String.Empty, String.Empty)
            Dim Temp As String = SortComboBox.Text
            AppUtils.AddToComboHistory(Temp, SortComboBox)

            Temp = FilterComboBox.Text
            AppUtils.AddToComboHistory(Temp, FilterComboBox)
            SideMenuPanel.ApplyVisibility()
            ProfileStore.SaveProfile()

            ' The automatic export and the optional close both happen after the scan dialog has
            ' returned.
            If AppSettings.AutoExportPath <> String.Empty Then CatalogCommands.ExportCatalog(False, AppSettings.AutoExportPath, False)
            If AppSettings.CloseAfterScan Then Close()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136646) & ex.Message)
        End Try
    End Sub

    Private Sub CloseAppAfterDetection_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' The run item is enabled only when a tool path is configured: the application path of the
    ''' settings dialog, whose run button (SettingsForm2.Button15) has the same caption, 321.
    ''' </summary>
    Private Sub External_Tools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolsMenu.DropDownOpening
        RunExternalToolMenuItem.Enabled = AppSettings.g_AddToMyRatingPropertyValue <> String.Empty
    End Sub

    Private Sub RunExternalTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunExternalToolMenuItem.Click, optionCheck10.Click
        RunExternalTool()
    End Sub

    ''' <summary>
    ''' Starts the configured path as a process and does nothing when the path is empty. A failure
    ''' to start shows the path together with the error text.
    ''' </summary>
    Private Sub RunExternalTool()
        Try
            If AppSettings.g_AddToMyRatingPropertyValue = String.Empty Then Exit Sub
            Process.Start(New ProcessStartInfo(AppSettings.g_AddToMyRatingPropertyValue))
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136687) & AppSettings.g_AddToMyRatingPropertyValue & StringDecoder.Decode(-151137323) & ex.Message)
        End Try
    End Sub
#End Region

#Region "Menu Actions"

    Private Sub ImportCatalog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolsImportItem.Click, MenuEntry15.Click
        CatalogCommands.ImportCatalog()
    End Sub

    Private Sub ExportCatalog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolsExportItem.Click, MenuEntry16.Click
        CatalogCommands.ExportCatalog(False, String.Empty, False)
    End Sub

    Private Sub ExportCatalogSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportMenuItem.Click
        CatalogCommands.ExportCatalog(True, String.Empty, False)
    End Sub

    Private Sub ExportCatalogReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportMenuItem3.Click
        CatalogCommands.ExportCatalog(False, String.Empty, True)
    End Sub

    Private Sub ExportFolderList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportMenuItem5.Click, ContextExportFolderListMenuItem.Click
        CatalogCommands.ExportFolderList(True, String.Empty)
    End Sub

    Private Sub ShowOptionsPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolsOptionsItem.Click
        OptionsPanel.Visible = True
        If Not (CurrentMode = ViewMode.DuplicateFiles Or CurrentMode = ViewMode.DuplicateFolders) Then
            ChangeFormMode(ViewMode.DuplicateFiles, False)
        End If
    End Sub

    ''' <summary>
    ''' Refuses to run while an export is in progress. It hides the preview, raises the results
    ''' window and stops playback before opening the backup dialog. SilentMode is set only in the
    ''' duplicate-folders view. The results are reloaded after the dialog closes.
    ''' </summary>
    Private Sub ShowBackup()
        Try
            If ExportWorker.IsBusy Then
                MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
                Exit Sub
            End If
            If AppContext.Current.PreviewForm.Visible Then AppContext.Current.PreviewForm.Hide()
            If AppContext.Current.ResultsForm.Visible Then AppContext.Current.ResultsForm.BroughttoFront()
            StopPlayback(False)
            Using f As New BackupForm
                AppContext.Current.BackupForm.SilentMode = (CurrentMode = ViewMode.DuplicateFolders)
                AppContext.Current.BackupForm.ShowDialog(Me)
            End Using
            ReloadResults()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136706) & ex.Message)
        End Try
    End Sub

    Private Sub Backup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optionMenuItem2.Click
        ShowBackup()
    End Sub

    Private Sub Language_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optionMenuItem.Click, button7.Click
        ShowLanguageForm()
    End Sub

    Private Sub LanguageButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowLanguageForm()
    End Sub

    ''' <summary>
    ''' The language is applied to this form and to the results form after the modal dialog returns,
    ''' because the choice is made inside it.
    ''' </summary>
    Private Sub ShowLanguageForm()
        AppContext.Current.LanguageForm.ShowDialog(Me)
        FormLocalizer.ApplyLocalization()
        AppContext.Current.ResultsForm.ApplyLanguage()
    End Sub

    Private Sub About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles helpAboutItem.Click
        AppContext.Current.AboutForm.ShowDialog(Me)
    End Sub

    Private Sub Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItem1.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag)
    End Sub

    Private Sub Website_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortMenuItem11.Click
        Dim link As String = StringDecoder.Decode(-151136752) & AppInfo.FallbackText
        AppUtils.OpenWithShell(link)
    End Sub

    Private Sub OpenLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortMenuItem12.Click
        Dim link As String = StringDecoder.Decode(-151136567)
        AppUtils.OpenWithShell(link)
    End Sub

    Private Sub CheckUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortMenuItem3.Click, optionCheck7.Click
        CheckUpdates()
    End Sub

    Private Sub CheckUpdates()
        Me.Cursor = Cursors.WaitCursor
        UpdateChecker.FetchLatestVersion()
        UpdateChecker.CheckForUpdate(False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolTipsOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
        AppSettings.ShowToolTips = AboutMenuItem.Checked
    End Sub

    Private Sub StatusHintsOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
        AppSettings.ShowHints = AboutMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Unchecking this option also disables and unchecks the auto-select item that depends on it.
    ''' </summary>
    Private Sub PasteOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteMenuItem2.CheckedChanged
        AutoSelectMenuItem.Enabled = PasteMenuItem2.Checked
        If Not PasteMenuItem2.Checked Then
            AutoSelectMenuItem.Checked = False
        End If
    End Sub

    Private Sub AutoSelectOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSelectMenuItem.Click
        AppSettings.AutoSelectFirst = AutoSelectMenuItem.Checked
    End Sub

    Private Sub UndoOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoMenuItem.Click
        AppSettings.KeepUndoHistory = UndoMenuItem.Checked
    End Sub

    Private Sub LanguageOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LanguageMenuItem.Click
        AppSettings.UseSystemLanguage = LanguageMenuItem.Checked
    End Sub

    Private Sub LockList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objectMenuItem1.Click
        CatalogCommands.LockListView()
    End Sub

    ''' <summary>
    ''' Records that the selection panel has been shown, and moves to the duplicate-files view
    ''' unless a duplicate view is already active.
    ''' </summary>
    Private Sub ShowDuplicateSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolMenuItem.Click
        SideMenuPanel.Visible = True
        AppSettings.SelectionAssistantShown = True
        If Not (CurrentMode = ViewMode.DuplicateFiles) And Not (CurrentMode = ViewMode.DuplicateFolders) Then
            ChangeFormMode(ViewMode.DuplicateFiles, False)
        End If
        SideMenuPanel.Focus()
    End Sub

    Private Sub OpenSupport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupportMenuItem.Click
        Try
            Process.Start(New ProcessStartInfo With {.FileName = StringDecoder.Decode(-151136601), .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Normal, .Arguments = StringDecoder.Decode(-151136588)})
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136903))
        End Try
    End Sub

    Private Sub ShowProgress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles detailMenuItem.Click
        AppContext.Current.ProgressForm.ShowDialog()
    End Sub

#End Region

#Region "List of ..."

    ''' <summary>
    ''' The settings dialog is blocked while the export worker is busy, the same guard used before a
    ''' scan or a backup.
    ''' </summary>
    Private Sub SetOptions() Handles HelpMenuItem2.Click, RefreshButton.Click, MenuEntry19.Click, optionCheck5.Click
        If ExportWorker.IsBusy Then
            MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
            Exit Sub
        End If
        Using f As New SettingsForm2
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Media files refresh the preview, and other files go to CheckFileFolders. With nothing
    ''' selected, the cast yields Nothing and reading filename throws, which the empty Catch
    ''' swallows, so the click does nothing.
    ''' </summary>
    Private Sub EditSeletedFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewMenuItem.Click
        Try
            If FileScanner.IsMediaFile(DirectCast(Me.ResultsListView.SelectedObject, MediaEntry).filename) Then
                RefreshPreview(True)
            Else
                CheckFileFolders()
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Form Actions"

    ''' <summary>
    ''' Closing goes ahead when AutoRefresh is set or the program is shutting down (a failed start or
    ''' a refused licence, before the result list is set up). Otherwise the close is cancelled.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Termination runs only on the path that lets the form close. Every other close request is
        ' cancelled and leaves the form open.
        If AutoRefresh Or AppSettings.ShuttingDown Then
            Termination()
        Else
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
