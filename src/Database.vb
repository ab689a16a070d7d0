' Holds the program's SQLite access: it builds one connection string into shared fields, and every
' other member reads it. Most members open a short-lived connection inside Using blocks and run a
' single statement. Bulk writes use a shared set of fields instead. A Begin method opens
' batchConnection, starts batchTransaction and prepares batchCommand (and sometimes secondCommand)
' with its parameters. Execute or Insert methods then fill those parameters and run once per row,
' and CommitBatch followed by DisposeCommands ends the batch. BuildConnectionString must run
' first, because no member here sets ConnectionString otherwise.
Option Compare Text

Module Database

#Region "General"

    ''' <summary>
    ''' Read by every connection this module opens; it keeps its earlier value (Nothing at start) if
    ''' BuildConnectionString fails.
    ''' </summary>
    Public ConnectionString As String
    ''' <summary>
    ''' Owned by OpenConnection and CloseConnection only; the batch and per-call members here never
    ''' use it.
    ''' </summary>
    Public MainConnection As SQLite.SQLiteConnection
    ''' <summary>
    ''' Full database file path, assigned in BuildConnectionString and also used as the builder's
    ''' DataSource.
    ''' </summary>
    Public DatabasePath As String

#Region "Initialize"

    ''' <summary>
    ''' Composes the database path from the resolved data folder, decoded separator, file name and
    ''' suffix pieces, then sets version and password on a builder. It stores both the path and the
    ''' resulting connection string. Any exception only shows a message box, so callers cannot tell
    ''' from the return that ConnectionString was left unset.
    ''' </summary>
    Public Sub BuildConnectionString()
        Try
            Dim folder As String = AppUtils.ResolveDataFolder()
            If folder.StartsWith(StringDecoder.Decode(-151136791)) = True Then
                folder = StringDecoder.Decode(-151136791) & folder
            End If

            Dim builder As New SQLite.SQLiteConnectionStringBuilder
            ' Version 3 selects the SQLite 3 file format in the System.Data.SQLite connection
            ' string.
            builder.Version = 3
            Dim fileName As String = String.Empty
            fileName &= StringDecoder.Decode(-151187598)
            builder.Password = StringDecoder.Decode(-151187633)
            ' Built by plain string concatenation rather than Path.Combine, so every separator
            ' comes from the decoded pieces themselves.
            DatabasePath = folder & StringDecoder.Decode(-151187620) & fileName & StringDecoder.Decode(-151187673)
            builder.DataSource = DatabasePath
            ' Read only after DataSource, Password and Version are all set, so the stored string
            ' carries all three.
            ConnectionString = builder.ConnectionString
            ' Writes the resolved data source into the error log, so the path in use can be
            ' checked afterwards.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151187661) & builder.DataSource)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151187699) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Open succeeds. On failure it shows the exception message and returns
    ''' False, and MainConnection still refers to the connection object that failed to open.
    ''' </summary>
    Public Function OpenConnection() As Boolean
        Try
            MainConnection = New SQLite.SQLiteConnection(ConnectionString)
            MainConnection.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Requires OpenConnection to have assigned MainConnection first; with MainConnection still
    ''' Nothing, the Close call throws NullReferenceException.
    ''' </summary>
    Public Sub CloseConnection()
        MainConnection.Close()
        MainConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Opens its own connection, runs one decoded statement with ExecuteNonQuery and disposes both
    ''' objects through Using. Errors are shown in a message box and not rethrown, so the caller's
    ''' startup continues.
    ''' </summary>
    Public Sub RunStartupScript()
        Try
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Using command As SQLite.SQLiteCommand = connection.CreateCommand
                    command.CommandText = StringDecoder.Decode(-151187463)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151187548) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same one-statement pattern as RunStartupScript. A failure is shown with its own decoded
    ''' prefix and then swallowed.
    ''' </summary>
    Public Sub RunMigrationScript()
        Try
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Using command As SQLite.SQLiteCommand = connection.CreateCommand
                    command.CommandText = StringDecoder.Decode(-151187584)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151187941) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the startup and migration runners, this one has no Try. An open or execute failure
    ''' propagates to the caller, while the Using blocks still dispose the command and connection.
    ''' </summary>
    Public Sub RunCleanupScript()
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151187740)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Single decoded statement on a fresh connection; exceptions reach the caller.
    ''' </summary>
    Public Sub RunResetScript()
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151187775)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Single decoded statement on a fresh connection; exceptions reach the caller.
    ''' </summary>
    Public Sub RunArchiveScript()
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151187797)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Applies two Replace calls in sequence, so the second works on the output of the first;
    ''' swapping them can change the result. A Nothing argument throws NullReferenceException on the
    ''' first Replace.
    ''' </summary>
    Public Function EscapeText(text As String) As String
        text = text.Replace(StringDecoder.Decode(-151150304), StringDecoder.Decode(-151187783))
        text = text.Replace(StringDecoder.Decode(-151187792), StringDecoder.Decode(-151187832))
        Return text
    End Function

