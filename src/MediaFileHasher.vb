Imports NAudio.Wave
Imports System.Security.Cryptography

Friend Module MediaFileHasher

    ''' <summary>
    ''' This value defines the number of bytes read per block.
    ''' The MD5 is then calculated on these data blocks.
    ''' A value of 384,000 equals approximately 1 second of sound at CD quality.
    ''' </summary>
    Private ReadOnly MD5_BYTES_TO_MEASURE As Integer = 384000

    ''' <summary>
    ''' The failure marker the other hashes store, which the search leaves out of matching.
    ''' </summary>
    Private ReadOnly NO_TITLE_ERRONEOUS_TAGS As String = StringDecoder.Decode(-151144330)

    ''' <summary>
    ''' Calculates the MD5 of the given file.
    ''' </summary>
    ''' <param name="FilePath">Absolute path of the file.</param>
    ''' <returns>Calculated MD5 sum as hex string, or an error text on errors.</returns>
    Public Function ComputeFileHash(ByVal FilePath As String) As String
        Dim bytesRead As Integer
        Try
            ' MediaFoundationReader decodes the file to sound samples, so the hash covers the
            ' audio rather than the tags, and files differing only in tags match.
            Using oMediaFoundationReader As MediaFoundationReader = New MediaFoundationReader(FilePath)
            If IsNothing(oMediaFoundationReader) Then Return NO_TITLE_ERRONEOUS_TAGS
            ' The buffer holds two measure blocks: 2 × 384,000 = 768,000 bytes, about two seconds
            ' of CD-quality sound per read.
            Dim arrBytes(2 * MD5_BYTES_TO_MEASURE - 1) As Byte
            Dim bytesToRead As Integer = MD5_BYTES_TO_MEASURE - 1 + 1
            Dim totalBytesToRead As Integer = 2 * MD5_BYTES_TO_MEASURE
            Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
                ' The helper stores the byte count and returns it, so the loop ends when Read
                ' returns 0.
                While InlineAssignHelper(bytesRead, oMediaFoundationReader.Read(arrBytes, 0, totalBytesToRead)) > 0
                    md5.TransformBlock(arrBytes, 0, bytesRead, Nothing, 0)
                End While
                ' Finishing with an empty final block completes the hash so md5.Hash can be read.
                md5.TransformFinalBlock(New Byte(-1) {}, 0, 0)
                Return Format(md5.Hash)
            End Using
            End Using
        Catch
            ' Any failure, including an unreadable or unsupported file, returns this marker
            ' instead of throwing, so callers must check for it.
            Return NO_TITLE_ERRONEOUS_TAGS
        End Try
    End Function

    Private Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Returns the string representation of the MD5 hash
    ''' </summary>
    ''' <param name="data">MD5 hash as byte array</param>
    Private Function Format(ByRef data() As Byte) As String
        Dim sb As String = String.Empty
        ' An MD5 hash is 16 bytes, so the Byte loop index 0 to 15 fits.
        Dim loopTo As Byte = CByte(data.Length - 1)
        For i As Byte = 0 To loopTo
            sb &= String.Format("{0:x2}", data(i))
        Next
        Return sb
    End Function

End Module
