Imports BrightIdeasSoftware

Public Class ResultsTests

    ' Loaded rows as FileListSource reads them: column 0 the band flag, 4 FILENAME, 5 the set key,
    ' 6 the size.
    Private Shared Function Rows(ParamArray keys As Integer()) As FileListSource
        Dim s As New FileListSource(New VirtualObjectListView(), False, False, False, False, False)
        s.Table = New DataTable()
        For Each c In {"c0", "c1", "c2", "c3", "FILENAME", "c5", "c6"}
            s.Table.Columns.Add(c, GetType(Object))
        Next
        For i = 0 To keys.Length - 1
            s.Table.Rows.Add(False, False, i, "", "file" & i & ".jpg", keys(i), 100)
        Next
        s.RowCount = keys.Length
        Return s
    End Function

    ' FindRow searches from the given row on, ignoring case, over the chosen columns; -1 when
    ' nothing matches, and also when a cell cannot be read as text.
    <Fact>
    Public Sub FindRow_SearchesFromRowOverColumns()
        Dim s = Rows(1, 2, 3)
        s.Table.Rows(1)("FILENAME") = "b.PNG"
        s.Table.Rows(2)("c3") = "holiday png"
        Dim names As New ArrayList From {"FILENAME"}
        Assert.Equal(1, s.FindRow(0, "png", names))
        Assert.Equal(1, s.FindRow(1, "Png", names))
        Assert.Equal(-1, s.FindRow(2, "png", names))
        Assert.Equal(2, s.FindRow(2, "png", New ArrayList From {"FILENAME", "c3"}))
        s.Table.Rows(0)("FILENAME") = DBNull.Value
        Assert.Equal(-1, s.FindRow(0, "png", names))
    End Sub

    ' A keyword filter alone counts as a filter, since LoadRows narrows the rows by it; so the bulk
    ' actions warn that rows are hidden.
    <Fact>
    Public Sub HasFilters_CountsKeywordAlone()
        Dim s = Rows(1)
        Assert.False(s.HasFilters())
        s.KeywordFilter(0) = "holiday"
        Assert.True(s.HasFilters())
    End Sub

    ' The band flag flips at each new set key, so neighbouring sets alternate; a leading key of 0
    ' starts on False.
    <Fact>
    Public Sub CalculateGroups_BandsAlternateBySet()
        Dim calculate = GetType(FileListSource).GetMethod("CalculateGroups", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim band = Function(s As FileListSource)
                       calculate.Invoke(s, Nothing)
                       Return s.Table.Rows.Cast(Of DataRow).Select(Function(r) CBool(r(0))).ToArray()
                   End Function
        Assert.Equal({True, True, False, False, False, True}, band(Rows(7, 7, 9, 9, 9, 4)))
        Assert.Equal({False, False, True}, band(Rows(0, 0, 5)))
    End Sub

    ' BuildGroups makes one group per run of equal set keys, sized by its rows, and maps each row
    ' to its group and place in it; a key that comes back later starts a new group; no rows, no group.
    <Fact>
    Public Sub BuildGroups_OneGroupPerRun()
        Dim s = Rows(7, 7, 9, 9, 9, 7)
        Dim g As New VirtualGroupProvider(s)
        Dim all = New GroupingParameters(Nothing, Windows.Forms.SortOrder.None)
        Assert.Empty(Driver.Run(Sub() g.BuildGroups()))
        Dim groups = g.GetGroups(all)
        Assert.Equal({2, 3, 1}, groups.Select(Function(x) x.VirtualItemCount))
        Assert.Equal({0, 0, 1, 1, 1, 2, -1}, Enumerable.Range(0, 7).Select(Function(i) g.GetGroup(i)))
        Assert.Equal(4, g.GetGroupMember(groups(1), 2))
        Assert.Equal(2, g.GetIndexWithinGroup(groups(1), 4))
        s.RowCount = 0
        g.BuildGroups()
        Assert.Empty(g.GetGroups(all))
        Assert.Equal(-1, g.GetGroupMember(groups(0), 0))
    End Sub

    ' The results list, as ConfigureFileList sets it up (sub-item images off),
    ' repaints a checked row without the error box; drawing does not run the group column's image
    ' getter, whose database query fails here. The list's reloading, which the set-up turns on, is
    ' turned off as in the result-job tests.
    <Fact>
    Public Sub ResultsList_CheckedRowRepaints_NoErrorBox()
        Dim main = Driver.OpenMain(), list = main.ResultsListView
        Assert.Empty(Driver.Run(Sub() FileListColumns.ConfigureFileList(AppSettings.ScanInfo)))
        main.AutoRefresh = False
        main.ChangeFormMode(MainForm.ViewMode.Results, False)
        main.CommandMediatoolstripbutton.PerformClick()
        Dim s = DirectCast(list.VirtualListDataSource, FileListSource)
        s.Table = Driver.ResultTable()
        s.Table.Rows.Add(False, True, 0, "a.txt", "/tmp/", 1, 0D, Date.Now, Date.Now, -1, False, False)
        s.RowCount = 1
        s.IsFullyLoaded = True
        Assert.Empty(Driver.Run(Sub()
                                    list.BuildList()
                                    list.Refresh()
                                    Windows.Forms.Application.DoEvents()
                                End Sub))
        Assert.Equal(1, list.GetItemCount())
        main.ChangeFormMode(MainForm.ViewMode.Start, False)
    End Sub

End Class
