' Builds the scan database from the configured folders. RunScan walks AppSettings.ScanFolders as a
' growing work list: it enumerates each plain folder with FindFirstFileW/FindNextFileW and reads
' each queued zip archive with Ionic.Zip. Subfolders, archives and in-archive folders it discovers
' are appended to the end of the same list, so later passes of the loop reach them. Matching files
' become Database track records and queued folders become flag records, all inside one batch that
' is opened before the loop and committed after it. MatchesFilter and IsMediaFile decide which
' names qualify, problems are collected as lines in outpath rather than thrown, and Option Compare
' Text makes every = and Like string comparison here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Text

Public Module FileScanner
    ''' <summary>
    ''' Whenever it returns, it returns True, even after cancellation. Callers learn about skipped
    ''' or failed items from the lines in outpath, which is replaced by a new builder on entry, and
    ''' from FileCount, FolderCount and TotalSizeText written back into ans. AppSettings.ScanFolders
    ''' must hold an entry at index 0, because the loop body runs once before its condition is
    ''' tested.
    ''' </summary>
    Public Function RunScan(ByRef e As BackgroundWorker, ByRef ans As Import.ScanOptions, ByRef outpath As StringBuilder) As Boolean
        outpath = New StringBuilder
        Dim match_pathfilename As String
        ' i is the work-list index being processed; filelist holds that entry, whose GroupId,
        ' IsChecked, IsProtected and IsReference values are passed on to everything found under
        ' it.
        Dim i As Integer = 0, filelist As Import.ScanItem
        Dim ii As Integer
        Dim zipentry As Ionic.Zip.ZipEntry
        Dim folder_zipfilename_indexfound As Integer
        Dim filename As String, folder_zipfilename_find As String
        Dim chk As Boolean
        Dim find_file_size As Decimal
        Dim fh As NativeFileApi.FindFileData
        Dim firstfolder_index_added As Integer
        Dim totalread As Int32 = 0
        ' zip, zip_archive and folder_zipfilename_insert serve as templates: each is refilled
        ' field by field before every Add to the work list.
        Dim zip As Import.ScanItem = Nothing
        Dim file_created As DateTime, file_modified As DateTime
        ' detect_image_properties holds the extra link count from NativeFile.GetExtraLinkCount; it
        ' starts at 0, only changes when hard-link checking is on, and is passed to
        ' InsertTrackRecord with each folder file.
        Dim detect_image_properties As Integer
        Dim f_id3tag As TagLib.File
        Dim match_file_folder As String, ze As String
        Dim folder_zipfilename_insert As Import.ScanItem = Nothing
        ' Sums the sizes of all recorded files and archive entries, later formatted into
        ' ans.TotalSizeText.
        Dim progress_total_size As Decimal = 0D
        match_pathfilename = String.Empty
        detect_image_properties = 0
        Dim exifData As New ImageLoader2
        fh = Nothing
        match_file_folder = String.Empty
        Dim zip_archive As Import.ScanItem = Nothing
        Dim zipFile1 As Ionic.Zip.ZipFile
        Dim startFolderIndex As Int32
        Dim filename_lower As String
        Dim folder_zipfilename_find_childFolderIndex As Int32
        Dim firstfolder_zipfilename As List(Of String)
        Dim findhandlefiles As IntPtr
        '
        Dim sTitle As String
        '
        If ans.CompareImages = True Or ans.CompareAudio = True Then ' controllo rinomina file
            ' Image and audio comparisons use translated text 435 as the progress title; every
            ' other scan uses 135.
            sTitle = AppSettings.Translate(435, String.Empty, String.Empty)
        Else
            sTitle = AppSettings.Translate(135, String.Empty, String.Empty)
        End If
        '
        ScanJobRunner.ReportStatus(e, ans, 0, 0, sTitle, Import.ProgressStage.Preparing)
        '
        Database.BuildSearchCommand(ans)
        '
        Database.BeginFlaggedBatch(False)
        '
        Do
            ' The outer loop treats ScanFolders as a queue: its condition rereads
            ' AppSettings.LastScanFolderIndex, so entries appended while handling entry i are
            ' visited in later passes. Cancellation is checked here and per directory entry, not
            ' per zip entry; on cancel the loop exits, but the batch is still committed and the
            ' counts are still written.
            If e.CancellationPending = True Then Exit Do
            filelist = AppSettings.ScanFolders(i)
            '
            If AppSettings.ScanFolders(i).ArchiveLevel = -1 Then ' = cartella
                ' ArchiveLevel -1 marks a plain folder. The search root is the stored path behind
                ' one of two decoded prefixes; the first prefix is used, with the path's first two
                ' characters dropped, when those characters equal a decoded marker.
                If Left(AppSettings.ScanFolders(i).Path, 2) = StringDecoder.Decode(-151136791) Then ' se è una rete
                    match_file_folder = StringDecoder.Decode(-151169683) & AppSettings.ScanFolders(i).Path.Substring(2)
                Else
                    match_file_folder = StringDecoder.Decode(-151143747) & AppSettings.ScanFolders(i).Path
                End If
                '
                Try
                    ' A decoded suffix is appended to the search root to form the FindFirstFileW
                    ' pattern; fh receives the first entry and is refilled by each FindNextFileW
                    ' call.
                    findhandlefiles = NativeFileApi.FindFirstFileW(match_file_folder & StringDecoder.Decode(-151148896), fh)
                    ' An invalid handle means the folder could not be listed; that case is logged
                    ' with the search root instead.
                    If findhandlefiles <> NativeFileApi.InvalidHandleValue Then
                        '
                        Do
                            ' Each directory entry has its own Try, so a failure on one entry is
                            ' logged and enumeration moves on to the next.
                            Try
                                If e.CancellationPending = True Then Exit Do
                                '
                                ' se passato più dell'intervallo previsto aggiorno lo stato
                                If Now - ScanJobRunner.LastReportTime > ScanJobRunner.ReportInterval Then ScanJobRunner.ReportStatus(e, ans, totalread, AppSettings.LastScanFolderIndex, sTitle, Import.ProgressStage.Scanning)
                                '
                                filename = Left(fh.FileName, CInt(NativeFileApi.lstrlenA(fh.FileName)))
                                '
                                match_pathfilename = AppSettings.ScanFolders(i).Path & filename ' disegno del file completo di cartella e nome
                                '
                                If AppSettings.LongPathSupport = False And match_pathfilename.Length > 260 Then ' non considero file lunghi più di 260
                                    ' Continue Do inside Do...Loop While jumps to the loop
                                    ' condition, so FindNextFileW still advances past the skipped
                                    ' over-long path.
                                    Continue Do
                                End If
                                ' Directory entries whose names equal either decoded special name
                                ' are never queued. When ExcludeHiddenFolders is set, system or
                                ' hidden folders fall through to the ElseIf and are logged there
                                ' instead.
                                If (fh.FileAttributes And FileAttributes.Directory) > 0 Then ' cerco lista cartelle
                                    If filename <> StringDecoder.Decode(-151142606) And filename <> StringDecoder.Decode(-151184475) And Not (((fh.FileAttributes And FileAttributes.System) > 0 Or (fh.FileAttributes And FileAttributes.Hidden) > 0) And AppSettings.ExcludeHiddenFolders) Then  'scarto le cartelle . e .. e, se richiesto, le cartelle system e nascoste
                                        ' With SkipReparsePoints on, reparse-point folders are
                                        ' logged to outpath and not descended into.
                                        If (fh.FileAttributes And FileAttributes.ReparsePoint) > 0 And AppSettings.SkipReparsePoints Then
                                            ' non scansiono cartelle simbolic-link
                                            outpath.AppendLine(StringDecoder.Decode(-151169670) & match_pathfilename)
                                        Else
                                            ' Subfolders are queued only when the current entry
                                            ' allows recursion, and the new entry inherits that
                                            ' flag, so recursion carries down the whole tree.
                                            If AppSettings.ScanFolders(i).IncludeSubfolders = True Then 'se ricerca ricorsiva abilitata scan cartella
                                                chk = True
                                                If ans.ExcludedFolderCount > 0 Then
                                                    For ii = 0 To ans.ExcludedFolderCount ' controllo cartelle escluse
                                                        ' ExcludedFolders entries are compared with the
                                                        ' lower-cased path plus the decoded suffix, the same
                                                        ' form used for queued folder paths.
                                                        If (match_pathfilename.ToLower & StringDecoder.Decode(-151148849)) = ans.ExcludedFolders(ii) Then
                                                            chk = False
                                                        End If
                                                    Next
                                                End If
                                                If ans.UseExcludePatterns = True Then
                                                    For ii = 0 To ans.ExcludePatternCount - 1 ' controllo cattura patterns
                                                        ' Exclude patterns are matched against the bare
                                                        ' folder name, so a pattern such as tmp* also prunes
                                                        ' a folder named Tmp.
                                                        If filename Like ans.ExcludePatterns(ii) Then
                                                            chk = False
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If chk = True Then
                                                    ' aggiunge la cartella a quella attuale completa di path
                                                    AppSettings.LastScanFolderIndex += 1
                                                    ' The new subfolder goes to the end of the work
                                                    ' list. LastScanFolderIndex is raised first, so it
                                                    ' equals the new entry's index, which is also the id
                                                    ' passed to InsertFlagRecord.
                                                    zip.Path = match_pathfilename & StringDecoder.Decode(-151148849)
                                                    zip.GroupId = filelist.GroupId
                                                    ' ParentIndex points at the folder being enumerated,
                                                    ' so each queued entry can be traced back to where
                                                    ' it was found.
                                                    zip.ParentIndex = i
                                                    zip.IsProtected = filelist.IsProtected
                                                    zip.ArchiveLevel = -1
                                                    ' IsChecked comes from ans.FolderFlags: a path
                                                    ' listed behind the first decoded prefix is forced
                                                    ' True, one behind the second is forced False, and
                                                    ' otherwise the parent's IsChecked is inherited.
                                                    zip.IsChecked = CBool(IIf(ans.FolderFlags.Contains(StringDecoder.Decode(-151142134) & zip.Path), True, IIf(ans.FolderFlags.Contains(StringDecoder.Decode(-151142139) & zip.Path), False, filelist.IsChecked)))
                                                    zip.IncludeSubfolders = AppSettings.ScanFolders(i).IncludeSubfolders
                                                    zip.IsReference = filelist.IsReference
                                                    AppSettings.ScanFolders.Add(zip)
                                                    Database.InsertFlagRecord(AppSettings.LastScanFolderIndex, match_pathfilename & StringDecoder.Decode(-151148849), zip.GroupId, i, -1, zip.IsProtected, zip.IsReference, zip.IsChecked)
                                                End If
                                            End If
                                        End If
                                    ElseIf filename <> StringDecoder.Decode(-151142606) And filename <> StringDecoder.Decode(-151184475) Then
                                        ' Hidden or system folders dropped because of
                                        ' ExcludeHiddenFolders are reported here.
                                        outpath.AppendLine(StringDecoder.Decode(-151169706) & match_pathfilename)
                                    End If
                                Else
                                    ' search the items with or without extension
                                    If MatchesFilter(ans, filename, ans.ScanArchives) Then
                                        ' Passing ans.ScanArchives as excludeArchives keeps
                                        ' archive files out of the track records when archives are
                                        ' scanned, because they are queued separately below. The
                                        ' size is built by NativeFileApi.ToUnsignedDecimal from
                                        ' the high and low size fields of the find data.
                                        find_file_size = NativeFileApi.ToUnsignedDecimal(fh.FileSizeHigh, fh.FileSizeLow)
                                        '
                                        If filename.IndexOfAny(AppSettings.InvalidFileNameChars) > -1 Then
                                            ' Names containing any of
                                            ' AppSettings.InvalidFileNameChars are logged and
                                            ' blanked, which skips the rest of the record logic
                                            ' for them.
                                            outpath.AppendLine(StringDecoder.Decode(-151169785) & match_pathfilename)
                                            filename = String.Empty
                                        End If
                                        '
                                        If filename <> String.Empty Then
                                            ' Size and date window: MaxSize -1 means no upper
                                            ' limit, SkipEmptyFiles drops zero-byte files, and
                                            ' DateFilterMode 0 ignores dates, 1 tests CreationTime
                                            ' and 2 tests LastWriteTime against DateFrom..DateTo
                                            ' inclusive. Example: MinSize 1024, MaxSize -1 and
                                            ' mode 2 keep a 2048-byte file only if it was last
                                            ' written inside the range.
                                            file_modified = NativeFileApi.FileTimeToDateTime(fh.LastWriteTime)
                                            file_created = NativeFileApi.FileTimeToDateTime(fh.CreationTime)
                                            '
                                            If find_file_size >= ans.MinSize And (find_file_size <= ans.MaxSize Or ans.MaxSize = -1) _
                                                And Not (find_file_size = 0 And AppSettings.SkipEmptyFiles = True) _
                                                And ((ans.DateFilterMode = 0) Or
                                                    (ans.DateFilterMode = 1 And (file_created >= ans.DateFrom And file_created <= ans.DateTo)) Or
                                                     (ans.DateFilterMode = 2 And (file_modified >= ans.DateFrom And file_modified <= ans.DateTo))) Then
                                                '
                                                If ans.CheckHardLinks = True Then
                                                    ' The link count is read only when
                                                    ' ans.CheckHardLinks is on; with
                                                    ' AppSettings.SkipHardLinks also set, files with
                                                    ' extra links are dropped by the next test.
                                                    detect_image_properties = NativeFile.GetExtraLinkCount(match_pathfilename)
                                                End If
                                                If Not (AppSettings.SkipHardLinks And detect_image_properties > 0) Then
                                                    ' Every file that reaches this block adds to
                                                    ' progress_total_size and totalread, whichever
                                                    ' comparison mode then applies.
                                                    progress_total_size += find_file_size
                                                    If ans.CompareImages = True Then
                                                        ' Image mode reads metadata into a fresh
                                                        ' ImageMetadata before the record is written. With
                                                        ' ExtendedImageFormats on, names for which
                                                        ' AppUtils.IsExcludedFile returns True with these
                                                        ' flags go through ImageLoader2.ReadImageInfo; all
                                                        ' others go through LoadFile.
                                                        Dim DummyError_Compress As New ImageMetadata
                                                        If ans.ExtendedImageFormats = True AndAlso AppUtils.IsExcludedFile(match_pathfilename, False, True, True) = True Then
                                                            ImageLoader2.ReadImageInfo(match_pathfilename, DummyError_Compress)
                                                        Else
                                                            DummyError_Compress.LoadFile(match_pathfilename)
                                                        End If
                                                        Database.InsertTrackRecord(ans, filename, i, find_file_size, file_created, file_modified, filelist.IsChecked, detect_image_properties, 0, Nothing, DummyError_Compress)
                                                        DummyError_Compress = Nothing
                                                    ElseIf ans.CompareAudio = True Then
                                                        ' Audio mode records only names whose extension is
                                                        ' in AppSettings.MediaExtensions. When TagLib fails
                                                        ' to read a file, the failure is logged and no
                                                        ' record is written for it.
                                                        If IsMediaFile(filename) Then
                                                            Try
                                                                f_id3tag = TagLib.File.Create(match_pathfilename, TagLib.ReadStyle.Average)
                                                                Database.InsertTrackRecord(ans, filename, i, find_file_size, file_created, file_modified, filelist.IsChecked, detect_image_properties, 0, f_id3tag, Nothing)
                                                                f_id3tag.Dispose()
                                                            Catch
                                                                outpath.AppendLine(StringDecoder.Decode(-151169566) & match_pathfilename)
                                                            End Try
                                                        End If
                                                    Else
                                                        ' Plain mode writes the record without image or tag
                                                        ' data.
                                                        Database.InsertTrackRecord(ans, filename, i, find_file_size, file_created, file_modified, filelist.IsChecked, detect_image_properties, 0, Nothing, Nothing)
                                                    End If
                                                    totalread += 1
                                                End If
                                            End If
                                        Else
                                            ' Reached only for names blanked by the
                                            ' invalid-character check above.
                                            outpath.AppendLine(StringDecoder.Decode(-151169596) & match_pathfilename)
                                        End If
                                    End If
                                    ' se è un archivio zip lo aggiungo alla lista delle cartelle
                                    If ans.ScanArchives AndAlso AppUtils.GetExtension(filename) = StringDecoder.Decode(-151148870) Then
                                        ' With ScanArchives on, a file whose extension equals the
                                        ' decoded archive extension is queued as a work-list
                                        ' entry. It passes the same excluded-folder test as
                                        ' subfolders but not the exclude patterns, and its entries
                                        ' are read when the outer loop reaches it.
                                        chk = True
                                        If ans.ExcludedFolderCount > 0 Then
                                            For ii = 0 To ans.ExcludedFolderCount ' controllo cartelle escluse
                                                If (match_pathfilename.ToLower & StringDecoder.Decode(-151148849)) = ans.ExcludedFolders(ii) Then
                                                    chk = False
                                                End If
                                            Next
                                        End If
                                        If chk = True Then
                                            AppSettings.LastScanFolderIndex += 1
                                            zip_archive.Path = match_pathfilename & StringDecoder.Decode(-151148849)
                                            zip_archive.GroupId = filelist.GroupId
                                            zip_archive.ParentIndex = i
                                            ' ArchiveLevel 0 marks the archive itself; this is
                                            ' what lets the archive branch of the outer loop open
                                            ' it.
                                            zip_archive.ArchiveLevel = 0
                                            ' Unlike subfolders, the archive's IsChecked is
                                            ' inherited directly and ignores ans.FolderFlags.
                                            zip_archive.IsChecked = filelist.IsChecked
                                            zip_archive.IsProtected = filelist.IsProtected
                                            zip_archive.IncludeSubfolders = filelist.IncludeSubfolders
                                            zip_archive.IsReference = filelist.IsReference
                                            AppSettings.ScanFolders.Add(zip_archive)
                                            Database.InsertFlagRecord(AppSettings.LastScanFolderIndex, match_pathfilename & StringDecoder.Decode(-151148849), zip_archive.GroupId, i, 0, zip_archive.IsProtected, zip_archive.IsReference, zip_archive.IsChecked)
                                        End If
                                    End If
                                End If
                                '
                            Catch ex As Exception
                                ' Per-entry errors are logged with the path and the exception
                                ' message, and enumeration continues.
                                outpath.AppendLine(StringDecoder.Decode(-151169622) & match_pathfilename & StringDecoder.Decode(-151145867) & ex.Message)
                            End Try
                        Loop While NativeFileApi.FindNextFileW(findhandlefiles, fh) = True
                        ' The find handle is closed once FindNextFileW reports no further entries.
                        NativeFileApi.FindClose(findhandlefiles)
                    Else
                        outpath.AppendLine(StringDecoder.Decode(-151169613) & match_file_folder)
                    End If
                Catch ex2 As Exception
                    ' Errors outside the per-entry Try, such as from FindFirstFileW, are logged
                    ' with the search root.
                    outpath.AppendLine(StringDecoder.Decode(-151169635) & match_file_folder & StringDecoder.Decode(-151136361) & ex2.Message)
                End Try
            Else
                ' A non-folder entry is opened as a zip file only when it has no parent or is an
                ' archive root (ArchiveLevel 0). The in-archive folders added below have a parent,
                ' so they are passed over whenever their level is not 0; their files were recorded
                ' when the archive itself was read.
                Dim ArchivePass As Boolean = False
                If AppSettings.ScanFolders(i).ParentIndex = -1 Then
                    ArchivePass = True
                ElseIf AppSettings.ScanFolders(i).ArchiveLevel = 0 Then
                    ArchivePass = True
                End If
                '
                If ArchivePass AndAlso AppSettings.ScanFolders(i).Path.Length - 1 < 260 Then
                    match_pathfilename = AppSettings.ScanFolders(i).Path
                    ' The stored path ends with the suffix added when the archive was queued.
                    ' Dropping its last character gives the path handed to ZipFile.Read, and the
                    ' length test above applies the 260 limit to that path.
                    match_pathfilename = match_pathfilename.Substring(0, match_pathfilename.Length() - 1)
                    folder_zipfilename_find = String.Empty
                    zipFile1 = Nothing
                    'find archive files
                    Try
                        ' The whole archive is handled inside one Try: a read or entry failure
                        ' logs the archive once and drops its remaining entries.
                        zipFile1 = Ionic.Zip.ZipFile.Read(match_pathfilename)
                        If zipFile1.Count > 0 Then
                            '
                            startFolderIndex = i

                            ' startFolderIndex holds the archive's own work-list index; folder
                            ' lookups below search only from the end of the list down to it.
                            Dim folder_zipfile As String = match_pathfilename & StringDecoder.Decode(-151148849)

                            For Each zipentry In zipFile1.EntriesSorted
                                ' Entry names have forward slashes turned into backslashes before
                                ' they are split or joined to the archive path.
                                ze = zipentry.FileName.Replace("/"c, "\"c)
                                ' Directory entries are ignored; in-archive folders are derived
                                ' from the paths of file entries instead.
                                If Not zipentry.IsDirectory Then ' flag file
                                    '
                                    Dim filename_ext_lower As String = String.Empty
                                    filename_lower = String.Empty
                                    ' filename_lower is used below as the entry's folder part,
                                    ' empty at the archive root, and filename_ext_lower as its
                                    ' file name.
                                    AppUtils.SplitDirectoryAndName(ze, filename_lower, filename_ext_lower)
                                    '
                                    chk = True
                                    If ans.UseExcludePatterns = True Then
                                        For ii = 0 To ans.ExcludePatternCount - 1 ' controllo cattura patterns
                                            ' Here exclude patterns are tested against the folder
                                            ' part; MatchesFilter then applies them to the file
                                            ' name as well, with archive exclusion off.
                                            If filename_lower Like ans.ExcludePatterns(ii) Then
                                                chk = False
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If chk = True And MatchesFilter(ans, filename_ext_lower, False) Then ' = newfile found
                                        ' The same size and date window as for folder files, using
                                        ' the entry's uncompressed size, CreationTime and
                                        ' LastModified.
                                        If zipentry.UncompressedSize >= ans.MinSize And (zipentry.UncompressedSize <= ans.MaxSize Or ans.MaxSize = -1) _
                                            And Not (zipentry.UncompressedSize = 0 And AppSettings.SkipEmptyFiles = True) _
                                            And ((ans.DateFilterMode = 0) Or
                                                (ans.DateFilterMode = 1 And (zipentry.CreationTime >= ans.DateFrom And zipentry.CreationTime <= ans.DateTo)) Or
                                                 (ans.DateFilterMode = 2 And (zipentry.LastModified >= ans.DateFrom And zipentry.LastModified <= ans.DateTo))) _
                                            Then

                                            Dim folder_zipfilename_to_insert As Boolean = True

                                            ' Entries inside a subfolder of the archive are taken
                                            ' only when the archive entry allows recursion.
                                            ' Root-level entries are always taken and are attached
                                            ' to the archive's own index.
                                            If Not (filename_lower <> String.Empty And AppSettings.ScanFolders(i).IncludeSubfolders = False) Then ' i file nelle sottocartelle solo con ricerca ricorsiva
                                                If filename_lower = String.Empty Then ' resta nella cartella archivio
                                                    firstfolder_index_added = startFolderIndex
                                                    folder_zipfilename_to_insert = False
                                                Else
                                                    ' cerca se il folder con il path completo è presente
                                                    folder_zipfilename_find = folder_zipfile & filename_lower
                                                    ' Looks for an existing work-list entry for the
                                                    ' entry's folder, newest first, stopping at the
                                                    ' archive's own index.
                                                    For folder_zipfilename_indexfound = AppSettings.ScanFolders.Count - 1 To startFolderIndex Step -1
                                                        If AppSettings.ScanFolders(folder_zipfilename_indexfound).Path = folder_zipfilename_find & StringDecoder.Decode(-151148849) Then
                                                            firstfolder_index_added = folder_zipfilename_indexfound
                                                            folder_zipfilename_to_insert = False
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If folder_zipfilename_to_insert = True Then ' se non è inserita la cartella nella lista allora la creo
                                                    ' crea il percorso completo appendendo le cartelle mancanti
                                                    Dim folder_zipfilename_inserted As Boolean = False
                                                    ' Missing folders are created in two phases. First
                                                    ' the code climbs from the deepest folder toward the
                                                    ' archive root, collecting each path not yet listed,
                                                    ' until it finds a listed ancestor; at the latest
                                                    ' this is the archive entry itself, whose stored
                                                    ' path is the archive path plus the suffix. Then it
                                                    ' adds the collected paths, shallowest first.
                                                    folder_zipfilename_find_childFolderIndex = -1   ' indice dall'ultima cartella già inserita sulla lista
                                                    firstfolder_zipfilename = New List(Of String)

                                                    Do While folder_zipfilename_inserted = False
                                                        For folder_zipfilename_indexfound = AppSettings.ScanFolders.Count - 1 To startFolderIndex Step -1
                                                            If AppSettings.ScanFolders(folder_zipfilename_indexfound).Path = folder_zipfilename_find & StringDecoder.Decode(-151148849) Then
                                                                folder_zipfilename_inserted = True
                                                                folder_zipfilename_find_childFolderIndex = folder_zipfilename_indexfound
                                                                Exit For
                                                            End If
                                                        Next
                                                        If folder_zipfilename_inserted = False Then
                                                            firstfolder_zipfilename.Add(folder_zipfilename_find)
                                                            ' To step to the parent, the code keeps the text up
                                                            ' to and including the last occurrence of the
                                                            ' decoded suffix, then drops that final character,
                                                            ' giving the unsuffixed form searched above.
                                                            folder_zipfilename_find = folder_zipfilename_find.Substring(0, folder_zipfilename_find.LastIndexOf(StringDecoder.Decode(-151148849)) + 1)

                                                            folder_zipfilename_find = Left(folder_zipfilename_find, folder_zipfilename_find.Length - 1)
                                                        End If
                                                    Loop

                                                    ' For an entry two levels below the root with
                                                    ' neither level listed, the list holds the deeper
                                                    ' path and then the shallower one. This loop adds
                                                    ' the shallower path with ParentIndex set to the
                                                    ' found ancestor, then the deeper one with
                                                    ' ParentIndex set to the index just assigned.
                                                    If firstfolder_zipfilename.Count > 0 Then
                                                        For folder_zipfilename_indexfound = firstfolder_zipfilename.Count - 1 To 0 Step -1
                                                            folder_zipfilename_find = firstfolder_zipfilename(folder_zipfilename_indexfound).ToString

                                                            AppSettings.LastScanFolderIndex += 1
                                                            folder_zipfilename_insert.Path = folder_zipfilename_find & StringDecoder.Decode(-151148849)
                                                            ' ArchiveLevel is the number of characters by which
                                                            ' the folder path extends past the archive entry's
                                                            ' stored path, so it grows with depth.
                                                            folder_zipfilename_insert.ArchiveLevel = folder_zipfilename_find.Length - AppSettings.ScanFolders(startFolderIndex).Path.Length
                                                            folder_zipfilename_insert.ParentIndex = folder_zipfilename_find_childFolderIndex
                                                            folder_zipfilename_insert.GroupId = filelist.GroupId
                                                            folder_zipfilename_insert.IsChecked = filelist.IsChecked
                                                            folder_zipfilename_insert.IsProtected = filelist.IsProtected
                                                            folder_zipfilename_insert.IncludeSubfolders = filelist.IncludeSubfolders
                                                            folder_zipfilename_insert.IsReference = filelist.IsReference
                                                            AppSettings.ScanFolders.Add(folder_zipfilename_insert)
                                                            Database.InsertFlagRecord(AppSettings.LastScanFolderIndex, folder_zipfilename_find & StringDecoder.Decode(-151148849), folder_zipfilename_insert.GroupId, folder_zipfilename_find_childFolderIndex, folder_zipfilename_insert.ArchiveLevel, folder_zipfilename_insert.IsProtected, folder_zipfilename_insert.IsReference, folder_zipfilename_insert.IsChecked)

                                                            ' inserisce la cartella "virtualmente"
                                                            folder_zipfilename_find_childFolderIndex = AppSettings.LastScanFolderIndex
                                                        Next
                                                    End If
                                                    ' The deepest new folder was added last, so
                                                    ' LastScanFolderIndex is the folder that receives
                                                    ' this entry's record.
                                                    firstfolder_index_added = AppSettings.LastScanFolderIndex
                                                End If

                                                ' Archive entries count toward the total size by
                                                ' their uncompressed size.
                                                progress_total_size += zipentry.UncompressedSize
                                                '
                                                If ans.CompareImages = True Then
                                                    ' Image mode extracts the entry with
                                                    ' ArchiveHelper.ExtractFileFromZip, passing the
                                                    ' target folder's ArchiveLevel and the archive path
                                                    ' joined to the entry name. It reads metadata from
                                                    ' the returned path as for plain files, and the
                                                    ' record uses Path.GetFileName of the entry name.
                                                    Dim ZipPathFile_withFilename As String = ArchiveHelper.ExtractFileFromZip(AppSettings.ScanFolders(firstfolder_index_added).ArchiveLevel, match_pathfilename & StringDecoder.Decode(-151148849) & ze, String.Empty, False)
                                                    Dim DummyError_Compress As New ImageMetadata
                                                    If ans.ExtendedImageFormats = True AndAlso AppUtils.IsExcludedFile(ZipPathFile_withFilename, False, True, True) = True Then
                                                        ImageLoader2.ReadImageInfo(ZipPathFile_withFilename, DummyError_Compress)
                                                    Else
                                                        DummyError_Compress.LoadFile(ZipPathFile_withFilename)
                                                    End If

                                                    Database.InsertTrackRecord(ans, System.IO.Path.GetFileName(ze), firstfolder_index_added,
                                                        zipentry.UncompressedSize, zipentry.CreationTime,
                                                        zipentry.LastModified, filelist.IsChecked, 0, 0, Nothing, DummyError_Compress)
                                                    DummyError_Compress = Nothing
                                                ElseIf ans.CompareAudio = True Then
                                                    ' Audio entries are extracted and tagged the same
                                                    ' way; any failure here is swallowed without adding
                                                    ' a line to outpath.
                                                    If IsMediaFile(ze) Then
                                                        Try
                                                            f_id3tag = TagLib.File.Create(ArchiveHelper.ExtractFileFromZip(AppSettings.ScanFolders(firstfolder_index_added).ArchiveLevel, match_pathfilename & StringDecoder.Decode(-151148849) & ze, String.Empty, False))
                                                            Database.InsertTrackRecord(ans, filename_ext_lower, firstfolder_index_added,
                                                                zipentry.UncompressedSize, zipentry.CreationTime,
                                                                zipentry.LastModified, filelist.IsChecked, 0, 0, f_id3tag, Nothing)
                                                            f_id3tag.Dispose()
                                                        Catch
                                                        End Try
                                                    End If
                                                Else
                                                    ' Records for archive entries pass 0 as the link
                                                    ' count, because no hard-link check is made inside
                                                    ' archives.
                                                    Database.InsertTrackRecord(ans, filename_ext_lower, firstfolder_index_added,
                                                         zipentry.UncompressedSize, zipentry.CreationTime,
                                                         zipentry.LastModified, filelist.IsChecked, 0, 0, Nothing, Nothing)
                                                End If
                                                totalread += 1
                                                '
                                            End If
                                        End If ' are found filesizes
                                    End If ' is searched file type found
                                End If
                            Next
                        End If
                        ' The archive is disposed both on the normal path and in the Catch.
                        If zipFile1 IsNot Nothing Then
                            zipFile1.Dispose()
                        End If
                    Catch ex3 As Exception
                        ' A failure logs the archive path and the message; the remaining entries
                        ' of that archive are not processed.
                        outpath.AppendLine(StringDecoder.Decode(-151169948) & match_pathfilename & StringDecoder.Decode(-151137323) & ex3.Message)
                        If zipFile1 IsNot Nothing Then
                            zipFile1.Dispose()
                        End If
                    End Try
                End If
            End If
            '
            i += 1
        Loop While i <= AppSettings.LastScanFolderIndex
        '
        Database.CommitBatch(True)
        '
        ans.FileCount = totalread
        ' FolderCount is set to the last work-list index, not to a count of folders found.
        ans.FolderCount = AppSettings.LastScanFolderIndex
        ' The summed size is converted to Double and formatted by AppUtils.FormatByteSize.
        ans.TotalSizeText = AppUtils.FormatByteSize(CDbl(progress_total_size))
        '
        Return True
    End Function

    ''' <summary>
    ''' A name qualifies when it matches at least one include pattern and no exclude pattern, and
    ''' then passes the mode filter. An empty include list rejects every name, and any exception
    ''' yields False. Example: with include *.jpg and exclude tmp*, Photo.JPG is accepted and
    ''' tmp1.jpg is rejected.
    ''' </summary>
    Public Function MatchesFilter(ByVal options As Import.ScanOptions, ByVal filename As String, ByVal excludeArchives As Boolean) As Boolean
        Dim nameMatches As Boolean, i As Int32, ii As Int32
        Try
            nameMatches = False
            For i = 0 To options.IncludePatternCount - 1
                If filename Like options.IncludePatterns(i) Then
                    nameMatches = True
                    Exit For
                End If
            Next
            If options.ExcludePatternCount > 0 Then
                For ii = 0 To options.ExcludePatternCount - 1
                    If filename Like options.ExcludePatterns(ii) Then
                        nameMatches = False
                        Exit For
                    End If
                Next
            End If
            ' With ImagesOnly, AppUtils.IsExcludedFile must return True for the name, and that
            ' test takes precedence; the media-extension test applies only in audio mode when
            ' ImagesOnly is off.
            If options.ImagesOnly = True Then
                If Not AppUtils.IsExcludedFile(filename, True, options.ExtendedImageFormats, True) Then nameMatches = False
            ElseIf options.CompareAudio = True AndAlso Not IsMediaFile(filename) Then
                nameMatches = False
            End If
            ' With excludeArchives, names matching the decoded archive pattern are rejected.
            If excludeArchives AndAlso filename Like StringDecoder.Decode(-151184175) Then
                nameMatches = False
            End If
            '
            Return nameMatches
            '
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lower-cases the extension from AppUtils.GetExtension and looks it up in
    ''' AppSettings.MediaExtensions, so entries there must be lower case; any exception counts as
    ''' not a media file.
    ''' </summary>
    Public Function IsMediaFile(ByVal e As String) As Boolean
        Try
            Dim FileLow As String
            FileLow = AppUtils.GetExtension(e).ToLower
            If AppSettings.MediaExtensions.Contains(FileLow) Then
                IsMediaFile = True
                Exit Function
            End If
            IsMediaFile = False
        Catch ex As Exception
            IsMediaFile = False
        End Try
    End Function

End Module
