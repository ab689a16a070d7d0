' Runs one of five bulk actions on the files marked in MainForm: the Start action, archive to a
' folder, copy to a folder, merge, and rename using a name and suffix. In SilentMode it reads the
' alternate marked count and size instead. Each button handler saves the options to AppSettings,
' passes the PerformSearch gate, asks the user to confirm, sets actionCode, resets the shared
' counters and logs through InitializeBackgroundWorker, and writes a summary line. The work then
' runs either inline through FileActions or on BackupWorker, whose DoWork handler dispatches on
' actionCode. Both paths end in ReportSearchResults, which refreshes MainForm, builds the result
' message and writes the log from the shared counters.
Imports System.Data.SQLite
Imports System.IO
Imports System.Text

Friend Class BackupForm

    ''' <summary>
    ''' Must be set before the form loads. It selects the alternate marked count and size, hides the
    ''' button bar and action panel, changes the toolbar title, skips the licence and pre-check
    ''' queries in PerformSearch, and is passed on to every FileActions call.
    ''' </summary>
    Public SilentMode As Boolean
    ''' <summary>
    ''' Holds the decoded code chosen by the handler that started the run. DoBackgroundThing
    ''' dispatches on it, and ReportSearchResults picks message ids, cleanup and reload behaviour by
    ''' comparing it against freshly decoded values.
    ''' </summary>
    Private actionCode As String
    ''' <summary>
    ''' These counters are zeroed by InitializeBackgroundWorker and handed to the FileActions calls.
    ''' ReportSearchResults then reads them; duplicatesCount comes from the FileActions return
    ''' value.
    ''' </summary>
    Private currentCount As Integer
    Private deletedCount As Integer
    Private duplicatesCount As Integer
    ''' <summary>
    ''' The translated label of the running action. It appears in the form title, the MainForm
    ''' status bar and the progress label, and it starts the summary line.
    ''' </summary>
    Private taskText As String
    ''' <summary>
    ''' Snapshots of the path and two checkboxes, taken in PerformTransferToFolder so the background
    ''' worker reads these fields rather than the controls.
    ''' </summary>
    Private searchPath As String
    Private extraOptionChecked As Boolean
    Private confirmChecked As Boolean
    ''' <summary>
    ''' Set by StopButton and reset by InitializeBackgroundWorker; ReportSearchResults adds a
    ''' cancelled note to the result title when it is set.
    ''' </summary>
    Private cancelledSearch As Boolean
    ''' <summary>
    ''' Created and started in InitializeBackgroundWorker. ReportSearchResults stops it and logs its
    ''' elapsed time, so every path into ReportSearchResults must come after
    ''' InitializeBackgroundWorker.
    ''' </summary>
    Private searchWatch As Stopwatch