#End Region

#Region "Fill Transaction"

    ''' <summary>
    ''' Shared by every batch member. Each Begin method overwrites these fields, so only one batch
    ''' can be in progress at a time.
    ''' </summary>
    Private batchConnection As SQLite.SQLiteConnection
    Private batchTransaction As SQLite.SQLiteTransaction
    Private batchCommand As SQLite.SQLiteCommand
    ''' <summary>
    ''' Prepared only by BeginDualCommandBatch and BeginFlaggedBatch, and always on batchConnection,
    ''' so its writes join the same transaction as batchCommand.
    ''' </summary>
    Private secondCommand As SQLite.SQLiteCommand

    ''' <summary>
    ''' Opens the batch connection and transaction and prepares a command with one unnamed
    ''' positional parameter. There is no Try, so an open failure propagates and leaves
    ''' batchConnection assigned but unopened.
    ''' </summary>
    Public Sub BeginStringBatch()
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151187837)
        ' Each parameter is created once and only its Value changes per row, which lets the
        ' Execute methods address it by index 0.
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
    End Sub

    ''' <summary>
    ''' DO BEFORE ADDING: BeginStringBatch() | DO AFTER ADDING: CommitBatch()
    ''' </summary>
    ''' <param name="path">Path of the directory</param>
    Public Sub ExecuteStringParameter(ByVal path As String)
        ' Reuses parameter 0 of the prepared command. A row that fails shows a message and is
        ' skipped, and the batch carries on, so the rows that succeed still commit together in
        ' CommitBatch.
        Try
            batchCommand.Parameters(0).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188124) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DO BEFORE ADDING: BeginStringBatch() | DO AFTER ADDING: CommitBatch()
    ''' </summary>
    ''' <param name="path">ID</param>
    Public Sub ExecuteIntParameter(ByVal path As Integer)
        ' Same as ExecuteStringParameter but binds an Integer; it relies on the single-parameter
        ' command that BeginStringBatch or BeginIntBatch prepares.
        Try
            batchCommand.Parameters(0).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188124) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares two positional parameters for ExecuteTwoStringParameters.
    ''' </summary>
    Public Sub BeginTwoParamBatch()
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151188178)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
    End Sub

    ''' <summary>
    ''' Binds its arguments in reverse order: path2 goes to position 0 and path to position 1. For
    ''' example, a call with ("a", "b") binds "b" first and "a" second.
    ''' </summary>
    Public Sub ExecuteTwoStringParameters(ByVal path As String, ByVal path2 As String)
        Try
            batchCommand.Parameters(0).Value = path2
            batchCommand.Parameters(1).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188124) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets exactly the same decoded command text and single parameter as BeginStringBatch.
    ''' </summary>
    Public Sub BeginIntBatch()
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151187837)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
    End Sub

    ''' <summary>
    ''' Same binding as ExecuteIntParameter: one Integer at index 0, and a failed row is shown and
    ''' skipped.
    ''' </summary>
    Public Sub ExecuteIntBatchRow(ByVal path As Integer)
        Try
            batchCommand.Parameters(0).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188124) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The loop runs from 0 to 17 inclusive, creating 18 positional parameters; InsertFullRecord
    ''' assigns indices 0 through 16. Open or setup errors are shown and swallowed, which can leave
    ''' the batch fields partly assigned.
    ''' </summary>
    Public Sub BeginSeventeenParamBatch()
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand
            batchCommand.CommandText = StringDecoder.Decode(-151188083)
            For i = 0 To 17
                batchCommand.Parameters.Add(batchCommand.CreateParameter)
            Next
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188262) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates two commands on one connection and transaction but adds no parameters.
    ''' InsertTrackWithPath and InsertTrackWithId rebuild named parameters on every call. No Try:
    ''' failures propagate.
    ''' </summary>
    Public Sub BeginDualCommandBatch()
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        secondCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151188301)

        ' secondCommand is the command InsertTrackWithId runs; batchCommand is the one
        ' InsertTrackWithPath runs.
        secondCommand.CommandText = StringDecoder.Decode(-151161942)
    End Sub

    ''' <summary>
    ''' Binds 14 named values (the id plus 13 chunk fields) to secondCommand and runs it. There is
    ''' no Try, so a failure propagates to the caller while the transaction stays open.
    ''' </summary>
    Public Sub InsertTrackWithId(ByVal chunk As Import.Chunk, ByVal id As Integer)
        ' AddWithValue appends, so without this Clear a second call would add duplicate parameter
        ' names alongside the old ones.
        secondCommand.Parameters.Clear()
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162114), id)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162168), chunk.Width)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151140285), chunk.Height)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162169), chunk.AspectRatio)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162153), chunk.RotatedAspectRatio)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162184), chunk.Hash)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162228), chunk.RotatedHash90)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162214), chunk.RotatedHash180)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162518), chunk.RotatedHash270)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162502), chunk.FlippedHash)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162550), chunk.FlippedHash90)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162533), chunk.FlippedHash180)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162581), chunk.FlippedHash270)
        secondCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162565), chunk.CachedDate)
        secondCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Same 13 chunk values as InsertTrackWithId, plus a String key, on batchCommand. Exceptions
    ''' propagate.
    ''' </summary>
    Public Sub InsertTrackWithPath(ByVal chunk As Import.Chunk, ByVal id As String)
        batchCommand.Parameters.Clear()
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162168), chunk.Width)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151140285), chunk.Height)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162169), chunk.AspectRatio)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162153), chunk.RotatedAspectRatio)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162184), chunk.Hash)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162228), chunk.RotatedHash90)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162214), chunk.RotatedHash180)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162518), chunk.RotatedHash270)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162502), chunk.FlippedHash)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162550), chunk.FlippedHash90)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162533), chunk.FlippedHash180)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162581), chunk.FlippedHash270)
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162565), chunk.CachedDate)

        ' Added last, but since parameters are matched by name here, its position in the
        ' collection does not matter.
        batchCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162613), id)

        batchCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Prepares three positional parameters; its decoded text differs from
    ''' BeginThreeParamCommand's.
    ''' </summary>
    Public Sub BeginThreeParamBatch()
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151162597)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
    End Sub

    ''' <summary>
    ''' DO BEFORE ADDING: BeginThreeParamCommand() | DO AFTER ADDING: CommitBatch()
    ''' </summary>
    Public Sub BeginThreeParamCommand()
        ' Its decoded text differs from BeginThreeParamBatch's. The summaries above tie it to
        ' ExecuteStringDecimalString, ExecuteDecimalRow and the two-value Execute methods below.
        batchConnection = New SQLite.SQLiteConnection(ConnectionString)
        batchConnection.Open()
        batchTransaction = batchConnection.BeginTransaction
        batchCommand = batchConnection.CreateCommand
        batchCommand.CommandText = StringDecoder.Decode(-151162455)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
        batchCommand.Parameters.Add(batchCommand.CreateParameter)
    End Sub

    ''' <summary>
    '''  DO BEFORE ADDING: BeginThreeParamCommand() | DO AFTER ADDING: CommitBatch()
    ''' </summary>
    Public Sub ExecuteStringDecimalString(ByVal path As String, ByVal size As Decimal, ByVal [date] As String)
        ' Binds path, size and date to positions 0, 1 and 2 in argument order; a failed row is
        ' shown and skipped.
        Try
            batchCommand.Parameters(0).Value = path
            batchCommand.Parameters(1).Value = size
            batchCommand.Parameters(2).Value = [date]
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151162770) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DO BEFORE ADDING: BeginThreeParamCommand() | DO AFTER ADDING: CommitBatch()
    ''' </summary>
    Public Sub ExecuteDecimalRow(ByVal path As String, ByVal size As Decimal, ByVal [date] As String)
        ' Binding is identical to ExecuteStringDecimalString; only the decoded message prefix
        ' shown on failure differs.
        Try
            batchCommand.Parameters(0).Value = path
            batchCommand.Parameters(1).Value = size
            batchCommand.Parameters(2).Value = [date]
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151162788) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With newTransaction False it reuses the existing batchConnection and batchTransaction, so an
    ''' earlier Begin must have opened them; otherwise the resulting exception is shown. It prepares
    ''' eight positional parameters on secondCommand for InsertFlagRecord and leaves batchCommand
    ''' untouched, so both commands can share one transaction.
    ''' </summary>
    Public Sub BeginFlaggedBatch(ByVal newTransaction As Boolean)
        Try
            If newTransaction = True Then
                batchConnection = New SQLite.SQLiteConnection(ConnectionString)
                batchConnection.Open()
                batchTransaction = batchConnection.BeginTransaction
            End If
            secondCommand = batchConnection.CreateCommand
            secondCommand.CommandText = StringDecoder.Decode(-151162878)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
            secondCommand.Parameters.Add(secondCommand.CreateParameter)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151160982) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The fid argument is concatenated into the statement text between two decoded fragments, so
    ''' it becomes part of the statement rather than a bound value. Two parameters follow. Any
    ''' failure is swallowed with no message, leaving the batch fields as far as they got.
    ''' </summary>
    Public Sub BeginQueryBatch(ByVal fid As String)
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand
            batchCommand.CommandText = _
                StringDecoder.Decode(-151161019) &
                fid &
                StringDecoder.Decode(-151161041)

            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Identical to BeginQueryBatch except for the decoded fragment placed before fid.
    ''' </summary>
    Public Sub BeginQueryBatchAlt(ByVal fid As String)
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand

            batchCommand.CommandText =
                StringDecoder.Decode(-151161037) &
                fid &
               StringDecoder.Decode(-151161041)

            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Places two caller strings into the statement text and prepares three parameters.
    ''' ReadFilteredRows pairs it with ExecuteObjectRow, which fills positions 0, 1 and 2.
    ''' </summary>
    Public Sub BeginFilteredBatch(ByVal fid As String, ByVal secondField As String)
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand

            batchCommand.CommandText =
                StringDecoder.Decode(-151161037) &
                fid &
                StringDecoder.Decode(-151161061) &
                secondField &
                StringDecoder.Decode(-151161041)

            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188262) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares four positional parameters for ExecuteFourIntRow; errors are shown with the same
    ''' prefix the other Begin methods use.
    ''' </summary>
    Public Sub BeginFourParamBatch()
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand
            batchCommand.CommandText = StringDecoder.Decode(-151161067)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
            batchCommand.Parameters.Add(batchCommand.CreateParameter)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188262) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Commit comes before Close, since a connection closed with its transaction still pending
    ''' loses the rows written in it. A failed commit is shown, and the connection is released either
    ''' way. The commands are left for DisposeCommands.
    ''' </summary>
    Public Sub CommitBatch(ByVal cancel As Boolean)
        ' When no Begin has run, batchTransaction is Nothing, so Commit throws and its message is
        ' shown. The Finally block still disposes any connection, and disposing after Close is
        ' harmless.
        Try
            batchTransaction.Commit()
            batchTransaction.Dispose()
            batchConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not batchConnection Is Nothing Then batchConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Disposes whichever commands were prepared but does not reset the fields, so they still refer
    ''' to disposed objects until the next Begin replaces them. Errors are ignored.
    ''' </summary>
    Public Sub DisposeCommands()
        Try
            If Not batchCommand Is Nothing Then batchCommand.Dispose()
            If Not secondCommand Is Nothing Then secondCommand.Dispose()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The id argument comes first but binds last, at position 3; parentid, location and sub take
    ''' positions 0 to 2. For example, (5, 2, 1, 0) binds 2, 1, 0, 5.
    ''' </summary>
    Public Sub ExecuteFourIntRow(ByVal id As Integer, ByVal parentid As Integer, ByVal location As Integer, ByVal [sub] As Integer)
        Try
            batchCommand.Parameters(0).Value = parentid
            batchCommand.Parameters(1).Value = location
            batchCommand.Parameters(2).Value = [sub]
            batchCommand.Parameters(3).Value = id
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151160880) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DO BEFORE: BeginThreeParamCommand() | DO AFTER: CommitBatch()
    ''' </summary>
    Public Sub ExecuteTwoIntRow(ByVal path As Integer, ByVal parentid As Integer)
        ' Binds parentid to position 0 and path to position 1. A third prepared parameter is not
        ' assigned here, so it keeps whatever value it last held.
        Try
            batchCommand.Parameters(0).Value = parentid
            batchCommand.Parameters(1).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151162770) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DO BEFORE: BeginThreeParamCommand() | DO AFTER: CommitBatch()
    ''' </summary>
    Public Sub ExecuteIntStringRow(ByVal path As Integer, ByVal location As String)
        ' Binds location to position 0 and path to position 1, which is the reverse of the
        ' argument order.
        Try
            batchCommand.Parameters(0).Value = location
            batchCommand.Parameters(1).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151162770) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DO BEFORE: BeginThreeParamCommand() | DO AFTER: CommitBatch()
    ''' </summary>
    Public Sub ExecuteObjectRow(ByVal path As Integer, ByVal firstValue As Object, ByVal secondValue As Object)
        ' The two Object values bind to positions 0 and 1 as given, and the Integer key goes last
        ' at position 2. ReadFilteredRows feeds it columns 1 and 2, then column 0.
        Try
            batchCommand.Parameters(0).Value = firstValue
            batchCommand.Parameters(1).Value = secondValue
            batchCommand.Parameters(2).Value = path
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151162770) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the statement by option flags. IncludeAudio wins when several are set and uses 18
    ''' parameters; IncludeImages uses 14; otherwise 9. The later steps append a decoded fragment,
    ''' then add parameterCount parameters, putting a separator fragment before each one after the
    ''' first, then a closing fragment. For example, 9 parameters add 8 separators.
    ''' </summary>
    Public Sub BuildSearchCommand(ByVal tag As Import.ScanOptions)
        Try
            batchConnection = New SQLite.SQLiteConnection(ConnectionString)
            batchConnection.Open()
            batchTransaction = batchConnection.BeginTransaction
            batchCommand = batchConnection.CreateCommand

            Dim parameterCount As Integer
            If tag.IncludeAudio = True Then
                batchCommand.CommandText = StringDecoder.Decode(-151160956)

                parameterCount = 18
            ElseIf tag.IncludeImages = True Then
                batchCommand.CommandText = StringDecoder.Decode(-151161102)

                parameterCount = 14
            Else
                batchCommand.CommandText = StringDecoder.Decode(-151161474)

                parameterCount = 9
            End If

            batchCommand.CommandText &= StringDecoder.Decode(-151161571)
            For i = 1 To parameterCount
                If i > 1 Then batchCommand.CommandText &= StringDecoder.Decode(-151161363)
                batchCommand.Parameters.Add(batchCommand.CreateParameter)
            Next
            batchCommand.CommandText &= StringDecoder.Decode(-151150138)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151188262) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Positions 0 to 8 are common to every mode. Positions 9 to 17 carry audio data, or 9 to 13
    ''' carry image data, matching the counts in BuildSearchCommand. Parameter objects are reused,
    ''' so any position skipped in a call keeps its value from the previous call. Every exception is
    ''' swallowed, and that row is silently skipped.
    ''' </summary>
    Public Sub InsertTrackRecord(ByRef tag As Import.ScanOptions, ByVal path As String, ByVal parentId As Integer, ByVal size As Decimal, ByVal dateCreated As Date, ByVal dateModified As Date,
        ByVal flag As Boolean, ByVal location As Integer, ByVal status As Integer, ByVal tagData As Object, ByRef image As ImageMetadata)
        Try
            ' Removes the sub-second part of the tick count (TicksPerSecond is 10,000,000), so
            ' 12:00:05.7 is stored as 12:00:05.
            dateCreated = dateCreated.AddTicks(-(dateCreated.Ticks Mod TimeSpan.TicksPerSecond))
            dateModified = dateModified.AddTicks(-(dateModified.Ticks Mod TimeSpan.TicksPerSecond))
            batchCommand.Parameters(0).Value = path
            batchCommand.Parameters(1).Value = parentId
            batchCommand.Parameters(2).Value = size
            batchCommand.Parameters(3).Value = dateCreated
            batchCommand.Parameters(4).Value = dateModified
            If tag.IncludeAudio = True Then
                Dim tagFile As TagLib.File = CType(tagData, TagLib.File)
                batchCommand.Parameters(9).Value = tagFile.Tag.Title
                batchCommand.Parameters(10).Value = tagFile.Tag.Album
                batchCommand.Parameters(11).Value = tagFile.Tag.FirstPerformer
                ' Uses the TimeSpan Minutes and Seconds components, not totals, so hours drop out.
                ' A 1 h 02 min 03 s track passes 2 and 3.
                batchCommand.Parameters(12).Value = String.Format(StringDecoder.Decode(-151161372), tagFile.Properties.Duration.Minutes, tagFile.Properties.Duration.Seconds)
                ' When the tag reports a bitrate of 0, the value is estimated from the file size.
                ' For example, a size of 4,000,000 and a duration of 250 s give 4,000,000 × 8 /
                ' 250 / 1024 = 125.
                If tagFile.Properties.AudioBitrate = 0 Then
                    If size > 0 And tagFile.Properties.Duration.TotalSeconds > 0 Then
                        batchCommand.Parameters(13).Value = CStr(CDbl(size * 8) / tagFile.Properties.Duration.TotalSeconds / 1024)
                    Else
                        ' When size or duration is zero, a decoded fixed string is stored instead
                        ' of dividing by a zero duration.
                        batchCommand.Parameters(13).Value = StringDecoder.Decode(-151144256)
                    End If
                Else
                    batchCommand.Parameters(13).Value = CStr(tagFile.Properties.AudioBitrate)
                End If
                batchCommand.Parameters(14).Value = CStr(tagFile.Properties.AudioSampleRate)
                ' Option Compare Text applies to these string comparisons, and VB treats a Nothing
                ' field as equal to String.Empty. An unset custom field is therefore skipped, and
                ' its position keeps its prior value.
                If tag.CustomField1 <> String.Empty Then batchCommand.Parameters(15).Value = TrackFieldLookup.GetTagFieldValue(tag.CustomField1, tagFile)
                If tag.CustomField2 <> String.Empty Then batchCommand.Parameters(16).Value = TrackFieldLookup.GetTagFieldValue(tag.CustomField2, tagFile)
                If tag.CustomField3 <> String.Empty Then batchCommand.Parameters(17).Value = TrackFieldLookup.GetTagFieldValue(tag.CustomField3, tagFile)
            End If
            ' This block is not exclusive with the audio block. When both flags are set, the image
            ' values overwrite positions 9 to 13 after the audio values were written.
            If tag.IncludeImages = True Then
                batchCommand.Parameters(9).Value = image.GetWidth()
                batchCommand.Parameters(10).Value = image.GetHeight()
                If tag.CustomField1 <> String.Empty Then batchCommand.Parameters(11).Value = TrackFieldLookup.GetFieldValue(tag.CustomField1, image)
                If tag.CustomField2 <> String.Empty Then batchCommand.Parameters(12).Value = TrackFieldLookup.GetFieldValue(tag.CustomField2, image)
                If tag.CustomField3 <> String.Empty Then batchCommand.Parameters(13).Value = TrackFieldLookup.GetFieldValue(tag.CustomField3, image)
            End If
            ' Position 5 is assigned only when IncludeLocation is set; otherwise it keeps its
            ' previous value.
            If tag.IncludeLocation = True Then batchCommand.Parameters(5).Value = location
            ' MatchExtension takes precedence: position 6 gets the extension whenever it is set.
            ' It gets the name without extension only when either name flag is set and
            ' MatchExtension is off. With none of these flags set, position 6 is left as it was.
            If (tag.MatchName = True Or tag.MatchNameAlt = True) And tag.MatchExtension = False Then
                batchCommand.Parameters(6).Value = AppUtils.RemoveExtension(path)
            ElseIf tag.MatchExtension = True Then
                batchCommand.Parameters(6).Value = AppUtils.GetExtension(path)
            End If
            ' Stored as 1 or 0 through BoolToInt.
            batchCommand.Parameters(7).Value = BoolToInt(flag)
            batchCommand.Parameters(8).Value = status
            batchCommand.ExecuteNonQuery()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Fills positions 0 to 16 of the command from BeginSeventeenParamBatch. Argument order and
    ''' position differ: state is passed eighth but binds at 14, after the seven text values at 7 to
    ''' 13.
    ''' </summary>
    Public Sub InsertFullRecord(ByVal id As Integer, ByVal path As String, ByVal parentId As Integer, ByVal location As Integer, ByVal size As Decimal,
                   ByVal dateCreated As Date, ByVal dateModified As Date, ByVal state As Integer, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String,
          ByVal text4 As String, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal extra1 As Integer,
          ByVal extra2 As Integer)
        Try
            ' Truncates both dates to whole seconds in the same way as InsertTrackRecord.
            dateCreated = dateCreated.AddTicks(-(dateCreated.Ticks Mod TimeSpan.TicksPerSecond))
            dateModified = dateModified.AddTicks(-(dateModified.Ticks Mod TimeSpan.TicksPerSecond))
            batchCommand.Parameters(0).Value = id
            batchCommand.Parameters(1).Value = path
            batchCommand.Parameters(2).Value = parentId
            batchCommand.Parameters(3).Value = location
            batchCommand.Parameters(4).Value = size
            batchCommand.Parameters(5).Value = dateCreated
            batchCommand.Parameters(6).Value = dateModified
            batchCommand.Parameters(7).Value = text1
            batchCommand.Parameters(8).Value = text2
            batchCommand.Parameters(9).Value = text3
            batchCommand.Parameters(10).Value = text4
            batchCommand.Parameters(11).Value = text5
            batchCommand.Parameters(12).Value = text6
            batchCommand.Parameters(13).Value = text7
            batchCommand.Parameters(14).Value = state
            batchCommand.Parameters(15).Value = extra1
            batchCommand.Parameters(16).Value = extra2
            batchCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151161400) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the eight positional parameters that BeginFlaggedBatch prepared on secondCommand; the
    ''' three Booleans are stored as 1 or 0.
    ''' </summary>
    Public Sub InsertFlagRecord(ByVal id As Integer, ByVal path As String, ByVal width As Integer, ByVal height As Integer,
                   ByVal value As Integer, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean)
        Try
            secondCommand.Parameters(0).Value = id
            secondCommand.Parameters(1).Value = path
            secondCommand.Parameters(2).Value = width
            secondCommand.Parameters(3).Value = height
            secondCommand.Parameters(4).Value = value
            secondCommand.Parameters(5).Value = BoolToInt(flag1)
            secondCommand.Parameters(6).Value = BoolToInt(flag2)
            secondCommand.Parameters(7).Value = BoolToInt(flag3)
            secondCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151161438) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' IIf returns Object, which is converted to Integer on return; its two arguments are
    ''' constants, so evaluating both does no harm.
    ''' </summary>
    Private Function BoolToInt(ByVal input As Boolean) As Integer
        Return IIf(input = True, 1, 0)
    End Function

#End Region

#Region "Function Convert"

    ''' <summary>
    ''' Returns its results through ByRef. The first query reads a count; the second query runs only
    ''' when that count is above 0, and total is set to 0 otherwise. Both queries append the same
    ''' decoded filter suffix, chosen by alternateFilter. A failure shows a fixed message, and count
    ''' and total keep whatever was assigned before the error.
    ''' </summary>
    Public Sub ReadCountAndTotal(ByRef count As Integer, ByRef total As Decimal, ByVal alternateFilter As Boolean)
        Try
            Dim filter As String = StringDecoder.Decode(-151176588)
            If alternateFilter = True Then
                filter = StringDecoder.Decode(-151176604)
            End If
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Using command As SQLite.SQLiteCommand = connection.CreateCommand
                    command.CommandText = StringDecoder.Decode(-151161446) & filter
                    ' The reader is closed before the same command is executed again;
                    ' System.Data.SQLite rejects a new reader on a command whose previous reader
                    ' is still open.
                    Dim reader As SQLite.SQLiteDataReader = command.ExecuteReader
                    reader.Read()
                    ' A DBNull in column 0 cannot convert to Integer; the resulting exception
                    ' lands in the Catch.
                    count = reader(0)
                    reader.Close()

                    If count > 0 Then
                        command.CommandText = StringDecoder.Decode(-151161777) & filter
                        reader = command.ExecuteReader
                        reader.Read()
                        ' Converted to Decimal; reached only when the count query found rows.
                        total = reader(0)
                        reader.Close()
                    Else
                        total = 0
                    End If
                End Using
            End Using
        Catch
            MsgBox(StringDecoder.Decode(-151161806))
        End Try
    End Sub

    ''' <summary>
    ''' Runs one of two decoded count statements and reads the first column of the first row. Any
    ''' failure returns 0, which callers cannot tell apart from an empty result.
    ''' </summary>
    Public Function CountRows(ByVal alternate As Boolean) As Integer
        Try
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Dim command As SQLite.SQLiteCommand = connection.CreateCommand
                If alternate = True Then
                    command.CommandText = StringDecoder.Decode(-151161836)
                Else
                    command.CommandText = StringDecoder.Decode(-151161724)
                End If
                Dim count As Integer = 0
                Using reader As System.Data.SQLite.SQLiteDataReader = command.ExecuteReader
                    reader.Read()
                    count = reader(0)
                    reader.Close()
                End Using
                command.Dispose()
                Return count
            End Using
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the first column of the first row; Return inside the Using blocks still disposes the
    ''' reader, command and connection. Any failure, including a DBNull that cannot convert, yields
    ''' 0.
    ''' </summary>
    Public Function ReadDecimalValue() As Decimal
        Try
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Using command As New SQLite.SQLiteCommand(StringDecoder.Decode(-151159945), connection)
                    Using reader As Data.SQLite.SQLiteDataReader = command.ExecuteReader
                        reader.Read()
                        Return reader(0)
                    End Using
                End Using
            End Using
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds the statement from a decoded prefix, then the same filter suffixes ReadCountAndTotal
    ''' uses, then an optional condition fragment. Exceptions propagate to the caller.
    ''' </summary>
    Public Sub ExecuteFilteredDelete(ByVal appendCondition As Boolean, ByVal alternateFilter As Boolean)
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151160005)
                If alternateFilter Then
                    command.CommandText &= StringDecoder.Decode(-151176604)
                Else
                    command.CommandText &= StringDecoder.Decode(-151176588)
                End If
                If appendCondition Then
                    command.CommandText &= StringDecoder.Decode(-151160033)
                End If
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

