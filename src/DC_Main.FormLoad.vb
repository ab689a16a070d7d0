' Runs the main form's startup. The Load handler takes a named mutex, runs the database and backup
' preload steps, and settles registration: either through the code-entry dialog or by reading a
' license file. It then applies settings, colours, the version list, tabs, shared button images
' and an optional restored scan. OnLoad wraps the base load, which raises Load, so that escaping
' exceptions end the program. A separate handler keeps any modal dialog in front of this form.
Imports System.Data.Sql
Imports System.Media
Imports QlmLicenseLib
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports DuplicateCleaner.Win32.Taskbar
Imports DuplicateCleaner.Win32.Taskbar.ITaskbarList4
Imports BrightIdeasSoftware
Imports System.Drawing.Drawing2D


Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

    Public WithEvents SelLabel2 As System.Windows.Forms.Label
    Public WithEvents FlagIcon2 As System.Windows.Forms.PictureBox

#Region "Properties"
#End Region

#Region "Vars"
    ''' <summary>
    ''' Held in a field so that the named mutex created in MainForm_Load stays referenced after that
    ''' method returns.
    ''' </summary>
    Dim DupMutex As System.Threading.Mutex
#End Region

#Region "Events"

    ''' <summary>Brings any open modal forms to the front
    ''' </summary>
    Private Sub MainForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.FormClosing, Me.FormClosed, PathListView.ColumnClick
        'Activate Any Modal Windows
        For Each openForm As Form In Application.OpenForms
            ' Only modal forms are restored and raised. The handler also runs on closing, closed
            ' and PathListView column clicks, so an open dialog is not left behind the main form.
            If openForm.Modal Then
                openForm.WindowState = FormWindowState.Normal
                openForm.BringToFront()
            End If
        Next
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' MyBase.OnLoad raises Load, so this catch only sees exceptions that escape MainForm_Load.
        ' One whose stack trace contains that RegisterIdToolkit frame is ignored; any other is
        ' shown and ends the process with End.
        Try
            MyBase.OnLoad(e)
        Catch ex As Exception
            If ex.StackTrace.Contains("at IDTookitHook.RegisterIdToolkit()") = True Then
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, "MainForm - Load Error!")
                End
            End If
        End Try
    End Sub

    ''' <summary>MainForm Loading Code
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, PathListView.ItemDrag
        ' The AppStarting cursor lasts until the final line, which also runs after the error path
        ' has closed the form.
        Me.Cursor = Cursors.AppStarting

        Try
            ' The mutex is created with initial ownership requested, and any failure is ignored so
            ' loading carries on.
            DupMutex = New System.Threading.Mutex(True, "DupCleaner_83")
        Catch ex As Exception
        End Try

        'Set up
        Try
            DB_Communication.PreLoad()
            DC_Backup.PreLoad() 'Backups
            ' Both branches call GetCheckingTime and FirstBoot. The True branch also sets
            ' StartupMode to "FirstRun", shows the code dialog and saves registration. The other
            ' branch shows the dialog only when vRegFile is empty, and otherwise reads that file.
            If DC_Licensing.ReadRegistration() = True Then
                GetCheckingTime()
                StartupMode = "FirstRun"
                My.Forms.DC_EnterQSyncCode.ShowDialog(Me)
                DC_Licensing.SaveRegistration()
                DC_FileIO.FirstBoot()
            Else
                DC_FileIO.CheckFolders()
                GetCheckingTime()
                If vRegFile = String.Empty Then
                    My.Forms.DC_EnterQSyncCode.ShowDialog(Me)
                Else
                    ReadLicense(vRegFile)
                End If
                DC_FileIO.FirstBoot()
            End If

            VerifiedLicense = True
            InitializeSettings()

            ' RoyalBlue is set before ApplyColourScheme runs, and high contrast later forces
            ' Black.
            Me.BackColor = Color.RoyalBlue
            ApplyColourScheme(ColourScheme)

            If SystemInformation.HighContrast Then
                AddPicBox.BackColor = Color.Black
                UpgradeModelPic.BackColor = Color.Black
                masterPicture.BackColor = Color.Black
                BackModelPanel.BackColor = Color.Black
                Panel_FolderUpdateSplash.BackColor = Color.Black
                olvVirtual.ForeColor = Color.Black
                olvFolders.BackColor = Color.Black
                PathListView.BackColor = Color.Black
                InfoPanel1.BorderStyle = BorderStyle.FixedSingle
                InfoPanel2.BorderStyle = BorderStyle.FixedSingle
                InfoPanel3.BorderStyle = BorderStyle.FixedSingle
                InfoPanel4.BorderStyle = BorderStyle.FixedSingle
                InfoPanel1.Height = 68
                InfoPanel2.Height = 68
                InfoPanel3.Height = 68
                InfoPanel4.Height = 68
                Me.BackColor = Color.Black
            End If

            ' Fills the list with 1..NewProVersion; for example, 6 gives items 1 to 6, and index 0
            ' selects 1.
            Dim NewProVersion As Integer
            NewProVersion = 2
            If VerifiedLicense = True Then NewProVersion = 6

            For pnum = 1 To NewProVersion
                cmbVersionNumber.Items.Add(pnum)
            Next

            cmbVersionNumber.SelectedIndex = 0

            ' Once removed, the System_File tab page does not come back for this form instance.
            If Not HasProThings() Then
                TabControl1.TabPages.Remove(System_File)
            End If

            DoStartTJ()
            Apply_Lang()

            If VerifiedLicense = True Then
                Me.Tag = "Duplicate Cleaner Pro "
            Else
                Me.Tag = "Duplicate Cleaner"
            End If
            ' Uses Major.Minor.Revision and skips Build; for example, version 5.21.3.1234 appends
            ' "5.21.1234".
            Me.Tag = Me.Tag.ToString & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

            Me.Text = Me.Tag.ToString

            ExportRes.Visible = False
            ToolStripVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

            ' These list and column setups run before SetActiveTab so the first tab shows
            ' initialised views.
            SetMenuOpts()
            InitOlvColumns()
            InitPathList()
            InitFolderGroups()

            SetActiveTab(1)
            ' Buttons reuse images already held by other controls rather than loading their own.
            OptionsDefPic.Image = PictureBox7.Image
            DirLockB.Image = UnLockPic.Image
            FileLB.Image = RemLockB.Image
            ImFileLB.Image = ImIgnLB.Image
            ctMainImPreview.Image = mPreview.Image
            ExPicBtn.Image = ExportComBtn.Image
            WtfPicB.Image = mPasteFile.Image
            SepPicB.Image = mSepFiles.Image
            OptionsCoMPicBtn.Image = mOptions.Image
            BalDirButt.Image = AddBtn.Image

            ' Looked up by key in ImageList1; a key that is not present yields Nothing.
            borderpic.Image = ImageList1.Images("nofilter.png")
            ctdf_FiltPath.Image = ImageList1.Images("filterpath.png")
            BalFilePb.Image = mAddFiles.Image
            ctdf_UnmarkAll.Image = mRemWtfFiles.Image
            SelLocBtn.Image = tsSelLoc.Image
            SelTxtBtn.Image = tsSelText.Image

            DefPathB.Image = mInstruct.Image
            OptionsHelpP.Image = mInstruct.Image
            HelpP.Image = mInstruct.Image
            pOptsHelpGPIm.Image = mInstruct.Image
            ScanHelpP.Image = mInstruct.Image
            FileHelpP.Image = mInstruct.Image
            FolderHelpP.Image = mInstruct.Image
            ImageHelpP.Image = mInstruct.Image

            DurDetWarnLabel.Text = ""
            WarnMaxFileLen.Text = ""
            SepLabelWarn.Text = ""

            UpgradeModelPic.BackgroundImage = BackModelPanel.BackgroundImage
            AddPicBox.BackgroundImage = BackModelPanel.BackgroundImage
            masterPicture.BackgroundImage = BackModelPanel.BackgroundImage

            ' New Date(1) is one tick past DateTime.MinValue, so any real saved time passes the
            ' check. DoEvents lets the form paint before RetrieveScan, and tab 2 opens only if the
            ' retrieve succeeds and ScanBackupBool is False.
            If DateTimeField > New Date(1) And ScanningBool = False And UpdateCheck = True Then
                System.Windows.Forms.Application.DoEvents()
                If RetrieveScan() = True AndAlso ScanBackupBool = False Then
                    SetActiveTab(2)
                End If
            End If

            If UpgradeUrl <> String.Empty Then LoadFromFile(UpgradeUrl)

            ' Runs after the scan restore, so tab 4 wins. The flag is then cleared so it is not
            ' acted on again.
            If ScanBackupBool = True Then
                SetActiveTab(4)
                ScanBackupBool = False
            End If

            ResetButtons()

            HighAxe()
        Catch ex As Exception
            ' On any setup failure the form closes with RestartingForNewLanguage set to True.
            MsgBox("Error loading program: " & ex.Message, MsgBoxStyle.Exclamation)
            RestartingForNewLanguage = True
            Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
