''' <summary>
''' Compares two ListViewItems by the text in one column, ignoring case under the current culture.
''' As an IComparer it can order a ListView's rows, ascending unless the order given is Descending.
''' </summary>
Public NotInheritable Class TextColumnSorter
    Implements IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Public Sub New(ByVal Column As Integer, ByVal SortingOrder As SortOrder)
        ColumnToSort = Column
        OrderOfSort = SortingOrder
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        ' SubItems(0) is the item's own Text. Case is ignored.
        Dim Result As Integer = String.Compare(DirectCast(x, ListViewItem).SubItems(ColumnToSort).Text, DirectCast(y, ListViewItem).SubItems(ColumnToSort).Text, StringComparison.CurrentCultureIgnoreCase)
        ' Only Descending negates the result, so both Ascending and None keep the ascending order.
        If OrderOfSort = SortOrder.Descending Then Result = -Result
        Return Result
    End Function
End Class
