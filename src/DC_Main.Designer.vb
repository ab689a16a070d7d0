Partial Class DC_Main
    Inherits System.Windows.Forms.Form

    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents menuFileMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents div0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mPreview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuOptionsMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mWinSys As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mProgfiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mExeDll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents div1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mSelLang As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mInstruct As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mVisitWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mUpdates As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents div3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DC_StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents DC_ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents CurPathStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ResultsCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cGroupCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cLaunch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pShowF As System.Windows.Forms.Button
    Friend WithEvents FromComp As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToComp As System.Windows.Forms.DateTimePicker
    Public WithEvents MaxDateLbl As System.Windows.Forms.Label
    Public WithEvents MinDateLbl As System.Windows.Forms.Label
    Friend WithEvents SameDateLS As System.Windows.Forms.CheckBox
    Public WithEvents MaxLbl As System.Windows.Forms.Label
    Public WithEvents MinLbl As System.Windows.Forms.Label
    Public WithEvents SameAlbumMP3 As System.Windows.Forms.CheckBox
    Public WithEvents SameName As System.Windows.Forms.CheckBox
    Public WithEvents SameArtistMP3 As System.Windows.Forms.CheckBox
    Public WithEvents SameTitleMP3 As System.Windows.Forms.CheckBox
    Public WithEvents SameDate As System.Windows.Forms.CheckBox
    Public WithEvents SameSize As System.Windows.Forms.CheckBox
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents label9 As System.Windows.Forms.Label
    Public WithEvents ExcludeFilter As System.Windows.Forms.ComboBox
    Public WithEvents FFSelButton As System.Windows.Forms.Button
    Public WithEvents FileFilter As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents FoldersView As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents SelFolderBtn As System.Windows.Forms.Button
    Public WithEvents RemoveBtn As System.Windows.Forms.Button
    Public WithEvents AddBtn As System.Windows.Forms.Button
    Public WithEvents PathListView As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CurPathLbl As System.Windows.Forms.Label
    Friend WithEvents cPreview As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cDeleteFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cHardDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cAddToIgnore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cAddFolderToIgnore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cSkipFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PathListMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IncludeFolderMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcludeFolderMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanSubFolderMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoScanSubFolderMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelfScanToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BrowsePathMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFolderMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanResults As System.Windows.Forms.ListView

    ' Creates only the menu and the option boxes that have handlers in DC_Main.MenuHandlers.vb.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menuFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportMarked = New System.Windows.Forms.ToolStripMenuItem()
        Me.div0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuOptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mWinSys = New System.Windows.Forms.ToolStripMenuItem()
        Me.mProgfiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExeDll = New System.Windows.Forms.ToolStripMenuItem()
        Me.div1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mSelLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInstruct = New System.Windows.Forms.ToolStripMenuItem()
        Me.mVisitWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.div3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.IgnoreZeroChk = New System.Windows.Forms.CheckBox()
        Me.IgnoreSysChk = New System.Windows.Forms.CheckBox()
        Me.IgnoreHLChk = New System.Windows.Forms.CheckBox()
        Me.CountHLChk = New System.Windows.Forms.CheckBox()
        Me.IgnoreMountChk = New System.Windows.Forms.CheckBox()
        Me.SimilarFileNameChk = New System.Windows.Forms.CheckBox()
        Me.SimilarFileName_Im = New System.Windows.Forms.CheckBox()
        Me.SimilarFileName_Aud = New System.Windows.Forms.CheckBox()
        Me.SimilarArtistMP3 = New System.Windows.Forms.CheckBox()
        Me.SimilarTitleMP3 = New System.Windows.Forms.CheckBox()
        Me.SimilarAlbumMP3 = New System.Windows.Forms.CheckBox()
        Me.SameName = New System.Windows.Forms.CheckBox()
        Me.SameName_Im = New System.Windows.Forms.CheckBox()
        Me.SameName_Aud = New System.Windows.Forms.CheckBox()
        Me.SameArtistMP3 = New System.Windows.Forms.CheckBox()
        Me.SameTitleMP3 = New System.Windows.Forms.CheckBox()
        Me.SameAlbumMP3 = New System.Windows.Forms.CheckBox()
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileMenu, Me.menuOptionsMenu, Me.menuHelp})
        Me.menuFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mImport, Me.mExport, Me.mExportMarked, Me.div0, Me.mExit})
        Me.menuOptionsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mWinSys, Me.mProgfiles, Me.mExeDll, Me.div1, Me.mSelLang})
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mInstruct, Me.mVisitWeb, Me.mUpdates, Me.div3, Me.mAbout})
        Me.mWinSys.CheckOnClick = True
        Me.mProgfiles.CheckOnClick = True
        Me.mExeDll.CheckOnClick = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.IgnoreZeroChk, Me.IgnoreSysChk, Me.IgnoreHLChk, Me.CountHLChk, Me.IgnoreMountChk, Me.SimilarFileNameChk, Me.SimilarFileName_Im, Me.SimilarFileName_Aud, Me.SimilarArtistMP3, Me.SimilarTitleMP3, Me.SimilarAlbumMP3, Me.SameName, Me.SameName_Im, Me.SameName_Aud, Me.SameArtistMP3, Me.SameTitleMP3, Me.SameAlbumMP3, Me.MainMenu1})
        Me.MainMenuStrip = Me.MainMenu1
    End Sub
End Class
