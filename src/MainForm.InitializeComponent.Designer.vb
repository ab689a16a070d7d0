Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ' Controls the code uses that no other designer part declares.
    Friend WithEvents AboutMenuItem, AssistantToolStripMenuItem, AutoSelectMenuItem As New ToolStripMenuItem
    Friend WithEvents CompareMenuItem, ContextAddFolderMenuItem, ContextCaptionItem As New ToolStripMenuItem
    Friend WithEvents ContextClipboardMenuItem, ContextPreviewMenuItem, ContextRemoveMenuItem As New ToolStripMenuItem
    Friend WithEvents CopyResultMenuItem, DeleteHardlinksMenuItem As New ToolStripMenuItem
    Friend WithEvents DirectoryChangerToolStripMenuItem, DuplicateDetailsMenuItem As New ToolStripMenuItem
    Friend WithEvents EditEntryMenuItem, ExportMenuItem, FolderMenuItem, FullScreenMenuItem As New ToolStripMenuItem
    Friend WithEvents ExtensionFilterMenuItem, FolderFilterMenuItem, GetMenuItemSlot7, RunExternalToolMenuItem As New ToolStripMenuItem
    Friend WithEvents GetMenuItemSlot13, ContextGoToMatchMenuItem, ContextExportFolderListMenuItem As New ToolStripMenuItem
    Friend WithEvents EnableSeedMenuItem, EnableProtectMenuItem, GroupFilterMenuItem As New ToolStripMenuItem
    Friend WithEvents GroupsmediaToolStripMenuItem, ImportMenuItem, LanguageMenuItem As New ToolStripMenuItem
    Friend WithEvents MoveHardlinksMenuItem, MoveResultMenuItem, NewMenuItem2 As New ToolStripMenuItem
    Friend WithEvents NoDuplicatesMenuItem, PasteMenuItem2, PreviewMenuItem, PrintMenuItem2 As New ToolStripMenuItem
    Friend WithEvents RenameMenuItem, ReportMenuItem2, ResetZoomMenuItem, SaveModeMenuItem As New ToolStripMenuItem
    Friend WithEvents SortToolStripMenuItem, SupportMenuItem, ToolStripMenuItem12 As New ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13, ToolStripMenuItem19, ToolStripMenuItem21 As New ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23, ToolStripMenuItem32, ToolStripMenuItem34 As New ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35, UndoMenuItem, UnmarkMenuItem, UpdateMenuItem As New ToolStripMenuItem
    Friend WithEvents ViewFileMenuItem, ZoomMenuItem, ZoomOutMenuItem As New ToolStripMenuItem
    Friend WithEvents menu_CopyNameToClipboard, menu_CopyTo, menu_MoveToSelect As New ToolStripMenuItem
    Friend WithEvents mnuOpenFileLocation, mnuOpenFileScanner, mnuIgnoreFile, mnuUnignoreFile As New ToolStripMenuItem
    Friend WithEvents mnuIgnoreFolder, mnuUnignoreFolder, mnuShowGroups, MenuEntry1 As New ToolStripMenuItem
    Friend WithEvents MenuEntry2, MenuEntry3, MenuEntry4, MenuEntry5, MenuEntry6, MenuEntry7 As New ToolStripMenuItem
    Friend WithEvents MenuEntry8, MenuEntry9, MenuEntry10, MenuEntry11, MenuEntry12 As New ToolStripMenuItem
    Friend WithEvents MenuEntry13, MenuEntry14, MenuEntry15, MenuEntry16, MenuEntry17 As New ToolStripMenuItem
    Friend WithEvents MenuEntry18, MenuEntry19, MenuEntry20, MenuEntry21, MenuEntry22 As New ToolStripMenuItem
    Friend WithEvents MenuEntry23, MenuEntry29, MenuEntry30, MenuEntry31, MenuEntry32 As New ToolStripMenuItem
    Friend WithEvents MenuEntry33, MenuEntry34, MenuEntry35, MenuEntry36, MenuEntry37 As New ToolStripMenuItem
    Friend WithEvents MenuEntry38, MenuEntry39, MenuEntry40, MenuEntry41, MenuEntry42 As New ToolStripMenuItem
    Friend WithEvents MenuEntry43, MenuEntry44, MenuEntry45, MenuEntry46, MenuEntry47 As New ToolStripMenuItem
    Friend WithEvents MenuEntry48, MenuEntry49, MenuEntry50, MenuEntry51, MenuEntry52 As New ToolStripMenuItem
    Friend WithEvents MenuEntry53, MenuEntry54, MenuEntry55, MenuEntry56, MenuEntry57 As New ToolStripMenuItem
    Friend WithEvents MenuEntry58, MenuEntry59, MenuEntry60, MenuEntry61 As New ToolStripMenuItem
    Friend WithEvents CommandMediatoolstripbutton, FolderMediatoolstripbutton As New ToolStripButton
    Friend WithEvents MarksSizeDateTakenToolStripButton, CustomMediatoolstripbutton As New ToolStripButton
    Friend WithEvents GroupedViewButton, OpenToolButton, SaveToolButton, CopyToolButton As New ToolStripButton
    Friend WithEvents ExitToolButton, ForwardButton, ToolItem1, ToolItem2, ToolItem3, ToolItem4 As New ToolStripButton
    Friend WithEvents GetSeparatorSlot4 As New ToolStripSeparator
    Friend WithEvents ListCountStatusLabel As New ToolStripStatusLabel
    Friend WithEvents MenuStrip_SingleList As New MenuStrip
    Friend WithEvents ArchiveCheckBox, CheckBox_ResultViews_MarkFiles, EnableCheckBox, ExitMenuItem As New CheckBox
    Friend WithEvents HelpMenuItem, RefreshMenuItem, OptionsMenuItem2, ToolsMenuItem2, ViewMenuItem As New CheckBox
    Friend WithEvents ExtraCheck1, ExtraCheck2, ExtraCheck3, ExtraCheck4, ExtraCheck5, ExtraCheck6 As New CheckBox
    Friend WithEvents ExtraCheck7, MatchSizeCheckBox, FirstDateOnlyCheckBox, SecondDateOnlyCheckBox, FreeSpaceCheckBox As New CheckBox
    Friend WithEvents GetCheckBoxSlot1, MatchSecondDateCheckBox, MatchFirstDateCheckBox, MatchExtensionCheckBox As New CheckBox
    Friend WithEvents GetCheckBoxSlot6, PrefixLengthCheckBox, GetDependentOptionCheck As New CheckBox
    Friend WithEvents GetExclusiveOptionCheck, GetLimitOptionCheck, GetLoopCheck, GetModeOptionCheck As New CheckBox
    Friend WithEvents GetShowSizeCheck, GetSubOptionCheck, GroupCheckBox, Include_Name_Detect As New CheckBox
    Friend WithEvents OptionCheck12, OptionCheck13, OptionCheck14, OptionCheck15, OptionCheck16 As New CheckBox
    Friend WithEvents OptionCheck17, OptionCheck18, OptionCheck19, OptionCheck20, OptionCheck21 As New CheckBox
    Friend WithEvents OptionCheck22, OptionCheck23, OptionCheck24, SearchTitle As New CheckBox
    Friend WithEvents ShowHiddenCheckBox, chkAutoFileSize, chk_view, SubfoldersOption, ShowAllOption As New CheckBox
    Friend WithEvents ActionComboBox, ApplyButton, FilterComboBox, DateFilterCombo As New ComboBox
    Friend WithEvents SortCombo3, SortComboBox, SortOrderCombo As New ComboBox
    Friend WithEvents ThemeCombo2, cmbSearchUsing, cmbSelectAction, cmbSelectConfirmAction As New ComboBox
    ' Other names of criteria controls; InitializeComponent points them at the controls.
    Friend WithEvents CenterRadioButton, OptionRadio1 As RadioButton, ReadOnlyCheckBox As CheckBox
    Friend WithEvents ShortAudio, StyleCombo, Same_Type, SameReadOnly, OrderCombo As ComboBox
    ' The size limits and the date filter, which FileScanner applies on every tab.
    Friend WithEvents SizeLimitPanel, DateFilterPanel As New FlowLayoutPanel
    Friend WithEvents GetNumericUpDown4, FirstDateHoursUpDown, FirstDateMinutesUpDown As New NumericUpDown
    Friend WithEvents FirstDateSecondsUpDown, SecondDateHoursUpDown, SecondDateMinutesUpDown As New NumericUpDown
    Friend WithEvents SecondDateSecondsUpDown, MaxSizeUpDown, GetDependentControl1 As New NumericUpDown
    Friend WithEvents GetDependentControl2, GetSubOptionControl, MatchPercentUpDown As New NumericUpDown
    Friend WithEvents MinSizeUpDown, ThresholdUpDown, ToleranceUpDown, fuzzy_end As New NumericUpDown
    Friend WithEvents FooterLabel2, GetFolderPathLabel, GetFolderSizeLabel, GetLabel5, FirstDateToleranceLabel As New Label
    Friend WithEvents SecondDateToleranceLabel, GetLabel15, GetLabel16, GetLabel23, GetLabel27, GetLabel28, GetLabel36 As New Label
    Friend WithEvents GetLabel47, GetLabel51, GetLabel60, GetLabel62, GetLabelSlot1, ActiveFilterLabel As New Label
    Friend WithEvents GetLabelSlot3, GetLabelSlot4, MultiResultsCountLabel, MultiResultsCaptionLabel, GetNameLabel As New Label
    Friend WithEvents GetPageLabel, GetTitleLabel, GetZoomLabel, HintLabel1, HintLabel2, HintLabel3 As New Label
    Friend WithEvents Minutes, NameImageLabel, NameLabel, PathLabel, ProductVersionLabel, ProgressLabel As New Label
    Friend WithEvents TimeLabel, TitleLabel2, audio_scan_match_label, TextLabel1, TextLabel2, TextLabel3 As New Label
    Friend WithEvents TextLabel4, TextLabel5, TextLabel6, TextLabel7, TextLabel8, TextLabel9, TextLabel10 As New Label
    Friend WithEvents TextLabel11, TextLabel12, TextLabel13, TextLabel14, TextLabel15, TextLabel16 As New Label
    Friend WithEvents TextLabel17, TextLabel18, TextLabel19, ViewControl1, ViewControl2, ViewControl3 As New Label
    Friend WithEvents ViewControl4, ViewControl5, ViewControl6, ViewControl7, ViewControl8, ViewControl9 As New Label
    Friend WithEvents ViewControl10, ViewControl11, ViewControl12, ViewControl13, ViewControl14 As New Label
    Friend WithEvents ViewControl15, ViewControl16, ViewControl17, ViewControl18, ViewControl19 As New Label
    Friend WithEvents ViewControl20 As New Label
    Friend WithEvents ActionButton1, ActionButton2, ActionButton3, ActionButton4, ActionButton5 As New Button
    Friend WithEvents ActionButton6, ActionButton7, ActionButton8, ActionButton9, ActionButton10 As New Button
    Friend WithEvents ActionButton11, Buttons_Results_DeleteSuccessB, Buttons_Results_DeleteSucessAX As New Button
    Friend WithEvents Buttons_Results_DeleteSucessAY, Buttons_Results_DeletePercentOptionsX As New Button
    Friend WithEvents Buttons_Results_DeletePercentOptionsY, ClearFiltersButton, ApplyDateFilterButton As New Button
    Friend WithEvents GetPrevButton, GetRefreshButton, GetRotateButton, GetZoomOutButton, btnAedExit As New Button
    Friend WithEvents btnAedHelp, btnStart As New Button
    Friend WithEvents Button_ModeStart, Button_ModeMultiManage, Button_ModeFilesearchCards As New PictureBox
    Friend WithEvents Button_ModeMultiResults, GetThumbPicture As New PictureBox
    Friend WithEvents Panel_Menu_Filesearch, Panel_Menu_Finish, Panel_Menu_Results, NoticePanel As New Panel
    Friend WithEvents WelcomePanel, TipsPanel, GetPlayerPanel, Control_Multi_Source, pnlAutoFill As New Panel
    Friend WithEvents pnlAutoMark, pnlFindDupesFuncs, pnlMusicAlbum, pnlRenameFind, pnlRenameReplace As New Panel
    Friend WithEvents pnlSearchPathInclude, pnlSelect As New Panel
    Friend WithEvents ButtonPanel, GetFlowLayoutPanel9, GetFlowLayoutPanel26 As New FlowLayoutPanel
    Friend WithEvents GetFlowLayoutPanel33, StartPageFlowPanel As New FlowLayoutPanel
    Friend WithEvents Panel_Mode, GetThumbnailLayout, GetToolbarLayout, GetTableLayoutPanel37 As New TableLayoutPanel
    Friend WithEvents GetTableLayoutPanel40, GetTableLayoutPanel56, GetTableLayoutPanel58 As New TableLayoutPanel
    Friend WithEvents Group_FolderSearch_Multi_Targets As New GroupBox
    Friend WithEvents DeletedFilesPage As New TabPage
    Friend WithEvents GetFolderListView As New ListView
    Friend WithEvents GetPathTextBox, txtCustomKeep, txtSearchPathInclude As New TextBox
    Friend WithEvents GetZoomTrack As New TrackBar
    Friend WithEvents FileTypeImages, TabImages, GetThumbnailImages, TypeImagesSmall As New ImageList
    Friend WithEvents GetSlideTimer As New Timer
    Friend WithEvents UpdateCheckWorker As New System.ComponentModel.BackgroundWorker
    Friend WithEvents MarkOptionsMenu As New MarkOptions
    Friend WithEvents pnlCustomMark As New CustomMarkPanel

    ' Other names the code reaches controls by; InitializeComponent points them at the controls.
    Friend WithEvents ResultsListView As BrightIdeasSoftware.VirtualObjectListView, ScanListView As BrightIdeasSoftware.ObjectListView
    Friend WithEvents DuplicateFolderTree, FileTreeView, FolderBrowserTree As BrightIdeasSoftware.TreeListView
    Friend WithEvents GetMainLayout, GetFooterLayout, FirstPaneButton As TableLayoutPanel, GetSubtitleLabel, GetSizeLabel As Label
    Friend WithEvents pbScanStatus As PictureBox, ActionCombo As ComboBox, HintToolTip As ToolTip, BasicProgressBar As ToolStripProgressBar
    Friend WithEvents GetBrowseListView, ColumnsListView As ListView
    Friend WithEvents MenuEntry24, MenuEntry25, MenuEntry26, MenuEntry27, MenuEntry28 As ToolStripMenuItem

    ''' <summary>
    ''' The marking options menu: its three check items are read when a marking request starts.
    ''' </summary>
    Friend NotInheritable Class MarkOptions
        Inherits ToolStripMenuItem
        Friend IncludeChildrenItem, SkipExistingItem, MarkSelectionItem As New ToolStripMenuItem
    End Class

    ''' <summary>
    ''' The custom marking panel, with its stop button and inner panel.
    ''' </summary>
    Friend NotInheritable Class CustomMarkPanel
        Inherits Panel
        Friend btnStop As New Button, pnlCleanerInner As New Panel
    End Class

    Private Sub InitializeComponent()
        ResultsListView = objectListView
        ScanListView = secondListView
        DuplicateFolderTree = treeView
        FileTreeView = treeView
        FolderBrowserTree = secondTreeView
        GetMainLayout = MainLayout
        GetFooterLayout = FooterLayout
        FirstPaneButton = Panel_Mode
        GetSubtitleLabel = SubtitleLabel
        GetSizeLabel = sizeLabel
        pbScanStatus = Button_ModeMultiManage
        ActionCombo = ActionComboBox
        HintToolTip = toolTip
        BasicProgressBar = ProgressBar
        GetBrowseListView = GetFolderListView
        ColumnsListView = GetFolderListView
        MenuEntry24 = ToolStripMenuItem19
        MenuEntry25 = ToolStripMenuItem23
        MenuEntry26 = ToolStripMenuItem21
        MenuEntry27 = ToolStripMenuItem34
        MenuEntry28 = ToolStripMenuItem35

        ' Menu bar, tool bar and status bar
        mainMenu.Items.AddRange({fileMenu2, ViewMenuItem2, toolsMenu, helpMenu2})
        fileMenu2.DropDownItems.AddRange({fileOpenItem, fileSaveItem, fileRecentItem, RecentMenuItem2, FileSeparator, FileSeparator2, ExportMenuItem, ExportMenuItem2, ExportMenuItem3, ExportMenuItem5, OpenSeparator, fileSettingsItem, HelpMenuItem2, MenuEntry1, MenuEntry2, MenuEntry3, MenuEntry4, MenuEntry5, MenuEntry6, MenuEntry7, MenuEntry8, MenuEntry9, fileMenuSeparator, fileCloseItem, ExitMenuItem2})
        ExportMenuItem2.DropDownItems.AddRange({MenuEntry44, MenuEntry45, MenuEntry46})
        ViewMenuItem2.DropDownItems.AddRange({AboutMenuItem, AssistantToolStripMenuItem, DirectoryChangerToolStripMenuItem, UndoMenuItem, LanguageMenuItem, ViewSeparator, PasteMenuItem2, AutoSelectMenuItem, GroupsmediaToolStripMenuItem, ZoomMenuItem, EditSeparator2, UndoMenuItem2, GetSeparatorSlot4, treeMenuSeparatorA, treeMenuItemA, treeMenuItemB})
        toolsMenu.DropDownItems.AddRange({toolsScanItem, searchMenuItem, MenuEntry10, toolsSeparator, toolsImportItem, toolsExportItem, SortToolStripMenuItem, toolsRefreshItem, toolsOptionsItem, MarkOptionsMenu, optionMenuItem, optionMenuItem2, optionMenuItem3, optionMenuItem4, detailMenuItem, toolMenuItem, detailMenuSeparator, RunExternalToolMenuItem, MenuEntry11, MenuEntry12, MenuEntry13, MenuEntry14, MenuEntry15, MenuEntry16, MenuEntry17, MenuEntry18, MenuEntry19, MenuEntry20})
        MarkOptionsMenu.DropDownItems.AddRange({MarkOptionsMenu.IncludeChildrenItem, MarkOptionsMenu.SkipExistingItem, MarkOptionsMenu.MarkSelectionItem})
        optionMenuItem4.DropDownItems.AddRange({optionMenuItem5, optionMenuItem6, optionMenuItem7})
        helpMenu2.DropDownItems.AddRange({menuItem1, menuItem2, menuItem3, menuItem4, secondMenuItem1, secondMenuItem2, secondMenuItem3, scanMenuItem, scanMenuItem2, _menuItem15, scanMenuSeparator, secondMenuSeparator, SortMenuItem11, SortMenuItem12, SupportMenuItem, SortMenuItem3, MenuEntry21, MenuEntry22, MenuEntry23, MenuEntry61, helpSeparator, helpAboutItem})
        mainToolStrip.Items.AddRange({toolStripLabel1, OpenToolButton, SaveToolButton, CopyToolButton, ExitToolButton, FirstToolSeparator, toolStripButton1, toolStripButton2, toolStripButton3, toolStripButton4, SecondToolSeparator, toolStripLabel2, toolStripButton5, toolStripButton6, ThirdToolSeparator, toolStripLabel3, toolStripButton7, toolStripButton8, FourthToolSeparator, ForwardButton, ToolSeparator, NewButton, DeleteButton, RefreshButton, FifthToolSeparator, ToolLabel, ToolHintLabel})
        statusStrip.Items.AddRange({statusLabel, ListCountStatusLabel, statusInfoLabel, statusCountLabel, scanStatusStripLabel, ProgressBar})

        ' Context menus: result list, scan locations, folder browser, hash-cache tree
        listContextMenu.Items.AddRange({ViewFileMenuItem, MenuEntry29, MenuEntry54, RenameMenuItem, PrintMenuItem2, PreviewMenuItem, listMenuSeparator1, FolderMenuItem, OptionsMenuItem, MenuEntry30, OpenMenuItem, SaveMenuItem, MenuEntry33, MenuEntry34, MenuEntry41, listMenuSeparator2, ExtensionFilterMenuItem, FolderFilterMenuItem, GroupFilterMenuItem, GetEditMenu, GetHelpMenu, GetAboutMenu, objectMenuSeparator, CopyMenuItem, PasteMenuItem, UnmarkMenuItem, RedoMenuItem, EditMenuItem, FileMenuItem, menu_CopyNameToClipboard, menu_CopyTo, menu_MoveToSelect, ZoomOutMenuItem, DeleteHardlinksMenuItem, MoveHardlinksMenuItem, MoveResultMenuItem, CopyResultMenuItem, SaveModeMenuItem, objectMenuItem, listMenuOpenItem, listMenuCopyItem, listMenuDeleteItem})
        objectMenuItem.DropDownItems.AddRange({objectMenuItem1, objectMenuItem2, objectMenuItem3, objectMenuItem4, RecentMenuItem, PrintMenuItem, ToolsMenuItem, NewMenuItem, NewMenuItem2, ResetZoomMenuItem, ZoomMenuItem2, HelpTopicMenuItem, GetMenuItemSlot7, NoDuplicatesMenuItem, DuplicateDetailsMenuItem, EditEntryMenuItem, CompareMenuItem, MenuEntry31, MenuEntry32, MenuEntry35, MenuEntry36, MenuEntry37, MenuEntry38, MenuEntry39, MenuEntry40, MenuEntry42, MenuEntry43})
        listMenuOpenItem.DropDownItems.AddRange({listMenuItem1, listMenuItem2, listMenuItem3, listMenuItem4, listMenuItem5, listMenuItem6, listMenuItem7, listMenuItem8, listMenuItem9, listMenuItem10})
        searchContextMenu.Items.AddRange({ToolStripMenuItem12, ToolStripMenuItem13, ReportMenuItem, ToolStripMenuItem19, EnableProtectMenuItem, ToolStripMenuItem21, EnableSeedMenuItem, ToolStripMenuItem23, ToolStripMenuItem34, ToolStripMenuItem35, OpenMenuItem2, SaveMenuItem2, searchMenuSeparator, ImportMenuItem, ExportPdfMenuItem, ToolStripMenuItem32, searchMenuSeparator2, ClearMenuItem, ReportMenuItem2, RebuildMenuItem, searchMenuSeparator3, searchMenuItem1, searchMenuItem2, searchMenuItem3, searchMenuItem4, searchMenuItem5})
        treeContextMenu.Items.AddRange({MenuEntry56, MenuEntry57, treeMenuExpandItem, treeMenuCollapseItem, treeMenuSeparator1, mnuOpenFileScanner, treeMenuSelectItem, treeMenuSeparator2, mnuOpenFileLocation, treeMenuOpenItem, treeMenuPropertiesItem, treeMenuSeparator3, mnuIgnoreFile, mnuUnignoreFile, mnuIgnoreFolder, mnuUnignoreFolder, treeMenuSeparator4, mnuShowGroups, treeMenuPasteItem, treeMenuDeleteItem, treeMenuRenameItem, treeMenuSeparator5, treeMenuRefreshItem, treeMenuCopyItem, treeMenuSeparator6, MenuEntry58, MenuEntry59, MenuEntry60})
        ContextMenu.Items.AddRange({ContextCopyMenuItem, ContextPasteMenuItem, objectMenuItem8, objectMenuItem9, ContextSeparator2, ContextRenameMenuItem, ContextClipboardMenuItem, MenuEntry55, ContextGoToMatchMenuItem, ContextAddFolderMenuItem, ContextPreviewMenuItem, ContextRemoveMenuItem, ContextDeleteMenuItem, ContextCaptionItem, GridMenuItem6, ContextExportFolderListMenuItem, objectMenuItem5, objectMenuItem6, objectMenuItem7, MenuEntry47, MenuEntry48, MenuEntry49, MenuEntry50, MenuEntry51, MenuEntry52, MenuEntry53})
        objectListView.ContextMenuStrip = listContextMenu
        secondListView.ContextMenuStrip = searchContextMenu
        secondTreeView.ContextMenuStrip = treeContextMenu
        treeView.ContextMenuStrip = ContextMenu
        For Each item As ToolStripMenuItem In {AboutMenuItem, AssistantToolStripMenuItem, DirectoryChangerToolStripMenuItem, UndoMenuItem, LanguageMenuItem, PasteMenuItem2, AutoSelectMenuItem, GroupsmediaToolStripMenuItem, ZoomMenuItem, mnuShowGroups, MarkOptionsMenu.IncludeChildrenItem, MarkOptionsMenu.SkipExistingItem, MarkOptionsMenu.MarkSelectionItem}
            item.CheckOnClick = True
        Next

        ' Captions of the items no Translate call names
        fileMenu2.Text = "File"
        toolsMenu.Text = "Tools"
        helpMenu2.Text = "Help"
        MarkOptionsMenu.Text = "Marking options"
        fileOpenItem.Text = "Import profile..."
        fileSaveItem.Text = "Export profile..."
        fileSettingsItem.Text = "Preview settings..."
        fileCloseItem.Text = "New"
        ExitMenuItem2.Text = "Exit"
        ExportMenuItem3.Text = "Export report..."
        ExportMenuItem5.Text = "Export folder list..."
        toolsScanItem.Text = "Scan a folder..."
        searchMenuItem.Text = "Column filter..."
        toolsImportItem.Text = "Import..."
        toolsExportItem.Text = "Export..."
        toolsRefreshItem.Text = "Refresh"
        toolsOptionsItem.Text = "Options panel"
        optionMenuItem.Text = "Language..."
        optionMenuItem2.Text = "Backup..."
        optionMenuItem3.Text = "Presets..."
        optionMenuItem4.Text = "List view"
        optionMenuItem5.Text = "Flat"
        optionMenuItem6.Text = "Groups"
        optionMenuItem7.Text = "Expanded groups"
        detailMenuItem.Text = "Progress..."
        toolMenuItem.Text = "Selection assistant..."
        treeMenuItemA.Text = "Tree..."
        treeMenuItemB.Text = "Other..."
        MarkOptionsMenu.IncludeChildrenItem.Text = "Include children"
        MarkOptionsMenu.SkipExistingItem.Text = "Skip existing"
        MarkOptionsMenu.MarkSelectionItem.Text = "Mark selection"
        menuItem1.Text = "Help"
        menuItem2.Text = "Index"
        menuItem3.Text = "Search"
        menuItem4.Text = "Contents"
        secondMenuItem1.Text = "Troubleshooting"
        secondMenuItem2.Text = "FAQ"
        secondMenuItem3.Text = "Glossary"
        scanMenuItem.Text = "Shortcuts"
        scanMenuItem2.Text = "About"
        _menuItem15.Text = "Updates"
        SortMenuItem11.Text = "Website"
        SortMenuItem12.Text = "Link"
        SortMenuItem3.Text = "Check for updates"
        helpAboutItem.Text = "About..."
        objectMenuItem.Text = "More"
        objectMenuItem1.Text = "Lock list"
        objectMenuItem2.Text = "Set flag"
        objectMenuItem3.Text = "Delete from list"
        objectMenuItem4.Text = "Show names"
        objectMenuItem5.Text = "Lock and scan"
        objectMenuItem6.Text = "Summary"
        objectMenuItem7.Text = "Path"
        objectMenuItem8.Text = "Expand all"
        objectMenuItem9.Text = "Collapse all"
        listMenuOpenItem.Text = "Profile lists"
        listMenuItem1.Text = "Start folders: on"
        listMenuItem2.Text = "Start folders: off"
        listMenuItem3.Text = "Exclude files: on"
        listMenuItem4.Text = "Exclude files: off"
        listMenuItem5.Text = "Exclude words: on"
        listMenuItem6.Text = "Exclude words: off"
        listMenuItem7.Text = "File extensions: on"
        listMenuItem8.Text = "File extensions: off"
        listMenuItem9.Text = "Folder files: on"
        listMenuItem10.Text = "Folder files: off"
        treeMenuExpandItem.Text = "Expand all"
        treeMenuCollapseItem.Text = "Collapse all"
        treeMenuSelectItem.Text = "Exclude from scan list"
        mnuOpenFileScanner.Text = "Add to scan list"
        mnuOpenFileLocation.Text = "Open"
        treeMenuPropertiesItem.Text = "Properties"
        treeMenuRefreshItem.Text = "Refresh"
        mnuShowGroups.Text = "Show groups"
        listMenuCopyItem.Text = "Sort by name"
        listMenuDeleteItem.Text = "Sort by size"
        GroupedViewButton.Text = "Groups"
        RebuildMenuItem.Text = "Rebuild"
        CommandMediatoolstripbutton.Text = "All"
        FolderMediatoolstripbutton.Text = "Folder"
        MarksSizeDateTakenToolStripButton.Text = "Size and date"
        CustomMediatoolstripbutton.Text = "Detail"
        secondToolButton1.Text = "Results window"
        toolStripButton1.Text = "Custom marking"
        RunButton.Text = "New"
        scanHelpButton.Text = "Help"
        btnStart.Text = "Go"
        OkButton.Text = "Remove"
        button1.Text = "Properties"
        button5.Text = "Import profile"
        button6.Text = "Export profile"
        button7.Text = "Language"

        ' Mode bar: one pane per mode, each with its picture and caption
        _controlsPanel.Controls.AddRange({Panel_Mode, MainLayout, GetToolbarLayout, PreviewLayout, FooterLayout, GetThumbnailLayout})
        Panel_Mode.Controls.AddRange({Button_ModeStart, HintLabel1})
        MainLayout.Controls.AddRange({FooterPicture, FooterLabel})
        GetToolbarLayout.Controls.AddRange({Button_ModeFilesearchCards, HintLabel2})
        PreviewLayout.Controls.AddRange({PreviewBox, PreviewLabel, SubtitleLabel})
        FooterLayout.Controls.AddRange({Button_ModeMultiResults, MultiResultsCaptionLabel, MultiResultsCountLabel})
        GetThumbnailLayout.Controls.AddRange({Button_ModeMultiManage, HintLabel3, GetTitleLabel})
        For Each pane As TableLayoutPanel In {Panel_Mode, MainLayout, GetToolbarLayout, PreviewLayout, FooterLayout, GetThumbnailLayout}
            pane.Size = New Size(120, 108)
            pane.ColumnCount = 1
            pane.BorderStyle = BorderStyle.FixedSingle
        Next
        For Each picture As PictureBox In {Button_ModeStart, FooterPicture, Button_ModeFilesearchCards, PreviewBox, Button_ModeMultiResults, Button_ModeMultiManage}
            picture.Size = New Size(48, 48)
            picture.SizeMode = PictureBoxSizeMode.Zoom
        Next
        _controlsPanel.Dock = DockStyle.Top
        _controlsPanel.AutoSize = True

        ' Start page
        Panel_Menu_Finish.Controls.Add(StartPageFlowPanel)
        StartPageFlowPanel.Controls.AddRange({WelcomePanel, NoticePanel, TipsPanel, detailPanel, ProductVersionLabel, TitleLabel3, LogoBox, AvatarBox, GetThumbPicture, RunButton, CancelButton2, optionCheck1, optionCheck2, optionCheck3, optionCheck4, optionCheck5, optionCheck6, optionCheck7, optionCheck8, optionCheck9, optionCheck10, ActionButton1, ActionButton2, ActionButton3, ActionButton4, ActionButton5, ActionButton6, ActionButton7, ActionButton8, panel1, panel2, label1, picture1, picture2, picture3, check1, check2, button5, button6, button7, button8, button9, button10, listTitleLabel, listInfoLabel, listLabel, listPicture, listCheck1, listCheck2, listCheck3})
        WelcomePanel.Controls.Add(flowPanel10)
        flowPanel10.Controls.AddRange({TitleLabel, DetailLabel, TextLabel10, TextLabel1, TextLabel2, TextLabel3, TextLabel4, TitleLabel2})
        NoticePanel.Controls.Add(flowPanel11)
        flowPanel11.Controls.AddRange({TextLabel11, TextLabel16, TextLabel17, TextLabel18})
        TipsPanel.Controls.Add(flowPanel12)
        flowPanel12.Controls.AddRange({GetLabel47, _headerLabel, _label18, _label19, _label20, _label22, _label24})
        For Each flow As FlowLayoutPanel In {flowPanel10, flowPanel11, flowPanel12}
            flow.Dock = DockStyle.Fill
        Next
        WelcomePanel.Size = New Size(420, 180)
        NoticePanel.Size = New Size(420, 100)
        TipsPanel.Size = New Size(420, 100)

        ' Search criteria: three tabs, the size limits and date filter under them, and the button row
        CenterRadioButton = RightRadioButton
        OptionRadio1 = RightRadioButton
        ShortAudio = ThemeCombo2
        StyleCombo = ThemeCombo2
        Same_Type = ActionComboBox
        SameReadOnly = SortCombo3
        OrderCombo = SortCombo3
        ReadOnlyCheckBox = ExitMenuItem
        MainPanel.Controls.AddRange({MainTabs, SizeLimitPanel, DateFilterPanel, flowPanel7, ButtonPanel})
        SizeLimitPanel.Controls.AddRange({EnableCheckBox, TextLabel7, MinSizeUpDown, TextLabel8, MaxSizeUpDown, Minutes, ModeCombo, ModeLabel})
        DateFilterPanel.Controls.AddRange({ModeRadioButton, RightRadioButton, LeftRadioButton, TextLabel14, startDatePicker, TextLabel15, endDatePicker})
        For Each group As FlowLayoutPanel In {SizeLimitPanel, DateFilterPanel}
            group.Dock = DockStyle.Bottom
            group.AutoSize = True
        Next
        MainTabs.TabPages.AddRange({FirstTab, SecondTab, ThirdTab, DeletedFilesPage})
        MainTabs.ImageList = TabImages
        FirstTab.Controls.Add(flowPanel1)
        flowPanel1.Controls.AddRange({Include_Name_Detect, GetCheckBoxSlot6, SearchTitle, MatchFirstDateCheckBox, FirstDateOnlyCheckBox, FirstDateToleranceLabel, FirstDateHoursUpDown, FirstDateMinutesUpDown, FirstDateSecondsUpDown, GetLabel15, GetLabel16, MatchSecondDateCheckBox, SecondDateOnlyCheckBox, SecondDateToleranceLabel, SecondDateHoursUpDown, SecondDateMinutesUpDown, SecondDateSecondsUpDown, GetLabel21, GetLabel23, MatchExtensionCheckBox, MatchSizeCheckBox, PrefixLengthCheckBox, GetSubOptionCheck, GetSubOptionControl, GetExclusiveOptionCheck, GetModeOptionCheck, GetLimitOptionCheck, GetNumericUpDown4, GetLabel5, GetDependentOptionCheck, GetDependentControl1, GetDependentControl2, FreeSpaceCheckBox, SortComboBox, FilterComboBox, TextLabel5, TextLabel6, TextLabel9, OptionCheck12, OptionCheck13, OptionCheck14, GetLabel27, GetLabel28, GetLabel36, GetLabel51, GetLabel60, GetLabel62, MatchPercentUpDown, ThresholdUpDown, ToleranceUpDown, ExtraCheck1, ExtraCheck2, ExtraCheck3, ExtraCheck4, ExtraCheck5, ExtraCheck6, ExtraCheck7, SortOrderCombo, filterLabel1, filterLabel2, filterCheck1, filterCheck2, filterCheck3, sizeUnitLabel, sizeComboBox, unitComboBox, startDateCheck, startDateLabel, endDateLabel, flowPanel13})
        flowPanel13.Controls.AddRange({ViewControl1, ViewControl2, ViewControl3, ViewControl4, ViewControl5, ViewControl6, ViewControl7, ViewControl8, ViewControl9, ViewControl10, ViewControl11, ViewControl12, ViewControl13, ViewControl14, ViewControl15, ViewControl16, ViewControl17, ViewControl18, ViewControl19, ViewControl20})
        SecondTab.Controls.Add(flowPanel2)
        flowPanel2.Controls.AddRange({FilterCombo, ThemeCombo, ThemeCombo2, ShowHiddenCheck, PageSizeUpDown, audio_scan_match_label, GetIntervalInput, ToolsMenuItem2, ViewMenuItem, GetCheckBoxSlot1, ViewLabel, ViewCombo, ColumnCombo, fuzzy_end, TextLabel12, TextLabel13, OptionCheck15, OptionCheck16, OptionCheck17, OptionCheck18, OptionCheck19, OptionCheck20, OptionCheck21, OptionCheck22, OptionCheck23, OptionCheck24})
        ThirdTab.Controls.AddRange({flowPanel3, optionsPanel})
        flowPanel3.Controls.AddRange({ActionComboBox, GetApplyButton, ApplyButton, browseButton, ArchiveCheckBox, ExitMenuItem, RefreshMenuItem, OptionsMenuItem2, HelpMenuItem, FilterLabel, SortCombo, GroupCombo, SortCombo3, ShowHiddenCheckBox})
        optionsPanel.Controls.Add(layoutTable3)
        layoutTable3.Controls.AddRange({limitLabel, limitNoneRadio, limitCustomRadio, limitNumeric, limitUnitLabel, ageLabel, recursiveCheck, hiddenCheck, systemCheck, optionCheck11, optionButton, optionNumeric1, optionNumeric2, optionNumeric3, optionNumeric4, optionNumeric5, optionNumeric6, optionNumeric7, optionNumeric8, optionNumeric9, optionNumeric10, optionLabel1, optionLabel2, optionLabel3, optionLabel4, optionLabel5, optionLabel6, optionLabel7, optionLabel8, optionLabel9, optionLabel10, optionLabel11, optionLabel12, optionLabel13, optionLabel14, optionPicture1, optionPicture2, optionPicture3, optionPicture4, optionPicture5, optionPicture6})
        layoutTable3.ColumnCount = 6
        optionsPanel.Dock = DockStyle.Bottom
        optionsPanel.AutoScroll = True
        DeletedFilesPage.Controls.Add(flowPanel4)
        flowPanel4.Controls.AddRange({_layoutTable13, _layoutTable14, _layoutTable15, _panel4, _flowPanel21, layoutTable4, layoutTable5, layoutTable6, layoutTable7, layoutTable8, layoutTable9, flowPanel14, flowPanel15, flowPanel16, flowPanel17, flowPanel18, flowPanel19, flowPanel20, flowPanel9})
        ButtonPanel.Controls.AddRange({GetPrevButton, GetRefreshButton, scanStartButton, scanStopButton, scanPauseButton, scanResetButton, scanSettingsButton, scanHelpButton, databaseButton, sizeApplyButton, unitApplyButton, cancelButton})
        flowPanel7.Controls.AddRange({chkAutoFileSize, autoScanCheck, scanModeLabel, scanModeComboBox, scanInfoLabel, scanStatusLabel, AutoSaveCheck, ShowGridCheck, ReadOnlyCheck, StatusLabel2, _check7, _check8, _check9, _combo8, searchLabel, searchTextBox})
        For Each flow As FlowLayoutPanel In {flowPanel1, flowPanel2, flowPanel3, flowPanel4}
            flow.Dock = DockStyle.Fill
            flow.AutoScroll = True
        Next
        ButtonPanel.Dock = DockStyle.Bottom
        ButtonPanel.AutoSize = True
        flowPanel7.Dock = DockStyle.Bottom
        flowPanel7.AutoSize = True

        ' Scan locations: folder browser beside the list of folders to scan
        Panel_Menu_Filesearch.Controls.AddRange({secondSplitContainer, flowPanel5})
        secondSplitContainer.Panel1.Controls.AddRange({secondTreeView, txtCustomKeep, GetPathTextBox})
        secondSplitContainer.Panel2.Controls.Add(secondListView)
        flowPanel5.Controls.AddRange({ActionButton9, ActionButton10, ActionButton11, OkButton, GetLoopCheck})
        flowPanel5.Dock = DockStyle.Top
        flowPanel5.AutoSize = True
        txtCustomKeep.Dock = DockStyle.Top
        GetPathTextBox.Dock = DockStyle.Top
        secondListView.SmallImageList = TypeImagesSmall

        ' Results: menu and tool bars, filter row, side panels, player and the result list
        Panel_Menu_Results.Controls.AddRange({Group_FolderSearch_Multi_Targets, pnlSelect, GetPlayerPanel, flowPanel6, SidePanel, secondToolStrip, MenuStrip_SingleList})
        Group_FolderSearch_Multi_Targets.Controls.Add(objectListView)
        MenuStrip_SingleList.Items.AddRange({GetFileMenu, GetMenuItemSlot13, UpdateMenuItem, FullScreenMenuItem})
        secondToolStrip.Items.AddRange({secondToolLabel1, CommandMediatoolstripbutton, FolderMediatoolstripbutton, MarksSizeDateTakenToolStripButton, CustomMediatoolstripbutton, ToolItem1, ToolItem2, ToolItem3, ToolItem4, secondToolLabel2, GetPrintButton, GroupedViewButton, ToolSaveButton, secondToolButton1, secondToolButton2, GetOpenButton, GetSaveButton, _exitButton})
        SidePanel.Controls.Add(SideToolStrip)
        SideToolStrip.Items.AddRange({SideLabel, SideHintLabel, PrevButton, NextButton, NavSeparator, SearchButton})
        flowPanel6.Controls.AddRange({ActiveFilterLabel, ClearFiltersButton, DateFilterCombo, ApplyDateFilterButton, Control_Multi_Source, CheckBox_ResultViews_MarkFiles, TimeLabel, ProgressLabel, Buttons_Results_DeleteSuccessB, Buttons_Results_DeleteSucessAX, Buttons_Results_DeleteSucessAY, Buttons_Results_DeletePercentOptionsX, Buttons_Results_DeletePercentOptionsY, btnStart})
        GetFlowLayoutPanel33.Controls.Add(GetPageLabel)
        GetFlowLayoutPanel33.Size = New Size(120, 26)
        Control_Multi_Source.Controls.Add(objectFlowPanel)
        objectFlowPanel.Controls.AddRange({chk_view, GroupCheckBox})
        For Each panel As Panel In {SidePanel, flowPanel6, Control_Multi_Source, objectFlowPanel, pnlFindDupesFuncs}
            panel.AutoSize = True
            panel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Next
        SidePanel.Dock = DockStyle.Top
        flowPanel6.Dock = DockStyle.Top
        GetPlayerPanel.Controls.Add(GetButtonLayout)
        GetButtonLayout.Controls.AddRange({GetMainPicture, LogoPicture, GetZoomOutButton, GetRotateButton, GetZoomTrack, GetBackPicture, GetNameLabel, GetCaptionLabel, GetDateLabel, sizeLabel, GetAutoPlayCheck, GetShowSizeCheck, _trackBar, _frontPicture, _picture8, _button12, _button13, _button14, _button15, _button16, _button17})
        GetButtonLayout.ColumnCount = 7
        GetButtonLayout.Dock = DockStyle.Fill
        GetPlayerPanel.Dock = DockStyle.Bottom
        GetPlayerPanel.Height = 150
        GetPlayerPanel.Visible = False
        pnlSelect.Controls.Add(pnlAutoFill)
        pnlAutoFill.Controls.Add(GetFlowLayoutPanel9)
        GetFlowLayoutPanel9.Controls.AddRange({pnlAutoMark, pnlCustomMark, cmbSearchUsing, cmbSelectAction, cmbSelectConfirmAction, pnlSearchPathInclude, pnlRenameFind, pnlRenameReplace, pnlMusicAlbum, btnAedExit, btnAedHelp, GetFlowLayoutPanel26, GetTableLayoutPanel37, GetTableLayoutPanel40, GetTableLayoutPanel56, GetTableLayoutPanel58})
        pnlSearchPathInclude.Controls.Add(txtSearchPathInclude)
        pnlCustomMark.Controls.AddRange({pnlCustomMark.pnlCleanerInner, pnlCustomMark.btnStop})
        pnlCustomMark.pnlCleanerInner.Dock = DockStyle.Fill
        pnlCustomMark.btnStop.Dock = DockStyle.Bottom
        pnlCustomMark.Visible = False
        GetFlowLayoutPanel9.FlowDirection = FlowDirection.TopDown
        GetFlowLayoutPanel9.AutoScroll = True
        detailPanel.Controls.Add(layoutTable1)
        layoutTable1.Controls.AddRange({GetLabelSlot4, NameLabel, NameImageLabel, GetZoomLabel, GetFlowLayoutPanel33, GetLabelSlot1, GetLabelSlot3, objectLabel, objectLabel2, objectLabel3, objectPicture, objectPicture2, objectFlowPanel2, previewCaptionLabel, detailPicture1, detailPicture2, detailPicture3, detailPicture4, detailLabel1, detailLabel2, detailLabel3, detailLabel4, detailLabel5, detailRadio, detailCheck1, detailCheck2, detailCheck3, detailCheck4, FooterLabel2, VersionLabel, AuthorLabel, DateLabel2, PathLabel, PathLabel2, TextLabel19, UserLabel, HostLabel, CountLabel2})
        layoutTable1.ColumnCount = 4
        layoutTable1.AutoSize = True
        detailPanel.AutoSize = True
        For Each panel As Control In {Group_FolderSearch_Multi_Targets, objectListView, GetFlowLayoutPanel9, pnlAutoFill}
            panel.Dock = DockStyle.Fill
        Next
        pnlSelect.Dock = DockStyle.Left

        ' Hash-cache tree beside the folder contents
        SecondPanel.Controls.AddRange({mainSplitContainer, flowPanel8})
        mainSplitContainer.Panel1.Controls.Add(treeView)
        mainSplitContainer.Panel2.Controls.AddRange({GetFolderListView, listView})
        flowPanel8.Controls.AddRange({pnlFindDupesFuncs, SubfoldersOption, ShowAllOption, GetIconPicture, GetFolderPathLabel, GetFolderSizeLabel})
        pnlFindDupesFuncs.Controls.Add(layoutTable2)
        layoutTable2.Controls.AddRange({button1, button2, button3, button4})
        layoutTable2.ColumnCount = 4
        layoutTable2.AutoSize = True
        GetFolderListView.View = View.Details
        listView.Dock = DockStyle.Bottom
        flowPanel8.Dock = DockStyle.Top
        flowPanel8.AutoSize = True

        ' Window
        Controls.AddRange({Panel_Menu_Finish, MainPanel, Panel_Menu_Filesearch, Panel_Menu_Results, SecondPanel, SideMenuPanel, _controlsPanel, mainToolStrip, mainMenu, statusStrip})
        For Each panel As Control In {Panel_Menu_Finish, StartPageFlowPanel, MainPanel, MainTabs, Panel_Menu_Filesearch, secondSplitContainer, secondTreeView, secondListView, Panel_Menu_Results, SecondPanel, mainSplitContainer, treeView, GetFolderListView}
            panel.Dock = DockStyle.Fill
        Next
        For Each panel As Control In {MainPanel, Panel_Menu_Filesearch, Panel_Menu_Results, SecondPanel}
            panel.Visible = False
        Next
        SideMenuPanel.Dock = DockStyle.Right
        MainMenuStrip = mainMenu
        KeyPreview = True
        ClientSize = New Size(1100, 720)
    End Sub

End Class
