''' <summary>
''' Carries out the catalog commands behind the main window's results list: marking, flagging and
''' deleting rows, pruning rows whose files are gone, copying or showing selected names, and
''' exporting or importing the catalog as delimited text. Commands read the selection or focused row
''' from MainForm.ResultsListView. They change the SQLite database either on a short-lived
''' connection of their own or through the Database batch helpers (a begin call, one call per row,
''' then CommitBatch). Several of them then set AppSettings.bIsExecuteAction and call
''' MainForm.BeginLoad to rebuild the list, and outside FileHashHistory mode they follow up with
''' RunCleanupQuery when AppSettings.bDeleteNonExistentFromDisk is set. ExportCatalog writes twenty
''' fields per row, separated by the same decoded delimiter that ImportCatalog splits on, so an
''' exported file can be read back.
''' </summary>
Module CatalogCommands

    ''' <summary>
    ''' Holds the Kind values saved by the last SaveOrRestoreSelection(True) call. It is Nothing
    ''' before any save and is set back to Nothing after a restore has reselected the rows.
    ''' </summary>
    Private SelectedFilesToKeepSelected As IList

#Region "Delete Methods"
    ''' <summary>
    ''' Reads candidate rows with a decoded query and rebuilds each row's file path. Each path that
    ''' File.Exists does not find has its row id (column 0) queued into the batch opened below, with
    ''' the value -2. Rows are queued while the reader is still open and are committed only after it
    ''' closes. Any exception ends the method without a message, and CommitBatch is then not
    ''' reached.
    ''' </summary>
    Public Sub PruneMissingFiles(ByVal bIsHistory As Boolean)
        Try
            Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
                conn.Open()

                Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand

                    xcmd.CommandText = StringDecoder.Decode(-151140302)
                    If bIsHistory Then
                        ' The history and non-history cases add different decoded endings to the
                        ' same base query. The loop reads columns 0 to 3 of each row, so the
                        ' result must have at least four columns.
                        xcmd.CommandText &= StringDecoder.Decode(-151140164)
                    Else
                        xcmd.CommandText &= StringDecoder.Decode(-151143754)
                    End If

                    Dim delcnt As Integer = 0
                    ' Opens a Database batch named by a decoded column. Each ExecuteTwoIntRow call
                    ' in the loop adds one row to it until CommitBatch runs.
                    Database.BeginQueryBatchAlt(StringDecoder.Decode(-151143117))

                    Using xrd As SQLite.SQLiteDataReader = xcmd.ExecuteReader
                        While xrd.Read()
                            Dim cur As Int32 = CInt(xrd(0))
                            Dim fullfilefolder As String
                            Dim lamein As Integer = CInt(xrd(3))
                            ' Column 3 decides how the path is built. When it is 0 or more,
                            ' characters are cut from the end of column 2: the column 3 value plus
                            ' one, plus one more when the value is above zero. A 30-character
                            ' column 2 with 5 in column 3 keeps 30 - 5 - 2 = 23 characters, and
                            ' with 0 it keeps 29. If the cut is longer than the text, Left throws
                            ' and the outer Catch ends the prune.
                            If lamein > -1 Then
                                Dim tmpstring As String = CStr(xrd(2))
                                Dim fakeextra As Integer = 0
                                If lamein > 0 Then fakeextra = 1

                                fullfilefolder = Left(tmpstring, tmpstring.Length - lamein - (1 + fakeextra))
                            Else
                                fullfilefolder = CStr(xrd(2)) & CStr(xrd(1))
                            End If

                            ' Only a missing file counts. delcnt records how many rows were
                            ' queued, so the follow-up command runs only when something changed.
                            If System.IO.File.Exists(fullfilefolder) = False Then
                                Database.ExecuteTwoIntRow(cur, -2)
                                delcnt += 1
                            End If
                        End While
                    End Using
                    Database.CommitBatch(False)

                    ' The decoded follow-up command runs on this same connection, after the batch
                    ' commit and only if at least one row was queued.
                    If delcnt > 0 Then
                        xcmd.CommandText = StringDecoder.Decode(-151140205)
                        xcmd.ExecuteNonQuery()
                    End If
                End Using
            End Using
            ' Pruning passes bDeletedOnly = True, which selects the first branch of
            ' RunCleanupQuery. The other commands in this module pass False, True.
            If AppSettings.bDeleteNonExistentFromDisk And Not bIsHistory Then
                RunCleanupQuery(True, False)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Disables the folder tree, sets bIsExecuteAction and starts a reload. Its third BeginLoad
    ''' argument is True, whereas the other reloads in this module pass False there.
    ''' </summary>
    Public Sub LockListView()
        MainForm.DuplicateFolderTree.Enabled = False
        AppSettings.bIsExecuteAction = True
        MainForm.BeginLoad(True, False, True, True)
    End Sub

    ''' <summary>
    ''' Returns True when the list's data source has no filters. With filters it asks the translated
    ''' question 379 and returns False on Cancel. Any exception, such as a data source that is not a
    ''' FileListSource (CType then throws), also returns False, so callers treat a failure as a
    ''' refusal.
    ''' </summary>
    Public Function ConfirmAction() As Boolean
        Try
            Dim vlvdata As FileListSource
            vlvdata = CType(MainForm.ResultsListView.VirtualListDataSource, FileListSource)
            Dim ret As Boolean = True
            If vlvdata.HasFilters() Then
                If MsgBox(AppSettings.Translate(379, String.Empty, String.Empty), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Cancel Then ret = False
            End If
            Return ret
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queues the Kind of each selected MediaEntry into an integer batch and commits it; it does
    ''' nothing when no row is selected. If an error occurs, its message is shown, but the cursor
    ''' reset, the selection clearing and the reload below still run.
    ''' </summary>
    Public Sub SetSelectedFlag()
        If MainForm.ResultsListView.SelectedObjects.Count > 0 Then
            MainForm.Cursor = Cursors.WaitCursor
            Try
                Database.BeginIntBatch()

                For Each c As MediaEntry In MainForm.ResultsListView.SelectedObjects
                    Database.ExecuteIntBatchRow(c.Kind)
                Next
                Database.CommitBatch(False)

                Dim isHistory As Boolean = MainForm.CurrentMode = MainForm.ViewMode.FileHashHistory

                ' The cleanup runs only outside FileHashHistory mode and only when
                ' bDeleteNonExistentFromDisk is set.
                If AppSettings.bDeleteNonExistentFromDisk And Not isHistory Then RunCleanupQuery(False, True)
            Catch ex As Exception
                MsgBox(StringDecoder.Decode(-151138486) & ex.Message)
            End Try
            MainForm.Cursor = Cursors.Default

            ' The selection is cleared before BeginLoad rebuilds the list, so no objects from the
            ' old list are handed back as selected.
            MainForm.ResultsListView.SelectObjects(Nothing)
            AppSettings.bIsExecuteAction = True
            MainForm.BeginLoad(True, False, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Called with True, it replaces the saved list with the Kind of each selected row. Called with
    ''' False, it reselects each row in ResultsListView.Objects whose Kind was saved, then drops the
    ''' list. A save has to come before a restore. A restore against an empty saved list changes
    ''' nothing and keeps that list. Any exception is swallowed without a message.
    ''' </summary>
    Public Sub SaveOrRestoreSelection(ByVal preserve_selection As Boolean)
        Try
            If preserve_selection Then
                SelectedFilesToKeepSelected = New List(Of Integer)

                For Each c As MediaEntry In MainForm.ResultsListView.SelectedObjects
                    SelectedFilesToKeepSelected.Add(c.Kind)
                Next
            Else
                ' Matching uses IList.Contains, a linear scan, so a restore costs the number of
                ' listed rows times the number of saved values.
                If SelectedFilesToKeepSelected.Count > 0 Then
                    Dim ol As IList = New List(Of Object)
                    For Each c As MediaEntry In MainForm.ResultsListView.Objects
                        ' Example: with saved Kinds 4 and 9 and listed rows of Kind 2, 4 and 9,
                        ' the rows of Kind 4 and 9 are reselected and Kind 2 is left out.
                        If SelectedFilesToKeepSelected.Contains(c.Kind) Then
                            ol.Add(c)
                        End If
                    Next
                    MainForm.ResultsListView.SelectObjects(ol)
                    SelectedFilesToKeepSelected = Nothing
                End If
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the active mode has rows: PrimaryCount outside history mode, SecondaryCount
    ''' in it. Because of AndAlso, ConfirmAction is asked only after that count check passes.
    ''' </summary>
    Public Sub DeleteSelectedItems()
        Dim isHistory As Boolean = MainForm.CurrentMode = MainForm.ViewMode.FileHashHistory

        If ((Not isHistory And MainForm.PrimaryCount > 0) Or (isHistory And MainForm.SecondaryCount > 0)) AndAlso ConfirmAction() Then
            MainForm.Cursor = Cursors.WaitCursor
            Try
                ' The statement is a decoded prefix followed by one of two decoded endings, chosen
                ' by view mode. If it fails, the message is shown and the reload below still runs.
                Dim action As String = StringDecoder.Decode(-151138474)

                If isHistory Then action = StringDecoder.Decode(-151138502)

                Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
                    conn.Open()
                    Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                        xcmd.CommandText = StringDecoder.Decode(-151138546) & action
                        xcmd.ExecuteNonQuery()
                    End Using
                End Using

                If AppSettings.bDeleteNonExistentFromDisk And Not isHistory Then RunCleanupQuery(False, True)
            Catch ex As Exception
                MsgBox(StringDecoder.Decode(-151138486) & ex.Message)
            End Try
            MainForm.Cursor = Cursors.Arrow

            AppSettings.bIsExecuteAction = True
            MainForm.BeginLoad(True, False, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs a decoded statement for one folder against one of two decoded table names, chosen by
    ''' view mode. An empty folder argument is replaced by the selected row's folder_name when the
    ''' list has a focused item; if it is still empty, nothing happens. Unlike UpdateFolderRecord,
    ''' Drive scope is not reduced to the path root here. A Cancel from ConfirmAction exits before
    ''' the wait cursor is set.
    ''' </summary>
    Public Sub AddFolderEntry(ByVal e As ItemMarkingTasks.MarkScope, ByVal folder As String)
        Try
            If folder = String.Empty Then
                If MainForm.ResultsListView.FocusedItem IsNot Nothing Then folder = CType(MainForm.ResultsListView.SelectedObject, MediaEntry).folder_name
            End If
            If folder <> String.Empty Then
                If Not ConfirmAction() Then Exit Sub
                MainForm.Cursor = Cursors.WaitCursor

                Dim bIsHistory As Boolean = MainForm.CurrentMode = MainForm.ViewMode.FileHashHistory

                Dim table As String = StringDecoder.Decode(-151138331)
                If bIsHistory Then table = StringDecoder.Decode(-151138315)

                Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
                    conn.Open()
                    Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                        xcmd.CommandText = StringDecoder.Decode(-151138363) & table & StringDecoder.Decode(-151138739)
                        ' FolderAndSubfolders, Drive and ParentFolder bind the folder after
                        ' Database.EscapeText, with a decoded suffix appended. Every other scope
                        ' binds the text unchanged.
                        If e = ItemMarkingTasks.MarkScope.FolderAndSubfolders Or e = ItemMarkingTasks.MarkScope.Drive Or e = ItemMarkingTasks.MarkScope.ParentFolder Then
                            folder = Database.EscapeText(folder)
                            xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folder & StringDecoder.Decode(-151150304))
                        Else
                            xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folder)
                        End If
                        xcmd.ExecuteNonQuery()

                    End Using
                End Using

                ' This cleanup and reload run only after a successful statement. An exception
                ' skips straight to the Catch, while the cursor is still reset after it.
                If AppSettings.bDeleteNonExistentFromDisk And Not bIsHistory Then RunCleanupQuery(False, True)
                AppSettings.bIsExecuteAction = True
                MainForm.BeginLoad(True, False, False, True)
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151138801) & ex.Message)
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Joins Path.Combine(folder_name, filename) for each selected row, with a decoded separator
    ''' between entries but none before the first. The result goes on the clipboard only when it is
    ''' non-empty. For example, folder C:\Data with file a.txt gives C:\Data\a.txt.
    ''' </summary>
    Public Sub CopySelectedNamesToClipboard()
        Dim fullname As String
        Dim names As String
        Try
            If MainForm.ResultsListView.SelectedObjects.Count > 0 Then
                MainForm.Cursor = Cursors.WaitCursor
                ' DoEvents lets the wait cursor appear before a long selection is walked.
                Application.DoEvents()
                names = String.Empty

                For Each c As MediaEntry In MainForm.ResultsListView.SelectedObjects
                    If names <> String.Empty Then
                        names &= StringDecoder.Decode(-151137323)
                    End If
                    fullname = System.IO.Path.Combine(c.folder_name, c.filename)
                    names &= fullname
                Next

                If names <> String.Empty Then
                    Clipboard.SetText(names)
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151138585) & ex.Message)
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Gathers MainForm.GetFolderInfo for each selected row's folder and shows all of it in one
    ''' message box. Rows whose info is empty add nothing. Two rows in the same folder add that
    ''' folder's info twice, because nothing removes duplicates.
    ''' </summary>
    Public Sub ShowSelectedFileNames()
        Dim names As String
        Dim info As String
        Try
            If MainForm.ResultsListView.SelectedObjects.Count > 0 Then
                MainForm.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                names = String.Empty

                For Each c As MediaEntry In MainForm.ResultsListView.SelectedObjects
                    Dim folder As String = c.folder_name
                    info = MainForm.GetFolderInfo(folder, True)
                    If info <> String.Empty Then
                        If names <> String.Empty Then
                            names &= StringDecoder.Decode(-151137323)
                        End If
                        names &= info
                    End If
                Next

                If names <> String.Empty Then
                    MsgBox(names, MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151138617) & ex.Message)
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Picks one of three decoded statements, with bDeletedOnly taking priority over bHistoryOnly.
    ''' It runs the statement on a fresh connection and returns ExecuteNonQuery's affected-row
    ''' count, which the callers in this module ignore. There is no Try here, so a failure goes to
    ''' the caller's handler; from PruneMissingFiles that handler swallows it.
    ''' </summary>
    Public Function RunCleanupQuery(ByVal bDeletedOnly As Boolean, ByVal bHistoryOnly As Boolean) As Integer
        Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
            conn.Open()
            Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                If bDeletedOnly Then
                    xcmd.CommandText = StringDecoder.Decode(-151138631)
                ElseIf bHistoryOnly Then
                    xcmd.CommandText = StringDecoder.Decode(-151139012)
                Else
                    xcmd.CommandText = StringDecoder.Decode(-151138894)
                End If
                Return xcmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Runs a decoded statement on rows matched by folder or extension, in one of two decoded
    ''' tables chosen by bIsHistory. bMark chooses which of two decoded values is bound to the same
    ''' parameter name. Scopes outside Drive, Folder, FolderAndSubfolders, ParentFolder and
    ''' Extension open the connection and run nothing. There is no Try, so errors reach the caller.
    ''' </summary>
    Public Sub UpdateFolderRecord(ByVal bMark As Boolean, ByVal scope As ItemMarkingTasks.MarkScope, ByVal folder As String, ByVal bIsHistory As Boolean)
        If scope = ItemMarkingTasks.MarkScope.Drive Then
            ' Drive scope first reduces the folder to its root, so C:\Data\Photos becomes C:\
            ' before it is escaped and bound.
            folder = System.IO.Path.GetPathRoot(folder)
        End If

        Dim table As String = StringDecoder.Decode(-151138331)
        If bIsHistory Then table = StringDecoder.Decode(-151138315)

        Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
            conn.Open()
            If scope = ItemMarkingTasks.MarkScope.Drive Or scope = ItemMarkingTasks.MarkScope.Folder Or scope = ItemMarkingTasks.MarkScope.FolderAndSubfolders Or scope = ItemMarkingTasks.MarkScope.ParentFolder Then
                Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                    xcmd.CommandText = StringDecoder.Decode(-151139292) & table & StringDecoder.Decode(-151138739)
                    ' Folder scope binds the folder text exactly. The three wider scopes bind the
                    ' escaped text with a decoded suffix appended.
                    If scope = ItemMarkingTasks.MarkScope.FolderAndSubfolders Or scope = ItemMarkingTasks.MarkScope.Drive Or scope = ItemMarkingTasks.MarkScope.ParentFolder Then
                        folder = Database.EscapeText(folder)
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folder & StringDecoder.Decode(-151150304))
                    Else
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folder)
                    End If
                    If bMark Then
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151132660))
                    Else
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151144256))
                    End If
                    xcmd.ExecuteNonQuery()
                End Using
            End If

            ' Extension scope ignores the folder argument and takes the extension from the focused
            ' item's Text, so a focused item must exist. For example, report.pdf yields .pdf,
            ' which is escaped and bound after a decoded prefix.
            If scope = ItemMarkingTasks.MarkScope.Extension Then
                Dim ext As String = System.IO.Path.GetExtension(MainForm.ResultsListView.FocusedItem.Text)
                ext = Database.EscapeText(ext)
                Using xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                    xcmd.CommandText = StringDecoder.Decode(-151139186) & table & StringDecoder.Decode(-151178379)
                    xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151178452), StringDecoder.Decode(-151150304) & ext)
                    If bMark Then
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151132660))
                    Else
                        xcmd.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151144256))
                    End If
                    xcmd.ExecuteNonQuery()
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Builds a location string from the selected row and hands it to
    ''' ItemMarkingTasks.BeginMarkRequest as a SelectByLocation request. It needs a focused item and
    ''' otherwise does nothing. Failures are shown with their message.
    ''' </summary>
    Public Sub ExportSelectedItem(ByVal bMark As Boolean, ByVal scope As ItemMarkingTasks.MarkScope)
        Try

            If MainForm.ResultsListView.FocusedItem IsNot Nothing Then
                Dim c As MediaEntry = CType(MainForm.ResultsListView.SelectedObject, MediaEntry)

                Dim item As String

                Dim isDeletedFiles As Boolean = MainForm.CurrentMode = MainForm.ViewMode.FileHashHistory

                ' ParentFolder drops ZipIndex + 1 characters from the end of folder_name, so a
                ' 20-character folder_name with ZipIndex 6 keeps its first 13. A length that would
                ' go negative makes Left throw, and the Catch below reports it.
                If scope = ItemMarkingTasks.MarkScope.ParentFolder Then
                    item = Left(c.folder_name, c.folder_name.Length - c.ZipIndex - 1)

                ElseIf scope = ItemMarkingTasks.MarkScope.Extension Then
                    item = System.IO.Path.GetExtension(c.filename)

                Else
                    item = c.folder_name
                End If

                ' isDeletedFiles is True in FileHashHistory mode. The location and bMark are
                ' passed in the argument positions that LaunchFile uses for jobName and
                ' bIncludeSubFolders.
                ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.SelectByLocation, String.Empty, False, isDeletedFiles, String.Empty, String.Empty, False, False, String.Empty, item, bMark, scope, True, False, False, False)
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151178439) & ex.Message)
        End Try
    End Sub
