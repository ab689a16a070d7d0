Option Compare Text

Imports System.Data.SQLite

''' <summary>
''' Builds marking requests from UI input and applies them as mark changes in the SQLite catalog
''' database. BeginMarkRequest copies its arguments into a MarkRequest and derives ClearFirst,
''' IncludeChildren and SkipExisting from the action, the scope and the options menu. It may reset
''' marks or recreate tables before handing the request to MainForm's ExportWorker;
''' RunWorkerForRequest restarts that worker with an existing request. The remaining routines mostly
''' open their own connection and run statements assembled from decoded text and request fields. The
''' routines that write marks open a batch with BeginQueryBatchAlt, write rows with ExecuteTwoIntRow
''' and close it with CommitBatch(False).
''' </summary>
Module ItemMarkingTasks

    ''' <summary>
    ''' collect the marking options and start the background worker
    ''' </summary>
    Public Sub BeginMarkRequest(ByVal action As MarkAction, ByVal name As String, ByVal isDirectory As Boolean, ByVal useArchive As Boolean _
                                , ByVal parentPath As String, ByVal path As String, ByVal isExclusive As Boolean, ByVal includeSubtree As Boolean _
                                , ByVal description As String, ByVal basePath As String, ByVal markValue As Boolean, ByVal scope As MarkScope _
                                , ByVal trailingSlash As Boolean, ByVal clearOthers As Boolean, ByVal useParameter As Boolean, ByVal rawValue As Boolean)
        ' Any exception raised while the request is prepared or the worker is started ends up in
        ' the message box at the Catch. Exceptions thrown inside the worker's own work are not
        ' raised here, because RunWorkerAsync returns at once.
        Try
            ' A BackgroundWorker throws InvalidOperationException when RunWorkerAsync is called
            ' while it is busy. Checking all three workers keeps a new request from starting while
            ' any export, load or save is still running.
            If Not (AppContext.Forms.MainForm.ExportWorker.IsBusy Or AppContext.Forms.MainForm.LoadWorker.IsBusy Or AppContext.Forms.MainForm.SaveWorker.IsBusy) Then

                ' Declining here returns before any control is disabled or any status is changed,
                ' so the form stays exactly as it was.
                If Not CatalogCommands.ConfirmAction() Then
                    Return
                End If

                AppContext.Forms.MainForm.StatusLabel.Text = AppSettings.Translate(182, "Backing up database", "")
                ' The menu, list and tree are disabled before the worker starts, so the options
                ' and the selection the request was built from cannot change while it runs.
                AppContext.Forms.MainForm.MarkOptionsMenu.Enabled = False
                AppContext.Forms.MainForm.ResultsListView.Enabled = False
                AppContext.Forms.MainForm.DuplicateFolderTree.Enabled = False

                AppContext.Forms.ProgressForm.ShowProgress()

                ' The cast fails with InvalidCastException if the list's data source is not a
                ' FileListSource; the Catch then reports it and no worker is started. ShowAll
                ' decides which control shows the busy image.
                If CType(AppContext.Forms.MainForm.ResultsListView.VirtualListDataSource, FileListSource).ShowAll Then
                    AppContext.Forms.MainForm.Button_ModeMultiResults.Image = ImageResources.Image065
                Else
                    AppContext.Forms.MainForm.PreviewBox.Image = ImageResources.Image065
                End If

                '' collect data from form in variable
                Dim request As New MarkRequest
                request.Action = action
                request.IsExclusive = isExclusive
                request.Name = name
                request.Path = path
                request.IsDirectory = isDirectory
                request.UseArchive = useArchive
                request.Description = description
                request.ParentPath = parentPath
                request.IncludeSubtree = includeSubtree
                request.BasePath = basePath
                request.MarkValue = markValue
                request.RawValue = rawValue
                request.UseParameter = useParameter

                ' A scoped request never clears first and never includes children, so the block at
                ' the end skips it entirely. MarkScope.All has the same value as None, so an All
                ' request falls through to the action branches below.
                If scope <> MarkScope.None Then
                    request.Target = scope
                    request.ClearFirst = False
                    request.IncludeChildren = False
                ElseIf action = MarkAction.Compare Or action = MarkAction.CompareCustomXML Then
                    request.ClearFirst = False
                    request.IncludeChildren = False
                    request.TrailingSlash = trailingSlash
                    request.ClearOthers = clearOthers
                ElseIf action = MarkAction.Update Then
                    request.ClearFirst = False
                    request.IncludeChildren = AppContext.Forms.MainForm.MarkOptionsMenu.IncludeChildrenItem.Checked
                Else
                    ' The decoded name tested here is the same one ApplyMarkRequest tests to
                    ' choose its group walk. A FileManager request with that name and no subtree
                    ' therefore keeps existing marks. MarkByColumn and Apply share FileManager's
                    ' value and behave the same way.
                    If request.Action = MarkAction.FileManager And request.Name = StringDecoder.Decode(-151144406) And Not request.IncludeSubtree Then
                        request.ClearFirst = False
                    Else
                        request.ClearFirst = True
                    End If
                    request.IncludeChildren = AppContext.Forms.MainForm.MarkOptionsMenu.IncludeChildrenItem.Checked
                    ' Skipping existing entries is never used with the archive. For example, with
                    ' the archive on and the menu item checked, SkipExisting stays False.
                    request.SkipExisting = AppContext.Forms.MainForm.MarkOptionsMenu.SkipExistingItem.Checked And Not useArchive
                End If

                ' The ClearAllMarks check runs before the line below can force IncludeChildren.
                ' For example, an Audio request with include-children unchecked and skip-existing
                ' checked recreates the tables and ends with IncludeChildren True, without
                ' ClearAllMarks being called.
                If Not (request.Action = MarkAction.None Or request.Action = MarkAction.Compare Or request.Action = MarkAction.CompareCustomXML) Then
                    If request.IncludeChildren Then
                        ClearAllMarks()
                    End If
                    If request.SkipExisting And Not (request.Action = MarkAction.MusicBrainz Or request.Action = MarkAction.Video) Then
                        RecreateTempTables()
                        request.IncludeChildren = True
                    End If
                End If

                ' From here the request is handled off the UI thread, so the controls disabled
                ' above stay disabled until the UI is updated elsewhere.
                AppContext.Forms.MainForm.ExportWorker.RunWorkerAsync(request)
            Else
                MsgBox(AppSettings.Translate(468, "An action is already running.", ""), MsgBoxStyle.Exclamation, StringDecoder.Decode(-151130636))
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151167330) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' start the background worker again with an existing request
    ''' </summary>
    Public Sub RunWorkerForRequest(ByVal request As MarkRequest)

        ' Unlike BeginMarkRequest, this asks for no confirmation and tests no worker. The caller
        ' must call it only when ExportWorker is idle, or RunWorkerAsync throws
        ' InvalidOperationException.
        AppContext.Forms.MainForm.StatusLabel.Text = AppSettings.Translate(182, "Backing up database", "")
        AppContext.Forms.MainForm.DuplicateFolderTree.Enabled = False

        AppContext.Forms.ProgressForm.ShowProgress()

        AppContext.Forms.MainForm.Button_ModeMultiManage.Image = ImageResources.Image065

        ' The request arrives ByVal as a Structure, so these two changes affect only the copy sent
        ' to the worker, not the caller's variable.
        request.Processed = True
        request.IncludeChildren = False

        AppContext.Forms.MainForm.ExportWorker.RunWorkerAsync(request)

    End Sub

    ''' <summary>
    ''' Clears table B through Database, sets ListMode to 2 in MusicBrainz view and to 1 otherwise,
    ''' then re-enables the mark-selection item. ClearTableRows sets ListMode to 0 instead.
    ''' </summary>
    Public Sub RefreshViewState()
        Try
            Database.ClearTableB()

            If AppContext.Forms.MainForm.CurrentMode = MainForm.ViewMode.MusicBrainz Then
                AppSettings.ListMode = 2
            Else
                AppSettings.ListMode = 1
            End If

            '' enable checkbox
            AppContext.Forms.MainForm.MarkOptionsMenu.MarkSelectionItem.Enabled = True
        Catch
            MsgBox(StringDecoder.Decode(-151167631))
        End Try
    End Sub

    ''' <summary>
    ''' Runs a single statement against the main or the archive table, chosen by UseArchive. Any
    ''' failure is ignored without a message.
    ''' </summary>
    Public Sub ClearTableRows(ByVal request As MarkRequest)
        Try
            Dim tableName As String = StringDecoder.Decode(-151138331)
            If request.UseArchive Then
                tableName = StringDecoder.Decode(-151138315)
            End If

            ' ListMode is set before the connection opens, so it stays 0 even when the statement
            ' below fails.
            AppSettings.ListMode = 0

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151167663) & tableName & StringDecoder.Decode(-151167510)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs one statement to reset marks, then writes a row of (entry.Kind, 1) for each selected
    ''' entry in the results list. With nothing selected, only the reset takes effect and an empty
    ''' batch is committed.
    ''' </summary>
    Public Sub ClearAllMarks()
        Dim connection As SQLiteConnection
        Try
            connection = New SQLiteConnection(Database.ConnectionString)
            ' Using an existing variable still disposes the connection when the block ends, before
            ' the batch below starts.
            Using connection
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151167529)
                    command.ExecuteNonQuery()
                End Using
            End Using

            Database.BeginQueryBatchAlt(StringDecoder.Decode(-151167561))
            ' Reads the list control's selection, so this must run on the thread that owns the
            ' form, as BeginMarkRequest does.
            For Each entry As MediaEntry In AppContext.Forms.MainForm.ResultsListView.SelectedObjects
                Database.ExecuteTwoIntRow(entry.Kind, 1)
            Next
            Database.CommitBatch(False)
        Catch
            MsgBox(StringDecoder.Decode(-151167615))
        End Try
    End Sub

    ''' <summary>
    ''' The first statement is the same decoded statement ClearAllMarks runs; the second follows on
    ''' the same command. If the first fails, the second never runs and the message is shown.
    ''' </summary>
    Public Sub RecreateTempTables()
        Try
            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151167529)
                    command.ExecuteNonQuery()
                    command.CommandText = StringDecoder.Decode(-151167900)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
            MsgBox(StringDecoder.Decode(-151167973))
        End Try
    End Sub

    ''' <summary>
    ''' mark or unmark the files of each group following the request
    ''' </summary>
    Public Sub ApplyMarkRequest(ByVal request As MarkRequest)
        ' The walk below works one row behind the reader. A row is judged only once the next row
        ' is read, so the code knows whether it is the last row of its group. These variables hold
        ' that pending row.
        Dim currentId As Integer
        Dim currentChecked As Boolean
        Dim currentLocked As Boolean
        Try
            Dim keepFound, markedFound, firstInGroup As Boolean
            Dim currentGroup As Integer
            Dim lastValue As String

            ' The chosen column name is spliced into the statement text of the single-update
            ' branch further down.
            Dim fieldName As String = StringDecoder.Decode(-151167756)
            If request.IsDirectory Then
                fieldName = StringDecoder.Decode(-151167794)
            End If

            ' Path must be built first, because the next line overwrites Name. Path and Name use
            ' different decoded separators here, whereas MarkMatchingRows uses the same one for
            ' both.
            If request.ParentPath <> "" Then
                request.Path = request.ParentPath & StringDecoder.Decode(-151167784) & request.Name & StringDecoder.Decode(-151150138)
                request.Name = request.ParentPath & StringDecoder.Decode(-151141647) & request.Name & StringDecoder.Decode(-151150138)
            ElseIf request.Path = "" Then
                request.Path = StringDecoder.Decode(-151167790) & request.Name
            End If

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    ' Option Compare Text makes this comparison case-insensitive. A match selects
                    ' one of the two group walks; any other name gets a single UPDATE statement.
                    If request.Name = StringDecoder.Decode(-151144406) Then
                        If Not request.IncludeSubtree Then
                            ' The reader returns id, group, checked flag and locked flag as
                            ' columns 0 to 3. The walk requires each group's rows to arrive next
                            ' to each other, because a group ends wherever column 1 changes.
                            command.CommandText = StringDecoder.Decode(-151167827)
                            If request.IncludeChildren Then
                                command.CommandText &= StringDecoder.Decode(-151174294)
                            End If
                            command.CommandText &= StringDecoder.Decode(-151174275)

                            Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                            Using reader As SQLiteDataReader = command.ExecuteReader()
                                keepFound = False
                                markedFound = False
                                ' -99 signals that no row is pending yet, so the first Read only
                                ' loads the pending row.
                                currentGroup = -99
                                firstInGroup = True

                                While reader.Read()
                                    If currentGroup = -99 Then
                                        currentId = CInt(reader(0))
                                        currentGroup = CInt(reader(1))
                                        currentChecked = CBool(reader(2))
                                        currentLocked = CBool(reader(3))
                                    Else
                                        If currentGroup <> CInt(reader(1)) Then
                                            '' last file of the group
                                            If request.IsExclusive Then
                                                If Not markedFound Then
                                                    If Not currentLocked Then
                                                        Database.ExecuteTwoIntRow(currentId, 1)
                                                    End If
                                                ElseIf currentChecked Then
                                                    Database.ExecuteTwoIntRow(currentId, 0)
                                                End If
                                                markedFound = False
                                            Else
                                                ' The last row is marked only when another row
                                                ' already serves as the keeper. For example, with A
                                                ' locked and B and C unchecked, B and C are both
                                                ' marked and A is kept. With A, B and C all
                                                ' unchecked, A and B are marked and C is kept.
                                                If Not currentChecked And keepFound And Not currentLocked And Not firstInGroup Then
                                                    Database.ExecuteTwoIntRow(currentId, 1)
                                                End If
                                                keepFound = False
                                            End If
                                            ' firstInGroup is read only in the non-exclusive path.
                                            ' The exclusive path resets it but never clears it.
                                            firstInGroup = True
                                        ElseIf request.IsExclusive Then
                                            If currentChecked Then
                                                If Not markedFound Then
                                                    markedFound = True
                                                Else
                                                    Database.ExecuteTwoIntRow(currentId, 0)
                                                End If
                                            End If
                                        Else
                                            ' reader(2) now holds the checked flag of the next
                                            ' row, because the reader is one row ahead. Decisions
                                            ' use the flags read from the database, not the marks
                                            ' written earlier in this batch.
                                            If Not currentChecked And Not currentLocked And Not CBool(reader(2)) Then
                                                Database.ExecuteTwoIntRow(currentId, 1)
                                            ElseIf currentLocked Or (Not currentChecked And CBool(reader(2))) Then
                                                keepFound = True
                                            ElseIf currentChecked And firstInGroup Then
                                                Database.ExecuteTwoIntRow(currentId, 0)
                                                keepFound = True
                                            End If
                                            firstInGroup = False
                                        End If

                                        ' The row just read becomes the pending row for the next
                                        ' pass.
                                        currentId = CInt(reader(0))
                                        currentGroup = CInt(reader(1))
                                        currentChecked = CBool(reader(2))
                                        currentLocked = CBool(reader(3))
                                    End If
                                End While

                                '' last group
                                If request.IsExclusive Then
                                    If Not markedFound Then
                                        If Not currentLocked Then
                                            Database.ExecuteTwoIntRow(currentId, 1)
                                        End If
                                    ElseIf currentChecked Then
                                        Database.ExecuteTwoIntRow(currentId, 0)
                                    End If
                                ElseIf Not currentChecked And keepFound And Not currentLocked And Not firstInGroup Then
                                    Database.ExecuteTwoIntRow(currentId, 1)
                                End If
                            End Using
                            ' The batch is committed only after the reader has closed.
                            Database.CommitBatch(False)
                        Else
                            ' Within each group, the first row of each run of equal values in
                            ' column 3 is kept. Later unchecked rows in that run are marked. For
                            ' example, values a, A, b, b mark the second and fourth rows, because
                            ' Option Compare Text makes a equal to A.
                            command.CommandText = StringDecoder.Decode(-151174350)
                            If request.IncludeChildren Then
                                command.CommandText &= StringDecoder.Decode(-151174294)
                            End If
                            command.CommandText &= StringDecoder.Decode(-151174214)

                            Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                            Using reader As SQLiteDataReader = command.ExecuteReader()
                                Dim lastGroup As Integer = -1
                                lastValue = ""
                                While reader.Read()
                                    If CInt(reader(1)) <> lastGroup Then
                                        lastGroup = CInt(reader(1))
                                        lastValue = CStr(reader(3))
                                    ElseIf CStr(reader(3)) <> lastValue Then
                                        lastValue = CStr(reader(3))
                                    ElseIf Not CBool(reader(2)) Then
                                        Database.ExecuteTwoIntRow(CInt(reader(0)), 1)
                                    End If
                                End While
                            End Using
                            Database.CommitBatch(False)
                        End If
                    Else
                        ' The subtree filter is added only when IncludeSubtree is set. Name, the
                        ' column name and Path are inserted directly into the statement text.
                        Dim subtreeFilter As String = ""
                        If request.IncludeSubtree Then
                            subtreeFilter = StringDecoder.Decode(-151174560)
                        End If

                        command.CommandText = StringDecoder.Decode(-151174567)
                        If request.IncludeChildren Then
                            command.CommandText &= StringDecoder.Decode(-151174650)
                        End If
                        command.CommandText &= StringDecoder.Decode(-151174423) & request.Name & StringDecoder.Decode(-151174428) & fieldName & StringDecoder.Decode(-151141647) & request.Path & StringDecoder.Decode(-151174455) & subtreeFilter & StringDecoder.Decode(-151174442)
                        ' Runs as a single statement, with no batch.
                        command.ExecuteNonQuery()
                    End If
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Marks every id returned by one query built from the name, the path column and the path,
    ''' optionally narrowed by the filter chosen through IncludeChildren.
    ''' </summary>
    Public Sub MarkMatchingRows(ByVal request As MarkRequest)
        Try
            Dim reader As SQLiteDataReader

            Dim checkedFilter As String = ""
            If request.IncludeChildren Then
                checkedFilter = StringDecoder.Decode(-151174474)
            End If

            Dim fieldName As String = StringDecoder.Decode(-151167756)
            If request.IsDirectory Then
                fieldName = StringDecoder.Decode(-151167794)
            End If

            ' Unlike ApplyMarkRequest, Path and Name receive the same combined value here. An
            ' empty Path falls back to the name itself.
            If request.ParentPath <> "" Then
                request.Path = request.ParentPath & StringDecoder.Decode(-151141647) & request.Name & StringDecoder.Decode(-151150138)
                request.Name = request.ParentPath & StringDecoder.Decode(-151141647) & request.Name & StringDecoder.Decode(-151150138)
            ElseIf request.Path = "" Then
                request.Path = request.Name
            End If

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151174503) & checkedFilter & StringDecoder.Decode(-151174901) & request.Name & StringDecoder.Decode(-151174906) & fieldName & StringDecoder.Decode(-151141647) & request.Path & StringDecoder.Decode(-151174677)
                    reader = command.ExecuteReader()
                    ' The batch opens after the reader starts, and the reader is closed before the
                    ' commit.
                    Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                    While reader.Read()
                        Database.ExecuteTwoIntRow(CInt(reader(0)), 1)
                    End While
                    reader.Close()
                    Database.CommitBatch(False)
                End Using
                ' The reader is declared outside the Using blocks, so it is disposed here by hand
                ' after the command's block has ended.
                reader.Dispose()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs one statement made of a decoded prefix, the optional filter, the main or archive table
    ''' name and Description. Description is inserted as text, not as a parameter.
    ''' </summary>
    Public Sub UpdateMarkByPath(ByVal request As MarkRequest)
        Try
            Dim checkedFilter As String = ""
            If request.IncludeChildren Then
                checkedFilter = StringDecoder.Decode(-151174776)
            End If

            Dim tableName As String = StringDecoder.Decode(-151138331)
            If request.UseArchive Then
                tableName = StringDecoder.Decode(-151138315)
            End If

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151174758) & checkedFilter & tableName & StringDecoder.Decode(-151150114) & request.Description & StringDecoder.Decode(-151150138)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Unlike UpdateMarkByPath, the archive choice swaps a whole decoded clause rather than just a
    ''' table name.
    ''' </summary>
    Public Sub DeleteMarkByPath(ByVal request As MarkRequest)
        Try
            Dim checkedFilter As String = ""
            If request.IncludeChildren Then
                checkedFilter = StringDecoder.Decode(-151174474)
            End If

            Dim tableClause As String = StringDecoder.Decode(-151175092)
            If request.UseArchive Then
                tableClause = StringDecoder.Decode(-151175073)
            End If

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151175122) & checkedFilter & tableClause
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes one path rule for the Drive, ExactPath, Folder and Subfolders scopes, and a suffix
    ''' rule for EndsWith. Any other scope, including None and All, writes nothing.
    ''' </summary>
    Public Sub InsertMarkRecord(ByVal request As MarkRequest)
        Try
            Dim basePath As String
            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()

                basePath = request.BasePath
                ' For a drive scope, the path is cut to its root. For example, a BasePath of
                ' D:\Music\Rock becomes D:\.
                If request.Target = MarkScope.Drive Then
                    basePath = IO.Path.GetPathRoot(basePath)
                End If

                Dim tableName As String = StringDecoder.Decode(-151138331)
                If request.UseArchive Then
                    tableName = StringDecoder.Decode(-151138315)
                End If

                If request.Target = MarkScope.Drive Or request.Target = MarkScope.ExactPath Or request.Target = MarkScope.Folder Or request.Target = MarkScope.Subfolders Then
                    Using pathCommand As SQLiteCommand = connection.CreateCommand()
                        pathCommand.CommandText = StringDecoder.Decode(-151139292) & tableName & StringDecoder.Decode(-151138739)
                        ' Folder, Drive and Subfolders escape the path and append a decoded
                        ' suffix. ExactPath passes the path exactly as given. PT_FLD_FILES and
                        ' FolderOnly share Folder's value, so they take the folder form.
                        If request.Target = MarkScope.Folder Or request.Target = MarkScope.Drive Or request.Target = MarkScope.Subfolders Then
                            basePath = Database.EscapeText(basePath)
                            pathCommand.Parameters.AddWithValue(StringDecoder.Decode(-151138753), basePath & StringDecoder.Decode(-151150304))
                        Else
                            pathCommand.Parameters.AddWithValue(StringDecoder.Decode(-151138753), basePath)
                        End If
                        ' MarkValue picks one of two decoded values for the mark parameter; the
                        ' same pair is used for the suffix rule below.
                        If request.MarkValue Then
                            pathCommand.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151132660))
                        Else
                            pathCommand.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151144256))
                        End If
                        pathCommand.ExecuteNonQuery()
                    End Using
                End If

                If request.Target = MarkScope.EndsWith Then
                    ' EndsWith reads request.BasePath directly. The drive-root cut above never
                    ' applies, because Target cannot be Drive here.
                    Dim escapedPath As String = Database.EscapeText(request.BasePath)
                    Using suffixCommand As SQLiteCommand = connection.CreateCommand()
                        suffixCommand.CommandText = StringDecoder.Decode(-151139186) & tableName & StringDecoder.Decode(-151178379)
                        suffixCommand.Parameters.AddWithValue(StringDecoder.Decode(-151178452), StringDecoder.Decode(-151150304) & escapedPath)
                        If request.MarkValue Then
                            suffixCommand.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151132660))
                        Else
                            suffixCommand.Parameters.AddWithValue(StringDecoder.Decode(-151139147), StringDecoder.Decode(-151144256))
                        End If
                        suffixCommand.ExecuteNonQuery()
                    End Using
                End If
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' carry the marks of a folder over to the other files of the same groups
    ''' </summary>
    Public Sub PropagateMarks(ByVal request As MarkRequest)
        ' Collects the group ids tied to the folder, then writes marks to the rows of those
        ' groups. In group mode, only matched groups are recorded on the first pass, and their
        ' rows are marked later on the third pass.
        Try
            Dim reader As SQLiteDataReader
            Dim command As SQLiteCommand
            Dim folderPath As String

            Dim groupMode As Boolean = False
            ' ScanFolderAndLoad shares this value, so it also runs in group mode.
            If request.Action = MarkAction.CompareCustomXML Then
                groupMode = True
            End If

            Dim markValue As Integer
            If request.MarkValue Then
                markValue = 1
            Else
                markValue = 0
            End If

            folderPath = request.BasePath
            ' Adds the decoded separator only when the path does not already end with it. An empty
            ' BasePath makes Substring throw, and the Catch then ends the routine without writing
            ' anything.
            If folderPath.Substring(folderPath.Length - 1, 1) <> StringDecoder.Decode(-151148849) Then
                folderPath &= StringDecoder.Decode(-151148849)
            End If
            folderPath = Database.EscapeText(folderPath)
            ' The trailing suffix is added after escaping, so it is not itself escaped.
            If request.TrailingSlash Then
                folderPath &= StringDecoder.Decode(-151150304)
            End If

            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()

                command = connection.CreateCommand()
                command.CommandText = StringDecoder.Decode(-151174930)
                command.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folderPath)
                reader = command.ExecuteReader()

                Dim groupId As Integer
                Dim matchedGroups As List(Of Integer)
                Dim folderGroups As New List(Of Integer)
                matchedGroups = New List(Of Integer)

                ' Column 0 of the first query is the group id. Every id is kept, including
                ' repeats.
                While reader.Read()
                    folderGroups.Add(CInt(reader(0)))
                End While
                reader.Close()

                ' The middle clause is added only outside group mode. Rows give the id in column 0
                ' and the group in column 1.
                command.CommandText = StringDecoder.Decode(-151173262)
                If Not groupMode Then
                    command.CommandText &= StringDecoder.Decode(-151173355)
                End If
                command.CommandText &= StringDecoder.Decode(-151173122)
                command.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folderPath)
                reader = command.ExecuteReader()

                Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                While reader.Read()
                    groupId = CInt(reader(1))
                    If folderGroups.Contains(groupId) Then
                        ' Outside group mode, every returned row in a folder group gets the
                        ' requested mark directly. In group mode, the group is recorded and the
                        ' row is unmarked only when ClearOthers is set.
                        If Not groupMode Then
                            Database.ExecuteTwoIntRow(CInt(reader(0)), markValue)
                        Else
                            If Not matchedGroups.Contains(groupId) Then
                                matchedGroups.Add(groupId)
                            End If
                            If request.ClearOthers Then
                                Database.ExecuteTwoIntRow(CInt(reader(0)), 0)
                            End If
                        End If
                    End If
                End While
                reader.Close()
                Database.CommitBatch(False)

                ' The third query runs for group mode, or for ClearOthers outside it. For example,
                ' with group mode off, ClearOthers on and MarkValue on, rows of the folder's
                ' groups are set to 1 on the second pass, then every row of the third query is set
                ' to 0.
                If (Not groupMode And request.ClearOthers) Or groupMode Then
                    command.CommandText = StringDecoder.Decode(-151173188)
                    command.Parameters.AddWithValue(StringDecoder.Decode(-151138753), folderPath)
                    reader = command.ExecuteReader()

                    Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                    While reader.Read()
                        If Not groupMode And request.ClearOthers Then
                            Database.ExecuteTwoIntRow(CInt(reader(0)), 0)
                        ElseIf matchedGroups.Contains(CInt(reader(1))) Then
                            Database.ExecuteTwoIntRow(CInt(reader(0)), markValue)
                        End If
                    End While
                    reader.Close()
                    Database.CommitBatch(False)
                End If

                command.Dispose()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Path is the search value and Name is the column it is matched against. An empty Path does
    ''' nothing at all.
    ''' </summary>
    Public Sub MarkByName(ByVal request As MarkRequest)
        Try
            Dim searchValue As String = request.Path
            If searchValue <> "" Then
                Dim sourceClause As String
                Dim columnName As String = request.Name

                sourceClause = ""
                If request.UseArchive Then
                    sourceClause = StringDecoder.Decode(-151173612)
                Else
                    sourceClause = StringDecoder.Decode(-151173431)
                End If
                ' IncludeChildren replaces the archive-based clause entirely rather than adding to
                ' it.
                If request.IncludeChildren Then
                    sourceClause = StringDecoder.Decode(-151174474)
                End If

                Using connection As New SQLiteConnection(Database.ConnectionString)
                    connection.Open()
                    Using command As SQLiteCommand = connection.CreateCommand()
                        ' With UseParameter, the value is bound unchanged. Otherwise it is escaped
                        ' first, and unless RawValue is set, the same decoded text is placed on
                        ' both sides of it.
                        If request.UseParameter Then
                            command.CommandText = StringDecoder.Decode(-151173462) & sourceClause & StringDecoder.Decode(-151145867) & columnName & StringDecoder.Decode(-151173764)
                            command.Parameters.AddWithValue(StringDecoder.Decode(-151173819), searchValue)
                        Else
                            command.CommandText = StringDecoder.Decode(-151173462) & sourceClause & StringDecoder.Decode(-151145867) & columnName & StringDecoder.Decode(-151173806)
                            searchValue = Database.EscapeText(searchValue)
                            If request.RawValue Then
                                command.Parameters.AddWithValue(StringDecoder.Decode(-151173819), searchValue)
                            Else
                                command.Parameters.AddWithValue(StringDecoder.Decode(-151173819), StringDecoder.Decode(-151150304) & searchValue & StringDecoder.Decode(-151150304))
                            End If
                        End If

                        ' A MarkValue of True writes 1; False writes 0.
                        Dim markValue As Integer = 1
                        If Not request.MarkValue Then
                            markValue = 0
                        End If

                        Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                        Using reader As SQLiteDataReader = command.ExecuteReader()
                            While reader.Read()
                                Database.ExecuteTwoIntRow(CInt(reader(0)), markValue)
                            End While
                        End Using
                        Database.CommitBatch(False)

                        command.ExecuteNonQuery()
                    End Using
                End Using
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Within each group, rows whose column-3 text starts with the group's first text form the
    ''' first run and are kept. Once a row fails to start with the current prefix, that row and
    ''' every later row in the group are marked if unchecked.
    ''' </summary>
    Public Sub MarkDuplicatePrefixes(ByVal request As MarkRequest)
        Dim prefix As String
        Dim lastGroup As Integer
        Dim inFirstPrefix As Boolean
        Try
            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151173838)
                    Database.BeginQueryBatchAlt(StringDecoder.Decode(-151178491))
                    Using reader As SQLiteDataReader = command.ExecuteReader()
                        lastGroup = -1
                        prefix = StringDecoder.Decode(-151144330)
                        While reader.Read()
                            ' The group id is compared as an integer. A new group resets the
                            ' prefix to its first row's text and re-enters the first run.
                            If CInt(reader(1)) <> lastGroup Then
                                lastGroup = CInt(reader(1))
                                prefix = CStr(reader(3))
                                inFirstPrefix = True
                            Else
                                ' StartsWith is a .NET method, so Option Compare Text does not
                                ' apply; the test is case-sensitive. For example, abc, abc1, abd,
                                ' abd2 leave only the first two rows unmarked.
                                If Not CStr(reader(3)).StartsWith(prefix) Then
                                    prefix = CStr(reader(3))
                                    inFirstPrefix = False
                                End If
                                ' AndAlso keeps CInt from running on a null id; rows without an id
                                ' are skipped.
                                If reader(0) IsNot DBNull.Value AndAlso (Not CBool(reader(2)) And Not inFirstPrefix) Then
                                    Database.ExecuteTwoIntRow(CInt(reader(0)), 1)
                                End If
                            End If
                        End While
                    End Using
                    Database.CommitBatch(False)
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs one decoded statement and ignores any failure.
    ''' </summary>
    Public Sub CreateMarkTable()
        Try
            Using connection As New SQLiteConnection(Database.ConnectionString)
                connection.Open()
                Using command As SQLiteCommand = connection.CreateCommand()
                    command.CommandText = StringDecoder.Decode(-151174073)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Several names share the value of an earlier member, so equality tests cannot tell them
    ''' apart. The numbering skips the values those aliases would otherwise take.
    ''' </summary>
    Public Enum MarkAction
        None = 0
        FileManager = 1
        Audio = 2
        Pictures = 3
        Video = 4
        MusicBrainz = 5
        CustomXML = 6
        Update = 7
        Compare = 8
        CompareCustomXML = 9
        ''' <summary>
        ''' Apply takes FileManager's value of 1 rather than 10. The FileManager test in
        ''' BeginMarkRequest therefore also matches Apply and MarkByColumn.
        ''' </summary>
        Apply = FileManager
        MarkMatching = 11
        UpdateByPath = Update
        Clear = 13
        DeleteByPath = 14
        Insert = 15
        Propagate = 16
        PropagateAll = 17
        MarkByName = 18
        MarkDuplicatePrefixes = 19
        CreateTable = 20
        Reset = 21
        ' The senders' names. A request that BeginMarkRequest, PropagateMarks or ProcessRequest test
        ' under another name takes that name's value.
        MarkByColumn = Apply
        MarkByText = 23
        MarkByFolder = UpdateByPath
        InvertMarks = DeleteByPath
        ApplyAssistant = 26
        UnmarkAll = Clear
        SelectByLocation = 28
        ''' <summary>
        ''' Because this equals CompareCustomXML, BeginMarkRequest treats it as a compare action and
        ''' PropagateMarks runs it in group mode.
        ''' </summary>
        ScanFolderAndLoad = CompareCustomXML
        ''' <summary>
        ''' Equals Compare, so BeginMarkRequest sets TrailingSlash and ClearOthers for it.
        ''' </summary>
        ScanFolderSilent = Compare
        ByFolder = 31
        Filter = 32
        Settings = Reset
        ActionEndFolderProcessing = 34
        ActionSaySummary = 35
        ActionSayPath = 36
    End Enum

    Public Enum MarkScope
        None = 0
        ExactPath = 1
        Folder = 2
        Drive = 3
        Subfolders = 4
        EndsWith = 5
        ''' <summary>
        ''' All equals None. BeginMarkRequest therefore never sets Target for it, and
        ''' InsertMarkRecord writes nothing for it.
        ''' </summary>
        All = None
        FolderAndSubfolders = 7
        ParentFolder = 8
        Extension = 9
        StartHere = 10
        PT_NONE = 11
        PT_START_FOLDERS = 12
        PT_EXCLUDE_FILES = 13
        PT_EXCLUDE_WORDS = 14
        ''' <summary>
        ''' Shares Extension's value, which InsertMarkRecord does not handle.
        ''' </summary>
        PT_FILE_EXTNS = Extension
        PT_FLD_FILES = Folder
        ' FileTreeHelper's names for the CatalogCommands.UpdateFolderRecord scopes.
        WithSubfolders = FolderAndSubfolders
        FolderOnly = Folder
    End Enum

    ''' <summary>
    ''' As a Structure passed ByVal, each routine works on its own copy. Name and Path rewritten in
    ''' ApplyMarkRequest or MarkMatchingRows do not change the caller's request.
    ''' </summary>
    Public Structure MarkRequest
        Public Action As MarkAction
        Public ClearFirst As Boolean
        Public IncludeChildren As Boolean
        Public SkipExisting As Boolean
        ''' <summary>
        ''' A file or folder name in ApplyMarkRequest and MarkMatchingRows, but the column name to
        ''' match in MarkByName.
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' A path in the apply and match routines, but the search value in MarkByName.
        ''' </summary>
        Public Path As String
        Public IsDirectory As Boolean
        Public UseArchive As Boolean
        Public ParentPath As String
        Public IsExclusive As Boolean
        Public IncludeSubtree As Boolean
        Public Description As String
        Public BasePath As String
        Public MarkValue As Boolean
        ''' <summary>
        ''' Within this module, only InsertMarkRecord reads it, and only BeginMarkRequest sets it,
        ''' when a scope is given.
        ''' </summary>
        Public Target As MarkScope
        Public TrailingSlash As Boolean
        Public ClearOthers As Boolean
        Public UseParameter As Boolean
        Public RawValue As Boolean
        ''' <summary>
        ''' Set to True only by RunWorkerForRequest.
        ''' </summary>
        Public Processed As Boolean
        Public Priority As Integer
        Public Weight As Decimal
    End Structure

End Module
