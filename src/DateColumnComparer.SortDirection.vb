Partial Public NotInheritable Class DateColumnComparer

    ''' <summary>
    ''' Two sort orders; unnumbered members make Ascending 0 and Descending 1.
    ''' </summary>
    Public Enum SortDirection
        Ascending
        Descending
    End Enum

End Class
