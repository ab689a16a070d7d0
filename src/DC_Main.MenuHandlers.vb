Imports System.ComponentModel

Partial Public Class DC_Main
    Inherits Form

#Region "Dispose"
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose, not from the finalizer.
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    'Duplicate counters
    Public ListCheckedCount As Integer = 0
    Public ListCheckedSize As Decimal = 0

    Private _LastMaintenance As Boolean = False

    'Create license object

    Public Sub New()
        InitializeComponent()
        ' The license handler is created only after InitializeComponent, so all designer controls
        ' already exist when it is built.
        license = New LicenseHandler()
    End Sub

#Region "Menu and option handlers"
    Private Sub mImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mImport.Click
        CatalogCommands.ImportCatalog()
    End Sub

    Private Sub mExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExport.Click
        ' The call differs from the marked export below only in its first argument: False here,
        ' True in mExportMarked_Click.
        CatalogCommands.ExportCatalog(False, String.Empty, False)
    End Sub

    Private Sub mExportMarked_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExportMarked.Click
        CatalogCommands.ExportCatalog(True, String.Empty, False)
    End Sub

    Private Sub mExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExit.Click
        ' For a form shown modelessly, Close also disposes it, which reaches the Dispose override
        ' above.
        Me.Close()
    End Sub

    ' The three items check themselves on click (CheckOnClick); SetMenuOpts (DC_Main.StartupAndTabs.vb) reads
    ' the same fields back.
    Private Sub FolderOption_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mWinSys.Click, mProgfiles.Click, mExeDll.Click
        ' Whichever of the three items fired, all three fields are copied from their boxes, so c
        ' always matches the whole menu after any click.
        c.cWinSysFldrs = mWinSys.Checked
        c.cProgFiles = mProgfiles.Checked
        c.cExeDLL = mExeDll.Checked
    End Sub

    Private Sub mSelLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mSelLang.Click
        ' The dialog comes from AppContext.Current rather than being created here, and ShowDialog
        ' blocks with this form as owner until it closes.
        AppContext.Current.LanguageForm.ShowDialog(Me)
    End Sub

    Private Sub mInstruct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mInstruct.Click
        ' AppInfo.ReleaseTag is passed as the help file or URL, with this form as the parent.
        Help.ShowHelp(Me, AppInfo.ReleaseTag)
    End Sub

    Private Sub mVisitWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mVisitWeb.Click
        ' The decoded text and AppInfo.FallbackText are joined into one string that the shell
        ' opens.
        AppUtils.OpenWithShell(StringDecoder.Decode(-151136752) & AppInfo.FallbackText)
    End Sub

    Private Sub mUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mUpdates.Click
        ' The wait cursor covers both update calls. FetchLatestVersion runs before CheckForUpdate,
        ' which is passed False, and the default cursor comes back only after both return.
        Me.Cursor = Cursors.WaitCursor
        UpdateChecker.FetchLatestVersion()
        UpdateChecker.CheckForUpdate(False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mAbout.Click
        AppContext.Current.AboutForm.ShowDialog(Me)
    End Sub

    ' The scan settings the main scanner reads, each stored by its own box only; counting hard
    ' links is the reverse of NoHardLinkCheck.
    Private Sub ScanOption_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IgnoreZeroChk.CheckedChanged, IgnoreSysChk.CheckedChanged, IgnoreHLChk.CheckedChanged, IgnoreMountChk.CheckedChanged, CountHLChk.CheckedChanged
        If sender Is IgnoreZeroChk Then AppSettings.SkipEmptyFiles = IgnoreZeroChk.Checked
        If sender Is IgnoreSysChk Then AppSettings.ExcludeHiddenFolders = IgnoreSysChk.Checked
        If sender Is IgnoreHLChk Then AppSettings.SkipHardLinks = IgnoreHLChk.Checked
        If sender Is IgnoreMountChk Then AppSettings.SkipReparsePoints = IgnoreMountChk.Checked
        ' Ticking CountHLChk sets NoHardLinkCheck to False, and clearing it sets True.
        If sender Is CountHLChk Then AppSettings.NoHardLinkCheck = Not CountHLChk.Checked
    End Sub

    ' An exact-match box is only offered while its similar-match box is off.
    Private Sub Similar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SimilarFileNameChk.CheckedChanged, SimilarFileName_Im.CheckedChanged, SimilarFileName_Aud.CheckedChanged, SimilarArtistMP3.CheckedChanged, SimilarTitleMP3.CheckedChanged, SimilarAlbumMP3.CheckedChanged
        ' All six pairs are worked out again on any one change, so every exact-match box agrees
        ' with its similar box after a single event, whichever box raised it.
        SameName.Enabled = Not SimilarFileNameChk.Checked
        SameName_Im.Enabled = Not SimilarFileName_Im.Checked
        SameName_Aud.Enabled = Not SimilarFileName_Aud.Checked
        SameArtistMP3.Enabled = Not SimilarArtistMP3.Checked
        SameTitleMP3.Enabled = Not SimilarTitleMP3.Checked
        SameAlbumMP3.Enabled = Not SimilarAlbumMP3.Checked
    End Sub
#End Region

End Class
