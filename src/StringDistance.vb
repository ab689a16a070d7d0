''' <summary>
''' Computes a case-insensitive edit distance between two strings, counting insertions, deletions,
''' substitutions and swaps of adjacent characters, in one module-level table of 1001 by 1001 cells.
''' When the lengths differ by more than 3 it returns 99 at once, and any exception gives 999.
''' </summary>
Module StringDistance
    Private firstLength As Integer
    Private secondLength As Integer
    Private distances(1000, 1000) As Integer

    Public Function ComputeDistance(first As String, second As String) As Integer
        Dim i As Integer
        Dim j As Integer

        Try
            firstLength = Len(first)
            secondLength = Len(second)

            ' A length gap above 3 returns 99 without filling the table: lengths 7 and 3 give 99.
            If firstLength - secondLength > 3 Then
                Return 99
            End If

            If firstLength - secondLength < -3 Then
                Return 99
            End If

            Dim cost As Integer
            Dim firstChar As String
            Dim secondChar As String

            ' Row 0 and column 0 hold the cost of building each prefix from nothing; every cell
            ' read later is written during this call.
            For i = 0 To firstLength
                distances(i, 0) = i
            Next

            For j = 0 To secondLength
                distances(0, j) = j
            Next

            first = first.ToLower
            second = second.ToLower

            For i = 1 To firstLength
                firstChar = first.Substring(i - 1, 1)

                For j = 1 To secondLength
                    secondChar = second.Substring(j - 1, 1)

                    If firstChar = secondChar Then
                        cost = 0
                    Else
                        cost = 1
                    End If

                    distances(i, j) = Math.Min(Math.Min(distances(i - 1, j) + 1, distances(i, j - 1) + 1), distances(i - 1, j - 1) + cost)

                    ' Swap check: for "ab" against "ba", cell (2,2) reaches 2 by the steps above,
                    ' and this line lowers it to cell (0,0) + 1 = 1.
                    If i > 1 And j > 1 AndAlso (first.Substring(i - 1, 1) = second.Substring(j - 2, 1) And first.Substring(i - 2, 1) = second.Substring(j - 1, 1)) Then
                        distances(i, j) = Math.Min(distances(i, j), distances(i - 2, j - 2) + cost)
                    End If
                Next
            Next

            Return distances(firstLength, secondLength)
        Catch ex As Exception
            ' A string longer than 1000 characters indexes past the table; that exception lands
            ' here and 999 is returned.
            Return 999
        End Try
    End Function
End Module
