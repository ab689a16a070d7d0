' Runs the main window's start-up and keeps its layout fitted afterwards. The Load handler first
' holds a named mutex so only one instance runs. It then opens the database, loads settings,
' language, profile and licence, and lays out the UI only if nothing has set
' AppSettings.ShuttingDown. The Shown handler finishes start-up after the window appears. Failures
' add to AppSettings.ErrorLog, which ShowErrorReport prints with environment details. CheckLicense
' sets AppSettings.LicenseLevel, which ShowLicenseDialog and UpdateLicenseStatus read, and the
' Resize handler hides or restores footer labels as the thumbnail layout stops or starts fitting.
Imports System.IO
Imports System.Threading
Imports QlmLicenseLib

Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

    ''' <summary>
    ''' Wired to Load only, so the steps below run once, at startup.
    ''' </summary>
    Private Sub InitializeForm(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' =================================== Initialization =================================== '

        Me.Cursor = Cursors.AppStarting
        ' A failure to create the mutex is only logged, so start-up goes on without the
        ' single-instance guard.
        Try
            ' Only run one instance
            Dim createdNew As Boolean
            ' The mutex is kept in a field so it stays referenced while this form lives.
            ' createdNew comes back False when another process already holds a mutex of the same
            ' name.
            SingleInstanceMutex = New Mutex(True, StringDecoder.Decode(-151130741), createdNew)

            ' When a second copy starts, it hides its banner, shows a message and stops with End
            ' before any database or UI work is done.
            If Not createdNew Then
                My.Forms.BannerForm.Visible = False
                MsgBox(StringDecoder.Decode(-151130736), MsgBoxStyle.OkOnly, StringDecoder.Decode(-151130636))
                End
            End If

        Catch ex As Exception
            ' The message is logged but not shown, because the load continues.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151131060) & ex.Message)
        End Try

        ' Any exception in this block, including a database connection that fails to open, ends in
        ' the catch below, which reports it, sets ShuttingDown and closes the form.
        Try
            ' These three steps run in this order, and all of them run before the connection is
            ' opened.
            AppUtils.LoadNativeDll()
            AppUtils.SetDataPath()
            Database.BuildConnectionString()

            ' Throwing here sends a failed open to the outer catch instead of going on with no
            ' database.
            If Not Database.OpenConnection() Then Throw New Exception(StringDecoder.Decode(-151131093))

            ' Settings are read only after the connection is open.
            AppSettings.InitializeSettings()

            ' Five mode entries are added, and the first one is selected by default.
            ModeCombo.Items.AddRange(New Object() {StringDecoder.Decode(-151131127), StringDecoder.Decode(-151131135), StringDecoder.Decode(-151131112), StringDecoder.Decode(-151131117), StringDecoder.Decode(-151130902)})
            ModeCombo.SelectedIndex = 0

            ' =================================== Startup =================================== '

            If DatabaseSetup.CreateTablesIfMissing() Then
                ' A True result from CreateTablesIfMissing marks a first run. The language is
                ' picked through the modal dialog before default settings are seeded and the
                ' profile is loaded, and a log line records the product and version.
                AppSettings.LoadLanguages()
                AppSettings.FirstRunLanguage = StringDecoder.Decode(-151127196)
                My.Forms.LanguageForm.ShowDialog(Me)
                DatabaseSetup.SeedDefaultSettings()
                ProfileStore.LoadProfile()
                AppSettings.WriteLog(My.Application.Info.ProductName & StringDecoder.Decode(-151145867) & AppInfo.DisplayVersion & StringDecoder.Decode(-151130907))
            Else
                ' On later runs, a stored path decides the language. If it is empty, the user is
                ' asked with the same dialog; otherwise the stored language is applied directly.
                ProfileStore.LoadStoredPath()
                AppSettings.LoadLanguages()
                If AppSettings.StoredPath = String.Empty Then
                    My.Forms.LanguageForm.ShowDialog(Me)
                Else
                    AppSettings.Translate(AppSettings.StoredPath)
                End If
                ProfileStore.LoadProfile()
            End If

            ' Both branches join here, so the language is applied once whichever way start-up
            ' went.
            AppSettings.ApplyLanguage()

            Me.BackColor = System.Drawing.Color.SlateGray

            ' CheckLicense can set ShuttingDown and close the form, and then the whole layout
            ' block below is skipped.
            CheckLicense(AppSettings.LicenseKey)

            ' =================================== Final layout =================================== '

            If Not AppSettings.ShuttingDown Then

                ' Under the Windows high-contrast setting, the form's custom colours are reset.
                Me.HighlightSelected = SystemInformation.HighContrast
                If Me.HighlightSelected Then ResetColors()

                FormLocalizer.ApplyLocalization()
                FormLocalizer.FillPageCountItems(False, False)

                DateFilterCombo.SelectedIndex = 0

                ' Tag keeps the decoded base title with the version added, and the window text is
                ' taken from it.
                Me.Tag = StringDecoder.Decode(-151130889)
                Me.Tag = Me.Tag.ToString() & AppInfo.DisplayVersion
                Me.Text = Me.Tag.ToString()

                NoticePanel.Visible = False

                ProductVersionLabel.Text = StringDecoder.Decode(-151130926) & AppInfo.DisplayVersion

                AssignButtonImages()
                SetTooltipEnabled(AppSettings.ShowToolTips)
                ConfigureColumns()
                PopulateTree()
                UpdateBookmarks()
                RefreshFilterLabel()
                InitializeColumns()

                StartPageFlowPanel.SendToBack()

                ProgressLabel.Text = String.Empty
                TimeLabel.Text = String.Empty
                ListCountStatusLabel.Text = String.Empty

                ' Saved results are reloaded only when a scan date after the first tick of
                ' DateTime is stored, the run did not come from the command line and the reload
                ' setting is on. VB's And here evaluates all three operands.
                If AppSettings.LastScanDate > New DateTime(1) And Not AppSettings.IsCommandLineRun And AppSettings.ReloadLastResults Then LoadSavedState()

                ' A profile file named at start-up is imported once the main layout exists.
                If AppSettings.ProfileToImport <> String.Empty Then
                    ProfileStore.ImportProfileFile(AppSettings.ProfileToImport)
                End If

                ' ShowResultsOnStart is a one-shot flag, cleared as soon as it has switched the
                ' starting view.
                If AppSettings.ShowResultsOnStart Then
                    CurrentView = ViewMode.Results
                    AppSettings.ShowResultsOnStart = False
                End If

                ' Start-up settings are applied after the view choice above and before the mode is
                ' applied.
                AppSettings.ApplyStartupSettings()

                ' When the FreeImage library cannot be loaded, this check box is cleared and
                ' disabled so it cannot be turned on.
                If Not FreeImageAPI.FreeImage.IsAvailable() Then
                    GetAutoPlayCheck.Checked = False
                    GetAutoPlayCheck.Enabled = False
                End If

                ' CurrentView is applied here, after ShowResultsOnStart may have changed it.
                ChangeFormMode(CurrentView, False)
                UpdateActionControls(True)
                ResizeButtons()
                UpdateImageKeys()

                FooterLayout.BorderStyle = BorderStyle.FixedSingle

            End If

        Catch ex As Exception
            ' The error report appends environment details to the log. Setting ShuttingDown before
            ' Close lets other code see that start-up was abandoned.
            ShowErrorReport(StringDecoder.Decode(-151130973) & ex.Message)
            AppSettings.ShuttingDown = True

            ' The application wasn't initialized correctly, so close this instance of the app.
            Me.Close()
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sizes the tab control to hold its tallest content and makes every button in ButtonPanel
    ''' except the refresh button as large as the largest one. Example: bottoms of 200, 230 and 210
    ''' with an ItemSize height of 22 give 230 + 22 + 16 = 268.
    ''' </summary>
    Public Sub ResizeButtons()
        Dim bottom As Integer
        Try
            ' The tallest of the three bottoms decides the tab height, and the 16 pixels added
            ' below give a margin.
            bottom = MainLayout.Bottom
            If PageSizeUpDown.Bottom > bottom Then
                bottom = PageSizeUpDown.Bottom
            End If
            If OptionsPanel.Bottom > bottom Then
                bottom = OptionsPanel.Bottom
            End If

            MainTabs.Height = bottom + MainTabs.ItemSize.Height + 16

            ' Each control in ButtonPanel is cast to Button. Any other control type would throw
            ' here and be reported by the catch.
            Dim largest As Size = New Size()
            For Each button As Button In ButtonPanel.Controls
                If button IsNot GetRefreshButton Then
                    If button.Width > largest.Width Then
                        largest.Width = button.Width
                    End If
                    If button.Height > largest.Height Then
                        largest.Height = button.Height
                    End If
                End If
            Next

            ' An empty panel leaves largest at 0 x 0, and then no button is resized.
            If largest.Width > 0 And largest.Height > 0 Then
                For Each sizedButton As Button In ButtonPanel.Controls
                    If sizedButton IsNot GetRefreshButton Then
                        sizedButton.Width = largest.Width
                        sizedButton.Height = largest.Height
                    End If
                Next
            End If

            ' Stretches the refresh button so its right edge meets GetPrevButton's right edge.
            ' Example: Prev at left 300 with width 80 ends at 380, so a refresh button at left 100
            ' gets width 280.
            GetRefreshButton.Width = GetPrevButton.Left + GetPrevButton.Width - GetRefreshButton.Left

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151130980) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds OS, runtime, bitness and command-line details to ErrorLog, hides the banner and shows
    ''' the message with the whole log. Each stage has its own empty catch, so callers in catch
    ''' blocks never get a second exception.
    ''' </summary>
    Public Sub ShowErrorReport(ByVal message As String)
        Try
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151137412) & Environment.OSVersion.ToString() & StringDecoder.Decode(-151137418) & Environment.Version.ToString())
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151137470) & CStr(Environment.Is64BitOperatingSystem) & StringDecoder.Decode(-151137451) & CStr(Environment.Is64BitProcess))
            ' The value appended here is the constant True, not a value read from the environment.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151137478) & CStr(True))
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151137481) & Environment.CommandLine)
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151137536))
            My.Forms.BannerForm.Visible = False
        Catch ex As Exception
        End Try

        ' The dialog title carries the version, and the body ends with everything ErrorLog holds
        ' so far, including earlier start-up entries.
        Try
            MsgBox(message & StringDecoder.Decode(-151137323) & AppSettings.ErrorLog.ToString(), MsgBoxStyle.Exclamation, StringDecoder.Decode(-151137364) & AppInfo.DisplayVersion)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Whenever the main window is activated, any open modal form is restored from minimized and
    ''' raised. A dialog that was minimized or covered by the main window then becomes reachable
    ''' again.
    ''' </summary>
    Private Sub RestoreModalForms(sender As Object, e As EventArgs) Handles Me.Activated
        ' Bring modal forms to the front
        Try
            For Each openForm As Form In Application.OpenForms
                If openForm.Modal Then
                    openForm.WindowState = FormWindowState.Normal
                    openForm.BringToFront()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Either count can be left unchanged by passing a negative value. For example,
    ''' UpdateCounts(-1, 5) updates only the error label and ErrorCount. FormatNumber with zero
    ''' decimals adds group separators, such as 12345 becoming 12,345 in a culture that uses commas.
    ''' </summary>
    Public Sub UpdateCounts(ByVal newItemCount As Integer, ByVal newErrorCount As Integer)

        Try
            If newItemCount >= 0 Then
                GetSubtitleLabel.Text = AppSettings.Translate(401, FormatNumber(newItemCount, 0), String.Empty)
                Me.ItemCount = newItemCount
            End If

            If newErrorCount >= 0 Then
                MultiResultsCountLabel.Text = AppSettings.Translate(401, FormatNumber(newErrorCount, 0), String.Empty)
                Me.ErrorCount = newErrorCount
            End If

            ' The action controls are refreshed even when both counts were skipped.
            UpdateActionControls(False)

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151137353) & ex.Message)
        End Try

    End Sub

    ' Apply images to the menus and buttons
    Private Sub AssignButtonImages()
        Try
            ' Several toolbar and menu items reuse images already set on other menu items or
            ' labels, so both show the same icon.
            PrintMenuItem.Image = RecentMenuItem.Image
            ZoomMenuItem2.Image = OptionsMenuItem.Image
            HelpTopicMenuItem.Image = SupportMenuItem.Image
            GetMenuItemSlot7.Image = ZoomMenuItem.Image
            ContextCaptionItem.Image = GetCaptionLabel.Image
            NameLabel.Image = NameImageLabel.Image
            OpenToolButton.Image = OpenMenuItem.Image
            SaveToolButton.Image = SaveMenuItem.Image
            ExitToolButton.Image = ExitMenuItem.Image
            ClearFiltersButton.Image = ImageResources.Image046
            ForwardButton.Image = ImageResources.Image045
            CopyToolButton.Image = CopyMenuItem.Image
            ContextGoToMatchMenuItem.Image = PasteMenuItem.Image

            ' Images are stored under decoded string keys, which other code can use to pick an
            ' image by name. FileTypeImages and TypeImagesSmall share some keys but hold different
            ' images.
            With TabImages.Images
                .Add(StringDecoder.Decode(-151137688), ImageResources.Image115)
                .Add(StringDecoder.Decode(-151137694), ImageResources.Image116)
                .Add(StringDecoder.Decode(-151137679), ImageResources.Image080)
                .Add(StringDecoder.Decode(-151137715), ImageResources.Image081)
                .Add(StringDecoder.Decode(-151137702), ImageResources.Image005)
                .Add(StringDecoder.Decode(-151137706), ImageResources.Image006)
            End With

            With FileTypeImages.Images
                .Add(StringDecoder.Decode(-151137753), ImageResources.Image010)
                .Add(StringDecoder.Decode(-151137741), ImageResources.Image148)
                .Add(StringDecoder.Decode(-151149045), ImageResources.Image047)
                .Add(StringDecoder.Decode(-151137780), ImageResources.Image052)
                .Add(StringDecoder.Decode(-151137762), ImageResources.Image048)
                .Add(StringDecoder.Decode(-151137543), ImageResources.Image050)
                .Add(StringDecoder.Decode(-151137589), ImageResources.Image078)
                .Add(StringDecoder.Decode(-151137596), ImageResources.Image074)
                .Add(StringDecoder.Decode(-151137584), ImageResources.Image118)
                .Add(StringDecoder.Decode(-151137632), ImageResources.Image019)
                .Add(StringDecoder.Decode(-151137604), ImageResources.Image102)
                .Add(StringDecoder.Decode(-151137651), ImageResources.Image092)
                .Add(StringDecoder.Decode(-151137639), ImageResources.Image144)
                .Add(StringDecoder.Decode(-151137644), ImageResources.Image099)
                .Add(StringDecoder.Decode(-151137950), ImageResources.Image112)
                .Add(StringDecoder.Decode(-151148870), ImageResources.Image153)
                .Add(StringDecoder.Decode(-151137924), ImageResources.Image123)
                .Add(StringDecoder.Decode(-151137973), ImageResources.Image090)
                .Add(StringDecoder.Decode(-151137980), ImageResources.Image055)
                .Add(StringDecoder.Decode(-151138008), ImageResources.Image059)
                .Add(StringDecoder.Decode(-151137990), ImageResources.Image100)
                .Add(StringDecoder.Decode(-151148857), ImageResources.Image040)
                .Add(StringDecoder.Decode(-151148841), ImageResources.Image033)
                .Add(StringDecoder.Decode(-151137994), ImageResources.Image058)
                .Add(StringDecoder.Decode(-151138024), ImageResources.Image079)
            End With

            With TypeImagesSmall.Images
                .Add(StringDecoder.Decode(-151137753), ImageResources.Image010)
                .Add(StringDecoder.Decode(-151148870), ImageResources.Image021)
                .Add(StringDecoder.Decode(-151137762), ImageResources.Image049)
                .Add(StringDecoder.Decode(-151137980), ImageResources.Image056)
                .Add(StringDecoder.Decode(-151137543), ImageResources.Image051)
                .Add(StringDecoder.Decode(-151149045), ImageResources.Image061)
                .Add(StringDecoder.Decode(-151138027), ImageResources.Image088)
            End With

            With GetThumbnailImages.Images
                .Add(StringDecoder.Decode(-151137819), ImageResources.Image127)
                .Add(StringDecoder.Decode(-151137793), ImageResources.Image128)
                .Add(StringDecoder.Decode(-151137802), ImageResources.Image130)
                .Add(StringDecoder.Decode(-151137856), ImageResources.Image126)
                .Add(StringDecoder.Decode(-151137829), ImageResources.Image129)
            End With

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151137838) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the last results only when ItemCount or ErrorCount is above zero. It copies the
    ''' counts into AppSettings.ScanInfo, rebuilds the list and labels, and starts BeginLoad. It
    ''' returns True only when that load was started, and False on no results or an error.
    ''' </summary>
    Public Function LoadSavedState() As Boolean
        Try
            If ItemCount > 0 Or ErrorCount > 0 Then
                AppSettings.ScanInfo.ItemCount = ItemCount
                AppSettings.ScanInfo.ErrorCount = ErrorCount
                FileListColumns.ConfigureFileList(AppSettings.ScanInfo)
                UpdateCounts(AppSettings.ScanInfo.ItemCount, AppSettings.ScanInfo.ErrorCount)
                UpdateMarkedCounts(False, False)
                GetTitleLabel.Text = String.Empty
                AppContext.Current.ResultsForm.RefreshResults()
                If CurrentView = ViewMode.FileList Then
                    ' In the file-list view, the virtual list's data source must be a
                    ' FileListSource, or this cast throws into the catch.
                    DirectCast(ResultsListView.VirtualListDataSource, FileListSource).ShowAll = True
                End If
                BeginLoad(False, True, False, False)
                Return True
            End If
            Return False
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151137871) & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs once, when the form is first shown.
    ''' </summary>
    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' An empty second licence entry sets ShuttingDown and closes the form, but the rest of
            ' this handler still runs.
            If AppSettings.LicenseInfo(1) = String.Empty Then
                AppSettings.ShuttingDown = True
                Me.Close()
            End If

            ' The welcome panel is shown only while the results form is hidden.
            WelcomePanel.Visible = Not AppContext.Current.ResultsForm.Visible

            If AutoRefresh Then
                PopulateTree2()
            End If

            If AppSettings.CheckOnStart And Not AppSettings.IsCommandLineRun Then
                ' The update check runs on a background worker so the UI stays responsive, and it
                ' is skipped for command-line runs.
                UpdateCheckWorker.RunWorkerAsync()
            End If

            Randomize()
            ' Int(3 * Rnd()) gives 0, 1 or 2, so the sum is 1 to 3, and OnLoadPlaceholder runs on
            ' about one start in three.
            If CInt(Int(3 * Rnd())) + 1 = 1 Then
                OnLoadPlaceholder()
            End If

            ' IsStarting is cleared only after the steps above, just before any command-line
            ' detection starts.
            AppSettings.IsStarting = False

            If AppSettings.IsCommandLineRun Then
                StartDetection()
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151137889) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks a file hash first, then validates the licence key and maps the library status to
    ''' AppSettings.LicenseLevel. Store status 2 maps to level 500 and status 4 to level 100; any
    ''' other status leaves the level unchanged. Level 100 or 0 opens the activation dialog, and the
    ''' final level is logged and shown in the status bar.
    ''' </summary>
    Private Sub CheckLicense(ByVal licenseKey As String)
        Try
            Dim isValid As Boolean = False
            Dim resultMessage As String = String.Empty
            Dim fileHash As String = FileHashing.ComputeMd5FileHash(Path.Combine(Application.StartupPath, StringDecoder.Decode(-151138191)), 0)

            ' The hash is accepted if its upper-cased form equals the decoded value with some
            ' characters removed, or if it equals either of two other decoded values. Any other
            ' hash sets ShuttingDown and shows only the hash's first six characters.
            If fileHash.ToUpper() <> StringDecoder.Decode(-151138215).Replace(StringDecoder.Decode(-151138253), String.Empty) And fileHash <> StringDecoder.Decode(-151144256) And fileHash <> StringDecoder.Decode(-151144330) Then
                AppSettings.ShuttingDown = True
                MsgBox(StringDecoder.Decode(-151138293) & fileHash.Substring(0, 6) & StringDecoder.Decode(-151138071))
                Me.Close()
            End If

            ' _lastMessage is cleared so the validation call can fill it, and the dialogs below
            ' then show that text.
            _lastMessage = String.Empty
            If _historyStore.Validate(_lastMessage, isValid, resultMessage, licenseKey) Then
                If _historyStore.GetStatus() = CType(2, ELicenseStatus) Then
                    AppSettings.LicenseLevel = 500
                ElseIf _historyStore.GetStatus() = CType(4, ELicenseStatus) Then
                    AppSettings.LicenseLevel = 100
                End If
            End If

            If AppSettings.LicenseLevel = 100 Then
                ShowLicenseDialog(_lastMessage)
            End If

            ' At level 0 a second key check is tried, and a pass raises the level to 100. The
            ' dialog opens either way.
            If AppSettings.LicenseLevel = 0 Then
                If _historyStore.ValidateKeys(StringDecoder.Decode(-151138097), String.Empty, _lastMessage, isValid, resultMessage) Then
                    AppSettings.LicenseLevel = 100
                End If
                ShowLicenseDialog(_lastMessage)
            End If

            ' The level is written to ErrorLog so that it appears in any later error report.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151138137) & CStr(AppSettings.LicenseLevel))
            UpdateLicenseStatus()

        Catch ex As Exception
            ShowErrorReport(StringDecoder.Decode(-151138123) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the activation form modally, passing it the licence store and message. If the level is
    ''' still 0 after the form closes, the app is marked as shutting down and the main form closes.
    ''' Exceptions are swallowed.
    ''' </summary>
    Public Sub ShowLicenseDialog(ByVal licenseMessage As String)
        Try
            Dim activation As New ActivationForm(_historyStore, licenseMessage)
            activation.ShowDialog(Me)
            If AppSettings.LicenseLevel = 0 Then
                AppSettings.ShuttingDown = True
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Level 500 shows text 386 with no day count. Any other level shows text 385 with the days
    ''' remaining from the licence store.
    ''' </summary>
    Public Sub UpdateLicenseStatus()
        Try
            If AppSettings.LicenseLevel = 500 Then
                StatusLabel2.Text = AppSettings.Translate(386, String.Empty, String.Empty)
            Else
                Dim daysRemaining As Integer = _historyStore.GetDaysRemaining()
                StatusLabel2.Text = AppSettings.Translate(385, CStr(daysRemaining), String.Empty)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On each resize, the footer labels are re-checked first. Then the tree's first column is
    ''' stretched to the tree's full width, when the tree has a column.
    ''' </summary>
    Private Sub ResizeListColumn(sender As Object, e As EventArgs) Handles Me.Resize
        ToggleSidebar()
        If FolderBrowserTree.Columns.Count > 0 Then
            FolderBrowserTree.Columns(0).Width = FolderBrowserTree.Width
        End If
    End Sub