#End Region

#Region "Function Clean Unique"

    ''' <summary>
    ''' Runs one decoded statement on its own connection; exceptions propagate.
    ''' </summary>
    Public Sub ClearTableA()
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151159826)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs one decoded statement on its own connection; exceptions propagate.
    ''' </summary>
    Public Sub ClearTableB()
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151159871)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Formats with one of two decoded custom format strings; Date.ToString with a custom format
    ''' uses the current culture.
    ''' </summary>
    Public Function FormatDate(ByVal value As Date, ByVal longFormat As Boolean) As String
        If longFormat = True Then
            Return value.ToString(StringDecoder.Decode(-151159909))
        Else
            Return value.ToString(StringDecoder.Decode(-151160214))
        End If
    End Function

    ''' <summary>
    ''' The filter is inserted as statement text between two decoded fragments, and only when
    ''' non-empty. Nothing or "" therefore adds no condition, since VB compares Nothing equal to
    ''' String.Empty. Either or both optional fragments are then appended in a fixed order;
    ''' exceptions propagate.
    ''' </summary>
    Public Sub DeleteFiltered(ByVal filter As String, ByVal appendFirst As Boolean, ByVal appendSecond As Boolean)
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                Dim condition As String = String.Empty
                If filter <> String.Empty Then
                    condition = StringDecoder.Decode(-151160204) & filter & StringDecoder.Decode(-151160244)
                End If
                command.CommandText =
                    StringDecoder.Decode(-151160231) &
                    condition &
                    StringDecoder.Decode(-151160090)
                If appendFirst Then
                    command.CommandText &= StringDecoder.Decode(-151160462)
                End If
                If appendSecond Then
                    command.CommandText &= StringDecoder.Decode(-151160491)
                End If
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds its query the same way as DeleteFiltered. It then streams each row into a filtered
    ''' batch on a second connection while this connection's reader is still open, and commits the
    ''' batch once the reader is closed.
    ''' </summary>
    Public Sub ReadFilteredRows(ByVal filter As String, ByVal appendFirst As Boolean, ByVal appendSecond As Boolean)
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                Dim condition As String = String.Empty
                If filter <> String.Empty Then
                    condition = StringDecoder.Decode(-151160204) & filter & StringDecoder.Decode(-151160244)
                End If
                command.CommandText =
                    StringDecoder.Decode(-151160514) & condition & StringDecoder.Decode(-151160395)
                If appendFirst Then
                    command.CommandText &= StringDecoder.Decode(-151160462)
                End If
                If appendSecond Then
                    command.CommandText &= StringDecoder.Decode(-151160491)
                End If

                Dim reader As Data.SQLite.SQLiteDataReader = command.ExecuteReader
                ' Starts the batch that ExecuteObjectRow writes to, passing decoded names into
                ' BeginFilteredBatch's statement text.
                BeginFilteredBatch(StringDecoder.Decode(-151144383), StringDecoder.Decode(-151144358))
                Do While reader.Read
                    ' Column 0 becomes the Integer key, and columns 1 and 2 pass through unchanged
                    ' as Objects.
                    ExecuteObjectRow(CInt(reader(0)), reader(1), reader(2))
                Loop
                reader.Close()
                ' Commits only after the read loop finishes, so every row goes through the single
                ' batch transaction.
                CommitBatch(False)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs one of two decoded statements selected by enable; exceptions propagate.
    ''' </summary>
    Public Sub UpdateFlag(ByVal enable As Boolean)
        Using connection As New SQLite.SQLiteConnection(ConnectionString)
            connection.Open()
            Using command As SQLite.SQLiteCommand = connection.CreateCommand
                If enable = False Then
                    command.CommandText = StringDecoder.Decode(-151160789)
                Else
                    command.CommandText = StringDecoder.Decode(-151160693)
                End If
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

#End Region

#Region "Function Transfer Move"

    ''' <summary>
    ''' Binds path by name and returns True as soon as the query yields at least one row, without
    ''' reading any column. A failure shows a message and returns False, the same as a missing key.
    ''' </summary>
    Public Function ExistsByKey(ByVal path As String) As Boolean
        Try
            Using connection As New SQLite.SQLiteConnection(ConnectionString)
                connection.Open()
                Dim command As SQLite.SQLiteCommand = connection.CreateCommand
                command.CommandText = StringDecoder.Decode(-151158915)
                command.Parameters.AddWithValue(StringDecoder.Decode(-151158990), path)
                Dim exists As Boolean = False
                Using reader As SQLite.SQLiteDataReader = command.ExecuteReader
                    If reader.Read = True Then
                        exists = True
                    End If
                    reader.Close()
                End Using
                command.Dispose()
                Return exists
            End Using
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151159025) & ex.Message)
            Return False
        End Try
    End Function

#End Region

#End Region

End Module
