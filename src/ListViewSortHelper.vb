''' <summary>
''' Sorts a ListView by one column, choosing a comparer from the column's Tag string. Static locals
''' remember the last column and order across all calls and all ListViews. Picking the same column
''' index again flips the order, a different column resets it to Ascending, and refreshing reuses
''' the last order. An empty Tag either ends the call with the state untouched or, when
''' useDefaultTag is set, is filled with the decoded default kind. Assigning ListViewItemSorter
''' sorts the items immediately; clearing it afterwards keeps that order without re-sorting later
''' additions. An unrecognised Tag assigns no sorter but still updates the remembered state.
''' </summary>
Module ListViewSortHelper

    Friend Sub SortListViewColumn(ByVal targetList As ListView,
                  ByVal column As Integer,
                  ByVal refreshing As Boolean,
                  ByVal useDefaultTag As Boolean)
        Static lastColumn As Integer = -1
        Static lastOrder As SortOrder =
                           SortOrder.Ascending
        Dim newOrder As SortOrder

        'If we are refreshing, keep the current sort order.
        If refreshing = True Then
            newOrder = lastOrder
        Else
            If lastColumn = column Then
                If lastOrder = SortOrder.Ascending Then
                    newOrder = SortOrder.Descending
                Else
                    newOrder = SortOrder.Ascending
                End If
            Else
                newOrder = SortOrder.Ascending
            End If
        End If

        'Set the sort order for the column.
        If String.IsNullOrEmpty(CStr(targetList.Columns(
            column).Tag)) Then
            If useDefaultTag = False Then
                Return
            Else
                targetList.Columns(
                    column).Tag = StringDecoder.Decode(-151136499)
            End If
        End If

        Select Case targetList.Columns(
               column).Tag.ToString()
            Case StringDecoder.Decode(-151180879)
                targetList.
                               ListViewItemSorter =
                               New NumericColumnSorter(column, newOrder)

            Case StringDecoder.Decode(-151180913)
                targetList.
                               ListViewItemSorter =
                               New ListViewDateComparer(column, newOrder)

            Case StringDecoder.Decode(-151136499)
                targetList.
                               ListViewItemSorter =
                               New TextColumnSorter(column, newOrder)

            Case StringDecoder.Decode(-151136488)
                targetList.
                                  ListViewItemSorter =
                                  New ListViewItemComparer(column, newOrder)

        End Select

        'Store the new values.
        lastOrder = newOrder
        lastColumn = column

        targetList.ListViewItemSorter = Nothing
    End Sub

End Module
