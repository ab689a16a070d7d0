Imports System.IO
Imports System.Text

''' <summary>
''' The program's settings and shared state, with the language table and the program log.
''' ProfileStore loads and saves the persisted settings; the rest start at the defaults below.
''' </summary>
Module AppSettings

#Region "Types"

    ''' <summary>
    ''' Stored in each list column's Tag and used as the index into ColumnWidths and as the suffix
    ''' of its saved width key, so the values must not change.
    ''' </summary>
    Public Enum ColumnKey
        File
        Path
        Group
        Size
        DateC
        DateM
        Type
        Hash
        Artist
        Title
        Album
        TrackLength
        BitRate
        SampleRate
        Cust1
        Cust2
        Cust3
        HardLink
        ImageWidth
        ImageHeight
    End Enum

    Public Structure FeatureSet
        Public ExtraOptions, FolderOptions, LiteEdition As Boolean
    End Structure

    Public Structure IntegrityCheck
        Public hasDimensions, hasArtist, hasAlbum As Boolean
    End Structure

#End Region

#Region "Log"

    ''' <summary>
    ''' Startup, database and licence diagnostics. ShowErrorReport shows the whole text.
    ''' </summary>
    Public ErrorLog As New StringBuilder
    Public KeepLog, LogDeletes, LogErrors, LoggingEnabled, LogResults As Boolean
    Public ShowErrors As Boolean = True

    ''' <summary>
    ''' Appends one time-stamped line to the program log, which sits beside the database. Any
    ''' failure is ignored.
    ''' </summary>
    Public Sub WriteLog(ByVal text As String)
        Try
            File.AppendAllText(Path.ChangeExtension(Database.DatabasePath, ".log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds a line to the output window's text box without showing the window.
    ''' </summary>
    Public Sub addToStatusBox(ByVal text As String)
        My.Forms.LogForm.AppendLog(text)
    End Sub

    ''' <summary>
    ''' Command-line runs only: the message goes to standard error and the log, and the process
    ''' ends with exit code 1.
    ''' </summary>
    Public Sub DoControlledExitWithDetailedMessageToCommandLine(ByVal message As String)
        Console.Error.WriteLine(message)
        WriteLog(message)
        Environment.Exit(1)
    End Sub

#End Region

#Region "Language"

    Public AppTitle As String = My.Application.Info.Title
    ''' <summary>
    ''' The code of the current language, saved with the profile.
    ''' </summary>
    Public StoredPath As String = String.Empty
    Public LanguageName, FirstRunLanguage As String
    ''' <summary>
    ''' Display names and codes of the languages found, in the same order. An empty first name
    ''' means none were found.
    ''' </summary>
    Public Languages As String() = {String.Empty}
    Public LangAbbreviation As String()
    ''' <summary>
    ''' Language dialog texts in the chosen language: (0) prompt, (1) button caption; links (0)
    ''' web page and (1) e-mail address.
    ''' </summary>
    Public LangTip(1), LangLink(1) As String
    Public UseSystemLanguage As Boolean

    ''' <summary>
    ''' One file per language, named by its culture code: Languages\&lt;code&gt;.lng. Each line is
    ''' key=text; the keys are the text ids plus LangTip0, LangTip1, LangLink0 and LangLink1. In a
    ''' text, %1 and %2 take the two arguments of Translate.
    ''' </summary>
    Private LanguageFolder As String = Path.Combine(Application.StartupPath, "Languages")
    Private LanguageTable As New Dictionary(Of String, String)

    Public Function Translate(ByVal id As Integer, ByVal arg1 As String, ByVal arg2 As String) As String
        Dim text As String = Nothing
        ' A text the loaded language does not hold shows its id and the arguments instead.
        If Not LanguageTable.TryGetValue(CStr(id), text) Then Return Trim("[" & id & "] " & arg1 & " " & arg2)
        Return text.Replace("%1", arg1).Replace("%2", arg2)
    End Function

    ''' <summary>
    ''' Loads the language with this code and makes it the current one. A missing file leaves the
    ''' table empty, so every text shows its placeholder.
    ''' </summary>
    Public Sub Translate(ByVal code As String)
        LanguageTable.Clear()
        Try
            For Each line As String In File.ReadAllLines(Path.Combine(LanguageFolder, code & ".lng"))
                Dim split As Integer = line.IndexOf("="c)
                If split > 0 Then LanguageTable(line.Substring(0, split).Trim()) = line.Substring(split + 1)
            Next
        Catch
        End Try
        StoredPath = code
        LanguageName = LanguageDisplayName(code)
        For i As Integer = 0 To 1
            LanguageTable.TryGetValue("LangTip" & i, LangTip(i))
            LanguageTable.TryGetValue("LangLink" & i, LangLink(i))
        Next
    End Sub

    Public Function GetText(ByVal id As Integer, ByVal arg1 As String, ByVal arg2 As String, ByVal arg3 As String) As String
        Return Translate(id, arg1, arg2)
    End Function

    Public Sub LoadLanguages()
        Dim files As String() = If(Directory.Exists(LanguageFolder), Directory.GetFiles(LanguageFolder, "*.lng"), New String() {})
        Array.Sort(files)
        LangAbbreviation = files.Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToArray()
        Languages = LangAbbreviation.Select(Function(c) LanguageDisplayName(c)).ToArray()
        If Languages.Length = 0 Then Languages = {String.Empty}
    End Sub

    ''' <summary>
    ''' The UI culture follows the chosen language where .NET knows its code.
    ''' </summary>
    Public Sub ApplyLanguage()
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.GetCultureInfo(StoredPath)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The English name of the culture, such as "English (United Kingdom)" for en-GB, or the code
    ''' itself when it names no culture.
    ''' </summary>
    Private Function LanguageDisplayName(ByVal code As String) As String
        Try
            Return Globalization.CultureInfo.GetCultureInfo(code).EnglishName
        Catch
            Return code
        End Try
    End Function

#End Region

#Region "Licence"

    ''' <summary>
    ''' 0 none, 100 evaluation, 500 full. Only CheckLicense and ActivationForm set it.
    ''' </summary>
    Public LicenseLevel, EditionLevel As Integer
    Public LicenseInfo(1) As String
    Public LicenseKey As String = String.Empty
    Public Features As FeatureSet

