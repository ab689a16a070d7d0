' Computes and stores hashes or fingerprints for table rows that are still pending. The caller
' picks one of four modes: content (partial or full file hash), audio fingerprint, image hash, or
' plain full-file hash. ScanPendingTracks counts the pending rows, reads them, hashes each file
' located through GetFilePath and queues each result into a Database batch that is committed at
' the end. Progress goes through ScanJobRunner.ReportStatus, rate-limited by its shared timing
' fields. The session's PartialHashCount and FullHashCount are raised as hashes are computed.
Imports System.ComponentModel
Imports System.Data.SQLite

Module TrackScanner

    ''' <summary>
    ''' Returns the number of rows read before cancellation or the end of the reader. Returns 0 when
    ''' cancellation is pending on entry or the count query finds no rows. The WHERE text depends
    ''' first on pBolAudio or pBolImages and then on pBolContent. A positive pIntCount adds a
    ''' further condition only when audio or images is set.
    ''' </summary>
    Public Function ScanPendingTracks(ByRef pWorker As BackgroundWorker, ByRef pSession As Import.ScanOptions, ByVal pBolContent As Boolean, ByVal pStrText As String, ByVal pBolAudio As Boolean, ByVal pIntCount As Integer, ByVal pBolImages As Boolean) As Integer
        Dim lIntDone As Integer = 0
        Dim lStrHash As String
        Dim lReader As SQLiteDataReader
        Dim lStrWhere As String
        Dim lStrPath As String
        Dim lChroma As AcoustID.ChromaContext
        Dim lComTracks As SQLiteCommand
        Dim lIntTotal As Integer

        If pWorker.CancellationPending Then Return 0

        ScanJobRunner.ReportStatus(pWorker, pSession, 0, 0, pStrText, Import.ProgressStage.Starting)
        Using lConnection As New SQLiteConnection(Database.ConnectionString)
            lConnection.Open()
            lComTracks = lConnection.CreateCommand()
            If Not (pBolAudio Or pBolImages) Then
                lStrWhere = StringDecoder.Decode(-151143754)
                If pBolContent Then
                    lStrWhere &= StringDecoder.Decode(-151143777)
                Else
                    lStrWhere &= StringDecoder.Decode(-151144070)
                End If
            Else
                lStrWhere = StringDecoder.Decode(-151144126)
                If pIntCount > 0 Then
                    lStrWhere &= StringDecoder.Decode(-151144148)
                End If
            End If

            'Count the files that still need a hash
            lComTracks.CommandText = StringDecoder.Decode(-151144141) & lStrWhere
            lIntTotal = 0
            lReader = lComTracks.ExecuteReader()
            If lReader.Read() Then
                lIntTotal = CInt(lReader(0))
            End If
            lReader.Close()
            ' Returning here leaves the Using block, which disposes the connection; no batch has
            ' been started yet.
            If lIntTotal = 0 Then Return 0

            Dim lDecSize As Decimal
            Dim lIntId As Integer
            Dim lStrQuery As String = StringDecoder.Decode(-151144174) & lStrWhere & StringDecoder.Decode(-151144342)
            lComTracks.CommandText = lStrQuery
            lStrHash = StringDecoder.Decode(-151144330)
            lReader = lComTracks.ExecuteReader()
            If Not pBolContent Then
                ' Content mode writes two values per row, as the storing step below shows, and
                ' opens a filtered batch with a second statement. Every other mode writes one
                ' value per row.
                Database.BeginQueryBatchAlt(StringDecoder.Decode(-151144383))
            Else
                Database.BeginFilteredBatch(StringDecoder.Decode(-151144383), StringDecoder.Decode(-151144358))
            End If

            While lReader.Read()
                ' Leaving the loop on cancellation still reaches CommitBatch, so rows already
                ' processed are still passed to the database.
                If pWorker.CancellationPending Then Exit While

                lIntDone += 1
                ' Reports when more than ReportInterval has passed since the last report, and
                ' always on the final row, where done equals total and the percentage is 100.
                If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Or lIntDone = lIntTotal Then
                    ScanJobRunner.ReportStatus(pWorker, pSession, lIntDone, lIntTotal, pStrText, Import.ProgressStage.Hashing)
                End If

                lIntId = CInt(lReader(StringDecoder.Decode(-151144406)))
                lDecSize = CDec(lReader(StringDecoder.Decode(-151144411)))
                ' Files of size zero are not opened; they get a fixed marker hash instead.
                If lDecSize > 0 Then
                    lStrPath = GetFilePath(CStr(lReader(StringDecoder.Decode(-151144386))), CStr(lReader(StringDecoder.Decode(-151144448))), CInt(lReader(StringDecoder.Decode(-151144431))))
                    If pBolContent Then
                        'Large files get a hash of their first part only
                        If lDecSize > 16384 Then
                            ' Example: a 20000-byte file gets a partial hash and adds to
                            ' PartialHashCount, while a file of exactly 16384 bytes is hashed
                            ' whole and adds to FullHashCount.
                            lStrHash = FileHashing.ComputeFileHash(lStrPath, 16384)
                            pSession.PartialHashCount += 1
                        Else
                            lStrHash = FileHashing.ComputeFileHash(lStrPath, 0)
                            pSession.FullHashCount += 1
                        End If
                    ElseIf pBolAudio Then
                        If pSession.cbUseAcoustID Then
                            Try
                                ' An exception from the decoder or the fingerprinting gives the
                                ' same marker as a failed decode. FullHashCount rises whether or
                                ' not a fingerprint was produced, and Finish is called after both
                                ' decode outcomes.
                                Using lDecoder As New AudioFileDecoder(lStrPath)
                                    lChroma = New AcoustID.ChromaContext()
                                    lChroma.SetOption(StringDecoder.Decode(-151144200), 100)
                                    lChroma.Start(lDecoder.SampleRate, lDecoder.Channels)
                                    If lDecoder.Decode(lChroma.Consumer, pSession.AudioSecondsToDecode) Then
                                        lChroma.Finish()
                                        lStrHash = lChroma.GetFingerprint()
                                    Else
                                        lChroma.Finish()
                                        lStrHash = StringDecoder.Decode(-151144330)
                                    End If
                                End Using
                            Catch ex As Exception
                                lStrHash = StringDecoder.Decode(-151144330)
                            End Try
                            pSession.FullHashCount += 1
                        Else
                            FingerprintStore.LoadFile(lStrPath)
                            lStrHash = FingerprintStore.GetFingerprint()
                            pSession.FullHashCount += 1
                        End If
                    ElseIf pBolImages Then
                        ' The full-file image hash, with rotation handling, is used only when
                        ' cbHashImageFiles is set and AppUtils.IsExcludedFile returns True for the
                        ' path. Every other image goes through ComputeBitmapHash.
                        If pSession.cbHashImageFiles AndAlso AppUtils.IsExcludedFile(lStrPath, False, True, True) Then
                            lStrHash = ImageHasher.ComputeFileHash(lStrPath, pSession.cbCompareRotations)
                        Else
                            lStrHash = ImageHasher.ComputeBitmapHash(lStrPath)
                        End If
                        ' Images count toward FullHashCount only when the hasher returned
                        ' something other than the marker used for failed audio fingerprints.
                        If lStrHash <> StringDecoder.Decode(-151144330) Then
                            pSession.FullHashCount += 1
                        End If
                    Else
                        lStrHash = FileHashing.ComputeFileHash(lStrPath, 0)
                        pSession.FullHashCount += 1
                    End If
                Else
                    lStrHash = StringDecoder.Decode(-151144256)
                End If

                If pBolContent Then
                    ' This threshold must match the one used for hashing above. A partial hash
                    ' goes into the second value only, with Nothing as the first, while a small
                    ' file stores the same full hash in both.
                    If lDecSize > 16384 Then
                        Database.ExecuteObjectRow(lIntId, Nothing, lStrHash)
                    Else
                        Database.ExecuteObjectRow(lIntId, lStrHash, lStrHash)
                    End If
                Else
                    Database.ExecuteIntStringRow(lIntId, lStrHash)
                End If
            End While

            lReader.Close()
            lComTracks.Dispose()
            Database.CommitBatch(False)
        End Using

        Return lIntDone
    End Function

    ''' <summary>
    ''' Joins folder and name by plain concatenation, so pStrFolder must already end with a path
    ''' separator. An archive index above -1 sends the joined path to
    ''' ArchiveHelper.ExtractFileFromZip, and the path it returns is the one that gets hashed.
    ''' </summary>
    Private Function GetFilePath(ByVal pStrFolder As String, ByVal pStrName As String, ByVal pIntArchiveIndex As Integer) As String
        Dim lStrPath As String
        If pIntArchiveIndex > -1 Then
            lStrPath = ArchiveHelper.ExtractFileFromZip(pIntArchiveIndex, pStrFolder & pStrName, String.Empty, False)
        Else
            lStrPath = pStrFolder & pStrName
        End If
        Return lStrPath
    End Function

End Module
