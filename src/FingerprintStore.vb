''' <summary>
''' The audio hash used when AcoustID is off: LoadFile hashes the decoded sound of a file with
''' MediaFileHasher, so files that differ only in their tags match. GetFingerprint returns the hash
''' of the last file loaded, or MediaFileHasher's failure marker.
''' </summary>
Friend Module FingerprintStore
    Private fingerprint As String = String.Empty

    Public Sub LoadFile(path As String)
        fingerprint = MediaFileHasher.ComputeFileHash(path)
    End Sub

    Public Function GetFingerprint() As String
        Return fingerprint
    End Function
End Module
