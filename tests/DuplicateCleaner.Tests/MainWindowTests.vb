Imports BrightIdeasSoftware

Public Class MainWindowTests

    ' "New" in the File menu readies the window for a new run: the scan list is emptied and the
    ' result counts go back to 0 (its startup script is hidden SQL and only reports its error). The
    ' combo that ResetState sets first is filled as the start fills it.
    <Fact>
    Public Sub New_EmptiesScanListAndCounts()
        Dim main = Driver.OpenMain()
        FormLocalizer.FillPageCountItems(False, False)
        main.AddStartFolderEntry("/a/", True, False, False, False, False, True, False, 0)
        main.PrimaryCount = 3
        main.SecondaryCount = 2
        main.ItemCount = 5
        main.ErrorCount = 1
        Driver.Run(AddressOf main.fileCloseItem.PerformClick)
        Assert.Empty(main.ScanListView.Objects)
        Assert.Equal({0, 0, 0, 0}, {main.PrimaryCount, main.SecondaryCount, main.ItemCount, main.ErrorCount})
    End Sub

    ' On the results list's columns as a scan's results set them up, the "Folder" layout button
    ' shows its preset (the file name and the columns tagged 7 and 9 to 14) and stores the choice.
    ' Setting up the columns turns on the list's reloading, which is turned off again for the
    ' other tests.
    <Fact>
    Public Sub FolderLayout_ShowsItsPresetColumns()
        Dim main = Driver.OpenMain(), results = main.ResultsListView
        FileListColumns.ConfigureFileList(New Import.ScanOptions With {.UseByteHash = True, .UseAudioTags = True})
        main.AutoRefresh = False
        main.FolderMediatoolstripbutton.PerformClick()
        Assert.Equal({0, 7, 9, 10, 11, 12, 13}, results.Columns.Cast(Of OLVColumn).Select(Function(c) CInt(c.Tag)))
        Assert.Equal(1, AppSettings.SplitDisplayMode)
    End Sub

End Class
