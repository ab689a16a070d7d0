' Drives the main window's folder tree, auto-check selection buttons, file tool commands, help
' links and the duplicate results list. Folder picks flow from the tree through
' PickTools.ChangePick, then AutoChecker, the checked count and the file list, in that order.
' Locating a folder in the tree walks parent links through SQLite queries on the shared main
' connection until it reaches a root, then expands the matching top-level branch. The results list
' reads from a DuplicateDataSource whose resortPending and filterIndex fields decide when it
' requeries before BuildList redraws it. Renaming a cell moves the file on disk first and updates
' the data source only if that move succeeds.
#Region " Imports "

Imports System.IO
Imports System.Data.SQLite

#End Region 'Imports

Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

#Region " Private Variables & Type Overrides "

    ''' <summary>
    ''' Compared against 1 to 4 by the Select*_button handlers. When it equals a handler's number,
    ''' that category's selection button shows the selected image; otherwise it shows the normal
    ''' image.
    ''' </summary>
    Dim autoSelected As Integer

#End Region 'Private Variables & Type Overrides

#Region " Folder Tree Events "

    ''' <summary>
    ''' Adjusts the folder context menu only when Globals.ProSettings is on; otherwise every item
    ''' keeps its current state. A multi-selection hides the single-folder commands. A single
    ''' selection sets each item from the branch's flag and pick_Parent. With no selection the menu
    ''' is cancelled.
    ''' </summary>
    Private Sub FolderMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Globals.ProSettings Then
            If FolderTree.SelectedObjects.Count > 1 Then
                SelectItem_and_Matches.Visible = False
                ToggleAllChecks.Visible = False
                ToggleMatching.Visible = False
                ' The three selection items reappear as soon as one selected branch has a flag
                ' other than 1 and a pick_Parent of 0 or more. One qualifying branch is enough, so
                ' the scan stops there.
                For Each NodeToAdd As FolderData.ListBranch In FolderTree.SelectedObjects
                    If (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1 Then
                        SelectItem_and_Matches.Visible = True
                        ToggleAllChecks.Visible = True
                        ToggleMatching.Visible = True
                        Exit For
                    End If
                Next

                ' These commands act on one folder, so they are hidden for a multi-selection. Both
                ' unselect items stay enabled because the mix of matched and unmatched branches is
                ' not checked.
                StartFilter.Visible = False
                MoveSimilars.Visible = False
                OpenHere.Visible = False
                CopyBranchText.Visible = False
                FolderRefresh.Visible = False
                FolderPopulate.Visible = False
                UnselectAllSimilars.Enabled = True
                UnselectAllDuplicates.Enabled = True
            Else
                Dim NodeToAdd As FolderData.ListBranch = FolderTree.SelectedObject

                If NodeToAdd IsNot Nothing Then
                    'selector route
                    FolderPopulate.Visible = False
                    ' Populate is offered only for branches with flag 2.
                    If NodeToAdd.flag = 2 Then
                        FolderPopulate.Visible = True
                    End If

                    ' An unmatched branch has no similars to clear, so only the duplicates item
                    ' stays enabled.
                    If NodeToAdd.matched Then
                        UnselectAllSimilars.Enabled = True
                        UnselectAllDuplicates.Enabled = True
                    Else
                        'If area is not matched
                        UnselectAllSimilars.Enabled = False
                        UnselectAllDuplicates.Enabled = True
                    End If

                    ' Flag 1 branches lose every item, and the row-level items also need
                    ' pick_Parent > -1. Example: flag 0 with pick_Parent -1 shows StartFilter,
                    ' MoveSimilars and FolderRefresh, and hides the other five.
                    StartFilter.Visible = (Not NodeToAdd.flag = 1)
                    MoveSimilars.Visible = (Not NodeToAdd.flag = 1)
                    SelectItem_and_Matches.Visible = (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1
                    ToggleAllChecks.Visible = (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1
                    OpenHere.Visible = (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1
                    ToggleMatching.Visible = (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1
                    CopyBranchText.Visible = (Not NodeToAdd.flag = 1) And NodeToAdd.pick_Parent > -1
                    FolderRefresh.Visible = (Not NodeToAdd.flag = 1)

                    NodeToAdd = Nothing
                Else
                    ' Cancelling stops an empty menu from opening when nothing is selected.
                    e.Cancel = True
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Activating a branch looks up its filepath in the file list. Any exception is caught and held
    ''' only in a local, so no error is shown to the user.
    ''' </summary>
    Private Sub FolderTree_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim nItem As FolderData.ListBranch = FolderTree.SelectedObject

            If nItem IsNot Nothing Then
                FileListSearch.FindSelectedInFileList(nItem.filepath, False)
            End If
        Catch ex As Exception
            Dim erret As Exception = ex
        End Try
    End Sub
    ''' <summary>
    ''' Finds the tree node for the selected item. First it reads a starting id for nItem.id. Then
    ''' it follows parent links one query at a time until it reaches a root. Finally it expands the
    ''' top-level branch whose pick_Parent equals the last topParent read, and selects its child
    ''' with childId.
    ''' </summary>
    Private Sub FindInTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim nItem As FolderData.ListBranch = FolderTree.SelectedObject

            If nItem IsNot Nothing Then
                Dim isDone As Boolean
                Dim found As Boolean
                Dim topParent As Integer
                Dim childId As Integer
                Dim currentId As Integer
                Dim cmd As New SQLiteCommand
                cmd = Database.MainConnection.CreateCommand
                topParent = nItem.pick_Parent
                cmd.CommandText = EncodedStrings.GetString(-1602234294) & "@id"
                cmd.Parameters.AddWithValue("@id", nItem.id)
                Dim reader As SQLiteDataReader = cmd.ExecuteReader
                ' The result of Read is not checked. If no row comes back, reading column 0 throws
                ' and the outer catch shows the message.
                reader.Read()
                currentId = CInt(reader(0))
                reader.Close()
                isDone = False
                ' childId starts as the first id. If the walk stops on its first query, that id is
                ' searched for under the original nItem.pick_Parent.
                childId = currentId
                ' Each pass moves one level up. Example: start at A, whose row gives parent B and
                ' topParent T. Then childId becomes A, currentId becomes B and topParent becomes
                ' T. If B's row has parent -1, the loop ends and A is the node just below the
                ' root. The parameters are cleared first because the same command object is reused
                ' on every pass.
                Do While Not isDone
                    cmd.Parameters.Clear()
                    cmd.CommandText = EncodedStrings.GetString(-1602234222) & "@id"
                    cmd.Parameters.AddWithValue("@id", currentId)
                    reader = cmd.ExecuteReader
                    reader.Read()
                    ' The walk stops when the row's topParent column is null or its parent column
                    ' is -1.
                    If reader(EncodedStrings.GetString(-1602234167)) Is DBNull.Value Or CInt(reader(EncodedStrings.GetString(-1602234036))) = -1 Then
                        isDone = True
                    Else
                        childId = currentId
                        currentId = CInt(reader(EncodedStrings.GetString(-1602234036)))
                        topParent = CInt(reader(EncodedStrings.GetString(-1602234167)))
                    End If
                    reader.Close()
                Loop
                cmd.Dispose()

                found = False
                ' Only the first top-level branch with a matching pick_Parent is handled. Either
                ' outcome sets found, so the loop exits after that branch.
                For Each topItem As FolderData.ListBranch In FolderTree.Objects
                    If topItem.pick_Parent = topParent Then
                        FolderTree.Expand(topItem)
                        For Each childItem As FolderData.ListBranch In FolderTree.GetChildren(topItem)
                            If childItem.id = childId Then
                                FolderTree.Expand(childItem)
                                FolderTree.EnsureModelVisible(childItem)
                                FolderTree.SelectObject(childItem, True)
                                found = True
                            End If
                        Next
                        ' If no child has childId, the top-level branch itself is revealed and
                        ' selected instead.
                        If Not found Then
                            FolderTree.EnsureModelVisible(topItem)
                            FolderTree.SelectObject(topItem, True)
                            found = True
                        End If
                    End If
                    If found Then Exit For
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the selected folder in the shell only if the directory still exists, passing this
    ''' form's handle as the owner window. Any failure shows a generic message.
    ''' </summary>
    Private Sub OpenExploreHere()
        Try
            Dim openFolder As FolderData.ListBranch = FolderTree.SelectedObject

            If openFolder IsNot Nothing Then
                If Directory.Exists(openFolder.filepath) Then
                    Dim hwnd As New IntPtr(Me.Handle.ToInt32)
                    ShellTools.PathOpen(openFolder.filepath, hwnd)
                End If
            End If

        Catch ex As Exception
            MsgBox("Failed to open folder.")
        End Try
    End Sub
    Private Sub FolderExploreHere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenExploreHere()
    End Sub
    Private Sub CopyBranchText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nItem As FolderData.ListBranch = FolderTree.SelectedObject
        ' The empty check is needed because Clipboard.SetText throws on a null or empty string.
        If nItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(nItem.filepath) Then
            Clipboard.SetText(nItem.filepath)
        End If
    End Sub

    ''' <summary>
    ''' Sorts FolderResultsList by the clicked column through ListSorter. The cursor reset sits
    ''' after the Try, so it runs whether or not sorting succeeds.
    ''' </summary>
    Private Sub FolderTree_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ListSorter.ColumnClickDC(FolderResultsList, e.Column, False, True)
        Catch
            MsgBox("could not sort these items")
        End Try
        Cursor = Cursors.Default
    End Sub
    Private Sub SelectItem_and_Matches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoSelectItem_and_Matches(True)
    End Sub
    Private Sub UnselectAllCheckedFiles_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoSelectItem_and_Matches(False)
    End Sub
    Private Sub FolderTree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The key press is suppressed so the tree does not also act on Space after the picks are
        ' toggled.
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            DoSelectItem_and_Matches(True)
        End If
    End Sub
    ''' <summary>
    ''' Sets the pick for each selected folder to nToggle, skipping branches with flag 1 and nested
    ''' paths. The three calls after the loop run once, after every pick has changed. The
    ''' auto-checker therefore sees the final folder state before the count and the file list are
    ''' refreshed.
    ''' </summary>
    Private Sub DoSelectItem_and_Matches(ByVal nToggle As Boolean)
        Try
            Cursor = Cursors.WaitCursor

            ' Holds the last path that was toggled. A later selected folder whose path lies under it
            ' is skipped. Selecting C:\Music, C:\Music\Rock and D:\X toggles C:\Music and D:\X
            ' only. Only the most recent toggled path is compared.
            Dim DupeMatch As String = String.Empty
            For Each nObject As FolderData.ListBranch In FolderTree.SelectedObjects
                If nObject IsNot Nothing Then
                    If nObject.flag <> 1 Then
                        Dim enteredSel As Boolean = False

                        If DupeMatch <> String.Empty Then
                            ' A separator is appended so sibling names sharing a prefix do not
                            ' match, and the comparison ignores case. Example: with DupeMatch
                            ' "C:\Music\", the prefix becomes "C:\Music\". "C:\Music\Rock" is
                            ' skipped, but "C:\Musicals" is still toggled.
                            If nObject.filepath.StartsWith(DupeMatch.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then enteredSel = True
                        End If
                        If Not enteredSel Then
                            ' The pick store changes first, then the row's chk mirrors it and the
                            ' row is redrawn. Only toggled rows become the new DupeMatch.
                            PickTools.ChangePick(nToggle, PickTools.PickScope.Folder, nObject.filepath)
                            nObject.chk = nToggle
                            FolderTree.RefreshObject(nObject)
                            DupeMatch = nObject.filepath
                        End If
                    End If
                End If
            Next
            AutoChecker.AutoCheckFilesOnFolderCheck()
            UpdateCheckedCount(True)
            UpdateFileListOnSelected()

        Catch ex As Exception
            MsgBox("Error in changing matching folders: " & ex.Message)
        End Try
        Cursor = Cursors.Default

    End Sub

#End Region 'Folder Tree Events

#Region " Sorting Functions "

    Private Sub UnselectAllDuplicates_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DupesSelection_button.BackgroundImage = UnselButton.BackgroundImage
    End Sub
    ''' <summary>
    ''' autoSelected numbers the categories: 1 for duplicates, 2 for similars, 3 for dimensions and
    ''' 4 for song lengths. Each Unselect handler always shows the unselected image for its
    ''' category.
    ''' </summary>
    Private Sub SelectSmaller_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If autoSelected = 1 Then
            DupesSelection_button.BackgroundImage = SelButton.BackgroundImage
        Else
            DupesSelection_button.BackgroundImage = NormalButton.BackgroundImage
        End If
    End Sub
    Private Sub UnselectAllSimilars_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SimsSelection_button.BackgroundImage = UnselButton.BackgroundImage
    End Sub
    ''' <summary>
    ''' Same rule as above, for similars (autoSelected = 2).
    ''' </summary>
    Private Sub SelectNewer_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If autoSelected = 2 Then
            SimsSelection_button.BackgroundImage = SelButton.BackgroundImage
        Else
            SimsSelection_button.BackgroundImage = NormalButton.BackgroundImage
        End If
    End Sub
    Private Sub UnselectAllDimensions_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DimsSelection_button.BackgroundImage = UnselButton.BackgroundImage
    End Sub
    ''' <summary>
    ''' Same rule, for dimensions (autoSelected = 3).
    ''' </summary>
    Private Sub SelectLarger_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If autoSelected = 3 Then
            DimsSelection_button.BackgroundImage = SelButton.BackgroundImage
        Else
            DimsSelection_button.BackgroundImage = NormalButton.BackgroundImage
        End If
    End Sub
    Private Sub UnselectAllSongLengths_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LengthSelection_button.BackgroundImage = UnselButton.BackgroundImage
    End Sub
    ''' <summary>
    ''' Same rule, for song lengths (autoSelected = 4).
    ''' </summary>
    Private Sub SelectLongest_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If autoSelected = 4 Then
            LengthSelection_button.BackgroundImage = SelButton.BackgroundImage
        Else
            LengthSelection_button.BackgroundImage = NormalButton.BackgroundImage
        End If
    End Sub

    ''' <summary>
    ''' Resets the three criteria buttons to their base images, then swaps in the active image for
    ''' the chosen criterion. Example: SelectedIndex 1 gives indices 0, 6 and 1. Index -1 or any
    ''' value above 2 leaves all three at base.
    ''' </summary>
    Private Sub SetAutoCheckButtons()
        DupesCriteria_button.ImageIndex = 0
        SimsCriteria_button.ImageIndex = 2
        DimsCriteria_button.ImageIndex = 1


        Select Case SelectionCriteria.SelectedIndex
            Case 0
                DupesCriteria_button.ImageIndex = 5
            Case 1
                SimsCriteria_button.ImageIndex = 6
            Case 2
                DimsCriteria_button.ImageIndex = 7
        End Select


    End Sub
    Private Sub SelectionCriteria_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetAutoCheckButtons()
    End Sub

