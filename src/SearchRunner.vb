' Finds groups of duplicate rows in the SQLite database for a background worker and stores each
' matched row ID with its group number. RunSearch picks key columns from its flags and
' ScanOptions, then selects and orders rows by those columns. It walks the sorted rows and
' compares each row only with the one before it, so equal keys must sit next to each other. Group
' numbers come from the shared AppSettings.GroupNumber, and groups under album-art or
' tag-difference conditions wait in a pending dictionary until they close. Option Compare Text
' makes the string = and <> comparisons here ignore case.
Option Compare Text

Imports System.ComponentModel

Module SearchRunner

    ''' <summary>
    ''' Returns the number of duplicate matches
    ''' </summary>
    Public Function RunSearch(ByRef worker As BackgroundWorker, ByRef options As Import.ScanOptions, ByVal primaryMatch As Boolean, ByVal secondaryMatch As Boolean, ByVal allowableDifference As Integer, ByVal statusText As String) As Integer
        Dim keyColumns As List(Of String)
        Dim index As Integer
        Dim reader As SQLite.SQLiteDataReader
        Dim previousValues As List(Of String)
        Dim chk As Boolean
        Dim command As SQLite.SQLiteCommand
        Dim selectColumns As String
        Dim rowCount As Integer
        Dim isNewGroup As Boolean, groupHasDifference As Boolean
        Dim columnName As String
        Dim pendingMatches As Dictionary(Of Integer, Integer)
        Dim orderColumns As String
        Dim addToDisplay As Boolean
        Dim matches As Dictionary(Of Integer, Integer)
        Dim groupHasAlbumArt As Boolean
        Dim matchCount As Integer
        Dim keepGroup As Boolean, keepLastGroup As Boolean
        Dim previousId As Integer

        ' This exits before AppSettings.GroupNumber is reset, so a cancelled call leaves the
        ' earlier numbering untouched.
        If worker.CancellationPending = True Then
            Return 0
        End If

        Call ScanJobRunner.ReportStatus(worker, options, 0, 0, statusText, Import.ProgressStage.Searching)

        'These are the tags which need to match in a dupe in order for it to be treated as same, in order to show it to the user.
        keyColumns = New List(Of String)

        previousValues = New List(Of String)

        addToDisplay = True
        rowCount = 0

        matches = New Dictionary(Of Integer, Integer)

        pendingMatches = New Dictionary(Of Integer, Integer)

        ' The first group opened below increments this, so numbering starts at 1.
        AppSettings.GroupNumber = 0

        ' Only one of these three branches runs: the primary flag wins over the secondary flag,
        ' which wins over MatchDuration. Outside custom compares, the primary path always
        ' suppresses display and may add the column that is later compared against
        ' DurationTolerance.
        If primaryMatch = True Then
            keyColumns.Add((StringDecoder.Decode(-151144383)))
            If options.UseCustomCompare = True Or options.UseAlternateCustomCompare = True Then
                If allowableDifference > 0 Then 'The reason for checking the user-defined AllowableDifferencePercent value is because this only runs during custom compares (slow compares sections)
                    addToDisplay = False
                End If
            Else
                addToDisplay = False
                If AppSettings.IncludeDurationKey = True Then
                    keyColumns.Add((StringDecoder.Decode(-151144411)))
                End If
            End If
        ElseIf secondaryMatch = True Then
            keyColumns.Add((StringDecoder.Decode(-151144358)))
            addToDisplay = False
        ElseIf options.MatchDuration = True Then '20150419
            keyColumns.Add((StringDecoder.Decode(-151144411)))
        End If

        If options.MatchFirstDate = True Then
            If options.FirstDateOnly = True Then
                keyColumns.Add(StringDecoder.Decode(-151169970))
            Else
                keyColumns.Add(StringDecoder.Decode(-151178607))
            End If
        End If

        If options.MatchSecondDate = True Then
            If options.SecondDateOnly = True Then
                keyColumns.Add(StringDecoder.Decode(-151169968))
            Else
                keyColumns.Add(StringDecoder.Decode(-151178619))
            End If
        End If

        ' Setting only A or only B adds the same column either way; setting both adds a different
        ' one; setting neither adds nothing.
        If options.MatchKeyA = True And options.MatchKeyB = True Then
            keyColumns.Add(StringDecoder.Decode(-151144448))
        ElseIf options.MatchKeyA = True And options.MatchKeyB = False Then
            keyColumns.Add(StringDecoder.Decode(-151170014))
        ElseIf options.MatchKeyB = True And options.MatchKeyA = False Then
            keyColumns.Add(StringDecoder.Decode(-151170014))
        End If

        If options.MatchTag1 = True Then
            keyColumns.Add(StringDecoder.Decode(-151139920))
        End If

        If options.MatchTag2 = True Then
            keyColumns.Add(StringDecoder.Decode(-151139933))
        End If

        If options.MatchAlbumArtist = True Then
            keyColumns.Add(StringDecoder.Decode(-151139886))
        End If

        If options.MatchTag4 = True Then
            keyColumns.Add(StringDecoder.Decode(-151139968))
        End If

        If options.MatchTag5 = True Then
            keyColumns.Add(StringDecoder.Decode(-151139950))
        End If

        If options.MatchTag6 = True Then
            keyColumns.Add(StringDecoder.Decode(-151140251))
        End If

        If options.GenrePartialText <> String.Empty Then
            keyColumns.Add(StringDecoder.Decode(-151140258))
        End If
        If options.SkipPartialTextKeys = False Then
            If options.PartialTextA <> String.Empty Then
                keyColumns.Add(StringDecoder.Decode(-151140310))
            End If
            If options.PartialTextB <> String.Empty Then
                keyColumns.Add(StringDecoder.Decode(-151140314))
            End If
        End If
        ' This entry is built text rather than a plain column name, and the loop later reads the
        ' value by this same text, so it must match the name the query gives the result column.
        If options.UsePrefixLength = True Then
            keyColumns.Add(StringDecoder.Decode(-151169986) + CStr(options.PrefixLength) + StringDecoder.Decode(-151150138))
        End If

        ' The two difference columns never split groups; the loop only uses them to set
        ' groupHasDifference.
        If options.RequireTagDifference = True Then
            keyColumns.Add(StringDecoder.Decode(-151144386))
        End If

        If options.RequireAlbumArtDifference = True Then
            keyColumns.Add(StringDecoder.Decode(-151170860))
        End If

        If keyColumns.Count = 0 Then
            Return -1
        End If

        selectColumns = String.Empty

        orderColumns = String.Empty

        ' Each key gets a leading separator, and Substring(1) then drops the first character; the
        ' list cannot be empty here because of the -1 return above.
        For Each keyColumn As String In keyColumns
            selectColumns &= StringDecoder.Decode(-151150380) & keyColumn
        Next
        selectColumns = selectColumns.Substring(1)

        ' The sort order is copied before the extra keys are appended, because each extra key adds
        ' its own fragment to the select and order lists.
        orderColumns = selectColumns


        ' The extra keys go into keyColumns, so the loop compares them like any other key and they
        ' can split groups.
        If options.IncludeExtraKeyA = True And options.IncludeExtraKeys = True Then
            keyColumns.Add((StringDecoder.Decode(-151170017)))
            selectColumns &= (StringDecoder.Decode(-151169812))
            orderColumns &= (StringDecoder.Decode(-151169858))
        End If
        If options.IncludeExtraKeyB = True And options.IncludeExtraKeys = True Then
            keyColumns.Add((StringDecoder.Decode(-151169906)))
            selectColumns &= (StringDecoder.Decode(-151169892))
            orderColumns &= StringDecoder.Decode(-151168129)
        End If
        ' The album-art column is only selected and never added to keyColumns, so it is read by
        ' name and never compared.
        If options.KeepItemsWithAlbumArt = True Then
            selectColumns &= StringDecoder.Decode(-151168180)
        End If

        Using connection = New SQLite.SQLiteConnection(Database.ConnectionString)
            connection.Open()

            command = connection.CreateCommand

            ' The query is a decoded prefix, the selected columns and a decoded suffix, and the
            ' filter clauses below are appended to it.
            command.CommandText = StringDecoder.Decode(-151168168) & selectColumns & StringDecoder.Decode(-151168199)

            If addToDisplay = False Then 'Not adding to the display grid, but running this to get a count
                command.CommandText &= StringDecoder.Decode(-151143754)
            End If

            If options.MatchTag1 = True Then
                command.CommandText &= StringDecoder.Decode(-151168006)
            End If

            If options.MatchTag2 = True Then
                command.CommandText &= StringDecoder.Decode(-151168033)
            End If

            If options.MatchAlbumArtist = True Then
                command.CommandText &= StringDecoder.Decode(-151168079) 'Album Artist
            End If

            If options.MatchTag4 = True Then
                command.CommandText &= StringDecoder.Decode(-151168109)
            End If

            If options.MatchTag5 = True Then
                command.CommandText &= StringDecoder.Decode(-151168394)
            End If

            If options.MatchTag6 = True Then
                command.CommandText &= StringDecoder.Decode(-151168470)
            End If

            If options.GenrePartialText <> String.Empty Then
                command.CommandText &= StringDecoder.Decode(-151168511)
            End If

            ' These filters depend only on the texts being non-empty; SkipPartialTextKeys affects
            ' only whether the matching key columns were added above.
            If options.PartialTextA <> String.Empty Then
                command.CommandText &= StringDecoder.Decode(-151168274)
            End If

            If options.PartialTextB <> String.Empty Then
                command.CommandText &= StringDecoder.Decode(-151168305)
            End If

            ' The ordering puts rows with equal keys next to each other, which the grouping loop
            ' depends on because it only compares neighbours.
            command.CommandText &= StringDecoder.Decode(-151150411) & orderColumns

            reader = command.ExecuteReader

            isNewGroup = True 'To track when a dupe group is different from the prev group

            groupHasAlbumArt = False 'When set to True, this tells that one of the rows in this group has Has Album Art given a val of True. If KeepItemsWithAlbumArt is true and this val is false at the end of processing one group then these items need to be removed since none have album art in them.

            groupHasDifference = False

            Dim baseDuration As Decimal

            baseDuration = 0

            ' The first row is read apart from the loop so that previousValues and previousId hold
            ' a row to compare against. With no rows, nothing is matched and the count stays 0.
            If reader.Read = True Then 'HasRows doesn't pick up the data for some reason
                rowCount += 1

                previousId = CInt(reader.Item(StringDecoder.Decode(-151144406))) 'ID

                previousValues.Clear()

                For Each column As String In keyColumns
                    previousValues.Add(CStr(reader.Item(column)))
                Next

                If options.KeepItemsWithAlbumArt = True Then
                    If CBool(reader.Item(StringDecoder.Decode(-151139879))) = True Then
                        groupHasAlbumArt = True
                    End If
                End If

                ' Each pass compares the current row with the previous one, then either adds it to
                ' the open group or closes that group.
                Do While reader.Read = True

                    ' Leaving the loop still writes the matches gathered so far, and the
                    ' final-group check below still runs.
                    If worker.CancellationPending = True Then
                        Exit Do
                    End If

                    rowCount += 1

                    ' Progress is reported only when ReportInterval has passed since
                    ' ScanJobRunner.LastReportTime.
                    If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Then
                        ScanJobRunner.ReportStatus(worker, options, rowCount, allowableDifference, statusText, Import.ProgressStage.Comparing)
                    End If

                    ' A true value means the current row differs from the previous row on some
                    ' key, which ends any open group.
                    chk = False

                    ' previousValues holds one entry per key column, in the same order, and the
                    ' loop stops at the first key that breaks the match.
                    For index = 0 To previousValues.Count - 1
                        columnName = keyColumns(index)
                        ' For these two columns, unequal values break the match. Equal values also
                        ' break it when either one equals the decoded sentinel, so rows holding
                        ' that value never group.
                        If columnName = (StringDecoder.Decode(-151144383)) OrElse columnName = (StringDecoder.Decode(-151144358)) Then

                            If previousValues(index) <> CStr(reader.Item(keyColumns(index))) Then
                                chk = True
                            Else
                                If previousValues(index) = StringDecoder.Decode(-151144330) Or CStr(reader.Item(keyColumns(index))) = StringDecoder.Decode(-151144330) Then
                                    chk = True
                                End If
                            End If

                        ElseIf columnName = (StringDecoder.Decode(-151144411)) Then

                            ' A row matches if it lies within ±tolerance of the previous row and
                            ' no more than 2×tolerance above the group's base value. For example,
                            ' with tolerance 2 and base 100, rows 101.5 and 103 join, but 104.5 is
                            ' within 2 of 103 yet 4.5 above base, so it starts a new group.
                            If options.DurationTolerance > 0 Then 'Duration tolerance value is set
                                If CDec(previousValues(index)) < CDec(reader.Item(keyColumns(index))) - options.DurationTolerance Or CDec(previousValues(index)) > CDec(reader.Item(keyColumns(index))) + options.DurationTolerance Then
                                    chk = True
                                Else
                                    If isNewGroup = True Then
                                        ' While no group is open, the base is the previous row's
                                        ' value, which becomes the group's first row if this row
                                        ' joins.
                                        baseDuration = CDec(previousValues(index)) 'Establish a base time value
                                    End If
                                    If (CDec(reader.Item(keyColumns(index))) - baseDuration) > (options.DurationTolerance * 2) Then
                                        chk = True
                                    End If
                                End If
                            ElseIf CDec(previousValues(index)) <> CDec(reader.Item(keyColumns(index))) Then
                                chk = True
                            End If

                        ElseIf columnName = (StringDecoder.Decode(-151178607)) Then

                            Dim rowDate As Date = CDate(reader.Item(StringDecoder.Decode(-151178607)))

                            ' A current row whose date falls in year 1, the year of Date.MinValue,
                            ' never joins a group.
                            If rowDate.Year = 1 Then

                                chk = True

                            Else

                                If options.UseFirstDateTolerance = True Then 'DateTolerance

                                    ' The empty branch is the match case: the previous date lies
                                    ' within ±FirstDateTolerance of this row's date.
                                    If CDate(previousValues(index)) >= CDate(reader.Item(StringDecoder.Decode(-151178607))) - options.FirstDateTolerance And CDate(previousValues(index)) <= CDate(reader.Item(StringDecoder.Decode(-151178607))) + options.FirstDateTolerance Then

                                    Else
                                        chk = True
                                    End If

                                Else 'No date tolerance
                                    ' Without a tolerance, the two dates must have the same string
                                    ' form.
                                    If CStr(previousValues(index)) <> CStr(reader.Item(keyColumns(index))) Then
                                        chk = True
                                    End If

                                End If

                            End If
                        ElseIf columnName = (StringDecoder.Decode(-151178619)) Then

                            ' The second date uses the same rules as the first, with the Second
                            ' settings.
                            Dim rowDate As Date = CDate(reader.Item(StringDecoder.Decode(-151178619)))

                            If rowDate.Year = 1 Then

                                chk = True

                            Else

                                If options.UseSecondDateTolerance = True Then 'DateTolerance

                                    If CDate(previousValues(index)) >= CDate(reader.Item(StringDecoder.Decode(-151178619))) - options.SecondDateTolerance And CDate(previousValues(index)) <= CDate(reader.Item(StringDecoder.Decode(-151178619))) + options.SecondDateTolerance Then

                                    Else

                                        chk = True

                                    End If

                                Else 'No date tolerance

                                    If CStr(previousValues(index)) <> CStr(reader.Item(keyColumns(index))) Then
                                        chk = True
                                    End If
                                End If
                            End If
                        ElseIf columnName = (StringDecoder.Decode(-151144386)) Then

                            ' Any difference between neighbours marks the whole open group. This
                            ' column is only reached when every key before it matched.
                            If CStr(previousValues(index)) <> CStr(reader.Item(keyColumns(index))) Then
                                groupHasDifference = True
                            End If

                        ElseIf columnName = (StringDecoder.Decode(-151170860)) Then

                            ' A previous value of -1 counts as a difference even when both rows
                            ' hold it.
                            If CInt(previousValues(index)) = -1 Or CInt(previousValues(index)) <> CInt(reader.Item(keyColumns(index))) Then
                                groupHasDifference = True
                            End If
                        Else 'just compare the values

                            ' Unequal strings break the match, and an empty previous value also
                            ' breaks it, so empty keys never form groups.
                            If previousValues(index) <> CStr(reader.Item(keyColumns(index))) Then
                                chk = True
                            Else
                                If previousValues(index) = String.Empty Then
                                    chk = True
                                End If
                            End If
                        End If

                        If chk = True Then
                            Exit For
                        End If
                    Next

                    ' The row joins the group. On the first join, a new group number is taken and
                    ' the previous row, the group's first member, is stored too. For example, IDs
                    ' 5, 7 and 9 with equal keys give 5→1 and 7→1 at row 7, then 9→1.
                    If chk = False Then

                        If isNewGroup = True Then
                            AppSettings.GroupNumber += 1
                            ' When any keep condition is set, IDs wait in pendingMatches until the
                            ' group closes. Dictionary.Add throws if an ID repeats.
                            If options.RequireAlbumArtDifference = True Or options.KeepItemsWithAlbumArt = True Or options.RequireTagDifference = True Then 'These items need to be conditionally processed
                                pendingMatches.Add(previousId, AppSettings.GroupNumber)
                            Else
                                matches.Add(previousId, AppSettings.GroupNumber)
                            End If

                        End If

                        'Add this too.
                        If options.RequireAlbumArtDifference = True Or options.KeepItemsWithAlbumArt = True Or options.RequireTagDifference = True Then 'These items will be conditionally added
                            pendingMatches.Add(CInt(reader.Item((StringDecoder.Decode(-151144406)))), AppSettings.GroupNumber)
                        Else


                            matches.Add(CInt(reader.Item((StringDecoder.Decode(-151144406)))), AppSettings.GroupNumber)
                        End If

                        isNewGroup = False
                    Else 'chk = True; start a new group

                        ' A differing row closes the open group, if there is one. Without keep
                        ' conditions, its IDs are already in matches, so only isNewGroup changes.
                        If isNewGroup = False Then
                            If options.RequireAlbumArtDifference = True Or options.KeepItemsWithAlbumArt = True Or options.RequireTagDifference = True Then '20150924

                                ' Both difference options test the same groupHasDifference flag,
                                ' so either one is met by any recorded difference.
                                keepGroup = True
                                If options.RequireAlbumArtDifference = True Then
                                    If groupHasDifference = False Then 'the group is not album art diff
                                        keepGroup = False
                                    End If
                                End If
                                If options.RequireTagDifference = True Then
                                    If groupHasDifference = False Then
                                        keepGroup = False
                                    End If
                                End If

                                If options.KeepItemsWithAlbumArt = True Then
                                    If groupHasAlbumArt = False Then 'none of the files in the group have album art
                                        keepGroup = False
                                    End If

                                End If
                                If keepGroup = True Then
                                    For Each pending As KeyValuePair(Of Integer, Integer) In pendingMatches
                                        matches.Add(pending.Key, pending.Value)
                                    Next
                                Else
                                    ' A dropped group gives its number back, so kept groups stay
                                    ' numbered without gaps.
                                    If AppSettings.GroupNumber > 0 Then
                                        AppSettings.GroupNumber -= 1 'So the next group starts at the correct number
                                    End If
                                End If

                                pendingMatches.Clear()
                            End If

                            isNewGroup = True 'A dupe match has been found (i.e, is the first or another dupe), so no need to keep track that a match hasn't yet been located

                        End If
                        ' This reset runs on every breaking row, even when no group was open, so
                        ' differences seen between rows that never formed a group are not carried
                        ' over.
                        groupHasDifference = False
                    End If

                    ' Whether or not it matched, the current row becomes the comparison base for
                    ' the next row.
                    previousId = CInt(reader.Item((StringDecoder.Decode(-151144406))))

                    previousValues.Clear()

                    For Each column As String In keyColumns
                        previousValues.Add(CStr(reader.Item(column)))
                    Next

                    ' A row with album art sets the flag, while a row without it clears the flag
                    ' only when no group is open. So art on the row that starts a group still
                    ' counts for that group.
                    If options.KeepItemsWithAlbumArt = True Then
                        If CBool(reader.Item(StringDecoder.Decode(-151139879))) = True Then
                            groupHasAlbumArt = True
                        ElseIf isNewGroup = True Then
                            groupHasAlbumArt = False
                        End If
                    End If

                Loop

                ' The last group has no following row to close it, so it is judged here with the
                ' same keep rules. This also runs after a cancellation.
                If isNewGroup = False And (options.RequireAlbumArtDifference = True Or options.KeepItemsWithAlbumArt = True Or options.RequireTagDifference = True) Then

                    keepLastGroup = True
                    If options.RequireAlbumArtDifference = True And groupHasDifference = False Then
                        keepLastGroup = False
                    End If
                    If options.RequireTagDifference = True And groupHasDifference = False Then
                        keepLastGroup = False
                    End If
                    If options.KeepItemsWithAlbumArt = True And groupHasAlbumArt = False Then
                        keepLastGroup = False
                    End If
                    If keepLastGroup = True Then
                        For Each pending As KeyValuePair(Of Integer, Integer) In pendingMatches
                            matches.Add(pending.Key, pending.Value)
                        Next
                    Else
                        If AppSettings.GroupNumber > 0 Then
                            AppSettings.GroupNumber -= 1
                        End If
                    End If

                    pendingMatches.Clear()
                End If

            End If

            ' The reader and command are closed before the Using block disposes the connection.
            reader.Close()
            command.Dispose()


        End Using


        ' This final report ignores the interval, so the last row count is always sent.
        ScanJobRunner.ReportStatus(worker, options, rowCount, allowableDifference, statusText, Import.ProgressStage.Comparing)

        If addToDisplay = False Then
            Database.ClearTableA()
        End If

        matchCount = 0

        ' Each match is written as an (ID, group number) pair in one batch, which is committed
        ' after the loop.
        Database.BeginQueryBatchAlt((StringDecoder.Decode(-151143117)))

        For Each match As KeyValuePair(Of Integer, Integer) In matches
            Database.ExecuteTwoIntRow(match.Key, match.Value)
            matchCount += 1
        Next

        Database.CommitBatch(False)

        ' With nothing written, the group counter goes back to 0 so no group numbers appear to be
        ' in use.
        If matchCount = 0 Then
            AppSettings.GroupNumber = 0
        End If

        ' On cancellation, ProcessedCount records how many rows were read before the loop stopped.
        If worker.CancellationPending = True Then
            options.ProcessedCount = rowCount
        End If

        Return matchCount 'Number of duplicate matches

    End Function


End Module
