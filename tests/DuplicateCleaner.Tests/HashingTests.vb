Public Class HashingTests

    Private Shared Function WriteTemp(content As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        File.WriteAllText(path, content)
        Return path
    End Function

    ' C2: content hashing, whole file and first part, and the failure marker for an unreadable file.
    <Fact>
    Public Sub FileHash_WholeAndFirstPart_AndMissingFile()
        Dim path = WriteTemp("same content")
        Dim failure = FileHashing.ComputeMd5FileHash(IO.Path.Combine(IO.Path.GetTempPath(), "missing-" & Guid.NewGuid().ToString("N")), 0)
        For Each algorithm In {1, 2, 3, 4}
            AppSettings.brs = algorithm
            Assert.NotEqual(failure, FileHashing.ComputeFileHash(path, 0))
            Assert.NotEqual(failure, FileHashing.ComputeFileHash(path, 4))
        Next
        AppSettings.brs = 1
        Assert.Equal(failure, FileHashing.ComputeFileHash(path & ".gone", 0))
    End Sub

End Class
