''' <summary>
''' The results window of the last scan (also named ResultsForm). MainForm shows it owned by
''' itself (ToggleFileList); ProfileStore loads and saves its options, boxes, size and state.
''' </summary>
Public NotInheritable Class ResultsWindow

    ' The values loaded with the profile; SaveProfile keeps them when a box is left empty.
    Public Property EfxBackup As String = String.Empty
    Public Property RescueBackup As String = String.Empty

    Private Sub ResultsWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EfxBackupBox.Text = EfxBackup
        RescueBackupBox.Text = RescueBackup
    End Sub

    ''' <summary>
    ''' Shows the two counts of the last scan, as LoadSavedState stores them in AppSettings.ScanInfo.
    ''' </summary>
    Public Sub RefreshResults()
        SummaryLabel.Text = AppSettings.Translate(401, FormatNumber(AppSettings.ScanInfo.ItemCount, 0), String.Empty) & vbCrLf & AppSettings.Translate(401, FormatNumber(AppSettings.ScanInfo.ErrorCount, 0), String.Empty)
    End Sub

    Public Sub ApplyLanguage()
        RefreshResults()
    End Sub

    Public Sub BroughttoFront()
        If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
        BringToFront()
    End Sub

    ' SaveProfile writes the location from AppSettings.ResultsLocation, so it follows the window's
    ' moves once it is shown; ToggleFileList places it there right after Show.
    Private _tracking As Boolean

    Private Sub ResultsWindow_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        _tracking = True
    End Sub

    Private Sub ResultsWindow_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        If _tracking AndAlso Visible AndAlso WindowState = FormWindowState.Normal Then AppSettings.ResultsLocation = Location
    End Sub

    ''' <summary>
    ''' Closing only hides the window, so its options stay for the next show and for SaveProfile.
    ''' </summary>
    Private Sub ResultsWindow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
