Imports System.ComponentModel

''' <summary>
''' The scan window. PrepareScan takes the criteria and the scan list from the main window, and the
''' dialog shown after it runs ScanJobRunner.RunScanJob on ScanWorker, shows each ProgressReport and
''' closes when the job ends. Stop, or closing the window, asks the running job to cancel.
''' </summary>
Public NotInheritable Class ProgressForm

    ' Set by PrepareScan, so only the Shown that follows it starts a job. Shown again without it,
    ' the window keeps the last job's texts.
    Private scanPending As Boolean

    ''' <summary>
    ''' Fills AppSettings.ScanInfo from the criteria of the selected tab (0 files, 1 images, 2 audio)
    ''' and AppSettings.ScanFolders from the scan list: included entries not covered by another are
    ''' start folders, excluded ones go to ExcludedFolders, whose index 0 stays unused. Then the old
    ''' results are cleared and the start folders stored, since their list index is the parent id of
    ''' the rows FileScanner stores.
    ''' </summary>
    Public Sub PrepareScan()
        Dim frm As MainForm = AppContext.Forms.MainForm
        Dim options As New Import.ScanOptions
        Dim excluded As New List(Of String)({String.Empty})
        ' Pattern lists are separated by "|", as in the older scan window.
        Dim patterns = Function(text As String) text.Split("|"c).Select(Function(p) p.Trim()).Where(Function(p) p <> String.Empty).ToArray()

        options.IncludePatterns = patterns(frm.SortComboBox.Text)
        options.IncludePatternCount = options.IncludePatterns.Length
        options.ExcludePatterns = patterns(frm.FilterComboBox.Text)
        options.ExcludePatternCount = options.ExcludePatterns.Length
        options.UseExcludePatterns = options.ExcludePatternCount > 0
        ' EnableCheckBox lifts the size limits; the combo gives the unit as a power of 1024.
        If Not frm.EnableCheckBox.Checked Then
            options.MinSize = frm.MinSizeUpDown.Value * CDec(1024 ^ frm.ModeCombo.SelectedIndex)
            If frm.MaxSizeUpDown.Value > 0 Then options.MaxSize = frm.MaxSizeUpDown.Value * CDec(1024 ^ frm.ModeCombo.SelectedIndex)
        End If
        ' The date radio buttons are saved as 0, 1 and 2, the values of DateFilterMode.
        options.DateFilterMode = If(frm.CenterRadioButton.Checked, 1, If(frm.LeftRadioButton.Checked, 2, 0))
        options.DateFrom = frm.StartDatePicker.Value.Date
        options.DateTo = frm.EndDatePicker.Value.Date.AddDays(1)
        options.ScanArchives = Not AppSettings.SkipArchives
        options.CheckHardLinks = Not AppSettings.NoHardLinkCheck
        options.UseMasterFolders = frm.HasSeedPaths

        Select Case frm.MainTabs.SelectedIndex
            Case 0
                ' Content, same name, and the creation and modification dates, each with "date
                ' only" and a tolerance in hours, minutes and seconds.
                options.cbCompareContent = frm.SearchTitle.Checked
                options.MatchContent = options.cbCompareContent
                options.UseByteHash = options.cbCompareContent
                ' Name and extension share one stored column: key A alone is the name, key B
                ' alone the extension. The extension box disables the name box (MainForm.ResultsListAndFilters.vb).
                options.MatchKeyA = frm.GetCheckBoxSlot6.Checked And frm.GetCheckBoxSlot6.Enabled
                options.MatchName = options.MatchKeyA
                options.MatchKeyB = frm.MatchExtensionCheckBox.Checked
                options.MatchExtension = options.MatchKeyB
                ' MatchDuration keys on the size column.
                options.MatchDuration = frm.MatchSizeCheckBox.Checked
                ' The name's first characters, as many as the value box this box enables.
                options.UsePrefixLength = frm.PrefixLengthCheckBox.Checked And frm.PrefixLengthCheckBox.Enabled
                options.PrefixLength = frm.GetSubOptionControl.Value
                options.MatchFirstDate = frm.MatchFirstDateCheckBox.Checked
                options.FirstDateOnly = frm.FirstDateOnlyCheckBox.Checked
                options.FirstDateTolerance = New TimeSpan(frm.FirstDateHoursUpDown.Value, frm.FirstDateMinutesUpDown.Value, frm.FirstDateSecondsUpDown.Value)
                options.UseFirstDateTolerance = options.FirstDateTolerance > TimeSpan.Zero
                options.MatchSecondDate = frm.MatchSecondDateCheckBox.Checked
                options.SecondDateOnly = frm.SecondDateOnlyCheckBox.Checked
                options.SecondDateTolerance = New TimeSpan(frm.SecondDateHoursUpDown.Value, frm.SecondDateMinutesUpDown.Value, frm.SecondDateSecondsUpDown.Value)
                options.UseSecondDateTolerance = options.SecondDateTolerance > TimeSpan.Zero
            Case 1
                options.IncludeImages = True
                options.CompareImages = True
                options.ImagesOnly = True
                options.ImageMode = True
                ' The last FilterCombo entry compares no pixels.
                options.cbCompareImages = frm.FilterCombo.SelectedIndex < 5
                options.UseImageHash = options.cbCompareImages
                options.cbComparePages = frm.ShowHiddenCheck.Checked
                options.PagesToCompare = frm.PageSizeUpDown.Value
                options.SimilarityThreshold = frm.MatchPercentUpDown.Value
                options.CustomField1 = If(frm.ThemeCombo.SelectedIndex > 0, frm.ThemeCombo.Text, String.Empty)
                options.CustomField2 = If(frm.ThemeCombo2.SelectedIndex > 0, frm.ThemeCombo2.Text, String.Empty)
                ' The quarter-turn and mirror comparisons, which FilterCombo disables (MainForm.ResultsListAndFilters.vb).
                options.CheckRotations = frm.ToolsMenuItem2.Checked And frm.ToolsMenuItem2.Enabled
                options.CheckFlips = frm.ViewMenuItem.Checked And frm.ViewMenuItem.Enabled
            Case 2
                options.IncludeAudio = True
                options.CompareAudio = True
                options.UseAudioTags = True
                ' The mode combo: 0 tags only, 1 the hash of the decoded sound, 2 and on the
                ' AcoustID fingerprint, with the values of the dialog its last entry opens.
                options.cbCompareAudio = frm.ActionComboBox.SelectedIndex = 1
                options.cbUseAcoustID = frm.ActionComboBox.SelectedIndex > 1
                options.MatchAudioFingerprint = options.cbUseAcoustID
                options.AudioSecondsToDecode = If(AppSettings.bsm, 0, AppSettings.bsj)
                options.MaxDurationDifference = AppSettings.bsk
                options.FingerprintThreshold = AppSettings.bsl
                ' Artist, title and album, two boxes each: the first matches the tag in
                ' FingerprintMatcher and disables the second (MainForm.ResultsListAndFilters.vb), a key of the first
                ' search.
                options.cbMatchArtist = frm.OptionsMenuItem2.Checked
                options.cbMatchTitle = frm.RefreshMenuItem.Checked
                options.cbMatchAlbum = frm.HelpMenuItem.Checked
                options.MatchTag1 = frm.ArchiveCheckBox.Checked And Not options.cbMatchArtist
                options.MatchTag2 = frm.ShowHiddenCheckBox.Checked And Not options.cbMatchTitle
                options.MatchAlbumArtist = frm.ExitMenuItem.Checked And Not options.cbMatchAlbum
                options.MatchArtist = options.cbMatchArtist
                options.MatchTitle = options.cbMatchTitle
                options.MatchAlbum = options.cbMatchAlbum
                ' FingerprintMatcher reads the tags it binds only under MatchTags.
                options.MatchTags = options.MatchArtist Or options.MatchTitle Or options.MatchAlbum
                ' Item 0 of the field combos FormLocalizer fills is "none"; a chosen field is stored
                ' and matched.
                options.CustomField1 = If(frm.SortCombo.SelectedIndex > 0, frm.SortCombo.Text, String.Empty)
                options.CustomField2 = If(frm.GroupCombo.SelectedIndex > 0, frm.GroupCombo.Text, String.Empty)
                options.CustomField3 = If(frm.SortCombo3.SelectedIndex > 0, frm.SortCombo3.Text, String.Empty)
        End Select
        ' One chosen field under the names Database (stored value), FileListColumns (shown
        ' column) and SearchRunner (key) read for the same custom column.
        options.CustomColumn1 = options.CustomField1
        options.CustomColumn2 = options.CustomField2
        options.CustomColumn3 = options.CustomField3
        options.GenrePartialText = options.CustomField1
        options.PartialTextA = options.CustomField2
        options.PartialTextB = options.CustomField3

        AppSettings.ScanFolders.Clear()
        For Each entry As ScanEntry In frm.ScanListView().Objects
            If Not entry.included Then
                excluded.Add(entry.pathname.ToLower)
            ElseIf Not entry.ignore Then
                Dim item As Import.ScanItem = Nothing
                item.Path = entry.pathname
                item.ArchiveLevel = If(entry.IsZipped, 0, -1)
                item.ParentIndex = -1
                item.GroupId = AppSettings.ScanFolders.Count
                ' scan_self is what AddStartFolder clears for a cloud folder.
                item.IsChecked = entry.scan_self
                item.IsProtected = entry.protect
                item.IsReference = entry.IsSeed
                item.IncludeSubfolders = entry.scan_subs
                AppSettings.ScanFolders.Add(item)
            End If
        Next
        AppSettings.LastScanFolderIndex = AppSettings.ScanFolders.Count - 1
        options.ExcludedFolders = excluded.ToArray()
        options.ExcludedFolderCount = excluded.Count - 1
        AppSettings.ScanInfo = options

        Database.RunStartupScript()
        frm.ResetState()
        Database.BeginFlaggedBatch(True)
        For i As Integer = 0 To AppSettings.LastScanFolderIndex
            With AppSettings.ScanFolders(i)
                Database.InsertFlagRecord(i, .Path, .GroupId, .ParentIndex, .ArchiveLevel, .IsProtected, .IsReference, .IsChecked)
            End With
        Next
        Database.CommitBatch(False)

        Text = frm.MainTabs.SelectedTab.Text
        TitleLabel.Text = String.Empty
        ProgressLabel.Text = String.Empty
        InfoLabel.Text = String.Empty
        ScanProgressBar.Value = 0
        scanPending = True
    End Sub

    ''' <summary>
    ''' Brings a running scan's window back to the front.
    ''' </summary>
    Public Sub ShowProgress()
        If ScanWorker.IsBusy Then Activate()
    End Sub

    Private Sub ProgressForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        StopButton.Text = AppSettings.Translate(If(scanPending Or ScanWorker.IsBusy, 104, 4), String.Empty, String.Empty)
        If scanPending And Not ScanWorker.IsBusy Then
            scanPending = False
            ScanWorker.RunWorkerAsync(AppSettings.ScanInfo)
        End If
    End Sub

    Private Sub ScanWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ScanWorker.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim options As Import.ScanOptions = CType(e.Argument, Import.ScanOptions)
        e.Result = ScanJobRunner.RunScanJob(worker, options)
    End Sub

    ''' <summary>
    ''' The bar takes the percentage only from 0 to 100. Reports without counts leave the last
    ''' found and duplicate texts in place.
    ''' </summary>
    Private Sub ScanWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles ScanWorker.ProgressChanged
        Dim report As Import.ProgressReport = CType(e.UserState, Import.ProgressReport)
        Dim info As String = String.Join(vbCrLf, {report.FilesFoundText, report.DuplicatesText, report.HashCountText}.Where(Function(t) Not String.IsNullOrEmpty(t)))
        TitleLabel.Text = report.Title
        ProgressLabel.Text = report.ProgressText
        If info <> String.Empty Then InfoLabel.Text = info
        If e.ProgressPercentage >= 0 And e.ProgressPercentage <= 100 Then ScanProgressBar.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' A job that ran to its end without a cancel leaves its rows counted in RowCount; they are
    ''' listed in the main window the way a saved result is reloaded.
    ''' </summary>
    Private Sub ScanWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles ScanWorker.RunWorkerCompleted
        If e.Error Is Nothing AndAlso CBool(e.Result) AndAlso AppSettings.ScanInfo.bitProgressIsShown Then
            AppSettings.LastScanDate = Now
            AppContext.Forms.MainForm.ItemCount = AppSettings.ScanInfo.RowCount
            AppContext.Forms.MainForm.LoadSavedState()
        End If
        Close()
    End Sub

    Private Sub StopButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopButton.Click
        Close()
    End Sub

    ''' <summary>
    ''' While the job runs, closing only asks it to stop; the window closes when the job ends.
    ''' </summary>
    Private Sub ProgressForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If ScanWorker.IsBusy Then
            ScanWorker.CancelAsync()
            e.Cancel = True
        End If
    End Sub

End Class
