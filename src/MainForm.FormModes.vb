' Switches the main form among six view modes and keeps the related controls in step with the
' current mode. ChangeFormMode is the central path. Each mode handler calls it unforced. It saves
' the list scroll position of the mode being left, stores the new mode, then resets the
' mode-button images, layout backgrounds, highlight colours and menu panels for the new mode. The
' two results modes also call Changefrom_Views. That method flips the list source between its two
' display states and, when something changed, reloads the list and calls UpdateActionControls,
' which enables commands from the item count, the error count and the current mode. The remaining
' handlers set menu check marks at load, confirm and clean up on close, build columns and pick a
' splitter mode.
Partial Public NotInheritable Class MainForm
    Inherits Form



    ''' <summary>
    ''' Requests a switch to mode e. With force True the mode buttons are repainted even when e is
    ''' already current, but the Results and MultiResults branches then skip their panel and list
    ''' work, so only images, backgrounds and highlights are redone. Any exception is caught and
    ''' shown in a message box, with the exception text after a decoded prefix.
    ''' </summary>
    Public Sub ChangeFormMode(e As ViewMode, force As Boolean)
        Try
            ' Not ExportWorker.IsBusy gates everything, force included: while an export runs the
            ' call does nothing and CurrentMode keeps its old value. Or here is the
            ' non-short-circuit operator, which is harmless because both operands are plain
            ' values.
            If (Me.CurrentMode <> e Or force) And Not ExportWorker.IsBusy Then
                ' The scroll position is read before CurrentMode changes, so it is stored under
                ' the setting of the mode being left: Results writes listGroupsScrollY and
                ' MultiResults writes listSourcesScrollY. The matching branch below puts the value
                ' back when AutoRefresh is on.
                If Me.CurrentMode = ViewMode.Results Then
                    AppSettings.listGroupsScrollY = ResultsListView.TopItemIndex
                End If
                If Me.CurrentMode = ViewMode.MultiResults Then
                    AppSettings.listSourcesScrollY = ResultsListView.TopItemIndex
                End If

                ' CurrentMode must be set before the Select runs. UpdateActionControls, reached
                ' through Changefrom_Views in the results branches, reads it to decide whether the
                ' MultiResults enable rules apply.
                Me.CurrentMode = e
                Me.Refresh()

                ' Layout is suspended across all the image, background and visibility changes, so
                ' the form recalculates its layout once, at the ResumeLayout after the Select.
                Me.SuspendLayout()
                'set gui look for current mode
                Select Case e
                    ' Start hides every menu panel except Panel_Menu_Finish. Each branch assigns
                    ' an image to all six mode buttons and uses a different image only for the
                    ' active mode's button, so no button keeps the look it had in the previous
                    ' mode.
                    Case ViewMode.Start

                        ' The PreviewBox and Button_ModeMultiResults images are left alone while
                        ' LoadWorker or ExportWorker is busy, and the Button_ModeMultiManage image
                        ' while SaveWorker is busy. Every mode branch repeats these guards.
                        Button_ModeStart.Image = ImageResources.Image071()
                        FooterPicture.Image = ImageResources.Image030()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image024()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image027()
                        Button_ModeFilesearchCards.Image = ImageResources.Image026()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image025()

                        Panel_Mode.BackgroundImage = ImageResources.Image132()
                        ' UseAltBackground picks between two backgrounds for GetMainLayout and
                        ' GetToolbarLayout. In every branch one layout gets a background unlike
                        ' the rest (here Panel_Mode), and each other branch resets that layout
                        ' again.
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        PreviewLayout.BackgroundImage = ImageResources.Image133()
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image133()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        GetFooterLayout.BackgroundImage = ImageResources.Image133()
                        ' Highlight colours are written only when HighlightSelected is on. With it
                        ' off, this method leaves every mode button's BackColor as it already was.
                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.LightGreen
                            FooterPicture.BackColor = Color.Transparent
                            PreviewBox.BackColor = Color.Transparent
                            Button_ModeMultiManage.BackColor = Color.Transparent
                            Button_ModeFilesearchCards.BackColor = Color.Transparent
                            Button_ModeMultiResults.BackColor = Color.Transparent
                        End If

                        'menu
                        MainPanel.Visible = False
                        Panel_Menu_Results.Visible = False
                        SecondPanel.Visible = False
                        Panel_Menu_Filesearch.Visible = False
                        Panel_Menu_Finish.Visible = True

                    Case ViewMode.Filesearch

                        Button_ModeStart.Image = ImageResources.Image028()
                        FooterPicture.Image = ImageResources.Image073()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image024()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image027()
                        Button_ModeFilesearchCards.Image = ImageResources.Image026()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image025()

                        Panel_Mode.BackgroundImage = ImageResources.Image134()
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image132()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image131()
                        End If
                        PreviewLayout.BackgroundImage = ImageResources.Image133()
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image133()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        GetFooterLayout.BackgroundImage = ImageResources.Image133()
                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.Transparent
                            FooterPicture.BackColor = Color.LightGreen
                            PreviewBox.BackColor = Color.Transparent
                            Button_ModeMultiManage.BackColor = Color.Transparent
                            Button_ModeFilesearchCards.BackColor = Color.Transparent
                            Button_ModeMultiResults.BackColor = Color.Transparent
                        End If

                        'menu
                        For Each i As Control In MainPanel.Controls
                            If TypeOf i Is Panel Then
                                i.SuspendLayout()
                            End If
                        Next
                        MainPanel.SuspendLayout()
                        Panel_Menu_Finish.SuspendLayout()
                        Panel_Menu_Results.SuspendLayout()
                        SecondPanel.SuspendLayout()
                        Panel_Menu_Filesearch.SuspendLayout()
                        ' Filesearch shows MainPanel alone and hides the other four menu panels.
                        MainPanel.Visible = True
                        Panel_Menu_Finish.Visible = False
                        Panel_Menu_Results.Visible = False
                        SecondPanel.Visible = False
                        Panel_Menu_Filesearch.Visible = False
                        For Each i As Control In MainPanel.Controls
                            If TypeOf i Is Panel Then
                                i.ResumeLayout()
                            End If
                        Next
                        MainPanel.ResumeLayout()
                        Panel_Menu_Finish.ResumeLayout()
                        Panel_Menu_Results.ResumeLayout()
                        SecondPanel.ResumeLayout()
                        Panel_Menu_Filesearch.ResumeLayout()

                    ' Results marks PreviewBox with its active image, gives PreviewLayout the odd
                    ' background out and highlights PreviewBox.
                    Case ViewMode.Results

                        Button_ModeStart.Image = ImageResources.Image028()
                        FooterPicture.Image = ImageResources.Image030()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image067()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image027()
                        Button_ModeFilesearchCards.Image = ImageResources.Image026()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image025()

                        Panel_Mode.BackgroundImage = ImageResources.Image134()
                        PreviewLayout.BackgroundImage = ImageResources.Image131()
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image133()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        GetFooterLayout.BackgroundImage = ImageResources.Image133()
                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.Transparent
                            FooterPicture.BackColor = Color.Transparent
                            PreviewBox.BackColor = Color.LightGreen
                            Button_ModeMultiManage.BackColor = Color.Transparent
                            Button_ModeFilesearchCards.BackColor = Color.Transparent
                            Button_ModeMultiResults.BackColor = Color.Transparent
                        End If

                        'menu
                        If Not force Then
                            Panel_Menu_Finish.Visible = False
                            Panel_Menu_Results.Visible = True
                            MainPanel.Visible = False
                            SecondPanel.Visible = False
                            Panel_Menu_Filesearch.Visible = False
                            ' Translate key 49 sets the group caption for Results, while
                            ' MultiResults uses key 400. Results shows Control_Multi_Source and
                            ' MultiResults hides it, though both modes share Panel_Menu_Results.
                            Group_FolderSearch_Multi_Targets.Text = AppSettings.Translate(49, String.Empty, String.Empty)
                            Control_Multi_Source.Visible = True
                            ' With AutoRefresh on, Changefrom_Views(False) returns the list source
                            ' to its non-ShowAll state, reloading if that flips anything. The
                            ' groups scroll position saved when Results was last left is restored
                            ' after that call, and the list gets focus.
                            If Me.AutoRefresh Then
                                Changefrom_Views(False)
                                ResultsListView.TopItemIndex = AppSettings.listGroupsScrollY
                                ResultsListView.Focus()
                            End If
                            ' UpdateMarkedCounts and SideMenuPanel.ApplyVisibility run whether or
                            ' not AutoRefresh is on, so counts and side menu are updated for the
                            ' mode even when the list is not reloaded.
                            UpdateMarkedCounts(False, False)
                            SideMenuPanel.ApplyVisibility()
                        End If

                    ' MultiManage marks Button_ModeMultiManage and gives GetThumbnailLayout the
                    ' odd background out.
                    Case ViewMode.MultiManage

                        Button_ModeStart.Image = ImageResources.Image028()
                        FooterPicture.Image = ImageResources.Image030()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image024()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image070()
                        Button_ModeFilesearchCards.Image = ImageResources.Image026()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image025()

                        Panel_Mode.BackgroundImage = ImageResources.Image134()
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image131()
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        PreviewLayout.BackgroundImage = ImageResources.Image133()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        GetFooterLayout.BackgroundImage = ImageResources.Image133()
                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.Transparent
                            FooterPicture.BackColor = Color.Transparent
                            PreviewBox.BackColor = Color.Transparent
                            Button_ModeMultiManage.BackColor = Color.LightGreen
                            Button_ModeFilesearchCards.BackColor = Color.Transparent
                            Button_ModeMultiResults.BackColor = Color.Transparent
                        End If

                        'menu
                        Panel_Menu_Finish.Visible = False
                        MainPanel.Visible = False
                        Panel_Menu_Results.Visible = False
                        SecondPanel.Visible = True
                        Panel_Menu_Filesearch.Visible = False

                        ' Only the status-label reset, the optional scan, the focus change and the
                        ' count and side-menu refresh are skipped with force True.
                        If Not force Then
                            ListCountStatusLabel.Text = String.Empty
                            ProgressLabel.Text = String.Empty
                            ' StartScan runs only when AppSettings.SourceList is set, and then on
                            ' every unforced entry into MultiManage, because this branch checks
                            ' nothing else first.
                            If AppSettings.SourceList Then
                                StartScan()
                            End If
                            DuplicateFolderTree.Focus()
                            UpdateMarkedCounts(False, False)
                            SideMenuPanel.ApplyVisibility()
                        End If

                    ' Finish marks Button_ModeFilesearchCards and gives GetToolbarLayout the odd
                    ' background out, choosing between two images by UseAltBackground.
                    Case ViewMode.Finish

                        Button_ModeStart.Image = ImageResources.Image028()
                        FooterPicture.Image = ImageResources.Image030()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image024()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image027()
                        Button_ModeFilesearchCards.Image = ImageResources.Image069()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image025()

                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.Transparent
                            FooterPicture.BackColor = Color.Transparent
                            PreviewBox.BackColor = Color.Transparent
                            Button_ModeMultiManage.BackColor = Color.Transparent
                            Button_ModeFilesearchCards.BackColor = Color.LightGreen
                            Button_ModeMultiResults.BackColor = Color.Transparent
                        End If
                        Panel_Mode.BackgroundImage = ImageResources.Image134()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image132()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image131()
                        End If
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        PreviewLayout.BackgroundImage = ImageResources.Image133()
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image133()
                        GetFooterLayout.BackgroundImage = ImageResources.Image133()

                        'menu
                        Panel_Menu_Finish.Visible = False
                        MainPanel.Visible = False
                        Panel_Menu_Results.Visible = False
                        SecondPanel.Visible = False
                        Panel_Menu_Filesearch.Visible = True
                        RebuildList2()

                    ' MultiResults mirrors Results with three differences. Changefrom_Views(True)
                    ' switches the source to ShowAll, listSourcesScrollY is restored instead of
                    ' listGroupsScrollY, and focus goes to DuplicateFolderTree rather than the
                    ' list.
                    Case ViewMode.MultiResults

                        Button_ModeStart.Image = ImageResources.Image028()
                        FooterPicture.Image = ImageResources.Image030()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            PreviewBox.Image = ImageResources.Image024()
                        If Not (SaveWorker.IsBusy) Then _
                            Button_ModeMultiManage.Image = ImageResources.Image027()
                        Button_ModeFilesearchCards.Image = ImageResources.Image026()
                        If Not (LoadWorker.IsBusy Or ExportWorker.IsBusy) Then _
                            Button_ModeMultiResults.Image = ImageResources.Image068()

                        Panel_Mode.BackgroundImage = ImageResources.Image134()
                        GetFooterLayout.BackgroundImage = ImageResources.Image131()
                        If UseAltBackground Then
                            GetMainLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetMainLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        PreviewLayout.BackgroundImage = ImageResources.Image133()
                        GetThumbnailLayout.BackgroundImage = ImageResources.Image133()
                        If UseAltBackground Then
                            GetToolbarLayout.BackgroundImage = ImageResources.Image134()
                        Else
                            GetToolbarLayout.BackgroundImage = ImageResources.Image133()
                        End If
                        If Me.HighlightSelected Then
                            Button_ModeStart.BackColor = Color.Transparent
                            FooterPicture.BackColor = Color.Transparent
                            PreviewBox.BackColor = Color.Transparent
                            Button_ModeMultiManage.BackColor = Color.Transparent
                            Button_ModeFilesearchCards.BackColor = Color.Transparent
                            Button_ModeMultiResults.BackColor = Color.LightGreen
                        End If

                        'menu
                        If Not force Then
                            Panel_Menu_Finish.Visible = False
                            MainPanel.Visible = False
                            Panel_Menu_Results.Visible = True
                            SecondPanel.Visible = False
                            Panel_Menu_Filesearch.Visible = False
                            Group_FolderSearch_Multi_Targets.Text = AppSettings.Translate(400, String.Empty, String.Empty)
                            Control_Multi_Source.Visible = False
                            If Me.AutoRefresh Then
                                Changefrom_Views(True)
                                ResultsListView.TopItemIndex = AppSettings.listSourcesScrollY
                                DuplicateFolderTree.Focus()
                            End If
                            UpdateMarkedCounts(False, False)
                            SideMenuPanel.ApplyVisibility()
                        End If
                End Select
                Me.ResumeLayout()
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136396) + ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Sets the FileListSource behind ResultsListView to ShowAll with SortLevel 1 (change True), or
    ''' to not-ShowAll with SortLevel 0 (change False), then reloads only when needed. Example: with
    ''' change True and ShowAll already True, the source is left alone, and the reload block runs
    ''' only if SourceTreeChange was already True on entry.
    ''' </summary>
    Private Sub Changefrom_Views(change As Boolean)
        Try
            ' The source is read from ResultsListView on each call, so the changes below act on
            ' whatever data source the list holds at that moment.
            Dim manager As FileListSource = ResultsListView.VirtualListDataSource
            If change Then
                If Not manager.ShowAll Then
                    ' SourceTreeChange is raised only when ShowAll actually flips, so re-entering
                    ' the same results mode does not reload on its own account.
                    AppSettings.SourceTreeChange = True
                    manager.ShowAll = True
                    manager.SortLevel = 1

                End If
            Else
                If manager.ShowAll Then
                    AppSettings.SourceTreeChange = True
                    manager.ShowAll = False
                    manager.SortLevel = 0
                End If
            End If
            ' The reload also runs when SourceTreeChange was already True on entry, even if
            ' nothing flipped here. NeedsRefresh is cleared before BeginLoad. The page-count items
            ' are then filled for the view chosen by change, and the filter label and command
            ' states are refreshed after the load is started.
            If AppSettings.SourceTreeChange Then
                manager.NeedsRefresh = False
                BeginLoad(False, True, False, False)
                FormLocalizer.FillPageCountItems(change, False)
                RefreshFilterLabel()
                UpdateActionControls(False)

            End If
            manager = Nothing

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136425) + ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Each mode handler is wired to a mode button and to one layout control, so a click on either
    ''' one makes an unforced switch to that mode. This handler also handles Panel_Mode clicks.
    ''' </summary>
    Private Sub Button_ModeStart_Click(sender As Object, e As EventArgs) Handles Button_ModeStart.Click, Panel_Mode.Click
        ChangeFormMode(ViewMode.Start, False)
    End Sub

    Private Sub Button_ModeSingle_Click(sender As Object, e As EventArgs) Handles FooterPicture.Click, MainLayout.Click
        ChangeFormMode(ViewMode.Filesearch, False)
    End Sub

    Private Sub Button_ModeResults_Click(sender As Object, e As EventArgs) Handles PreviewBox.Click, PreviewLayout.Click
        ChangeFormMode(ViewMode.Results, False)
    End Sub

    Private Sub Button_ModeMulti_Click(sender As Object, e As EventArgs) Handles Button_ModeMultiManage.Click, GetThumbnailLayout.Click
        ChangeFormMode(ViewMode.MultiManage, False)
    End Sub

    Private Sub Button_ModeMulti_Results_Click(sender As Object, e As EventArgs) Handles Button_ModeMultiResults.Click, FooterLayout.Click
        ChangeFormMode(ViewMode.MultiResults, False)
    End Sub

    Private Sub Button_ModeFinish_Click(sender As Object, e As EventArgs) Handles Button_ModeFilesearchCards.Click, GetToolbarLayout.Click
        ChangeFormMode(ViewMode.Finish, False)
    End Sub

    ''' <summary>
    ''' Copies five settings into menu check marks. The pairing is fixed here, for example
    ''' UndoMenuItem shows AppSettings.ModeButtons and LanguageMenuItem shows AppSettings.DarkTheme,
    ''' and nothing in this method writes the settings back.
    ''' </summary>
    Public Sub FormLoad_ViewsMenu()
        AboutMenuItem.Checked = AppSettings.StopSound
        AssistantToolStripMenuItem.Checked = AppSettings.Wizard
        DirectoryChangerToolStripMenuItem.Checked = AppSettings.FolderChange
        UndoMenuItem.Checked = AppSettings.ModeButtons
        LanguageMenuItem.Checked = AppSettings.DarkTheme

    End Sub

    ''' <summary>
    ''' Asks before closing only when SaveWinPos is on, the run is not portable and
    ''' Debug_NoWindowLocation is off. Answering No sets e.Cancel, which keeps the form open, and
    ''' FormClosed is then not raised.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not (AppSettings.Debug_NoWindowLocation) And Not (AppSettings.PortableRun) AndAlso AppSettings.SaveWinPos Then
            If MsgBox(AppSettings.Translate(80, String.Empty, String.Empty), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' All shutdown work is skipped when Debug_NoWindowLocation is set. Otherwise playback is
    ''' stopped and the status window hidden first. Unless DeleteMode is on, the database startup
    ''' script runs and state is reset. The profile is then saved, the connection closed and its
    ''' commands disposed, and temporary archive directories are cleared last.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not AppSettings.Debug_NoWindowLocation Then
            StopPlayback(True)
            If AppContext.Current().StatusWindow().Visible Then
                AppContext.Current().StatusWindow().HideWindow()
            End If
            If Not AppSettings.DeleteMode Then
                Database.RunStartupScript()
                ResetState()
            End If
            ProfileStore.SaveProfile()
            Database.CloseConnection()
            Database.DisposeCommands()
            ArchiveHelper.ClearTempDirectories()
        End If
        ' The single-instance mutex is released whatever the settings, and any exception from it
        ' is swallowed, so closing cannot fail at this step.
        Try
            Me.SingleInstanceMutex.Close()
            Me.SingleInstanceMutex.Dispose()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Shows EntryEditor modally with ApplyButton and BrowseButton as its two sources.
    ''' RefreshList(True) runs before ShowDialog, so the list is filled when the dialog appears.
    ''' Finally disposes the form even if setup or the dialog throws.
    ''' </summary>
    Private Sub CopyPicturesToPortableModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles optionMenuItem3.Click
        Dim frm As New EntryEditor()
        Try
            frm.FirstSource = ApplyButton
            frm.SecondSource = BrowseButton
            frm.RefreshList(True)
            frm.ShowDialog()
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the result commands from ItemCount, ErrorCount and the current mode.
    ''' With change True it also shows or hides PreviewLayout, GetFooterLayout and
    ''' GetThumbnailLayout. Changefrom_Views calls it with False after starting a reload.
    ''' </summary>
    Public Sub UpdateActionControls(change As Boolean)
        ' multiSelection is fixed at True, so each "And multiSelection" term below reduces to its
        ' other operand.
        Dim multiSelection As Boolean = True
        Dim enable As Boolean = False
        Dim d1 As Boolean = ItemCount > 0
        Dim d2 As Boolean = ErrorCount > 0
        ' Commands are enabled when there is at least one item or at least one error. When both
        ' counts are zero, the Else branch disables them.
        If d1 Or d2 Then
            enable = True
        End If

        If enable Then
            Dim RefListView As Boolean = False
            ' In MultiResults the counts swap roles, and the shared commands follow ErrorCount
            ' instead of ItemCount.
            If Me.CurrentMode = ViewMode.MultiResults Then
                RefListView = True
            End If
            If change Then
                PreviewLayout.Visible = d1 Or d2
                GetFooterLayout.Visible = d2 And multiSelection
                GetThumbnailLayout.Visible = (d1 Or d2) And multiSelection
            End If
            ' Not binds tighter than And, and And tighter than Or, so this reads (d1 And Not
            ' RefListView) Or (d2 And RefListView). Example: ItemCount 3 and ErrorCount 0 in
            ' MultiResults give d1 True, d2 False and RefListView True, so the button is disabled.
            ' The same counts in Results enable it.
            Buttons_Results_DeleteSuccessB.Enabled = d1 And Not RefListView Or d2 And RefListView
            Buttons_Results_DeleteSucessAX.Enabled = d1 And Not RefListView Or d2 And RefListView
            Buttons_Results_DeleteSucessAY.Enabled = d1 And Not RefListView Or d2 And RefListView
            Buttons_Results_DeletePercentOptionsX.Enabled = d1 And Not RefListView Or d2 And RefListView
            Buttons_Results_DeletePercentOptionsY.Enabled = d1 And Not RefListView Or d2 And RefListView
            SideMenuPanel.Enabled = d1 And Not RefListView Or d2 And RefListView
            MenuStrip_SingleList.Enabled = d1 And Not RefListView Or d2 And RefListView
            GetPrintButton.Enabled = d1 And Not RefListView Or d2 And RefListView
            CheckBox_ResultViews_MarkFiles.Enabled = d1 And Not RefListView Or d2 And RefListView
            ToolSaveButton.Enabled = d1 And Not RefListView Or d2 And RefListView
            ' ArchiveCheckBox and menu_CopyTo ignore the mode. They follow ItemCount and
            ' ErrorCount directly, and the menu items after them are simply enabled.
            ArchiveCheckBox.Enabled = d1
            menu_CopyTo.Enabled = d2
            menu_MoveToSelect.Enabled = True
            ZoomMenuItem.Enabled = True
            GetFileMenu.Enabled = True
            menu_CopyNameToClipboard.Enabled = True
            GetMenuItemSlot13.Enabled = True
            UpdateMenuItem.Enabled = True
            DateFilterCombo.Enabled = True
            ApplyDateFilterButton.Enabled = True
            ' Control_Multi_Source is enabled only while GroupingEnabled is off.
            Control_Multi_Source.Enabled = Not GroupingEnabled
        Else
            ' With change False the three layouts keep their visibility on this path too, and only
            ' the enable states are cleared.
            If change Then
                PreviewLayout.Visible = False
                GetFooterLayout.Visible = False
                GetThumbnailLayout.Visible = False
            End If
            SideMenuPanel.Enabled = False
            MenuStrip_SingleList.Enabled = False
            GetPrintButton.Enabled = False
            CheckBox_ResultViews_MarkFiles.Enabled = False
            ToolSaveButton.Enabled = False
            menu_MoveToSelect.Enabled = False
            ZoomMenuItem.Enabled = False
            GetFileMenu.Enabled = False
            menu_CopyNameToClipboard.Enabled = False
            GetMenuItemSlot13.Enabled = False
            ArchiveCheckBox.Enabled = False
            ExportMenuItem.Enabled = False
            menu_CopyTo.Enabled = False
            UpdateMenuItem.Enabled = False
            Buttons_Results_DeleteSuccessB.Enabled = False
            Buttons_Results_DeleteSucessAX.Enabled = False
            Buttons_Results_DeleteSucessAY.Enabled = False
            Buttons_Results_DeletePercentOptionsX.Enabled = False
            Buttons_Results_DeletePercentOptionsY.Enabled = False
            DateFilterCombo.Enabled = False
            ApplyDateFilterButton.Enabled = False
            Control_Multi_Source.Enabled = False
        End If
        ' ToggleSidebar runs on both branches, after all enable states are set.
        ToggleSidebar()
    End Sub

    ''' <summary>
    ''' Rebuilds ColumnsListView's columns from scratch. Clear runs first, so indexes 0 and 1 refer
    ''' to the two columns just added, 120 and 80 pixels wide, with translated headers and decoded
    ''' tags. Any failure is shown in a message box.
    ''' </summary>
    Private Sub InitializeColumns()
        Try
            With ColumnsListView.Columns
                .Clear()
                .Add(AppSettings.Translate(55, String.Empty, String.Empty), 120)
                .Item(0).Tag = StringDecoder.Decode(-151136499)
                .Add(AppSettings.Translate(57, String.Empty, String.Empty), 80)
                .Item(1).Tag = StringDecoder.Decode(-151136488)
            End With
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151136494) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each button and menu item pair selects splitter mode 0, 1 or 2. UpdateActionControls
    ''' disables GetPrintButton and ToolSaveButton when there is nothing to act on but never touches
    ''' optionMenuItem5 or optionMenuItem7, so modes 0 and 2 stay reachable from those menu items.
    ''' </summary>
    Private Sub ToolStripTextBox_ComparingSpeedP1_Click(sender As Object, e As EventArgs) Handles GetPrintButton.Click, optionMenuItem5.Click
        ChangeSplitterMode(0)
    End Sub

    Private Sub ToolStripTextBox_ComparingSpeedP5_Click(sender As Object, e As EventArgs) Handles GroupedViewButton.Click, optionMenuItem6.Click
        ChangeSplitterMode(1)
    End Sub

    Private Sub ToolStripTextBox_ComparingSpeedP11_Click(sender As Object, e As EventArgs) Handles ToolSaveButton.Click, optionMenuItem7.Click
        ChangeSplitterMode(2)
    End Sub

End Class
