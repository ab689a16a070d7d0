''' <summary>
''' This class is an implementation of the 'IComparer' interface.
''' </summary>
Public NotInheritable Class ListViewItemComparer
    Implements IComparer


    ''' <summary>
    ''' Column to sort by
    ''' </summary>
    Private columnToSort As Integer
    ''' <summary>
    ''' Order in which to sort
    ''' </summary>
    Private orderOfSort As SortOrder

    ''' <summary>
    ''' Class constructor.  Initializes various elements
    ''' </summary>
    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        ' Store the column number
        columnToSort = column
        ' Store the sort order
        orderOfSort = order
    End Sub

    ''' <summary>
    ''' This method is inherited from the IComparer interface.  It compares the numeric values stored in the tags of the two objects passed.
    ''' </summary>
    ''' <param name="x">First object to be compared</param>
    ''' <param name="y">Second object to be compared</param>
    ''' <returns>The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive if 'x' is greater than 'y'</returns>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Int32

        ' Cast the objects to be compared to ListViewItem objects
        Dim itemX As ListViewItem = x
        ' This implicit cast throws if either argument is not a ListViewItem.
        Dim itemY As ListViewItem = y

        ' Compare the two items
        If columnToSort = 0 Then
            ' Column 0 reads the Tag of the item itself, not of a subitem. CDec turns a missing
            ' Tag into 0 and throws on a Tag that is not numeric.
            result = Decimal.Compare(CDec(itemX.Tag), CDec(itemY.Tag))
        Else
            ' Both rows must have a subitem at columnToSort, or the index throws.
            result = Decimal.Compare(CDec(itemX.SubItems(columnToSort).Tag), CDec(itemY.SubItems(columnToSort).Tag))
        End If
        ' Determine whether the sort order is descending
        If orderOfSort = SortOrder.Descending Then
            ' Invert the value returned by the comparison
            result *= -1
        End If

        ' Decimal.Compare returns only -1, 0 or 1, so the descending negation cannot overflow.
        Return result

    End Function

End Class