#End Region 'Sort Functions

#Region " Duplicate Options "

    ''' <summary>
    ''' While ToggleMP3 is checked, the six same and similar tag options for album, artist and title
    ''' are disabled. Unchecking it enables all six again.
    ''' </summary>
    Private Sub UnselectMP3Suffix_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ToggleMP3.Checked = True Then
            SameAlbumMP3.Enabled = False
            SameArtistMP3.Enabled = False
            SameTitleMP3.Enabled = False
            SimilarAlbumMP3.Enabled = False
            SimilarArtistMP3.Enabled = False
            SimilarTitleMP3.Enabled = False
        Else
            SameAlbumMP3.Enabled = True
            SameArtistMP3.Enabled = True
            SameTitleMP3.Enabled = True
            SimilarAlbumMP3.Enabled = True
            SimilarArtistMP3.Enabled = True
            SimilarTitleMP3.Enabled = True
        End If
    End Sub

#End Region 'Duplicate Options

#Region " File Tools "

    Private Sub ClearAlerts_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Alerts.RunClear("")
    End Sub
    Private Sub ProAlertWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Alerts.RunShowAlerts()
    End Sub

    ''' <summary>
    ''' Opens the file tool menu 5 pixels right of and below the ribbon's top-left corner.
    ''' </summary>
    Private Sub ProFileMove_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileTool.Show(Ribbon_Main, 5, 5)
    End Sub

    Private Sub ProFileMoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each RunFileContextS call passes True, then the inverse of the performance-mode
        ' checkbox. Paired handlers share the mode string and differ only in the fourth argument,
        ' True or False.
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602233895), False, "", "")
    End Sub
    Private Sub ProFileMoveAllUncheck_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232558), True, "", "")
    End Sub
    Private Sub ProFileMoveAllThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232558), False, "", "")
    End Sub
    Private Sub ProFileMoveAllBut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232562), True, "", "")
    End Sub
    Private Sub ProFileMoveAllButThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232562), False, "", "")
    End Sub
    Private Sub ProFileMoveUnmatched_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232454), True, "", "")
    End Sub
    Private Sub ProFileMoveUnmatchedThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232454), False, "", "")
    End Sub
    Private Sub ProFileMoveUnmatchedTWC_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The TWC pair adds a fifth string argument; otherwise it follows the same True/False
        ' pairing.
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232459), True, EncodedStrings.GetString(-1602232476), "")
    End Sub
    Private Sub ProFileMoveUnmatchedThisTWC_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232459), False, EncodedStrings.GetString(-1602232476), "")
    End Sub
    Private Sub ProFileMoveUnmatchedRem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' These two handlers call RunFileContext rather than RunFileContextS, with the same
        ' argument layout as the others.
        FileActions.RunFileContext(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602233865), True, EncodedStrings.GetString(-1602232476), "")
    End Sub
    Private Sub ProFileMoveUnmatchedThisRem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContext(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602233865), False, EncodedStrings.GetString(-1602232476), "")
    End Sub
    Private Sub ProFileCopyAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232495), True, "", "")
    End Sub
    Private Sub ProFileCopyUnchecked_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232510), True, "", "")
    End Sub
    Private Sub ProFileCopyChecked_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232396), True, "", "")
    End Sub
    Private Sub ProFileCopyTo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The CopyTo pair passes a sixth string argument and leaves the fifth empty.
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232410), True, "", EncodedStrings.GetString(-1602232439))
    End Sub
    Private Sub ProFileCopyToThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FileActions.RunFileContextS(True, Not PerfModeCheck.Checked, EncodedStrings.GetString(-1602232410), False, "", EncodedStrings.GetString(-1602232439))
    End Sub


    ''' <summary>
    ''' Reuses the single default form instance. A hidden form is shown owned by this window, and a
    ''' visible one is only brought to focus.
    ''' </summary>
    Private Sub ProFileCopyFilesFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not My.Forms.FileCopyForm.Visible Then
            My.Forms.FileCopyForm.Show(Me)
        Else
            My.Forms.FileCopyForm.Focus()
        End If
    End Sub
    Private Sub ProFileMoveFilesFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not My.Forms.FileMoveForm.Visible Then
            My.Forms.FileMoveForm.Show(Me)
        Else
            My.Forms.FileMoveForm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens FileMoveForm, the same form as ProFileMoveFilesFolder, using the same show-or-focus
    ''' rule.
    ''' </summary>
    Private Sub ProFileBatchRename_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not My.Forms.FileMoveForm.Visible Then
            My.Forms.FileMoveForm.Show(Me)
        Else
            My.Forms.FileMoveForm.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens FileCopyForm using the same show-or-focus rule.
    ''' </summary>
    Private Sub ProFileRenameFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not My.Forms.FileCopyForm.Visible Then
            My.Forms.FileCopyForm.Show(Me)
        Else
            My.Forms.FileCopyForm.Focus()
        End If
    End Sub

    Private Sub ProSortButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shown modally, so the main window waits until the sort form closes.
        My.Forms.SortForm.ShowDialog(Me)
    End Sub

    Private Sub StartMoveS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The move runs only after the user confirms with OK; Cancel leaves the picks untouched.
        If MsgBox(Globals.GetText(269, "", "", "") & EncodedStrings.GetString(-1602233686), MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
            PickTools.MovePicked(True, False)
        End If
    End Sub

    Private Sub ClearAlertsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Alerts.RunClear("")
    End Sub
    Private Sub ShowAlertsMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Alerts.RunShowAlerts()
    End Sub

#End Region 'File Tools

#Region " Pro Code Activation & UI "

    Private Sub ProLicenseCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' All three license handlers open the same license form with an empty argument.
        DisplayLicenseForm("")
    End Sub
    Private Sub TextBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayLicenseForm("")
    End Sub
    Private Sub NewLicPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisplayLicenseForm("")
    End Sub
    Public Sub ShowProInfo()
    End Sub

#End Region 'Pro Code Activation & UI

#Region " Background Worker "

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' The loader runs first on the worker thread. After DoWork returns, the completed handler
        ' calls it again with True.
        BackgroundLoader.Run()
    End Sub
    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        BackgroundLoader.Run(True)
    End Sub


#End Region 'Background Worker

#Region " Help and Tutorials "

    Private Sub MyPrefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every help handler opens the same help file at a topic ID. Only the topic string differs
        ' between them.
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232336))
    End Sub

    Private Sub PreferencesHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232341))
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232346))
    End Sub

    Private Sub ScanHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232367))
    End Sub

    Private Sub ResultsHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232372))
    End Sub

    Private Sub FileToolsHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232377))
    End Sub

    Private Sub FiltersHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232782))
    End Sub

    Private Sub AutoCheckHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Help.ShowHelp(Me, EncodedStrings.GetString(-1602238732), HelpNavigator.TopicId, EncodedStrings.GetString(-1602232787))
    End Sub

