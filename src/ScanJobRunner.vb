' Runs one duplicate scan as a chain of stages on a BackgroundWorker thread and reports progress
' back to it. RunScanJob has FileScanner fill the table and then runs an initial search. It passes
' the resulting candidate count through each enabled comparison stage; a stage runs only while
' that count is non-zero and replaces it with its own result. Hashing stages call
' TrackScanner.ScanPendingTracks, which calls ReportStatus at a rate limited by the shared
' LastReportTime and ReportInterval fields. At the end, RenumberGroups compacts the group numbers
' and the totals are written into the ScanOptions session the caller reads.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Text

Module ScanJobRunner

    ''' <summary>
    ''' The time when progress was last reported.
    ''' </summary>
    ''' <remarks></remarks>
    Public LastReportTime As Date = Now
    ''' <summary>
    ''' The time to wait between progress reports.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReportInterval As TimeSpan = TimeSpan.FromSeconds(0.5)

    ''' <summary>
    ''' Returns True whenever the run ends without an exception, including a cancelled run.
    ''' Cancellation reaches the caller only through pSession.bitProgressIsShown and the value
    ''' passed to Database.UpdateFlag. Any exception is shown in a message box with its message
    ''' appended, and the result becomes False.
    ''' </summary>
    Public Function RunScanJob(ByRef pWorker As BackgroundWorker, ByRef pSession As Import.ScanOptions) As Boolean
        Dim lIntReturnValue As Integer = 0
        Dim lIntHashed As Integer
        Dim lObjListOfStringBuilders As StringBuilder
        Dim lIntRehashed As Integer = 0

        Try
            lObjListOfStringBuilders = New StringBuilder

            FileScanner.RunScan(pWorker, pSession, lObjListOfStringBuilders)
            ' RunScan appends its messages to the builder. On a command-line run, any text at all
            ' is handed to the controlled-exit call before the stages start.
            If AppSettings.IsCommandLineRun AndAlso lObjListOfStringBuilders.Length > 0 Then AppSettings.DoControlledExitWithDetailedMessageToCommandLine(lObjListOfStringBuilders.ToString)

            'Only if we are not canceling do we continue
            If pWorker.CancellationPending = False Then

                ' This first search covers the whole table (TotalItemsToManageInTheTable), and its
                ' return value becomes the running candidate count. Every stage below is guarded
                ' by lIntReturnValue <> 0 and overwrites that count, so a stage that returns 0
                ' skips every later stage.
                lIntReturnValue = SearchRunner.RunSearch(pWorker, pSession, False, False, pSession.TotalItemsToManageInTheTable, AppSettings.Translate(137, String.Empty, String.Empty) & StringDecoder.Decode(-151169061))

                ' Set only here, after the first search. It is cleared when an enabled stage finds
                ' cancellation pending, and the final block uses it to choose between storing
                ' results and zeroing FilesFoundCount.
                pSession.bitProgressIsShown = True

                ' Any one of these four options sends the candidates through MatchFingerprints
                ' before the hash-based comparisons.
                If (pSession.cbErasingDuplicates Or pSession.cbImportYambi Or pSession.cbMergingDuplicates Or pSession.cbActOnEmptyFolders) And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        lIntReturnValue = FingerprintMatcher.MatchFingerprints(pWorker, pSession, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty))
                    End If
                End If

                ' Page comparison needs both the option and a positive PagesToCompare. LoadPages
                ' must run before FindDuplicatePages, and both receive the same candidate count.
                If pSession.cbComparePages And pSession.PagesToCompare > 0 And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        PageSearch.LoadPages(pWorker, pSession, lIntReturnValue)
                        lIntReturnValue = PageSearch.FindDuplicatePages(pWorker, pSession, lIntReturnValue)
                    End If
                End If

                If pSession.cbCompareImages And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        If AppSettings.UseHashCache Then
                            ' When the hash cache is on, cached rows are read with the same filter
                            ' strings that DeleteFiltered receives after hashing. Rotation
                            ' comparison adds a second filter with the opposite flag pair.
                            If pSession.cbCompareRotations Then
                                Database.ReadFilteredRows(StringDecoder.Decode(-151169068), True, False)
                                Database.ReadFilteredRows(StringDecoder.Decode(-151169108), False, True)
                            Else
                                Database.ReadFilteredRows(StringDecoder.Decode(-151169068), False, False)
                            End If
                        End If
                        ' The current candidate count is passed so ScanPendingTracks adds its
                        ' extra query condition for the image pass. The following RunSearch call,
                        ' with its third argument True, then regroups on the new hashes.
                        lIntHashed = TrackScanner.ScanPendingTracks(pWorker, pSession, False, AppSettings.Translate(326, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & AppSettings.Translate(212, String.Empty, String.Empty) & StringDecoder.Decode(-151150138), False, lIntReturnValue, True)
                        lIntReturnValue = SearchRunner.RunSearch(pWorker, pSession, True, False, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty))
                        ' The save step runs only when the session's partial and full hash
                        ' counters sum to more than zero. Passing zero done and zero total leaves
                        ' the reported percentage at 0.
                        If AppSettings.UseHashCache And pSession.PartialHashCount + pSession.FullHashCount > 0 Then
                            ReportStatus(pWorker, pSession, 0, 0, AppSettings.Translate(430, String.Empty, String.Empty), Import.ProgressStage.Saving)
                            If pSession.cbCompareRotations Then
                                Database.DeleteFiltered(StringDecoder.Decode(-151169068), True, False)
                                Database.DeleteFiltered(StringDecoder.Decode(-151169108), False, True)
                            Else
                                Database.DeleteFiltered(StringDecoder.Decode(-151169068), False, False)
                            End If
                        End If
                    End If
                End If

                If pSession.cbCompareAudio And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        If AppSettings.UseHashCache Then
                            Database.ReadFilteredRows(StringDecoder.Decode(-151169113), False, False)
                        End If
                        ' Audio uses the audio branch of ScanPendingTracks (fifth argument True)
                        ' followed by RunSearch. The AcoustID stage below makes the same hashing
                        ' call but matches through MatchFingerprints instead.
                        lIntHashed = TrackScanner.ScanPendingTracks(pWorker, pSession, False, AppSettings.Translate(326, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & AppSettings.Translate(211, String.Empty, String.Empty) & StringDecoder.Decode(-151150138), True, lIntReturnValue, False)
                        lIntReturnValue = SearchRunner.RunSearch(pWorker, pSession, True, False, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty))
                        If AppSettings.UseHashCache And pSession.PartialHashCount + pSession.FullHashCount > 0 Then
                            ReportStatus(pWorker, pSession, 0, 0, AppSettings.Translate(430, String.Empty, String.Empty), Import.ProgressStage.Saving)
                            Database.DeleteFiltered(StringDecoder.Decode(-151169113), False, False)
                        End If
                    End If
                End If

                If pSession.cbUseAcoustID And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        If AppSettings.UseHashCache Then
                            ' The filter text has AudioSecondsToDecode appended, so a different
                            ' decode length gives a different filter for both this read and the
                            ' matching DeleteFiltered call.
                            Database.ReadFilteredRows(StringDecoder.Decode(-151169089) & pSession.AudioSecondsToDecode, False, False)
                        End If
                        lIntHashed = TrackScanner.ScanPendingTracks(pWorker, pSession, False, AppSettings.Translate(326, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & AppSettings.Translate(211, String.Empty, String.Empty) & StringDecoder.Decode(-151150138), True, lIntReturnValue, False)
                        lIntReturnValue = FingerprintMatcher.MatchFingerprints(pWorker, pSession, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty))
                        If AppSettings.UseHashCache And pSession.PartialHashCount + pSession.FullHashCount > 0 Then
                            ReportStatus(pWorker, pSession, 0, 0, AppSettings.Translate(430, String.Empty, String.Empty), Import.ProgressStage.Saving)
                            Database.DeleteFiltered(StringDecoder.Decode(-151169089) & pSession.AudioSecondsToDecode, False, False)
                        End If
                    End If
                End If

                If pSession.cbCompareContent And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        If AppSettings.UseHashCache Then
                            ' Content comparison passes an empty filter both when reading cached
                            ' rows and when deleting them afterwards.
                            Database.ReadFilteredRows(String.Empty, False, False)
                        End If
                        'Hash the start of each file first
                        lIntHashed = TrackScanner.ScanPendingTracks(pWorker, pSession, True, AppSettings.Translate(326, String.Empty, String.Empty) & StringDecoder.Decode(-151169061), False, 0, False)
                        ' This search runs with its fourth argument True, after the partial pass,
                        ' which hashes at most the first 16384 bytes of larger files. The full
                        ' pass and a final search follow only if candidates remain and the run is
                        ' not cancelled.
                        lIntReturnValue = SearchRunner.RunSearch(pWorker, pSession, False, True, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty) & StringDecoder.Decode(-151169097))
                        If pWorker.CancellationPending Then
                            pSession.bitProgressIsShown = False
                        ElseIf lIntReturnValue > 0 Then
                            'Then hash the whole of the files that still match
                            lIntRehashed = TrackScanner.ScanPendingTracks(pWorker, pSession, False, AppSettings.Translate(326, String.Empty, String.Empty) & StringDecoder.Decode(-151169097), False, 0, False)
                            ' The last search of the content stage runs with its third argument
                            ' True, the same form the image and audio stages use after hashing.
                            lIntReturnValue = SearchRunner.RunSearch(pWorker, pSession, True, False, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty) & StringDecoder.Decode(-151169152))
                        End If
                        If AppSettings.UseHashCache And pSession.PartialHashCount + pSession.FullHashCount > 0 Then
                            ReportStatus(pWorker, pSession, 0, 0, AppSettings.Translate(430, String.Empty, String.Empty), Import.ProgressStage.Saving)
                            Database.DeleteFiltered(String.Empty, False, False)
                        End If
                        If pSession.bitProgressIsShown Then
                            ' Example: if the first pass hashed 10 files and the second rehashed
                            ' 4, UnconfirmedCount is 6. When the second pass is skipped,
                            ' lIntRehashed stays 0 and every first-pass file counts as
                            ' unconfirmed.
                            pSession.UnconfirmedCount = lIntHashed - lIntRehashed
                        End If
                    End If
                End If

                ' Tag matching on artist, title or album runs last, after all the hash-based
                ' narrowing.
                If (pSession.cbMatchArtist Or pSession.cbMatchTitle Or pSession.cbMatchAlbum) And lIntReturnValue <> 0 Then
                    If pWorker.CancellationPending Then
                        pSession.bitProgressIsShown = False
                    Else
                        lIntReturnValue = FingerprintMatcher.MatchFingerprints(pWorker, pSession, lIntReturnValue, AppSettings.Translate(137, String.Empty, String.Empty))
                    End If
                End If

                ' Database.UpdateFlag receives True for a cancelled run and False otherwise.
                ' LastItemCount is updated only when the run was not cancelled.
                If Not pWorker.CancellationPending Then
                    pSession.LastItemCount = pSession.TotalItemsToManageInTheTable
                    Database.UpdateFlag(False)
                Else
                    Database.UpdateFlag(True)
                End If
            Else
                pSession.bitProgressIsShown = False
            End If

            If pSession.bitProgressIsShown Then
                ' DuplicatesFound holds the count returned by the last stage that ran.
                pSession.DuplicatesFound = lIntReturnValue
                ' Renumbering and the size total only run when at least one duplicate was found.
                ' Otherwise DuplicateSize keeps whatever value it held before.
                If pSession.DuplicatesFound > 0 Then
                    RenumberGroups()
                    pSession.DuplicateSize = Database.ReadDecimalValue()
                End If
                ' RowCount is refreshed whenever results are kept, even when no duplicates were
                ' found.
                pSession.RowCount = Database.CountRows(True)
            Else
                ' Clearing this count also stops ReportStatus from filling its found-files and
                ' duplicates texts, because those require FilesFoundCount above zero.
                AppSettings.FilesFoundCount = 0
            End If

            RunScanJob = True

        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151169123) & ex.Message)
            RunScanJob = False
        End Try

    End Function

    ''' <summary>
    ''' Replaces group numbers with consecutive numbers starting at 1, in the order the first query
    ''' returns the group ids. Example: ids 7, 12 and 30 become 1, 2 and 3. A repeated id makes
    ''' Dictionary.Add throw, and a row whose group is missing from the map throws on lookup. Both
    ''' exceptions are caught, and the sub returns without reaching CommitBatch.
    ''' </summary>
    Private Sub RenumberGroups()
        Dim lReaderRows As SQLiteDataReader
        Dim lComGroups As SQLiteCommand
        Dim lIntCounter As Integer
        Dim lIntCurrentGroup As Integer
        Dim lDictGroups As Dictionary(Of Integer, Integer)
        Dim lIntNewGroup As Integer = 0

        Try
            Using lConnection As New SQLiteConnection(Database.ConnectionString)
                lConnection.Open()
                lComGroups = lConnection.CreateCommand()
                lComGroups.CommandText = StringDecoder.Decode(-151169422)
                lDictGroups = New Dictionary(Of Integer, Integer)
                lIntCounter = 0
                Using lReaderIds As SQLiteDataReader = lComGroups.ExecuteReader()
                    While lReaderIds.Read()
                        lIntCounter += 1
                        lDictGroups.Add(CInt(lReaderIds(0)), lIntCounter)
                    End While
                End Using

                lComGroups.CommandText = StringDecoder.Decode(-151169316)
                lReaderRows = lComGroups.ExecuteReader()
                Using lReaderRows
                    ' Starting at 0 means rows whose group is 0 keep lIntNewGroup at 0 with no
                    ' dictionary lookup. Otherwise the lookup runs only when the group value
                    ' changes from the previous row.
                    lIntCurrentGroup = 0
                    Database.BeginQueryBatchAlt(StringDecoder.Decode(-151143117))
                    While lReaderRows.Read()
                        If CInt(lReaderRows(1)) <> lIntCurrentGroup Then
                            lIntCurrentGroup = CInt(lReaderRows(1))
                            lIntNewGroup = lDictGroups(lIntCurrentGroup)
                        End If
                        ' Column 0 is the row id and column 1 its old group. Each pair goes into
                        ' the batch opened above and is written when CommitBatch runs.
                        Database.ExecuteTwoIntRow(CInt(lReaderRows(0)), lIntNewGroup)
                    End While
                    Database.CommitBatch(False)
                End Using
                lComGroups.Dispose()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a ProgressReport, sends it through pWorker.ReportProgress and stamps LastReportTime.
    ''' The Counting stage shows the total and done counts, total first, and leaves the percentage
    ''' at 0. Other stages with a positive total show a one-decimal percentage and both counts; with
    ''' a zero total the progress text is empty. Any exception is swallowed, and LastReportTime then
    ''' keeps its old value.
    ''' </summary>
    Public Sub ReportStatus(ByRef pWorker As BackgroundWorker, ByRef pSession As Import.ScanOptions, ByVal pIntDone As Integer, ByVal pIntTotal As Integer, ByVal pStrText As String, ByVal pStage As Import.ProgressStage)
        Dim lReport As Import.ProgressReport
        Dim lDblPercent As Double = 0

        Try
            lReport = New Import.ProgressReport
            lReport.Stage = pStage
            lReport.Title = pStrText
            lReport.Caption = pStrText
            If pStage = Import.ProgressStage.None Then
                lReport.ProgressText = String.Empty
            End If

            If pStage = Import.ProgressStage.Counting Then
                lReport.ProgressText = AppSettings.Translate(136, FormatNumber(pIntTotal, 0), FormatNumber(pIntDone, 0))
            ElseIf pIntTotal > 0 Then
                ' Example: 3 done of 8 shows 37.5 in the text. The value sent to ReportProgress is
                ' CInt(37.5) = 38, because CInt rounds halves to the even number. For 1 of 3 the
                ' text shows 33.3 and the value sent is 33.
                lReport.ProgressText = AppSettings.Translate(180, CStr(Math.Round(pIntDone / pIntTotal * 100, 1)) & StringDecoder.Decode(-151169392) & FormatNumber(pIntDone, 0) & StringDecoder.Decode(-151141982) & FormatNumber(pIntTotal, 0), String.Empty) & StringDecoder.Decode(-151148780) & pSession.SearchDescription & StringDecoder.Decode(-151150138)
                If pIntDone < 0 Then
                    ' A negative done count is passed on unchanged as the percentage.
                    lDblPercent = pIntDone
                ElseIf pIntDone > 0 And pIntTotal > 0 Then
                    lDblPercent = pIntDone / pIntTotal * 100
                Else
                    lDblPercent = 0
                End If
            Else
                lReport.ProgressText = String.Empty
            End If

            ' These texts appear only in Finished or Comparing reports, and only once
            ' FilesFoundCount is positive. The byte size is appended only when DuplicateSize is
            ' above zero.
            If (pStage = Import.ProgressStage.Finished Or pStage = Import.ProgressStage.Comparing) AndAlso AppSettings.FilesFoundCount > 0 Then
                lReport.FilesFoundText = AppSettings.Translate(181, FormatNumber(AppSettings.FilesFoundCount, 0), String.Empty)
                lReport.DuplicatesText = AppSettings.Translate(130, FormatNumber(pSession.DuplicatesFound, 0), String.Empty)
                If pSession.DuplicateSize > 0 Then
                    lReport.DuplicatesText &= StringDecoder.Decode(-151148780) & AppUtils.FormatByteSize(CDbl(pSession.DuplicateSize)) & StringDecoder.Decode(-151150138)
                End If
            End If

            If pSession.cbCompareContent Then
                ' Every report of a content-comparison session carries the hash counts, with the
                ' full count first.
                lReport.HashCountText = AppSettings.Translate(415, FormatNumber(pSession.FullHashCount, 0), FormatNumber(pSession.PartialHashCount, 0))
            End If

            pWorker.ReportProgress(CInt(lDblPercent), lReport)
            LastReportTime = Now
        Catch ex As Exception
        End Try
    End Sub

End Module
