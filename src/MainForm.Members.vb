Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Result list view"

    ''' <summary>
    ''' The four list views ConfigureFileList picks from ListViewMode 0 to 3.
    ''' </summary>
    Public Sub ShowDetailsView()
        ResultsListView.View = View.Details
    End Sub

    Public Sub ShowSmallIconsView()
        ResultsListView.View = View.SmallIcon
    End Sub

    Public Sub ShowLargeIconsView()
        ResultsListView.View = View.LargeIcon
    End Sub

    Public Sub ShowTileView()
        ResultsListView.View = View.Tile
    End Sub

    ''' <summary>
    ''' Sorts the result list by its file name column, A to Z, or by its size column, largest
    ''' first. A list without that column is left as it is.
    ''' </summary>
    Private Sub SortByName()
        ResultsListView.Sort(ResultsListView.AllColumns.FirstOrDefault(Function(c) CInt(c.Tag) = AppSettings.ColumnKey.File), SortOrder.Ascending)
    End Sub

    Private Sub SortBySize()
        ResultsListView.Sort(ResultsListView.AllColumns.FirstOrDefault(Function(c) CInt(c.Tag) = AppSettings.ColumnKey.Size), SortOrder.Descending)
    End Sub

    ''' <summary>
    ''' The preview of a selected file that is no media file: the preview window, owned by this
    ''' form, with that file's details.
    ''' </summary>
    Private Sub CheckFileFolders()
        If Not AppContext.Current.PreviewForm.Visible Then AppContext.Current.PreviewForm.Show(Me)
        SendForThumbnails()
    End Sub

#End Region

    ''' <summary>
    ''' The side menu's link to the custom marking panel.
    ''' </summary>
    Public Sub ShowMarkingPanel()
        ShowSearchBox(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Brings the criteria controls that depend on others in line with the values a profile has
    ''' just set: the size and date limits, the two date tolerances and the result limit.
    ''' </summary>
    Public Sub UpdateOptionStates()
        EnableTimeCheck()
        UpdateRangeControls()
        UpdateLimitControls()
    End Sub

    ''' <summary>
    ''' The status bar's progress bar, from zero, shown or hidden.
    ''' </summary>
    Private Sub ChangeProgressBarState(ByVal visible As Boolean)
        ProgressBar.Value = 0
        ProgressBar.Visible = visible
    End Sub

    ''' <summary>
    ''' The folder with the size of its files (and of its subfolders' when asked), for the names
    ''' box of the selected entries; empty when the folder is gone.
    ''' </summary>
    Public Function GetFolderInfo(ByVal folder As String, ByVal withSubfolders As Boolean) As String
        If Not IO.Directory.Exists(folder) Then Return String.Empty
        Dim files = New IO.DirectoryInfo(folder).GetFiles("*", If(withSubfolders, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly))
        Return folder & " " & AppSettings.FormatSize(files.Sum(Function(f) f.Length))
    End Function

    ''' <summary>
    ''' A close that goes ahead marks the program as shutting down.
    ''' </summary>
    Private Sub Termination()
        AppSettings.ShuttingDown = True
    End Sub

End Class
