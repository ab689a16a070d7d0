' Declares the fields of the designer-maintained half of the DC_Main partial form: every control,
' menu item, toolbar button, dialog, image list and background worker the form uses, plus the five
' state fields in the Variables region. Every field after components is Friend WithEvents. That
' lets any other part of the partial class in the same assembly attach handlers with Handles
' clauses. If one of these fields is given a new object, VB detaches the handlers from the old
' object and attaches them to the new one. All the fields start as Nothing, so touching a control
' before it is assigned raises a NullReferenceException.
#Region "Imports"
Imports BrightIdeasSoftware

#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer components. Unlike every field after it, it is Private and not
    ''' WithEvents, so it can't be named in a Handles clause and is reachable only inside DC_Main.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The status strip is declared apart from the items shown on it: StatusLbl1, SelStatusLabel,
    ''' MarkStatusLabel, FiltStatusLabel and ToolStripProgressBar1 are separate fields, so code can
    ''' update each one directly.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsAboutBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveFilesBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsImagePrevBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusLbl1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Each ContextMenuStrip and each of its ToolStripMenuItems is its own WithEvents field, so a
    ''' Click handler can be bound to a single menu entry rather than to the whole menu.
    ''' </summary>
    Friend WithEvents CTMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ct1_incexc_path As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ct1_remfolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ct1_clearall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowSummaryBtn As System.Windows.Forms.Button
    ''' <summary>
    ''' A DateTimePicker throws ArgumentOutOfRangeException if Value is set outside its
    ''' MinDate..MaxDate range. The two pickers are declared independently, and nothing here stops
    ''' the minimum date from being later than the maximum.
    ''' </summary>
    Friend WithEvents DateMaxTxt As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateMinTxt As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' A CheckBox, unlike the RadioButtons below, toggles on its own without affecting any sibling
    ''' control.
    ''' </summary>
    Friend WithEvents FileSizeChk As System.Windows.Forms.CheckBox
    Friend WithEvents ExcludeLbl As System.Windows.Forms.Label
    Friend WithEvents IncludeLbl As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFolderList As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A standard WinForms TreeView whose nodes are TreeNode objects, kept separate from the
    ''' ObjectListView-based views declared later.
    ''' </summary>
    Friend WithEvents MyTreeView As System.Windows.Forms.TreeView
    Friend WithEvents GroupBoxFolderScan As System.Windows.Forms.GroupBox
    Friend WithEvents NoScanLbl As System.Windows.Forms.Label
    Friend WithEvents CtMenuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ViewExecuteFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenContainingFolderInExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MarkFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertMarkedFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemUnHardlink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsExitBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemDropSel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRemoveOrphans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mRefreshList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewAllBtn As System.Windows.Forms.Button
    Friend WithEvents ViewTagsBtn As System.Windows.Forms.Button
    Friend WithEvents QuickColLbl As System.Windows.Forms.Label
    Friend WithEvents SelStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MarkStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDropMarked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mRecycleBin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoreOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' WinForms allows only one checked RadioButton per parent container. The reverse numbering of
    ''' these declarations has no effect on tab order or layout, since field order does not set
    ''' either.
    ''' </summary>
    Friend WithEvents DateRadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents DateRadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents DateRadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents MarkSubMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkFolderTreeMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnMarkSubMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkMasterFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkMasterFolderSubs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnMarkAllbyType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkAllFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkAllFolderTree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkMasterFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkMasterFolderSubs As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ShowDialog returns a DialogResult, and FileName is only meaningful after it returns
    ''' DialogResult.OK. Cancel leaves the previous FileName in place.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Same pattern as OpenFileDialog1: read FileName only after an OK result.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TsStartScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents MarkAllSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkAllSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ct1_ManualEnter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewGroupsBtn As System.Windows.Forms.Button
    Friend WithEvents ViewImgTagsBtn As System.Windows.Forms.Button
    Friend WithEvents tsMoreOptsBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents JumpNextMarked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JumpPrevMarked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshFolderTreeBtn As System.Windows.Forms.Button
    Friend WithEvents EnterManualBtn As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so progress
    ''' values must be clamped or the range set before Value. For example, with Maximum 100, a Value
    ''' of 101 fails.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents AllGrpsSelBtn As System.Windows.Forms.Button
    Friend WithEvents ct1_ScanSelf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ct1_showExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtMenuDF As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctdf_Expand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctdf_Collapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctdf_Jump As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctdf_Properties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctdf_Explorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_ScanSettings As System.Windows.Forms.Panel
    ''' <summary>
    ''' Tab selection here is tracked by SelectedIndex or SelectedTab. SelectedIndex is -1 only when
    ''' the control has no pages.
    ''' </summary>
    Friend WithEvents ScanModeTabControl As System.Windows.Forms.TabControl
    Friend WithEvents RegularTab As System.Windows.Forms.TabPage
    Friend WithEvents ImageTab As System.Windows.Forms.TabPage
    Friend WithEvents AudioTab As System.Windows.Forms.TabPage
    Friend WithEvents TabHilite As System.Windows.Forms.PictureBox
    Friend WithEvents Shadow1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabBackground As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Dupe_Folders As System.Windows.Forms.Panel
    ''' <summary>
    ''' The numbered tabs are declared as sets of a Panel, a PictureBox and two Labels, not as
    ''' TabPages, so any selected-state look has to be set on these controls by code.
    ''' </summary>
    Friend WithEvents tab3 As System.Windows.Forms.Panel
    Friend WithEvents Tab3SubLbl As System.Windows.Forms.Label
    Friend WithEvents Tab3Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Tab3Lbl As System.Windows.Forms.Label
    Friend WithEvents tab2 As System.Windows.Forms.Panel
    Friend WithEvents Tab2SubLbl As System.Windows.Forms.Label
    Friend WithEvents Tab2Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Tab2Lbl As System.Windows.Forms.Label
    Friend WithEvents TabActive As System.Windows.Forms.Panel
    Friend WithEvents tab1 As System.Windows.Forms.Panel
    Friend WithEvents Tab1SubLbl As System.Windows.Forms.Label
    Friend WithEvents tab1Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Tab1Lbl As System.Windows.Forms.Label
    Friend WithEvents Panel_DupeFiles As System.Windows.Forms.Panel
    Friend WithEvents FindFilesLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the Chk suffix, this is a RadioButton, as are SameCrc, AudioDataChk, AudioTagsChk
    ''' and IgnoreContentChk. Checking one therefore clears any other RadioButton that shares its
    ''' parent container.
    ''' </summary>
    Friend WithEvents ContentPercDiffChk As System.Windows.Forms.RadioButton
    Friend WithEvents SameCrc As System.Windows.Forms.RadioButton
    Friend WithEvents AddOptsLbl As System.Windows.Forms.Label
    Friend WithEvents AddOptsLbl_Im As System.Windows.Forms.Label
    Friend WithEvents AddOptsLbl_Aud As System.Windows.Forms.Label
    Friend WithEvents AudioDataChk As System.Windows.Forms.RadioButton
    Friend WithEvents AudioTagsChk As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so storing it in an Integer needs an explicit conversion.
    ''' Setting Value outside Minimum..Maximum in code throws, but out-of-range text the user types
    ''' is clamped to the nearest bound when validated. For example, typing 150 with Maximum 100
    ''' gives 100.
    ''' </summary>
    Friend WithEvents ContentPercDiffCtl As System.Windows.Forms.NumericUpDown
    Friend WithEvents ContentPercDiffLbl As System.Windows.Forms.Label
    Friend WithEvents SearchFiltersTabCtl As System.Windows.Forms.TabControl
    Friend WithEvents FilterTab As System.Windows.Forms.TabPage
    Friend WithEvents ImagePercSimilarLbl As System.Windows.Forms.Label
    Friend WithEvents FindImLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' Same Decimal value and clamping behaviour as ContentPercDiffCtl.
    ''' </summary>
    Friend WithEvents ImagePercCtl As System.Windows.Forms.NumericUpDown
    Friend WithEvents FileDateLbl As System.Windows.Forms.Label
    Friend WithEvents FileSizeLbl As System.Windows.Forms.Label
    Friend WithEvents FileTypesLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' MinFileSizeTxt and MaxFileSizeTxt are each bounded only by their own Minimum and Maximum.
    ''' Nothing in these declarations keeps the minimum at or below the maximum.
    ''' </summary>
    Friend WithEvents MinFileSizeTxt As System.Windows.Forms.NumericUpDown
    Friend WithEvents MaxFileSizeTxt As System.Windows.Forms.NumericUpDown
    Friend WithEvents tab4 As System.Windows.Forms.Panel
    Friend WithEvents tab4SubLbl As System.Windows.Forms.Label
    Friend WithEvents tab4icon As System.Windows.Forms.PictureBox
    Friend WithEvents tab4lbl As System.Windows.Forms.Label
    Friend WithEvents Panel_ScanLocation As System.Windows.Forms.Panel
    Friend WithEvents OptionsTabCtl As System.Windows.Forms.TabControl
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents FileTypePic As System.Windows.Forms.PictureBox
    Friend WithEvents FileSizePic As System.Windows.Forms.PictureBox
    Friend WithEvents FileDatePic As System.Windows.Forms.PictureBox
    Friend WithEvents IgnoreContentChk As System.Windows.Forms.RadioButton
    Friend WithEvents ctdf_MarkAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VersionLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents DCLogo1 As System.Windows.Forms.PictureBox
    Friend WithEvents df_CollapseAll As System.Windows.Forms.Button
    Friend WithEvents df_ExpandAllBtn As System.Windows.Forms.Button
    Friend WithEvents dfSplitCont As System.Windows.Forms.SplitContainer
    Friend WithEvents dfFolderLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' A plain ListView that holds ListViewItem objects, unlike olvTreeList1 and olvVirtual, which
    ''' map rows to model objects.
    ''' </summary>
    Friend WithEvents dfFiles As System.Windows.Forms.ListView
    Friend WithEvents dfInfoLbl As System.Windows.Forms.Label
    Friend WithEvents dfFolderInfoBtn As System.Windows.Forms.Button
    Friend WithEvents mLoadProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnterManualBtnLbl As System.Windows.Forms.Label
    Friend WithEvents SelFolderBtnLbl As System.Windows.Forms.Label
    Friend WithEvents RemoveBtnLbl As System.Windows.Forms.Label
    Friend WithEvents ct1_exc_path As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ct1_noscanself As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctMain_CopyName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctMain_AddToExcluded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctMain_MarkAllDrive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctMain_UnmarkDrive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisteredLbl As System.Windows.Forms.Label
    Friend WithEvents DCLogo2 As System.Windows.Forms.PictureBox
    Friend WithEvents SelAsstBtn As System.Windows.Forms.Button
    Friend WithEvents CtMenuSelAsst As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents sMark As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllButOneFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByDateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OldestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByCreatedDateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OldestToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewestToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByFileSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmallestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LargestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByFileNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShortestFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LongestFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShortestFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByAudioTagsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkLowerBitRatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkLowerSampleRatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkLowerLengthsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectByLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectByTextPatternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sSelRowsChk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sLeaveUnchangedChk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupAllFilesMarkedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnmarkAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_QuickCols As System.Windows.Forms.Panel
    Friend WithEvents Panel_SelAst As System.Windows.Forms.Panel
    Friend WithEvents SelAsstLbl As System.Windows.Forms.Label
    Friend WithEvents FscanPanel As System.Windows.Forms.Panel
    Friend WithEvents ctMainMarkAllZip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtMainUnmarkZip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LongestFolderNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Every image in an ImageList shares one ImageSize and ColorDepth, and images of another size
    ''' are scaled when added. Code that needs 32- and 16-pixel images at once has to draw on
    ''' separate lists, as FormImages32 and ImageList1 are declared separately.
    ''' </summary>
    Friend WithEvents ImageList_32_16 As System.Windows.Forms.ImageList
    Friend WithEvents tsLoadProfileBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsSaveProfileBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TreeFolderTxt As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ByImageTagsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkSmallestWidthheightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkLargestWidthheightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents df_RefreshBtn As System.Windows.Forms.Button
    Friend WithEvents mRegistration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dfWarningLbl As System.Windows.Forms.Label
    Friend WithEvents RegBtn As System.Windows.Forms.Button
    Friend WithEvents CtMenuPaths As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctPaths_Expand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctPaths_Collapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctPaths_explorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtPaths_properties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctPaths_add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, so that handler must not touch any
    ''' control declared here. ProgressChanged and RunWorkerCompleted are raised on the thread that
    ''' called RunWorkerAsync when it has a synchronization context, which is where control updates
    ''' belong. An exception thrown in DoWork reaches RunWorkerCompleted through e.Error rather than
    ''' being thrown.
    ''' </summary>
    Friend WithEvents BW_Update_checker As System.ComponentModel.BackgroundWorker
    Friend WithEvents TitleGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Eight help Buttons are declared in a row, each its own WithEvents field, so each can have
    ''' its own Click handler.
    ''' </summary>
    Friend WithEvents Hlp_Regmode As System.Windows.Forms.Button
    Friend WithEvents Hlp_ImageMode As System.Windows.Forms.Button
    Friend WithEvents Hlp_AudioMode As System.Windows.Forms.Button
    Friend WithEvents Hlp_MoreSchOpt As System.Windows.Forms.Button
    Friend WithEvents Hlp_SearchFilt As System.Windows.Forms.Button
    Friend WithEvents Hlp_ScanLoc As System.Windows.Forms.Button
    Friend WithEvents Hlp_Dupefiles As System.Windows.Forms.Button
    Friend WithEvents Hlp_Df As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is chosen. SelectedIndexChanged fires for changes made in
    ''' code as well as by the user, so setting it while loading can trigger the handler.
    ''' </summary>
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FiltMarkedLbl As System.Windows.Forms.Label
    Friend WithEvents ctMainTypeFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearFiltBtn As System.Windows.Forms.Button
    Friend WithEvents TypeFiltLbl As System.Windows.Forms.Label
    Friend WithEvents RefreshFiltBtn As System.Windows.Forms.Button
    Friend WithEvents FiltOtherLbl As System.Windows.Forms.Label
    Friend WithEvents ctMainPathFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FiltStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' An ObjectListView TreeListView only shows a hierarchy once its CanExpandGetter and
    ''' ChildrenGetter delegates are set and Roots are assigned. Without the getters, every root
    ''' appears with no children.
    ''' </summary>
    Friend WithEvents olvTreeList1 As BrightIdeasSoftware.TreeListView
    Friend WithEvents FormImages32 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents UpdateFoldersPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderUpdatePic As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_FolderUpdateSplash As System.Windows.Forms.Panel
    Friend WithEvents ctdf_FiltPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctdf_MarkFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctMainGroupFilter As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A VirtualObjectListView asks its VirtualListDataSource for row objects by index as rows are
    ''' drawn, so it holds no item per model object. A data source must be assigned before any rows
    ''' can appear.
    ''' </summary>
    Friend WithEvents olvVirtual As BrightIdeasSoftware.VirtualObjectListView
    Friend WithEvents ctMainImPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSelLoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSelText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelTxtBtn As System.Windows.Forms.Button
    Friend WithEvents SelLocBtn As System.Windows.Forms.Button
    Friend WithEvents ctPathsExcl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mViewLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FreePic As System.Windows.Forms.PictureBox
    Friend WithEvents ImageModelPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Clicking a LinkLabel only raises LinkClicked. It opens nothing by itself, so any action
    ''' depends on a handler.
    ''' </summary>
    Friend WithEvents ProLinkLbl1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ProLinkLbl2 As System.Windows.Forms.LinkLabel
    Friend WithEvents mVisitForum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRemoveFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctdf_UnmarkAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProBtn1 As System.Windows.Forms.PictureBox
    Friend WithEvents ProBtn2 As System.Windows.Forms.PictureBox
    Friend WithEvents tsUpgradeBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents mExportDupeFolders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator

#Region "Variables"

    ''' <summary>
    ''' Defaults to False until assigned. Being Private, it is shared only by code inside DC_Main.
    ''' </summary>
    Private blnLoading As Boolean
    ''' <summary>
    ''' Defaults to 0. VB checks Integer arithmetic for overflow by default, so incrementing past
    ''' Integer.MaxValue raises OverflowException rather than wrapping.
    ''' </summary>
    Private intMonitorCount As Integer
    ''' <summary>
    ''' A Mutex must be released with ReleaseMutex on the same thread that acquired it, or an
    ''' ApplicationException is thrown. Disposing it does not release ownership. If a thread ends
    ''' while still holding it, the next waiter receives an AbandonedMutexException.
    ''' </summary>
    Private oMutex As System.Threading.Mutex

    ''' <summary>
    ''' Protected rather than Private, so classes derived from DC_Main can reach it as well. It is
    ''' Nothing until assigned.
    ''' </summary>
    Protected license As LicenseValidator
    ''' <summary>
    ''' Nothing until assigned. String.IsNullOrEmpty covers both that state and an empty path before
    ''' the value is used.
    ''' </summary>
    Private sLibPath As String


#End Region

End Class
