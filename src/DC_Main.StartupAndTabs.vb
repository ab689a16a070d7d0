' Startup, license gating, shutdown cleanup and the four-tab layout for the main form. After a
' scan, RetrieveScan reads the file database, runs a one-row existence query for each enabled
' result category, and hands a flag structure to ResultsView for display. PerformStartup and
' FormLoaded can mark the session for exit through c.ExitDC and close the form. The close handlers
' use that same flag to decide whether the database cleanup steps run. SetActiveTab swaps panel
' order, tab images and control panels, and it loads pending AVI details only when tab 3 is
' opened.
Imports System
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Threading.Thread
Imports System.Diagnostics.Process
Imports Microsoft.Win32
Imports Ionic.Zip

Partial Public Class DC_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closed in DC_Main_FormClosed, where any exception from Close is swallowed.
    ''' </summary>
    Private mutDup As Mutex
    ''' <summary>
    ''' Reset and filled by PerformStartup, which then passes it to DisplayLicenseForm.
    ''' </summary>
    Private distribID As String

    ''' <summary>
    ''' Returns False when the database holds no files or an error occurs, and True once the results
    ''' view, status bar and list have been refreshed.
    ''' </summary>
    Public Function RetrieveScan() As Boolean
        'If no scan has been made during this session, exit function
        Try
            ' Collects the total count and one flag per enabled category, and
            ' ResultsView.ShowResults uses it to decide what to show.
            Dim ScanStruct As clsListFiles.FileInfo
            ScanStruct = New clsListFiles.FileInfo
            ScanStruct.TotalCount = UFiles.GetFileCount()
            If ScanStruct.TotalCount > 0 Then
                ' Each slot of c.scanItemTyp matches one category (0 images, 1 zero-byte, 2 junk
                ' extensions, 3 AVI), and a slot counts as enabled only when it equals c.cCheck1.
                If CStr(c.scanItemTyp(0)) = c.cCheck1 Then
                    c.ScanningImages = True
                    ResetSelAsst(SelAsstType.Thumbnail)
                    ScanStruct.ImgCount = True
                End If
                If CStr(c.scanItemTyp(1)) = c.cCheck1 Then
                    Using com As SQLiteCommand = UFiles.cDC.CreateCommand
                        ' Only existence matters, so LIMIT 1 with SingleRow stops at the first
                        ' zero-length file instead of counting them.
                        com.CommandText = "SELECT * FROM Files WHERE Filesize=0 LIMIT 1"
                        Dim hasZeroByte As Boolean
                        Using reader As SQLiteDataReader = com.ExecuteReader(CommandBehavior.SingleRow)
                            hasZeroByte = reader.Read()
                        End Using
                        If hasZeroByte Then
                            ResetSelAsst(SelAsstType.ZeroByte)
                            ScanStruct.ZeroByteCount = True
                        End If
                    End Using
                End If
                If CStr(c.scanItemTyp(2)) = c.cCheck1 Then
                    Using com As SQLiteCommand = UFiles.cDC.CreateCommand
                        ' The same existence test, but for the four extensions treated as junk:
                        ' tmp, bak, old and 000.
                        com.CommandText = "SELECT * FROM Files WHERE Ext='tmp' or Ext='bak' or Ext='old' or Ext='000' LIMIT 1"
                        Dim hasJnk As Boolean
                        Using reader As SQLiteDataReader = com.ExecuteReader(CommandBehavior.SingleRow)
                            hasJnk = reader.Read()
                        End Using
                        If hasJnk Then
                            ResetSelAsst(SelAsstType.JnkFile)
                            ScanStruct.JnkFileCount = True
                        End If
                    End Using
                End If
                ' AVI needs no database query here, because its details are fetched later by
                ' AVIInfo.
                If CStr(c.scanItemTyp(3)) = c.cCheck1 Then ScanStruct.Avi = True

                lblMainStatus.Visible = False 'If a scan status msg was active, hide it
                ResultsView.ShowResults(ScanStruct)
                Try
                    ' Restores the scroll position saved before the refresh, and any failure is
                    ' ignored so the results still appear.
                    PathListView.TopItemIndex = c.prevTopItem
                Catch ex As Exception
                End Try

                'Update the status bar with the total files
                pbTotalNumLbl.Text = ScanStruct.TotalCount & " " & c.ResString(49, String.Empty, String.Empty, String.Empty)
                ' Refreshes the checked-item count shown to the user.
                Me.UpdateCheckedCount(True)

                ' Marks AVI details as stale, so SetActiveTab(3) fetches them on the next visit to
                ' that tab.
                AVIInfo.InfoPending = True
                AVIinfoBtn.Text = String.Empty
                PathListView.Visible = True
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure is reported and treated the same as having no results.
            MsgBox(c.cProgramName & ": Error displaying scan results. " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on Shown, after the form is first displayed.
    ''' </summary>
    Private Sub FormLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' With no default scan path in slot 1, the session exits at once.
        If c.DefaultScanPath(1) = String.Empty Then
            c.ExitDC = True
            Me.Close()
        End If

        'If user selected folders to scan from command line, begin scanning
        If c.bgOK2Scan = True And c.Closing = False Then
            ' The background scan starts only when command-line folders allowed it and no close is
            ' pending.
            bgScan.RunWorkerAsync()
        End If

        c.InFormEvent = False

        ' A close requested while the form was loading is completed here.
        If c.Closing Then
            'Call the PerformClosing Sub directly, to handle closing during form load event
            PerformClosing()
        End If
    End Sub

    ''' <summary>
    ''' Verifies the install folder name and the license, then updates the registration label.
    ''' </summary>
    Private Sub PerformStartup(ByVal compID As String)
        ' Takes the last segment of the application's internal folder path.
        Dim tmpPgm As String = PathUtil.GetFolderName(Path.Combine(Application.StartupPath, c.cInrDirName), 0) 'Get last part of path for comparison
        ' The folder name passes if its upper-case form equals c.cInrFolder with dots removed, or
        ' if it matches one of the two fixed names exactly.
        If tmpPgm.ToUpper <> c.cInrFolder.Replace(".", String.Empty) And tmpPgm <> "Duplicates" And tmpPgm <> "Duplicate Cleaner" Then
            c.ExitDC = True
            ' Reports only the first six characters of the folder name.
            MsgBox(c.cProgramName & " has been renamed to " & Strings.Left(tmpPgm, 6))
            Me.Close()
        End If

        'User must accept our license agreement before building DC later on
        If license.ActivationCode() = String.Empty Then
            ' An empty activation code means the license agreement was never accepted.
            MsgBox("Error: Initial license agreement must be accepted.")
            c.ExitDC = True
            Me.Close()
        End If

        'Check license to determine trial period (or blocked)
        Dim allowRun As Boolean = False
        Dim LastError As String = String.Empty
        distribID = String.Empty
        If license.CheckLicense(distribID, allowRun, LastError, compID) Then
            ' On a successful check, license status value 2 sets c.cTrialDays to 500, the value
            ' that later skips the license form and shows resource text 386.
            If license.LicenseStatus() = CType(2, QlmLicenseLib.ELicenseStatus) Then c.cTrialDays = 500
        End If

        ' The license dialog is shown whenever the session is neither at the 500 marker nor
        ' flagged as trial-expired.
        If c.cTrialDays <> 500 And c.tmpTrialExpired = False Then DisplayLicenseForm(distribID)
        UpdateRegInfo()
    End Sub

    ''' <summary>
    ''' Shows the license dialog modally, and exits if c.cTrialDays is 0 once the dialog closes.
    ''' </summary>
    Public Sub DisplayLicenseForm(ByVal compID As String)
        Dim frm As New LicenseForm(license, compID)
        frm.ShowDialog(Me)
        If c.cTrialDays = 0 Then
            c.ExitDC = True
            Me.Close()
        End If
    End Sub

    Public Sub UpdateRegInfo()
        If c.cTrialDays = 500 Then
            RegInfoLbl.Text = c.ResString(386, String.Empty, String.Empty, String.Empty)
        Else
            ' For example, if DaysLeft returns 12, resource string 385 is formatted with "12".
            Dim daysLeft As Integer = license.DaysLeft()
            RegInfoLbl.Text = c.ResString(385, CStr(daysLeft), String.Empty, String.Empty)
        End If
    End Sub

    Private Sub DC_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The question is asked only for a user-initiated close while a scan is running, because
        ' AndAlso keeps MsgBox from being evaluated otherwise; answering No keeps the form open.
        If Not c.ExitDC And Not c.tmpTrialExpired AndAlso c.ScanInProgress AndAlso MsgBox(c.ResString(80, String.Empty, String.Empty, String.Empty), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DC_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Session cleanup is skipped when startup forced the exit.
        If c.ExitDC = False Then
            If ImgList.Visible Then ImgList.Reset() 'Thumbnail retrieval is taking place
            ' Clears the scanned data when no scan has started.
            If c.ScanStarted = False Then UFiles.DBclearScanned()
            SessionData.DBSessionRemove()
            ' Compacts the database after the session rows are removed.
            DBUtil.DBVacuum()
        End If

        ' Closes the database on every path, after the cleanup calls above.
        UFiles.DBClose()
        Try
            mutDup.Close()
        Catch
        End Try
    End Sub

#Region "Change Active Tab"
    Public Sub SetActiveTab(ByVal tabNo As Integer)
        ' Re-selecting the current tab does nothing.
        If tabActive <> tabNo Then
            Select Case tabNo
                Case 1
                    Tab1Panel.BringToFront()
                    Tab2Panel.SendToBack()
                    Tab3Panel.SendToBack()
                    Tab4Panel.SendToBack()
                    Tab1Panel.BackgroundImage = BoldTabImg.BackgroundImage
                    Tab2Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab3Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab4Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab1ControlPanel.Visible = True
                    Tab2ControlPanel.Visible = False
                    Tab3ControlPanel.Visible = False
                    Tab4ControlPanel.Visible = False
                Case 2
                    Tab2Panel.BringToFront()
                    Tab1Panel.SendToBack()
                    Tab3Panel.SendToBack()
                    Tab4Panel.SendToBack()
                    Tab2Panel.BackgroundImage = BoldTabImg.BackgroundImage
                    Tab1Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab3Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab4Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab2ControlPanel.Visible = True
                    Tab1ControlPanel.Visible = False
                    Tab3ControlPanel.Visible = False
                    Tab4ControlPanel.Visible = False
                    ' Gives the results list keyboard focus on the results tab.
                    PathListView.Focus()
                Case 3
                    Tab3Panel.BringToFront()
                    Tab1Panel.SendToBack()
                    Tab2Panel.SendToBack()
                    Tab4Panel.SendToBack()
                    Tab3Panel.BackgroundImage = BoldTabImg.BackgroundImage
                    Tab1Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab2Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab4Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab1ControlPanel.Visible = False
                    Tab2ControlPanel.Visible = False
                    Tab3ControlPanel.Visible = True
                    Tab4ControlPanel.Visible = False
                    ' Pending AVI details are loaded here on demand rather than when the scan
                    ' finishes.
                    If AVIInfo.InfoPending Then AVIInfo.AVIGetInfo()
                    ScanPathsList.Focus()
                Case 4
                    Tab4Panel.BringToFront()
                    Tab1Panel.SendToBack()
                    Tab2Panel.SendToBack()
                    Tab3Panel.SendToBack()
                    Tab4Panel.BackgroundImage = BoldTabImg.BackgroundImage
                    Tab1Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab2Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab3Panel.BackgroundImage = NormTabImg.BackgroundImage
                    Tab1ControlPanel.Visible = False
                    Tab2ControlPanel.Visible = False
                    Tab3ControlPanel.Visible = False
                    Tab4ControlPanel.Visible = True
            End Select
            ' Records the new tab so the next call can detect a repeat selection.
            tabActive = tabNo
        End If
    End Sub

    ''' <summary>
    ''' Each tab click handler forwards its fixed tab number to SetActiveTab.
    ''' </summary>
    Private Sub tab1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveTab(1)
    End Sub

    Private Sub tab2Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveTab(2)
    End Sub

    Private Sub tab3Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveTab(3)
    End Sub

    Private Sub tab4Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveTab(4)
    End Sub
#End Region

#Region "Repeat Menu Item Select & Control Positioning"
    ''' <summary>
    ''' Copies the stored option flags in c onto the matching menu items and checkboxes.
    ''' </summary>
    Public Sub SetMenuOpts()
        mWinSys.Checked = c.cWinSysFldrs
        mProgfiles.Checked = c.cProgFiles
        mExeDll.Checked = c.cExeDLL
        IgnoreZeroChk.Checked = c.cIgnoreZero
        IgnoreHLChk.Checked = c.cIgnoreHL
        IgnoreSysChk.Checked = c.cIgnoreSysFldrs
        IgnoreMountChk.Checked = c.cIgnoreMount
        SortASP.Checked = c.cSortASP
    End Sub

    ''' <summary>
    ''' Repositions dependent controls whenever the form is resized.
    ''' </summary>
    Private Sub AddButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionAddBtn()
    End Sub

    Private Sub PositionAddBtn()
        ' Places the folder icon directly to the right of Tab1ControlPanel, matching its top and
        ' height.
        FolderPathIcon.Location = New Point(Tab1ControlPanel.Left + Tab1ControlPanel.Width, Tab1ControlPanel.Top)
        FolderPathIcon.Height = Tab1ControlPanel.Height

        ' For example, a MainPanel height of 600 puts AddBtn's top at 200.
        AddBtn.Top = (MainPanel.Height / 2) - 100
    End Sub
#End Region
End Class
