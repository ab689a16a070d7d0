Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' The marking requests the program's controls send, as ExportWorker receives them.
''' </summary>
Public Class MarkingTests

    ''' <summary>
    ''' The main window listing one file, C:\data\photo.jpg, selected and focused.
    ''' </summary>
    Private Shared Function Listed() As MainForm
        Dim main = Driver.OpenMain()
        Dim list = main.ResultsListView
        Dim source As New FileListSource(list, False, False, False, False, False) With {.Table = Driver.ResultTable(), .RowCount = 1}
        source.Table.Rows.Add(False, False, 0, "photo.jpg", "C:\data\", 1, 0, Date.Now, Date.Now, -1, False, False)
        list.VirtualListDataSource = source
        ' Mono selects a row only once the list's window exists.
        Dim handle = list.Handle
        list.SelectedIndex = 0
        Return main
    End Function

    ''' <summary>
    ''' Clicks a control and returns the request ExportWorker receives, once the workers are done.
    ''' </summary>
    Private Shared Function Sent(click As Action) As ItemMarkingTasks.MarkRequest
        Dim main = AppContext.Forms.MainForm
        Dim request As ItemMarkingTasks.MarkRequest
        Dim record As DoWorkEventHandler = Sub(s, e) request = e.Argument
        AddHandler main.ExportWorker.DoWork, record
        ' The workers report back on the window's thread, as in the program, not on the test's context.
        Dim testContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Driver.Run(Sub()
                       click()
                       While main.ExportWorker.IsBusy Or main.LoadWorker.IsBusy Or main.SaveWorker.IsBusy
                           Application.DoEvents()
                       End While
                   End Sub)
        Threading.SynchronizationContext.SetSynchronizationContext(testContext)
        RemoveHandler main.ExportWorker.DoWork, record
        Return request
    End Function

    ' With Include children and Skip existing ticked in the marking options, a side-menu rule
    ' button's request takes BeginMarkRequest's option-reading branch and carries both; the first
    ' column's button (FileManager with column -151144406, no subtree) does not clear first.
    <Fact>
    Public Sub SideMenuButton_CarriesMarkingOptions()
        Dim main = Listed()
        main.MarkOptionsMenu.IncludeChildrenItem.Checked = True
        main.MarkOptionsMenu.SkipExistingItem.Checked = True
        Dim request = Sent(Sub() main.SideMenuPanel.ItemButtonA.PerformClick())
        main.MarkOptionsMenu.IncludeChildrenItem.Checked = False
        main.MarkOptionsMenu.SkipExistingItem.Checked = False
        Assert.Equal(ItemMarkingTasks.MarkAction.FileManager, request.Action)
        Assert.True(request.IncludeChildren)
        Assert.True(request.SkipExisting)
        Assert.False(request.ClearFirst)
    End Sub

    ' "File extensions: on" in the Profile lists sends the focused file's extension with the
    ' Extension scope that CatalogCommands.UpdateFolderRecord tests, not the file's folder.
    <Fact>
    Public Sub FileExtensionsItem_SendsExtension()
        Dim main = Listed()
        Dim request = Sent(Sub() main.listMenuItem7.PerformClick())
        Assert.Equal(ItemMarkingTasks.MarkScope.Extension, request.Target)
        Assert.Equal(".jpg", request.BasePath)
        Assert.True(request.MarkValue)
    End Sub

End Class