#End Region

#Region "Scan Methods"
    ''' <summary>
    ''' Queues a scan through BeginMarkRequest, with scope None; an empty jobName does nothing.
    ''' bShowStatusWindow picks ScanFolderAndLoad over ScanFolderSilent.
    ''' </summary>
    Public Sub LaunchFile(ByVal jobName As String, ByVal bIsListAdd As Boolean, ByVal bIncludeSubFolders As Boolean, ByVal bExtraOption As Boolean, ByVal bShowStatusWindow As Boolean)
        If jobName <> String.Empty Then
            Dim jobType As ItemMarkingTasks.MarkAction
            If bShowStatusWindow Then
                jobType = ItemMarkingTasks.MarkAction.ScanFolderAndLoad
            Else
                jobType = ItemMarkingTasks.MarkAction.ScanFolderSilent
            End If
            ItemMarkingTasks.BeginMarkRequest(jobType, String.Empty, False, False, String.Empty, String.Empty, False, False, String.Empty, jobName, bIncludeSubFolders, ItemMarkingTasks.MarkScope.None, bIsListAdd, bExtraOption, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes a 0 or 1 flag for each selected row that is not protected, through a batch keyed by
    ''' Kind, then commits and reloads. Protected rows are skipped entirely. The cursor goes back to
    ''' the default even when nothing was selected or an error was shown.
    ''' </summary>
    Public Sub UpdateSelectedFlags(ByVal bSet As Boolean, ByVal bToggle As Boolean)
        MainForm.Cursor = Cursors.WaitCursor
        Dim flag As Integer
        Try
            If MainForm.ResultsListView.SelectedObjects.Count > 0 Then
                ItemMarkingTasks.RefreshViewState()
                If bSet Then
                    flag = 1
                Else
                    flag = 0
                End If
                Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))

                For Each c As MediaEntry In MainForm.ResultsListView.SelectedObjects
                    If Not c.isprotected Then
                        ' bToggle overrides bSet row by row from IsChecked. With one checked and
                        ' one unchecked row selected, the checked row gets 0 and the other gets 1.
                        If bToggle Then
                            If c.IsChecked Then
                                flag = 0
                            Else
                                flag = 1
                            End If
                        End If
                        Database.ExecuteTwoIntRow(c.Kind, flag)
                    End If
                Next

                Database.CommitBatch(False)
                AppSettings.bIsExecuteAction = True
                MainForm.BeginLoad(True, False, False, True)
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151178465) & ex.Message)
        End Try
        MainForm.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Export Methods"
    ''' <summary>
    ''' Writes the whole catalog, or only the selected rows when bIsSelectedOnly is set, to a
    ''' delimited text file. It refuses while ExportWorker is busy, when AppSettings.LicenseLevel is
    ''' below 500, or when a selected-only export is asked for with PrimaryCount at 0. The target
    ''' file is overwritten, not appended to.
    ''' </summary>
    Public Sub ExportCatalog(ByVal bIsSelectedOnly As Boolean, ByVal filename As String, ByVal bIsHistory As Boolean)
        'check if we are busy
        If MainForm.ExportWorker.IsBusy Then
            MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
            Exit Sub
        End If
        Dim working As New System.Text.StringBuilder
        If AppSettings.LicenseLevel < 500 Then
            MsgBox(StringDecoder.Decode(-151178252), MsgBoxStyle.Information, StringDecoder.Decode(-151178311)) : Exit Sub
        End If

        Dim wr As System.IO.StreamWriter = Nothing
        Try
            If (bIsSelectedOnly And MainForm.PrimaryCount = 0) Then
                MsgBox(AppSettings.Translate(20, String.Empty, String.Empty)) : Exit Sub
            End If

            Dim filter As String = StringDecoder.Decode(-151178355)
            ' An empty filename opens the save dialog. A Cancel or an empty name exits before any
            ' file is created.
            If filename = String.Empty Then
                With MainForm.SaveDialog
                    .Title = AppSettings.Translate(143, String.Empty, String.Empty)
                    .Filter = filter

                    ' The dialog keeps its previous file name only when that name already has the
                    ' decoded extension; otherwise it starts blank.
                    If System.IO.Path.GetExtension(.FileName) <> StringDecoder.Decode(-151178625) Then .FileName = String.Empty
                    .OverwritePrompt = True
                    .CheckPathExists = True

                    If .ShowDialog = DialogResult.Cancel Then Exit Sub
                    filename = .FileName
                End With
                If filename = String.Empty Then Exit Sub
            End If

            Dim incr As Integer = 0

            wr = My.Computer.FileSystem.OpenTextFileWriter(filename, False)
            MainForm.Cursor = Cursors.WaitCursor

            ' Text values are wrapped in Chr(34) double quotes, while numeric values are written
            ' bare. vbitem is the field delimiter, the same decoded value that ImportCatalog
            ' splits on.
            Dim quot As Char = Chr(34)
            Dim vbitem As String = StringDecoder.Decode(-151150380)
            'titles exporting

            working.Append(quot & AppSettings.Translate(365, String.Empty, String.Empty) & quot & vbitem)
            ' The header row has twenty columns: eighteen translated titles and two decoded ones.
            ' The last of them has no trailing delimiter, matching the twenty fields of each data
            ' row.
            working.Append(quot & AppSettings.Translate(55, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(56, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(57, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(221, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(58, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(59, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(60, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(61, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(62, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(63, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(64, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(65, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(66, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(67, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(68, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(189, String.Empty, String.Empty) & quot & vbitem)
            working.Append(quot & AppSettings.Translate(190, String.Empty, String.Empty) & quot & vbitem)

            working.Append(quot & StringDecoder.Decode(-151178680) & quot & vbitem)

            working.Append(quot & StringDecoder.Decode(-151178681) & quot)

            wr.WriteLine(working.ToString)

            Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
                conn.Open()
                Dim xcmd As SQLite.SQLiteCommand = conn.CreateCommand
                ' The base query gets a history or non-history ending and, for a selected-only
                ' export, one more decoded clause.
                Dim sSql As String = StringDecoder.Decode(-151178667)
                'add where clauses for history
                If bIsHistory Then
                    sSql &= StringDecoder.Decode(-151178564)
                Else
                    sSql &= StringDecoder.Decode(-151143754)
                End If

                If bIsSelectedOnly Then sSql &= StringDecoder.Decode(-151149686)

                xcmd.CommandText = sSql

                Dim xrd As SQLite.SQLiteDataReader = xcmd.ExecuteReader
                While xrd.Read
                    working = New System.Text.StringBuilder
                    ' The first field is written as 1 or 0 from a boolean column. ImportCatalog
                    ' reads it back as field 0 through CInt.
                    working.Append(IIf(CBool(xrd(StringDecoder.Decode(-151178491))), 1, 0).ToString & vbitem)

                    working.Append(quot & CStr(xrd(StringDecoder.Decode(-151144448))) & quot & vbitem)
                    working.Append(quot & CStr(xrd(StringDecoder.Decode(-151144386))) & quot & vbitem)

                    working.Append(CStr(xrd(StringDecoder.Decode(-151144411))) & vbitem)
                    working.Append(quot & CStr(xrd(StringDecoder.Decode(-151178619))) & quot & vbitem)
                    working.Append(quot & CStr(xrd(StringDecoder.Decode(-151178607))) & quot & vbitem)
                    working.Append(quot & StringDecoder.Decode(-151142606) & AppUtils.GetExtension(xrd(StringDecoder.Decode(-151144448)).ToString) & quot & vbitem)
                    ' Columns that may be NULL go through ConvertDbNullToString. CStr of a DBNull
                    ' throws, so the columns read with plain CStr must be non-NULL for the export
                    ' to finish.
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151144383))) & quot & vbitem)

                    ' This becomes field 8 on import. There, a value above 0 counts the row in
                    ' ItemCount, and anything else counts it in ErrorCount and switches the view
                    ' to history mode.
                    working.Append(CStr(xrd(StringDecoder.Decode(-151143117))) & vbitem)
                    working.Append(AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151143024))) & vbitem)

                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178899))) & quot & vbitem)
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178883))) & quot & vbitem)
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178934))) & quot & vbitem)
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178917))) & quot & vbitem)
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178963))) & quot & vbitem)
                    working.Append(quot & AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151178948))) & quot & vbitem)

                    working.Append(AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151140233))) & vbitem)
                    working.Append(AppUtils.ConvertDbNullToString(xrd(StringDecoder.Decode(-151140285))) & vbitem)

                    ' This empty field is field 18 on import. The column written after it becomes
                    ' field 19, which ImportCatalog reads as tagYear.
                    working.Append(vbitem)

                    working.Append(CStr(xrd(StringDecoder.Decode(-151144431))))

                    wr.WriteLine(working.ToString)

                    ' incr counts data rows only, not the header, and its value is the number
                    ' reported in the messages below.
                    incr += 1
                End While
                xrd.Close()
                xcmd.Dispose()
            End Using
            wr.Close()
            wr = Nothing

            If AppSettings.bDisableNotifications = False Then
                MsgBox(AppSettings.Translate(70, CStr(incr), String.Empty) & StringDecoder.Decode(-151178994) & filename, MsgBoxStyle.Information)
            End If
            AppSettings.addToStatusBox(AppSettings.Translate(70, CStr(incr), String.Empty) & StringDecoder.Decode(-151145867) & filename)
        Catch ex As Exception
            ' On failure the writer is closed, so the partly written file is released before the
            ' message shows the exception text.
            If wr IsNot Nothing Then wr.Close()
            MsgBox(StringDecoder.Decode(-151178981) & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Loads a catalog from a delimited file chosen in the open dialog, in the layout ExportCatalog
    ''' writes. A first pass only counts lines, to size the progress bar. The method then resets
    ''' form and database state and parses each row. Each new field-2 text gets a number and one
    ''' flag record, and each row gets one full record, all through Database batches that are
    ''' committed together at the end. Afterwards it picks the view mode, reloads saved state and
    ''' reports either a full or a partial load.
    ''' </summary>
    Public Sub ImportCatalog()
        'check if we are busy
        If MainForm.ExportWorker.IsBusy Then
            MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
            Exit Sub
        End If

        Dim data() As String

        Dim filename As String = String.Empty
        Dim parser As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim reccountlines As Integer
        Dim reccount As Integer
        Dim incr As Integer
        Dim hTable As Dictionary(Of String, Integer)
        Dim ab As Integer
        Dim firstnohash As Boolean, basicquit As Boolean
        Dim fixedcount As Integer
        Dim nohashcount As Integer

        Try
            Dim tagYear As Integer
            Dim filter As String = StringDecoder.Decode(-151178758)
            With MainForm.OpenDialog
                .Title = AppSettings.Translate(142, String.Empty, String.Empty)
                .Filter = filter
                .FileName = String.Empty
                .CheckFileExists = True
                .CheckPathExists = True
                If .ShowDialog = DialogResult.Cancel Then Exit Sub
                filename = .FileName
            End With
            If filename = String.Empty Then Exit Sub


            MainForm.Cursor = Cursors.WaitCursor
            MainForm.StatusLabel.Text = AppSettings.Translate(87, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & filename
            ' These resets run once a file is chosen and before any line is read. Nothing here
            ' undoes them if the import fails later.
            Database.RunStartupScript()
            MainForm.ResetState()
            ArchiveHelper.ClearTempDirectories()
            MainForm.MainToolStrip.Enabled = False
            MainForm.Refresh()

            ' Reset before the import. The loop below sets its hasDimensions, hasArtist and
            ' hasAlbum flags from the rows it reads.
            AppSettings.doIntegrityCheck = Nothing

            reccountlines = 0

            ' Counts physical lines, header included, only to size the progress bar. A file with
            ' no lines skips the whole import.
            Using rd As New System.IO.StreamReader(filename)
                While rd.Peek <> -1
                    rd.ReadLine()
                    reccountlines += 1
                End While

            End Using

            If reccountlines > 0 Then

                With MainForm.BasicProgressBar
                    .Maximum = reccountlines
                    .Value = 0
                    .Visible = True
                End With

                MainForm.StatusLabel.Text = AppSettings.Translate(87, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & filename
                parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)

                reccount = 0

                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                parser.Delimiters = New String() {StringDecoder.Decode(-151150380)}
                parser.HasFieldsEnclosedInQuotes = True
                ' Both batches stay open for the whole loop. The only commit is CommitBatch(True)
                ' after the loop, which also runs after a partial read.
                Database.BeginSeventeenParamBatch()
                Database.BeginFlaggedBatch(False)

                parser.ReadLine() 'skip column line
                hTable = New Dictionary(Of String, Integer)
                ' incr starts at -1, so the first distinct field-2 text gets 0, the next gets 1,
                ' and so on.
                incr = -1
                firstnohash = False
                basicquit = False

                ' Reading stops at the end of the data or at the first row that throws while being
                ' parsed, converted or inserted. Such a row sets basicquit, which later shows the
                ' partial-load message.
                While parser.EndOfData = False And Not basicquit
                    Try
                        data = parser.ReadFields()
                        ' Rows with fewer than twenty fields are padded to twenty, with tagYear
                        ' set to -1 and field 16 emptied. For example, a 17-field row grows to 20,
                        ' and its new fields 17 to 19 are Nothing.
                        If UBound(data) < 19 Then
                            tagYear = -1
                            ReDim Preserve data(19)
                            data(16) = String.Empty
                        Else
                            tagYear = CInt(data(19))
                        End If

                        ' CInt of field 8 throws on non-numeric text, which ends the import. Once
                        ' any row has field 8 at 0 or below, firstnohash stays True for every
                        ' later row: for the flag records below and for the view mode chosen at
                        ' the end.
                        If CInt(data(8)) > 0 Then
                            fixedcount += 1
                        Else
                            firstnohash = True
                            nohashcount += 1
                        End If

                        ' The dictionary maps each field-2 text to its number, and a repeated text
                        ' reuses that number. Only a new text inserts a flag record, which carries
                        ' the tagYear of the row that introduced it.
                        If hTable.ContainsKey(data(2)) Then
                            ab = hTable.Item(data(2))
                        Else
                            incr += 1
                            hTable.Add(data(2), incr)
                            ab = incr
                            Database.InsertFlagRecord(ab, data(2), 0, 0, tagYear, False, firstnohash, False)
                        End If
                        'check for tags
                        If Val(data(16)) > 0 Then AppSettings.doIntegrityCheck.hasDimensions = True
                        If data(11) <> String.Empty Then AppSettings.doIntegrityCheck.hasArtist = True
                        If data(7) <> String.Empty Then AppSettings.doIntegrityCheck.hasAlbum = True

                        ' Empty fields 16, 17 and 9 become Nothing before the CInt calls below.
                        ' CInt throws on empty text but converts a Nothing string as 0.
                        If data(16) = String.Empty Then
                            data(16) = Nothing
                        End If

                        If data(17) = String.Empty Then
                            data(17) = Nothing
                        End If

                        If data(9) = String.Empty Then
                            data(9) = Nothing
                        End If

                        ' Field order here is: 0, 1, the number ab, 8, 3 as Decimal, 4 and 5 as
                        ' dates, 9, 7, 11, 12, 10, 13, 14, 15, 16 and 17. CDec and CDate parse
                        ' with the current culture.
                        Database.InsertFullRecord(CInt(data(0)), data(1), ab, CInt(data(8)), CDec(data(3)), CDate(data(4)), CDate(data(5)), CInt(data(9)), data(7), data(11), data(12), data(10),
                                     data(13), data(14), data(15), CInt(data(16)), CInt(data(17)))
                        reccount += 1
                        ' Progress updates after rows 1, 501, 1001 and so on, which keeps redraws
                        ' to one per 500 rows.
                        If reccount Mod 500 = 1 Then
                            MainForm.BasicProgressBar.Value = reccount
                            MainForm.statusStrip.Refresh()
                        End If
                    Catch
                        basicquit = True
                    End Try
                End While
                ' ItemCount and ErrorCount take the field-8 tallies, including those for rows read
                ' before an error stopped the loop.
                MainForm.ItemCount = fixedcount
                MainForm.ErrorCount = nohashcount
                Database.CommitBatch(True)
                AppSettings.bIsDataLoaded = True

                ' Any row with field 8 at 0 or below selects FileHashHistory; otherwise the view
                ' mode is FileHash.
                If firstnohash Then
                    MainForm.ChangeFormMode(MainForm.ViewMode.FileHashHistory, False)
                Else
                    MainForm.ChangeFormMode(MainForm.ViewMode.FileHash, False)
                End If
                MainForm.LoadSavedState()
                MainForm.UpdateMarkedCounts(True, True)

                MainForm.SortToolStripMenuItem.Enabled = False
                MainForm.StatusLabel.Text = AppSettings.Translate(88, String.Empty, String.Empty)
                MainForm.UpdateActionControls(True)
                MainForm.GetTitleLabel.Text = AppSettings.Translate(202, String.Empty, String.Empty)
                ' A partial read shows translated message 90 and writes no status-box entry. A
                ' full read shows the success text and logs the file name.
                If basicquit Then
                    MessageBox.Show(MainForm, AppSettings.Translate(90, String.Empty, String.Empty), StringDecoder.Decode(-151130636), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(MainForm, AppSettings.Translate(88, String.Empty, String.Empty) & StringDecoder.Decode(-151137323) & AppSettings.Translate(89, String.Empty, String.Empty), StringDecoder.Decode(-151130636), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    AppSettings.addToStatusBox(AppSettings.Translate(88, String.Empty, String.Empty) & StringDecoder.Decode(-151136361) & filename)
                End If

                MainForm.BasicProgressBar.Visible = False

                AppSettings.bIsScanRun = True

            End If

        Catch ex As Exception
            MsgBox(AppSettings.Translate(90, String.Empty, String.Empty) & StringDecoder.Decode(-151137323) & ex.Message, MsgBoxStyle.Exclamation)
            MainForm.StatusLabel.Text = AppSettings.Translate(5, String.Empty, String.Empty)
        Finally
            ' Finally closes the parser on success, on error and on the early exits taken after
            ' the parser has been created.
            If parser IsNot Nothing Then parser.Close()
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Writes a delimited file of folder rows. For each entry from
    ''' HashCacheDatabase.LoadFileEntries, two decoded queries are run around the entry's cur value,
    ''' and each result row becomes one line. The checks run in the reverse order of ExportCatalog:
    ''' the license level first, then ExportWorker busy. Failures close the writer and show the
    ''' exception text.
    ''' </summary>
    Public Sub ExportFolderList(ByVal bIsSelectedOnly As Boolean, ByVal filename As String)
        Dim working As New System.Text.StringBuilder
        If AppSettings.LicenseLevel < 500 Then
            MsgBox(StringDecoder.Decode(-151178252), MsgBoxStyle.Information, StringDecoder.Decode(-151178311)) : Exit Sub
        End If
        'check if we are busy
        If MainForm.ExportWorker.IsBusy Then
            MsgBox(AppSettings.Translate(468, String.Empty, String.Empty))
            Exit Sub
        End If
        Dim wr As System.IO.StreamWriter = Nothing
        Try
            Dim filter As String = StringDecoder.Decode(-151178355)
            If filename = String.Empty Then
                With MainForm.SaveDialog
                    .Title = AppSettings.Translate(394, String.Empty, String.Empty)
                    .Filter = filter
                    .OverwritePrompt = True
                    .CheckPathExists = True
                    If .ShowDialog = DialogResult.Cancel Then Exit Sub
                    filename = .FileName
                End With
                If filename = String.Empty Then Exit Sub
            End If

            Dim incr As Integer = 0

            wr = My.Computer.FileSystem.OpenTextFileWriter(filename, False)
            ' Entries are loaded after the writer has opened, so a failure here leaves the newly
            ' created file in place and is reported by the Catch.
            Dim alist As ArrayList = HashCacheDatabase.LoadFileEntries()

            Using conn As New SQLite.SQLiteConnection(Database.ConnectionString)
                conn.Open()
                Dim sqlCommand As New SQLite.SQLiteCommand
                sqlCommand = conn.CreateCommand

                MainForm.Cursor = Cursors.WaitCursor

                Dim quot As Char = Chr(34)
                Dim vbitem As String = StringDecoder.Decode(-151150380)
                'titles exporting

                working.Append(quot & AppSettings.Translate(56, String.Empty, String.Empty) & quot & vbitem)
                ' The header has five columns. The fourth is built from two translated titles,
                ' with decoded text around the second.
                working.Append(quot & AppSettings.Translate(57, String.Empty, String.Empty) & quot & vbitem)
                working.Append(quot & AppSettings.Translate(61, String.Empty, String.Empty) & quot & vbitem)
                working.Append(quot & AppSettings.Translate(57, String.Empty, String.Empty) & StringDecoder.Decode(-151141647) & AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151150138) & quot & vbitem)

                working.Append(quot & StringDecoder.Decode(-151178796) & quot & vbitem)

                wr.WriteLine(working.ToString)

                For Each item As FileTreeHelper.FileNode In alist
                    ' Each entry runs the same decoded prefix with its cur value and one of two
                    ' decoded endings. Rows from the first ending get four values; rows from the
                    ' second get a fifth, translated text 342, that tells them apart.
                    sqlCommand.CommandText = StringDecoder.Decode(-151178847) & CStr(item.cur) & StringDecoder.Decode(-151178858)

                    Using xrd As SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
                        While xrd.Read
                            working = New System.Text.StringBuilder

                            ' Every value is followed by the delimiter, so these lines end in one.
                            ' Column 1 is read by position and the second value by a decoded name,
                            ' and the entry's cur and Size are repeated on every row.
                            working.Append(quot & CStr(xrd.Item(1)) & quot & vbitem)
                            working.Append(CStr(xrd.Item(StringDecoder.Decode(-151179202))) & vbitem)
                            working.Append(CStr(item.cur) & vbitem)
                            working.Append(CStr(item.Size) & vbitem)

                            wr.WriteLine(working.ToString)

                            ' incr counts lines from both queries, and the total appears in the
                            ' messages below.
                            incr += 1
                        End While
                        xrd.Close()
                    End Using

                    sqlCommand.CommandText = StringDecoder.Decode(-151178847) & CStr(item.cur) & StringDecoder.Decode(-151179264)

                    Using xrd As SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
                        While xrd.Read
                            working = New System.Text.StringBuilder

                            working.Append(quot & CStr(xrd.Item(1)) & quot & vbitem)
                            working.Append(CStr(xrd.Item(StringDecoder.Decode(-151179202))) & vbitem)
                            working.Append(CStr(item.cur) & vbitem)
                            working.Append(CStr(item.Size) & vbitem)
                            working.Append(quot & AppSettings.Translate(342, String.Empty, String.Empty) & quot & vbitem)

                            wr.WriteLine(working.ToString)

                            incr += 1
                        End While
                        xrd.Close()
                    End Using
                Next

                sqlCommand.Dispose()
            End Using

            wr.Close()
            wr = Nothing

            If AppSettings.bDisableNotifications = False Then
                MsgBox(AppSettings.Translate(70, CStr(incr), String.Empty) & StringDecoder.Decode(-151178994) & filename, MsgBoxStyle.Information)
            End If
            AppSettings.addToStatusBox(AppSettings.Translate(70, CStr(incr), String.Empty) & StringDecoder.Decode(-151145867) & filename)

        Catch ex As Exception
            If wr IsNot Nothing Then wr.Close()
            MsgBox(StringDecoder.Decode(-151179051) & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        MainForm.Cursor = Cursors.Arrow
    End Sub
#End Region

End Module
