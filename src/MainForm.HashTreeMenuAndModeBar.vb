' Drives the main form's right-click menu, pane bar, run start and help menus around the file
' tree, with SQLite used only to trace an item's parent chain. The context menu shows items based
' on the selected FileNode objects' Kind, ItemLine and HasChildren; its handlers then act on the
' same selection by copying paths, launching paths, setting check states, showing properties or
' jumping to a related tree node. Ctrl+Tab and the pane hover handlers both read the shared
' CurrentMode, and mode changes go through ChangeFormMode. A run goes through RunOperation in a
' fixed order: switch pane, run the startup script, ResetState, optionally BeginLoad, then
' RebuildList.
Imports System.Data.SQLite

Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Load and resize stuff"
    ' set which context menu items are shown for the selection
    Private Sub ContextMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu.Opening
        ' With more than one row selected, only AddFolder, GoToMatch, Preview, Copy and Paste can
        ' show. AddFolder and GoToMatch appear as soon as one selected node has a Kind other than
        ' 1 and an ItemLine of 0 or more.
        If DuplicateFolderTree.SelectedObjects.Count > 1 Then
            ContextAddFolderMenuItem.Visible = False
            ContextGoToMatchMenuItem.Visible = False
            For Each literation1 As FileTreeHelper.FileNode In DuplicateFolderTree.SelectedObjects
                ' In VB, comparisons bind tighter than Not, and Not binds tighter than And, so
                ' this reads (Kind <> 1) And (ItemLine > -1).
                If Not literation1.Kind = 1 And literation1.ItemLine > -1 Then
                    ContextAddFolderMenuItem.Visible = True
                    ContextGoToMatchMenuItem.Visible = True
                    Exit For
                End If
            Next
            ContextRemoveMenuItem.Visible = False
            ContextRenameMenuItem.Visible = False
            ContextPreviewMenuItem.Visible = True
            ContextClipboardMenuItem.Visible = False
            ContextDeleteMenuItem.Visible = False
            ContextCopyMenuItem.Visible = True
            ContextPasteMenuItem.Visible = True
        Else
            ' A selection of zero or one row ends up here, so SelectedObject is either the single
            ' node or Nothing.
            Dim SelectedItemObject As FileTreeHelper.FileNode = CType(DuplicateFolderTree.SelectedObject, FileTreeHelper.FileNode) ' find item in listview
            If SelectedItemObject Is Nothing = False Then
                ContextDeleteMenuItem.Visible = False
                ' Delete is offered only for Kind 2 nodes. Example: a Kind 2 node with ItemLine 4
                ' and no children shows Delete, Remove, Rename, Preview, AddFolder, GoToMatch,
                ' Clipboard and Paste, and hides Copy.
                If SelectedItemObject.Kind = 2 Then ContextDeleteMenuItem.Visible = True
                ' Paste shows for every single node, while Copy needs the node to have children.
                If SelectedItemObject.HasChildren Then
                    ContextCopyMenuItem.Visible = True
                    ContextPasteMenuItem.Visible = True
                Else
                    ContextCopyMenuItem.Visible = False
                    ContextPasteMenuItem.Visible = True
                End If
                ' Kind 1 nodes hide Remove, Rename and Preview. AddFolder, GoToMatch and Clipboard
                ' also need ItemLine to be above -1.
                ContextRemoveMenuItem.Visible = Not (SelectedItemObject.Kind = 1)
                ContextRenameMenuItem.Visible = Not (SelectedItemObject.Kind = 1)
                ContextPreviewMenuItem.Visible = Not (SelectedItemObject.Kind = 1)
                ContextAddFolderMenuItem.Visible = Not (SelectedItemObject.Kind = 1) And (SelectedItemObject.ItemLine > -1)
                ContextGoToMatchMenuItem.Visible = Not (SelectedItemObject.Kind = 1) And (SelectedItemObject.ItemLine > -1)
                ContextClipboardMenuItem.Visible = Not (SelectedItemObject.Kind = 1) And (SelectedItemObject.ItemLine > -1)
                SelectedItemObject = Nothing
            Else
                ' With no row selected, every item that this handler manages is hidden.
                ContextRemoveMenuItem.Visible = False
                ContextRenameMenuItem.Visible = False
                ContextPreviewMenuItem.Visible = False
                ContextAddFolderMenuItem.Visible = False
                ContextGoToMatchMenuItem.Visible = False
                ContextClipboardMenuItem.Visible = False
                ContextDeleteMenuItem.Visible = False
                ContextCopyMenuItem.Visible = False
                ContextPasteMenuItem.Visible = False
            End If
        End If
        ' Runs after all visibility changes, so the separators are tidied against the final set of
        ' visible items.
        AppUtils.TidySeparators(ContextMenu)
    End Sub

    ''' <summary>
    ''' Joins the RawPath of each selected node that is not Kind 1, inserting the decoded separator
    ''' between entries but not before the first one.
    ''' </summary>
    Private Sub CopySelectedNames(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextClipboardMenuItem.Click ' copy full path
        Try
            If DuplicateFolderTree.SelectedObjects Is Nothing = False Then
                Dim TextToAdd As String = String.Empty
                For Each literationitemx As FileTreeHelper.FileNode In DuplicateFolderTree.SelectedObjects
                    If Not literationitemx.Kind = 1 Then
                        If Not TextToAdd = String.Empty Then TextToAdd &= StringDecoder.Decode(-151137323)
                        TextToAdd &= literationitemx.RawPath
                    End If
                Next
                ' If nothing qualifies, the clipboard is left unchanged. Any exception, for
                ' example a busy clipboard, is swallowed without a message.
                If Not TextToAdd = String.Empty Then Clipboard.SetText(TextToAdd)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Starts whatever the selected node's RawPath points to through AppUtils.StartProcess, passing
    ''' False. Failures are ignored silently.
    ''' </summary>
    Private Sub OpenItemFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextRenameMenuItem.Click
        Try
            Dim SelectedItemObject As FileTreeHelper.FileNode = CType(DuplicateFolderTree.SelectedObject, FileTreeHelper.FileNode) ' find item in listview
            If SelectedItemObject Is Nothing = False Then
                AppUtils.StartProcess(SelectedItemObject.RawPath, False)
            End If
        Catch
        End Try
    End Sub

    'goto the item that matches this item
    Private Sub NavigateToRelatedItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextGoToMatchMenuItem.Click
        ' The reader and command are declared outside the Try so that Finally can close them if a
        ' query throws partway through.
        Dim dbRead As SQLiteDataReader = Nothing
        Dim dbCom As SQLiteCommand = Nothing
        Dim item2 As Integer
        Dim FoundItemToSelect As Boolean
        Try
            Dim SelectedItemObject As FileTreeHelper.FileNode = CType(DuplicateFolderTree.SelectedObject, FileTreeHelper.FileNode) ' find item in listview
            If SelectedItemObject Is Nothing = False Then
                dbCom = New SQLiteCommand()
                dbCom = Database.MainConnection.CreateCommand()
                ' item1 starts as the selected node's ItemLine and is replaced only when the walk
                ' reads a non-null value from the first named column.
                Dim item1 As Integer = SelectedItemObject.ItemLine
                dbCom.CommandText = StringDecoder.Decode(-151135532) & CStr(SelectedItemObject.Id)
                dbRead = dbCom.ExecuteReader
                dbRead.Read()
                ' The first query maps the selected node's Id to the starting row. If it returns
                ' no row, Item(0) throws and the Catch shows the exception text.
                item2 = CInt(dbRead.Item(0))
                dbRead.Close()
                'find top dir of this item
                Dim TopFound As Boolean = False
                ' The loop follows links from row to row. ItemLevel keeps the row one step below
                ' the current one, and item1 keeps the first column of the latest row read.
                Dim ItemLevel As Integer = item2
                Do Until TopFound
                    dbCom.CommandText = StringDecoder.Decode(-151135588) & CStr(item2)
                    dbRead = dbCom.ExecuteReader
                    dbRead.Read()
                    ' The walk stops when the first named column is null or the second equals -1.
                    ' Or evaluates both sides, so the second column is converted even when the
                    ' first is null. Example: start 12 with row (3, 20), then row 20 holds (3,
                    ' -1), giving ItemLevel 12 and item1 3.
                    If dbRead.Item(StringDecoder.Decode(-151135915)) Is DBNull.Value Or CInt(dbRead.Item(StringDecoder.Decode(-151148969))) = -1 Then
                        TopFound = True
                        If Not dbRead.Item(StringDecoder.Decode(-151135915)) Is DBNull.Value Then
                            item1 = CInt(dbRead.Item(StringDecoder.Decode(-151135915)))
                        End If
                    Else
                        ItemLevel = item2
                        item2 = CInt(dbRead.Item(StringDecoder.Decode(-151148969)))
                        item1 = CInt(dbRead.Item(StringDecoder.Decode(-151135915)))
                    End If
                    dbRead.Close()
                Loop
                ' The command is disposed here, and Finally disposes it again.
                dbCom.Dispose()
                'find listviewitem matching this item
                FoundItemToSelect = False
                ' Searches the top-level objects for the one whose ItemLine equals item1, then
                ' looks among its children for the Id saved in ItemLevel.
                For Each LoopItem As FileTreeHelper.FileNode In DuplicateFolderTree.Objects
                    If LoopItem.ItemLine = item1 Then

                        DuplicateFolderTree.Expand(LoopItem) 'expand to reveal item

                        'loop through children and find matching item
                        For Each LoopChildItem As FileTreeHelper.FileNode In DuplicateFolderTree.GetChildren(LoopItem)
                            ' The inner loop does not exit on a match, so every child with that Id
                            ' is expanded, scrolled into view and selected.
                            If LoopChildItem.Id = ItemLevel Then
                                DuplicateFolderTree.Expand(LoopChildItem)
                                DuplicateFolderTree.EnsureModelVisible(LoopChildItem)

                                DuplicateFolderTree.SelectObject(LoopChildItem, True) ' select in listview
                                FoundItemToSelect = True
                            End If
                        Next

                        ' If no child matches, the parent row itself is revealed and selected so
                        ' the jump still lands somewhere.
                        If FoundItemToSelect = False Then
                            DuplicateFolderTree.EnsureModelVisible(LoopItem)
                            DuplicateFolderTree.SelectObject(LoopItem, True) ' select in listview
                            FoundItemToSelect = True
                        End If
                    End If
                    ' Stops at the first top-level row that matches item1, whether or not one of
                    ' its children matched.
                    If FoundItemToSelect Then Exit For
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If dbRead IsNot Nothing Then dbRead.Close()
            If dbCom IsNot Nothing Then dbCom.Dispose()
        End Try
    End Sub

    Private Sub ShowFileProperties()
        Try
            Dim SelectedItemObject As FileTreeHelper.FileNode = CType(DuplicateFolderTree.SelectedObject, FileTreeHelper.FileNode) ' find item in listview
            If SelectedItemObject Is Nothing = False Then
                ' Rebuilds the form handle from its 32-bit value before passing it as the owner
                ' window for the properties dialog.
                Dim h As System.IntPtr = New System.IntPtr(Me.Handle.ToInt32())
                PropertiesDialog.ShowProperties(SelectedItemObject.RawPath, h)
            End If
        Catch
            ' Any failure, including a missing selection path, ends with a single fixed decoded
            ' message and no exception text.
            MsgBox(StringDecoder.Decode(-151137276))
        End Try
    End Sub

    Private Sub OnPropertiesButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowFileProperties()
    End Sub

    ''' <summary>
    ''' The menu entry and the toolbar button share one path through ShowFileProperties.
    ''' </summary>
    Private Sub OnPropertiesMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEntry55.Click, button1.Click
        ShowFileProperties()
    End Sub

    ' listview column click
    Private Sub ResultsListView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles GetFolderListView.ColumnClick
        Try
            Cursor = Cursors.WaitCursor 'change cursor
            ' Sorts GetFolderListView by the clicked column with the flags False and True.
            ListViewSortHelper.SortListViewColumn(GetFolderListView, e.Column, False, True)
        Catch
            MsgBox(StringDecoder.Decode(-151135944)) ' can't sort
        End Try
        ' The cursor is reset outside the Try, so it is restored whether the sort succeeded or
        ' showed its error.
        Cursor = Cursors.Default
    End Sub

#End Region

#Region "Listview Right-Click Menu Options"

    ''' <summary>
    ''' Handles the Preview menu item by passing each selected node to ApplyCheckState with True,
    ''' True. Null entries are skipped.
    ''' </summary>
    Private Sub EnableSelectedItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextPreviewMenuItem.Click
        Try
            ' The upper bound is computed once when the loop starts. An exception on any node
            ' stops the loop and shows the decoded prefix with the message.
            For a As Integer = 0 To (DuplicateFolderTree.SelectedObjects.Count - 1)
                If DuplicateFolderTree.SelectedObjects(a) Is Nothing = False Then
                    FileTreeHelper.ApplyCheckState((CType(DuplicateFolderTree.SelectedObjects(a), FileTreeHelper.FileNode)), True, True)
                End If
            Next
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135997) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of EnableSelectedItems for the Remove menu item, passing False instead of True as the
    ''' check state.
    ''' </summary>
    Private Sub DisableSelectedItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextRemoveMenuItem.Click
        Try
            For a As Integer = 0 To (DuplicateFolderTree.SelectedObjects.Count - 1)
                If DuplicateFolderTree.SelectedObjects(a) Is Nothing = False Then
                    FileTreeHelper.ApplyCheckState((CType(DuplicateFolderTree.SelectedObjects(a), FileTreeHelper.FileNode)), False, True)
                End If
            Next
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135764) & ex.Message)
        End Try
    End Sub

    'KeyDown - Ctrl+Tab moves to the next tab, Ctrl+Shift+Tab to the previous one
    Private Sub KeyDown_DefaultViewer(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' And is evaluated after =, so this means Control held and key is Tab.
        If e.Control And e.KeyCode = Keys.Tab Then
            ' The exact-type check skips the shortcut while a TabControl has focus, leaving
            ' Ctrl+Tab to that control. A subclass of TabControl does not match.
            If Not Me.ActiveControl.GetType Is GetType(TabControl) Then

                Dim NewTab As ViewMode
                ' The forward cycle is Page1, Page2, Page5, Page3, Page6, Page4 and back to Page1;
                ' Shift walks it in reverse. When PreviewLayout is hidden, Page5 jumps straight to
                ' Page1 and skips Page3, Page6 and Page4. When GetFooterLayout is hidden, Page6 is
                ' skipped.
                Select Case CurrentMode
                    Case ViewMode.Page1
                        If e.Shift Then
                            If PreviewLayout.Visible Then
                                NewTab = ViewMode.Page4
                            Else
                                NewTab = ViewMode.Page5
                            End If
                        Else
                            NewTab = ViewMode.Page2
                        End If
                    Case ViewMode.Page2
                        If e.Shift Then
                            NewTab = ViewMode.Page1
                        Else
                            NewTab = ViewMode.Page5
                        End If
                    Case ViewMode.Page5
                        If e.Shift Then
                            NewTab = ViewMode.Page2
                        Else
                            If PreviewLayout.Visible Then
                                NewTab = ViewMode.Page3
                            Else
                                NewTab = ViewMode.Page1
                            End If
                        End If
                    Case ViewMode.Page3
                        If e.Shift Then
                            NewTab = ViewMode.Page5
                        Else
                            If GetFooterLayout.Visible Then
                                NewTab = ViewMode.Page6
                            Else
                                NewTab = ViewMode.Page4
                            End If
                        End If
                    Case ViewMode.Page6
                        If e.Shift Then
                            NewTab = ViewMode.Page3
                        Else
                            NewTab = ViewMode.Page4
                        End If
                    Case ViewMode.Page4
                        If e.Shift Then
                            If GetFooterLayout.Visible Then
                                NewTab = ViewMode.Page6
                            Else
                                NewTab = ViewMode.Page3
                            End If
                        Else
                            NewTab = ViewMode.Page1
                        End If
                End Select
                ' Passes False for the second argument, the same value RunOperation uses when it
                ' switches panes.
                ChangeFormMode(NewTab, False)
            End If
        End If
    End Sub

    Private Sub ShowDefaultBackground(sender As Object, e As EventArgs) Handles Panel_Mode.MouseEnter
        ' The hover image is applied only while ExportWorker is idle. Panel_Mode events change
        ' FirstPaneButton's image, not the panel's own.
        If Not ExportWorker.IsBusy = True Then FirstPaneButton.BackgroundImage = ImageResources.Image136
    End Sub
    ''' <summary>
    ''' On leave, the image is restored based on CurrentMode alone, even while ExportWorker is busy.
    ''' </summary>
    Private Sub ShowPaneOneBackground(sender As Object, e As EventArgs) Handles Panel_Mode.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page1 Then
            FirstPaneButton.BackgroundImage = ImageResources.Image132
        Else
            FirstPaneButton.BackgroundImage = ImageResources.Image134
        End If
    End Sub

    Private Sub ShowPaneTwoIdleBackground(sender As Object, e As EventArgs) Handles MainLayout.MouseEnter
        If Not ExportWorker.IsBusy = True Then
            ' UseAltBackground swaps in the second image set for this pane, and in the matching
            ' handlers for pane five.
            If UseAltBackground Then
                GetMainLayout.BackgroundImage = ImageResources.Image136
            Else
                GetMainLayout.BackgroundImage = ImageResources.Image135
            End If
        End If
    End Sub
    Private Sub ShowPaneTwoBackground(sender As Object, e As EventArgs) Handles MainLayout.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page2 Then
            If UseAltBackground Then
                GetMainLayout.BackgroundImage = ImageResources.Image132
            Else
                GetMainLayout.BackgroundImage = ImageResources.Image131
            End If
        Else
            If UseAltBackground Then
                GetMainLayout.BackgroundImage = ImageResources.Image134
            Else
                GetMainLayout.BackgroundImage = ImageResources.Image133
            End If
        End If
    End Sub

    ''' <summary>
    ''' Panes three, four and six have no alternate image set and always use the same hover image.
    ''' </summary>
    Private Sub ShowPaneThreeIdleBackground(sender As Object, e As EventArgs) Handles PreviewLayout.MouseEnter
        If Not ExportWorker.IsBusy = True Then PreviewLayout.BackgroundImage = ImageResources.Image135
    End Sub
    Private Sub ShowPaneThreeBackground(sender As Object, e As EventArgs) Handles PreviewLayout.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page3 Then
            PreviewLayout.BackgroundImage = ImageResources.Image131
        Else
            PreviewLayout.BackgroundImage = ImageResources.Image133
        End If
    End Sub

    ''' <summary>
    ''' Same hover rule as pane three, applied to the thumbnail layout.
    ''' </summary>
    Private Sub ShowPaneFourIdleBackground(sender As Object, e As EventArgs) Handles GetThumbnailLayout.MouseEnter
        If Not ExportWorker.IsBusy = True Then GetThumbnailLayout.BackgroundImage = ImageResources.Image135
    End Sub
    ''' <summary>
    ''' Restores the selected or unselected image depending on whether CurrentMode is Page4.
    ''' </summary>
    Private Sub ShowPaneFourBackground(sender As Object, e As EventArgs) Handles GetThumbnailLayout.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page4 Then
            GetThumbnailLayout.BackgroundImage = ImageResources.Image131
        Else
            GetThumbnailLayout.BackgroundImage = ImageResources.Image133
        End If
    End Sub

    ''' <summary>
    ''' Same as pane two, but for the toolbar layout and Page5.
    ''' </summary>
    Private Sub ShowPaneFiveIdleBackground(sender As Object, e As EventArgs) Handles GetToolbarLayout.MouseEnter
        If Not ExportWorker.IsBusy = True Then
            If UseAltBackground Then
                GetToolbarLayout.BackgroundImage = ImageResources.Image136
            Else
                GetToolbarLayout.BackgroundImage = ImageResources.Image135
            End If
        End If
    End Sub
    Private Sub ShowPaneFiveBackground(sender As Object, e As EventArgs) Handles GetToolbarLayout.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page5 Then
            If UseAltBackground Then
                GetToolbarLayout.BackgroundImage = ImageResources.Image132
            Else
                GetToolbarLayout.BackgroundImage = ImageResources.Image131
            End If
        Else
            If UseAltBackground Then
                GetToolbarLayout.BackgroundImage = ImageResources.Image134
            Else
                GetToolbarLayout.BackgroundImage = ImageResources.Image133
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles FooterLayout events but paints GetFooterLayout.
    ''' </summary>
    Private Sub ShowPaneSixIdleBackground(sender As Object, e As EventArgs) Handles FooterLayout.MouseEnter
        If Not ExportWorker.IsBusy = True Then GetFooterLayout.BackgroundImage = ImageResources.Image135
    End Sub
    Private Sub ShowPaneSixBackground(sender As Object, e As EventArgs) Handles FooterLayout.MouseLeave
        ' if selected tab
        If CurrentMode = ViewMode.Page6 Then
            GetFooterLayout.BackgroundImage = ImageResources.Image131
        Else
            GetFooterLayout.BackgroundImage = ImageResources.Image133
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets all three tabs to their unselected keys first, then overrides only the selected one.
    ''' Any index outside 0 to 2 leaves all three unselected.
    ''' </summary>
    Private Sub UpdateImageKeys()
        FirstTab.ImageKey = StringDecoder.Decode(-151137688)
        SecondTab.ImageKey = StringDecoder.Decode(-151137679)
        ThirdTab.ImageKey = StringDecoder.Decode(-151137702)
        Select Case MainTabs.SelectedIndex
            Case 0
                FirstTab.ImageKey = StringDecoder.Decode(-151137694)
            Case 1
                SecondTab.ImageKey = StringDecoder.Decode(-151137715)
            Case 2
                ThirdTab.ImageKey = StringDecoder.Decode(-151137706)
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes the tab images first, then the limit controls, whenever the selected tab changes.
    ''' </summary>
    Private Sub OnTabChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainTabs.SelectedIndexChanged
        UpdateImageKeys()
        UpdateLimitControls()
    End Sub

    Private Sub OnEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileSettingsItem.Click
        ShowEditDialog()
    End Sub

    ''' <summary>
    ''' UpdateMenuState runs after the modal dialog is disposed, so it sees any settings the dialog
    ''' saved.
    ''' </summary>
    Private Sub ShowEditDialog()
        Using SettingsDialog As New SettingsForm
            SettingsDialog.ShowDialog()
        End Using
        UpdateMenuState()
    End Sub

    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolsRefreshItem.Click
        UpdateMenuState()
    End Sub

    Private Sub OnSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionComboBox.SelectedIndexChanged
        ' Choosing entry 5 refreshes the controls, opens the settings dialog, and then refreshes
        ' them again when the dialog closes.
        If ActionComboBox.SelectedIndex = 5 Then
            UpdateMenuState()
            ShowEditDialog()
        End If
    End Sub

    ' enables the option controls
    Private Sub UpdateMenuState()
        ' And binds tighter than Or, so the controls are enabled for index 0, or for index 5 only
        ' when OpenSettingsOptionsOnly is set.
        Dim OptionsButton As Boolean = ActionComboBox.SelectedIndex = 0 Or ActionComboBox.SelectedIndex = 5 And AppSettings.OpenSettingsOptionsOnly
        ApplyButton.Enabled = OptionsButton
        ArchiveCheckBox.Enabled = OptionsButton
        ExitMenuItem.Enabled = OptionsButton
        RefreshMenuItem.Enabled = OptionsButton
        OptionsMenuItem2.Enabled = OptionsButton
        HelpMenuItem.Enabled = OptionsButton
        FilterLabel.Enabled = OptionsButton
        SortCombo.Enabled = OptionsButton
        GroupCombo.Enabled = OptionsButton
        DeletedFilesPage.Enabled = OptionsButton
        ' GetApplyButton follows index 5 alone and ignores the settings flag.
        If ActionComboBox.SelectedIndex = 5 Then
            GetApplyButton.Enabled = True
        Else
            GetApplyButton.Enabled = False
        End If
    End Sub

#Region "Start Now"
    'start now button clicked
    Private Sub OnRunClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click, fileCloseItem.Click
        RunOperation()
    End Sub

    ''' <summary>
    ''' While ExportWorker is busy, only a translated message is shown and no state changes.
    ''' </summary>
    Private Sub RunOperation()
        Try
            If ExportWorker.IsBusy = True Then
                MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
            Else
                Cursor = Cursors.WaitCursor
                ResultsListView.Visible = False
                ChangeFormMode(ViewMode.Page2, False)
                ' The startup script runs before ResetState, and loading comes after it, so a new
                ' run starts from zeroed counters and an empty tree.
                Database.RunStartupScript()
                ResetState()
                ' BeginLoad is called only when AutoRefresh is set, and only after RunByUser has
                ' been set to True.
                If AutoRefresh = True Then
                    AppSettings.RunByUser = True
                    BeginLoad(False, False, False, False)
                End If
                RebuildList()
                ChangeProgressBarState(True)
                Cursor = Cursors.Default
            End If
        Catch ex As Exception

            ' On failure the cursor is restored, but ResultsListView stays hidden and the pane
            ' switch is not undone.
            Cursor = Cursors.Default
            MsgBox(StringDecoder.Decode(-151135797)) ' error starting program

        End Try
    End Sub

    ' this sub will refresh all vars that need to be refreshed before a new run
    Public Sub ResetState()
        Try

            ' Puts the date filter back on its first entry before the counters are cleared.
            DateFilterCombo.SelectedIndex = 0
            PrimaryCount = 0
            PrimarySize = 0
            SecondaryCount = 0
            SecondarySize = 0
            ItemCount = 0
            ErrorCount = 0
            ListCountStatusLabel.Text = String.Empty
            ' Column widths are saved first, while the tree still holds the current layout, and
            ' only then is the tree cleared and reset.
            FileTreeHelper.SaveColumnWidths()
            DuplicateFolderTree.Clear()
            DuplicateFolderTree.Reset()
            AppSettings.ShownItemCount = 0
            AppSettings.GreyedItemCount = 0
            AppSettings.ItemsFound = 0
            AppSettings.FoldersFound = 0
            AppSettings.MaxFolderId = 0

            'clear arrays
            AppSettings.AllPaths = Nothing
            ' VB array bounds are upper indexes, so this creates a one-element array holding index
            ' 0, not an empty array.
            AppSettings.Chunks = New Import.Chunk(0) {}

            ' Writes the same translated text, entry 202, to all three labels.
            GetSubtitleLabel.Text = AppSettings.Translate(202, String.Empty, String.Empty)
            GetTitleLabel.Text = AppSettings.Translate(202, String.Empty, String.Empty)
            MultiResultsCountLabel.Text = AppSettings.Translate(202, String.Empty, String.Empty)

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135828) & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The three controls share the import path and pass an empty string to ImportProfileFile.
    ''' </summary>
    Private Sub OpenLinkOne(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button5.Click, fileOpenItem.Click, optionCheck2.Click
        ProfileStore.ImportProfileFile(String.Empty)
    End Sub

    Private Sub OpenLinkTwo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button6.Click, fileSaveItem.Click, optionCheck3.Click
        ProfileStore.ExportProfileFile()
    End Sub

    ''' <summary>
    ''' Opens the search form as an owned, non-modal window. If it is already visible it is only
    ''' brought into focus, so repeated clicks never open a second copy.
    ''' </summary>
    Public Sub ShowSearchPanel()
        If Not ColumnSearchForm.Visible Then
            ColumnSearchForm.Show(Me)
        Else
            ColumnSearchForm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same show-or-focus rule as ShowSearchPanel, applied to the folder picker form.
    ''' </summary>
    Public Sub ShowFilterPanel()
        If Not FolderPickerForm.Visible Then
            FolderPickerForm.Show(Me)
        Else
            FolderPickerForm.Focus()
        End If
    End Sub

    Public Sub ConfirmAndExecuteAction()
        ' Only OK starts the mark request. The request covers the base block only when the current
        ' mode is Page6.
        If MsgBox(AppSettings.Translate(269, String.Empty, String.Empty) & StringDecoder.Decode(-151135817), MsgBoxStyle.Question + MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Ok Then
            Dim BaseBlock As Boolean = (CurrentMode = ViewMode.Page6)
            ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.Settings, String.Empty, False, BaseBlock, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.StartHere, True, False, False, False)
        End If
    End Sub

    Private Sub OnFilterPanelClick(sender As Object, e As EventArgs) Handles toolsScanItem.Click
        ShowFilterPanel()
    End Sub

    Private Sub OnSearchPanelClick(sender As Object, e As EventArgs) Handles searchMenuItem.Click
        ShowSearchPanel()
    End Sub

    Private Sub OpenLinkOneMenu(sender As Object, e As EventArgs) Handles MenuEntry13.Click
        ProfileStore.ImportProfileFile(String.Empty)
    End Sub

    Private Sub OpenLinkTwoMenu(sender As Object, e As EventArgs) Handles MenuEntry14.Click
        ProfileStore.ExportProfileFile()
    End Sub

    ''' <summary>
    ''' The click runs ShowLicenseDialog with an empty argument.
    ''' </summary>
    Private Sub OnSearchTextChanged(sender As Object, e As EventArgs) Handles optionCheck9.Click
        ShowLicenseDialog(String.Empty)
    End Sub

    Private Sub OnSearchSubmit(sender As Object, e As EventArgs) Handles MenuEntry21.Click
        ShowLicenseDialog(String.Empty)
    End Sub

    Public Sub OnLoadPlaceholder()
    End Sub

    ''' <summary>
    ''' Runs on the worker's background thread, so it must not touch form controls.
    ''' </summary>
    Private Sub CheckUpdates_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles UpdateCheckWorker.DoWork
        UpdateChecker.FetchLatestVersion()
    End Sub

    ''' <summary>
    ''' RunWorkerCompleted fires after DoWork ends, even if DoWork threw, so CheckForUpdate(True)
    ''' runs in either case.
    ''' </summary>
    Private Sub CheckUpdates_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles UpdateCheckWorker.RunWorkerCompleted
        UpdateChecker.CheckForUpdate(True)
    End Sub

    Private Sub ShowHelpIndex(sender As Object, e As EventArgs) Handles menuItem2.Click
        ' Each help item opens the help file named by AppInfo.ReleaseTag at the topic ID given by
        ' its own decoded string.
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151135857))
    End Sub

    Private Sub ShowHelpSearch(sender As Object, e As EventArgs) Handles menuItem3.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151135847))
    End Sub

    Private Sub ShowHelpContents(sender As Object, e As EventArgs) Handles menuItem4.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151135854))
    End Sub

    Private Sub ShowHelpTroubleshooting(sender As Object, e As EventArgs) Handles secondMenuItem1.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136145))
    End Sub

    Private Sub ShowHelpFaq(sender As Object, e As EventArgs) Handles secondMenuItem2.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136135))
    End Sub

    Private Sub ShowHelpGlossary(sender As Object, e As EventArgs) Handles secondMenuItem3.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136142))
    End Sub

    Private Sub ShowHelpShortcuts(sender As Object, e As EventArgs) Handles scanMenuItem.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136180))
    End Sub

    Private Sub ShowHelpAbout(sender As Object, e As EventArgs) Handles scanMenuItem2.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136167))
    End Sub

    Private Sub ShowContextHelp(sender As Object, e As EventArgs) Handles scanHelpButton.Click
        ' The topic depends on the mode, with Page6 getting its own topic.
        If CurrentMode = ViewMode.Page6 Then
            Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136174))
        Else
            Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136209))
        End If
    End Sub

    Private Sub ShowHelpUpdates(sender As Object, e As EventArgs) Handles _menuItem15.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151136200))
    End Sub

    Private Sub FormatRowColors(sender As Object, e As BrightIdeasSoftware.FormatRowEventArgs) Handles objectListView.FormatRow
        Try
            ' Without grouping and without HighlightSelected, each row with a filename is colored
            ' by its Selected flag. Rows with no filename keep their default color.
            If Not GroupingEnabled Then
                If Not HighlightSelected Then
                    Dim RowEntry As MediaEntry = CType(e.Model, MediaEntry)
                    If RowEntry.filename IsNot Nothing Then
                        If RowEntry.Selected Then
                            e.Item.BackColor = AppSettings.HighlightColor
                        Else
                            e.Item.BackColor = AppSettings.AlternateColor
                        End If
                    End If
                End If
            ElseIf IsFullyExpanded AndAlso SearchText <> String.Empty AndAlso ColumnSearchForm2.CheckedColumns.Contains(StringDecoder.Decode(-151144448)) AndAlso e.Item.Text.IndexOf(SearchText, StringComparison.OrdinalIgnoreCase) >= 0 Then
                e.Item.BackColor = Color.Yellow
            End If
        Catch
        End Try
    End Sub

End Class
