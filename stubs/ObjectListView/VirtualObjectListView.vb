' Stand-in for the ObjectListView library (namespace BrightIdeasSoftware), written from the program's call sites: the virtual list, its data source and its grouping strategy.
Namespace Global.BrightIdeasSoftware

    ''' <summary>
    ''' Base for the program's data sources; it holds no rows of its own.
    ''' </summary>
    Public Class AbstractVirtualListDataSource
        Public Sub New(listView As VirtualObjectListView)
        End Sub

        Public Overridable Function GetNthObject(n As Integer) As Object
            Return Nothing
        End Function

        Public Overridable Function GetObjectCount() As Integer
            Return -1
        End Function

        Public Overridable Function GetObjectIndex(model As Object) As Integer
            Return -1
        End Function

        Public Overridable Sub PrepareCache(first As Integer, last As Integer)
        End Sub

        Public Overridable Function SearchText(value As String, first As Integer, last As Integer, column As OLVColumn) As Integer
            Return -1
        End Function

        Public Overridable Sub Sort(column As OLVColumn, order As SortOrder)
        End Sub

        Public Overridable Sub UpdateObject(index As Integer, modelObject As Object)
        End Sub

        ''' <summary>
        ''' The first row from first to last (counting down when first is larger) whose text in
        ''' column starts with value, ignoring case; -1 if none.
        ''' </summary>
        Public Shared Function DefaultSearchText(value As String, first As Integer, last As Integer, column As OLVColumn, source As AbstractVirtualListDataSource) As Integer
            Dim stepBy As Integer = If(first <= last, 1, -1)
            For i As Integer = first To last Step stepBy
                If column.GetStringValue(source.GetNthObject(i)).StartsWith(value, StringComparison.CurrentCultureIgnoreCase) Then Return i
            Next
            Return -1
        End Function
    End Class

    Public Interface IVirtualGroups
        Sub CacheHint(fromGroupIndex As Integer, fromIndex As Integer, toGroupIndex As Integer, toIndex As Integer)
        Function GetGroup(itemIndex As Integer) As Integer
        Function GetGroupMember(group As OLVGroup, indexWithinGroup As Integer) As Integer
        Function GetGroups(parameters As GroupingParameters) As IList(Of OLVGroup)
        Function GetIndexWithinGroup(group As OLVGroup, itemIndex As Integer) As Integer
    End Interface

    ''' <summary>
    ''' An ObjectListView in virtual mode: its rows come one by one from VirtualListDataSource.
    ''' With ShowGroups and a GroupingStrategy, the strategy orders the rows and gets the cache
    ''' hints; a virtual ListView draws no group headers, so rows show in that order without them.
    ''' </summary>
    Public Class VirtualObjectListView
        Inherits ObjectListView

        Private _source As AbstractVirtualListDataSource

        Public Property GroupingStrategy As IVirtualGroups

        Public Sub New()
            VirtualMode = True
        End Sub

        Public Property VirtualListDataSource As AbstractVirtualListDataSource
            Get
                Return _source
            End Get
            Set(value As AbstractVirtualListDataSource)
                _source = value
                UpdateSize()
            End Set
        End Property

        Public Overrides ReadOnly Property Objects As IEnumerable
            Get
                Dim list As New ArrayList()
                For i As Integer = 0 To GetItemCount() - 1
                    list.Add(_source.GetNthObject(i))
                Next
                Return list
            End Get
        End Property

        ''' <summary>
        ''' Clears the columns; a virtual list holds no items of its own to clear.
        ''' </summary>
        Public Shadows Sub Clear()
            Columns.Clear()
        End Sub

        Public Overrides Function GetItemCount() As Integer
            Return VirtualListSize
        End Function

        Friend Overrides Function GetModel(index As Integer) As Object
            Return _source.GetNthObject(index)
        End Function

        Friend Overrides Function IndexOfModel(model As Object) As Integer
            Return _source.GetObjectIndex(model)
        End Function

        Friend Sub UpdateSize()
            VirtualListSize = If(_source Is Nothing, 0, Math.Max(0, _source.GetObjectCount()))
            Invalidate()
        End Sub

        ''' <summary>
        ''' Takes the row count from the data source again and sorts (or groups) by the last sort.
        ''' </summary>
        Public Overrides Sub BuildList(shouldPreserveState As Boolean)
            UpdateSize()
            MyBase.BuildList(shouldPreserveState)
        End Sub

        Protected Friend Overrides Sub ApplySort()
            If ShowGroups AndAlso GroupingStrategy IsNot Nothing Then
                GroupingStrategy.GetGroups(New GroupingParameters(LastSortColumn, LastSortOrder))
            Else
                _source.Sort(LastSortColumn, LastSortOrder)
            End If
            UpdateSize()
        End Sub

        Protected Overrides Sub OnRetrieveVirtualItem(e As RetrieveVirtualItemEventArgs)
            e.Item = MakeItem(_source.GetNthObject(e.ItemIndex))
            MyBase.OnRetrieveVirtualItem(e)
        End Sub

        Protected Overrides Sub OnCacheVirtualItems(e As CacheVirtualItemsEventArgs)
            If ShowGroups AndAlso GroupingStrategy IsNot Nothing Then
                GroupingStrategy.CacheHint(GroupingStrategy.GetGroup(e.StartIndex), e.StartIndex, GroupingStrategy.GetGroup(e.EndIndex), e.EndIndex)
            Else
                _source.PrepareCache(e.StartIndex, e.EndIndex)
            End If
            MyBase.OnCacheVirtualItems(e)
        End Sub

        ''' <summary>
        ''' Typing in the list finds the next row whose sort column (or first column) starts with the
        ''' typed text, wrapping round to the top.
        ''' </summary>
        Protected Overrides Sub OnSearchForVirtualItem(e As SearchForVirtualItemEventArgs)
            Dim column As OLVColumn = If(LastSortColumn, If(Columns.Count > 0, TryCast(Columns(0), OLVColumn), Nothing))
            If column IsNot Nothing AndAlso e.IsTextSearch Then
                e.Index = _source.SearchText(e.Text, e.StartIndex, GetItemCount() - 1, column)
                If e.Index = -1 AndAlso e.StartIndex > 0 Then e.Index = _source.SearchText(e.Text, 0, e.StartIndex - 1, column)
            End If
            MyBase.OnSearchForVirtualItem(e)
        End Sub
    End Class

End Namespace
