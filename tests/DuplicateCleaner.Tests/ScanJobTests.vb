Imports System.Windows.Forms

Public Class ScanJobTests

    ''' <summary>
    ''' Sets the main window's first tab (content, names "*.txt", no size limit) and a scan list of
    ''' one zip file holding two equal .txt files and a .log file, runs PrepareScan and shows the
    ''' scan window, whose Shown starts the job; onShown runs after that. Returns the message boxes
    ''' the scan window raised, each closed as it appears.
    ''' </summary>
    Private Shared Function ScanZip(onShown As Action) As List(Of Form)
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim zipPath = Path.Combine(dir, "set.zip")
        Using zip As New Ionic.Zip.ZipFile()
            zip.AddEntry("a.txt", "same content")
            zip.AddEntry("b.txt", "same content")
            zip.AddEntry("c.log", "other content")
            zip.Save(zipPath)
        End Using
        Database.ConnectionString = New Data.SQLite.SQLiteConnectionStringBuilder With {.DataSource = dir & ".db"}.ConnectionString
        Dim main = Driver.OpenMain(), progress = AppContext.Forms.ProgressForm
        main.MainTabs.SelectedIndex = 0
        main.SortComboBox.Text = "*.txt"
        main.FilterComboBox.Text = String.Empty
        main.SearchTitle.Checked = True
        main.EnableCheckBox.Checked = True
        main.ScanListView().ClearObjects()
        ' An accepted archive is listed as a file entry, as AddStartFolder adds it.
        main.AddStartFolderEntry(zipPath & Path.DirectorySeparatorChar, True, False, True, False, False, True, False, 0)
        Driver.Run(AddressOf progress.PrepareScan)

        Dim boxes As New List(Of Form)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().FullName.Contains("MessageBox") And Not boxes.Contains(f)).ToList()
                                        boxes.Add(box)
                                        box.Close()
                                    Next
                                End Sub
        Dim shown As EventHandler = Sub(s, e) onShown()
        AddHandler progress.Shown, shown
        closer.Start()
        progress.ShowDialog(main)
        closer.Stop()
        RemoveHandler progress.Shown, shown
        Return boxes
    End Function

    ' A zip file in the scan list is read by the scan's own archive pass (not FindFirstFileW):
    ' of its three entries the two the name filter passes are stored, under the archive's own
    ' index (no folder added), and the content stage then stops on its hidden SQL in one error box.
    <Fact>
    Public Sub ScanOfZip_StoresEntriesThatPassTheFilters()
        Dim boxes = ScanZip(Sub() Return)
        Assert.Equal(0, AppSettings.ScanFolders(0).ArchiveLevel)
        Assert.Equal(2, AppSettings.ScanInfo.FileCount)
        Assert.Equal(0, AppSettings.ScanInfo.FolderCount)
        Assert.Single(boxes)
    End Sub

    ' Stop in the scan window, pressed as the job starts, cancels it: the window closes when the
    ' job ends, no stage after the listing runs (no error box from their hidden SQL) and the run is
    ' not taken as shown.
    <Fact>
    Public Sub StopButton_CancelsTheScan()
        Dim progress = AppContext.Forms.ProgressForm
        Dim boxes = ScanZip(AddressOf progress.StopButton.PerformClick)
        Assert.Empty(boxes)
        Assert.False(AppSettings.ScanInfo.bitProgressIsShown)
    End Sub

End Class
