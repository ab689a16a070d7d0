' Finds duplicate files among scanned records and numbers them into groups. An outer query picks
' anchor rows, filtered by the scan options. For each anchor, a parameterised drill query fetches
' candidate rows that share the chosen traits. Each candidate is then checked by size, byte
' content and audio fingerprint, as the options ask. Accepted pairs go into a dictionary from file
' id to group id, which is written to the database in one batch after both loops. Option Compare
' Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SQLite
Imports AcoustID

Module FingerprintMatcher

    ''' <summary>
    ''' Returns how many files were newly placed in groups during this call. It polls
    ''' worker.CancellationPending before starting, for each candidate and after each anchor. On
    ''' cancel, it still writes the groups found so far and stores the outer row index in
    ''' options.ResumePosition.
    ''' </summary>
    Public Function MatchFingerprints(ByRef worker As System.ComponentModel.BackgroundWorker, ByRef options As Import.ScanOptions, ByVal newFileCount As Integer, ByVal statusText As String) As Integer

        If worker.CancellationPending = True Then
            Return 0
        End If

        ScanJobRunner.ReportStatus(worker, options, 0, 0, statusText, Import.ProgressStage.Preparing)

        ' Group ids restart from 1 on each run. The merge logic below treats 0 as "not grouped",
        ' so the counter must start at 0.
        AppSettings.GroupCounter = 0

        Dim itm1 As String = String.Empty
        Dim itm2 As String = String.Empty
        Dim itm3 As String = String.Empty
        Dim nameNoExt As String = String.Empty
        Dim args(0) As Integer
        Dim argsLength As Integer = 0
        Dim iDCount As Integer = 0
        Dim dupeSize As Decimal = 0
        Dim comparer As New FileComparer
        ' Maps each grouped file id to its group id. It serves as the skip list for anchors and is
        ' also the result written out at the end.
        Dim notDupes As New Dictionary(Of Integer, Integer)

        ' The connection is created outside the Try so that the Finally block can always dispose
        ' it.
        Dim conn = New SQLiteConnection(Database.ConnectionString)

        Try
            conn.Open()
            Dim groupReader As SQLiteDataReader = Nothing
            Dim updateWhere As String = String.Empty

            Dim groupCmd = conn.CreateCommand()
            Dim drillCmd = conn.CreateCommand()

            ' The outer query text is these two fragments followed by whatever filter updateWhere
            ' collects below.
            Dim sqlText As String = StringDecoder.Decode(-151168340)
            sqlText += StringDecoder.Decode(-151168697)

            Dim count As Integer

            ' With new files present, an extra filter fragment is used and progress is measured
            ' against newFileCount. Otherwise it is measured against options.TotalFiles. The
            ' chosen count becomes the denominator passed to ReportStatus.
            If newFileCount > 0 Then

                updateWhere = StringDecoder.Decode(-151143754)

                If options.UseMasterFolders Then
                    updateWhere += StringDecoder.Decode(-151168753)
                End If

                count = newFileCount

            Else

                If options.UseMasterFolders Then
                    updateWhere = StringDecoder.Decode(-151168751)
                End If

                count = options.TotalFiles

            End If

            ' Each optional filter either starts updateWhere with one fragment or, when text is
            ' already present, appends a joining fragment first. The pieces therefore form a
            ' single condition whichever options are on.
            If options.MatchImageDimensions Then

                If updateWhere = String.Empty Then
                    updateWhere = StringDecoder.Decode(-151168539)
                Else
                    updateWhere += StringDecoder.Decode(-151168528)
                End If

                updateWhere += StringDecoder.Decode(-151168563)
            End If

            If options.MatchAudioFingerprint Then
                If updateWhere = String.Empty Then
                    updateWhere = StringDecoder.Decode(-151168539)
                Else
                    updateWhere += StringDecoder.Decode(-151168528)
                End If

                updateWhere += StringDecoder.Decode(-151168556)
            End If

            ' The outer reader stays open for the whole loop while drillCmd runs its own queries
            ' on the same connection.
            groupCmd.CommandText = sqlText & updateWhere
            groupReader = groupCmd.ExecuteReader()

            Dim i As Integer = 0

            While groupReader.Read()

                i += 1

                Dim ignoreGroup As Boolean = False

                ' When a tag must match, an anchor whose tag is empty or DBNull is skipped, so
                ' rows lacking a required tag never start a group.
                If options.MatchTags Then

                    If options.MatchAlbum And AppUtils.ConvertDbNullToString(groupReader(StringDecoder.Decode(-151139886))) = String.Empty Then
                        ignoreGroup = True
                    End If

                    If options.MatchArtist And AppUtils.ConvertDbNullToString(groupReader(StringDecoder.Decode(-151139920))) = String.Empty Then
                        ignoreGroup = True
                    End If

                    If options.MatchTitle And AppUtils.ConvertDbNullToString(groupReader(StringDecoder.Decode(-151139933))) = String.Empty Then
                        ignoreGroup = True
                    End If

                End If

                ' A row already grouped as the candidate of an earlier anchor is not used as an
                ' anchor again, which avoids re-examining matches already recorded.
                If notDupes.ContainsKey(CInt(groupReader(StringDecoder.Decode(-151144406)))) Then
                    ignoreGroup = True
                End If

                If Not ignoreGroup Then

                    ' groupid is this anchor's group within the current pass. It starts at 0 and
                    ' is set by the first accepted candidate.
                    Dim tr1ID As Integer = CInt((groupReader(StringDecoder.Decode(-151144406))))
                    Dim groupid As Integer = 0
                    Dim itm4 As String = CStr((groupReader(StringDecoder.Decode(-151144448))))

                    ' nameNoExt is refreshed only in this case, and this is also the only case in
                    ' which the drill filter binds it.
                    If options.MatchFileName = True And options.IncludeExtension = False Then
                        nameNoExt = AppUtils.RemoveExtension(itm4)
                    End If

                    Dim itm9 As Decimal = CDec((groupReader(StringDecoder.Decode(-151144411))))

                    ' The anchor path is built from a directory column plus the file name. It is
                    ' replaced by an extracted path when the row's marker column is above -1.
                    Dim strComparitor As String = CStr((groupReader(StringDecoder.Decode(-151144386)))) & itm4
                    Dim itm5 As Integer = CInt(groupReader(StringDecoder.Decode(-151170637)))

                    ' The artist, title and album filters further down bind these three values.
                    If options.MatchTags Then
                        If options.MatchArtist Then itm1 = CStr((groupReader(StringDecoder.Decode(-151139920))))
                        If options.MatchTitle Then itm2 = CStr((groupReader(StringDecoder.Decode(-151139933))))
                        If options.MatchAlbum Then itm3 = CStr((groupReader(StringDecoder.Decode(-151139886))))
                    End If

                    ' The anchor path is given to the comparer once here. Each candidate then sets
                    ' only the second path, so every size and content check compares against this
                    ' anchor.
                    If options.MatchSimilarSize = True Or options.MatchContent = True Then
                        If CInt(groupReader(StringDecoder.Decode(-151168583))) > -1 Then
                            strComparitor = ArchiveHelper.ExtractFileFromZip(CInt((groupReader(StringDecoder.Decode(-151148980)))), strComparitor, String.Empty, False)
                        End If
                        comparer.SetFirstPath(strComparitor)
                    End If

                    ' The anchor's fingerprint text is decoded from base64 once per anchor, and
                    ' the result is reused for every candidate.
                    If options.MatchAudioFingerprint Then
                        Dim asciiBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(groupReader(StringDecoder.Decode(-151144383))))
                        Dim base64 As Boolean = True
                        Dim bytesParsed As Integer = 0
                        args = AcoustID.ChromaContext.DecodeFingerprint(asciiBytes, base64, bytesParsed)
                        argsLength = args.Length
                    End If

                    ' updateWhere and the parameters are rebuilt for each anchor, so no condition
                    ' or bound value from the previous anchor carries into this drill query.
                    updateWhere = String.Empty
                    drillCmd.Parameters.Clear()

                    ' The drill condition starts from a fragment chosen by the master-folder
                    ' options, followed by the anchor's id and the integer value of another anchor
                    ' column.
                    If options.UseMasterFolders = True Or options.IgnoreWithinMasterFolders = True Then
                        updateWhere = StringDecoder.Decode(-151168640) & tr1ID.ToString & StringDecoder.Decode(-151168920) & CInt((groupReader(StringDecoder.Decode(-151143117)))).ToString
                    Else
                        updateWhere = StringDecoder.Decode(-151168900) & tr1ID.ToString & StringDecoder.Decode(-151168920) & CInt((groupReader(StringDecoder.Decode(-151143117)))).ToString
                    End If

                    Dim selectColumnsForDrill As String = StringDecoder.Decode(-151168955)

                    ' The anchor's size is inserted into the condition as text rather than bound
                    ' as a parameter.
                    If options.MatchContent = True Then
                        updateWhere += StringDecoder.Decode(-151169007) & CStr(itm9)
                    End If

                    If options.MatchImageDimensions Then
                        updateWhere += StringDecoder.Decode(-151168800)
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151168847), groupReader(StringDecoder.Decode(-151140310)))
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151168884), groupReader(StringDecoder.Decode(-151140314)))
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151168869), options.DimensionTolerance)
                    End If

                    If options.MatchFileName = True Then
                        If options.IncludeExtension = False Then
                            updateWhere += StringDecoder.Decode(-151167128)
                            drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167155), nameNoExt)
                        Else
                            updateWhere += StringDecoder.Decode(-151167140)
                            drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167155), itm4)
                        End If
                    End If

                    ' The size bounds are the anchor size plus or minus SizeTolerance percent. For
                    ' a size of 2000 and a tolerance of 5, the bounds are 2000 - 20*5 = 1900 and
                    ' 2000 + 100 = 2100.
                    If options.MatchSimilarSize = True Then
                        updateWhere += StringDecoder.Decode(-151167182)
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167008), CDec(CDec(itm9) - (CDec(itm9) / 100) * options.SizeTolerance))
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151166978), CDec(CDec(itm9) + (CDec(itm9) / 100) * options.SizeTolerance))
                    End If

                    If options.MatchArtist = True Then
                        updateWhere += StringDecoder.Decode(-151167028)
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167070), itm1)
                    End If

                    If options.MatchTitle = True Then
                        updateWhere += StringDecoder.Decode(-151167053)
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167081), itm2)
                    End If

                    If options.MatchAlbum = True Then
                        updateWhere += StringDecoder.Decode(-151167387)
                        drillCmd.Parameters.AddWithValue(StringDecoder.Decode(-151167399), itm3)
                    End If

                    ' Fingerprint matching adds one more condition and extends the selected column
                    ' list. The candidate loop reads fingerprint and duration columns from each
                    ' row.
                    If options.MatchAudioFingerprint Then
                        updateWhere += StringDecoder.Decode(-151167401)
                        selectColumnsForDrill += StringDecoder.Decode(-151167425)
                    End If

                    sqlText = StringDecoder.Decode(-151167481) & selectColumnsForDrill & StringDecoder.Decode(-151167467) & updateWhere

                    ' An anchor value above -1 restricts candidates to that same value; -1 adds no
                    ' restriction.
                    If itm5 > -1 Then
                        sqlText += StringDecoder.Decode(-151167319) & itm5.ToString
                    End If

                    If options.SameFileType = True Then
                        sqlText += StringDecoder.Decode(-151167306) & CInt(groupReader(StringDecoder.Decode(-151170876))).ToString
                    End If

                    drillCmd.CommandText = sqlText
                    ' Each candidate is judged by the checks below. checksOut = True means the
                    ' candidate is rejected, and each later check runs only while it is still
                    ' False.
                    Dim drillReader = drillCmd.ExecuteReader

                    While drillReader.Read()

                        If worker.CancellationPending = True Then Exit While
                        ' Progress is throttled: ReportStatus runs only when more than
                        ' ReportInterval has passed since LastReportTime. It reports outer index i
                        ' out of count.
                        If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Then ScanJobRunner.ReportStatus(worker, options, i, count, statusText, Import.ProgressStage.Comparing)

                        Dim checksOut As Boolean = False

                        If options.MatchSimilarSize = True And checksOut = False Then

                            ' If both sizes are positive, the comparer decides using
                            ' SizeTolerance. If both are zero, the candidate passes. If exactly
                            ' one is zero, it is rejected.
                            If CDec(drillReader(StringDecoder.Decode(-151144411))) > 0 And CDec(itm9) > 0 Then

                                ' When the candidate's marker column is above -1, its path goes
                                ' through ArchiveHelper.ExtractFileFromZip with the row's id, and
                                ' the returned path is compared instead.
                                If CInt(drillReader(StringDecoder.Decode(-151144431))) > -1 Then
                                    strComparitor = ArchiveHelper.ExtractFileFromZip(CInt((drillReader(StringDecoder.Decode(-151148980)))), CStr((drillReader(StringDecoder.Decode(-151144386)))) & CStr((drillReader(StringDecoder.Decode(-151180510)))), String.Empty, False)
                                Else
                                    strComparitor = CStr((drillReader(StringDecoder.Decode(-151144386)))) & CStr((drillReader(StringDecoder.Decode(-151180510))))
                                End If

                                comparer.SetSecondPath(strComparitor)
                                If comparer.IsWithinDifference(options.SizeTolerance) = False Then
                                    checksOut = True
                                End If

                            ElseIf CDec(drillReader(StringDecoder.Decode(-151144411))) = 0 And CDec(itm9) = 0 Then

                                checksOut = False

                            Else

                                checksOut = True

                            End If

                        End If

                        If options.MatchContent = True And checksOut = False Then

                            ' The content check starts as a rejection and is cleared only when the
                            ' comparer reports the two files as identical.
                            checksOut = True

                            If CInt(drillReader(StringDecoder.Decode(-151144431))) > -1 Then
                                strComparitor = ArchiveHelper.ExtractFileFromZip(CInt((drillReader(StringDecoder.Decode(-151148980)))), CStr((drillReader(StringDecoder.Decode(-151144386)))) & CStr((drillReader(StringDecoder.Decode(-151180510)))), String.Empty, False)
                            Else
                                strComparitor = CStr((drillReader(StringDecoder.Decode(-151144386)))) & CStr((drillReader(StringDecoder.Decode(-151180510))))
                            End If

                            comparer.SetSecondPath(strComparitor)
                            If comparer.FilesIdentical Then checksOut = False

                        End If

                        If options.MatchAudioFingerprint = True And checksOut = False Then

                            ' Durations are read as "minutes:seconds" text. For example, 3:05 and
                            ' 3:12 give 185 and 192 seconds, a difference of 7. If the difference
                            ' exceeds MaxDurationDifference, the candidate is rejected without
                            ' comparing fingerprints.
                            Dim tr1ts As String() = CStr((groupReader(StringDecoder.Decode(-151139968)))).Split(":"c)
                            Dim tr2ts As String() = CStr((drillReader(StringDecoder.Decode(-151139968)))).Split(":"c)

                            If Math.Abs((CInt(tr1ts(0)) * 60 + CInt(tr1ts(1))) - (CInt(tr2ts(0)) * 60 + CInt(tr2ts(1)))) > options.MaxDurationDifference Then
                                checksOut = True
                            Else

                                Dim args2(0) As Integer
                                Dim asciiBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(drillReader(StringDecoder.Decode(-151144383))))
                                Dim base64 As Boolean = True
                                Dim bytesParsed As Integer = 0
                                args2 = AcoustID.ChromaContext.DecodeFingerprint(asciiBytes, base64, bytesParsed)
                                ' A CompareFingerprints score below FingerprintThreshold rejects
                                ' the candidate; a score at or above it accepts.
                                checksOut = FingerprintComparer.CompareFingerprints(args, args2, argsLength, args2.Length) < options.FingerprintThreshold
                            End If

                        End If

                        ' g2 is the candidate's existing group, or 0 if it has none. If only the
                        ' anchor is grouped, the candidate joins its group. If only the candidate
                        ' is grouped, the anchor joins that group. If neither is grouped, a new id
                        ' holds both and two files are counted. If both are grouped, nothing
                        ' changes.
                        If checksOut = False Then

                            Dim g2 As Integer

                            If notDupes.ContainsKey(CInt(drillReader(StringDecoder.Decode(-151144406)))) Then
                                g2 = notDupes(CInt((drillReader(StringDecoder.Decode(-151144406)))))
                            Else
                                g2 = 0
                            End If

                            If groupid > 0 And g2 = 0 Then
                                iDCount += 1
                                ' iDCount counts newly grouped files and dupeSize sums their
                                ' sizes. Each file is added exactly once, when it first enters
                                ' notDupes.
                                dupeSize += CDec(drillReader(StringDecoder.Decode(-151144411)))
                                notDupes(CInt((drillReader(StringDecoder.Decode(-151144406))))) = groupid
                            ElseIf g2 > 0 And groupid = 0 Then
                                notDupes(tr1ID) = g2
                                groupid = g2
                                iDCount += 1
                                dupeSize += itm9
                            ElseIf g2 = 0 And groupid = 0 Then
                                AppSettings.GroupCounter += 1
                                notDupes(tr1ID) = AppSettings.GroupCounter
                                notDupes(CInt((drillReader(StringDecoder.Decode(-151144406))))) = AppSettings.GroupCounter
                                groupid = AppSettings.GroupCounter
                                iDCount += 2
                                dupeSize += CDec(drillReader(StringDecoder.Decode(-151144411))) + CDec(itm9)
                            End If

                        End If

                    End While

                    drillReader.Close()

                End If

                ' Checking again after each anchor means a cancel seen inside the candidate loop
                ' also ends the outer loop.
                If worker.CancellationPending = True Then Exit While

            End While

            ' A final report shows the position reached, whether the loop finished or was
            ' cancelled.
            ScanJobRunner.ReportStatus(worker, options, i, count, statusText, Import.ProgressStage.Comparing)
            groupReader.Close()
            ' The target table is emptied, then refilled with one row per notDupes entry (file id
            ' and group id) in a single batch committed afterwards.
            Database.ClearTableA()

            Database.BeginQueryBatchAlt(StringDecoder.Decode(-151143117))

            For Each why2 As KeyValuePair(Of Integer, Integer) In notDupes
                Database.ExecuteTwoIntRow(why2.Key, why2.Value)
            Next

            Database.CommitBatch(False)

            groupCmd.Dispose()
            drillCmd.Dispose()

            ' The outer index is saved only on cancel, so that a later run can continue from it.
            If worker.CancellationPending = True Then options.ResumePosition = i

        Finally
            ' Releases the connection even when a query, extraction or comparison throws.
            CType(conn, IDisposable).Dispose()
        End Try

        Return iDCount

    End Function

End Module
