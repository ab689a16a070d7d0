' Orders ListView items by reading one column's text as dates, for use as a ListView item sorter.
' Column 0 reads the item's own Text, and any other column reads SubItems(col). Descending flips
' the sign of Date.Compare. Text that CDate cannot parse throws during the sort.
Partial Public NotInheritable Class DateColumnComparer
    Implements IComparer
    Private col As Integer
    Private Direction As SortDirection

    Public Sub New(ByVal column As Integer, ByVal Direct As SortDirection)
        col = column
        Direction = Direct
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim returnVal As Integer

        Dim listviewX As ListViewItem = CType(x, ListViewItem)
        Dim listviewY As ListViewItem = CType(y, ListViewItem)

        If col = 0 Then
            returnVal = Date.Compare(CDate(listviewX.Text), CDate(listviewY.Text))
        Else
            returnVal = Date.Compare(CDate(listviewX.SubItems(col).Text),
                                     CDate(listviewY.SubItems(col).Text))
        End If

        If Direction = SortDirection.Descending Then
            returnVal *= -1
        End If

        Compare = returnVal
    End Function
End Class