#End Region 'Help and Tutorials

#Region " OlVListView + ListView "

    '---OlvListView---
    Private Sub DuplicateFiles_FormatRow(ByVal sender As Object, ByVal e As BrightIdeasSoftware.FormatRowEventArgs)
        ' Highlighted rows get the action border color and all other rows the alternate back
        ' color. Checked rows get the highlighted font; unchecked rows get no font assignment
        ' here.
        Dim nItem As DuplicateRow = e.Model
        If nItem.highlighted Then
            e.Item.BackColor = Globals.ActionBorderColor
        Else
            e.Item.BackColor = Globals.BackColorAlternate
        End If
        If nItem.chk = True Then
            e.Item.Font = Globals.ActionHighlightedFont
        End If
    End Sub
    Private Sub DuplicateFiles_BeforeSorting(ByVal sender As Object, ByVal e As BrightIdeasSoftware.BeforeSortingEventArgs)
        'remove any selections
        DuplicateFiles.SelectedIndices.Clear()
        Dim nDataSource As DuplicateDataSource = DuplicateFiles.VirtualListDataSource
        ' When a resort is pending, the data source requeries and the list is rebuilt from its
        ' order. The column sort is then cancelled so the list does not apply its own sort on top.
        ' Without a pending resort, sorting continues normally.
        If nDataSource.resortPending = True Then
            nDataSource.resortPending = False

            nDataSource.Requery()
            'Then sort
            DuplicateFiles.BuildList()
            nDataSource = Nothing

            'no need for it to go back to default sort so cancel
            e.Canceled = True
        End If

    End Sub


    '---ListView---
    'pop the filter
    Private Sub LockList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs the filter, then returns keyboard focus to the results list.
        DoFilter()
        DuplicateFiles.Focus()
    End Sub
    ''' <summary>
    ''' Applies the filter chosen in FilterSelection, but only while FilterButton is enabled. It
    ''' shows busy text, requeries the data source, rebuilds the list and reports the new row count.
    ''' The label and cursor are reset after the Try, so they recover even when the filter throws.
    ''' </summary>
    Public Sub DoFilter()
        Cursor = Cursors.WaitCursor
        Try
            If FilterButton.Enabled Then
                AutoCheckLabel.Text = Globals.GetText(182, "", "", "")
                ' Repaints now so the busy text shows before the requery, which runs on the UI
                ' thread.
                Refresh()
                Dim nDataSource As DuplicateDataSource = DuplicateFiles.VirtualListDataSource
                ' Clearing resortPending stops BeforeSorting from running a second requery for
                ' this rebuild.
                nDataSource.resortPending = False
                nDataSource.filterIndex = FilterSelection.SelectedIndex
                nDataSource.Requery()

                DuplicateFiles.BuildList()

                CheckedText.Visible = False
                FilteredText.Text = Globals.GetText(377, CStr(nDataSource.GetObjectCount), "", "")

                nDataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox("filter error" & ex.Message)
        End Try
        AutoCheckLabel.Text = Globals.GetText(5, "", "", "")
        Cursor = Cursors.Arrow
    End Sub
    Private Sub FilterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoFilter()
    End Sub
    Private Sub OpenFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenSelectedFiles()
    End Sub
    Private Sub DuplicateFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The selected-count label is shown only while at least one row is selected.
        Dim nTotal As Integer = DuplicateFiles.SelectedIndices.Count
        If nTotal > 0 Then
            SelectedText.Text = Globals.GetText(278, CStr(nTotal), "", "")
            SelectedText.Visible = True
        Else
            SelectedText.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Renames the edited file inside its own folder. The edit is cancelled if the new name is
    ''' empty, matches the focused item's text, or was already cancelled. The data source is updated
    ''' only after the disk move succeeds. Any failure shows a message and cancels the edit, so the
    ''' cell keeps its old text.
    ''' </summary>
    Private Sub DuplicateFiles_CellEditFinishing(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)
        Try
            Dim newValue As String = e.NewValue.ToString
            If newValue = String.Empty Or newValue = DuplicateFiles.FocusedItem.Text Or e.Cancel Then
                e.Cancel = True
            Else

                ' The row being edited is taken from the edit event.
                Dim nRow As DuplicateRow = e.RowObject
                Dim oFile As String = System.IO.Path.Combine(nRow.folder_name, nRow.filename)
                Dim nFile As String = System.IO.Path.Combine(nRow.folder_name, newValue)

                Try
                    Try
                        Dim inFile As New IO.FileInfo(oFile)
                        ' If a plain move fails, LongPath.TryMove retries with both paths
                        ' prefixed. If that also fails, the first error's message is rethrown to
                        ' the handler below.
                        inFile.MoveTo(nFile)
                    Catch ex As Exception
                        If Not LongPath.TryMove("extentended path?" & oFile, "extentended path?" & nFile) Then
                            Throw New Exception(ex.Message)
                        End If
                    End Try

                    Dim nDataSource As DuplicateDataSource = DuplicateFiles.VirtualListDataSource
                    ' The data source is updated by pathid so the row shows the new filename
                    ' without requerying.
                    nDataSource.RenameItem(nRow.pathid, newValue)

                Catch ex As Exception
                    MsgBox(ex.Message)
                    e.Cancel = True
                End Try
            End If
        Catch ex As Exception
            MsgBox("Renaming not supported right now" & ex.Message)
        End Try


    End Sub
    Private Sub DuplicateFiles_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+Alt+Enter opens the path, and Enter with neither Ctrl nor Alt starts an edit.
        ' Ctrl+Enter or Alt+Enter alone matches neither test.
        If e.KeyCode = Keys.Enter And e.Control And e.Alt Then
            OpenPath()
        End If
        If e.KeyCode = Keys.Enter And Not (e.Control Or e.Alt) Then
            'Enable Edit
            DuplicateFiles_Edit()
        End If

        If e.KeyCode = Keys.Delete Then
            ' Delete calls ChangePick with True and False.
            PickTools.ChangePick(True, False)
        End If

        ' With Scroll Lock on, the arrow keys shift the view one row instead of relying on the
        ' selection. Up stops at the first row.
        If Control.IsKeyLocked(Keys.Scroll) Then

            If e.KeyCode = Keys.Down Then
                e.Handled = True
                DuplicateFiles.TopItemIndex += 1
            End If

            If e.KeyCode = Keys.Up Then
                e.Handled = True
                If DuplicateFiles.TopItemIndex > 0 Then
                    DuplicateFiles.TopItemIndex -= 1
                End If
            End If

        End If


    End Sub


#End Region 'OlVListView + ListView

End Class
