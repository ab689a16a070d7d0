Partial Public NotInheritable Class MainForm

    ''' <summary>
    ''' The window's six modes (CurrentMode, CurrentView), the ones ChangeFormMode shows, and None
    ''' before the first. SaveProfile stores CurrentMode as a number and LoadProfile restores it, so
    ''' new members go at the end. The code names each mode several ways; those names follow as
    ''' aliases of the mode they stand for.
    ''' </summary>
    Public Enum ViewMode
        None
        Start
        Filesearch
        MultiManage
        MultiResults
        Finish
        Results
        ' Ctrl+Tab order and pane images: Page1..6 light the layouts ChangeFormMode lights per mode.
        Page1 = Start
        Page2 = Filesearch
        Page3 = Results
        Page4 = MultiManage
        Page5 = Finish
        Page6 = MultiResults
        ' The start page; CurrentView is Standard until a saved mode is restored.
        Standard = Start
        SearchCriteria = Filesearch
        ' Entering Finish rebuilds the scan location list; a profile import ends on it.
        ScanLocation = Finish
        sync = Finish
        ' The hash-cache tree's page: pbScanStatus gets that mode button's image.
        FindDuplicates = MultiManage
        ' The group list (ShowAll off, primary counts) and the full list (ShowAll on, secondary
        ' counts, the marking requests' fourth argument).
        AutomarkList_FolderTree = Results
        DuplicateFiles = Results
        FileHash = Results
        scan_dupes = Results
        AutomarkList_BigList = MultiResults
        FileList = MultiResults
        DuplicateFolders = MultiResults
        Secondary = MultiResults
        Selection = MultiResults
        FileHashHistory = MultiResults
        Groups = MultiResults
        Music = MultiResults
        MusicBrainz = MultiResults
        PT_END_SCAN = MultiResults
        scan_self = MultiResults
    End Enum

End Class
