' Loads an image signature for every scanned page, then groups pages whose signatures are similar.
' LoadPages sizes the shared AppSettings.Chunks array by options.FileCount and fills each entry,
' indexed by row id, with metadata and hashes. Those values come from a hash cache table when the
' stored date is within one second of the file's created date; otherwise they are computed from
' the loaded bitmap and written back to the cache. FindDuplicatePages reads the same Chunks
' entries, compares each ungrouped row against every other index, and records group numbers in a
' dictionary that it finally writes to a table in one batch. Both functions report progress
' through ScanJobRunner and stop early when the BackgroundWorker has a cancellation pending.
Imports System.ComponentModel
Imports System.Data.SQLite

Module PageSearch

    ''' <summary>
    ''' Returns how many pages ended up in a group. options.DuplicatesFound is kept equal to this
    ''' count as it grows.
    ''' </summary>
    Public Function FindDuplicatePages(ByRef e As BackgroundWorker, ByRef options As Import.ScanOptions, ByVal maxCount As Integer) As Integer
        ' Group numbers start again at 1 on each run, because GroupCounter is always incremented
        ' before it is used.
        AppSettings.GroupCounter = 0

        If e.CancellationPending Then Return 0

        ' Maps a Chunks index to its group number. Whether a key is present is how the code tells
        ' that a page is already grouped.
        Dim groups As New Dictionary(Of Integer, Integer)
        Dim matchCount As Integer = 0
        Dim processed As Integer = 0
        Dim currentIndex, bestIndex As Integer
        Dim score As Double
        Dim checkIndex As Integer
        Dim total As Integer
        Using conn As New SQLiteConnection(Database.ConnectionString)
            Dim reader As SQLiteDataReader
            conn.Open()
            Dim command As SQLiteCommand = conn.CreateCommand()
            Dim sql As String = StringDecoder.Decode(-151170702)
            ' When maxCount is positive, an extra decoded clause is appended to the query and
            ' progress is measured against maxCount instead of FileCount.
            If maxCount > 0 Then
                sql += StringDecoder.Decode(-151143754)
                total = maxCount
            Else
                total = options.FileCount
            End If
            sql += StringDecoder.Decode(-151177296)
            command.CommandText = sql
            reader = command.ExecuteReader()

            Dim alreadyGrouped As Boolean
            While reader.Read()
                processed += 1
                'first check if it is in a group already
                alreadyGrouped = False
                ' A row that an earlier row pulled into a group as its match is not searched
                ' again.
                If groups.ContainsKey(CInt(reader(StringDecoder.Decode(-151144406)))) Then alreadyGrouped = True
                If Not alreadyGrouped Then
                    currentIndex = CType(reader(StringDecoder.Decode(-151144406)), Integer)
                    Dim itemValue As Decimal = CDec(reader(StringDecoder.Decode(-151144411)))
                    Dim currentLinkId As Integer = CType(reader(StringDecoder.Decode(-151170637)), Integer)
                    Dim modifiedDate As Date = CType(reader(StringDecoder.Decode(-151178619)), Date)
                    Dim createdDate As Date = CType(reader(StringDecoder.Decode(-151178607)), Date)
                    Dim currentMarked As Boolean = CType(reader(StringDecoder.Decode(-151139879)), Boolean)
                    checkIndex = 1
                    bestIndex = -1
                    Dim bestScore As Double = 0
                    Dim existingGroup As Integer = 0
                    Dim existingScore As Double = 0
                    Dim hashLength As Integer
                    ' Every index from 1 to FileCount is a candidate, not only the rows the reader
                    ' returns. Each ungrouped row therefore costs a pass over the whole Chunks
                    ' range.
                    While checkIndex <= options.FileCount
                        If checkIndex <> currentIndex Then

                            If e.CancellationPending Then Exit While

                            ' Progress is throttled: a report is sent only once ReportInterval has
                            ' passed since ScanJobRunner.LastReportTime.
                            If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Then ScanJobRunner.ReportStatus(e, options, processed, total, AppSettings.Translate(137, String.Empty, String.Empty), Import.ProgressStage.Comparing)

                            Dim skip As Boolean = False

                            ' Pages with different GroupKey values are never compared. Pages that
                            ' share a LinkId are skipped unless the current page's id is -1.
                            If AppSettings.Chunks(currentIndex).GroupKey <> AppSettings.Chunks(checkIndex).GroupKey Then skip = True
                            If currentLinkId > -1 And currentLinkId = AppSettings.Chunks(checkIndex).LinkId Then skip = True

                            ' VB gives AndAlso lower precedence than And, so this reads
                            ' (CompareMarkedOnly And Not currentMarked) AndAlso Not the
                            ' candidate's IsMarked. With the option on, a pair is compared only if
                            ' at least one side is marked.
                            If options.CompareMarkedOnly And Not currentMarked AndAlso Not AppSettings.Chunks(checkIndex).IsMarked Then skip = True

                            If options.SkipSameFolder AndAlso AppSettings.Chunks(checkIndex).FolderId = AppSettings.Chunks(currentIndex).FolderId Then skip = True

                            If options.SameResolutionOnly And skip = False Then
                                ' Resolution is compared by pixel count, so 100x200, 200x100 and
                                ' 50x400 all count as the same resolution.
                                If AppSettings.Chunks(checkIndex).Width * AppSettings.Chunks(checkIndex).Height <> AppSettings.Chunks(currentIndex).Width * AppSettings.Chunks(currentIndex).Height Then skip = True
                            End If

                            If skip = False Then
                                score = 0
                                ' The length passed to CompareHashes depends on both images'
                                ' sizes. If both are under 8 in each dimension it is 20; if both
                                ' are under 16 it is 84; otherwise it is 340. A 6x6 image paired
                                ' with a 12x6 image gets 84, since 12 is not under 8.
                                hashLength = 340
                                ' Only pairs where both signatures loaded (Status 1) are hashed.
                                ' For any other pair, score stays 0.
                                If AppSettings.Chunks(checkIndex).Status = 1 And AppSettings.Chunks(currentIndex).Status = 1 Then

                                    If AppSettings.Chunks(checkIndex).Width < 8 And AppSettings.Chunks(currentIndex).Width < 8 And (AppSettings.Chunks(checkIndex).Height < 8 And AppSettings.Chunks(currentIndex).Height < 8) Then
                                        hashLength = 20
                                    ElseIf AppSettings.Chunks(checkIndex).Width < 16 And AppSettings.Chunks(currentIndex).Width < 16 And (AppSettings.Chunks(checkIndex).Height < 16 And AppSettings.Chunks(currentIndex).Height < 16) Then
                                        hashLength = 84
                                    End If

                                    ' Hash, RotatedHash180, FlippedHash and FlippedHash180 are
                                    ' tried in that order under the plain aspect-ratio test. Each
                                    ' further variant is tried only while the score is still at or
                                    ' below the threshold, so the first variant above it is the
                                    ' one kept.
                                    If options.MatchAspectRatio = False Or (options.MatchAspectRatio = True And AppSettings.Chunks(checkIndex).AspectRatio = AppSettings.Chunks(currentIndex).AspectRatio) Then
                                        score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).Hash, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                        If options.CheckRotations And score <= options.SimilarityThreshold Then score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).RotatedHash180, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                        If options.CheckFlips And score <= options.SimilarityThreshold Then
                                            score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).FlippedHash, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                            If score <= options.SimilarityThreshold Then score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).FlippedHash180, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                        End If
                                    End If

                                    ' The 90 and 270 variants test the current page's
                                    ' RotatedAspectRatio instead of AspectRatio. They run only if
                                    ' no earlier variant passed the threshold.
                                    If (options.CheckRotations Or options.CheckFlips) And score <= options.SimilarityThreshold And (options.MatchAspectRatio = False Or (options.MatchAspectRatio And AppSettings.Chunks(currentIndex).RotatedAspectRatio = AppSettings.Chunks(checkIndex).AspectRatio)) Then

                                        If options.CheckRotations Then
                                            score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).RotatedHash90, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)

                                            If score <= options.SimilarityThreshold Then score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).RotatedHash270, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                        End If
                                        If options.CheckFlips And score <= options.SimilarityThreshold Then
                                            score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).FlippedHash90, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                            If score <= options.SimilarityThreshold Then score = ImageHelpers.CompareHashes(AppSettings.Chunks(currentIndex).FlippedHash270, AppSettings.Chunks(checkIndex).Hash, options.SimilarityThreshold, hashLength)
                                        End If

                                    End If
                                End If

                                ' A candidate that is already grouped wins whenever it beats the
                                ' best grouped score so far. Any other candidate competes for
                                ' bestIndex by score, and that includes a grouped one that did not
                                ' beat existingScore.
                                If score > options.SimilarityThreshold Then
                                    If groups.ContainsKey(checkIndex) And score > existingScore Then
                                        existingGroup = groups(checkIndex)
                                        existingScore = score
                                    ElseIf score > bestScore Then
                                        bestIndex = checkIndex
                                        bestScore = score
                                    End If
                                End If
                            End If
                        End If
                        checkIndex += 1
                    End While

                    ' Joining an existing group takes priority over forming a new pair, even when
                    ' an ungrouped candidate scored higher.
                    If bestIndex > -1 Or existingGroup > 0 Then
                        ' Example: if pages 3 and 7 already form group 1 and page 9 matches page 7
                        ' above the threshold, page 9 joins group 1 and matchCount rises by 1.
                        If existingGroup > 0 And Not groups.ContainsKey(currentIndex) Then
                            groups(currentIndex) = existingGroup
                            AppSettings.Chunks(currentIndex).Score = existingScore
                            matchCount += 1
                        Else
                            If groups.ContainsKey(currentIndex) Then
                                If groups.ContainsKey(bestIndex) Then
                                    groups(bestIndex) = groups(currentIndex)
                                    AppSettings.Chunks(bestIndex).Score = bestScore
                                    matchCount += 1
                                End If
                            Else
                                If groups.ContainsKey(bestIndex) Then
                                    groups(currentIndex) = groups(bestIndex)
                                    matchCount += 1
                                Else
                                    ' With no grouped match, a new group holds both pages. On the
                                    ' first such pair GroupCounter becomes 1 and matchCount rises
                                    ' by 2.
                                    AppSettings.GroupCounter += 1
                                    groups(currentIndex) = AppSettings.GroupCounter
                                    groups(bestIndex) = AppSettings.GroupCounter
                                    AppSettings.Chunks(bestIndex).Score = bestScore
                                    matchCount += 2
                                End If
                            End If
                            AppSettings.Chunks(currentIndex).Score = bestScore
                        End If

                        options.DuplicatesFound = matchCount
                    End If
                End If

                ' If cancellation broke the candidate loop, a best match found before the break
                ' can still be grouped above. This check then ends the row loop.
                If e.CancellationPending Then Exit While
            End While

            reader.Close()

            command.Dispose()
        End Using

        ' This report is always sent after the loop, regardless of ReportInterval, so the final
        ' count is reported.
        ScanJobRunner.ReportStatus(e, options, processed, total, AppSettings.Translate(137, String.Empty, String.Empty), Import.ProgressStage.Comparing)

        ' The table is cleared and refilled even after cancellation, so it holds exactly the
        ' groups found in this run, whether complete or partial.
        Database.ClearTableA()

        Database.BeginFourParamBatch()

        For Each item As KeyValuePair(Of Integer, Integer) In groups
            ' Each grouped page is stored with its width, height and group number, all read from
            ' Chunks by the same index that serves as the key.
            Database.ExecuteFourIntRow(item.Key, AppSettings.Chunks(item.Key).Width, AppSettings.Chunks(item.Key).Height, item.Value)
        Next

        Database.CommitBatch(False)

        ' Only a cancelled run records in ProcessedCount how many rows it got through.
        If e.CancellationPending Then options.ProcessedCount = processed

        Return matchCount
    End Function

    ''' <summary>
    ''' Returns the planned total (maxCount or FileCount), not the number of pages actually loaded.
    ''' </summary>
    Public Function LoadPages(ByRef e As BackgroundWorker, ByRef options As Import.ScanOptions, ByVal maxCount As Integer) As Integer
        Dim filePath As String
        Dim statusText As String = AppSettings.Translate(325, String.Empty, String.Empty)
        ' A cache entry is used only when its stored date is within one second of the file's
        ' created date, in either direction.
        Dim cacheTolerance As TimeSpan = TimeSpan.FromSeconds(1)
        Dim imageSize As Size

        If e.CancellationPending Then Return 0

        ScanJobRunner.ReportStatus(e, options, 0, 0, statusText, Import.ProgressStage.Preparing)

        Dim total As Integer = 0
        Dim loadedCount As Integer = 0

        ' One ImageLoader2 instance is reused for every page that goes through the special-format
        ' path.
        Dim loader As New ImageLoader2
        Using conn As New SQLiteConnection(Database.ConnectionString)
            Dim reader As SQLiteDataReader

            conn.Open()

            Dim command As SQLiteCommand = conn.CreateCommand()
            Dim sql As String = StringDecoder.Decode(-151170664)
            If maxCount > 0 Then
                sql += StringDecoder.Decode(-151143754)
                total = maxCount
            Else
                total = options.FileCount
            End If

            command.CommandText = sql
            filePath = String.Empty

            ' ReDim discards all previous Chunks entries and allocates indices 0 to FileCount,
            ' which covers the 1 to FileCount range that FindDuplicatePages walks.
            ReDim AppSettings.Chunks(options.FileCount)

            reader = command.ExecuteReader()

            ' A second command on the same open connection runs the cache lookups while the main
            ' reader is still open.
            Dim cacheCommand As SQLiteCommand = conn.CreateCommand()

            ' Database.CommitBatch after the loop closes this batch. The cache writes for each row
            ' happen in between.
            Database.BeginDualCommandBatch()

            Dim position As Integer = 0

            While reader.Read()

                ' The row id serves as the Chunks index for every field set below.
                Dim index As Integer = CType(reader(StringDecoder.Decode(-151144406)), Integer)

                position += 1
                If e.CancellationPending Then Exit While
                Try

                    If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Then ScanJobRunner.ReportStatus(e, options, position, total, AppSettings.Translate(325, String.Empty, String.Empty), Import.ProgressStage.Loading)

                    ' The full path joins two decoded columns. The FileName stored for an uncached
                    ' page keeps only the second column.
                    filePath = CType(reader(StringDecoder.Decode(-151144386)), String) & CType(reader(StringDecoder.Decode(-151144448)), String)

                    Dim createdDate As Date = CType(reader(StringDecoder.Decode(-151178607)), Date)
                    AppSettings.Chunks(index).GroupKey = CType(reader(StringDecoder.Decode(-151143117)), Integer)
                    AppSettings.Chunks(index).Modified = CType(reader(StringDecoder.Decode(-151178619)), Date)
                    AppSettings.Chunks(index).FolderId = CType(reader(StringDecoder.Decode(-151170876)), Integer)
                    AppSettings.Chunks(index).LinkId = CType(reader(StringDecoder.Decode(-151170860)), Integer)
                    AppSettings.Chunks(index).IsMarked = CType(reader(StringDecoder.Decode(-151139879)), Boolean)

                    Dim cached As Boolean = False
                    Dim cachedId As Integer = -1

                    If AppSettings.UseHashCache Then
                        ' Parameters are cleared on each row because the same cache command is
                        ' reused for every lookup.
                        cacheCommand.CommandText = StringDecoder.Decode(-151170883)
                        cacheCommand.Parameters.Clear()

                        Dim pathPrefix As String = String.Empty
                        ' With the extended loader, files matched by IsExcludedFile are looked up
                        ' under a decoded prefix, the same prefix string used when new cache rows
                        ' are inserted.
                        If options.UseExtendedLoader Then
                            If AppUtils.IsExcludedFile(filePath, False, True, False) Then
                                pathPrefix = StringDecoder.Decode(-151169172)
                            End If
                        End If

                        cacheCommand.Parameters.AddWithValue(StringDecoder.Decode(-151162613), pathPrefix & filePath)
                        Dim cacheReader As SQLiteDataReader = cacheCommand.ExecuteReader()
                        If cacheReader.Read() Then
                            Try
                                AppSettings.Chunks(index).FileName = filePath
                                AppSettings.Chunks(index).Width = CType(cacheReader(StringDecoder.Decode(-151140233)), Integer)
                                AppSettings.Chunks(index).Height = CType(cacheReader(StringDecoder.Decode(-151140285)), Integer)
                                AppSettings.Chunks(index).AspectRatio = CType(cacheReader(StringDecoder.Decode(-151169177)), Double)
                                AppSettings.Chunks(index).RotatedAspectRatio = CType(cacheReader(StringDecoder.Decode(-151169164)), Double)
                                AppSettings.Chunks(index).CachedDate = CType(cacheReader(StringDecoder.Decode(-151169210)), Date)
                                AppSettings.Chunks(index).Hash = CType(cacheReader(StringDecoder.Decode(-151169196)), Byte())

                                ' Rotated and flipped hashes are read only when the matching
                                ' option is on; otherwise those columns are left unread.
                                If options.CheckRotations Then
                                    AppSettings.Chunks(index).RotatedHash90 = CType(cacheReader(StringDecoder.Decode(-151169245)), Byte())
                                    AppSettings.Chunks(index).RotatedHash180 = CType(cacheReader(StringDecoder.Decode(-151169232)), Byte())
                                    AppSettings.Chunks(index).RotatedHash270 = CType(cacheReader(StringDecoder.Decode(-151169279)), Byte())
                                End If
                                If options.CheckFlips Then
                                    AppSettings.Chunks(index).FlippedHash = CType(cacheReader(StringDecoder.Decode(-151169250)), Byte())
                                    AppSettings.Chunks(index).FlippedHash90 = CType(cacheReader(StringDecoder.Decode(-151169044)), Byte())
                                    AppSettings.Chunks(index).FlippedHash180 = CType(cacheReader(StringDecoder.Decode(-151169027)), Byte())
                                    AppSettings.Chunks(index).FlippedHash270 = CType(cacheReader(StringDecoder.Decode(-151169078)), Byte())
                                End If


                                ' Duration makes the test symmetric. Example: a created date 0.4 s
                                ' after the cached date uses the cached hashes and sets Status 1.
                                ' A 2 s gap keeps the cache row id instead, so that row is updated
                                ' after the image is reloaded.
                                If (createdDate - AppSettings.Chunks(index).CachedDate).Duration < cacheTolerance Then
                                    AppSettings.Chunks(index).Status = 1
                                    cached = True
                                Else
                                    cachedId = CType(cacheReader(StringDecoder.Decode(-151144406)), Integer)
                                End If
                            Catch
                                cachedId = CType(cacheReader(StringDecoder.Decode(-151144406)), Integer)
                            End Try
                        End If
                        cacheReader.Close()
                    End If

                    If Not cached Then

                        ' When this decoded column is above -1, its value is passed to
                        ' ArchiveHelper.ExtractFileFromZip, and filePath becomes the path that
                        ' call returns.
                        If CType(reader(StringDecoder.Decode(-151144431)), Integer) > -1 Then
                            filePath = ArchiveHelper.ExtractFileFromZip(CType(reader(StringDecoder.Decode(-151144431)), Integer), filePath, String.Empty, False)

                        End If

                        Dim chunkIndex As Integer = index


                        loadedCount += 1
                        AppSettings.Chunks(chunkIndex).FileName = CType(reader(StringDecoder.Decode(-151144448)), String)
                        ' Setting the cached date to the created date means the entry written
                        ' below will pass the one-second test on the next run.
                        AppSettings.Chunks(chunkIndex).CachedDate = createdDate

                        Dim imagePath As String = filePath

                        ' When ProcessSpecialFormats is on, files matched by IsExcludedFile go
                        ' through ImageLoader2, and the extended loader also supplies the size
                        ' passed to FillSignature. Status 1 marks a filled signature and 2 a
                        ' failed one.
                        If options.ProcessSpecialFormats AndAlso AppUtils.IsExcludedFile(imagePath, False, True, False) Then
                            Dim pageBitmap As Bitmap = Nothing
                            Try
                                If options.UseExtendedLoader Then
                                    imageSize = loader.GetImageSize(imagePath)
                                    loader.TryLoadBitmap(imagePath, pageBitmap)
                                Else
                                    loader.LoadBitmapWithInfo(imagePath, pageBitmap, False, Nothing)
                                End If

                                If ImageHelpers.FillSignature(pageBitmap, AppSettings.Chunks(chunkIndex), imageSize) Then
                                    AppSettings.Chunks(chunkIndex).Status = 1
                                Else
                                    AppSettings.Chunks(chunkIndex).Status = 2
                                End If
                            Finally
                                ' Disposing in Finally releases the bitmap even when FillSignature
                                ' throws.
                                If pageBitmap IsNot Nothing Then pageBitmap.Dispose()
                            End Try
                        Else
                            Dim pageBitmap As Bitmap = ImageLoader.LoadBitmapFromFile(imagePath)
                            Try
                                If ImageHelpers.FillSignature(pageBitmap, AppSettings.Chunks(chunkIndex), New Size()) Then
                                    AppSettings.Chunks(chunkIndex).Status = 1
                                Else
                                    AppSettings.Chunks(chunkIndex).Status = 2
                                End If
                            Finally
                                If pageBitmap IsNot Nothing Then pageBitmap.Dispose()
                            End Try
                        End If
                        If AppSettings.UseHashCache Then
                            ' A cachedId of -1 means no cache row was found, so a new entry is
                            ' inserted under prefix plus full path. Otherwise the stale row found
                            ' above is updated in place by id.
                            If cachedId = -1 Then

                                Dim storedPrefix As String = String.Empty
                                If options.UseExtendedLoader Then
                                    If AppUtils.IsExcludedFile(CType(reader(StringDecoder.Decode(-151144448)), String), False, True, False) Then
                                        storedPrefix = StringDecoder.Decode(-151169172)
                                    End If
                                End If

                                Database.InsertTrackWithPath(AppSettings.Chunks(index), storedPrefix & CType(reader(StringDecoder.Decode(-151144386)), String) & CType(reader(StringDecoder.Decode(-151144448)), String))

                            Else

                                Database.InsertTrackWithId(AppSettings.Chunks(index), cachedId)

                            End If

                        End If


                    End If

                Catch
                    ' Any failure while loading marks the page Status 2. FindDuplicatePages then
                    ' skips hashing it, and the loop moves on to the next row.
                    AppSettings.Chunks(index).Status = 2
                End Try

            End While

            reader.Close()

            Database.CommitBatch(False)
            command.Dispose()
            cacheCommand.Dispose()
        End Using

        Return total
    End Function

End Module
