''' <summary>
''' Orders ListView items by a date column when sorting. Column 0 compares the item text, and any
''' other column compares that subitem's text, both parsed with CDate. Descending order negates the
''' result, and text that CDate cannot parse makes Compare throw.
''' </summary>
Public NotInheritable Class ListViewDateComparer
    Implements IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Public Sub New(ByVal Column As Integer, ByVal SortingOrder As SortOrder)
        ColumnToSort = Column
        OrderOfSort = SortingOrder
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim Result As Integer
        Dim ListviewX As ListViewItem = DirectCast(x, ListViewItem)
        Dim ListviewY As ListViewItem = DirectCast(y, ListViewItem)
        If ColumnToSort = 0 Then
            Result = DateTime.Compare(CDate(ListviewX.Text), CDate(ListviewY.Text))
        Else
            Result = DateTime.Compare(CDate(ListviewX.SubItems(ColumnToSort).Text), CDate(ListviewY.SubItems(ColumnToSort).Text))
        End If
        If OrderOfSort = SortOrder.Descending Then Result = -Result
        Return Result
    End Function
End Class
