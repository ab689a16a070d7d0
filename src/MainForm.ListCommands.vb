' Manages the start-folder list and handles most menu, button and option events on the main form.
' AddStartFolder checks a path, looks for it in ScanListView and limits the list's size. It then
' adds the entry through AddStartFolderEntry and calls RecalculateIgnoredFolders, which recomputes
' each entry's ignore flag and HasSeedPaths and rebuilds the list. The results-list handlers work
' on the selected MediaEntry objects, and most of them pass the work to CatalogCommands or
' ItemMarkingTasks. The remaining handlers keep dependent option controls enabled or disabled
' together and keep the browse list in step with the folder tree.
Imports System.IO

Partial Public NotInheritable Class MainForm
    Inherits Form

    ''' <summary>
    ''' Action for start folders
    ''' </summary>
    ''' <param name="itemPath"></param>
    ''' <param name="add"></param>
    ''' <remarks></remarks>
    Public Function AddStartFolder(ByVal itemPath As String, ByVal add As Boolean) As String
        ' Returns an empty string when the path was handled and an error or notice text otherwise,
        ' so callers show any non-empty result to the user. An empty itemPath also returns an
        ' empty string, so the caller cannot tell it apart from success.
        Dim blIsFile As Boolean
        ' blIsFolder keeps its starting value True throughout, so the later expression cloud_path
        ' And blIsFolder is simply cloud_path.
        Dim blIsFolder As Boolean = True
        Dim err_Out As String = String.Empty
        Try
            Dim blExists As Boolean = False
            If itemPath = String.Empty Then
                Return String.Empty
            End If
            Dim blFound As Boolean = False
            If Directory.Exists(itemPath) Then
                blFound = True
            ElseIf File.Exists(itemPath) And Path.GetExtension(itemPath).ToLower = StringDecoder.Decode(-151135317) Then
                blFound = True
                blIsFile = True
            End If
            If blFound = True Then
                ' Substring is reached only for a non-empty path, because an empty one returned
                ' above.
                If itemPath.Substring(itemPath.Length - 1, 1) <> StringDecoder.Decode(-151148849) Then
                    itemPath = itemPath & StringDecoder.Decode(-151148849)
                End If
                Dim blAdd As Boolean = True
                ' The path comparison uses ToUpper on both sides, so paths that differ only in
                ' letter case count as the same entry. The loop does not stop at the first match.
                If ScanListView().Items.Count > 0 Then
                    For Each t As ScanEntry In ScanListView().Objects
                        If itemPath.ToUpper = t.pathname.ToUpper Then
                            ' For a matching entry, an included flag equal to Not add yields the
                            ' message; otherwise the entry's included flag is flipped in place.
                            ' Both cases mark the path as existing, so no second entry is created.
                            If t.included = Not add Then
                                err_Out = itemPath & StringDecoder.Decode(-151137017) & AppSettings.Translate(72, String.Empty, String.Empty)
                            Else
                                t.included = Not t.included
                            End If
                            blExists = True
                        End If
                    Next
                End If
                ' Limits the list: once it holds 10000 or more entries, a new path is refused with
                ' a message. A path already present is still handled by the toggle above, because
                ' blExists is True for it.
                If ScanListView().Items.Count >= 10000 And Not blExists Then
                    err_Out = AppSettings.Translate(71, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & AppSettings.Translate(485, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
                    blExists = True
                End If
                If Not blExists Then
                    ' blAdd starts True and becomes False when add is True, so the value passed on
                    ' is the opposite of add.
                    If add Then
                        blAdd = False
                    End If
                    Dim cloud_path As Boolean = False
                    If AppSettings.IsCloudEnabled Then
                        cloud_path = AppSettings.IsCloudPath(itemPath)
                    End If
                    ' The third argument is cloud_path, since blIsFolder is always True here.
                    ' AddStartFolderEntry turns this into Not sub_scan, so cloud paths get False
                    ' in that position of the ScanEntry. The entry is never marked as a seed or
                    ' for an update check, and its url argument is 0.
                    AddStartFolderEntry(itemPath, blAdd, cloud_path And blIsFolder, blIsFile, False, cloud_path, True, False, 0)
                End If
                ' Runs whenever the path was found, including when an existing entry was only
                ' toggled or the size limit refused it, so ignore flags and HasSeedPaths always
                ' match the current list.
                RecalculateIgnoredFolders()
            Else
                ' A path that is neither an existing folder nor an accepted file gets a not-found
                ' message, and the list is left unchanged.
                err_Out = itemPath & StringDecoder.Decode(-151137017) & AppSettings.Translate(76, String.Empty, String.Empty)
                blExists = True
            End If
        Catch ex As Exception
            ' Any exception is turned into the returned message instead of being passed up, so
            ' callers only need to check the string.
            err_Out = StringDecoder.Decode(-151135324) & ex.Message
        End Try
        Return err_Out
    End Function

    ''' <summary>
    ''' Main function that adds a folder to the start folders box
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="add"></param>
    ''' <param name="sub_scan"></param>
    ''' <remarks></remarks>
    Public Sub AddStartFolderEntry(path As String, add As Boolean, sub_scan As Boolean, is_file As Boolean, seed As Boolean, in_cloud As Boolean, include_also As Boolean, check_update As Boolean, url As Integer)
        ' The fourth ScanEntry argument receives Not sub_scan, so a True sub_scan here is stored
        ' as False in that position. No duplicate check or recalculation happens here;
        ' AddStartFolder does both around this call.
        Dim Entry As New ScanEntry(path, add, is_file, Not sub_scan, in_cloud, seed, include_also, check_update, url)
        ScanListView().AddObject(Entry)
    End Sub

    ''' <summary>
    ''' This function is used to create the ignore list, if it's necessary and is called after something has changed
    ''' so this function recalibrates the ignore list if we have a start folder erased and should now be included, etc...
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RecalculateIgnoredFolders()
        ' Works in two passes over every pair of entries. Each entry that scans subfolders is
        ' treated as a possible parent, and an included child under an included parent is flagged
        ' ignore, so that folder is not scanned twice. When the list is empty nothing is done, and
        ' HasSeedPaths keeps its previous value.
        Try
            If ScanListView().Items.Count > 0 Then
                For Each li As ScanEntry In ScanListView().Objects
                    ' All flags are cleared first so that a parent that was removed or disabled no
                    ' longer hides its children from an earlier run.
                    li.ignore = False
                Next

                For Each li As ScanEntry In ScanListView().Objects
                    ' Only entries with scan_subs set act as the parent in this pass, because a
                    ' parent that does not scan subfolders would not cover the child's contents.
                    If li.scan_subs Then
                        For Each t As ScanEntry In ScanListView().Objects
                            If li IsNot t Then
                                ' InStr finds the parent path anywhere inside the other path, not
                                ' only at its start, and ignores case as the duplicate test in
                                ' AddStartFolder does. Paths added through
                                ' AddStartFolder all end with the same appended suffix, so a
                                ' folder matches its own subfolders but not a sibling whose name
                                ' only begins the same way.
                                If InStr(1, t.pathname, li.pathname, CompareMethod.Text) > 0 Then
                                    'the sub has the parent in its pathname
                                    If li.included And t.included Then
                                        'both enabled, then ignore the sub
                                        t.ignore = True
                                    End If
                                    ' An excluded parent does not hide an included child, so the
                                    ' child is scanned on its own.
                                    If t.included And Not li.included Then
                                        'the sub is included and the parent is disabled so don't ignore the sub
                                        t.ignore = False
                                    End If
                                Else
                                    ' Handles the reverse case, where t is the parent of li. Here
                                    ' t must itself scan subfolders before li is ignored, the same
                                    ' condition the outer loop applies to li.
                                    If InStr(1, li.pathname, t.pathname, CompareMethod.Text) > 0 Then
                                        'the sub has the parent in its pathname
                                        If t.scan_subs And li.included And t.included Then
                                            'both enabled, then ignore the sub
                                            li.ignore = True
                                        End If
                                        ' An excluded parent t leaves an included li active.
                                        If li.included And Not t.included Then
                                            'the sub is included and the parent is disabled so don't ignore the sub
                                            li.ignore = False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

                ' HasSeedPaths is recomputed only after all ignore flags are final, because an
                ' ignored seed entry does not count.
                HasSeedPaths = False

                'Done calculating ignores - check for active seed folders
                For Each tag As ScanEntry In ScanListView().Objects
                    ' An entry counts only if it is included, not ignored and a seed. A single
                    ' such entry is enough to set the flag.
                    If tag.ignore = False And tag.included = True And tag.IsSeed = True Then HasSeedPaths = True
                Next

                ' Rebuilds the list view so that the changed ignore and included flags are shown.
                ScanListView().BuildList(True)
            End If
        Catch ex As Exception
            ' Errors are shown to the user instead of being passed up, because callers such as
            ' AddStartFolder call this without their own handling.
            MsgBox(StringDecoder.Decode(-151135357) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' If you modify this, also check its sister function: OpenSelectedFiles()
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnOpenSelectedFiles(sender As Object, e As System.EventArgs) Handles ViewFileMenuItem.Click
        ' The menu handler only forwards to OpenSelectedFiles, so other callers can open the
        ' selection without an event.
        OpenSelectedFiles()
    End Sub

    ''' <summary>
    ''' Opens the selected files
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenSelectedFiles()
        'Get the file name
        If ResultsListView().SelectedObjects.Count > 0 Then
            ' Declared outside the loop so that the catch message names the file that was being
            ' opened when the error happened.
            Dim Filename As String = String.Empty

            Try
                For Each file_card As MediaEntry In ResultsListView().SelectedObjects
                    ' A ZipIndex of -1 or less means the entry is a plain file on disk. Otherwise
                    ' the file is first extracted from its archive, and the extracted file's name
                    ' is what gets opened.
                    If file_card.ZipIndex > -1 Then
                        ' get the file name
                        Filename = ArchiveHelper.ExtractFileFromZip(file_card.ZipIndex, file_card.folder_name & file_card.filename, String.Empty, False)
                    Else
                        Filename = file_card.folder_name & file_card.filename
                    End If

                    ' An empty name, for example when extraction returns nothing, ends the whole
                    ' method, so the remaining selected files are not opened.
                    If Filename = String.Empty Then
                        Exit Sub
                    End If

                    Process.Start(New ProcessStartInfo(Filename))
                Next
            Catch ex As Exception
                ' The first exception ends the loop, so files after the failing one are not
                ' opened.
                MsgBox(StringDecoder.Decode(-151135646) & Filename & StringDecoder.Decode(-151136361) & ex.Message)
            End Try
        End If
    End Sub

    Private Sub OnRunSelectedFile(sender As Object, e As System.EventArgs) Handles MenuEntry54.Click
        Try
            ' Runs only when exactly one item is selected. With zero or several selected, the
            ' click does nothing.
            If ResultsListView().SelectedObjects.Count = 1 Then
                Dim entry As MediaEntry = DirectCast(ResultsListView().SelectedObject, MediaEntry)

                ' The full path is folder_name followed directly by filename, so folder_name must
                ' already end with its separator.
                AppUtils.StartProcess(entry.folder_name & entry.filename, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub OnShowProperties(sender As Object, e As System.EventArgs) Handles PrintMenuItem2.Click
        ShowSelectedFileProperties()
    End Sub

    ''' <summary>
    ''' Subfunction of OnShowProperties
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowSelectedFileProperties()
        Try
            ' Properties are shown only for a single selected item; a multiple selection is
            ' ignored.
            If ResultsListView().SelectedObjects.Count = 1 Then
                Dim entry As MediaEntry = DirectCast(ResultsListView().SelectedObject, MediaEntry)
                Dim path As [String] = entry.folder_name & entry.filename

                If path <> String.Empty Then
                    ' The form's own window handle is passed, so the properties dialog is owned by
                    ' this form.
                    Dim winHandle As New System.IntPtr(Handle.ToInt32())
                    PropertiesDialog.ShowFileProperties(path, winHandle)
                End If
            End If
        Catch
            ' Any failure, including one from the properties dialog, shows a single fixed message
            ' without the exception text.
            MsgBox(StringDecoder.Decode(-151137276))
        End Try
    End Sub

    Private Sub OnMarkSelected(sender As Object, e As System.EventArgs) Handles CopyMenuItem.Click, CopyToolButton.Click
        ' Mark and unmark share UpdateSelectedFlags and differ only in the first argument, True
        ' for mark and False for unmark.
        CatalogCommands.UpdateSelectedFlags(True, False)
    End Sub
    Private Sub OnUnmarkSelected(sender As Object, e As System.EventArgs) Handles UnmarkMenuItem.Click
        CatalogCommands.UpdateSelectedFlags(False, False)
    End Sub

    Private Sub OnConfirmAction(sender As Object, e As System.EventArgs) Handles FileMenuItem.Click
        ConfirmAndExecuteAction()
    End Sub

    ''' <summary>
    ''' Run a scan (clicked on the go button in the start folders)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnGoClicked(sender As Object, e As System.EventArgs) Handles btnStart.Click
        ' Go button pressed
        Dim rescan As Boolean = (CurrentMode = ViewMode.PT_END_SCAN)

        ' Start the scanning process/show results
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.ActionEndFolderProcessing, String.Empty, False, rescan, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.PT_NONE, True, False, False, False)
    End Sub

    Private Sub OnRenameSelected(sender As Object, e As EventArgs) Handles RenameMenuItem.Click
        If ResultsListView().SelectedObjects.Count = 1 Then
            ' Editing starts on column 0 of the focused item, so the focused item and the single
            ' selected item are assumed to be the same row.
            ResultsListView().StartCellEdit(ResultsListView().FocusedItem, 0)
        End If
    End Sub

    Private Sub OnLockList(sender As Object, e As System.EventArgs)
        ' OnLockList has no Handles clause, unlike the handlers around it.
        CatalogCommands.LockListView()
    End Sub
    Private Sub OnSetSelectedFlag(sender As Object, e As System.EventArgs) Handles objectMenuItem2.Click
        CatalogCommands.SetSelectedFlag()
    End Sub
    Private Sub OnDeleteSelected(sender As Object, e As System.EventArgs) Handles objectMenuItem3.Click
        CatalogCommands.DeleteSelectedItems()
    End Sub

    Private Sub OnAddFolderEntry(sender As Object, e As System.EventArgs) Handles MenuEntry41.Click
        CatalogCommands.AddFolderEntry(ItemMarkingTasks.MarkScope.PT_EXCLUDE_FILES, String.Empty)
    End Sub

    Private Sub OnCopyNames(sender As Object, e As System.EventArgs) Handles menu_CopyNameToClipboard.Click
        CatalogCommands.CopySelectedNamesToClipboard()
    End Sub
    Private Sub OnShowNames(sender As Object, e As System.EventArgs) Handles objectMenuItem4.Click
        CatalogCommands.ShowSelectedFileNames()
    End Sub
    Private Sub OnScopeStartFoldersOn(sender As Object, e As System.EventArgs) Handles listMenuItem1.Click
        ' The scope handlers come in On/Off pairs: (1 = 1) evaluates to True and (1 = 0) to False.
        ' This is the only difference between the two handlers of a pair that pass the same
        ' MarkScope.
        CatalogCommands.ExportSelectedItem((1 = 1), ItemMarkingTasks.MarkScope.PT_START_FOLDERS)
    End Sub
    Private Sub OnScopeExcludeFilesOn(sender As Object, e As System.EventArgs) Handles listMenuItem3.Click
        CatalogCommands.ExportSelectedItem((1 = 1), ItemMarkingTasks.MarkScope.PT_EXCLUDE_FILES)
    End Sub
    Private Sub OnScopeExcludeWordsOn(sender As Object, e As System.EventArgs) Handles listMenuItem5.Click
        CatalogCommands.ExportSelectedItem((1 = 1), ItemMarkingTasks.MarkScope.PT_EXCLUDE_WORDS)
    End Sub
    Private Sub OnScopeFileExtensionsOn(sender As Object, e As System.EventArgs) Handles listMenuItem7.Click
        CatalogCommands.ExportSelectedItem((1 = 1), ItemMarkingTasks.MarkScope.PT_FILE_EXTNS)
    End Sub
    Private Sub OnScopeExcludeWordsOff(sender As Object, e As System.EventArgs) Handles listMenuItem6.Click
        CatalogCommands.ExportSelectedItem((1 = 0), ItemMarkingTasks.MarkScope.PT_EXCLUDE_WORDS)
    End Sub
    Private Sub OnScopeFolderFilesOn(sender As Object, e As System.EventArgs) Handles listMenuItem9.Click
        CatalogCommands.ExportSelectedItem((1 = 1), ItemMarkingTasks.MarkScope.PT_FLD_FILES)
    End Sub
    Private Sub OnScopeFolderFilesOff(sender As Object, e As System.EventArgs) Handles listMenuItem10.Click
        CatalogCommands.ExportSelectedItem((1 = 0), ItemMarkingTasks.MarkScope.PT_FLD_FILES)
    End Sub
    Private Sub OnScopeStartFoldersOff(sender As Object, e As System.EventArgs) Handles listMenuItem2.Click
        CatalogCommands.ExportSelectedItem((1 = 0), ItemMarkingTasks.MarkScope.PT_START_FOLDERS)
    End Sub
    Private Sub OnScopeFileExtensionsOff(sender As Object, e As System.EventArgs) Handles listMenuItem8.Click
        CatalogCommands.ExportSelectedItem((1 = 0), ItemMarkingTasks.MarkScope.PT_FILE_EXTNS)
    End Sub
    Private Sub OnScopeExcludeFilesOff(sender As Object, e As System.EventArgs) Handles listMenuItem4.Click
        CatalogCommands.ExportSelectedItem((1 = 0), ItemMarkingTasks.MarkScope.PT_EXCLUDE_FILES)
    End Sub
    Private Sub OnOpenFolderOption1(sender As Object, e As System.EventArgs) Handles OpenMenuItem.Click, OpenToolButton.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            ' The six open-folder handlers all use only the first selected item's folder_name and
            ' differ only in the four Boolean flags they pass to LaunchFile.
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, False, True, False, False)
        End If
    End Sub
    Private Sub OnOpenFolderOption2(sender As Object, e As System.EventArgs) Handles SaveMenuItem.Click, SaveToolButton.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, True, True, False, False)
        End If
    End Sub
    Private Sub OnOpenFolderOption3(sender As Object, e As System.EventArgs) Handles MenuEntry33.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, False, True, False, True)
        End If
    End Sub
    Private Sub OnOpenFolderOption4(sender As Object, e As System.EventArgs) Handles MenuEntry34.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, True, True, False, True)
        End If
    End Sub
    Private Sub OnOpenFolderOption5(sender As Object, e As System.EventArgs) Handles OptionsMenuItem.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, False, False, False, False)
        End If
    End Sub
    Private Sub OnOpenFolderOption6(sender As Object, e As System.EventArgs) Handles MenuEntry30.Click
        If ResultsListView().SelectedObjects.Count > 0 Then
            CatalogCommands.LaunchFile(DirectCast(ResultsListView().SelectedObjects(0), MediaEntry).folder_name, True, False, False, False)
        End If
    End Sub

    Private Sub OnBreakHardLinks(sender As Object, e As System.EventArgs) Handles ZoomOutMenuItem.Click
        Try
            ' SelectedObject is Nothing when no single item is selected, and the check below then
            ' skips the work.
            Dim file_card As MediaEntry = DirectCast(ResultsListView().SelectedObject, MediaEntry)

            If file_card IsNot Nothing Then
                Dim filename As String = file_card.folder_name & file_card.filename

                If filename <> String.Empty Then
                    ' The rating of the entry is reset to 0 in the virtual list source only when
                    ' BreakHardLinks reports success. A failed break leaves the row unchanged.
                    If NativeFile.BreakHardLinks(filename) Then
                        DirectCast(ResultsListView().VirtualListDataSource, FileListSource).SetRating(file_card.Id, 0)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135665) & ex.Message)
        End Try
    End Sub

    Private Sub OnMoveUp(sender As Object, e As System.EventArgs) Handles PrevButton.Click
        ' Up and down share one search routine, and the flag sets the direction.
        SelectAdjacentCheckedItem(True)
    End Sub

    Private Sub OnMoveDown(sender As Object, e As System.EventArgs) Handles NextButton.Click
        SelectAdjacentCheckedItem(False)
    End Sub

    Private Sub SelectAdjacentCheckedItem(up As Boolean)
        ' An empty list is left untouched. With no selection the search starts from index 0.
        If ResultsListView().Items.Count > 0 Then
            Dim count As Integer
            If ResultsListView().SelectedIndices.Count = 0 Then
                count = 0
            Else
                count = ResultsListView().SelectedIndices(0)
            End If

            ' The selection is cleared before the search, so exactly one item ends up selected
            ' afterwards.
            ResultsListView().SelectedIndices.Clear()
            Dim first_value As Integer = count
            ' Steps one index at a time until it reaches a checked item. Running past either end
            ' resets count to the starting index, which also ends the loop, so there is no
            ' wrap-around. Example with five items, start at 2, moving down, and only item 4
            ' checked: count goes 3 (unchecked), then 4 (checked), and item 4 is selected. Moving
            ' up from 2 instead, count goes 1, 0, then -1, which resets to 2, so item 2 is
            ' selected again even though it is unchecked.
            Do
                If up Then
                    count -= 1
                Else
                    count += 1
                End If
                If count = -1 Then count = first_value
                If count = ResultsListView().Items.Count Then count = first_value
            Loop While ResultsListView().Items(count).Checked = False AndAlso count <> first_value

            ResultsListView().Items(count).Selected = True

            ' Setting the focus and calling EnsureVisible keeps keyboard focus and scrolling on
            ' the item that was just selected.
            ResultsListView().FocusedItem = ResultsListView().Items(count)
            ResultsListView().Items(count).EnsureVisible()
        End If
    End Sub

    Public Sub ShowSettingsDialog()
        ' The dialog is modal and owned by this form, so input to the main form is blocked until
        ' the settings dialog closes.
        AppContext.GetCurrent().SettingsForm.ShowDialog(Me)
    End Sub
    Private Sub OnModeChanged(sender As Object, e As System.EventArgs) Handles GetModeOptionCheck.CheckedChanged
        UpdateLimitControls()
    End Sub
    Private Sub OnDependentOptionChanged(sender As Object, e As System.EventArgs) Handles GetDependentOptionCheck.CheckedChanged
        ' Both dependent controls follow the checkbox together and are enabled only while it is
        ' checked.
        If GetDependentOptionCheck().Checked Then
            GetDependentControl1().Enabled = True
            GetDependentControl2().Enabled = True
        Else
            GetDependentControl1().Enabled = False
            GetDependentControl2().Enabled = False
        End If
    End Sub

    Private Sub UpdateRangeControls()
        Try
            Dim action As Boolean = True

            ' For each date group, the Only checkbox can be used only while its Match checkbox is
            ' checked. The tolerance controls are enabled only when Match is checked and Only is
            ' not. For example, Match checked with Only checked disables the hours, minutes and
            ' seconds boxes.
            FirstDateOnlyCheckBox().Enabled = MatchFirstDateCheckBox().Checked

            If FirstDateOnlyCheckBox().Checked Then
                action = False

            End If
            If Not MatchFirstDateCheckBox().Checked Then
                action = False
            End If

            FirstDateToleranceLabel().Enabled = action
            FirstDateHoursUpDown().Enabled = action
            FirstDateMinutesUpDown().Enabled = action
            FirstDateSecondsUpDown().Enabled = action
            GetLabel16().Enabled = action
            GetLabel15().Enabled = action

            ' action is reset before the second group so that the first group's result does not
            ' carry over.
            action = True

            SecondDateOnlyCheckBox().Enabled = MatchSecondDateCheckBox().Checked
            If SecondDateOnlyCheckBox().Checked Then action = False
            If Not MatchSecondDateCheckBox().Checked Then action = False

            SecondDateToleranceLabel().Enabled = action
            SecondDateHoursUpDown().Enabled = action
            SecondDateMinutesUpDown().Enabled = action
            SecondDateSecondsUpDown().Enabled = action
            GetLabel23().Enabled = action
            GetLabel21().Enabled = action
        Catch
            MsgBox(StringDecoder.Decode(-151135697))
        End Try
    End Sub

    Private Sub OnRangeOptionChanged1(sender As Object, e As System.EventArgs) Handles MatchFirstDateCheckBox.CheckedChanged, FirstDateOnlyCheckBox.CheckedChanged, MatchSecondDateCheckBox.CheckedChanged, SecondDateOnlyCheckBox.CheckedChanged
        ' All four checkboxes run the same routine, because any one of them can change the enabled
        ' state of both groups.
        UpdateRangeControls()
    End Sub
    Private Sub OnRangeOptionChanged2(sender As Object, e As System.EventArgs)
        UpdateRangeControls()
    End Sub
    Private Sub OnRangeOptionChanged3(sender As Object, e As System.EventArgs)
        UpdateRangeControls()
    End Sub
    Private Sub OnRangeOptionChanged4(sender As Object, e As System.EventArgs)
        UpdateRangeControls()
    End Sub

    Private Sub UpdateLimitControls()
        ' And binds more tightly than Or, so the condition reads (mode checked And tab 0) Or tab 1
        ' Or tab 2. On tabs 1 and 2 the limit controls are always disabled, whatever the mode
        ' checkbox says. On other tabs, the number box and its label follow the limit checkbox.
        If GetModeOptionCheck().Checked And MainTabs().SelectedIndex = 0 Or MainTabs().SelectedIndex = 1 Or MainTabs().SelectedIndex = 2 Then
            GetLimitOptionCheck().Enabled = False
            GetNumericUpDown4().Enabled = False
            GetLabel5().Enabled = False
        Else
            GetNumericUpDown4().Enabled = GetLimitOptionCheck().Checked
            GetLabel5().Enabled = GetNumericUpDown4().Enabled
            GetLimitOptionCheck().Enabled = True
        End If
    End Sub

    Private Sub OnPrefixLengthChanged(sender As Object, e As System.EventArgs) Handles PrefixLengthCheckBox.CheckedChanged
        ' The sub-option control is usable only while the prefix option is on and the sub-option
        ' checkbox is off, the same rule OnSubOptionChanged applies.
        GetSubOptionControl().Enabled = PrefixLengthCheckBox().Checked And Not GetSubOptionCheck().Checked
        GetSubOptionCheck().Enabled = PrefixLengthCheckBox().Checked
        ' The prefix-length option and the exclusive option disable each other: checking one turns
        ' the other off in the UI, so both cannot be newly chosen together.
        GetExclusiveOptionCheck().Enabled = Not PrefixLengthCheckBox().Checked
    End Sub

    Private Sub OnSubOptionChanged(sender As Object, e As System.EventArgs) Handles GetSubOptionCheck.CheckedChanged
        GetSubOptionControl().Enabled = PrefixLengthCheckBox().Checked And Not GetSubOptionCheck().Checked
    End Sub

    Private Sub OnExclusiveOptionChanged(sender As Object, e As System.EventArgs) Handles GetExclusiveOptionCheck.CheckedChanged
        ' This is the other half of the mutual exclusion with the prefix-length option.
        PrefixLengthCheckBox().Enabled = Not GetExclusiveOptionCheck().Checked
    End Sub

    Private Sub OnLimitOptionChanged(sender As Object, e As System.EventArgs) Handles GetLimitOptionCheck.CheckedChanged
        UpdateLimitControls()
    End Sub

    Private Sub ExpandRecursive(data As FileTreeHelper.FileNode)
        ' Expands depth-first: each node with children is expanded before its children are
        ' visited. A node without children is left as it is, so the recursion goes only as deep as
        ' the tree.
        If data.HasChildren = True Then
            DuplicateFolderTree().Expand(data)
            For Each newdata As FileTreeHelper.FileNode In DuplicateFolderTree().GetChildren(data)
                ExpandRecursive(newdata)
            Next
        End If
    End Sub

    Private Sub OnExpandSelected(sender As Object, e As System.EventArgs) Handles ContextCopyMenuItem.Click

        Try
            ' BeginUpdate and EndUpdate group all the recursive expansions into one redraw instead
            ' of one redraw per node.
            DuplicateFolderTree().BeginUpdate()

            For Each t As FileTreeHelper.FileNode In DuplicateFolderTree().SelectedObjects
                ExpandRecursive(t)
            Next
            DuplicateFolderTree().EndUpdate()
        Catch
            MsgBox(StringDecoder.Decode(-151135730))
        End Try
    End Sub

    Private Sub OnCollapseSelected(sender As Object, e As System.EventArgs) Handles ContextPasteMenuItem.Click
        Try
            For Each t As FileTreeHelper.FileNode In DuplicateFolderTree().SelectedObjects
                ' Each selected node is collapsed on its own. Its descendants keep their own
                ' expanded state.
                If t IsNot Nothing Then
                    DuplicateFolderTree().Collapse(t)
                End If
            Next
        Catch
            MsgBox(StringDecoder.Decode(-151135725))
        End Try
    End Sub

    Private Sub OnExpandAll(sender As Object, e As System.EventArgs) Handles objectMenuItem8.Click
        DuplicateFolderTree().ExpandAll()
    End Sub

    Private Sub OnCollapseAll(sender As Object, e As System.EventArgs) Handles objectMenuItem9.Click
        DuplicateFolderTree().CollapseAll()
    End Sub

    Private Sub OnLockAndScan(sender As Object, e As System.EventArgs) Handles objectMenuItem5.Click
        CatalogCommands.LockListView()
        StartScan()
    End Sub

    Private Sub OnSummaryRequest(sender As Object, e As System.EventArgs) Handles objectMenuItem6.Click
        ' Only Action is set, so every other field of the request keeps its default value. The
        ' path request below also sets ClearFirst.
        ItemMarkingTasks.RunWorkerForRequest(New ItemMarkingTasks.MarkRequest With {.Action = ItemMarkingTasks.MarkAction.ActionSaySummary})
    End Sub
    Private Sub OnPathRequest(sender As Object, e As System.EventArgs) Handles objectMenuItem7.Click
        ItemMarkingTasks.RunWorkerForRequest(New ItemMarkingTasks.MarkRequest With {.Action = ItemMarkingTasks.MarkAction.ActionSayPath, .ClearFirst = True})
    End Sub

    Private Sub OnNoAction(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnBrowseItemActivated(sender As Object, e As System.EventArgs) Handles GetBrowseListView.ItemActivate
        Try
            ' Reading SelectedItems(0) throws when nothing is selected, and that case ends in the
            ' catch message. An item with an empty Name is ignored.
            Dim s As String = GetBrowseListView().SelectedItems(0).Name
            If s <> String.Empty Then
                Dim select_item As FileTreeHelper.FileNode = DirectCast(DuplicateFolderTree().SelectedObject, FileTreeHelper.FileNode)

                ' Up button has been selected
                If s = StringDecoder.Decode(-151144330) Then
                    ' One reserved item name stands for moving up to the parent of the node
                    ' selected in the tree. Selecting the parent raises the tree's selection
                    ' event, which reloads the browse list.
                    Dim go_up As FileTreeHelper.FileNode = DirectCast(DuplicateFolderTree().GetParent(select_item), FileTreeHelper.FileNode)

                    Me.DuplicateFolderTree().SelectObject(go_up, True)
                Else
                    ' Expand/Contract drive subdirectory was selected
                    DuplicateFolderTree().Expand(select_item)
                    For Each branch As FileTreeHelper.FileNode In DuplicateFolderTree().GetChildren(select_item)
                        ' Val reads the leading number from the item name, and 0 if there is none,
                        ' and compares it with each child's Id. For example, a name of 12 selects
                        ' and expands the child whose Id is 12, and the loop stops at the first
                        ' match.
                        If branch.Id = Val(s) Then
                            Me.DuplicateFolderTree().SelectObject(branch, True)
                            DuplicateFolderTree().Expand(branch)
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch
            MsgBox(StringDecoder.Decode(-151135514))
        End Try
    End Sub

    Private Sub ExpandSelectedTreeNode(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles treeView.MouseDoubleClick
        Try
            ' Exceptions, such as when nothing is selected, are ignored without a message.
            DuplicateFolderTree().Expand(DuplicateFolderTree().SelectedObject)
        Catch

        End Try
    End Sub

    Private Sub OnTreeSelectionChanged(sender As Object, e As System.EventArgs) Handles treeView.SelectedIndexChanged
        RefreshBrowseList()
    End Sub
    Public Sub RefreshBrowseList()
        Try
            ' The browse list is cleared first, so a failure while loading leaves it empty instead
            ' of showing the previous folder.
            GetBrowseListView().Items.Clear()

            Dim selectedItem As FileTreeHelper.FileNode = DirectCast(DuplicateFolderTree().SelectedObject, FileTreeHelper.FileNode)
            If selectedItem IsNot Nothing Then
                ' Only nodes with an Id of 0 or more are loaded as folders. A negative Id, or no
                ' selection at all, loads the listing for Nothing.
                If selectedItem.Id >= 0 Then
                    LoadFolderListing(selectedItem)
                Else
                    LoadFolderListing(Nothing)
                End If
                selectedItem = Nothing
            Else
                LoadFolderListing(Nothing)
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135549) & ex.Message)
        End Try
    End Sub

End Class
