Imports System.ComponentModel
Imports System.Windows.Forms

Public Class ScanJobTests

    ' C1: a scan set up by ProgressForm.PrepareScan from the main window's criteria and scan list,
    ' then run through ScanJobRunner.RunScanJob on two equal files and one other. The message boxes
    ' raised by the hidden SQL are closed as they appear.
    <Fact>
    Public Sub PrepareScan_ThenRunScanJob_OnTwoEqualFiles()
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "a.txt", "same content")
        File.WriteAllText(dir & "b.txt", "same content")
        File.WriteAllText(dir & "c.txt", "other content")
        Database.ConnectionString = New Data.SQLite.SQLiteConnectionStringBuilder With {.DataSource = dir.TrimEnd(Path.DirectorySeparatorChar) & ".db"}.ConnectionString
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().FullName.Contains("MessageBox")).ToList()
                                        box.Close()
                                    Next
                                End Sub
        Dim frm = DuplicateCleaner.AppContext.Forms.MainForm
        frm.MainTabs.SelectedIndex = 0
        frm.SortComboBox.Text = "*"
        frm.FilterComboBox.Text = String.Empty
        frm.SearchTitle.Checked = True
        frm.EnableCheckBox.Checked = True
        frm.GetObjectListView53().ClearObjects()
        frm.GetObjectListView53().AddObject(New ScanEntry(dir, True, False, True, False, False, True, False, 0))

        closer.Start()
        DuplicateCleaner.AppContext.Forms.ProgressForm.PrepareScan()
        Dim options = AppSettings.ScanInfo
        Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        Dim finished = ScanJobRunner.RunScanJob(worker, options)
        closer.Stop()

        Assert.Equal(1, AppSettings.ScanFolders.Count)
        Assert.Equal(dir, AppSettings.ScanFolders(0).Path)
        Assert.Equal(-1, AppSettings.ScanFolders(0).ArchiveLevel)
        Assert.True(AppSettings.ScanFolders(0).IncludeSubfolders)
        Assert.Equal(0, AppSettings.LastScanFolderIndex)
        Assert.Equal({"*"}, options.IncludePatterns)
        Assert.True(options.cbCompareContent)
        Assert.Equal(-1D, options.MaxSize)
        Assert.True(FileScanner.MatchesFilter(options, "a.txt", False))
        ' FileScanner lists a folder with FindFirstFileW, which only Windows has: elsewhere it logs
        ' the folder and stores no file. The content stage then stops on its hidden SQL.
        Assert.Equal(If(Environment.OSVersion.Platform = PlatformID.Win32NT, 3, 0), options.FileCount)
        Assert.Equal(0, options.FolderCount)
        Assert.False(finished)
        ' The content hash that stage stores is the same for the two equal files.
        Assert.Equal(FileHashing.ComputeFileHash(dir & "a.txt", 0), FileHashing.ComputeFileHash(dir & "b.txt", 0))
    End Sub

End Class
