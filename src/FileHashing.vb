' Computes digests of files and of text and renders each digest as a string built one byte at a
' time. ComputeFileHash picks one of four file-hash functions from the shared AppSettings.brs
' value. Each file-hash function opens the file read-only, falling back to FileOpener.bup when a
' direct open throws. It then hashes either a leading chunk or the whole stream and formats the
' digest bytes in order. File hashing does not throw to the caller, because any failure yields one
' fixed decoded string instead. The two text functions hash the string's bytes in the system
' default encoding.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Module FileHashing

    ''' <summary>
    ''' The algorithm comes from AppSettings.brs: 2 gives SHA-1, 3 gives SHA-256 and 4 gives
    ''' SHA-512. Any other value, including 0 or 1, falls through to MD5. byteCount is passed on
    ''' unchanged, so every algorithm follows the same rules for partial and whole-file hashing.
    ''' </summary>
    Public Function ComputeFileHash(ByVal fileName As String,
                   ByVal byteCount As Integer) As String
        If AppSettings.brs = 2 Then
            Return ComputeSha1FileHash(fileName, byteCount)
        ElseIf AppSettings.brs = 3 Then
            Return ComputeSha256FileHash(fileName, byteCount)
        ElseIf AppSettings.brs = 4 Then
            Return ComputeSha512FileHash(fileName, byteCount)
        End If
        Return ComputeMd5FileHash(fileName, byteCount)
    End Function

    Public Function ComputeSha1FileHash(ByVal fileName As String,
                       ByVal byteCount As Integer) As String
        Dim hash As String = String.Empty
        Try
            Dim stream As FileStream
            Try
                ' FileShare.Read lets other readers keep the file open while it is hashed. If this
                ' open throws for any reason, the catch retries through FileOpener.bup with a
                ' decoded prefix placed before the same name, using the same mode, access and
                ' share flags.
                stream = New FileStream(fileName, FileMode.Open,
                                           FileAccess.Read, FileShare.Read)
            Catch
                stream = FileOpener.bup(
                                    StringDecoder.Decode(-151143747) &
                                    fileName, FileMode.Open,
                                    FileAccess.Read,
                                    FileShare.Read)
            End Try
            Dim digest As Byte()
            Using stream
            Using hasher As SHA1Managed = New SHA1Managed()
                ' A positive byteCount hashes only the start of the file. A single Read may return
                ' fewer bytes than asked, and the digest covers exactly bytesRead bytes. For
                ' example, with byteCount 4096 and a 1000-byte file, the hash is of those 1000
                ' bytes.
                If byteCount > 0 Then
                    Dim buffer As Byte() = New [Byte](byteCount - 1) {}
                    Dim bytesRead As Integer = stream.
                                                    Read(buffer, 0, byteCount)
                    digest = hasher.ComputeHash(buffer, 0, bytesRead)
                Else
                    ' A zero or negative byteCount hashes the stream from its current position to
                    ' the end.
                    digest =
                                                hasher.ComputeHash(CType(stream, Stream))
                End If
            End Using
            End Using
            stream.Close()
            stream.Dispose()

            ' A Byte counter is enough because a digest here is at most 64 bytes long, in the
            ' SHA-512 case. Each byte is formatted with the same decoded pattern and appended in
            ' order.
            Dim index As Byte
            For index = 0 To digest.Length - 1
                hash +=
                                String.Format(
                                 StringDecoder.Decode(-151182785),
                                                  digest(index))
            Next
            Return hash
        Catch
            Return StringDecoder.Decode(-151144330)
        End Try
    End Function

    Public Function ComputeSha256FileHash(ByVal fileName As String,
                       ByVal byteCount As Integer) As String
        Dim hash As String = String.Empty
        Try
            Dim stream As FileStream
            Try
                stream = New FileStream(fileName, FileMode.Open,
                                           FileAccess.Read, FileShare.Read)
            Catch
                stream = FileOpener.bup(
                                    StringDecoder.Decode(-151143747) &
                                    fileName, FileMode.Open,
                                    FileAccess.Read,
                                    FileShare.Read)
            End Try
            Dim digest As Byte()
            Using stream
            Using hasher As SHA256Managed = New SHA256Managed()
                If byteCount > 0 Then
                    ' The buffer is allocated at the full byteCount size, so a large byteCount
                    ' costs that much memory even when the file is small.
                    Dim buffer As Byte() = New [Byte](byteCount - 1) {}
                    Dim bytesRead As Integer = stream.
                                                    Read(buffer, 0, byteCount)
                    digest = hasher.ComputeHash(buffer, 0, bytesRead)
                Else
                    digest =
                                                hasher.ComputeHash(CType(stream, Stream))
                End If
            End Using
            End Using
            stream.Close()
            stream.Dispose()

            Dim index As Byte
            For index = 0 To digest.Length - 1
                hash +=
                                String.Format(
                                 StringDecoder.Decode(-151182785),
                                                  digest(index))
            Next
            Return hash
        Catch
            Return StringDecoder.Decode(-151144330)
        End Try
    End Function

    Public Function ComputeSha512FileHash(ByVal fileName As String,
                       ByVal byteCount As Integer) As String
        Dim hash As String = String.Empty
        Try
            Dim stream As FileStream
            Try
                stream = New FileStream(fileName, FileMode.Open,
                                           FileAccess.Read, FileShare.Read)
            Catch
                stream = FileOpener.bup(
                                    StringDecoder.Decode(-151143747) &
                                    fileName, FileMode.Open,
                                    FileAccess.Read,
                                    FileShare.Read)
            End Try
            Dim digest As Byte()
            Using stream
            Using hasher As SHA512Managed = New SHA512Managed()
                If byteCount > 0 Then
                    Dim buffer As Byte() = New [Byte](byteCount - 1) {}
                    Dim bytesRead As Integer = stream.
                                                    Read(buffer, 0, byteCount)
                    digest = hasher.ComputeHash(buffer, 0, bytesRead)
                Else
                    digest =
                                                hasher.ComputeHash(CType(stream, Stream))
                End If
            End Using
            End Using
            stream.Close()
            stream.Dispose()

            Dim index As Byte
            For index = 0 To digest.Length - 1
                hash +=
                                String.Format(
                                 StringDecoder.Decode(-151182785),
                                                  digest(index))
            Next
            Return hash
        Catch
            Return StringDecoder.Decode(-151144330)
        End Try
    End Function

    Public Function ComputeMd5FileHash(ByVal fileName As String,
                       ByVal byteCount As Integer) As String
        Try
            Dim stream As FileStream
            Try
                stream = New FileStream(fileName, FileMode.Open,
                                           FileAccess.Read, FileShare.Read)
            Catch
                stream = FileOpener.bup(
                                    StringDecoder.Decode(-151143747) &
                                    fileName, FileMode.Open,
                                    FileAccess.Read,
                                    FileShare.Read)
            End Try

            Dim digest As Byte()
            Using stream
            ' MD5 is obtained through MD5.Create. Here the stream is closed inside the Using
            ' blocks, before the digest bytes are formatted.
            Using hasher As MD5 = MD5.Create()
                If byteCount > 0 Then
                    Dim buffer As Byte() = New [Byte](byteCount - 1) {}
                    Dim bytesRead As Integer = stream.
                                                    Read(buffer, 0, byteCount)
                    digest = hasher.ComputeHash(buffer, 0, bytesRead)
                Else
                    digest =
                                                hasher.ComputeHash(CType(stream, Stream))
                End If
                stream.Close()
                stream.Dispose()
            End Using
            End Using

            Dim hash As String = String.Empty
            Dim index As Byte
            For index = 0 To digest.Length - 1
                hash +=
                                String.Format(
                                 StringDecoder.Decode(-151182785),
                                                  digest(index))
            Next
            Return hash
        Catch
            Return StringDecoder.Decode(-151144330)
        End Try
    End Function

    ''' <summary>
    ''' The text is turned into bytes with Encoding.Default, which on .NET Framework is the system
    ''' ANSI code page. The same text can therefore produce different digests on machines with
    ''' different code pages. A null text makes GetBytes throw, and nothing here catches it.
    ''' </summary>
    Public Function ComputeSha1Text(ByVal text As String) As String
        Dim digest As Byte() = SHA1.Create().ComputeHash(Encoding.
                                      [Default].
                                      GetBytes(text))

        Dim builder As StringBuilder = New StringBuilder()
        Dim index As Integer
        ' SHA-1 yields 20 digest bytes, so 20 formatted pieces are appended, each using the same
        ' decoded format string.
        For index = 0 To digest.Length - 1
            builder.
                                Append(
                                digest(index).ToString(
                                    StringDecoder.Decode(-151182838)))
        Next

        Return builder.ToString()
    End Function

    Public Function ComputeSha256Text(ByVal text As String) As String
        ' This uses the same encoding and formatting as ComputeSha1Text, but SHA-256 produces 32
        ' digest bytes to format.
        Dim digest As Byte() = SHA256.Create().ComputeHash(Encoding.
                                      [Default].
                                      GetBytes(text))

        Dim builder As StringBuilder = New StringBuilder()
        Dim index As Integer
        For index = 0 To digest.Length - 1
            builder.
                                Append(
                                digest(index).ToString(
                                    StringDecoder.Decode(-151182838)))
        Next

        Return builder.ToString()
    End Function

End Module
