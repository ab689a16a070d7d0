''' <summary>
''' Finds folders whose contents match by building a hash for each folder from its subfolders and
''' files, then gives a group number to every folder that shares its hash with another.
''' RefreshDuplicateGroups opens the shared connection and sizes folderHashes and folderSizes by
''' AppSettings.MaxFolderId. It then calls the recursive HashFolder for each row of a folder query,
''' and HashFolder fills both arrays through the shared fileCommand. SaveDuplicateGroups writes the
''' arrays back, numbers runs of equal hashes, and passes group numbers on to rows whose paths fall
''' under a grouped path. LoadFileEntries stands apart: it opens its own connection and turns query
''' rows into FileTreeHelper.FileNode entries.
''' </summary>
Module HashCacheDatabase
    ''' <summary>
    ''' Indexed by folder id from 0 to AppSettings.MaxFolderId; a slot stays Nothing unless
    ''' HashFolder produced a non-empty hash for that id.
    ''' </summary>
    Private folderHashes() As String
    Private folderSizes() As Decimal
    ''' <summary>
    ''' Number of groups found by the last SaveDuplicateGroups run; RefreshDuplicateGroups returns
    ''' it even when a run fails part way.
    ''' </summary>
    Private groupCount As Integer
    ''' <summary>
    ''' Shared by RefreshDuplicateGroups and every recursive HashFolder call; each call opens and
    ''' closes its reader on this command only after all its recursive calls have returned, so no
    ''' two readers on it overlap.
    ''' </summary>
    Private fileCommand As SQLite.SQLiteCommand
    ''' <summary>
    ''' Opened by RefreshDuplicateGroups; HashFolder and SaveDuplicateGroups rely on it being open.
    ''' </summary>
    Private connection As SQLite.SQLiteConnection

    ''' <summary>
    ''' Any exception is caught with no message, and the connection is closed in Finally; the
    ''' returned count is then whatever groupCount held, possibly from an earlier call.
    ''' </summary>
    Public Function RefreshDuplicateGroups() As Integer
        Try
            connection = New SQLite.SQLiteConnection(Database.ConnectionString)
            connection.Open()

            ' The count is read from the database only when the setting is 0. ResetState sets it to 0
            ' for each new scan, whose folder ids start again.
            If AppSettings.MaxFolderId = 0 Then
                Using countCommand As New SQLite.SQLiteCommand(StringDecoder.Decode(-151179075), connection)
                    Using countReader As SQLite.SQLiteDataReader = countCommand.ExecuteReader
                        If countReader.Read Then
                            ' The value read here sizes both arrays below, so it must be at least
                            ' the largest folder id HashFolder meets; a larger id throws
                            ' IndexOutOfRangeException into the empty Catch.
                            AppSettings.MaxFolderId = CInt(countReader(0))
                        End If

                        countReader.Close()
                    End Using
                End Using
            End If

            ' ReDim gives MaxFolderId + 1 fresh slots, indexes 0 to MaxFolderId, so hashes and
            ' sizes from a previous run are dropped.
            ReDim folderHashes(AppSettings.MaxFolderId)
            ReDim folderSizes(AppSettings.MaxFolderId)

            fileCommand = connection.CreateCommand
            fileCommand.CommandText = StringDecoder.Decode(-151179105)
            ' This statement runs on its own before hashing; fileCommand is then replaced by a
            ' fresh command for HashFolder.
            fileCommand.ExecuteNonQuery()

            fileCommand = connection.CreateCommand
            Using folderCommand As New SQLite.SQLiteCommand(StringDecoder.Decode(-151177384), connection)
                Using folderReader As SQLite.SQLiteDataReader = folderCommand.ExecuteReader
                    Do While folderReader.Read
                        ' HashFolder's return value is dropped here; its results reach
                        ' SaveDuplicateGroups only through folderHashes and folderSizes.
                        HashFolder(CInt(folderReader(0)))
                    Loop

                    folderReader.Close()
                End Using
            End Using

            fileCommand.Dispose()
            ' Must run before the connection is closed, since it works on the same connection.
            SaveDuplicateGroups()

            connection.Close()
        Catch
        Finally
            If connection IsNot Nothing Then connection.Close()
        End Try

        Return groupCount
    End Function

    ''' <summary>
    ''' Hash and total size of one folder, handed from each HashFolder call up to its caller.
    ''' </summary>
    Public Structure FolderHashResult
        Public Hash As String
        Public Size As Decimal
    End Structure

    ''' <summary>
    ''' Depth-first: a folder's hash is built from the hashes of all its subfolders, so children are
    ''' hashed first and their sizes summed in.
    ''' </summary>
    Private Function HashFolder(ByVal folderId As Integer) As FolderHashResult
        Dim totalSize As Decimal = 0
        Dim result As FolderHashResult

        Dim childHashes = New List(Of String)

        ' Each row's first column is a subfolder id, recursed into before this folder's own file
        ' rows are read.
        Using childCommand As New SQLite.SQLiteCommand(StringDecoder.Decode(-151177470) & folderId, connection)
            Using childReader As SQLite.SQLiteDataReader = childCommand.ExecuteReader
                Do While childReader.Read
                    ' result is reused: here it holds each child's value, and below it is
                    ' overwritten with this folder's own value.
                    result = HashFolder(CInt(childReader(0)))
                    totalSize += result.Size
                    childHashes.Add(result.Hash)
                Loop

                childReader.Close()
            End Using
        End Using

        fileCommand.CommandText = StringDecoder.Decode(-151177270) & folderId & StringDecoder.Decode(-151177296)
        Dim fileIds As System.Text.StringBuilder = New System.Text.StringBuilder
        Using fileReader As SQLite.SQLiteDataReader = fileCommand.ExecuteReader
            Do While fileReader.Read
                ' A first column below 1 ends the list: folderId is appended in its place and that
                ' row's size is not added. For folder 12 with rows 5 then 0, the text becomes
                ' "5,12".
                If CInt(fileReader(0)) < 1 Then
                    fileIds.Append(folderId)
                    Exit Do
                End If

                ' Every value is followed by a comma, so rows 5, 8 and 9 give "5,8,9,".
                fileIds.Append(fileReader(0))
                fileIds.Append(","c)
                totalSize += CDec(fileReader(1))
            Loop

            fileReader.Close()
        End Using

        If fileIds.Length > 0 Then
            childHashes.Add(fileIds.ToString)
        End If

        Dim combined As System.Text.StringBuilder = New System.Text.StringBuilder
        ' Pieces are joined in the order the queries returned them, so the same children read in
        ' another order give a different hash; empty child hashes add nothing.
        For Each childHash As String In childHashes
            If childHash <> String.Empty Then
                combined.Append(childHash)
            End If
        Next

        If combined.Length > 0 Then
            ' Only a non-empty combined text gives a stored hash. A folder with no files and no
            ' hashed children returns an empty hash and leaves its slot Nothing, though its size
            ' still passes up.
            result.Hash = FileHashing.ComputeSha1Text(combined.ToString)
            result.Size = totalSize
            folderHashes(folderId) = result.Hash
            folderSizes(folderId) = totalSize
        Else
            result.Hash = String.Empty
            result.Size = totalSize
        End If

        Return result
    End Function

    ''' <summary>
    ''' Works in three transactions with one statement between them: it writes the hashes, numbers
    ''' the groups of equal hashes, then spreads those numbers to rows nested under a grouped path.
    ''' </summary>
    Private Sub SaveDuplicateGroups()
        Dim transaction As SQLite.SQLiteTransaction = connection.BeginTransaction
        Dim command As SQLite.SQLiteCommand = connection.CreateCommand
        command.CommandText = StringDecoder.Decode(-151177320)

        ' Three unnamed parameters, filled in order: size, hash, folder id.
        command.Parameters.Add(command.CreateParameter)
        command.Parameters.Add(command.CreateParameter)
        command.Parameters.Add(command.CreateParameter)

        For folderId As Integer = 0 To UBound(folderHashes)
            ' A slot left Nothing compares equal to String.Empty in Visual Basic, so folders
            ' without a hash are not written.
            If folderHashes(folderId) <> String.Empty Then
                command.Parameters(0).Value = folderSizes(folderId)
                command.Parameters(1).Value = folderHashes(folderId)
                command.Parameters(2).Value = folderId
                command.ExecuteNonQuery()
            End If
        Next

        transaction.Commit()
        Dim clearGroups = True
        Dim groupMap = New Dictionary(Of Integer, Integer)
        groupCount = 0

        command = connection.CreateCommand
        command.CommandText = StringDecoder.Decode(-151177637)

        Dim startGroup = True
        Dim inGroup = False
        Dim updatedCount = 0
        Dim hashReader As SQLite.SQLiteDataReader = command.ExecuteReader
        Using hashReader
            ' Matches are found only between neighbouring rows, so the query must return equal
            ' hashes next to each other. Rows (3,A), (7,A), (9,A), (4,B), (8,C), (11,C) put 3, 7
            ' and 9 in group 1 and 8 and 11 in group 2; 4 has no match and stays out of groupMap.
            If hashReader.Read Then
                Dim previousId As Integer = CInt(hashReader(StringDecoder.Decode(-151144406)))
                Dim previousHash As String = CStr(hashReader(StringDecoder.Decode(-151177497)))

                Do While hashReader.Read
                    Dim hashChanged As Boolean = False

                    If previousHash <> CStr(hashReader(StringDecoder.Decode(-151177497))) Then
                        hashChanged = True
                    End If

                    If hashChanged = False Then
                        ' startGroup raises the count only at the first match of a run, and
                        ' inGroup adds the run's first row, read one step earlier, exactly once.
                        ' An id met twice makes Add throw.
                        If startGroup Then groupCount += 1
                        If inGroup = False Then groupMap.Add(previousId, groupCount)
                        groupMap.Add(CInt(hashReader(StringDecoder.Decode(-151144406))), groupCount)

                        startGroup = False
                        inGroup = True
                    Else
                        inGroup = False
                        startGroup = True
                    End If

                    previousId = CInt(hashReader(StringDecoder.Decode(-151144406)))
                    previousHash = CStr(hashReader(StringDecoder.Decode(-151177497)))
                Loop
            End If
        End Using

        command.Dispose()
        If clearGroups = True Then
            ' This statement runs outside both transactions, after the reader above is closed and
            ' before the group numbers are written.
            Dim clearCommand = connection.CreateCommand

            Try
                clearCommand.CommandText = StringDecoder.Decode(-151177527)
                clearCommand.ExecuteNonQuery()
            Finally
                clearCommand.Dispose()
            End Try
        End If

        transaction = connection.BeginTransaction
        command = connection.CreateCommand
        command.CommandText = StringDecoder.Decode(-151177588)

        command.Parameters.Add(command.CreateParameter)
        command.Parameters.Add(command.CreateParameter)

        ' Parameter 0 takes the group number and parameter 1 the folder id; unmatched folders get
        ' no write here.
        For Each entry As KeyValuePair(Of Integer, Integer) In groupMap
            command.Parameters(0).Value = entry.Value
            command.Parameters(1).Value = entry.Key
            command.ExecuteNonQuery()
            updatedCount += 1
        Next

        transaction.Commit()

        transaction = connection.BeginTransaction
        Dim linkCommand = connection.CreateCommand
        linkCommand.CommandText = StringDecoder.Decode(-151177869)

        linkCommand.Parameters.Add(command.CreateParameter)
        linkCommand.Parameters.Add(command.CreateParameter)
        command = connection.CreateCommand
        command.CommandText = StringDecoder.Decode(-151177926)

        ' currentGroup stays -1 until a row's path fails the StartsWith test below.
        Dim currentGroup = -1
        Dim currentPath = StringDecoder.Decode(-151144330)
        Dim pathReader As SQLite.SQLiteDataReader = command.ExecuteReader

        Using pathReader
            Do While pathReader.Read
                ' A row whose path does not start with currentPath supplies its own group; later
                ' rows that do start with it take that group. Paths X\A (group 2), X\A\B (group 5)
                ' and X\D (group 3) link B to 2. This relies on each prefix arriving before the
                ' rows that extend it.
                If CStr(pathReader(StringDecoder.Decode(-151144386))).StartsWith(currentPath) = False Then
                    currentGroup = CInt(pathReader(StringDecoder.Decode(-151135915)))
                    currentPath = CStr(pathReader(StringDecoder.Decode(-151144386)))
                End If

                linkCommand.Parameters(0).Value = currentGroup
                linkCommand.Parameters(1).Value = CInt(pathReader(StringDecoder.Decode(-151144406)))
                linkCommand.ExecuteNonQuery()
            Loop
        End Using

        transaction.Commit()
        transaction.Dispose()
        linkCommand.Dispose()
        command.Dispose()
    End Sub

    ''' <summary>
    ''' Any exception shows a message box and returns Nothing, so callers must handle Nothing.
    ''' </summary>
    Public Function LoadFileEntries() As System.Collections.ArrayList
        Try
            Dim entries = New System.Collections.ArrayList

            Using folderConnection = New SQLite.SQLiteConnection(Database.ConnectionString)
                folderConnection.Open()
                Using listCommand As SQLite.SQLiteCommand = New SQLite.SQLiteCommand(folderConnection), detailCommand As SQLite.SQLiteCommand = New SQLite.SQLiteCommand(folderConnection)
                    listCommand.CommandText = StringDecoder.Decode(-151177812)

                    Using listReader As SQLite.SQLiteDataReader = listCommand.ExecuteReader
                        Do While listReader.Read
                            detailCommand.CommandText = StringDecoder.Decode(-151178203) & CStr(listReader(0)) & StringDecoder.Decode(-151178003)

                            Dim detailReader As SQLite.SQLiteDataReader = detailCommand.ExecuteReader
                            ' A list row becomes an entry only when its detail query returns at
                            ' least one row; the label is translated text 340, a separator and the
                            ' row's first column.
                            If detailReader.Read Then
                                Dim entry As New FileTreeHelper.FileNode(True, -1, AppSettings.Translate(340, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & CStr(listReader(0)), listReader(0), listReader(1), 1, -1, False, True, 0)
                                entries.Add(entry)
                            End If

                            ' Closed on every pass because detailCommand runs again for the next
                            ' row.
                            detailReader.Close()
                        Loop
                    End Using
                End Using
            End Using

            LoadFileEntries = entries
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151178102))
            LoadFileEntries = Nothing
        End Try

    End Function
End Module
