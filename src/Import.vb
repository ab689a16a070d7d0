Namespace Import

    ''' <summary>
    ''' The criteria, job switches and running counts of one scan. It is passed ByRef through
    ''' ScanJobRunner, FileScanner, SearchRunner, FingerprintMatcher, PageSearch and TrackScanner,
    ''' which write the counts back.
    ''' </summary>
    Public Class ScanOptions
        ' Search criteria
        Public CheckFlips, CheckHardLinks, CheckRotations, CompareAudio, CompareImages, CompareMarkedOnly, ExtendedImageFormats As Boolean
        Public FirstDateOnly, SecondDateOnly, IgnoreWithinMasterFolders, ImageMode, ImagesOnly, IncludeAudio, IncludeImages, IncludeLocation As Boolean
        Public IncludeExtension, IncludeExtraKeyA, IncludeExtraKeyB, IncludeExtraKeys, KeepItemsWithAlbumArt, ProcessSpecialFormats As Boolean
        Public MatchAlbum, MatchAlbumArtist, MatchArtist, MatchAspectRatio, MatchAudioFingerprint, MatchContent, MatchDuration, MatchExtension As Boolean
        Public MatchFileName, MatchFirstDate, MatchSecondDate, MatchImageDimensions, MatchKeyA, MatchKeyB, MatchName, MatchNameAlt As Boolean
        Public MatchSimilarSize, MatchTag1, MatchTag2, MatchTag4, MatchTag5, MatchTag6, MatchTags, MatchTitle As Boolean
        Public RequireAlbumArtDifference, RequireTagDifference, SameFileType, SameResolutionOnly, ScanArchives, SkipPartialTextKeys, SkipSameFolder As Boolean
        Public UseCustomCompare, UseAlternateCustomCompare, UseAudioHash, UseAudioTags, UseByteHash, UseImageHash, UseExcludePatterns As Boolean
        Public UseExtendedLoader, UseFirstDateTolerance, UseSecondDateTolerance, UseMasterFolders, UsePrefixLength As Boolean
        ' Tag field names; an empty name means none.
        Public CustomColumn1, CustomColumn2, CustomColumn3, CustomField1, CustomField2, CustomField3 As String
        Public GenrePartialText, PartialTextA, PartialTextB As String
        ' 0 no date filter, 1 created and 2 modified between DateFrom and DateTo.
        Public DateFilterMode As Integer, DateFrom, DateTo As Date
        ' Seconds; 0 decodes the whole track.
        Public AudioSecondsToDecode As Integer
        Public DimensionTolerance, MaxDurationDifference, PagesToCompare, PrefixLength, SimilarityThreshold As Integer
        Public DurationTolerance, SizeTolerance, MinSize As Decimal
        ' -1 means no maximum size.
        Public MaxSize As Decimal = -1
        Public FingerprintThreshold As Double
        Public FirstDateTolerance, SecondDateTolerance As TimeSpan
        ' Excluded folders are lower case with a trailing separator; the patterns are Like patterns.
        Public ExcludedFolderCount, ExcludePatternCount, IncludePatternCount As Integer
        Public ExcludedFolders(), ExcludePatterns(), IncludePatterns() As String
        ' Entries are a check marker followed by a folder path.
        Public FolderFlags As New List(Of String)

        ' Job switches
        Public bitProgressIsShown, cbActOnEmptyFolders, cbCompareAudio, cbCompareContent, cbCompareImages, cbComparePages, cbCompareRotations As Boolean
        Public cbErasingDuplicates, cbHashImageFiles, cbImportYambi, cbMatchAlbum, cbMatchArtist, cbMatchTitle, cbMergingDuplicates, cbUseAcoustID As Boolean

        ' Counts and results written back during the job
        Public DuplicatesFound, FileCount, FolderCount, FullHashCount, PartialHashCount, LastItemCount, ProcessedCount, ResumePosition As Integer
        Public RowCount, UnconfirmedCount, ItemCount, ErrorCount As Integer
        ' The rows FileScanner stored: the total of the first search and of fingerprint matching.
        Public ReadOnly Property TotalItemsToManageInTheTable As Integer
            Get
                Return FileCount
            End Get
        End Property
        Public ReadOnly Property TotalFiles As Integer
            Get
                Return FileCount
            End Get
        End Property
        Public DuplicateSize As Decimal
        Public SearchDescription, TotalSizeText As String

        ' The options of the last scan, saved with the profile
        Public UseAll, UseArchives, UseExtensions, UseLimit, UseList, UsePaths As Boolean
        Public ExtensionText, NameText, PathText As String
    End Class

    ''' <summary>
    ''' One entry of the scan work list: a folder (ArchiveLevel -1), an archive (0) or a folder
    ''' inside an archive (its depth). Path ends with a separator.
    ''' </summary>
    Public Structure ScanItem
        Public Path As String
        Public ArchiveLevel, ParentIndex, GroupId As Integer
        Public IsChecked, IsProtected, IsReference, IncludeSubfolders As Boolean
    End Structure

    ''' <summary>
    ''' Passed to the list-loading worker and back; SelectedIndex -1 means no row is reselected.
    ''' </summary>
    Public Class ScanState
        Public SelectedIndex, FileCount As Integer
        Public PruneMissing, RefreshTotals As Boolean
    End Class

    Public Enum ProgressStage
        None
        Starting
        Preparing
        Counting
        Scanning
        Searching
        Loading
        Hashing
        Comparing
        Saving
        Finished
    End Enum

    ''' <summary>
    ''' The user state of one ReportProgress call from the scan worker.
    ''' </summary>
    Public Class ProgressReport
        Public Stage As ProgressStage
        Public Title, Caption, ProgressText, FilesFoundText, DuplicatesText, HashCountText As String
    End Class

    ''' <summary>
    ''' The rows built for one folder listing, with the summed size of the files in the results.
    ''' </summary>
    Public Structure ListingResult
        Public Items As List(Of ListViewItem)
        Public DeleteSize As Decimal
    End Structure

    ''' <summary>
    ''' One image's signature for page comparison (filled by ImageHelpers.FillSignature and kept in
    ''' the hash cache): size, aspect ratios and the 341-byte hash in all eight orientations, with
    ''' the row it belongs to. Status is 1 for a usable signature and 2 for a failed one.
    ''' </summary>
    Public Structure Chunk
        Public Width, Height, Status, GroupKey, FolderId, LinkId As Integer
        Public AspectRatio, RotatedAspectRatio, Score As Double
        Public Hash, RotatedHash90, RotatedHash180, RotatedHash270, FlippedHash, FlippedHash90, FlippedHash180, FlippedHash270 As Byte()
        Public CachedDate, Modified As Date
        Public FileName As String
        Public IsMarked As Boolean
    End Structure

End Namespace
