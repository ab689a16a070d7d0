Partial Public NotInheritable Class MainForm

    ''' <summary>
    ''' The window's modes, tabs and views (CurrentMode, CurrentView). SaveProfile stores CurrentMode
    ''' as a number and LoadProfile restores it, so new members go at the end.
    ''' </summary>
    Public Enum ViewMode
        None
        Standard
        Start
        Filesearch
        MultiManage
        MultiResults
        Finish
        Results
        ScanLocation
        SearchCriteria
        FindDuplicates
        DuplicateFiles
        DuplicateFolders
        Secondary
        FileList
        AutomarkList_BigList
        AutomarkList_FolderTree
        PT_END_SCAN
        Page1
        Page2
        Page3
        Page4
        Page5
        Page6
        scan_self
        scan_dupes
        sync
        FileHashHistory
        FileHash
        Groups
        MusicBrainz
        Music
        Selection
    End Enum

End Class
