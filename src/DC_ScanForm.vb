' Runs one duplicate-file scan in a progress window. Setup happens on the UI thread: SetUpScanForm
' arms a flag, and Shown then calls Scan. Scan reads the main form's controls into an
' ST_ScanCriteria, fills the shared ScanTree and the exclusion list, and hands the criteria to
' BW1. The worker's DoWork scans the files, then looks for duplicates. It reports progress through
' coded percentages that ProgressChanged turns into UI updates. BW_Completed shows the results,
' elapsed time and log text, then EndScan restores the buttons. With Option Compare Text, every
' "=" and "<>" string test here ignores case, including the "Check", "Volume" and "Checked" tag
' tests.
Option Compare Text

Imports System.ComponentModel

Public Class DC_ScanForm
    ''' <summary>
    ''' Set True only by SetUpScanForm and cleared by the first Shown that sees it. A scan therefore
    ''' starts once per setup, and only after the window is on screen. Showing the form again
    ''' without calling SetUpScanForm does not start another scan.
    ''' </summary>
    Dim pOnShownStillLoading As Boolean = False

    ''' <summary>
    ''' Copies the icon and help image from the main form and applies the localized captions before
    ''' the window appears.
    ''' </summary>
    Private Sub DC_ScanForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = DC_Mainform.Icon
        Me.Hlp_ScanWin.Image = DC_Mainform.mInstruct.Image
        Apply_Lang()
    End Sub

    Private Sub DC_ScanForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DC_Mainform.ShowInTaskbar = True

        ' The flag is cleared before Scan runs, so a later Shown event cannot start a second run.
        ' The IsBusy test matters because BackgroundWorker.RunWorkerAsync throws if the worker is
        ' still running.
        If pOnShownStillLoading Then
            pOnShownStillLoading = False
            If BW1.IsBusy = False Then
                Scan()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Asks for confirmation only when the user closes the window while BW1 is running. Yes
    ''' requests cancellation and lets the window close, and No keeps it open. Closes from code or
    ''' from the system pass without a prompt.
    ''' </summary>
    Private Sub DC_ScanForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If BW1.IsBusy = True And e.CloseReason = CloseReason.UserClosing Then
            If MsgBox(MultLangString(179), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                BW1.CancelAsync()
            Else
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the four fixed captions from the language table by index. The progress labels are
    ''' filled later from scan status.
    ''' </summary>
    Sub Apply_Lang()
        CloseBtn.Text = MultLangString(4)
        GroupBox1.Text = MultLangString(227)
        GroupBox2.Text = MultLangString(228)
        ScanStopBtn.Text = MultLangString(104)
    End Sub

    ''' <summary>
    ''' Returns as soon as BW1 has been started; BW_Completed handles the outcome. Each early exit
    ''' after the buttons are swapped goes through EndScan, so Close and Stop are always restored.
    ''' An exception while criteria are built is shown and also ends in EndScan.
    ''' </summary>
    Private Sub Scan()
        Dim m As Integer
        Dim lScanStr2 As String
        Dim lSItem As ListViewItem
        Dim lScanTree As ST_ScanTree
        Dim lStartItemIdx As Integer
        Dim lStartSub2Idx As Integer
        Dim lException As Exception

        Try

            'Check files
            If ScanList = 0 Then Exit Sub
            lScanStr2 = String.Empty
            ProgLbl1.Text = MultLangString(229) & "..."
            ' Lets the status label repaint before the reset calls keep the UI thread busy.
            Application.DoEvents()

            ' These resets run before any option is read, so they take effect even when Scan later
            ' exits early because nothing is enabled.
            ListChecked_Reset()
            Display_Reset()
            CompareItems_Reset()
            ScanData_Reset()

            ' Cleared for each run. BW_Completed later prints this counter and picks its closing
            ' message by whether it is above zero.
            AbortScanNow = 0

            ' Stop stays visible only while a scan may run; EndScan swaps the two buttons back.
            ScanStopBtn.Visible = True
            CloseBtn.Visible = False

            '
            ' Prepare scan options and conditions
            '

            'Set scan criteria
            Dim lObjScanState As New ST_ScanCriteria
            Dim lScanStr As String = String.Empty


            ' Every dotted member below belongs to lObjScanState, the object that DoWork later
            ' receives as e.Argument.
            With lObjScanState


                .ScanSubDir = DC_Mainform.ScanSubChk.Checked
                .CountHiddenItems = DC_Mainform.CountHLChk.Checked

                .ActivateZipScan = DC_Mainform.ScanZipChk.Checked


                ' The selected tab picks the mode: 0 is files, 1 is images, 2 is audio. Any other
                ' index leaves all three Activate flags False. Every criterion below then stays
                ' off, CompareTypeCounter stays 0 and the scan ends at the zero check.
                Select Case DC_Mainform.TabControl1.SelectedIndex


                    Case 0

                        .Activate_FilesComparison = True

                        If DC_Mainform.ContentsChk.Checked Then
                            .fc_Compare_Contents = True
                        End If

                        If DC_Mainform.UseFuzzyChk.Checked Then
                            .fc_UseFuzzyLogic = True
                        End If

                    Case 1

                        .Activate_ImagesComparison = True

                    Case 2

                        .Activate_AudiosComparison = True

                End Select

                ' lScanStr2 collects the human-readable summary that goes to InfoLbl and to the
                ' log.
                lScanStr2 = MultLangString(229) & " " & DC_Mainform.TabControl1.SelectedTab.Text & vbCrLf

                ' The excluded tree folder is listed only when one is set.
                If ExTreeExcludeFolder <> String.Empty Then
                    lScanStr2 = lScanStr2 & " " & ExTreeExcludeFolder & vbCrLf
                End If

                'Enable type of compare
                .CompareTypeCounter = 0

                ' A global flag reset on each run; within this method only content comparison
                ' turns it back on.
                UseFuzzyLogic = False


                ' Each enabled criterion adds 1 to CompareTypeCounter and one summary line. Here
                ' the counter only serves the zero test that stops a scan with nothing to compare.
                If .fc_Compare_Contents Then
                    UseFuzzyLogic = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.ContentsChk.Text

                    ' CompContentMethod 0 to 3 names the hash in the summary. Value 4, or any
                    ' other value, appends no algorithm name.
                    Select Case CompContentMethod
                        Case 0
                            lScanStr2 = lScanStr2 & ": MD5"
                        Case 1
                            lScanStr2 = lScanStr2 & ": MD4"
                        Case 2
                            lScanStr2 = lScanStr2 & ": SHA1"
                        Case 3
                            lScanStr2 = lScanStr2 & ": CRC32"
                        Case 4
                            lScanStr2 = lScanStr2 & ""
                    End Select

                    lScanStr2 = lScanStr2 & vbCrLf
                End If

                If .fc_UseFuzzyLogic Then
                    ' The threshold is stored as the complement of the slider. For example, a
                    ' slider at 85 stores 15.0, while the summary still shows "85%". No line break
                    ' follows this summary line.
                    .fc_FuzzyThreshold = CDbl(100 - DC_Mainform.SimThreshFuzzy.Value)

                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.UseFuzzyChk.Text & " " & CStr(DC_Mainform.SimThreshFuzzy.Value) & "%"
                End If

                ' Size is counted only in file mode, and only when content comparison is off.
                ' SameSize plus Contents counts as one criterion, not two.
                If .Activate_FilesComparison And (DC_Mainform.SameSize.Checked And Not DC_Mainform.ContentsChk.Checked) Then
                    .fc_Compare_Size = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameSize.Text & vbCrLf
                End If

                ' In VB, And binds tighter than Or, so each mode is paired with its own checkbox.
                ' Only one Activate flag can be True, so only the current tab's date box matters.
                ' The summary always uses the file tab's caption.
                If .Activate_FilesComparison And DC_Mainform.SameDate.Checked Or .Activate_ImagesComparison And DC_Mainform.SameModDtIm.Checked Or .Activate_AudiosComparison And DC_Mainform.SameModDateAud.Checked Then
                    .fc_Compare_LastDateModif = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameDate.Text & vbCrLf
                End If

                ' Same pairing as the modification date test, applied to each tab's creation-date
                ' checkbox.
                If .Activate_FilesComparison And DC_Mainform.SameCrDateChk.Checked Or .Activate_ImagesComparison And DC_Mainform.SameCrDateIm.Checked Or .Activate_AudiosComparison And DC_Mainform.SameCrDateAud.Checked Then
                    .fc_Compare_CreatDate = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameCrDateChk.Text & vbCrLf
                End If

                ' "Same name" applies only when "similar name" is unchecked for that mode. With
                ' both boxes checked, only Similar_name is set, and the counter rises by one.
                If .Activate_FilesComparison And DC_Mainform.SameName.Checked And Not DC_Mainform.SimilarFileNameChk.Checked Or .Activate_ImagesComparison And DC_Mainform.SameName_Im.Checked And Not DC_Mainform.SimilarFileName_Im.Checked Or .Activate_AudiosComparison And DC_Mainform.SameName_Aud.Checked And Not DC_Mainform.SimilarFileName_Aud.Checked Then
                    .same_name = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameName.Text & vbCrLf

                    ' The ignore-articles option is only noted in the summary, under whichever
                    ' name criterion is active.
                    If IgnoreArticlesList Then lScanStr2 = lScanStr2 & "  -" & MultLangString(381) & vbCrLf
                End If

                If .Activate_FilesComparison And DC_Mainform.SimilarFileNameChk.Checked Or .Activate_ImagesComparison And DC_Mainform.SimilarFileName_Im.Checked Or .Activate_AudiosComparison And DC_Mainform.SimilarFileName_Aud.Checked Then
                    .Similar_name = True
                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SimilarFileNameChk.Text & vbCrLf

                    If IgnoreArticlesList Then lScanStr2 = lScanStr2 & "  -" & MultLangString(381) & vbCrLf
                End If

                ' Tag criteria need IDTagChkBox checked. The three "same" tag tests also require
                ' the control to be Enabled, while the "similar" ones test only Checked. Bitrate
                ' comparison does not depend on the tag box.
                If .Activate_AudiosComparison Then

                    If DC_Mainform.IDTagChkBox.Checked Then

                        If DC_Mainform.SameArtistMP3.Checked And DC_Mainform.SameArtistMP3.Enabled Then
                            .compare_TagArtist = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameArtistMP3.Text & vbCrLf
                        End If

                        If DC_Mainform.SameTitleMP3.Checked And DC_Mainform.SameTitleMP3.Enabled Then
                            .compare_TagTitle = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameTitleMP3.Text & vbCrLf
                        End If

                        If DC_Mainform.SameAlbumMP3.Checked And DC_Mainform.SameAlbumMP3.Enabled Then
                            .compare_TagAlbum = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SameAlbumMP3.Text & vbCrLf
                        End If


                        If DC_Mainform.SimilarArtistMP3.Checked Then
                            .compare_TagDifArtist = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SimilarArtistMP3.Text & vbCrLf
                        End If

                        If DC_Mainform.SimilarAlbumMP3.Checked Then
                            .compare_TagDifAlbum = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SimilarAlbumMP3.Text & vbCrLf
                        End If

                        If DC_Mainform.SimilarTitleMP3.Checked Then
                            .compare_TagDifTitle = True
                            .CompareTypeCounter = .CompareTypeCounter + 1
                            lScanStr2 = lScanStr2 & "  -" & DC_Mainform.SimilarTitleMP3.Text & vbCrLf
                        End If
                    End If

                    If DC_Mainform.IncludeBitrate.Checked Then
                        .compare_MP3Bitrate = True
                        .CompareTypeCounter = .CompareTypeCounter + 1
                        lScanStr2 = lScanStr2 & "  -" & DC_Mainform.IncludeBitrate.Text & vbCrLf
                    End If
                End If

                ' Image mode always adds exactly one to the counter, so it can never stop at the
                ' zero check. The size percentage is copied whether or not ImageSizeChk is
                ' checked.
                If .Activate_ImagesComparison Then
                    .CompareSizePercValue = CInt(DC_Mainform.SimilPerfNumSize.Value)

                    .CompareAspect = DC_Mainform.SameAspectChk.Checked
                    .FlipCompare = DC_Mainform.ImageRotatedChk.Checked
                    .CompLeftRight = DC_Mainform.ImageFlippedChk.Checked
                    .CompareSizePerc = DC_Mainform.ImageSizeChk.Checked

                    .CompareTypeCounter = .CompareTypeCounter + 1

                    lScanStr2 = lScanStr2 & "" & CStr(.CompareSizePercValue) & "%"
                End If

                'Check enabled comparisons
                If .CompareTypeCounter = 0 Then
                    ' With no criterion enabled the worker is never started; EndScan only restores
                    ' the buttons and the main form.
                    EndScan()
                    Exit Sub
                End If

                'Filter files
                .FilterFFileExt = Split(DC_Mainform.FileFilter.Text, "|")
                .FilterFFileExt_Excl = Split(DC_Mainform.ExcludeFilter.Text, "|")

                .nFilterFFileExt = .FilterFFileExt.Length
                .nFilterFFileExt_Excl = .FilterFFileExt_Excl.Length

                'Protection to avoid [".*" filter scan some systems protected file with no extension]
                For m = 0 To .nFilterFFileExt - 1
                    ' Surrounding blanks are removed, so " . " becomes ".", which is then replaced
                    ' by "..".
                    .FilterFFileExt(m) = Trim(.FilterFFileExt(m))
                    If .FilterFFileExt(m) = "." Then
                        .FilterFFileExt(m) = ".."
                    End If
                Next

                ' Exclusion entries are only trimmed; they get no "." replacement.
                For m = 0 To .nFilterFFileExt_Excl - 1
                    .FilterFFileExt_Excl(m) = Trim(.FilterFFileExt_Excl(m))
                Next

                ' An empty include list ends the scan before any folder is registered.
                If .nFilterFFileExt = 0 Then
                    EndScan()
                    Exit Sub
                End If

                ' lScanStr holds the filters and folder rows. It is written only to the log, never
                ' to InfoLbl.
                lScanStr = lScanStr & MultLangString(279) & " " & DC_Mainform.FileFilter.Text & vbCrLf
                If .nFilterFFileExt_Excl > 0 Then
                    lScanStr = lScanStr & MultLangString(280) & " " & DC_Mainform.ExcludeFilter.Text & vbCrLf
                End If

                ' ********************************************************
                ' Initiate monitoring of scan engine (scan tree structure)
                ' ********************************************************

                ScanTree_Iterator = -1

                'Exclude folders
                .nExcludeFilter = 0
                ' Slot 0 is never filled. Entries start at index 1, and nExcludeFilter equals the
                ' highest used index: two excluded rows occupy 1 and 2 with a count of 2.
                ReDim .sExcludeFilter(0)

                ' A row tagged "Check" becomes a scan root; every other row becomes an exclusion.
                ' Roots receive consecutive ScanTree_Iterator values from 0, and the same value is
                ' passed to TV_AddNode.
                For Each lSItem In DC_Mainform.PathListView.Items
                    lScanStr = lScanStr & lSItem.Text & " (" & lSItem.SubItems(1).Text & vbCrLf

                    If CStr(lSItem.Tag) = "Check" Then

                        'Store folders
                        ScanTree_Iterator = ScanTree_Iterator + 1

                        'Make it compatible with true case treeview option
                        lScanTree.folderpath = TrueCase(lSItem.Text)

                        ' When the row's third column is tagged "Checked", subcheck holds the
                        ' root's own index, for example 0 for the first root. Otherwise it holds
                        ' -1, and the same value goes to TV_AddNode as its third argument.
                        If lSItem.SubItems(2).Tag.ToString = "Checked" Then
                            lScanTree.subcheck = ScanTree_Iterator
                            lStartSub2Idx = ScanTree_Iterator
                        Else
                            lScanTree.subcheck = -1
                            lStartSub2Idx = -1
                        End If

                        lScanTree.subcheck2 = -1

                        ' Rows tagged "Volume" get 0 and all others get -1. This value is passed
                        ' to TV_AddNode as its last argument.
                        If CStr(lSItem.SubItems(1).Tag) = "Volume" Then
                            lScanTree.virtual_path = 0
                            lStartItemIdx = 0
                        Else
                            lScanTree.virtual_path = -1
                            lStartItemIdx = -1
                        End If

                        ScanTree.Add(lScanTree)

                        'Get the root node list
                        TV_AddNode(ScanTree_Iterator, TrueCase(lSItem.Text), lStartSub2Idx, -1, lStartItemIdx)
                    Else

                        'Store folders to exclude
                        .nExcludeFilter = .nExcludeFilter + 1
                        ' Each exclusion grows the array by one slot and is stored in lower case.
                        ReDim Preserve .sExcludeFilter(.nExcludeFilter)
                        .sExcludeFilter(.nExcludeFilter) = LCase(lSItem.Text)

                    End If


                Next

                'Exclude folders
                If URecyclerBin = True Then
                    ' The recycler folder name is added to the exclusion list only when the
                    ' matching option is on.
                    .nExcludeFilter = .nExcludeFilter + 1
                    ReDim Preserve .sExcludeFilter(.nExcludeFilter)
                    .sExcludeFilter(.nExcludeFilter) = URecyclerStr.ToLower
                End If

                If UPreviewsFolder = True Then
                    .nExcludeFilter = .nExcludeFilter + 1
                    ReDim Preserve .sExcludeFilter(.nExcludeFilter)
                    .sExcludeFilter(.nExcludeFilter) = UPreviewsFolderStr.ToLower

                    'Make it compatible with both exe compile language by end-user or compile exe language
                    If UPreviewsFolderStr <> UPreviewsFolderStr_compile Then
                        ' The localized and built-in preview folder names are both excluded when
                        ' they differ. Under Option Compare Text, names that differ only in case
                        ' count as equal and are added once.
                        .nExcludeFilter = .nExcludeFilter + 1
                        ReDim Preserve .sExcludeFilter(.nExcludeFilter)
                        .sExcludeFilter(.nExcludeFilter) = UPreviewsFolderStr_compile.ToLower
                    End If
                End If

                ' No row was tagged "Check", so there is nothing to scan.
                If ScanTree_Iterator = -1 Then
                    EndScan()
                    Exit Sub
                End If

                'Enable tab2
                DC_Mainform.SetActiveTab(2)

                ' Filter files by size allowed
                If Not DC_Mainform.NoMinimunFiterChk.Checked Then
                    ' Limits are entered in KB and stored in bytes. For example, 10 and 500 become
                    ' 10240 and 512000. A maximum below the minimum is replaced by -1, the same
                    ' value the no-limit branch stores.
                    .fc_MinSizeF = DC_Mainform.MinFilterSize.Value * 1024
                    .fc_MaxSizeF = DC_Mainform.MaxFilterSize.Value * 1024

                    If .fc_MaxSizeF < .fc_MinSizeF Then
                        .fc_MaxSizeF = -1
                    End If
                Else
                    .fc_MinSizeF = 0
                    .fc_MaxSizeF = -1
                End If


                ' The progress style defaults to 0. The tree radio sets 1 and the both radio sets
                ' 2; if both were checked, the later test wins.
                .ScanProgressMethod = 0

                If DC_Mainform.TreeProgRadio.Checked = True Then
                    .ScanProgressMethod = 1
                End If

                If DC_Mainform.BothProgRadio.Checked = True Then
                    .ScanProgressMethod = 2
                End If

                .MaxSimilGroupDisplay = DC_Mainform.MaxSimilarGroup.Value

                'Gather Compare Options
                .MinSymb = DC_Mainform.MinSimCharLim.Value

                ' Validate options and start the scan

                DC_Mainform.ScanSettingPan.Visible = False
                ' Only the drive icon shows now. The group and duplicate icons appear when the
                ' worker reports -3.
                Me.iconDrive.Visible = True

                If .ActivateZipScan Then
                    lScanStr2 = lScanStr2 & "  -" & DC_Mainform.ScanZipChk.Text
                End If

                ' BW_Completed later appends the cancel or finish lines to this summary.
                Me.InfoLbl.Text = lScanStr2
                ProgressBar1.Visible = True

                If writeLog Then
                    trace_log(lScanStr2 & vbCrLf & lScanStr)
                End If

                ' The global stopwatch starts just before the worker, so the time spent preparing
                ' options is not counted. BW_Completed stops it and formats the elapsed time.
                starting = New Stopwatch
                starting.Start()
                ' Starts the background thread with the criteria as its argument.
                BW1.RunWorkerAsync(lObjScanState)

            End With

        Catch lException
            MsgBox("" & lException.Message)
            EndScan()
        End Try

    End Sub


    ''' <summary>
    ''' Runs off the UI thread and reaches the window only through ReportProgress. It scans the
    ''' files first, then runs one duplicate search, then records whether cancellation was
    ''' requested.
    ''' </summary>
    Private Sub BW1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BW1.DoWork
        Dim scanStatus As New ST_ScanStatus
        Dim BW As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim lObjScanCriteria As ST_ScanCriteria = CType(e.Argument, ST_ScanCriteria)

        ' Scan all files based on criteria
        DoScanAllfiles(BW, lObjScanCriteria)

        ' Populate the report details label
        scanStatus.Headline = MultLangString(137)
        ' After the file pass, a -3 report tells ProgressChanged to reset the bar to blocks at 0
        ' and show the group and duplicate icons.
        scanStatus.Detail = MultLangString(180, "" & CStr(0) & "" & CStr(0)) & " (2. " & lObjScanCriteria.FilterDescription & "...)"
        scanStatus.MoreInfoLabel = MultLangString(181, ChrW(9829))
        scanStatus.MoreDetailLabel = String.Empty
        scanStatus.TitleBar = String.Empty
        BW.ReportProgress(-3, scanStatus)


        'Scan Duplicates
        If lObjScanCriteria.Activate_ImagesComparison And ImageExtSearch Then
            'Finding Similar Images
            ScanDupeImagesBT(BW, lObjScanCriteria)
        Else
            ' The image search runs only in image mode when ImageExtSearch is set. Every other
            ' case, including image mode without that flag, uses the file duplicate search.
            DoScanDupeFiles(BW, lObjScanCriteria)
        End If

        'set cancel signal
        If BW.CancellationPending Then
            ' Cancellation is recorded inside the result rather than through e.Cancel. A cancelled
            ' run therefore still delivers e.Result, which BW_Completed reads to show partial
            ' results.
            lObjScanCriteria.Scan_Canceled = True
        End If

        ' Set results
        e.Result = lObjScanCriteria
    End Sub

    ''' <summary>
    ''' Percentages of 0 or more set the bar value. -1 switches to marquee, -3 resets to blocks and
    ''' shows the icons, and -4 resets to blocks. Any other negative value leaves the bar unchanged.
    ''' The empty Catch discards any exception raised by an update, for example a value outside the
    ''' bar's range.
    ''' </summary>
    Private Sub BW1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BW1.ProgressChanged
        Dim scanStatus As ST_ScanStatus

        Try

            If e.ProgressPercentage > -1 Then
                ProgressBar1.Value = e.ProgressPercentage


            ElseIf e.ProgressPercentage = -1 Then
                ProgressBar1.Style = ProgressBarStyle.Marquee
            ElseIf e.ProgressPercentage = -3 Then
                ProgressBar1.Style = ProgressBarStyle.Blocks
                ProgressBar1.Value = 0
                Me.iconGroups.Visible = True
                Me.iconDupes.Visible = True
            ElseIf e.ProgressPercentage = -4 Then
                ProgressBar1.Style = ProgressBarStyle.Blocks
                ProgressBar1.Value = 0
            End If

            ' A report without UserState changes only the bar. A report with one replaces all six
            ' texts, so empty fields blank their labels and the caption.
            If Not e.UserState Is Nothing Then
                scanStatus = CType(e.UserState, ST_ScanStatus)
                Me.ProgLbl1.Text = scanStatus.Headline
                Me.ProgLbl2.Text = scanStatus.Detail
                Me.ProgLbl3.Text = scanStatus.MoreInfoLabel
                Me.ProgLbl4.Text = scanStatus.MoreDetailLabel
                Me.detailLbl.Text = scanStatus.TitleBar
                Me.Text = scanStatus.FormCaption
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork returns or throws. An error skips all result display but
    ''' still reaches EndScan at the end.
    ''' </summary>
    Private Sub BW_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BW1.RunWorkerCompleted
        Dim lScanResultsStr As String
        Dim lObjScanResults As ST_ScanCriteria
        Dim interval As String
        Dim span As TimeSpan
        Dim lCancelStr As String
        Dim lReportFullStr As String
        Dim lException As Exception

        If Not (e.Error Is Nothing) Then
            MsgBox("" & e.Error.Message)

            If writeLog Then
                lScanResultsStr = "" & e.Error.Message
                trace_log(lScanResultsStr)
            End If

        Else
            lObjScanResults = CType(e.Result, ST_ScanCriteria)

            ' Process the results
            Try

                ' A cancelled run only changes the captions and the InfoLbl note. The results
                ' list, time and counters below are filled in either way.
                If lObjScanResults.Scan_Canceled Then
                    Me.ProgressBar1.Value = 0
                    Text = MultLangString(332)
                    DC_Mainform.lblNumGroups.Text = MultLangString(332)

                    Me.ProgLbl1.Text = MultLangString(332)

                    'Report it on Info Label
                    InfoLbl.Text = InfoLbl.Text & vbCrLf & MultLangString(332)
                    Me.detailLbl.Text = String.Empty


                    If writeLog Then
                        lCancelStr = MultLangString(332)
                        trace_log(lCancelStr)
                    End If

                Else
                    Me.ProgLbl1.Text = MultLangString(131)
                    Text = MultLangString(131)
                    DC_Mainform.lblNumGroups.Text = MultLangString(131)
                End If

                GC.Collect()

                'Update results
                Populate_TreeList_Results(lObjScanResults)

                DC_Mainform.ResultTreeListView.Visible = True
                DC_Mainform.btnSelectTab3Display.Enabled = True
                iconTime.Visible = True
                ScanIcon.Visible = False
                ScanFinIcon.Visible = True

                ' The bar is forced to 100 whatever the last reported value was.
                Me.ProgressBar1.Value = 100

                'Display scan details
                starting.Stop()

                span = starting.Elapsed
                ' Formats the elapsed time as hours, minutes and seconds, each zero-padded to two
                ' digits. For example, 1 h 5 min 9 s reads "01:05:09". The Hours component
                ' excludes whole days, so a 26-hour run shows "02".
                interval = String.Format("{0:D2}:{1:D2}:{2:D2}", span.Hours, span.Minutes, span.Seconds)

                'Display scan details
                TimeLbl.Text = MultLangString(133) & " " & interval
                Me.ProgLbl2.Text = MultLangString(128, CStr(lObjScanResults.files_scanned) & "" & CStr(lObjScanResults.folders_scanned)) & " (2. " & lObjScanResults.FilterDescription & "...)"
                ' AbortScanNow was cleared in Scan, so this shows only what was counted during
                ' this run.
                ProgLbl3.Text = MultLangString(129, CStr(AbortScanNow))
                ProgLbl4.Text = MultLangString(130, CStr(lObjScanResults.DeltaFiles)) & " " & HSize(lObjScanResults.DeltaSpace) & "...)"

                Me.detailLbl.Text = String.Empty

                ' A count above zero picks message 132, adding the group-size note when DeltaFiles
                ' reaches ScanGroupFileLimit. Zero picks message 134.
                If AbortScanNow > 0 Then
                    If lObjScanResults.DeltaFiles >= ScanGroupFileLimit Then
                        InfoLbl.Text = InfoLbl.Text & MultLangString(285) 'Memory management group size
                    End If

                    InfoLbl.Text = InfoLbl.Text & vbCrLf & vbCrLf & MultLangString(132)
                Else
                    InfoLbl.Text = InfoLbl.Text & vbCrLf & vbCrLf & MultLangString(134)
                End If

                DC_Mainform.lblSelectedItems.Text = lObjScanResults.DeltaFiles & " " & MultLangString(49)

                ' The log report repeats the on-screen figures and adds the content timing fields
                ' only when content comparison ran.
                If writeLog Then
                    lReportFullStr = MultLangString(131) & vbCrLf & MultLangString(133) & " " & interval & vbCrLf
                    lReportFullStr = lReportFullStr & MultLangString(128, CStr(lObjScanResults.files_scanned) & "" & CStr(lObjScanResults.folders_scanned)) & " (2. " & lObjScanResults.FilterDescription & vbCrLf
                    lReportFullStr = lReportFullStr & MultLangString(129, CStr(AbortScanNow)) & vbCrLf
                    lReportFullStr = lReportFullStr & MultLangString(130, CStr(lObjScanResults.DeltaFiles)) & " " & HSize(lObjScanResults.DeltaSpace) & vbCrLf

                    If lObjScanResults.fc_Compare_Contents Then
                        lReportFullStr = lReportFullStr & "" & CStr(lObjScanResults.ContentScanTime) & vbCrLf
                        lReportFullStr = lReportFullStr & "" & CStr(lObjScanResults.ContentScanTimeMatched) & vbCrLf
                    End If

                    If lObjScanResults.DeltaFiles >= ScanGroupFileLimit Then
                        lReportFullStr = lReportFullStr & MultLangString(285) & vbCrLf 'Memory management group size
                    End If

                    trace_log(lReportFullStr)
                End If


                ' Duplicate folders are counted only when ImageExtSearch is set; otherwise
                ' DupeFolders_Skip is set and the sorting label is cleared.
                If ImageExtSearch Then

                    lObjScanResults.DupeFolderCount = DupeFolders_Count()
                    ProgLbl5.Text = CStr(lObjScanResults.DupeFolderCount) & " " & MultLangString(339)
                    iconDupeFolder.Visible = True

                Else

                    DupeFolders_Skip = True
                    DC_Mainform.SortingInfoLbl.Text = String.Empty

                End If

                GC.Collect()
                DC_Mainform.Visible = True
                DC_Mainform.ResultTreeListView.Refresh()

                scanstart = Now

                ' scantype gets one part from each of four tests, and each part is ChrW(9829) when
                ' its test fails. Because And binds first, the first test reads bitrate Or
                ' (contents And method above 0). For example, a plain file scan with MD5 (method
                ' 0) and hidden items off gives four such characters.
                If lObjScanResults.compare_MP3Bitrate Or lObjScanResults.fc_Compare_Contents And CompContentMethod > 0 Then
                    scantype = ""
                Else
                    scantype = ChrW(9829)
                End If

                If lObjScanResults.Activate_AudiosComparison Then
                    scantype = scantype & ""
                Else
                    scantype = scantype & ChrW(9829)
                End If

                If lObjScanResults.Activate_ImagesComparison Then
                    scantype = scantype & ""
                Else
                    scantype = scantype & ChrW(9829)
                End If

                If lObjScanResults.CountHiddenItems And Not IgnoreHiddenItems Then
                    scantype = scantype & ""
                Else
                    scantype = scantype & ChrW(9829)
                End If

                System.Media.SystemSounds.Asterisk.Play()

                Me.Focus()

            Catch lException
                MsgBox("" & lException.Message)
            End Try
        End If

        ' Reached on every path, including worker errors and exceptions while showing results.
        EndScan()

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown. It blanks every label and icon, clears the main
    ''' form's result lists and selection totals, and arms the flag that lets Shown start the scan.
    ''' </summary>
    Public Sub SetUpScanForm()
        ScanStopBtn.Text = String.Empty
        Text = DC_Mainform.Text
        detailLbl.Text = String.Empty
        ProgLbl1.Text = String.Empty
        ProgLbl2.Text = String.Empty
        ProgLbl3.Text = String.Empty
        ProgLbl4.Text = String.Empty
        ProgLbl5.Text = String.Empty
        InfoLbl.Text = String.Empty
        TimeLbl.Text = String.Empty
        iconDrive.Visible = False
        iconDupes.Visible = False
        iconDupeFolder.Visible = False
        iconGroups.Visible = False
        iconTime.Visible = False
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        ScanIcon.Visible = True
        ScanFinIcon.Visible = False
        pOnShownStillLoading = True
        DC_PreviewForm.ClearPreview()
        DC_Mainform.ResultTreeListView.ClearObjects()
        DC_Mainform.MarkingCombo.SelectedIndex = 0
        DC_Mainform.ListCheckedCount = 0
        DC_Mainform.ListCheckedSize = 0
        DC_Mainform.SelectedSizeLbl.Text = String.Empty
        DC_Mainform.GroupsListView.ClearObjects()
        CType(DC_Mainform.GroupsListView, BrightIdeasSoftware.ObjectListView).AllColumns.Clear()
        ClearCompareBuffers()
    End Sub

    ''' <summary>
    ''' Called from each Scan exit and from BW_Completed. It frees the compare buffers, restores
    ''' Close, and shows the main form. When CloseAfterScan is set or AutoRunParam is non-empty, the
    ''' window closes by itself.
    ''' </summary>
    Private Sub EndScan()
        ClearCompareBuffers()
        CloseBtn.Visible = True
        ScanStopBtn.Visible = False
        DC_Mainform.Visible = True
        DC_Mainform.UpdateFilterText()
        DC_Mainform.Refresh()
        If CloseAfterScan Or Not (AutoRunParam = String.Empty) Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' CancelAsync only raises CancellationPending. The worker ends on its own schedule, and the
    ''' partial results still arrive through BW_Completed.
    ''' </summary>
    Private Sub ScanStopBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanStopBtn.Click
        If MsgBox(MultLangString(179), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            BW1.CancelAsync()
        End If
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        Close()
    End Sub

    Private Sub Hlp_ScanWin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Hlp_ScanWin.Click
        ' Opens help for this window, using the form as the owner.
        Help.ShowHelp(Me, "", HelpNavigator.TopicId, "")
    End Sub

End Class