#Region "Setup Form"

    ''' <summary>
    ''' Refuses a user-initiated close while CloseButton is disabled, which
    ''' EnableControlPanels(False) does for the length of a run. Closes for any other reason still
    ''' go through.
    ''' </summary>
    Private Sub BackupForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing And Not CloseButton.Enabled Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. ResizeForm enables or disables the action buttons from the marked count
    ''' before UpdateForm runs, and UpdateForm only re-enables buttons while StartButton is enabled.
    ''' Assigning the text boxes also raises TextChanged, which calls UpdateForm again.
    ''' </summary>
    Private Sub BackupForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ResizeForm()
            LocalizeForm()

            DeleteSourceCheck.Checked = AppSettings.DeleteSource
            LogCheck.Checked = AppSettings.LogResults
            ReplaceCheck.Checked = AppSettings.ReplaceFiles
            SkipFoldersCheck.Checked = AppSettings.SkipFolders
            GeneralOptionCheck.Checked = AppSettings.GeneralOption
            ExtraOptionCheck.Checked = AppSettings.ExtraOption
            ConfirmCheck.Checked = AppSettings.ConfirmOption
            PathTextBox.Text = AppSettings.BackupFolder
            NameTextBox.Text = AppSettings.BackupName
            SuffixTextBox.Text = AppSettings.BackupSuffix

            ' A final pass so the name and path rules apply on top of the enabling done by
            ' ResizeForm.
            UpdateForm()

            If SilentMode Then
                ButtonBarPanel.Visible = False
                ActionPanel.Visible = False
            Else
                ButtonBarPanel.Visible = True
                ActionPanel.Visible = True
            End If

            ' The meter receives this form's window handle before any progress calls are made on
            ' it.
            ProgressMeter._windowHandle = Me.Handle
            ProgressMeter.ShowMarquee(False)
            ProgressMeter.SetProgress(0)
            ProgressMeter.SetMarqueeVisible(False)

            If SystemInformation.HighContrast Then
                ChangeBackColorsToWindowColor()
            End If

        Catch ex As Exception
            ' Any failure during load is only reported in a message box; the form still opens.
            MsgBox(StringDecoder.Decode(-151139405) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rename needs at least one of name or suffix, and archive or copy need a path. For example,
    ''' an empty name with suffix "x" and files marked enables BackupNewButton. A button is
    ''' re-enabled only while StartButton is enabled, so typing never re-enables buttons that
    ''' ResizeForm turned off because nothing was marked.
    ''' </summary>
    Private Sub UpdateForm()

        If (NameTextBox.Text = String.Empty) And (SuffixTextBox.Text = String.Empty) Then
            BackupNewButton.Enabled = False
        Else
            If StartButton.Enabled Then BackupNewButton.Enabled = True
        End If

        If PathTextBox.Text = String.Empty Then
            ArchiveButton.Enabled = False
            CopyButton.Enabled = False
        Else
            If StartButton.Enabled Then
                ArchiveButton.Enabled = True
                CopyButton.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each Translate call takes a numeric text id plus two substitution values, which are empty
    ''' for fixed captions. The toolbar title depends on SilentMode, so SilentMode must be set
    ''' before Load.
    ''' </summary>
    Private Sub LocalizeForm()
        Text = AppSettings.Translate(10, String.Empty, String.Empty)
        If Not SilentMode Then
            ToolStripTitle.Text = AppSettings.Translate(49, String.Empty, String.Empty)
        Else
            ToolStripTitle.Text = AppSettings.Translate(400, String.Empty, String.Empty)
        End If
        HelpToolButton.Text = AppSettings.Translate(3, String.Empty, String.Empty)
        HeaderTitleLabel.Text = AppSettings.Translate(13, String.Empty, String.Empty)
        SubtitleLabel.Text = AppSettings.Translate(32, String.Empty, String.Empty)
        FooterLabel.Text = AppSettings.Translate(194, String.Empty, String.Empty)
        ToolbarTitleLabel.Text = AppSettings.Translate(17, String.Empty, String.Empty)
        FolderLabel.Text = AppSettings.Translate(225, String.Empty, String.Empty)
        NameLabel.Text = AppSettings.Translate(226, String.Empty, String.Empty)
        DeleteSourceCheck.Text = AppSettings.Translate(11, String.Empty, String.Empty)
        ReplaceCheck.Text = AppSettings.Translate(486, String.Empty, String.Empty)
        LogCheck.Text = AppSettings.Translate(451, String.Empty, String.Empty)
        GeneralOptionCheck.Text = AppSettings.Translate(12, String.Empty, String.Empty)
        StartButton.Text = AppSettings.Translate(13, String.Empty, String.Empty)
        TitleLabel.Text = AppSettings.Translate(14, String.Empty, String.Empty)
        ExtraOptionCheck.Text = AppSettings.Translate(15, String.Empty, String.Empty)
        ConfirmCheck.Text = AppSettings.Translate(484, String.Empty, String.Empty)
        SkipFoldersCheck.Text = AppSettings.Translate(486, String.Empty, String.Empty)
        ArchiveButton.Text = AppSettings.Translate(16, String.Empty, String.Empty)
        HelpTips.SetToolTip(BrowseButton, AppSettings.Translate(19, String.Empty, String.Empty))
        MergeButton.Text = AppSettings.Translate(17, String.Empty, String.Empty)
        HintLabel.Text = AppSettings.Translate(18, String.Empty, String.Empty)
        CloseButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
        CopyButton.Text = AppSettings.Translate(187, String.Empty, String.Empty)
        BackupNewButton.Text = AppSettings.Translate(194, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Settings are saved before closing, so option changes persist even when no action is run.
    ''' </summary>
    Private Sub SaveAndClose()
        SaveSettings()
        Close()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        SaveAndClose()
    End Sub

    ''' <summary>
    ''' Every action handler calls this first. The later reads of AppSettings.DeleteSource,
    ''' ReplaceFiles, SkipFolders and LogResults therefore reflect the checkboxes at the moment of
    ''' the click.
    ''' </summary>
    Private Sub SaveSettings()
        AppSettings.BackupFolder = PathTextBox.Text
        AppSettings.ExtraOption = ExtraOptionCheck.Checked
        AppSettings.ConfirmOption = ConfirmCheck.Checked
        AppSettings.DeleteSource = DeleteSourceCheck.Checked
        AppSettings.ReplaceFiles = ReplaceCheck.Checked
        AppSettings.SkipFolders = SkipFoldersCheck.Checked
        AppSettings.GeneralOption = GeneralOptionCheck.Checked
        AppSettings.LogResults = LogCheck.Checked
        AppSettings.BackupName = NameTextBox.Text
        AppSettings.BackupSuffix = SuffixTextBox.Text
    End Sub

    ''' <summary>
    ''' Sets the status text and the action buttons from the marked file count and size; it does not
    ''' change the form's size. It runs at load and again after every run, so the buttons follow the
    ''' marks that remain.
    ''' </summary>
    Private Sub ResizeForm()

        Dim imageCount As Integer
        Dim imageTotal As Decimal

        If SilentMode Then
            imageCount = AppContext.Forms.MainForm.MarkedFileCountAlt
            imageTotal = AppContext.Forms.MainForm.MarkedFileSizeAlt
        Else
            imageCount = AppContext.Forms.MainForm.MarkedFileCount
            imageTotal = AppContext.Forms.MainForm.MarkedFileSize
        End If

        ' With nothing marked, all five action buttons are disabled and the method returns early.
        If imageCount = 0 Then
            StatusLabelItem.Text = AppSettings.Translate(20, String.Empty, String.Empty)
            StartButton.Enabled = False
            ArchiveButton.Enabled = False
            CopyButton.Enabled = False
            BackupNewButton.Enabled = False
            MergeButton.Enabled = False
            Return
        Else
            ' Translate id 21 receives the count and the size formatted by
            ' AppUtils.FormatByteSize.
            StatusLabelItem.Text = AppSettings.Translate(21, CStr(imageCount), AppUtils.FormatByteSize(CDbl(imageTotal)))
            StartButton.Enabled = True
            ArchiveButton.Enabled = True
            CopyButton.Enabled = True
            BackupNewButton.Enabled = True
            ' Outside SilentMode, MergeButton is enabled here; in SilentMode this method does not
            ' enable it.
            If Not SilentMode Then
                MergeButton.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Under high contrast, these panels get the system window colour instead of their designer
    ''' colours.
    ''' </summary>
    Private Sub ChangeBackColorsToWindowColor()

        OptionsPanel.BackColor = SystemColors.Window
        HeaderTable.BackColor = SystemColors.Window
        ActionTable.BackColor = SystemColors.Window
        PathTable.BackColor = SystemColors.Window
        FooterTable.BackColor = SystemColors.Window

    End Sub

#End Region

#Region "Performing Search"

    ''' <summary>
    ''' Returns True when an action may go ahead, after up to three checks. The first check fails
    ''' when nothing is marked. The second is a licence-level query whose returned row blocks the
    ''' action. The third is a pre-check query whose row count blocks a merge outright and, for
    ''' other actions, asks the user. For example, three rows on a Start run produce a Yes/No prompt
    ''' showing 3, and answering No returns False.
    ''' </summary>
    Private Function PerformSearch(ByVal isMerge As Boolean, _
                                   ByVal remove As Boolean) As Boolean
        Try
            ' Resets the cursor because callers may have set a busy cursor before calling.
            If GetElementCount() = 0 Then
                Cursor = Cursors.Default
                Return False
            End If

            Dim thumbReader As SQLiteDataReader
            Dim imageCount As Integer

            ' Using closes the connection on every early Return as well as on the normal exit.
            Using thumbConnection As New SQLiteConnection(Database.ConnectionString)
                thumbConnection.Open()

                ' Outside SilentMode and below licence level 500, any row returned by this query
                ' stops every action before it starts.
                If (AppSettings.LicenseLevel < 500) And Not SilentMode Then
                    Using thumbCommand As New SQLiteCommand(StringDecoder.Decode(-151139736), thumbConnection)
                        thumbReader = thumbCommand.ExecuteReader()
                        Dim hasRows As Boolean = thumbReader.Read()
                        thumbReader.Close()

                        If hasRows Then
                            Cursor = Cursors.Default
                            MsgBox(StringDecoder.Decode(-151139746), MsgBoxStyle.Information, AppSettings.Translate(393, String.Empty, String.Empty))
                            Return False
                        End If
                    End Using
                End If

                ' The pre-check is skipped in SilentMode and when remove is True.
                ' PerformTransferToFolder passes remove as True for copy runs.
                If Not (SilentMode Or remove) Then
                    imageCount = 0
                    Using thumbCommand As New SQLiteCommand(StringDecoder.Decode(-151145484), thumbConnection)
                        thumbReader = thumbCommand.ExecuteReader()
                        ' Counts the rows by reading them all, since the reader exposes no row
                        ' count.
                        While thumbReader.Read
                            imageCount += 1
                        End While
                        thumbReader.Close()
                    End Using

                    If imageCount > 0 Then
                        ' A merge cannot override pending rows; the user only gets a warning.
                        If isMerge Then
                            MsgBox(AppSettings.Translate(40, CStr(imageCount), String.Empty), _
                                   MsgBoxStyle.Exclamation, _
                                   AppSettings.Translate(17, String.Empty, String.Empty))
                            Return False
                        End If

                        ' The other actions let the user choose to continue despite the rows
                        ' counted.
                        If MsgBox(AppSettings.Translate(22, CStr(imageCount), String.Empty), _
                                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                  StringDecoder.Decode(-151130636)) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
                End If
            End Using

            Return True

        Catch er As Exception
            ' Any query failure is reported and returns False, so no action starts.
            MsgBox(StringDecoder.Decode(-151139609) & er.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Disabling CloseButton also makes BackupForm_FormClosing refuse user closes until the panels
    ''' are re-enabled.
    ''' </summary>
    Private Sub EnableControlPanels(ByVal dataEnabled As Boolean)

        CloseButton.Enabled = dataEnabled
        OptionsPanel.Enabled = dataEnabled
        HeaderPanel.Enabled = dataEnabled
        PathTable.Enabled = dataEnabled
        ActionPanel.Enabled = dataEnabled
        FooterTable.Enabled = dataEnabled

    End Sub

    ''' <summary>
    ''' Uses the same SilentMode choice as ResizeForm, so the count checked here matches the one
    ''' shown in the status label.
    ''' </summary>
    Private Function GetElementCount() As Integer

        Dim numElements As Integer

        If SilentMode Then
            numElements = AppContext.Forms.MainForm.MarkedFileCountAlt
        Else
            numElements = AppContext.Forms.MainForm.MarkedFileCount
        End If

        Return numElements

    End Function

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        SaveSettings()
        If PerformSearch(False, False) Then
            FileActions.MarkedCount = GetElementCount()

            ' Not (DeleteSource Or Not ReplaceFiles) is True only when DeleteSource is off and
            ' ReplaceFiles is on. OrElse then skips the prompt and proceeds. In every other
            ' combination the prompt is shown, and only a No answer stops the run.
            If Not (AppSettings.DeleteSource Or Not AppSettings.ReplaceFiles) OrElse _
                MsgBox(AppSettings.Translate(23, CStr(FileActions.MarkedCount), String.Empty), _
                       MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                       AppSettings.Translate(13, String.Empty, String.Empty)) <> MsgBoxResult.No Then

                taskText = AppSettings.Translate(24, String.Empty, String.Empty)
                AppContext.Forms.MainForm.StatusLabel.Text = taskText
                Text = taskText
                ' DoBackgroundThing and ReportSearchResults both branch on this code.
                actionCode = StringDecoder.Decode(-151155003)

                EnableControlPanels(False)
                ' InitializeBackgroundWorker replaces SummaryLog, so the summary has to be built
                ' after this call; text added earlier would be lost.
                InitializeBackgroundWorker()

                Dim summary As String = String.Empty
                ' The summary line carries the task, the marked count and one entry per active
                ' option: SilentMode, delete source, replace files.
                summary = taskText & StringDecoder.Decode(-151134655) & CStr(FileActions.MarkedCount) & StringDecoder.Decode(-151136097)
                If SilentMode Then
                    summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(400, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                End If
                If AppSettings.DeleteSource Then
                    summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(11, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                End If
                If AppSettings.ReplaceFiles Then
                    summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(486, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                End If
                FileActions.SummaryLog.AppendLine(summary)

                ' With ReplaceFiles on, DeleteMarked runs inline on the UI thread and results are
                ' reported immediately. The Return keeps the worker from also starting.
                If AppSettings.ReplaceFiles Then
                    duplicatesCount = FileActions.DeleteMarked(currentCount, deletedCount, cancelledSearch, SilentMode)
                    ReportSearchResults()
                    Return
                End If

                ProgressTable.Visible = True
                ProgressLabel.Text = taskText
                ' Completion arrives in FinishBackgroundThing, which calls ReportSearchResults.
                BackupWorker.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub ArchiveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchiveButton.Click
        ' Archive and copy share one path; the flag picks the messages, the action code and
        ' whether the pre-check query runs.
        PerformTransferToFolder(True)
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        PerformTransferToFolder(False)
    End Sub

    Private Sub MergeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeButton.Click
        SaveSettings()
        ' isMerge makes any pending pre-check rows a hard stop. A merge always runs inline, never
        ' on the worker.
        If PerformSearch(True, False) Then
            FileActions.MarkedCount = GetElementCount()

            If MsgBox(AppSettings.Translate(34, CStr(FileActions.MarkedCount), String.Empty), _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                      AppSettings.Translate(17, String.Empty, String.Empty)) = MsgBoxResult.Yes Then

                taskText = AppSettings.Translate(41, String.Empty, String.Empty)
                AppContext.Forms.MainForm.StatusLabel.Text = taskText
                Text = taskText
                actionCode = StringDecoder.Decode(-151139645)

                EnableControlPanels(False)
                InitializeBackgroundWorker()

                Dim summary As String = String.Empty
                summary = taskText & StringDecoder.Decode(-151134655) & CStr(FileActions.MarkedCount) & StringDecoder.Decode(-151136097)
                FileActions.SummaryLog.AppendLine(summary)

                ' MergeMarked takes no SilentMode argument, unlike the other FileActions calls.
                duplicatesCount = FileActions.MergeMarked(currentCount, deletedCount, cancelledSearch)
                ReportSearchResults()
            End If
        End If
    End Sub

    Private Sub BackupNewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupNewButton.Click
        SaveSettings()
        If PerformSearch(False, False) Then
            FileActions.MarkedCount = GetElementCount()

            Dim newName As String = NameTextBox.Text
            Dim newSuffix As String = SuffixTextBox.Text

            ' When both fields are empty the handler does nothing, although UpdateForm normally
            ' keeps the button disabled in that case.
            If Not (newName = String.Empty And newSuffix = String.Empty) Then

                ' The KeyPress filters only catch typed characters, so text pasted or loaded from
                ' AppSettings is still checked here against the platform's invalid file name
                ' characters.
                If newName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Or _
                    newSuffix.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                    MsgBox(StringDecoder.Decode(-151139622))
                    Return
                End If

                If MsgBox(AppSettings.Translate(191, CStr(FileActions.MarkedCount), String.Empty), _
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                          AppSettings.Translate(194, String.Empty, String.Empty)) = MsgBoxResult.Yes Then

                    taskText = AppSettings.Translate(194, String.Empty, String.Empty)
                    AppContext.Forms.MainForm.StatusLabel.Text = taskText & StringDecoder.Decode(-151157691)
                    Text = taskText & StringDecoder.Decode(-151157691)
                    actionCode = StringDecoder.Decode(-151139660)

                    EnableControlPanels(False)
                    InitializeBackgroundWorker()

                    Dim summary As String = String.Empty
                    ' Name and suffix are added to the summary only when they are non-empty;
                    ' SilentMode gets an entry too.
                    summary = taskText & StringDecoder.Decode(-151134655) & CStr(FileActions.MarkedCount) & StringDecoder.Decode(-151139698)
                    If newName <> String.Empty Then
                        summary = summary & StringDecoder.Decode(-151145867) & AppSettings.Translate(225, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & newName
                    End If
                    If newSuffix <> String.Empty Then
                        summary = summary & StringDecoder.Decode(-151145867) & AppSettings.Translate(226, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & newSuffix
                    End If
                    If SilentMode Then
                        summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(400, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                    End If
                    FileActions.SummaryLog.AppendLine(summary)

                    ' Rename runs inline, with the typed values captured at the start of the
                    ' handler.
                    duplicatesCount = FileActions.RenameMarked(newName, newSuffix, currentCount, deletedCount, cancelledSearch, SilentMode)
                    ReportSearchResults()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by archive (isArchive True) and copy (False). An empty path returns silently. A
    ''' missing folder can be created after a Yes answer, and a creation failure ends the handler.
    ''' SkipFolders chooses between an inline FileActions run and the background worker.
    ''' </summary>
    Private Sub PerformTransferToFolder(ByVal isArchive As Boolean)
        Try
            SaveSettings()

            ' Snapshots are taken after SaveSettings so the worker uses the same values that were
            ' saved.
            extraOptionChecked = ExtraOptionCheck.Checked
            confirmChecked = ConfirmCheck.Checked
            searchPath = PathTextBox.Text

            If searchPath = String.Empty Then Return

            If Not Directory.Exists(searchPath) Then
                If MsgBox(AppSettings.Translate(33, String.Empty, String.Empty), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Try
                        Directory.CreateDirectory(searchPath)
                    Catch ex As Exception
                        MsgBox(StringDecoder.Decode(-151139687) & ex.Message)
                        Return
                    End Try
                Else
                    Return
                End If
            End If

            ' remove is passed as Not isArchive, so copy runs skip the pre-check query while
            ' archive runs keep it.
            If PerformSearch(False, Not isArchive) Then
                FileActions.MarkedCount = GetElementCount()

                Dim confirmMessage As String
                If isArchive Then
                    confirmMessage = AppSettings.Translate(35, CStr(FileActions.MarkedCount), String.Empty)
                Else
                    confirmMessage = AppSettings.Translate(188, CStr(FileActions.MarkedCount), String.Empty)
                End If

                If MsgBox(confirmMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, StringDecoder.Decode(-151130636)) = MsgBoxResult.Yes Then

                    If isArchive Then
                        actionCode = StringDecoder.Decode(-151139974)
                        taskText = AppSettings.Translate(16, String.Empty, String.Empty)
                    Else
                        actionCode = StringDecoder.Decode(-151139977)
                        taskText = AppSettings.Translate(187, String.Empty, String.Empty)
                    End If

                    AppContext.Forms.MainForm.StatusLabel.Text = taskText & StringDecoder.Decode(-151157691)
                    Text = taskText & StringDecoder.Decode(-151157691)

                    EnableControlPanels(False)
                    InitializeBackgroundWorker()

                    Dim summary As String = String.Empty
                    ' Unlike the other summaries, this one records the destination path, plus
                    ' confirm and extra-option entries when those are checked.
                    summary = taskText & StringDecoder.Decode(-151134655) & CStr(FileActions.MarkedCount) & StringDecoder.Decode(-151140032) & searchPath & StringDecoder.Decode(-151137323)
                    If SilentMode Then
                        summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(400, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                    End If
                    If confirmChecked Then
                        summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(484, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                    End If
                    If extraOptionChecked Then
                        summary = summary & StringDecoder.Decode(-151136121) & AppSettings.Translate(15, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)
                    End If
                    FileActions.SummaryLog.AppendLine(summary)

                    ' With SkipFolders on, TransferMarked runs inline and reports at once.
                    ' Otherwise the worker runs it through DoBackgroundThing.
                    If AppSettings.SkipFolders Then
                        duplicatesCount = FileActions.TransferMarked(isArchive, searchPath, extraOptionChecked, currentCount, deletedCount, cancelledSearch, SilentMode, confirmChecked)
                        ReportSearchResults()
                    Else
                        ProgressTable.Visible = True
                        ProgressLabel.Text = taskText
                        BackupWorker.RunWorkerAsync()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151140006) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Must run before any summary is built and before any FileActions call. It zeroes the counters
    ''' and cancel flag, replaces both FileActions logs, resets the progress meter and starts a new
    ''' stopwatch.
    ''' </summary>
    Private Sub InitializeBackgroundWorker()
        deletedCount = 0
        currentCount = 0
        duplicatesCount = 0
        cancelledSearch = False

        FileActions.ErrorCount = 0
        FileActions.DetailLog = New StringBuilder
        FileActions.SummaryLog = New StringBuilder
        ProgressMeter.SetProgress(0)

        searchWatch = New Stopwatch

        searchWatch.Start()

    End Sub

    ''' <summary>
    ''' The single finish step for inline and worker runs alike. It stops the timer, optionally runs
    ''' catalog cleanup, refreshes MainForm results and row counts, assembles the result text from
    ''' the counters, shows the detail log and the result box, offers to open the destination
    ''' folder, writes the log file, and resets progress.
    ''' </summary>
    Private Sub ReportSearchResults()
        Dim messageId As Integer
        Try
            searchWatch.Stop()
            Text = AppSettings.Translate(10, String.Empty, String.Empty)

            Dim tmpResult As String
            Dim exportCount As Integer = 0

            ' Cleanup runs only outside SilentMode with AutoCleanup on and at least one duplicate,
            ' and never after copy or rename. The Start action calls RunCleanupQuery(True, False);
            ' archive and merge call (False, True).
            If (Not SilentMode And AppSettings.AutoCleanup) AndAlso _
                (duplicatesCount > 0 And _
                 actionCode <> StringDecoder.Decode(-151139977) And _
                 actionCode <> StringDecoder.Decode(-151139660)) Then

                If actionCode = StringDecoder.Decode(-151155003) Then
                    exportCount = CatalogCommands.RunCleanupQuery(True, False)
                Else
                    exportCount = CatalogCommands.RunCleanupQuery(False, True)
                End If
            End If

            AppSettings.ResultsChanged = True
            AppContext.Forms.MainForm.RefreshResults(True, False, False, False)

            ' The side being updated receives the counted rows and the other receives -1. The
            ' first count is refreshed in SilentMode or after cleanup exported rows; the second is
            ' refreshed outside SilentMode.
            If SilentMode Or exportCount > 0 Then
                AppContext.Forms.MainForm.UpdateRowCounts(-1, Database.CountRows(True))
            End If
            If Not SilentMode Then
                AppContext.Forms.MainForm.UpdateRowCounts(Database.CountRows(False), -1)
            End If

            tmpResult = String.Empty

            ' The text grows in this order: processed count, then deleted-or-moved count, then the
            ' per-action duplicate line. For example, 10 processed and 4 moved on an archive run
            ' gives ids 26 and 37 with those numbers.
            If currentCount > 0 Then
                tmpResult &= AppSettings.Translate(26, CStr(currentCount), String.Empty)
                tmpResult &= StringDecoder.Decode(-151137323)
            End If

            If deletedCount > 0 Then
                ' Archive, copy and rename share text id 37 for this count.
                Select Case actionCode
                    Case StringDecoder.Decode(-151155003)
                        messageId = 27
                    Case StringDecoder.Decode(-151139974), StringDecoder.Decode(-151139977), StringDecoder.Decode(-151139660)
                        messageId = 37
                    Case StringDecoder.Decode(-151139645)
                        messageId = 42
                End Select
                tmpResult &= AppSettings.Translate(messageId, CStr(deletedCount), String.Empty)
                tmpResult &= StringDecoder.Decode(-151137323)
            End If

            ' Only the Start, merge and rename actions report a duplicate line, each with its own
            ' text id.
            If actionCode = StringDecoder.Decode(-151155003) Then
                tmpResult &= AppSettings.Translate(29, CStr(duplicatesCount), String.Empty)
            End If
            If actionCode = StringDecoder.Decode(-151139645) Then
                tmpResult &= AppSettings.Translate(43, CStr(duplicatesCount), String.Empty)
            End If
            If actionCode = StringDecoder.Decode(-151139660) Then
                tmpResult &= AppSettings.Translate(193, CStr(duplicatesCount), String.Empty)
            End If

            ' The detail log goes to LogForm, which is shown owned by MainForm if it is hidden.
            If FileActions.DetailLog.Length > 0 Then
                AppContext.Forms.LogForm.AppendLog(FileActions.DetailLog.ToString)
                If Not AppContext.Forms.LogForm.Visible Then
                    AppContext.Forms.LogForm.Show(AppContext.Forms.MainForm)
                End If
            End If

            If FileActions.ErrorCount > 0 Then
                tmpResult = tmpResult & StringDecoder.Decode(-151137323) & AppSettings.Translate(30, CStr(FileActions.ErrorCount), String.Empty)
            End If

            AppContext.Forms.MainForm.ShowBusy(False)
            AppContext.Forms.MainForm.StatusLabel.Text = AppSettings.Translate(5, String.Empty, String.Empty)

            ' Only the Start action and archive trigger a full results reload.
            If actionCode = StringDecoder.Decode(-151155003) Or actionCode = StringDecoder.Decode(-151139974) Then
                AppContext.Forms.MainForm.ReloadResults(True, True)
            End If

            ' Re-enabling the panels also lets the user close the form again. ResizeForm then
            ' recomputes the buttons from the marks that remain.
            EnableControlPanels(True)
            ResizeForm()

            ' The result box appears only when some text was assembled, titled per action.
            If tmpResult <> String.Empty Then
                Select Case actionCode
                    Case StringDecoder.Decode(-151155003)
                        messageId = 31
                    Case StringDecoder.Decode(-151139974), StringDecoder.Decode(-151139977)
                        messageId = 16
                    Case StringDecoder.Decode(-151139645)
                        messageId = 17
                    Case StringDecoder.Decode(-151139660)
                        messageId = 192
                End Select

                Dim tmpMessageboxTitle As String = AppSettings.Translate(messageId, String.Empty, String.Empty)

                If cancelledSearch Then
                    tmpMessageboxTitle = tmpMessageboxTitle & StringDecoder.Decode(-151148780) & AppSettings.Translate(432, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
                End If
                MsgBox(tmpResult, MsgBoxStyle.Information, tmpMessageboxTitle)
            End If

            ' Archive or copy with duplicates above zero offers to open the destination folder
            ' through AppUtils.StartProcess.
            If duplicatesCount > 0 And _
                (actionCode = StringDecoder.Decode(-151139974) Or actionCode = StringDecoder.Decode(-151139977)) Then

                Dim tmpQuestion As String = AppSettings.Translate(38, CStr(duplicatesCount), String.Empty)
                If MsgBox(tmpQuestion, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, StringDecoder.Decode(-151130636)) = MsgBoxResult.Yes Then
                    AppUtils.StartProcess(searchPath, False)
                End If
            End If

            ' The log entry holds the summary, the detail log, the result text and the elapsed
            ' time formatted by AppUtils.FormatDuration.
            If AppSettings.LogResults Then
                Dim tmpString As New StringBuilder
                tmpString.AppendLine(FileActions.SummaryLog.ToString)
                tmpString.AppendLine(FileActions.DetailLog.ToString)
                tmpString.AppendLine(tmpResult)
                ' Timestamp
                Dim tmpTimeStamp As String = AppUtils.FormatDuration(searchWatch.Elapsed, True)
                tmpString.AppendLine(AppSettings.Translate(133, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & tmpTimeStamp)

                AppSettings.WriteLog(tmpString.ToString)
            End If

            ProgressMeter.SetProgress(0)

        Catch ex As Exception
            ' A failure here leaves whatever state was reached. If EnableControlPanels(True) was
            ' not reached, the panels stay disabled.
            MsgBox(StringDecoder.Decode(-151140058) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and handles only the Start action, archive and copy; merge and
    ''' rename never reach the worker. The results are written to the shared fields, which
    ''' ReportSearchResults reads after RunWorkerCompleted.
    ''' </summary>
    Private Sub DoBackgroundThing(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackupWorker.DoWork
        Select Case actionCode
            Case StringDecoder.Decode(-151155003)
                duplicatesCount = FileActions.DeleteMarked(currentCount, deletedCount, SilentMode, BackupWorker)
            Case StringDecoder.Decode(-151139974)
                duplicatesCount = FileActions.TransferMarked(True, searchPath, extraOptionChecked, confirmChecked, currentCount, deletedCount, SilentMode, BackupWorker)
            Case StringDecoder.Decode(-151139977)
                duplicatesCount = FileActions.TransferMarked(False, searchPath, extraOptionChecked, confirmChecked, currentCount, deletedCount, SilentMode, BackupWorker)
        End Select
    End Sub

    ''' <summary>
    ''' The meter gets the raw percentage. The label gets the percentage divided by 100 through a
    ''' decoded format string; for example, 45 is formatted as 0.45. Exceptions are swallowed so a
    ''' failed update cannot interrupt the run.
    ''' </summary>
    Private Sub ReportProgress(ByVal sender As Object, _
    ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                Handles BackupWorker.ProgressChanged
        Try
            ProgressMeter.SetProgress(e.ProgressPercentage)
            If e.ProgressPercentage > 0 Then
                ProgressLabel.Text = taskText & String.Format(StringDecoder.Decode(-151139843), e.ProgressPercentage / 100)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Hides the progress area and shows any exception from DoWork, then still reports results so
    ''' the form is re-enabled.
    ''' </summary>
    Private Sub FinishBackgroundThing(ByVal sender As Object, _
                                      ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                Handles BackupWorker.RunWorkerCompleted
        ProgressTable.Visible = False

        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Critical)
        End If

        ReportSearchResults()

    End Sub

    ''' <summary>
    ''' CancelAsync only raises the worker's cancellation request. Whether the work stops depends on
    ''' FileActions, which receives the worker. The flag adds a cancelled note to the result title.
    ''' </summary>
    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        cancelledSearch = True
        BackupWorker.CancelAsync()
    End Sub

#End Region

#Region "Button influenced Options Change"

    ''' <summary>
    ''' The dialog starts at the current path. The text box changes only on OK with a non-empty
    ''' selection, and that change triggers UpdateForm.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Try
            Dim folderName As String = String.Empty

            With FolderDialog
                .SelectedPath = PathTextBox.Text
                .ShowNewFolderButton = True

                Dim result As DialogResult = .ShowDialog
                folderName = .SelectedPath
                If result = DialogResult.OK Then
                    If folderName <> String.Empty Then PathTextBox.Text = folderName
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Swallows any of nine decoded characters by setting e.Handled, so they never reach the text
    ''' box. SuffixTextBox uses the same list.
    ''' </summary>
    Private Sub NameTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NameTextBox.KeyPress

        If CStr(e.KeyChar) = StringDecoder.Decode(-151150163) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151148849) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151141982) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151131714) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151135817) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151140080) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151139864) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151148713) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151137007) Then
            e.Handled = True
        End If

    End Sub

    Private Sub SuffixTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SuffixTextBox.KeyPress

        If CStr(e.KeyChar) = StringDecoder.Decode(-151150163) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151148849) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151141982) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151131714) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151135817) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151140080) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151139864) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151148713) Or _
            CStr(e.KeyChar) = StringDecoder.Decode(-151137007) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' These three handlers re-run UpdateForm so the rename, archive and copy buttons follow the
    ''' text boxes.
    ''' </summary>
    Private Sub NameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameTextBox.TextChanged
        UpdateForm()
    End Sub

    Private Sub SuffixTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuffixTextBox.TextChanged
        UpdateForm()
    End Sub

    Private Sub PathTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathTextBox.TextChanged
        UpdateForm()
    End Sub

#End Region

    Private Sub HelpToolButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpToolButton.Click
        ' Opens the help file named by AppInfo.ReleaseTag at a decoded topic id.
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151139872))
    End Sub

End Class
