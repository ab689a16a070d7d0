' Keeps the program's options, window layout and scan target list in two stores: key/value rows in
' a SQLite database, and an XML profile file. LoadProfile reads every row into two dictionaries,
' one numeric and one text, both keyed on the row's key, then pushes each value into AppSettings
' or into controls on the main, results, move and rename forms. SaveProfile runs one statement,
' then writes each value through SaveValue between Database.BeginThreeParamCommand and
' Database.CommitBatch. ImportProfileFile and ExportProfileFile do the same for a smaller set of
' options plus the targets, in XML. Every key and literal comes from StringDecoder.Decode, so each
' read must use the same key id as its matching write. Lists are stored as a key with 0, 1, 2 …
' appended and read back until the first missing number.
Imports System.Globalization
Imports System.Xml

Module ProfileStore

    '#########################################################
    '############################################## LOAD CONFIG
    '#########################################################
    Private Function GetStringValue(ByVal key As String, ByRef values As Dictionary(Of String, String)) As String
        ' Gives the text stored under key, or an empty string when the key is absent. The Catch
        ' also turns any exception into an empty string, for example one from a Nothing dictionary
        ' or a Nothing key. LoadProfile uses it only for tool arguments, so a tool saved without
        ' an arguments row still loads instead of aborting the whole load.
        Try
            If values.ContainsKey(key) Then
                Return values(key)
            Else
                Return System.String.Empty
            End If
        Catch
            Return System.String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when every step has run. One Try wraps the whole body, so a failure
    ''' partway leaves every setting and control applied before it in place and the rest untouched.
    ''' Most keys are read by direct indexing, which throws KeyNotFoundException when the row is
    ''' missing. Only keys guarded by ContainsKey are optional, and only some of those fall back to
    ''' a default.
    ''' </summary>
    Public Function LoadProfile() As Boolean

        Try
            ' Set when the stored version text differs from the running one. At the end of the
            ' load it triggers SchemaUpdater.UpgradeDatabase and is written to the error log.
            Dim bugfix As Boolean = False
            ' Both dictionaries get the same key from each row: configA takes column 1 as Decimal
            ' and configB takes column 2 as text. Because both are filled from every row, a key
            ' present in one is present in the other. Dictionary.Add throws on a repeated key, so
            ' a query that returns a key twice aborts the load before any setting is applied.
            Dim configA As New Dictionary(Of String, Decimal)
            Dim configB As New Dictionary(Of String, String)
            '-----------------------------------------
            Using sqlConnection As New SQLite.SQLiteConnection(Database.ConnectionString)
                sqlConnection.Open()

                Dim sqlCommand As SQLite.SQLiteCommand = sqlConnection.CreateCommand
                ' The reader loop expects at least three columns, in the order key, numeric value,
                ' text value. Column 1 must convert to Decimal. Column 2 goes through ToString, so
                ' a database null there becomes an empty string.
                sqlCommand.CommandText = StringDecoder.Decode(-151211566)

                Using cfg As SQLite.SQLiteDataReader = sqlCommand.ExecuteReader
                    While cfg.Read()
                        configA.Add(cfg.Item(0), (cfg.Item(1)))
                        configB.Add(cfg.Item(0), cfg.Item(2).ToString)
                    End While

                    ' Both dictionaries are complete before the connection closes, so every later
                    ' step works from memory and the database is not touched again until the
                    ' schema upgrade.
                    cfg.Close()
                End Using
                sqlCommand.Dispose()
            End Using
            '------------------------------------------

            Dim storedVersion As String = configB(StringDecoder.Decode(-151165297))
            ' A plain string comparison, so any difference, including surrounding spaces, counts
            ' as a version change. The same text is trimmed later before it is parsed as a
            ' Version.
            If storedVersion <> AppInfo.VersionText Then
                bugfix = True
            End If

            '------------------------------------------
            If configA.ContainsKey(StringDecoder.Decode(-151211642)) Then
                ' Optional key. When it is absent, the form keeps the view it already has.
                AppContext.Forms.MainForm.CurrentView = System.Convert.ToInt32(configA(StringDecoder.Decode(-151211642)))
            End If

            ' Boolean options are stored as numbers. Convert.ToBoolean on a Decimal gives True for
            ' any nonzero value, so the -1 that SaveProfile writes for True reads back as True,
            ' and 0 reads back as False.
            AppSettings.ConfirmDelete = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165572)))
            AppSettings.PlaySounds = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165664)))
            AppSettings.SkipArchives = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165689)))

            AppContext.Forms.MainForm.FreeSpaceCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165590)))
            ' Optional key with no default: a database without this row leaves the check box as
            ' the designer set it.
            If configA.ContainsKey(StringDecoder.Decode(-151165617)) Then
                AppContext.Forms.MainForm.GetAutoPlayCheck.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165617)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151165603)) Then
                AppContext.Forms.MainForm.GetShowSizeCheck.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165603)))
            End If

            AppSettings.KeepLog = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165645)))
            AppContext.Forms.MainForm.PasteMenuItem2.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165459)))
            ' Convert.ToInt32 on a Decimal rounds to the nearest integer, with ties to even, so a
            ' stored 2.5 would become 2 and 3.5 would become 4.
            AppSettings.LimitCount = System.Convert.ToInt32(configA(StringDecoder.Decode(-151165551)))

            AppSettings.UseRecycleBin = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165842)))
            AppSettings.UseProxy = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165887)))
            ' Text settings come from configB, the text column of the same row, while the numeric
            ' column of that row is ignored.
            AppSettings.ProxyAddress = configB(StringDecoder.Decode(-151165871))

            AppSettings.ShowToolTips = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165949)))
            AppSettings.ShowSplash = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165934)))
            AppSettings.AutoSave = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165703)))

            AppSettings.AutoSaveInterval = configA(StringDecoder.Decode(-151165745))
            AppSettings.RememberSelection = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165456)))

            AppSettings.CheckOnStart = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165477)))

            ' Missing key defaults to True rather than aborting, unlike the directly indexed
            ' options around it. ShowHints below follows the same rule.
            If configA.ContainsKey(StringDecoder.Decode(-151165526)) Then
                AppSettings.ShowWarnings = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165526)))
            Else
                AppSettings.ShowWarnings = True
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151211927)) Then
                AppSettings.ShowHints = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151211927)))
            Else
                AppSettings.ShowHints = True
            End If

            AppSettings.LogErrors = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165508)))
            AppSettings.LogDeletes = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165568)))

            ' Optional, with no else branch, so CompactDatabase keeps whatever value it held
            ' before the load.
            If configA.ContainsKey(StringDecoder.Decode(-151211910)) Then
                AppSettings.CompactDatabase = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151211910)))
            End If

            AppSettings.LanguageName = configB(StringDecoder.Decode(-151140575))

            AppSettings.ExternalViewer = configB(StringDecoder.Decode(-151165782))
            AppSettings.ExternalEditor = configB(StringDecoder.Decode(-151165762))

            AppSettings.UseProxy = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165887)))
            AppSettings.ProxyAddress = configB(StringDecoder.Decode(-151165871))

            AppSettings.ShowGrid = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151165803)))
            AppSettings.ShowIcons = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164057)))

            ' The numeric column holds the Unix time written by SaveProfile. When it is 0, the
            ' text column is parsed with CDate, which uses the current culture. When that text is
            ' empty too, the date becomes MinValue. SaveProfile writes 0 and an empty string for
            ' MinValue, so that case round-trips. Text that CDate cannot parse throws and aborts
            ' the load.
            If configA(StringDecoder.Decode(-151164087)) <> 0 Then
                AppSettings.LastScanDate = AppUtils.FromUnixTime(configA(StringDecoder.Decode(-151164087)))
            Else
                If configB(StringDecoder.Decode(-151164087)) <> System.String.Empty Then
                    AppSettings.LastScanDate = CDate(configB(StringDecoder.Decode(-151164087)))
                Else
                    AppSettings.LastScanDate = System.DateTime.MinValue
                End If
            End If

            ' A fresh ScanOptions is created first, and the four flags are only ever switched on
            ' below. Any position whose character does not match keeps the new object's value. The
            ' flag text has one character per flag, in the order SaveProfile builds it. Text
            ' shorter than four characters throws on indexing and aborts the load.
            AppSettings.LastScanOptions = New Import.ScanOptions '-----------------------
            If configB(StringDecoder.Decode(-151164070)) <> System.String.Empty Then
                ' Each position is compared with the same decoded literal that SaveProfile appends
                ' for a set flag. SaveProfile sets position 0 when UseAll or UseList is set, or
                ' when UseLimit is set and LimitCount is above zero. Here that position only turns
                ' on UseLimit.
                If configB(StringDecoder.Decode(-151164070))(0) = StringDecoder.Decode(-151132660) Then
                    AppSettings.LastScanOptions.UseLimit = True
                End If
                If configB(StringDecoder.Decode(-151164070))(1) = StringDecoder.Decode(-151132660) Then
                    AppSettings.LastScanOptions.UseExtensions = True
                End If
                If configB(StringDecoder.Decode(-151164070))(2) = StringDecoder.Decode(-151132660) Then
                    AppSettings.LastScanOptions.UsePaths = True
                End If
                If configB(StringDecoder.Decode(-151164070))(3) = StringDecoder.Decode(-151132660) Then
                    AppSettings.LastScanOptions.UseArchives = True
                End If

                ' The three filter texts are read only when the flag text is non-empty. Otherwise
                ' they keep the fresh ScanOptions' values.
                AppSettings.LastScanOptions.ExtensionText = configB(StringDecoder.Decode(-151164125))
                AppSettings.LastScanOptions.PathText = configB(StringDecoder.Decode(-151164105))
                AppSettings.LastScanOptions.NameText = configB(StringDecoder.Decode(-151164133))
            End If
            ' Both list scroll positions start at zero after every load, whatever SaveProfile
            ' stored.
            AppSettings.SelfTopIndex = 0 '------------
            AppSettings.DupesTopIndex = 0 '------------

            AppContext.Forms.MainForm.PrimaryCount = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163943)))
            AppContext.Forms.MainForm.SecondaryCount = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163980)))
            ' The two size values are text in configB, while the two counts above are numbers
            ' rounded through Convert.ToInt32.
            AppContext.Forms.MainForm.PrimarySize = configB(StringDecoder.Decode(-151163986))
            AppContext.Forms.MainForm.SecondarySize = configB(StringDecoder.Decode(-151164004))

            AppContext.Forms.MainForm.ItemCount = System.Convert.ToInt32(configA(StringDecoder.Decode(-151164315)))
            AppContext.Forms.MainForm.ErrorCount = System.Convert.ToInt32(configA(StringDecoder.Decode(-151164299)))

            AppContext.Forms.MainForm.MainTabs.SelectedIndex = System.Convert.ToInt32(configA(StringDecoder.Decode(-151165840)))

            AppContext.Forms.MainForm.EnableCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164174)))
            ' NumericUpDown.Value is a Decimal, so the stored number is assigned with no
            ' conversion. A value outside the control's Minimum and Maximum throws
            ' ArgumentOutOfRangeException, which ends the load here.
            AppContext.Forms.MainForm.MinSizeUpDown.Value = configA(StringDecoder.Decode(-151164220))
            AppContext.Forms.MainForm.MaxSizeUpDown.Value = configA(StringDecoder.Decode(-151164202))

            ' ComboBox.SelectedIndex throws for an index at or past the item count, or below -1. A
            ' stored index from a longer list therefore aborts the rest of the load.
            AppContext.Forms.MainForm.ModeCombo.SelectedIndex = System.Convert.ToInt32(configA(StringDecoder.Decode(-151164232)))

            ' SaveProfile writes 0, 1 or 2 depending on which radio button is checked. 1 selects
            ' the centre button, 2 the left one, and 0 or any other number falls to the mode
            ' button.
            Select Case configA(StringDecoder.Decode(-151164275))
                Case 1
                    AppContext.Forms.MainForm.CenterRadioButton.Checked = True
                Case 2
                    AppContext.Forms.MainForm.LeftRadioButton.Checked = True
                Case Else
                    AppContext.Forms.MainForm.ModeRadioButton.Checked = True
            End Select

            ' Only the numeric Unix time is read back, through AppUtils.FromUnixTime. SaveProfile
            ' also stores the dates as text, but that text is not used here. A date outside the
            ' picker's MinDate and MaxDate range throws.
            AppContext.Forms.MainForm.StartDatePicker.Value = AppUtils.FromUnixTime(configA(StringDecoder.Decode(-151164261)))
            AppContext.Forms.MainForm.EndDatePicker.Value = AppUtils.FromUnixTime(configA(StringDecoder.Decode(-151164567)))

            AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164664)))
            AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164641)))
            AppContext.Forms.MainForm.ExtraCheck1.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164853)))
            AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164838)))
            AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164883)))
            AppContext.Forms.MainForm.MatchSizeCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164917)))
            AppContext.Forms.MainForm.PrefixLengthCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164898)))
            AppContext.Forms.MainForm.ThresholdUpDown.Value = configA(StringDecoder.Decode(-151164701))
            AppContext.Forms.MainForm.ExtraCheck2.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164726)))

            '#################################
            If configA.ContainsKey(StringDecoder.Decode(-151164760)) Then
                ' Optional; a database without this row leaves ExtraCheck3 unchanged.
                AppContext.Forms.MainForm.ExtraCheck3.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164760)))
            End If
            '#################################

            AppContext.Forms.MainForm.ExtraCheck4.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164742)))
            AppContext.Forms.MainForm.GetNumericUpDown4.Value = configA(StringDecoder.Decode(-151164787))
            AppContext.Forms.MainForm.ExtraCheck5.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164569)))

            AppContext.Forms.MainForm.SecondDateOnlyCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164441)))
            AppContext.Forms.MainForm.FirstDateOnlyCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164477)))
            AppContext.Forms.MainForm.FirstDateHoursUpDown.Value = configA(StringDecoder.Decode(-151164500))
            AppContext.Forms.MainForm.ToleranceUpDown.Value = configA(StringDecoder.Decode(-151164483))
            AppContext.Forms.MainForm.FirstDateSecondsUpDown.Value = configA(StringDecoder.Decode(-151164534))
            AppContext.Forms.MainForm.SecondDateHoursUpDown.Value = configA(StringDecoder.Decode(-151164517))

            AppContext.Forms.MainForm.SecondDateMinutesUpDown.Value = configA(StringDecoder.Decode(-151164821))
            AppContext.Forms.MainForm.SecondDateSecondsUpDown.Value = configA(StringDecoder.Decode(-151164805))

            ' Any stored value above 99 is capped, so 120 sets the control to 99. Values of 99 and
            ' below pass through unchanged.
            If configA(StringDecoder.Decode(-151164605)) > 99 Then 'Bugfix
                AppContext.Forms.MainForm.MatchPercentUpDown.Value = 99
            Else
                AppContext.Forms.MainForm.MatchPercentUpDown.Value = configA(StringDecoder.Decode(-151164605))
            End If

            AppContext.Forms.MainForm.ExtraCheck6.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164625)))

            Dim filterIndex As Integer = System.Convert.ToInt32(configA(StringDecoder.Decode(-151164784)))
            ' When the stored version is older than the decoded threshold version, old filter
            ' indexes are remapped: 0→1, 1→2, 2→3 and 3→5, for example a stored 3 selects item 5.
            ' Indexes of 4 or more, and -1, are kept. New Version needs at least major.minor, so
            ' version text with one number or non-numeric parts throws and aborts the load.
            If New Version(Trim(storedVersion)) < New Version(StringDecoder.Decode(-151211954)) Then
                Select Case filterIndex
                    Case 0 : filterIndex = 1
                    Case 1 : filterIndex = 2
                    Case 2 : filterIndex = 3
                    Case 3 : filterIndex = 5
                End Select
            End If
            AppContext.Forms.MainForm.FilterCombo.SelectedIndex = filterIndex

            If configA.ContainsKey(StringDecoder.Decode(-151211942)) Then
                ' Optional; absent leaves the control's current value.
                AppContext.Forms.MainForm.GetIntervalInput.Value = configA(StringDecoder.Decode(-151211942))

            End If

            AppContext.Forms.MainForm.ToolsMenuItem2.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163015)))
            AppContext.Forms.MainForm.ViewMenuItem.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163058)))
            AppContext.Forms.MainForm.ZoomMenuItem.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163049)))
            AppContext.Forms.MainForm.GetCheckBoxSlot1.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163075)))

            ' These two keys are written by SaveProfile from the ThemeCombo and StyleCombo
            ' indexes. On load they go into AppSettings.ComputedComboIndexes slots 1 and 2, not
            ' back into the combos, and slot 0 is not touched.
            AppSettings.ComputedComboIndexes(1) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163131)))
            AppSettings.ComputedComboIndexes(2) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151162904)))

            AppContext.Forms.MainForm.ShowHiddenCheck.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151162881)))

            ' The stored value is rounded to an Int32 before it becomes a Decimal again, so the
            ' control only ever receives a whole number.
            AppContext.Forms.MainForm.PageSizeUpDown.Value = New Decimal(System.Convert.ToInt32(configA(StringDecoder.Decode(-151162940))))

            Dim sortIndex As Integer = System.Convert.ToInt32(configA(StringDecoder.Decode(-151162962)))
            ' SaveProfile stores SelectedIndex, which is -1 when nothing is selected. Such a row
            ' loads with item 1 selected instead.
            If sortIndex = -1 Then 'Bugfix
                sortIndex = 1
            End If
            AppContext.Forms.MainForm.SortOrderCombo.SelectedIndex = sortIndex

            AppContext.Forms.MainForm.ShowHiddenCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151162999)))
            AppContext.Forms.MainForm.ExitMenuItem.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151162981)))

            AppContext.Forms.MainForm.ArchiveCheckBox.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163283)))
            AppContext.Forms.MainForm.RefreshMenuItem.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163266)))
            AppContext.Forms.MainForm.HelpMenuItem.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163300)))
            AppContext.Forms.MainForm.OptionsMenuItem2.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163334)))

            ' Slots 1 to 3 receive the indexes that SaveProfile took from SortCombo, GroupCombo
            ' and OrderCombo. Slot 0 is not set here.
            AppSettings.TagComboIndexes(1) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163365)))
            AppSettings.TagComboIndexes(2) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163167)))
            AppSettings.TagComboIndexes(3) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151163145)))

            ' The five selection settings are all optional and have no else branch, so a database
            ' from before they existed leaves the current AppSettings values in place.
            If configA.ContainsKey(StringDecoder.Decode(-151211986)) Then
                AppSettings.SelectionMode = System.Convert.ToInt32(configA(StringDecoder.Decode(-151211986)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151211982)) Then
                AppSettings.SelectionColumn = System.Convert.ToInt32(configA(StringDecoder.Decode(-151211982)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151212007)) Then
                AppSettings.SelectionOrder = System.Convert.ToInt32(configA(StringDecoder.Decode(-151212007)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151211794)) Then
                AppSettings.SelectionKeepOne = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151211794)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151211786)) Then
                AppSettings.SelectionByFolder = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151211786)))
            End If

            ' The flag is stored inverted: SaveProfile writes CInt(Not ShowTipsPanel). A shown
            ' panel is stored as 0, which Convert.ToBoolean reads as False, and Not turns it back
            ' to True. The panel's visibility follows at once.
            AppSettings.ShowTipsPanel = Not System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163171)))
            AppContext.Forms.MainForm.TipsPanel.Visible = AppSettings.ShowTipsPanel

            ' The combo texts are set before their item lists are filled below. Adding items does
            ' not replace this text.
            AppContext.Forms.MainForm.SortComboBox.Text = configB(StringDecoder.Decode(-151163608))
            AppContext.Forms.MainForm.FilterComboBox.Text = configB(StringDecoder.Decode(-151163597))

            AppContext.Forms.MainForm.ExtraCheck7.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151163617)))

            ' Colours are stored as ToArgb integers. Opaque colours have alpha 255, so their ARGB
            ' value is negative, yet it still fits Int32, and FromArgb rebuilds the same colour.
            AppSettings.HighlightColor = Color.FromArgb(System.Convert.ToInt32(configA(StringDecoder.Decode(-151164402))))
            AppSettings.AlternateColor = Color.FromArgb(System.Convert.ToInt32(configA(StringDecoder.Decode(-151164400))))

            ' ParseFont never throws: unreadable text yields its fallback font, so a damaged font
            ' row cannot abort the load.
            AppSettings.ListFont = ParseFont(configB(StringDecoder.Decode(-151164373))) '-----------------------
            AppSettings.PreviewFont = ParseFont(configB(StringDecoder.Decode(-151164360))) '-----------------------

            ' Missing key defaults to True.
            If configA.ContainsKey(StringDecoder.Decode(-151164190)) Then
                AppSettings.ShowThumbnails = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151164190)))
            Else
                AppSettings.ShowThumbnails = True
            End If

            '---- TARGETS
            Dim counter As Integer = 0
            ' A target needs both a path row and a flags row under the same number. Reading stops
            ' at the first number without a path row, so rows 0, 1 and 3 load only targets 0 and
            ' 1. A path row without its flags row throws on the direct lookup.
            While configB.ContainsKey(StringDecoder.Decode(-151211861) & counter)
                Dim targetstr() As String = Split(configB(StringDecoder.Decode(-151211811) & counter), StringDecoder.Decode(-151187792))
                ' Flags are written by SaveProfile in the order included, IsZipped, scan_self,
                ' IsSeed, protect, scan_subs, find_uniques, testpath. AddStartFolderEntry takes
                ' them reordered, with field 2 before field 1, and field 2 is compared with a
                ' different literal than the rest, so it arrives as the skip-self argument. Field 7
                ' is not read. A row with fewer than seven separators throws and aborts the whole
                ' load.
                AppContext.Forms.MainForm.AddStartFolderEntry(configB(StringDecoder.Decode(-151211861) & counter), targetstr(0) = StringDecoder.Decode(-151144330), targetstr(2) = StringDecoder.Decode(-151144256), targetstr(1) = StringDecoder.Decode(-151144330), targetstr(3) = StringDecoder.Decode(-151144330), targetstr(4) = StringDecoder.Decode(-151144330), targetstr(5) = StringDecoder.Decode(-151144330), targetstr(6) = StringDecoder.Decode(-151144330), 0)
                counter += 1
            End While

            ' Ignore flags and seed paths are worked out, and the list redrawn, once after all
            ' targets have been added.
            AppContext.Forms.MainForm.RecalculateIgnoredFolders()

            '---- EXCLUDES
            counter = 0
            ' Loaded entries are appended to whatever items the combo already holds, because the
            ' list is not cleared first. The second loop below does the same for FilterComboBox.
            While configB.ContainsKey(StringDecoder.Decode(-151211848) & counter)
                AppContext.Forms.MainForm.SortComboBox.Items.Add(configB.Item(StringDecoder.Decode(-151211848) & counter))
                counter += 1
            End While

            counter = 0
            While configB.ContainsKey(StringDecoder.Decode(-151211893) & counter)
                AppContext.Forms.MainForm.FilterComboBox.Items.Add(configB.Item(StringDecoder.Decode(-151211893) & counter))
                counter += 1
            End While

            '--------------------------------------------

            counter = 0
            While configB.ContainsKey(StringDecoder.Decode(-151211875) & counter)
                ' Each pass grows all three tool arrays by one with ReDim Preserve, so they stay
                ' the same length. SaveProfile relies on that when it loops ToolArguments by the
                ' length of ToolPaths. A name row without its path row throws. When no tool rows
                ' exist, the arrays keep their previous contents, which may be Nothing.
                ReDim Preserve AppSettings.ToolNames(0 To counter)
                ReDim Preserve AppSettings.ToolPaths(0 To counter)
                ReDim Preserve AppSettings.ToolArguments(0 To counter)

                AppSettings.ToolNames(counter) = configB(StringDecoder.Decode(-151211875) & counter)
                AppSettings.ToolPaths(counter) = configB(StringDecoder.Decode(-151210143) & counter)
                AppSettings.ToolArguments(counter) = GetStringValue(StringDecoder.Decode(-151210121) & counter, configB)

                counter += 1
            End While

            '--------------------------------------------
            For counter = 0 To AppSettings.ColumnWidths.GetUpperBound(0)
                ' Only indexes within the array's bounds are read, and gaps are allowed because
                ' each index is checked on its own. SaveProfile writes these keys with CStr of
                ' each column's Tag, not its position, so a row only matches when that text equals
                ' the index number.
                If configA.ContainsKey(StringDecoder.Decode(-151210158) & counter) Then
                    AppSettings.ColumnWidths(counter) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151210158) & counter))
                End If
            Next

            AppSettings.SplitterPosition = System.Convert.ToInt32(configA(StringDecoder.Decode(-151164348)))

            counter = 0
            ' Unlike the column-width loop, this one stops at the first missing number and does no
            ' bound check on the index.
            While configA.ContainsKey(StringDecoder.Decode(-151210179) & counter)
                AppSettings.colsmode(counter) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151210179) & counter))
                counter += 1
            End While

            counter = 0
            ' SaveProfile skips tree columns of zero width, which leaves a gap. With widths 80, 0,
            ' 60, 40, rows 0, 2 and 3 are written, but loading stops after 0, so columns 2 and 3
            ' keep their current widths.
            While configA.ContainsKey(StringDecoder.Decode(-151210236) & counter)
                AppSettings.TreeColumnWidths(counter) = System.Convert.ToInt32(configA(StringDecoder.Decode(-151210236) & counter))
                counter += 1
            End While
            '--------------------------------------------
            counter = 0
            While configB.ContainsKey(StringDecoder.Decode(-151210003) & counter)
                ' These history lists live on separate dialogs and, like the exclude lists, are
                ' appended to rather than replaced.
                AppContext.Forms.MoveDialog.FolderHistoryCombo.Items.Add(configB.Item(StringDecoder.Decode(-151210003) & counter))
                counter += 1
            End While

            counter = 0
            While configB.ContainsKey(StringDecoder.Decode(-151209986) & counter)
                AppContext.Forms.RenameDialog.NameHistoryCombo.Items.Add(configB.Item(StringDecoder.Decode(-151209986) & counter))
                counter += 1
            End While

            '--------------------------------------------

            If configA.ContainsKey(StringDecoder.Decode(-151210048)) Then
                ' All four results-window options are optional and keep their current state when
                ' absent.
                AppContext.Forms.ResultsWindow.OptionCheck1.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151210048)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151210030)) Then
                AppContext.Forms.ResultsWindow.OptionCheck2.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151210030)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151210051)) Then
                AppContext.Forms.ResultsWindow.OptionCheck3.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151210051)))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151210110)) Then
                AppContext.Forms.ResultsWindow.OptionCheck4.Checked = System.Convert.ToBoolean(configA(StringDecoder.Decode(-151210110)))
            End If

            ' The presence check uses configA while the value comes from configB. Both
            ' dictionaries are filled from the same rows, so they hold the same keys.
            If configA.ContainsKey(StringDecoder.Decode(-151210391)) Then
                AppContext.Forms.ResultsWindow.EfxBackup = configB(StringDecoder.Decode(-151210391))
            End If

            If configA.ContainsKey(StringDecoder.Decode(-151210383)) Then
                AppContext.Forms.ResultsWindow.RescueBackup = configB(StringDecoder.Decode(-151210383))
            End If

            '--------------------------------------------------------------------------------

            Dim arrTest() As String = Split(configB(StringDecoder.Decode(-151163214)), StringDecoder.Decode(-151150380))
            ' Location and size are stored as text of two numbers joined by a decoded separator.
            ' With parts 120 and 45, the Point becomes (120, 45). Text that splits into fewer than
            ' two parts throws and aborts the load.
            AppContext.Forms.MainForm.Location = New System.Drawing.Point(arrTest(0), arrTest(1))

            arrTest = Split(configB(StringDecoder.Decode(-151163258)), StringDecoder.Decode(-151150380))
            AppContext.Forms.MainForm.Size = New Size(arrTest(0), arrTest(1))

            ' SaveProfile stores (state = Maximized) * -1. True is -1 in Visual Basic, so a
            ' maximized window is stored as 1 and any other state as 0. The bounds set just above
            ' are the last normal bounds, because SaveProfile skips them while maximized.
            If configA(StringDecoder.Decode(-151163217)) = 1 Then
                AppContext.Forms.MainForm.WindowState = FormWindowState.Maximized
            End If

            ' Own Try: a missing or malformed results-window row does not abort the whole load.
            ' ResultsLocation then falls back to the window's current location, while a size or
            ' maximized state set before the failure stays applied.
            Try
                arrTest = Split(configB(StringDecoder.Decode(-151163522)), StringDecoder.Decode(-151150380))
                AppSettings.ResultsLocation = New System.Drawing.Point(arrTest(0), arrTest(1))

                arrTest = Split(configB(StringDecoder.Decode(-151163577)), StringDecoder.Decode(-151150380))
                AppContext.Forms.ResultsWindow.Size = New Size(arrTest(0), arrTest(1))

                If configA(StringDecoder.Decode(-151163242)) = 1 Then
                    AppContext.Forms.ResultsWindow.WindowState = FormWindowState.Maximized
                End If
            Catch
                AppSettings.ResultsLocation = AppContext.Forms.ResultsWindow.Location
            End Try

            ' The schema upgrade runs last, after every setting has been applied, and is given the
            ' old version text.
            If bugfix = True Then 'Bugfix
                SchemaUpdater.UpgradeDatabase(storedVersion)
            End If

            ' Records the version found and whether it differed, whether or not an upgrade ran.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151210408) & storedVersion & StringDecoder.Decode(-151210448) & bugfix)

        Catch ex As Exception
            ' The message shows the exception text. Default settings are then seeded into the
            ' database, but controls already set in this load are not rolled back.
            MsgBox(StringDecoder.Decode(-151210491) & ex.Message)
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151210302) & ex.Message)
            DatabaseSetup.SeedDefaultSettings()
            Return (False)
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' Sends both columns on every call: numeric-only callers leave the text as Nothing, and
    ''' text-only callers pass 0. That is why LoadProfile finds each key in both of its
    ''' dictionaries.
    ''' </summary>
    Public Sub SaveValue(ByVal _key As String, Optional ByVal _value As Decimal = 0, Optional ByVal _string As String = Nothing)
        Database.ExecuteDecimalRow(_key, _value, _string)
    End Sub

    '#########################################################
    '############################################## SAVE CONFIG
    '#########################################################
    Public Sub SaveProfile()
        ' The empty Catch at the end means any exception skips the remaining writes and the
        ' CommitBatch call, and nothing is reported.
        Try
            Using sqlConnection As New SQLite.SQLiteConnection(Database.ConnectionString)
                sqlConnection.Open()
                Using sqlCommand As SQLite.SQLiteCommand = sqlConnection.CreateCommand()
                    ' Runs one decoded statement on its own short-lived connection, which is
                    ' closed before the batch below begins.
                    sqlCommand.CommandText = StringDecoder.Decode(-151210325)
                    sqlCommand.ExecuteNonQuery()
                End Using
            End Using

            ' Every SaveValue call from here to CommitBatch writes through the batch opened here,
            ' so this must come before the first SaveValue and CommitBatch must come after the
            ' last.
            Database.BeginThreeParamCommand()

            '------------------------------------------------------
            SaveValue(StringDecoder.Decode(-151165297), 0, AppInfo.VersionText)
            SaveValue(StringDecoder.Decode(-151165283), 0, AppSettings.StoredPath)

            SaveValue(StringDecoder.Decode(-151211642), AppContext.Forms.MainForm.CurrentMode, Nothing)
            ' CInt on a Boolean gives -1 for True and 0 for False, and LoadProfile reads any
            ' nonzero number back as True.
            SaveValue(StringDecoder.Decode(-151165590), CInt(AppContext.Forms.MainForm.FreeSpaceCheckBox.Checked), Nothing)

            SaveValue(StringDecoder.Decode(-151165572), CInt(AppSettings.ConfirmDelete), Nothing)
            SaveValue(StringDecoder.Decode(-151165617), CInt(AppContext.Forms.MainForm.GetAutoPlayCheck.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151165603), CInt(AppContext.Forms.MainForm.GetShowSizeCheck.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151165664), CInt(AppSettings.PlaySounds), Nothing)
            SaveValue(StringDecoder.Decode(-151165645), CInt(AppSettings.KeepLog), Nothing)
            SaveValue(StringDecoder.Decode(-151165689), CInt(AppSettings.SkipArchives), Nothing)
            SaveValue(StringDecoder.Decode(-151165459), CInt(AppContext.Forms.MainForm.PasteMenuItem2.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151165456), CInt(AppSettings.RememberSelection), Nothing)

            SaveValue(StringDecoder.Decode(-151165477), CInt(AppSettings.CheckOnStart), Nothing)
            SaveValue(StringDecoder.Decode(-151165526), CInt(AppSettings.ShowWarnings), Nothing)
            SaveValue(StringDecoder.Decode(-151211927), CInt(AppSettings.ShowHints), Nothing)

            SaveValue(StringDecoder.Decode(-151165508), CInt(AppSettings.LogErrors), Nothing)
            SaveValue(StringDecoder.Decode(-151165568), CInt(AppSettings.LogDeletes), Nothing)
            SaveValue(StringDecoder.Decode(-151211910), CInt(AppSettings.CompactDatabase), Nothing)
            SaveValue(StringDecoder.Decode(-151140575), 0, AppSettings.LanguageName)
            SaveValue(StringDecoder.Decode(-151165782), 0, AppSettings.ExternalViewer)
            SaveValue(StringDecoder.Decode(-151165762), 0, AppSettings.ExternalEditor)

            SaveValue(StringDecoder.Decode(-151165551), AppSettings.LimitCount, Nothing)
            SaveValue(StringDecoder.Decode(-151165842), CInt(AppSettings.UseRecycleBin), Nothing)
            SaveValue(StringDecoder.Decode(-151165840), AppContext.Forms.MainForm.MainTabs.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151165887), CInt(AppSettings.UseProxy), Nothing)
            SaveValue(StringDecoder.Decode(-151165871), 0, AppSettings.ProxyAddress)
            SaveValue(StringDecoder.Decode(-151165949), CInt(AppSettings.ShowToolTips), Nothing)
            SaveValue(StringDecoder.Decode(-151165934), CInt(AppSettings.ShowSplash), Nothing)
            SaveValue(StringDecoder.Decode(-151165703), CInt(AppSettings.AutoSave), Nothing)
            SaveValue(StringDecoder.Decode(-151165745), AppSettings.AutoSaveInterval, Nothing)
            SaveValue(StringDecoder.Decode(-151165803), CInt(AppSettings.ShowGrid), Nothing)
            SaveValue(StringDecoder.Decode(-151164057), CInt(AppSettings.ShowIcons), Nothing)
            ' MinValue is saved as 0 with an empty text, which LoadProfile maps back to MinValue.
            ' Any other date is saved both as Unix time and as ToString text.
            If AppSettings.LastScanDate = System.DateTime.MinValue Then
                SaveValue(StringDecoder.Decode(-151164087), 0, System.String.Empty)
            Else
                SaveValue(StringDecoder.Decode(-151164087), AppUtils.ToUnixTime(AppSettings.LastScanDate), AppSettings.LastScanDate.ToString)
            End If

            Dim g41 As String '------------------------------
            ' Builds one character per scan flag, in a fixed order: limit, extensions, paths,
            ' archives. For example, UseExtensions set and UsePaths set with UseList clear, but
            ' UseArchives set while SkipArchives is on, gives unset, set, set, unset. The And and
            ' Or here do not short-circuit, so every operand is evaluated.
            If AppSettings.LastScanOptions.UseAll Or AppSettings.LastScanOptions.UseList Or (AppSettings.LastScanOptions.UseLimit And AppSettings.LimitCount > 0) Then
                g41 = StringDecoder.Decode(-151132660)
            Else
                g41 = StringDecoder.Decode(-151144256)
            End If

            If AppSettings.LastScanOptions.UseExtensions Then
                g41 += StringDecoder.Decode(-151132660)
            Else
                g41 += StringDecoder.Decode(-151144256)
            End If

            If AppSettings.LastScanOptions.UsePaths And Not AppSettings.LastScanOptions.UseList Then
                g41 += StringDecoder.Decode(-151132660)
            Else
                g41 += StringDecoder.Decode(-151144256)
            End If

            If AppSettings.LastScanOptions.UseArchives And Not AppSettings.SkipArchives Then
                g41 += StringDecoder.Decode(-151132660)
            Else
                g41 += StringDecoder.Decode(-151144256)
            End If

            ' The flag text and the three filter texts below are read back by LoadProfile into a
            ' fresh ScanOptions.
            SaveValue(StringDecoder.Decode(-151164070), 0, g41) '----
            SaveValue(StringDecoder.Decode(-151164125), 0, AppSettings.LastScanOptions.ExtensionText) '----
            SaveValue(StringDecoder.Decode(-151164105), 0, AppSettings.LastScanOptions.PathText) '----
            SaveValue(StringDecoder.Decode(-151164133), 0, AppSettings.LastScanOptions.NameText) '----

            '--- Remember last position
            If AppContext.Forms.MainForm.CurrentMode = MainForm.ViewMode.scan_self Then
                ' Only the scroll position of the mode currently shown is refreshed. The other
                ' keeps the value from an earlier save, and both are written under their own keys.
                AppSettings.SelfTopIndex = AppContext.Forms.MainForm.ResultsListView.TopItemIndex
            End If

            If AppContext.Forms.MainForm.CurrentMode = MainForm.ViewMode.scan_dupes Then
                AppSettings.DupesTopIndex = AppContext.Forms.MainForm.ResultsListView.TopItemIndex
            End If

            SaveValue(StringDecoder.Decode(-151163921), AppSettings.SelfTopIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151163919), AppSettings.DupesTopIndex, Nothing)

            SaveValue(StringDecoder.Decode(-151163943), AppContext.Forms.MainForm.PrimaryCount, Nothing)
            SaveValue(StringDecoder.Decode(-151163986), 0, AppContext.Forms.MainForm.PrimarySize)
            SaveValue(StringDecoder.Decode(-151163980), AppContext.Forms.MainForm.SecondaryCount, Nothing)
            SaveValue(StringDecoder.Decode(-151164004), 0, AppContext.Forms.MainForm.SecondarySize)

            SaveValue(StringDecoder.Decode(-151164315), AppContext.Forms.MainForm.ItemCount, Nothing)
            SaveValue(StringDecoder.Decode(-151164299), AppContext.Forms.MainForm.ErrorCount, Nothing)

            ' Fonts are stored as text by FontToString, which ParseFont reverses on load.
            SaveValue(StringDecoder.Decode(-151164373), 0, FontToString(AppSettings.ListFont))
            SaveValue(StringDecoder.Decode(-151164360), 0, FontToString(AppSettings.PreviewFont))

            SaveValue(StringDecoder.Decode(-151164190), CInt(AppSettings.ShowThumbnails), Nothing)

            SaveValue(StringDecoder.Decode(-151164174), CInt(AppContext.Forms.MainForm.EnableCheckBox.Checked), Nothing)
            ' Numeric controls pass through Convert.ToInt32, so a fractional value is rounded,
            ' ties to even, before it is stored.
            SaveValue(StringDecoder.Decode(-151164220), System.Convert.ToInt32(AppContext.Forms.MainForm.MinSizeUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164202), System.Convert.ToInt32(AppContext.Forms.MainForm.MaxSizeUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164232), AppContext.Forms.MainForm.ModeCombo.SelectedIndex, Nothing)


            ' A row is written for each checked radio button, using 0, 1 or 2, which are the cases
            ' LoadProfile's Select Case tests.
            If AppContext.Forms.MainForm.ModeRadioButton.Checked Then SaveValue(StringDecoder.Decode(-151164275), 0, Nothing)
            If AppContext.Forms.MainForm.CenterRadioButton.Checked Then SaveValue(StringDecoder.Decode(-151164275), 1, Nothing)
            If AppContext.Forms.MainForm.LeftRadioButton.Checked Then SaveValue(StringDecoder.Decode(-151164275), 2, Nothing)

            ' Stored as Unix time for LoadProfile, with the date's ToString text alongside in the
            ' text column.
            SaveValue(StringDecoder.Decode(-151164261), AppUtils.ToUnixTime(AppContext.Forms.MainForm.StartDatePicker.Value), AppContext.Forms.MainForm.StartDatePicker.Value.ToString)
            SaveValue(StringDecoder.Decode(-151164567), AppUtils.ToUnixTime(AppContext.Forms.MainForm.EndDatePicker.Value), AppContext.Forms.MainForm.EndDatePicker.Value.ToString)

            SaveValue(StringDecoder.Decode(-151164664), CInt(AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164641), CInt(AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164441), CInt(AppContext.Forms.MainForm.SecondDateOnlyCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164477), CInt(AppContext.Forms.MainForm.FirstDateOnlyCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164500), System.Convert.ToInt32(AppContext.Forms.MainForm.FirstDateHoursUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164483), System.Convert.ToInt32(AppContext.Forms.MainForm.ToleranceUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164534), System.Convert.ToInt32(AppContext.Forms.MainForm.FirstDateSecondsUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164517), System.Convert.ToInt32(AppContext.Forms.MainForm.SecondDateHoursUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164821), System.Convert.ToInt32(AppContext.Forms.MainForm.SecondDateMinutesUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164805), System.Convert.ToInt32(AppContext.Forms.MainForm.SecondDateSecondsUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164853), CInt(AppContext.Forms.MainForm.ExtraCheck1.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164838), CInt(AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164883), CInt(AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164917), CInt(AppContext.Forms.MainForm.MatchSizeCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164898), CInt(AppContext.Forms.MainForm.PrefixLengthCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164701), System.Convert.ToInt32(AppContext.Forms.MainForm.ThresholdUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164726), CInt(AppContext.Forms.MainForm.ExtraCheck2.Checked), Nothing)

            '#################################
            SaveValue(StringDecoder.Decode(-151164760), CInt(AppContext.Forms.MainForm.ExtraCheck3.Checked), Nothing)
            '#################################

            SaveValue(StringDecoder.Decode(-151164742), CInt(AppContext.Forms.MainForm.ExtraCheck4.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164787), System.Convert.ToInt32(AppContext.Forms.MainForm.GetNumericUpDown4.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164569), CInt(AppContext.Forms.MainForm.ExtraCheck5.Checked), Nothing)
            ' Saved as is; LoadProfile caps the value at 99 when reading it back.
            SaveValue(StringDecoder.Decode(-151164605), System.Convert.ToInt32(AppContext.Forms.MainForm.MatchPercentUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151164625), CInt(AppContext.Forms.MainForm.ExtraCheck6.Checked), Nothing)
            ' The raw index is saved, and LoadProfile remaps it only when the stored version is
            ' older than its threshold.
            SaveValue(StringDecoder.Decode(-151164784), AppContext.Forms.MainForm.FilterCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151211942), System.Convert.ToInt32(AppContext.Forms.MainForm.GetIntervalInput.Value), Nothing)

            SaveValue(StringDecoder.Decode(-151163015), CInt(AppContext.Forms.MainForm.ToolsMenuItem2.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163058), CInt(AppContext.Forms.MainForm.ViewMenuItem.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163049), CInt(AppContext.Forms.MainForm.ZoomMenuItem.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163075), CInt(AppContext.Forms.MainForm.GetCheckBoxSlot1.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163131), AppContext.Forms.MainForm.ThemeCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151162904), AppContext.Forms.MainForm.StyleCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151162881), CInt(AppContext.Forms.MainForm.ShowHiddenCheck.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151162940), System.Convert.ToInt32(AppContext.Forms.MainForm.PageSizeUpDown.Value), Nothing)
            SaveValue(StringDecoder.Decode(-151162962), AppContext.Forms.MainForm.SortOrderCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151162999), CInt(AppContext.Forms.MainForm.ShowHiddenCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151162981), CInt(AppContext.Forms.MainForm.ExitMenuItem.Checked), Nothing)

            SaveValue(StringDecoder.Decode(-151163283), CInt(AppContext.Forms.MainForm.ArchiveCheckBox.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163266), CInt(AppContext.Forms.MainForm.RefreshMenuItem.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163300), CInt(AppContext.Forms.MainForm.HelpMenuItem.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151163334), CInt(AppContext.Forms.MainForm.OptionsMenuItem2.Checked), Nothing)

            SaveValue(StringDecoder.Decode(-151163365), AppContext.Forms.MainForm.SortCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151163167), AppContext.Forms.MainForm.GroupCombo.SelectedIndex, Nothing)
            SaveValue(StringDecoder.Decode(-151163145), AppContext.Forms.MainForm.OrderCombo.SelectedIndex, Nothing)

            SaveValue(StringDecoder.Decode(-151211986), AppSettings.SelectionMode, Nothing)
            SaveValue(StringDecoder.Decode(-151211982), AppSettings.SelectionColumn, Nothing)
            SaveValue(StringDecoder.Decode(-151212007), AppSettings.SelectionOrder, Nothing)

            ' CDec on True also gives -1, matching the CInt conversion used for the other
            ' Booleans.
            SaveValue(StringDecoder.Decode(-151211794), CDec(AppSettings.SelectionKeepOne), Nothing)
            SaveValue(StringDecoder.Decode(-151211786), CDec(AppSettings.SelectionByFolder), Nothing)
            ' Stored inverted, which LoadProfile undoes with Not.
            SaveValue(StringDecoder.Decode(-151163171), CInt(Not AppSettings.ShowTipsPanel), Nothing)

            SaveValue(StringDecoder.Decode(-151164402), AppSettings.HighlightColor.ToArgb, Nothing)
            SaveValue(StringDecoder.Decode(-151164400), AppSettings.AlternateColor.ToArgb, Nothing)

            SaveValue(StringDecoder.Decode(-151210048), CInt(AppContext.Forms.ResultsWindow.OptionCheck1.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151210030), CInt(AppContext.Forms.ResultsWindow.OptionCheck2.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151210051), CInt(AppContext.Forms.ResultsWindow.OptionCheck3.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151210110), CInt(AppContext.Forms.ResultsWindow.OptionCheck4.Checked), Nothing)

            ' When the text box is empty, the property value is saved instead, so clearing the box
            ' keeps the earlier backup path rather than storing an empty one.
            If AppContext.Forms.ResultsWindow.EfxBackupBox.Text = System.String.Empty Then
                SaveValue(StringDecoder.Decode(-151210391), 0, AppContext.Forms.ResultsWindow.EfxBackup)
            Else
                SaveValue(StringDecoder.Decode(-151210391), 0, AppContext.Forms.ResultsWindow.EfxBackupBox.Text)
            End If
            If AppContext.Forms.ResultsWindow.RescueBackupBox.Text = System.String.Empty Then
                SaveValue(StringDecoder.Decode(-151210383), 0, AppContext.Forms.ResultsWindow.RescueBackup)
            Else
                SaveValue(StringDecoder.Decode(-151210383), 0, AppContext.Forms.ResultsWindow.RescueBackupBox.Text)
            End If

            '-----------------------------------------------------------

            If AppContext.Forms.MainForm.WindowState = FormWindowState.Minimized Then
            Else
                ' A minimized window writes nothing, so the previous rows stay. Maximized stores 1
                ' but skips location and size, so the last normal bounds survive for LoadProfile
                ' to restore before it maximizes.
                SaveValue(StringDecoder.Decode(-151163217), ((AppContext.Forms.MainForm.WindowState = FormWindowState.Maximized) * -1), Nothing)
                If (AppContext.Forms.MainForm.WindowState = FormWindowState.Maximized) Then
                Else
                    SaveValue(StringDecoder.Decode(-151163214), 0, AppContext.Forms.MainForm.Location.X & StringDecoder.Decode(-151150380) & AppContext.Forms.MainForm.Location.Y)
                    SaveValue(StringDecoder.Decode(-151163258), 0, AppContext.Forms.MainForm.Size.Width & StringDecoder.Decode(-151150380) & AppContext.Forms.MainForm.Size.Height)
                End If
            End If

            If AppContext.Forms.ResultsWindow.WindowState = FormWindowState.Minimized Then
            Else
                ' Same rule for the results window, except that its location comes from
                ' AppSettings.ResultsLocation rather than from the window itself.
                SaveValue(StringDecoder.Decode(-151163242), ((AppContext.Forms.ResultsWindow.WindowState = FormWindowState.Maximized) * -1), Nothing)
                If (AppContext.Forms.ResultsWindow.WindowState = FormWindowState.Maximized) Then
                Else
                    SaveValue(StringDecoder.Decode(-151163522), 0, AppSettings.ResultsLocation.X & StringDecoder.Decode(-151150380) & AppSettings.ResultsLocation.Y)
                    SaveValue(StringDecoder.Decode(-151163577), 0, AppContext.Forms.ResultsWindow.Size.Width & StringDecoder.Decode(-151150380) & AppContext.Forms.ResultsWindow.Size.Height)
                End If
            End If

            SaveValue(StringDecoder.Decode(-151163608), 0, AppContext.Forms.MainForm.SortComboBox.Text)
            SaveValue(StringDecoder.Decode(-151163597), 0, AppContext.Forms.MainForm.FilterComboBox.Text)

            SaveValue(StringDecoder.Decode(-151163617), CInt(AppContext.Forms.MainForm.ExtraCheck7.Checked), Nothing)
            SaveValue(StringDecoder.Decode(-151164348), AppSettings.SplitterPosition, Nothing)
            '-----------------------------------------------------------

            For Each itmp As BrightIdeasSoftware.OLVColumn In AppContext.Forms.MainForm.ResultsListView.AllColumns
                ' The key suffix is CStr of the column's Tag. Columns of width 0 are skipped, so
                ' their earlier rows, if any, are not overwritten.
                If itmp.Width > 0 Then SaveValue(StringDecoder.Decode(-151210158) & CStr(itmp.Tag), itmp.Width, Nothing)
            Next

            For Each itmp As ColumnHeader In AppContext.Forms.MainForm.ScanListView.Columns
                ' Every column of this list is saved by position, including zero-width ones, so
                ' LoadProfile's stop-at-first-gap loop reads them all.
                SaveValue(StringDecoder.Decode(-151210179) & itmp.Index, itmp.Width, Nothing)
            Next

            For Each itmp As BrightIdeasSoftware.OLVColumn In AppContext.Forms.MainForm.DuplicateFolderTree.AllColumns
                If itmp.Width > 0 Then SaveValue(StringDecoder.Decode(-151210236) & itmp.Index, itmp.Width, Nothing)
            Next

            '----------------------------------------- SAVE TARGETS

            If AppContext.Forms.MainForm.ScanListView.Items.Count > 0 Then
                Dim counter As Integer = 0
                For Each bkm As ScanEntry In AppContext.Forms.MainForm.ScanListView.Objects
                    ' Each target writes a path row and a flags row under the same number. The
                    ' flags are Booleans as CInt, joined by a decoded separator, with testpath as
                    ' the last field. For example, an included target with every other flag clear
                    ' starts with -1 followed by 0s.
                    SaveValue(StringDecoder.Decode(-151211861) & counter, 0, bkm.pathname)
                    SaveValue(StringDecoder.Decode(-151211811) & counter, 0, CInt(bkm.included) & StringDecoder.Decode(-151187792) & CInt(bkm.IsZipped) & StringDecoder.Decode(-151187792) & CInt(bkm.scan_self) & StringDecoder.Decode(-151187792) & CInt(bkm.IsSeed) & StringDecoder.Decode(-151187792) & CInt(bkm.protect) & StringDecoder.Decode(-151187792) & CInt(bkm.scan_subs) & StringDecoder.Decode(-151187792) & CInt(bkm.find_uniques) & StringDecoder.Decode(-151187792) & bkm.testpath)
                    counter += 1
                Next
            End If

            '-------------------------------- EXCLUDES
            For counter As Integer = 0 To (AppContext.Forms.MainForm.SortComboBox.Items.Count - 1)
                ' Items are saved by list position and ToString, so LoadProfile re-adds them in
                ' the same order.
                SaveValue(StringDecoder.Decode(-151211848) & counter, 0, AppContext.Forms.MainForm.SortComboBox.Items(counter).ToString)
            Next

            For counter As Integer = 0 To (AppContext.Forms.MainForm.FilterComboBox.Items.Count - 1)
                SaveValue(StringDecoder.Decode(-151211893) & counter, 0, AppContext.Forms.MainForm.FilterComboBox.Items(counter).ToString)
            Next

            ' Names are looped by their own length, while paths and arguments share the length of
            ' ToolPaths. LoadProfile grows all three arrays together, so they match in length.
            If AppSettings.ToolNames Is Nothing Then
            Else
                For counter As Integer = 0 To (AppSettings.ToolNames.Length - 1)
                    SaveValue(StringDecoder.Decode(-151211875) & counter, 0, AppSettings.ToolNames(counter))
                Next

                For counter As Integer = 0 To (AppSettings.ToolPaths.Length - 1)
                    SaveValue(StringDecoder.Decode(-151210143) & counter, 0, AppSettings.ToolPaths(counter))
                    SaveValue(StringDecoder.Decode(-151210121) & counter, 0, AppSettings.ToolArguments(counter))
                Next
            End If

            For counter As Integer = 0 To (AppContext.Forms.MoveDialog.FolderHistoryCombo.Items.Count - 1)
                SaveValue(StringDecoder.Decode(-151210003) & counter, 0, AppContext.Forms.MoveDialog.FolderHistoryCombo.Items(counter).ToString)
            Next

            For counter As Integer = 0 To (AppContext.Forms.RenameDialog.NameHistoryCombo.Items.Count - 1)
                SaveValue(StringDecoder.Decode(-151209986) & counter, 0, AppContext.Forms.RenameDialog.NameHistoryCombo.Items(counter).ToString)
            Next

            ' Ends the batch begun before the first SaveValue. It is reached only when no write
            ' above threw.
            Database.CommitBatch(False)

        Catch
        End Try
    End Sub


    '#########################################################
    '################################ LOAD CONFIG FROM DATABASE
    '#########################################################
    Public Sub LoadStoredPath()

        ' Copies the first column of the first row returned by the decoded query into
        ' AppSettings.StoredPath. No row leaves it unchanged. Any failure, including a database
        ' null that cannot be assigned, shows a message and also leaves it unchanged.
        Try
            Using sqlConnection As New SQLite.SQLiteConnection(Database.ConnectionString)
                sqlConnection.Open()
                Dim sqlCommand As SQLite.SQLiteCommand = sqlConnection.CreateCommand

                sqlCommand.CommandText = StringDecoder.Decode(-151210751)
                Using reader As SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
                    If reader.Read() Then
                        AppSettings.StoredPath = reader(0)
                    End If
                    reader.Close()
                End Using

                sqlCommand.Dispose()
            End Using
        Catch
            MsgBox(StringDecoder.Decode(-151210547))
        End Try

    End Sub

    '#########################################################
    '############################################## LOAD BACKUP
    '#########################################################
    Public Sub ImportProfileFile(ByVal fileName As String)

        ' An empty file name means the user is asked for a file through MainForm's shared open
        ' dialog. Cancel, or an empty choice, returns before anything is changed.
        Try
            If fileName = System.String.Empty Then
                Dim filter As String = StringDecoder.Decode(-151210586)
                Dim openFileDialog1 As OpenFileDialog = AppContext.Forms.MainForm.OpenDialog

                openFileDialog1.Title = AppSettings.Translate(322, String.Empty, String.Empty)
                openFileDialog1.Filter = filter
                openFileDialog1.FileName = String.Empty
                openFileDialog1.CheckFileExists = True
                openFileDialog1.CheckPathExists = True

                If openFileDialog1.ShowDialog() = DialogResult.Cancel Then
                    Exit Sub
                End If

                fileName = openFileDialog1.FileName
                openFileDialog1 = Nothing

                If fileName = System.String.Empty Then
                    Exit Sub
                End If
            End If

            '-----------------------------------------------------------
            Dim oXmlDoc As New System.Xml.XmlDocument
            ' With no resolver, Load does not fetch external DTDs or entities named in the file.
            oXmlDoc.XmlResolver = Nothing
            oXmlDoc.Load(fileName)

            Dim saveElements As XmlNodeList
            Dim nodeSave As XmlNode
            ' Each selected node must have at least two children: the first is taken as the key
            ' and the second as the value text. Hashtable.Add throws on a repeated key. A missing
            ' key later reads as Nothing, which converts to False or 0, so most absent options in
            ' the XML quietly become false or zero instead of aborting.
            saveElements = oXmlDoc.SelectNodes(StringDecoder.Decode(-151210606))

            Dim buggy As New Collections.Hashtable
            Dim a2 As String
            Dim a3 As String

            For Each nodeSave In saveElements
                a2 = nodeSave.ChildNodes(0).InnerText
                a3 = nodeSave.ChildNodes(1).InnerText
                buggy.Add(a2, a3)
            Next

            ' The version entry is required: without it, ToString on Nothing throws and the import
            ' stops with a message. Version 3.2.1 has major 3, so Bugfix is True and the older key
            ' set is used.
            Dim profileVersion As Version = New Version(Trim(buggy(StringDecoder.Decode(-151165297)).ToString))
            Dim Bugfix As Boolean = (profileVersion.Major < 4)

            ' The XML uses its own key id for this check box, the same one ExportProfileFile
            ' writes, which differs from the database key.
            AppContext.Forms.MainForm.FreeSpaceCheckBox.Checked = buggy(StringDecoder.Decode(-151210933))
            AppContext.Forms.MainForm.GetAutoPlayCheck.Checked = buggy(StringDecoder.Decode(-151165617))
            AppContext.Forms.MainForm.AboutMenuItem.Checked = buggy(StringDecoder.Decode(-151165572))
            AppSettings.KeepLog = buggy(StringDecoder.Decode(-151165645))
            AppSettings.SkipArchives = buggy(StringDecoder.Decode(-151165689))
            AppContext.Forms.MainForm.PasteMenuItem2.Checked = buggy(StringDecoder.Decode(-151165459))


            ' The tab is stored as two Booleans, one for index 1 and one for index 2. A profile
            ' exported on tab 2 has the first False and the second True, so it selects 2. Any
            ' other tab comes back as 0.
            If buggy(StringDecoder.Decode(-151210920)) Then
                AppContext.Forms.MainForm.MainTabs.SelectedIndex = 1
            ElseIf buggy(StringDecoder.Decode(-151210964)) Then
                AppContext.Forms.MainForm.MainTabs.SelectedIndex = 2
            Else
                AppContext.Forms.MainForm.MainTabs.SelectedIndex = 0
            End If

            AppContext.Forms.MainForm.EnableCheckBox.Checked = buggy(StringDecoder.Decode(-151164174))
            AppContext.Forms.MainForm.MinSizeUpDown.Value = buggy(StringDecoder.Decode(-151164220))
            AppContext.Forms.MainForm.MaxSizeUpDown.Value = buggy(StringDecoder.Decode(-151164202))

            ' Profiles older than major version 4 always select mode item 1 and ignore any stored
            ' mode index.
            If Bugfix Then
                AppContext.Forms.MainForm.ModeCombo.SelectedIndex = 1
            Else
                AppContext.Forms.MainForm.ModeCombo.SelectedIndex = (buggy(StringDecoder.Decode(-151164232)))
            End If

            ' The value text is converted with CInt. Only 1 and 2 pick the centre and left
            ' buttons, and anything else, including a missing key read as 0, picks the mode
            ' button.
            Select Case CInt(buggy(StringDecoder.Decode(-151164275)))
                Case 1 : AppContext.Forms.MainForm.CenterRadioButton.Checked = True
                Case 2 : AppContext.Forms.MainForm.LeftRadioButton.Checked = True
                Case Else : AppContext.Forms.MainForm.ModeRadioButton.Checked = True
            End Select

            ' The dates come back from text through Visual Basic's implicit conversion to Date.
            AppContext.Forms.MainForm.StartDatePicker.Value = buggy(StringDecoder.Decode(-151164261))
            AppContext.Forms.MainForm.EndDatePicker.Value = buggy(StringDecoder.Decode(-151164567))

            AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked = buggy(StringDecoder.Decode(-151164664))
            AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked = buggy(StringDecoder.Decode(-151164641))
            AppContext.Forms.MainForm.ExtraCheck1.Checked = buggy(StringDecoder.Decode(-151164853))
            AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked = buggy(StringDecoder.Decode(-151164838))
            AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked = buggy(StringDecoder.Decode(-151164883))

            AppContext.Forms.MainForm.ExtraCheck4.Checked = buggy(StringDecoder.Decode(-151164742))
            AppContext.Forms.MainForm.ExtraCheck5.Checked = buggy(StringDecoder.Decode(-151164569))
            AppContext.Forms.MainForm.MatchPercentUpDown.Value = buggy(StringDecoder.Decode(-151164605))
            AppContext.Forms.MainForm.ExtraCheck6.Checked = buggy(StringDecoder.Decode(-151164625))

            ' Only profiles of version 4 and later carry this index, remapped exactly as
            ' LoadProfile does. Older profiles get FilterCombo from the match level in the block
            ' after the targets.
            If Bugfix = False Then
                Dim filterIndex As Integer = buggy(StringDecoder.Decode(-151164784))
                If profileVersion < New Version(StringDecoder.Decode(-151211954)) Then
                    Select Case filterIndex
                        Case 0 : filterIndex = 1
                        Case 1 : filterIndex = 2
                        Case 2 : filterIndex = 3
                        Case 3 : filterIndex = 5
                    End Select
                End If
                AppContext.Forms.MainForm.FilterCombo.SelectedIndex = filterIndex
            End If

            If buggy.Contains(StringDecoder.Decode(-151211942)) Then
                AppContext.Forms.MainForm.GetIntervalInput.Value = buggy(StringDecoder.Decode(-151211942))
            End If

            AppContext.Forms.MainForm.ToolsMenuItem2.Checked = buggy(StringDecoder.Decode(-151163015))
            AppContext.Forms.MainForm.ViewMenuItem.Checked = buggy(StringDecoder.Decode(-151163058))
            AppContext.Forms.MainForm.ZoomMenuItem.Checked = buggy(StringDecoder.Decode(-151163049))
            ' This check box has an XML key id of its own, distinct from the database key.
            AppContext.Forms.MainForm.GetCheckBoxSlot1.Checked = buggy(StringDecoder.Decode(-151210948))

            AppContext.Forms.MainForm.ShowHiddenCheckBox.Checked = buggy(StringDecoder.Decode(-151162999))
            AppContext.Forms.MainForm.ExitMenuItem.Checked = buggy(StringDecoder.Decode(-151162981))

            AppContext.Forms.MainForm.ArchiveCheckBox.Checked = buggy(StringDecoder.Decode(-151163283))
            AppContext.Forms.MainForm.RefreshMenuItem.Checked = buggy(StringDecoder.Decode(-151163266))
            AppContext.Forms.MainForm.HelpMenuItem.Checked = buggy(StringDecoder.Decode(-151163300))
            AppContext.Forms.MainForm.OptionsMenuItem2.Checked = buggy(StringDecoder.Decode(-151163334))

            ' A missing entry gives 0. Two decoded text values map to 0 and 1, and any other text
            ' is taken as a number. A profile saved with nothing selected holds -1, which becomes
            ' 1.
            Dim sortchoice As Integer
            If buggy(StringDecoder.Decode(-151162962)) Is Nothing Then
                sortchoice = 0
            ElseIf buggy(StringDecoder.Decode(-151162962)).ToString() = StringDecoder.Decode(-151211008) Then
                sortchoice = 0
            ElseIf buggy(StringDecoder.Decode(-151162962)).ToString() = StringDecoder.Decode(-151210980) Then
                sortchoice = 1
            Else
                sortchoice = buggy(StringDecoder.Decode(-151162962))
            End If
            If sortchoice = -1 Then sortchoice = 1
            AppContext.Forms.MainForm.SortOrderCombo.SelectedIndex = sortchoice

            ' These keys exist only in profiles of version 4 and later. For older profiles, the
            ' same controls are set from legacy keys after the targets are added.
            If Bugfix = False Then
                AppContext.Forms.MainForm.MatchSizeCheckBox.Checked = buggy(StringDecoder.Decode(-151210775))
                AppContext.Forms.MainForm.PrefixLengthCheckBox.Checked = buggy(StringDecoder.Decode(-151210757))
                AppContext.Forms.MainForm.GetNumericUpDown4.Value = CInt(buggy(StringDecoder.Decode(-151210806)))
                AppContext.Forms.MainForm.FirstDateOnlyCheckBox.Checked = buggy(StringDecoder.Decode(-151210788))
                AppContext.Forms.MainForm.FirstDateHoursUpDown.Value = CInt(buggy(StringDecoder.Decode(-151131686)))
                AppContext.Forms.MainForm.ToleranceUpDown.Value = CInt(buggy(StringDecoder.Decode(-151132051)))
                AppContext.Forms.MainForm.FirstDateSecondsUpDown.Value = CInt(buggy(StringDecoder.Decode(-151132124)))
                AppContext.Forms.MainForm.SecondDateOnlyCheckBox.Checked = buggy(StringDecoder.Decode(-151210847))
                AppContext.Forms.MainForm.SecondDateHoursUpDown.Value = CInt(buggy(StringDecoder.Decode(-151131973)))
                AppContext.Forms.MainForm.SecondDateMinutesUpDown.Value = CInt(buggy(StringDecoder.Decode(-151130249)))
                AppContext.Forms.MainForm.SecondDateSecondsUpDown.Value = CInt(buggy(StringDecoder.Decode(-151130365)))
                ' A stored value of 0 or below is replaced by 1, so 0 becomes 1 and 5 stays 5. IIf
                ' evaluates both branches, and both here are plain lookups.
                AppContext.Forms.MainForm.ThresholdUpDown.Value = CInt(IIf(CInt(buggy(StringDecoder.Decode(-151210827))) > 0, buggy(StringDecoder.Decode(-151210827)), 1))
                AppContext.Forms.MainForm.ExtraCheck2.Checked = buggy(StringDecoder.Decode(-151210873))
                AppContext.Forms.MainForm.ExtraCheck7.Checked = buggy(StringDecoder.Decode(-151163617))
                AppContext.Forms.MainForm.ExtraCheck3.Checked = buggy(StringDecoder.Decode(-151209107))
                AppContext.Forms.MainForm.ThemeCombo.SelectedIndex = buggy(StringDecoder.Decode(-151209092))
                AppContext.Forms.MainForm.StyleCombo.SelectedIndex = buggy(StringDecoder.Decode(-151209139))
                AppContext.Forms.MainForm.ShowHiddenCheck.Checked = buggy(StringDecoder.Decode(-151209126))
                ' Same floor of 1 as the threshold above.
                AppContext.Forms.MainForm.PageSizeUpDown.Value = CInt(IIf(CInt(buggy(StringDecoder.Decode(-151132334))) > 0, buggy(StringDecoder.Decode(-151132334)), 1))
                AppContext.Forms.MainForm.SortCombo.SelectedIndex = buggy(StringDecoder.Decode(-151209176))
                AppContext.Forms.MainForm.GroupCombo.SelectedIndex = buggy(StringDecoder.Decode(-151209159))
                AppContext.Forms.MainForm.OrderCombo.SelectedIndex = buggy(StringDecoder.Decode(-151209162))

                ' The selection settings are optional within version 4 and later profiles, and
                ' keep their current values when absent.
                If buggy.Contains(StringDecoder.Decode(-151211986)) Then
                    AppSettings.SelectionMode = buggy(StringDecoder.Decode(-151211986))
                End If

                If buggy.Contains(StringDecoder.Decode(-151211982)) Then
                    AppSettings.SelectionColumn = buggy(StringDecoder.Decode(-151211982))
                End If

                If buggy.Contains(StringDecoder.Decode(-151212007)) Then
                    AppSettings.SelectionOrder = buggy(StringDecoder.Decode(-151212007))
                End If

                If buggy.Contains(StringDecoder.Decode(-151211794)) Then
                    AppSettings.SelectionKeepOne = buggy(StringDecoder.Decode(-151211794))
                End If

                If buggy.Contains(StringDecoder.Decode(-151211786)) Then
                    AppSettings.SelectionByFolder = buggy(StringDecoder.Decode(-151211786))
                End If

            End If

            AppContext.Forms.MainForm.SortComboBox.Text = buggy(StringDecoder.Decode(-151163608))
            AppContext.Forms.MainForm.FilterComboBox.Text = buggy(StringDecoder.Decode(-151163597))

            '-----------------------------------------------------------

            If AppSettings.SkipTargets Then
            Else
                ' When SkipTargets is set, the target list is left untouched. Otherwise the list
                ' is cleared first unless AppendTargets is set, in which case imported targets
                ' follow the existing ones.
                If AppSettings.AppendTargets = False Then
                    AppContext.Forms.MainForm.ScanListView.ClearObjects()
                    AppContext.Forms.MainForm.ScanListView.BuildList()
                End If
                ' Each target node holds its flags in attributes and its path as inner text. A
                ' missing attribute returns Nothing, so reading its Value throws. That ends the
                ' import, with targets already added left in the list.
                saveElements = oXmlDoc.SelectNodes(StringDecoder.Decode(-151209209))

                For Each nodeSave In saveElements
                    Dim included, skipSelf, zipped, scanSubs, protect, findUniques, seed As Boolean

                    ' The include attribute can hold one of several literals. Two of them mean
                    ' included and two mean zipped, and one literal is in both tests, so a single
                    ' value can mark a target as both.
                    If nodeSave.Attributes(StringDecoder.Decode(-151209023)).Value = StringDecoder.Decode(-151169068) Or nodeSave.Attributes(StringDecoder.Decode(-151209023)).Value = StringDecoder.Decode(-151208998) Then
                        included = True
                    Else
                        included = False
                    End If

                    ' True when the attribute equals the literal ExportProfileFile writes for a
                    ' false scan_self, so skipSelf is the inverse of the exported flag.
                    If nodeSave.Attributes(StringDecoder.Decode(-151209003)).Value = StringDecoder.Decode(-151209042) Then
                        skipSelf = True
                    Else
                        skipSelf = False
                    End If

                    If nodeSave.Attributes(StringDecoder.Decode(-151209023)).Value = StringDecoder.Decode(-151208998) Or nodeSave.Attributes(StringDecoder.Decode(-151209023)).Value = StringDecoder.Decode(-151209050) Then
                        zipped = True
                    Else
                        zipped = False
                    End If

                    ' Profiles older than version 4 have no per-target subfolder flag, so one
                    ' profile-wide value is applied to every target, and seed, protect and
                    ' unique-finding are all off.
                    If Bugfix Then
                        scanSubs = buggy(StringDecoder.Decode(-151209039))

                        AppContext.Forms.MainForm.AddStartFolderEntry(nodeSave.InnerText, included, skipSelf, zipped, False, False, scanSubs, False, 0)
                    Else
                        ' In newer profiles, each of these four attributes is compared with the
                        ' literal ExportProfileFile writes for True. Any other value means False.
                        If nodeSave.Attributes(StringDecoder.Decode(-151209073)).Value = StringDecoder.Decode(-151209064) Then
                            scanSubs = True
                        Else
                            scanSubs = False
                        End If

                        If nodeSave.Attributes(StringDecoder.Decode(-151209072)).Value = StringDecoder.Decode(-151209064) Then
                            protect = True
                        Else
                            protect = False
                        End If

                        If nodeSave.Attributes(StringDecoder.Decode(-151129717)).Value = StringDecoder.Decode(-151209064) Then
                            findUniques = True
                        Else
                            findUniques = False
                        End If

                        If nodeSave.Attributes(StringDecoder.Decode(-151129658)).Value = StringDecoder.Decode(-151209064) Then
                            seed = True
                        Else
                            seed = False
                        End If

                        ' The arguments go in the order path, included, skip-self, zipped, seed,
                        ' protect, subfolders, uniques.
                        AppContext.Forms.MainForm.AddStartFolderEntry(nodeSave.InnerText, included, skipSelf, zipped, seed, protect, scanSubs, findUniques, 0)

                    End If
                Next

            End If

            ' Legacy defaults are applied after the targets. The selected tab decides which set of
            ' old keys fills the match options, and any tab other than 0 clears ExtraCheck4 and
            ' the size match.
            If Bugfix Then
                AppContext.Forms.MainForm.MatchSizeCheckBox.Checked = True
                AppContext.Forms.MainForm.FirstDateOnlyCheckBox.Checked = False
                AppContext.Forms.MainForm.SecondDateOnlyCheckBox.Checked = False
                AppContext.Forms.MainForm.PrefixLengthCheckBox.Checked = False
                If AppContext.Forms.MainForm.MainTabs.SelectedIndex > 0 Then
                    AppContext.Forms.MainForm.ExtraCheck4.Checked = False
                    AppContext.Forms.MainForm.MatchSizeCheckBox.Checked = False
                End If

                If AppContext.Forms.MainForm.MainTabs.SelectedIndex = 1 Then
                    AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked = buggy(StringDecoder.Decode(-151209362))
                    AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked = buggy(StringDecoder.Decode(-151209354))
                    AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked = buggy(StringDecoder.Decode(-151209392))
                    AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked = buggy(StringDecoder.Decode(-151209411))
                    AppContext.Forms.MainForm.ThemeCombo.SelectedIndex = 0
                    AppContext.Forms.MainForm.StyleCombo.SelectedIndex = 0
                    AppContext.Forms.MainForm.ShowHiddenCheck.Checked = False
                End If

                If AppContext.Forms.MainForm.MainTabs.SelectedIndex = 2 Then
                    AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked = buggy(StringDecoder.Decode(-151209444))
                    AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked = buggy(StringDecoder.Decode(-151209241))
                    AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked = buggy(StringDecoder.Decode(-151209280))
                    AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked = buggy(StringDecoder.Decode(-151209300))
                    AppContext.Forms.MainForm.SortCombo.SelectedIndex = 0
                    AppContext.Forms.MainForm.GroupCombo.SelectedIndex = 0
                    AppContext.Forms.MainForm.OrderCombo.SelectedIndex = 0
                End If

                '-----------------------------------------------------------

                Dim matchLevel As Integer = buggy(StringDecoder.Decode(-151209330))
                ' Old percentage-style levels map onto filter items. Above 88 selects 0, so 90
                ' becomes 0. Above 80 selects 1, so 85 becomes 1. 80 or below selects 2, so 70
                ' becomes 2, and a missing key read as 0 also selects 2.
                If matchLevel > 88 Then
                    matchLevel = 0
                ElseIf matchLevel > 80 Then
                    matchLevel = 1
                Else
                    matchLevel = 2
                End If

                AppContext.Forms.MainForm.FilterCombo.SelectedIndex = matchLevel
            End If

            ' Option states are refreshed after all controls are set, and the target list's ignore
            ' flags and seed paths are worked out once after all AddStartFolderEntry calls.
            AppContext.Forms.MainForm.UpdateOptionStates()
            AppContext.Forms.MainForm.RecalculateIgnoredFolders()
            ' After an import the form is switched to sync mode, with False passed as the second
            ' argument.
            AppContext.Forms.MainForm.ChangeFormMode(MainForm.ViewMode.sync, False)

            ' Only the file name, without its folder, becomes the profile name shown in the title
            ' between two decoded pieces.
            AppSettings.ProfileName = System.IO.Path.GetFileName(fileName)
            AppContext.Forms.MainForm.Text = (CStr(AppContext.Forms.MainForm.Tag) & StringDecoder.Decode(-151134655) & AppSettings.ProfileName & StringDecoder.Decode(-151136097))

        Catch ex As Exception
            ' Shows the exception text. Controls and targets set before the failure stay as they
            ' are.
            MsgBox(StringDecoder.Decode(-151209321) & ex.Message)
        End Try
    End Sub

    '#########################################################
    '############################################ SAVE BACKUP
    '#########################################################
    Public Sub ExportProfileFile()
        ' Uses MainForm's shared save dialog. A previous file name is kept only when its extension
        ' matches the decoded one, and Cancel returns with no file written.
        Try
            Dim writer As XmlTextWriter
            Dim nodotxt As String

            Dim filter As String = StringDecoder.Decode(-151210586)
            Dim saveFileDialog1 As SaveFileDialog = AppContext.Forms.MainForm.SaveDialog
            With saveFileDialog1
                .Title = AppSettings.Translate(323, String.Empty, String.Empty)
                .Filter = filter
                .OverwritePrompt = True
                .CheckPathExists = True
                If System.IO.Path.GetExtension(.FileName) = StringDecoder.Decode(-151179372) Then
                Else
                    .FileName = String.Empty
                End If

                If .ShowDialog() = DialogResult.Cancel Then
                    Return
                Else
                    nodotxt = .FileName
                End If
            End With
            saveFileDialog1 = Nothing

            If nodotxt = System.String.Empty Then
                Exit Sub
            End If

            ' Written as UTF-8 with a standalone declaration, and indented two spaces per level.
            writer = New XmlTextWriter(nodotxt, System.Text.Encoding.UTF8)
            writer.WriteStartDocument(True)
            writer.Formatting = Formatting.Indented
            writer.Indentation = 2

            ' Inside the root, each setting becomes an element whose first child holds the key and
            ' whose second holds the value, which is the layout ImportProfileFile reads back.
            writer.WriteStartElement(StringDecoder.Decode(-151209611))
            ' The version is written first. ImportProfileFile requires it to choose between old
            ' and new key handling.
            WriteSetting(StringDecoder.Decode(-151165297), AppInfo.VersionText, writer)

            WriteSetting(StringDecoder.Decode(-151210933), AppContext.Forms.MainForm.FreeSpaceCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151165617), AppContext.Forms.MainForm.GetAutoPlayCheck.Checked, writer)

            WriteSetting(StringDecoder.Decode(-151165572), AppSettings.ConfirmDelete, writer)
            WriteSetting(StringDecoder.Decode(-151165645), AppSettings.KeepLog, writer)
            WriteSetting(StringDecoder.Decode(-151165689), AppSettings.SkipArchives, writer)

            WriteSetting(StringDecoder.Decode(-151165459), AppContext.Forms.MainForm.PasteMenuItem2.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151165551), AppSettings.LimitCount, writer)

            ' The tab index is saved as two Booleans, and ImportProfileFile rebuilds it from them.
            WriteSetting(StringDecoder.Decode(-151210920), AppContext.Forms.MainForm.MainTabs.SelectedIndex = 1, writer)
            WriteSetting(StringDecoder.Decode(-151210964), AppContext.Forms.MainForm.MainTabs.SelectedIndex = 2, writer)

            WriteSetting(StringDecoder.Decode(-151164174), AppContext.Forms.MainForm.EnableCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164220), AppContext.Forms.MainForm.MinSizeUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151164202), AppContext.Forms.MainForm.MaxSizeUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151164232), AppContext.Forms.MainForm.ModeCombo.SelectedIndex, writer)

            ' Writes a decoded literal for the checked radio button, with nothing written when
            ' none is checked. ImportProfileFile converts it with CInt.
            If AppContext.Forms.MainForm.ModeRadioButton.Checked Then
                WriteSetting(StringDecoder.Decode(-151164275), StringDecoder.Decode(-151144256), writer)
            End If
            If AppContext.Forms.MainForm.CenterRadioButton.Checked Then
                WriteSetting(StringDecoder.Decode(-151164275), StringDecoder.Decode(-151132660), writer)
            End If
            If AppContext.Forms.MainForm.LeftRadioButton.Checked Then
                WriteSetting(StringDecoder.Decode(-151164275), StringDecoder.Decode(-151132668), writer)
            End If

            WriteSetting(StringDecoder.Decode(-151164261), AppContext.Forms.MainForm.StartDatePicker.Value, writer)
            WriteSetting(StringDecoder.Decode(-151164567), AppContext.Forms.MainForm.EndDatePicker.Value, writer)

            WriteSetting(StringDecoder.Decode(-151164664), AppContext.Forms.MainForm.MatchSecondDateCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164641), AppContext.Forms.MainForm.MatchFirstDateCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164853), AppContext.Forms.MainForm.ExtraCheck1.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164838), AppContext.Forms.MainForm.GetCheckBoxSlot6.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164883), AppContext.Forms.MainForm.MatchExtensionCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164742), AppContext.Forms.MainForm.ExtraCheck4.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164569), AppContext.Forms.MainForm.ExtraCheck5.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164605), AppContext.Forms.MainForm.MatchPercentUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151164625), AppContext.Forms.MainForm.ExtraCheck6.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151164784), CInt(AppContext.Forms.MainForm.FilterCombo.SelectedIndex), writer)
            WriteSetting(StringDecoder.Decode(-151211942), AppContext.Forms.MainForm.GetIntervalInput.Value, writer)
            WriteSetting(StringDecoder.Decode(-151163015), AppContext.Forms.MainForm.ToolsMenuItem2.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163058), AppContext.Forms.MainForm.ViewMenuItem.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163049), AppContext.Forms.MainForm.ZoomMenuItem.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151210948), AppContext.Forms.MainForm.GetCheckBoxSlot1.Checked, writer)

            WriteSetting(StringDecoder.Decode(-151162962), CInt(AppContext.Forms.MainForm.SortOrderCombo.SelectedIndex), writer)
            WriteSetting(StringDecoder.Decode(-151162999), AppContext.Forms.MainForm.ShowHiddenCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151162981), AppContext.Forms.MainForm.ExitMenuItem.Checked, writer)

            WriteSetting(StringDecoder.Decode(-151163283), AppContext.Forms.MainForm.ArchiveCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163266), AppContext.Forms.MainForm.RefreshMenuItem.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163300), AppContext.Forms.MainForm.HelpMenuItem.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163334), AppContext.Forms.MainForm.OptionsMenuItem2.Checked, writer)

            WriteSetting(StringDecoder.Decode(-151209176), AppContext.Forms.MainForm.SortCombo.SelectedIndex, writer)
            WriteSetting(StringDecoder.Decode(-151209159), AppContext.Forms.MainForm.GroupCombo.SelectedIndex, writer)
            WriteSetting(StringDecoder.Decode(-151209162), AppContext.Forms.MainForm.OrderCombo.SelectedIndex, writer)

            WriteSetting(StringDecoder.Decode(-151211986), AppSettings.SelectionMode, writer)
            WriteSetting(StringDecoder.Decode(-151211982), AppSettings.SelectionColumn, writer)
            WriteSetting(StringDecoder.Decode(-151212007), AppSettings.SelectionOrder, writer)

            WriteSetting(StringDecoder.Decode(-151211794), AppSettings.SelectionKeepOne, writer)
            WriteSetting(StringDecoder.Decode(-151211786), AppSettings.SelectionByFolder, writer)


            WriteSetting(StringDecoder.Decode(-151163608), AppContext.Forms.MainForm.SortComboBox.Text, writer)
            WriteSetting(StringDecoder.Decode(-151163597), AppContext.Forms.MainForm.FilterComboBox.Text, writer)

            WriteSetting(StringDecoder.Decode(-151210775), AppContext.Forms.MainForm.MatchSizeCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151210757), AppContext.Forms.MainForm.PrefixLengthCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151210806), AppContext.Forms.MainForm.GetNumericUpDown4.Value, writer)
            WriteSetting(StringDecoder.Decode(-151210788), AppContext.Forms.MainForm.FirstDateOnlyCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151131686), AppContext.Forms.MainForm.FirstDateHoursUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151132051), AppContext.Forms.MainForm.ToleranceUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151132124), AppContext.Forms.MainForm.FirstDateSecondsUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151210847), AppContext.Forms.MainForm.SecondDateOnlyCheckBox.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151131973), AppContext.Forms.MainForm.SecondDateHoursUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151130249), AppContext.Forms.MainForm.SecondDateMinutesUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151130365), AppContext.Forms.MainForm.SecondDateSecondsUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151210827), AppContext.Forms.MainForm.ThresholdUpDown.Value, writer)
            WriteSetting(StringDecoder.Decode(-151210873), AppContext.Forms.MainForm.ExtraCheck2.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151163617), AppContext.Forms.MainForm.ExtraCheck7.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151209107), AppContext.Forms.MainForm.ExtraCheck3.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151209092), AppContext.Forms.MainForm.ThemeCombo.SelectedIndex, writer)
            WriteSetting(StringDecoder.Decode(-151209139), AppContext.Forms.MainForm.StyleCombo.SelectedIndex, writer)
            WriteSetting(StringDecoder.Decode(-151209126), AppContext.Forms.MainForm.ShowHiddenCheck.Checked, writer)
            WriteSetting(StringDecoder.Decode(-151132334), AppContext.Forms.MainForm.PageSizeUpDown.Value, writer)

            ' A last setting-shaped element is opened with a decoded key, and its value element
            ' receives the target elements instead of text. Its end tag is written below, and
            ' WriteEndDocument closes every element still open.
            writer.WriteStartElement(StringDecoder.Decode(-151209645))
            writer.WriteStartElement(StringDecoder.Decode(-151209695))
            writer.WriteString(StringDecoder.Decode(-151209678))
            writer.WriteEndElement()

            writer.WriteStartElement(StringDecoder.Decode(-151209714))

            If AppContext.Forms.MainForm.ScanListView.GetItemCount() > 0 Then
                Dim all As String
                ' Each target gets six attributes plus its path as text. The Boolean attributes
                ' use one decoded literal for True and another for False, which are the same
                ' values ImportProfileFile tests.
                For Each item As ScanEntry In AppContext.Forms.MainForm.ScanListView.Objects
                    writer.WriteStartElement(StringDecoder.Decode(-151209710))

                    ' The include value is the include or exclude literal, with a suffix added for
                    ' zipped targets, giving the combined values that ImportProfileFile checks.
                    If item.included Then
                        all = StringDecoder.Decode(-151169068)
                    Else
                        all = StringDecoder.Decode(-151209489)
                    End If
                    If item.IsZipped Then
                        all += StringDecoder.Decode(-151209497)
                    End If

                    writer.WriteStartAttribute(StringDecoder.Decode(-151209023))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    If item.scan_subs Then
                        all = StringDecoder.Decode(-151209064)
                    Else
                        all = StringDecoder.Decode(-151209042)
                    End If
                    writer.WriteStartAttribute(StringDecoder.Decode(-151209073))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    If item.scan_self Then
                        all = StringDecoder.Decode(-151209064)
                    Else
                        all = StringDecoder.Decode(-151209042)
                    End If
                    writer.WriteStartAttribute(StringDecoder.Decode(-151209003))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    If item.protect Then
                        all = StringDecoder.Decode(-151209064)
                    Else
                        all = StringDecoder.Decode(-151209042)
                    End If
                    writer.WriteStartAttribute(StringDecoder.Decode(-151209072))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    If item.find_uniques Then
                        all = StringDecoder.Decode(-151209064)
                    Else
                        all = StringDecoder.Decode(-151209042)
                    End If
                    writer.WriteStartAttribute(StringDecoder.Decode(-151129717))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    If item.IsSeed Then
                        all = StringDecoder.Decode(-151209064)
                    Else
                        all = StringDecoder.Decode(-151209042)
                    End If
                    writer.WriteStartAttribute(StringDecoder.Decode(-151129658))
                    writer.WriteString(all)
                    writer.WriteEndAttribute()

                    writer.WriteString(item.pathname)
                    writer.WriteEndElement()
                Next
            End If
            writer.WriteEndElement()

            writer.WriteEndDocument()
            ' Closing flushes the file. Only after that are the title and the translated
            ' confirmation message updated.
            writer.Close()

            AppSettings.ProfileName = System.IO.Path.GetFileName(nodotxt)
            AppContext.Forms.MainForm.Text = (CStr(AppContext.Forms.MainForm.Tag) & StringDecoder.Decode(-151134655) & AppSettings.ProfileName & StringDecoder.Decode(-151136097))
            MsgBox((nodotxt & StringDecoder.Decode(-151137323) & AppSettings.Translate(324, String.Empty, String.Empty)), MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151209473) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one setting as an outer element with two children, key text first and value text
    ''' second. ImportProfileFile depends on that order. Callers pass Booleans and numbers that
    ''' Visual Basic converts to String, so True is written as "True".
    ''' </summary>
    Private Sub WriteSetting(ByVal s1 As String, ByVal s2 As String, ByVal x As XmlTextWriter)
        x.WriteStartElement(StringDecoder.Decode(-151209645))
        x.WriteStartElement(StringDecoder.Decode(-151209695))
        x.WriteString(s1)
        x.WriteEndElement()
        x.WriteStartElement(StringDecoder.Decode(-151209714))
        x.WriteString(s2)
        x.WriteEndElement()
        x.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Joins the font name, its size formatted with the invariant culture, and the style as an
    ''' integer, using the separator ParseFont splits on. Bold plus Italic gives a style of 3. The
    ''' invariant culture always uses a period, which is the decimal mark that Val reads. Any
    ''' failure, such as a Nothing font, returns a decoded default text.
    ''' </summary>
    Public Function FontToString(ByVal _value As Font) As String
        Try
            Return _value.Name & StringDecoder.Decode(-151150380) & _value.Size.ToString(StringDecoder.Decode(-151209510), CultureInfo.InvariantCulture) & StringDecoder.Decode(-151150380) & CInt(_value.Style)
        Catch
            Return StringDecoder.Decode(-151209518)
        End Try
    End Function

    Private Function ParseFont(ByVal text As String) As Font
        Try
            ' Val reads the leading number and ignores any trailing text, so it never throws. A
            ' missing part throws IndexOutOfRangeException, and a size of 0, for example from
            ' unreadable text, makes the Font constructor throw. Both cases return the 10-point
            ' regular fallback font.
            Dim parts As String() = Split(text, StringDecoder.Decode(-151150380))
            Dim name As String = parts(0).ToString
            Dim size As Single = Val(parts(1))
            Dim style As FontStyle = Val(parts(2))
            Return New Font(name, size, style)
        Catch
            Return New Font(StringDecoder.Decode(-151145641), 10, FontStyle.Regular)
        End Try

    End Function

End Module