#End Region

#Region "Startup"

    Public AutoExportPath As String = String.Empty
    Public ProfileToImport As String = String.Empty
    Public CloseAfterScan, Debug_NoWindowLocation, DeleteMode, exitHelper, IsCommandLineRun, PortableRun, ReloadLastResults, RunByUser, SaveWinPos, ShowResultsOnStart, ShuttingDown As Boolean
    Public IsStarting As Boolean = True

    Public Sub InitializeSettings()
        ' Free space is checked on the drive that holds the database.
        bst = Path.GetPathRoot(Database.DatabasePath)
        ' A profile file given on the command line is imported and its scan runs unattended.
        Dim args As String() = Environment.GetCommandLineArgs()
        If args.Length > 1 Then
            ProfileToImport = args(1)
            IsCommandLineRun = True
        End If
    End Sub

    ''' <summary>
    ''' Runs after the profile is loaded and the main window is built.
    ''' </summary>
    Public Sub ApplyStartupSettings()
        BoldFont = New Font(ListFont, FontStyle.Bold)
        My.Forms.MainForm.FormLoad_ViewsMenu()
    End Sub

#End Region

#Region "Profile"

    Public AlternateColor, HighlightColor As Color
    Public AppendTargets, AutoSave, CheckOnStart, CompactDatabase, ConfirmDelete, PlaySounds, RememberSelection, SelectionByFolder, SelectionKeepOne, ShowGrid, ShowHints, ShowIcons, ShowSplash, ShowThumbnails, ShowTipsPanel, ShowWarnings, SkipArchives, SkipTargets, UseProxy, UseRecycleBin As Boolean
    Public AutoSaveInterval, DupesTopIndex, LimitCount, SelectionColumn, SelectionMode, SelectionOrder, SelfTopIndex, SplitterPosition As Integer
    Public ExternalEditor, ExternalViewer, ProfileName, ProxyAddress As String
    ''' <summary>
    ''' DateTime.MinValue means never.
    ''' </summary>
    Public LastScanDate As Date
    Public LastScanOptions As New Import.ScanOptions
    Public ListFont As Font = Control.DefaultFont
    Public PreviewFont As Font
    Public ResultsLocation As Point
    ''' <summary>
    ''' Indexed by ColumnKey; 0 means the width from DefaultColumnWidths.
    ''' </summary>
    Public ColumnWidths(19) As Integer
    Public DefaultColumnWidths As Integer() = Enumerable.Repeat(100, 20).ToArray()
    Public TreeColumnWidths(19) As Integer
    ''' <summary>
    ''' Widths of the seven columns of the scan target list.
    ''' </summary>
    Public colsmode(6) As Integer
    ''' <summary>
    ''' Selected indexes of the sort and group combos (slots 1 to 3) and of the two theme combos
    ''' (slots 1 and 2).
    ''' </summary>
    Public TagComboIndexes(3), ComputedComboIndexes(2) As Integer
    Public ToolArguments(), ToolNames(), ToolPaths() As String

#End Region

#Region "View"

    Public AutoSelectFirst, DarkTheme, FolderChange, KeepUndoHistory, ModeButtons, OpenSettingsOptionsOnly, SelectionAssistantShown, ShowGroups, ShowSideMenu, ShowToolTips, SourceList, StopSound, Wizard As Boolean
    Public BoldFont As New Font(Control.DefaultFont, FontStyle.Bold)
    Public CustomColumnVisibility As Boolean() = Enumerable.Repeat(True, 20).ToArray()
    Public FilterNames As String() = {}, FilterTags As String() = {}, FilterKeywords As String() = {}
    Public ListViewMode, SplitDisplayMode As Integer

