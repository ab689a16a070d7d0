Imports System.Data.SQLite

Public Class ComparisonTests

    Private Shared Function Temp(bytes As Byte()) As String
        Dim p = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        File.WriteAllBytes(p, bytes)
        Return p
    End Function

    Private Shared Function Data(length As Integer) As Byte()
        Return Enumerable.Range(0, length).Select(Function(i) CByte(i Mod 251)).ToArray()
    End Function

    ' FilesIdentical holds only for the same bytes, over several blocks; a changed byte late in
    ' the file, a shorter file (also one that ends on a block's end) or a missing one fail; with only
    ' the second file changed, the first file's block held from the last call is used.
    <Fact>
    Public Sub FilesIdentical_ComparesBlocks()
        Dim bytes = Data(10000), late = Data(10000)
        late(9000) = 7
        Dim first = Temp(bytes)
        Assert.True(New FileComparer(first, Temp(bytes)).FilesIdentical())
        Assert.False(New FileComparer(first, Temp(late)).FilesIdentical())
        Assert.False(New FileComparer(first, Temp(Data(9999))).FilesIdentical())
        Assert.False(New FileComparer(Temp(Data(8192)), Temp(Data(4096))).FilesIdentical())
        Assert.False(New FileComparer(Temp({1, 2, 3}), Temp({1, 2, 3, 0})).FilesIdentical())
        Assert.False(New FileComparer(first, first & ".missing").FilesIdentical())
        Dim small As New FileComparer(Temp({1, 2, 3}), Temp({1, 2, 3}))
        Assert.True(small.FilesIdentical())
        small.SetSecondPath(Temp({1, 2, 4}))
        Assert.False(small.FilesIdentical())
        small.SetSecondPath(Temp({1, 2, 3}))
        Assert.True(small.FilesIdentical())
    End Sub

    ' IsWithinDifference counts the length gap and each differing byte as shares of the larger
    ' file (either order); a difference equal to the limit passes; a missing file fails.
    <Fact>
    Public Sub IsWithinDifference_SharesOfLargerFile()
        Dim full = Temp(Data(1024)), cut = Temp(Data(1000)), changed = Data(1024)
        For Each i In {3, 500, 1000, 1023} : changed(i) = 255 : Next
        Assert.True(New FileComparer(full, cut).IsWithinDifference(24 * 100 / 1024))
        Assert.False(New FileComparer(full, cut).IsWithinDifference(2.34))
        Assert.False(New FileComparer(cut, full).IsWithinDifference(2.34))
        Assert.True(New FileComparer(full, Temp(changed)).IsWithinDifference(4 * 100 / 1024))
        Assert.False(New FileComparer(Temp(changed), full).IsWithinDifference(0.39))
        Assert.True(New FileComparer(full, full).IsWithinDifference(0))
        Assert.False(New FileComparer(full, full & ".missing").IsWithinDifference(100))
    End Sub

    ' The edit distance ignores case and counts a swap of neighbours as one edit; lengths more
    ' than 3 apart give 99; strings past the table's size give 999.
    <Fact>
    Public Sub ComputeDistance_Rules()
        Assert.Equal(3, StringDistance.ComputeDistance("kitten", "sitting"))
        Assert.Equal(1, StringDistance.ComputeDistance("ab", "BA"))
        Assert.Equal(3, StringDistance.ComputeDistance("", "abc"))
        Assert.Equal(99, StringDistance.ComputeDistance("a", "abcde"))
        Assert.Equal(999, StringDistance.ComputeDistance(New String("x"c, 1001), New String("y"c, 1001)))
    End Sub

    ' The program's SQL functions answer through a real SQLite connection. ISRAW and GETFILETYPE
    ' only have to answer: their results rest on a hidden extension marker and the Windows shell.
    <Fact>
    Public Sub SqlFunctions_ThroughSQLite()
        Dim unused = GetType(FileComparer)
        Using c As New SQLiteConnection("Data Source=:memory:")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = "SELECT FUZZY('Ab-c','abc'), FUZZY('kitten','sitting'), FUZZY('abcdef','uvwxyz'), FUZZY(NULL,'a'), " &
                    "FUZZYM('a--b--c--d','abcd'), 'x-12' REGEXP '^x-\d+$', 'abc' REGEXP '(', GEONEAR(0,0,1,0,112), GEONEAR(0,0,1,0,111), " &
                    "GEONEAR('north',0,1,0,112), FOLDERDEPTH('x','two'), FOLDERDEPTH(NULL,1), FOLDERDEPTH('/Data/Music',1), ISRAW('a.cr2'), GETFILETYPE('a.txt')"
                Using r = cmd.ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal({1L, 1, 0, 0, 0, 1, 0, 1, 0, 0}, Enumerable.Range(0, 10).Select(Function(i) Convert.ToInt64(r(i))))
                    Assert.Equal("x", r(10))
                    Assert.True(r.IsDBNull(11))
                    Assert.EndsWith("music", CStr(r(12)))
                End Using
            End Using
        End Using
    End Sub

End Class
