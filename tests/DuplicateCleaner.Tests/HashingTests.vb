Public Class HashingTests

    ' The content hash takes the algorithm AppSettings.brs picks (2 SHA-1, 3 SHA-256, 4 SHA-512,
    ' any other MD5); the hex format is a hidden string, so the text shows one format placeholder
    ' per digest byte. A file that cannot be read gives the failure marker.
    <Fact>
    Public Sub FileHash_AlgorithmBySetting_AndFailureMarker()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        File.WriteAllText(path, "same content")
        Dim before = AppSettings.brs
        For Each pick In {({0, 16}), ({2, 20}), ({3, 32}), ({4, 64})}
            AppSettings.brs = pick(0)
            Assert.Equal(String.Concat(Enumerable.Repeat(StringDecoder.Decode(-151182785), pick(1))), FileHashing.ComputeFileHash(path, 0))
            Assert.Equal(StringDecoder.Decode(-151144330), FileHashing.ComputeFileHash(path & ".gone", 0))
        Next
        AppSettings.brs = before
    End Sub

End Class