#End Region

#Region "Scan"

    Public AudioHashLevel, brs, FilesFoundCount, GroupCounter, GroupNumber, LastScanFolderIndex, MaxFolderId As Integer
    ''' <summary>
    ''' The options dialog's values: fingerprint duration, delay and threshold.
    ''' </summary>
    Public bsj As Integer = 120, bsk As Integer = 30, bsl As Integer = 80
    Public bsm, bsn As Boolean
    ''' <summary>
    ''' Root of the drive whose free space is checked before a scan.
    ''' </summary>
    Public bst As String
    Public bug, buh As New HashSet(Of String)
    Public Chunks As Import.Chunk()
    Public ExcludeHiddenFolders, IncludeDurationKey, IsCloudEnabled, LongPathSupport, NoHardLinkCheck, SkipEmptyFiles, SkipHardLinks, SkipReparsePoints, UseHashCache As Boolean
    Public ExternalToolPath As String = String.Empty
    Public InvalidFileNameChars As Char() = Path.GetInvalidFileNameChars()
    Public MediaExtensions As New HashSet(Of String)({"mp3", "wav", "wma", "m4a", "aac", "flac"})
    Public MinimumFreeSpace As Long
    Public ScanFolders As New List(Of Import.ScanItem)
    Public ScanInfo As New Import.ScanOptions
    ''' <summary>
    ''' Archive entries are extracted below this folder, and its subfolders are deleted once the
    ''' extracted total reaches TempSizeLimit bytes.
    ''' </summary>
    Public TempFolder As String = Path.Combine(Path.GetTempPath(), My.Application.Info.AssemblyName) & Path.DirectorySeparatorChar
    Public TempSizeLimit As Long = 1073741824

    ''' <summary>
    ''' True for a cloud placeholder, which the sync client fetches only when it is opened.
    ''' </summary>
    Public Function IsCloudPath(ByVal itemPath As String) As Boolean
        Return (File.GetAttributes(itemPath) And (FileAttributes.Offline Or CType(&H440000, FileAttributes))) <> 0
    End Function

#End Region

#Region "State"

    Public AllPaths As String()
    Public bDeleteNonExistentFromDisk, bDisableNotifications, bIsDataLoaded, bIsExecuteAction, bIsScanRun, ListChanged, MustRefreshObjectList, OpenCustomMarkPanel, ResultsChanged, ScanPending, SelectionChanged, SourceTreeChange As Boolean
    Public doIntegrityCheck As IntegrityCheck
    Public FoldersFound, GreyedItemCount, ItemsFound, listGroupsScrollY, ListMode, listSourcesScrollY, MarkedAmount, ScrollIndexFolderTree, ScrollIndexList, ShownItemCount As Integer

    ' File action dialog
    Public AutoCleanup, ConfirmOption, DeleteSource, ExtraOption, GeneralOption, ReplaceFiles, SkipFolders As Boolean
    Public BackupFolder, BackupName, BackupSuffix As String

    ' Entry editor
    Public TypeCategory(), TypeCustom(), TypeDescription() As String

#End Region

#Region "Imported list and older options"

    Public FileNames(), FolderNames() As String
    Public FileFolders(), FileGroups(), FolderAttribs(), FolderDepths(), FolderLinks() As Integer
    Public FileSizes() As Decimal
    Public FolderCount, GroupCount As Integer
    Public DataImported, RemoveEmptyFolders As Boolean

    Public g_AddToMyRatingPropertyValue As String
    Public g_Button1Color, g_Button2Color As Color
    Public g_CheckAddFolder, g_CheckAddinMyRatingPlaylists, g_CheckAddInThirdPartyApp, g_CheckAddKatchy, g_checkBestQuality, g_CheckExcludeKatchy, g_CheckKeepFullPath, g_CheckShowBest, g_DeletePreviousFingerPrintingFile As Boolean
    Public g_ComboThemeIndex As Integer
    Public g_FontChoice1, g_FontChoice2 As Font
    Public g_MusicFingerPrintDatabaseSizeLimit As Decimal = 262144000

    ''' <summary>
    ''' Empties the imported file and folder lists before an import.
    ''' </summary>
    Public Sub ClearData()
        ReDim FileNames(0), FileFolders(0), FileGroups(0), FileSizes(0), FolderNames(0), FolderAttribs(0), FolderDepths(0), FolderLinks(0)
        GroupCount = 0
    End Sub

    Public Function FileMissing(ByVal fileName As String) As Boolean
        Return Not File.Exists(fileName)
    End Function

    Public Function FormatSize(ByVal size As Double) As String
        Return AppUtils.FormatByteSize(size)
    End Function

#End Region

End Module