#Region "Form Layout Functions"

    ' Hides the footer labels when the thumbnail layout no longer fits the window, and shows them again when it does.
    Public Sub ToggleSidebar()
        Try

            ' When the visible thumbnail layout runs past the form's right edge, its right edge is
            ' recorded in _retryCount and the labels are hidden. Example: left 400 plus width 500
            ' gives 900, so a form 850 wide hides the labels.
            If GetThumbnailLayout.Visible And GetThumbnailLayout.Right > Me.Width And Not UseAltBackground Then
                _retryCount = GetThumbnailLayout.Left + GetThumbnailLayout.Width
                UseAltBackground = True

                FooterLabel.Visible = False
                HintLabel1.Visible = False
                HintLabel2.Visible = False
                HintLabel3.Visible = False

                ChangeFormMode(CurrentMode, True)

            ElseIf _retryCount < Me.Width And UseAltBackground Then
                ' The labels return only once the form is wider than the recorded edge, so in the
                ' example a width of 950 restores them and 880 does not. UseAltBackground stops
                ' either branch from repeating until the other one has run.
                UseAltBackground = False

                ' Make sure labels are visible
                FooterLabel.Visible = True
                HintLabel1.Visible = True
                HintLabel2.Visible = True
                HintLabel3.Visible = True

                ChangeFormMode(CurrentMode, True)
            End If

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151138156))
        End Try

    End Sub

#End Region

End Class
