' Decides whether two files are byte-for-byte identical, or whether they differ by no more than a
' given percentage of their bytes. Both paths are held in fields. Between FilesIdentical calls the
' class keeps the first file's opening block and its length, so repeated checks against one first
' file can skip reopening it when the second file fits in one block. SetFirstPath clears that
' cache, and so does IsWithinDifference, because it reuses firstBuffer for its own reads. Any
' failure to open or read makes both checks return False.
Imports System.Runtime.InteropServices

Public NotInheritable Class FileComparer

    Private firstPath As String
    Private secondPath As String

    ''' <summary>
    ''' Both sizes are byte counts. compareBlockSize also decides when the cached first block can be
    ''' reused: a second file longer than it forces the first file to be read again.
    ''' </summary>
    Private ReadOnly compareBlockSize As Integer = 4096
    Private ReadOnly differenceBlockSize As Integer = 4096

    ''' <summary>
    ''' True only when firstBuffer holds the whole file at firstPath, so FilesIdentical may compare
    ''' against it without reopening that file.
    ''' </summary>
    Private firstLoaded As Boolean

    ' Length of the first file, kept alongside the cached block.
    Private firstFileLength As Long

    'this byte array stores the first file as we go through it a chunk at a time
    Private firstBuffer As Byte()

    ''' <summary>
    ''' Native byte comparison from the C runtime. It returns 0 when the first p2 bytes of both
    ''' arrays are equal, and 0 is the only result the caller tests.
    ''' </summary>
    <DllImport("msvcrt.dll", EntryPoint:="memcmp", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function CompareMemory(ByVal p0 As Byte(), ByVal p1 As Byte(), ByVal p2 As UIntPtr) As Integer
    End Function

    ''' <summary>
    ''' firstLoaded starts False, so the first FilesIdentical call always reads the first file.
    ''' </summary>
    Public Sub New(ByVal firstFile As String, ByVal secondFile As String)
        firstPath = firstFile
        secondPath = secondFile
        firstLoaded = False
    End Sub

    Public Sub New()
    End Sub

    Public Function GetFirstPath() As String
        Return firstPath
    End Function

    ''' <summary>
    ''' Changing the first path makes the cached block invalid. SetSecondPath leaves the cache alone
    ''' because the cache only describes the first file.
    ''' </summary>
    Public Sub SetFirstPath(ByVal value As String)
        firstPath = value
        firstLoaded = False
    End Sub

    Public Function GetSecondPath() As String
        Return secondPath
    End Function

    Public Sub SetSecondPath(ByVal value As String)
        secondPath = value
    End Sub

    ''' <summary>
    ''' Returns True when both files have the same length and every compared block matches. Blocks
    ''' of up to 4096 bytes are read from both files in step.
    ''' </summary>
    Public Function FilesIdentical() As Boolean

        Dim blockLength As Integer

        Dim secondStream As IO.FileStream = Nothing

        Dim firstStream As IO.FileStream = Nothing

        Dim isEqual As Boolean

        Dim secondBuffer As Byte()

        Dim usingCached As Boolean

        Try

            Try
                secondStream = New IO.FileStream(secondPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Catch
                ' If the plain open throws, the path is tried again through FileOpener with a
                ' decoded prefix in front. If that also throws, the outer Catch returns False.
                secondStream = FileOpener.OpenStream(StringDecoder.Decode(-151143747) & secondPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            End Try

            firstStream = Nothing
            isEqual = True

            blockLength = compareBlockSize
            usingCached = True
            'if we haven't yet opened the first file and saved it then do so now
            'also read it again if the second file is longer than one block
            If firstLoaded = False Or secondStream.Length > compareBlockSize Then

                Try
                    firstStream = New IO.FileStream(firstPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

                Catch
                    firstStream = FileOpener.OpenStream(StringDecoder.Decode(-151143747) & firstPath, IO.FileMode.Open, IO.FileAccess.Read,
                                 IO.FileShare.Read)
                End Try

                ReDim firstBuffer(blockLength - 1)
                firstStream.Read(firstBuffer, 0, blockLength)
                ' The length is saved here because a cached call never opens firstStream, yet the
                ' final length check still needs this value.
                firstFileLength = firstStream.Length
                usingCached = False

            End If

            ReDim secondBuffer(blockLength - 1)

            blockLength = secondStream.Read(secondBuffer, 0, blockLength)

            Do Until blockLength = 0

                isEqual = (CompareMemory(firstBuffer, secondBuffer, New UIntPtr(CUInt(firstBuffer.Length))) = 0)

                ' The first block that differs ends the loop. Otherwise both streams advance by
                ' the same count, since the first file is read using the length the second stream
                ' just returned.
                If isEqual = False Then Exit Do
                If usingCached = False Then firstStream.Read(firstBuffer, 0, blockLength)
                blockLength = secondStream.Read(secondBuffer, 0, blockLength)

            Loop

            ' Matching blocks alone are not enough. Files of different length are never reported
            ' identical, for example a 4096-byte file against a 4100-byte one.
            If secondStream.Length <> firstFileLength Then isEqual = False
            ' The cache stays valid after a cached call, or when the first file fits in one block.
            ' A 3000-byte first file sets it True; a 9000-byte one sets it False.
            firstLoaded = usingCached OrElse firstFileLength <= compareBlockSize
            ' On a cached call firstStream is Nothing, so it is closed only when it was opened
            ' here.
            If usingCached = False Then firstStream.Close()
            secondStream.Close()

            secondStream.Dispose()

            Return isEqual

        Catch
            If firstStream IsNot Nothing Then firstStream.Close()
            If secondStream IsNot Nothing Then secondStream.Close()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns True when the percentage of differing bytes, measured against the longer file, is no
    ''' more than maxDifference.
    ''' </summary>
    Public Function IsWithinDifference(ByVal maxDifference As Double) As Boolean
        Dim firstRead As Integer
        Dim secondRead As Integer

        Dim firstStream As IO.FileStream = Nothing
        Dim secondStream As IO.FileStream = Nothing

        Dim firstLength As Long
        Dim secondLength As Long

        Dim bytePercent As Double
        Dim position As Integer

        Dim difference As Double

        Try

            Try
                firstStream = New IO.FileStream(firstPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Catch
                firstStream = FileOpener.OpenStream(StringDecoder.Decode(-151143747) & firstPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            End Try
            Try
                secondStream = New IO.FileStream(secondPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Catch
                secondStream = FileOpener.OpenStream(StringDecoder.Decode(-151143747) & secondPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            End Try


            firstLength = firstStream.Length
            secondLength = secondStream.Length

            firstRead = differenceBlockSize
            secondRead = differenceBlockSize

            ' Reusing firstBuffer here overwrites the block that FilesIdentical cached. Clearing
            ' the flag makes the next identity check read the first file again.
            firstLoaded = False
            firstBuffer = New Byte(firstRead - 1) {}
            Dim secondBuffer As Byte() = New Byte(secondRead - 1) {}

            '1/number of bytes = percentage change
            difference = 0
            ' The size gap counts as fully different bytes. Example: for files of 1000 and 800
            ' bytes, bytePercent is 0.1 and difference starts at 200 * 0.1 = 20. Each mismatched
            ' byte in the shared range then adds 0.1 more.
            If firstLength > secondLength Then

                'work out the ratio and add on the amount beyond the end of the bigger file
                bytePercent = 100 / firstLength
                difference = (firstLength - secondLength) * bytePercent

            ElseIf firstLength < secondLength Then
                bytePercent = 100 / secondLength
                difference = (secondLength - firstLength) * bytePercent
            Else
                ' For two empty files, 100 / 0 gives positive infinity rather than an error. No
                ' bytes are read in that case, so difference stays 0.
                bytePercent = 100 / firstLength


            End If


            firstRead = firstStream.Read(firstBuffer, 0, firstRead)
            secondRead = secondStream.Read(secondBuffer, 0, secondRead)


            ' Only the overlapping bytes of each pair of reads are compared. The loop ends when
            ' either file runs out.
            Do Until firstRead = 0 Or secondRead = 0

                For position = 0 To Math.Min(firstRead, secondRead) - 1
                    If firstBuffer(position) <> secondBuffer(position) Then
                        difference += bytePercent
                    End If
                Next


                ' Stopping early is enough to decide the result, because difference only grows. In
                ' the 1000/800 example with maxDifference 25, the 51st mismatch raises difference
                ' to 25.1 and ends the loop.
                If difference > maxDifference Then Exit Do

                firstRead = firstStream.Read(firstBuffer, 0, firstRead)
                secondRead = secondStream.Read(secondBuffer, 0, secondRead)
            Loop

            firstStream.Close()
            secondStream.Close()

            firstStream.Dispose()
            secondStream.Dispose()

            'check the percentage

            If difference > maxDifference Then
                Return False
            Else
                Return True
            End If
        Catch
            ' Any exception, including a failed open through both routes, ends up here and is
            ' reported as not within the difference.
            If firstStream IsNot Nothing Then firstStream.Close()
            If secondStream IsNot Nothing Then secondStream.Close()
            Return False

        End Try

    End Function

End Class
