' Keeps a list of scan entries in an ObjectListView and lets the user fill it from a folder tree,
' from files dragged in from Explorer, from a typed path or from a folder browser dialog. All of
' these add routes go through AddStartFolder, which returns an empty string on success or a
' failure reason; the reasons are joined and shown to the user. Each entry carries flags
' (included, scan_self, protect, IsSeed, scan_subs, find_uniques). Cell clicks and context menu
' commands change these flags, and flag changes and removals then call RecalculateIgnoredFolders.
' The formatting handlers read the same flags, plus ignore, to bold cells and color rows, so a row
' must be refreshed after its flags change.
#Region " Imports "

Imports BrightIdeasSoftware
Imports System.IO
Imports System.ComponentModel

#End Region

Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Form events"

    ''' <summary>
    ''' Runs as the context menu opens and decides which commands to show for the current selection.
    ''' Most flags have a pair of menu items, one that turns the flag on and one that turns it off.
    ''' With one entry selected, only the item that changes the current value is shown. With several
    ''' entries selected, both items of every pair are shown. With nothing selected, every item is
    ''' hidden.
    ''' </summary>
    Private Sub UpdateOptionVisibility(sender As Object, e As CancelEventArgs) Handles searchContextMenu.Opening

        If ScanListView().SelectedObjects.Count > 0 Then

            If ScanListView().SelectedObjects.Count = 1 Then

                Dim info As ScanEntry = ScanListView().SelectedObject

                ' An excluded entry shows only ToolStripMenuItem12, which includes it again. All
                ' its other flag commands stay hidden until it is included.
                If info.included = False Then

                    ToolStripMenuItem12.Visible = True
                    ToolStripMenuItem13.Visible = False
                    ReportMenuItem().Visible = False
                    ToolStripMenuItem19.Visible = False
                    EnableProtectMenuItem().Visible = False
                    ToolStripMenuItem21.Visible = False
                    EnableSeedMenuItem().Visible = False
                    ToolStripMenuItem23.Visible = False
                    ToolStripMenuItem34.Visible = False
                    ToolStripMenuItem35.Visible = False
                    OpenMenuItem2().Visible = False
                    SaveMenuItem2().Visible = False

                Else

                    ' ToolStripMenuItem13 excludes the entry. Each If below maps one flag to its
                    ' pair: ReportMenuItem/ToolStripMenuItem19 for scan_self,
                    ' EnableProtectMenuItem/ToolStripMenuItem21 for protect,
                    ' EnableSeedMenuItem/ToolStripMenuItem23 for IsSeed, and
                    ' ToolStripMenuItem34/35 for scan_subs.
                    ToolStripMenuItem12.Visible = False
                    ToolStripMenuItem13.Visible = True

                    If info.scan_self = False Then
                        ReportMenuItem().Visible = True
                        ToolStripMenuItem19.Visible = False
                    Else
                        ReportMenuItem().Visible = False
                        ToolStripMenuItem19.Visible = True
                    End If

                    If info.protect = False Then
                        EnableProtectMenuItem().Visible = True
                        ToolStripMenuItem21.Visible = False
                    Else
                        EnableProtectMenuItem().Visible = False
                        ToolStripMenuItem21.Visible = True
                    End If

                    If info.IsSeed = False Then
                        EnableSeedMenuItem().Visible = True
                        ToolStripMenuItem23.Visible = False
                    Else
                        EnableSeedMenuItem().Visible = False
                        ToolStripMenuItem23.Visible = True
                    End If

                    If info.scan_subs = False Then
                        ToolStripMenuItem34.Visible = True
                        ToolStripMenuItem35.Visible = False
                    Else
                        ToolStripMenuItem34.Visible = False
                        ToolStripMenuItem35.Visible = True
                    End If

                    ' The find_uniques "on" item is offered only while scan_self is on. The "off"
                    ' item is shown whenever find_uniques is on, whatever scan_self is. Example:
                    ' scan_self False and find_uniques False hides both items; scan_self False and
                    ' find_uniques True shows only SaveMenuItem2.
                    If info.find_uniques = False And info.scan_self = True Then
                        OpenMenuItem2().Visible = True
                        SaveMenuItem2().Visible = False
                    Else
                        OpenMenuItem2().Visible = False
                        If info.find_uniques = True Then
                            SaveMenuItem2().Visible = True
                        Else
                            SaveMenuItem2().Visible = False
                        End If
                    End If

                End If

            End If

            ' The selected entries may hold different values, so both items of every pair are
            ' offered. The handlers set values rather than toggle them, so either choice gives a
            ' uniform result across the selection.
            If ScanListView().SelectedObjects.Count > 1 Then

                ToolStripMenuItem12.Visible = True
                ToolStripMenuItem13.Visible = True
                ReportMenuItem().Visible = True
                ToolStripMenuItem19.Visible = True
                EnableProtectMenuItem().Visible = True
                ToolStripMenuItem21.Visible = True
                EnableSeedMenuItem().Visible = True
                ToolStripMenuItem23.Visible = True
                ToolStripMenuItem34.Visible = True
                ToolStripMenuItem35.Visible = True
                OpenMenuItem2().Visible = True
                SaveMenuItem2().Visible = True

            End If

            ' These follow any non-empty selection. ImportMenuItem removes the selection, and
            ' ExportPdfMenuItem opens a folder, although OpenSelectedFolder acts only when exactly
            ' one entry is selected.
            ImportMenuItem().Visible = True
            ExportPdfMenuItem().Visible = True
            ToolStripMenuItem32.Visible = True

        Else

            ToolStripMenuItem12.Visible = False
            ToolStripMenuItem13.Visible = False
            ReportMenuItem().Visible = False
            ToolStripMenuItem19.Visible = False
            EnableProtectMenuItem().Visible = False
            ToolStripMenuItem21.Visible = False
            EnableSeedMenuItem().Visible = False
            ToolStripMenuItem23.Visible = False
            ToolStripMenuItem34.Visible = False
            ToolStripMenuItem35.Visible = False
            OpenMenuItem2().Visible = False
            SaveMenuItem2().Visible = False

            ImportMenuItem().Visible = False
            ExportPdfMenuItem().Visible = False
            ToolStripMenuItem32.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Groups are shown only when the list is sorted on the first column while the loop check box
    ''' is checked. Any other sort shows a flat list. Exceptions are swallowed so the sort itself
    ''' still goes ahead.
    ''' </summary>
    Private Sub ToggleGroupsOnSort(sender As Object, e As BrightIdeasSoftware.BeforeSortingEventArgs) Handles secondListView.BeforeSorting

        Try

            If e.ColumnToSort.Index = 0 And GetLoopCheck().Checked = True Then
                ScanListView().ShowGroups = True
            Else
                ScanListView().ShowGroups = False
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' A click on one of the flag columns flips that flag on the clicked entry. The column is
    ''' matched by its AspectName. Clicks on any other column change no flag but still refresh the
    ''' row and recalculate.
    ''' </summary>
    Private Sub ToggleOptionOnCellClick(sender As Object, e As BrightIdeasSoftware.CellClickEventArgs) Handles secondListView.CellClick

        Try

            Dim info As ScanEntry = CType(e.Model, ScanEntry)
            Dim colName As String = e.Column.AspectName

            Select Case colName

                Case StringDecoder.Decode(-151137081)
                    info.included = Not info.included

                Case StringDecoder.Decode(-151137066)
                    info.protect = Not info.protect

                Case StringDecoder.Decode(-151137094)
                    info.IsSeed = Not info.IsSeed

                Case StringDecoder.Decode(-151137141)
                    info.scan_self = Not info.scan_self

                Case StringDecoder.Decode(-151137121)
                    info.find_uniques = Not info.find_uniques

                Case StringDecoder.Decode(-151135388)
                    info.scan_subs = Not info.scan_subs

            End Select

            ' The row is redrawn so that FormatRow and FormatCell apply bold and color again from
            ' the new flag values. RecalculateIgnoredFolders runs afterwards because a flag may
            ' have changed.
            ScanListView().RefreshObject(info)
            RecalculateIgnoredFolders()

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135456) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The clicked group's key is passed to the properties dialog, with this form's window handle
    ''' as the owner.
    ''' </summary>
    Private Sub OpenGroupTask(sender As Object, e As GroupTaskClickedEventArgs) Handles secondListView.GroupTaskClicked

        Try

            Dim FormHandle As New IntPtr(Me.Handle.ToInt32)

            PropertiesDialog.ShowProperties(e.Group.Key, FormHandle)

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Bolds a cell when the flag its column shows is set. Each If tests a different column name,
    ''' so any one cell is bolded by at most the check for its own column.
    ''' </summary>
    Private Sub HighlightActiveCells(sender As Object, e As FormatCellEventArgs) Handles secondListView.FormatCell

        If e.Column.AspectName = StringDecoder.Decode(-151137034) Then

            Dim info As ScanEntry = e.Model

            ' In this column, bold needs all three conditions together. Example: IsSeed True with
            ' included False stays normal weight here, while the IsSeed column below still bolds.
            If info.IsSeed = True And info.included = True And info.ignore = False Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

        If e.Column.AspectName = StringDecoder.Decode(-151135388) Then

            Dim info As ScanEntry = e.Model

            If info.scan_subs = True Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

        If e.Column.AspectName = StringDecoder.Decode(-151137066) Then

            Dim info As ScanEntry = e.Model

            If info.protect = True Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

        If e.Column.AspectName = StringDecoder.Decode(-151137094) Then

            Dim info As ScanEntry = e.Model

            If info.IsSeed = True Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

        If e.Column.AspectName = StringDecoder.Decode(-151137141) Then

            Dim info As ScanEntry = e.Model

            If info.scan_self = True Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

        If e.Column.AspectName = StringDecoder.Decode(-151137121) Then

            Dim info As ScanEntry = e.Model

            If info.find_uniques = True Then

                e.SubItem.Font = New Font(ScanListView().Font, FontStyle.Bold)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the row text color by precedence, with ignore checked first. Example: ignore True and
    ''' included False gives gray, not red. Included rows use the default color and excluded rows
    ''' are red.
    ''' </summary>
    Private Sub ColorRowByState(sender As Object, e As FormatRowEventArgs) Handles secondListView.FormatRow

        Dim info As ScanEntry = e.Model

        If info.ignore = True Then

            e.Item.ForeColor = Color.Gray

        Else

            If info.included = True Then

                e.Item.ForeColor = Control.DefaultForeColor

            Else

                e.Item.ForeColor = Color.Red

            End If

        End If

    End Sub

    Private Sub ExpandSelectedNode(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles secondTreeView.MouseDoubleClick

        ' Exceptions from the expand are swallowed, so a double-click that cannot expand anything
        ' is silently ignored.
        Try

            FolderBrowserTree().Expand(FolderBrowserTree().SelectedObject)

        Catch
        End Try

    End Sub

    Private Sub AllowModelDrop(sender As Object, e As ModelDropEventArgs) Handles secondTreeView.ModelCanDrop

        ' The effect is reset first so that drags from any source other than the scan list are
        ' refused. Dropping scan entries on the tree is how entries are removed by drag.
        e.Effect = DragDropEffects.None

        If e.SourceListView Is ScanListView() Then

            e.Effect = DragDropEffects.Move

        End If

    End Sub

    Private Sub RemoveDroppedModels(sender As Object, e As ModelDropEventArgs) Handles secondTreeView.ModelDropped

        Try

            If e.SourceListView Is ScanListView() Then

                Dim info As ScanEntry

                ' Entries are removed one at a time. RecalculateIgnoredFolders runs only once,
                ' after the whole batch is removed.
                For i = 0 To e.SourceModels.Count - 1
                    info = e.SourceModels(i)
                    ScanListView().RemoveObject(info)
                Next

                RecalculateIgnoredFolders()

            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135478) & ex.Message)
        End Try

    End Sub

    Private Sub ValidateCopyDrop(sender As Object, e As ModelDropEventArgs) Handles secondListView.ModelCanDrop

        Try

            ' The list accepts a drop from the tree, as a copy, if at least one dragged item has a
            ' non-empty FullName. Example: two items, one with an empty name and one with a path,
            ' gives Copy; only empty names leaves None.
            e.Effect = DragDropEffects.None

            If e.SourceListView Is FolderBrowserTree() Then

                For i = 0 To e.SourceModels.Count - 1

                    If CType(e.SourceModels(i), FileEntry).FullName <> String.Empty Then

                        e.Effect = DragDropEffects.Copy

                    End If

                Next

            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135457) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Tree items with an empty FullName are skipped without any message. AddStartFolder returns
    ''' an empty string on success and a reason on failure. All the reasons are joined and shown in
    ''' one box, not one box per item.
    ''' </summary>
    Private Sub ReportDroppedNames(sender As Object, e As ModelDropEventArgs) Handles secondListView.ModelDropped

        Dim FilesNotAdded As String
        Dim ReasonFailed As String

        Try

            If e.SourceListView Is FolderBrowserTree() Then

                ' Layout is suspended while several entries may be added, and resumed before any
                ' message box appears.
                ScanListView().SuspendLayout()

                FilesNotAdded = String.Empty

                For i = 0 To e.SourceModels.Count - 1

                    ' The reason is reset for each item so that an item skipped for an empty name
                    ' does not repeat the previous item's failure.
                    ReasonFailed = String.Empty

                    Dim info As FileEntry = e.SourceModels(i)

                    If info.FullName <> String.Empty Then

                        ReasonFailed = AddStartFolder(info.FullName, False)

                    End If

                    ' The separator goes only between reasons, never before the first. Example:
                    ' reasons A then B give A, then the separator, then B.
                    If ReasonFailed <> String.Empty Then
                        If FilesNotAdded <> String.Empty Then
                            FilesNotAdded = String.Concat(FilesNotAdded, StringDecoder.Decode(-151137323))
                        End If
                        FilesNotAdded = String.Concat(FilesNotAdded, ReasonFailed)
                    End If

                Next

                ScanListView().ResumeLayout()

                If FilesNotAdded <> String.Empty Then
                    MsgBox(FilesNotAdded, MsgBoxStyle.Information)
                End If

            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135258) & ex.Message)
        End Try

    End Sub

    Private Sub AllowFileDrop(sender As Object, e As OlvDropEventArgs) Handles secondListView.CanDrop

        ' Explorer drags that carry a file list are accepted as a move. For any other data, the
        ' effect is left as it was.
        If e.DragEventArgs.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.Move

        End If

    End Sub

    Private Sub ReportDroppedFiles(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles secondListView.DragDrop

        Dim File As String
        Dim FilesNotAdded As String
        Dim ReasonFailed As String

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            FilesNotAdded = String.Empty
            Dim DroppedFiles() As String = e.Data.GetData(DataFormats.FileDrop)

            For Each objDroppedFiles In DroppedFiles

                File = objDroppedFiles
                ' The reason is reset for each path, so a path that is neither a directory nor a
                ' file with the accepted extension adds nothing and reports nothing.
                ReasonFailed = String.Empty

                If Directory.Exists(File) Then

                    ReasonFailed = AddStartFolder(File, False)

                ElseIf IO.File.Exists(File) And AppUtils.GetExtension(File).ToLower = StringDecoder.Decode(-151148870) Then

                    ReasonFailed = AddStartFolder(File, False)

                End If

                If ReasonFailed <> String.Empty Then
                    If FilesNotAdded <> String.Empty Then
                        FilesNotAdded = String.Concat(FilesNotAdded, StringDecoder.Decode(-151137323))
                    End If
                    FilesNotAdded = String.Concat(FilesNotAdded, ReasonFailed)
                End If

            Next

            If FilesNotAdded <> String.Empty Then
                MsgBox(FilesNotAdded, MsgBoxStyle.Information)
            End If

        End If

    End Sub

    Private Sub UpdateRemoveEnabled(sender As Object, e As System.EventArgs) Handles secondListView.SelectedIndexChanged

        ' OkButton removes the selected entries, so it is enabled only while at least one entry is
        ' selected.
        Try

            If ScanListView().SelectedObjects.Count > 0 Then
                OkButton().Enabled = True
            Else
                OkButton().Enabled = False
            End If

        Catch
        End Try

    End Sub

    Private Sub ReportSelectedPathsRecursive(sender As Object, e As System.EventArgs) Handles mnuOpenFileScanner.Click

        ' The recursive menu command passes True here.
        ReportSelectedPaths(True)

    End Sub

    ''' <summary>
    ''' OkButton and ImportMenuItem both remove the current selection.
    ''' </summary>
    Private Sub OnRemoveClick(sender As Object, e As System.EventArgs) Handles OkButton.Click, ImportMenuItem.Click

        RemoveSelectedObjects()

    End Sub

    ''' <summary>
    ''' Adds every selected tree item. Unlike the drop handler, this does not skip empty names.
    ''' AddStartFolder receives Not recursive, so the recursive handler passes False.
    ''' </summary>
    Private Sub ReportSelectedPaths(recursive As Boolean)

        ' With nothing selected in the tree, nothing happens and no message is shown.
        If FolderBrowserTree().SelectedObjects.Count > 0 Then

            Dim FilesNotAdded As String = String.Empty
            Dim ReasonFailed As String
            Dim info As FileEntry

            For i = 0 To FolderBrowserTree().SelectedObjects.Count - 1

                info = FolderBrowserTree().SelectedObjects(i)
                ReasonFailed = AddStartFolder(info.FullName, Not recursive)

                If ReasonFailed <> String.Empty Then
                    If FilesNotAdded <> String.Empty Then
                        FilesNotAdded = String.Concat(FilesNotAdded, StringDecoder.Decode(-151137323))
                    End If
                    FilesNotAdded = String.Concat(FilesNotAdded, ReasonFailed)
                End If

            Next

            If FilesNotAdded <> String.Empty Then
                MsgBox(FilesNotAdded, MsgBoxStyle.Information)
            End If

        End If

    End Sub

    Private Sub ConfirmRebuildClick(sender As Object, e As System.EventArgs)

        ConfirmRebuildList()

    End Sub

    ''' <summary>
    ''' Asks the translated yes/no question and rebuilds the list only when the answer is Yes.
    ''' </summary>
    Private Sub ConfirmRebuildList()

        If MsgBox(AppSettings.Translate(78, String.Empty, String.Empty), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            RebuildList()

        End If

    End Sub

    Private Sub RebuildList()

        ' Clears every entry and then rebuilds the view. Errors are swallowed, and
        ' RecalculateIgnoredFolders is not called here.
        Try

            ScanListView().ClearObjects()
            ScanListView().BuildList()

        Catch
        End Try

    End Sub

    Private Sub PromptAndAddPath()

        Dim NewFolder As String
        Dim ReasonFailed As String

        Try

            ' InputBox returns an empty string when the user cancels, so a cancel adds nothing.
            NewFolder = InputBox(AppSettings.Translate(124, String.Empty, String.Empty), AppSettings.Translate(127, String.Empty, String.Empty))

            If NewFolder <> String.Empty Then

                ReasonFailed = AddStartFolder(NewFolder, False)

                If ReasonFailed <> String.Empty Then
                    ' Only one path is involved, so its failure reason is shown directly without
                    ' joining.
                    MsgBox(ReasonFailed, MsgBoxStyle.OkOnly)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' ActionButton10 and ClearMenuItem both open the path prompt.
    ''' </summary>
    Private Sub OnAddPathClick(sender As Object, e As System.EventArgs) Handles ActionButton10.Click, ClearMenuItem.Click

        PromptAndAddPath()

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is wired up elsewhere.
    ''' </summary>
    Private Sub OnInputPathClick(sender As Object, e As System.EventArgs)

        PromptAndAddPath()

    End Sub

    ''' <summary>
    ''' Sets flags on every selected entry. Each parameter pair sets one field:
    ''' ChangeIncluded/AddToScan set included to True/False, ChangeSelfScan/RemoveFromScan set
    ''' scan_self, ChangeProtect/UnProtect set protect, ChangeSeed/RemoveSeed set IsSeed,
    ''' ChangeUserScan/RemoveUserScan set scan_subs, and ChangeSearchUniques/RemoveSearchUniques set
    ''' find_uniques. If both members of a pair were True, the second assignment would win and leave
    ''' the field False. Every caller in this class passes exactly one True.
    ''' </summary>
    Private Sub ApplyScanOptionsToSelected(ChangeIncluded As Boolean, AddToScan As Boolean, ChangeSelfScan As Boolean, RemoveFromScan As Boolean, ChangeProtect As Boolean,
                    UnProtect As Boolean, ChangeSeed As Boolean, RemoveSeed As Boolean, ChangeUserScan As Boolean, RemoveUserScan As Boolean,
                    ChangeSearchUniques As Boolean, RemoveSearchUniques As Boolean)

        Try

            ' This checks only that the list is not empty. If nothing is selected, the loop does
            ' nothing, but RecalculateIgnoredFolders still runs.
            If ScanListView().Items.Count > 0 Then

                ' Values are assigned rather than flipped, so a mixed selection ends up with the
                ' same value on every entry.
                For i = 0 To ScanListView().SelectedObjects.Count - 1

                    If ChangeIncluded = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).included = True
                    End If

                    If AddToScan = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).included = False
                    End If

                    If ChangeSelfScan = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).scan_self = True
                    End If

                    If RemoveFromScan = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).scan_self = False
                    End If

                    If ChangeProtect = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).protect = True
                    End If

                    If UnProtect = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).protect = False
                    End If

                    If ChangeSeed = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).IsSeed = True
                    End If

                    If RemoveSeed = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).IsSeed = False
                    End If

                    If ChangeUserScan = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).scan_subs = True
                    End If

                    If RemoveUserScan = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).scan_subs = False
                    End If

                    If ChangeSearchUniques = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).find_uniques = True
                    End If

                    If RemoveSearchUniques = True Then
                        CType(ScanListView().SelectedObjects(i), ScanEntry).find_uniques = False
                    End If

                Next

                ' The recalculation runs once, after all the selected entries have been updated.
                RecalculateIgnoredFolders()

            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151135295) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each of the menu handlers below passes one True, in the position of the field and value it
    ''' sets. ToolStripMenuItem12 is the only command shown for an excluded entry.
    ''' </summary>
    Private Sub IncludeSelected(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem12.Click

        'Include in scan
        ApplyScanOptionsToSelected(True, False, False, False, False, False, False, False, False, False, False, False)

    End Sub

    ''' <summary>
    ''' Passing True in the AddToScan position sets included to False.
    ''' </summary>
    Private Sub ExcludeSelected(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem13.Click

        'Exclude from scan
        ApplyScanOptionsToSelected(False, True, False, False, False, False, False, False, False, False, False, False)

    End Sub

    Private Sub EnableSelfScan(sender As Object, e As System.EventArgs) Handles ReportMenuItem.Click

        'Add to self scan
        ApplyScanOptionsToSelected(False, False, True, False, False, False, False, False, False, False, False, False)

    End Sub

    Private Sub DisableSelfScan(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem19.Click

        'Remove from self scan
        ApplyScanOptionsToSelected(False, False, False, True, False, False, False, False, False, False, False, False)

    End Sub

    Private Sub EnableSeed(sender As Object, e As System.EventArgs) Handles EnableSeedMenuItem.Click

        'Add to seed
        ApplyScanOptionsToSelected(False, False, False, False, False, False, True, False, False, False, False, False)

    End Sub

    Private Sub EnableProtect(sender As Object, e As System.EventArgs) Handles EnableProtectMenuItem.Click

        'add user protect
        ApplyScanOptionsToSelected(False, False, False, False, True, False, False, False, False, False, False, False)

    End Sub

    Private Sub DisableSeed(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem23.Click

        'Remove from seed
        ApplyScanOptionsToSelected(False, False, False, False, False, False, False, True, False, False, False, False)

    End Sub

    ''' <summary>
    ''' UnProtect is in the sixth position; EnableProtect above uses the fifth.
    ''' </summary>
    Private Sub DisableProtect(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem21.Click

        'Remove user protect
        ApplyScanOptionsToSelected(False, False, False, False, False, True, False, False, False, False, False, False)

    End Sub

    Private Sub EnableSubScan(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem34.Click

        'add user scan
        ApplyScanOptionsToSelected(False, False, False, False, False, False, False, False, True, False, False, False)

    End Sub

    Private Sub DisableSubScan(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem35.Click

        'remove user scan
        ApplyScanOptionsToSelected(False, False, False, False, False, False, False, False, False, True, False, False)

    End Sub

    Private Sub EnableUniqueFinding(sender As Object, e As System.EventArgs) Handles OpenMenuItem2.Click

        'Add to find uniques
        ApplyScanOptionsToSelected(False, False, False, False, False, False, False, False, False, False, True, False)

    End Sub

    Private Sub DisableUniqueFinding(sender As Object, e As System.EventArgs) Handles SaveMenuItem2.Click

        'remove from find uniques
        ApplyScanOptionsToSelected(False, False, False, False, False, False, False, False, False, False, False, True)

    End Sub

    ''' <summary>
    ''' Opens the pathname of the single selected entry through AppUtils.StartProcess. With several
    ''' entries selected, nothing happens. Failures are swallowed.
    ''' </summary>
    Private Sub OpenSelectedFolder(sender As Object, e As System.EventArgs) Handles ExportPdfMenuItem.Click

        Try

            If ScanListView().SelectedObjects.Count = 1 Then

                Dim info As ScanEntry = ScanListView().SelectedObjects(0)

                AppUtils.StartProcess(info.pathname, False)

            End If

        Catch
        End Try

    End Sub

    Private Sub RemoveSelectedClick(sender As Object, e As System.EventArgs)

        RemoveSelectedObjects()

    End Sub

    ''' <summary>
    ''' Removes all selected entries in one call and then recalculates. OkButton, ImportMenuItem and
    ''' the Delete key share this method.
    ''' </summary>
    Private Sub RemoveSelectedObjects()

        ScanListView().RemoveObjects(ScanListView().SelectedObjects)

        RecalculateIgnoredFolders()

    End Sub

    Private Sub ConfirmRebuildButtonClick(sender As Object, e As System.EventArgs) Handles ActionButton9.Click, ReportMenuItem2.Click

        ConfirmRebuildList()

    End Sub

    Private Sub RemoveOnDeleteKey(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles secondListView.KeyDown

        ' KeyData includes modifier keys, so Shift+Delete or Ctrl+Delete do not match and do not
        ' remove anything.
        If e.KeyData = Keys.Delete Then

            RemoveSelectedObjects()

        End If

    End Sub

    Private Sub BrowseFolderClick(sender As Object, e As System.EventArgs) Handles ActionButton11.Click

        Dim dialog = folderBrowser
        ' Hiding the new-folder button stops the user from creating a folder inside the dialog, so
        ' the dialog only picks an existing one.
        dialog.ShowNewFolderButton = False
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' folderBrowser is the same object as dialog, so this reads the path the user just
            ' chose.
            Dim NewFolder As String = folderBrowser.SelectedPath
            Dim ReasonFailed As String

            If NewFolder <> String.Empty Then

                ReasonFailed = AddStartFolder(NewFolder, False)

                If ReasonFailed <> String.Empty Then

                    MsgBox(ReasonFailed, MsgBoxStyle.OkOnly)

                End If

            End If

        End If

    End Sub

#End Region

End Class
