Public NotInheritable Class NumericColumnSorter
    Implements IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Public Sub New(ByVal Column As Integer, ByVal SortingOrder As SortOrder)
        ColumnToSort = Column
        OrderOfSort = SortingOrder
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        ' SubItems(0) is the item's own Text. Val reads the leading number of the cell, so an empty
        ' cell counts as 0.
        Dim Result As Integer = Val(DirectCast(x, ListViewItem).SubItems(ColumnToSort).Text).CompareTo(Val(DirectCast(y, ListViewItem).SubItems(ColumnToSort).Text))
        ' Any order other than Descending, including None, sorts ascending.
        If OrderOfSort = SortOrder.Descending Then Result = -Result
        Return Result
    End Function
End Class
