' Builds the results list's context menu each time it opens and handles the clicks on the submenus
' it creates. UpdateMenuEdit sets item visibility, enabled state and labels from the selection
' count, the selected MediaEntry and the filters that the list's FileListSource holds at its
' current SortLevel. It then rebuilds the preset submenu through UpdateSortOrderSpecial and the
' ancestor-folder submenu through BuildFolderMenu. Each filter click handler writes into the
' per-level arrays of that same source and then calls RefreshFilterLabel and SaveSelectedIndex.
' Folder submenu actions read their path from the parent item's Tag. UpdateMarkedCounts refreshes
' PrimaryCount and SecondaryCount, which the menu later reads.
Partial Public NotInheritable Class MainForm
  Inherits Form

  ''' <summary>
  ''' Runs on every Opening of the menu: one of three branches by selection count, then steps shared
  ''' by all cases. Any exception is shown in a message box and stops the update, so items set
  ''' before the failure keep their new state and later ones keep their old state.
  ''' </summary>
  Public Sub UpdateMenuEdit() Handles listContextMenu.Opening
    Try

      Dim listSource As FileListSource

      Dim selectedCount As Integer = 0

      selectedCount = ResultsListView.SelectedIndices.Count

      Dim selectedEntry As MediaEntry

      Dim focusedText As String = String.Empty
      ' FocusedItem is read only when something is selected. Otherwise focusedText stays empty,
      ' and only the single-selection labels below use it.
      If selectedCount > 0 Then
        focusedText = ResultsListView.FocusedItem.Text
      End If

      listSource = ResultsListView.VirtualListDataSource

      Dim markedCount As Integer

      ' Multi-selection hides the per-item entries, including the folder submenu. ViewFileMenuItem
      ' gets a plural label here, and its visibility is restored later in the shared block.
      If selectedCount > 1 Then
        FolderMenuItem.Visible = False
        CopyMenuItem.Visible = True
        PasteMenuItem.Visible = True
        ZoomOutMenuItem.Visible = False
        ToolsMenuItem.Visible = False
        NewMenuItem.Visible = False
        GetMenuItemSlot7.Visible = False
        ViewFileMenuItem.Text = AppSettings.Translate(248, String.Empty, String.Empty)
        NoDuplicatesMenuItem.Visible = False
        DuplicateDetailsMenuItem.Visible = False
        ExtensionFilterMenuItem.Visible = False
        FolderFilterMenuItem.Visible = False
        GroupFilterMenuItem.Visible = False
        PreviewMenuItem.Visible = False

      ElseIf selectedCount = 1 Then
        ' With exactly one selected index, SelectedObject is treated as the MediaEntry behind that
        ' row.
        CopyMenuItem.Visible = False
        PasteMenuItem.Visible = False
        PreviewMenuItem.Visible = True
        ToolsMenuItem.Visible = True
        NewMenuItem.Visible = True
        NoDuplicatesMenuItem.Visible = True
        ExtensionFilterMenuItem.Visible = True
        FolderFilterMenuItem.Visible = True
        DuplicateDetailsMenuItem.Visible = True
        GroupFilterMenuItem.Visible = True
        selectedEntry = ResultsListView.SelectedObject
        ' ZipIndex above -1 makes Edit and Compare usable and Preview unusable, and -1 does the
        ' reverse. For example, ZipIndex 0 enables Edit and Compare. SendForThumbnails derives
        ' HasAction from the same test.
        If selectedEntry.ZipIndex > -1 Then
          EditEntryMenuItem.Enabled = True
          CompareMenuItem.Enabled = True
          PreviewMenuItem.Enabled = False
        Else
          EditEntryMenuItem.Enabled = False
          CompareMenuItem.Enabled = False
          PreviewMenuItem.Enabled = True
        End If
        ' This call uses the flags True, True, False. SendForThumbnails calls the same check with
        ' False as its first flag.
        Dim chk As Boolean = AppUtils.IsExcludedFile(selectedEntry.filename, True, True, False)

        If chk = True Then
          GetMenuItemSlot7.Visible = True
        Else
          GetMenuItemSlot7.Visible = False
        End If

        ZoomOutMenuItem.Visible = True

        ' ZoomOut is always visible for one selection but enabled only when the entry's hardlink
        ' count is positive.
        If selectedEntry.hardlink > 0 Then
          ZoomOutMenuItem.Enabled = True
        Else
          ZoomOutMenuItem.Enabled = False
        End If

        ' Text 371 with Image045 is used when no name filter exists at this level or the filter
        ' names another folder. Text 372 with Image046 is used only when the filter equals this
        ' entry's folder, so the label tracks whether the filter is already on this folder.
        If listSource.NameFilter(listSource.SortLevel) = String.Empty Or (listSource.NameFilter(listSource.SortLevel) <> selectedEntry.folder_name) Then

          FolderFilterMenuItem.Text = AppSettings.Translate(371, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(56, String.Empty, String.Empty)

          FolderFilterMenuItem.Image = ImageResources.Image045()

        Else
          FolderFilterMenuItem.Text = AppSettings.Translate(372, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(56, String.Empty, String.Empty)

          FolderFilterMenuItem.Image = ImageResources.Image046()
        End If

        ' With no text filter, the label embeds the extension of the focused row's text. Otherwise
        ' it shows the active filter value, even if that value differs from the selected file's
        ' extension.
        If listSource.TextFilter(listSource.SortLevel) = String.Empty Then

          ExtensionFilterMenuItem.Text = AppSettings.Translate(371, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(59, String.Empty, String.Empty) & StringDecoder.Decode(-151136956) & AppUtils.GetExtension(focusedText) & StringDecoder.Decode(-151150138)

          ExtensionFilterMenuItem.Image = ImageResources.Image045()
        Else
          ExtensionFilterMenuItem.Text = AppSettings.Translate(372, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(59, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & listSource.TextFilter(listSource.SortLevel) & StringDecoder.Decode(-151150138)

          ExtensionFilterMenuItem.Image = ImageResources.Image046()
        End If

        ' The group label is rebuilt only outside ShowAll mode; in ShowAll mode the item is hidden
        ' just below. A RatingFilter below 1 counts as no filter, so the label shows the entry's
        ' GroupIndex. For example, RatingFilter 0 shows the entry's group, while RatingFilter 3
        ' shows 3.
        If listSource.ShowAll = False Then
          If listSource.RatingFilter(listSource.SortLevel) < 1 Then
            GroupFilterMenuItem.Text = AppSettings.Translate(371, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & selectedEntry.GroupIndex & StringDecoder.Decode(-151150138)
            GroupFilterMenuItem.Image = ImageResources.Image045()
          Else
            GroupFilterMenuItem.Text = AppSettings.Translate(372, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151148780) & listSource.RatingFilter(listSource.SortLevel) & StringDecoder.Decode(-151150138)
            GroupFilterMenuItem.Image = ImageResources.Image046()
          End If
        End If

        ' These items follow Not ShowAll together, and the launch entries in BuildFolderMenu are
        ' likewise added only when ShowAll is off.
        GroupFilterMenuItem.Visible = Not listSource.ShowAll

        OpenMenuItem.Visible = Not listSource.ShowAll
        SaveMenuItem.Visible = Not listSource.ShowAll
        DeleteHardlinksMenuItem.Visible = Not listSource.ShowAll
        MoveHardlinksMenuItem.Visible = Not listSource.ShowAll
        MoveResultMenuItem.Visible = Not listSource.ShowAll
        CopyResultMenuItem.Visible = Not listSource.ShowAll

        ' For a single selection, BuildFolderMenu alone decides whether FolderMenuItem is visible.
        ' The other two branches simply hide it.
        BuildFolderMenu(selectedEntry.folder_name, listSource.ShowAll)

      Else
        ' With no selection, nearly everything item-specific is hidden and FullScreen is disabled.
        ' The filter and marking checks further down still run.
        FolderMenuItem.Visible = False
        CopyMenuItem.Visible = False
        PasteMenuItem.Visible = False
        ViewFileMenuItem.Visible = False
        GetMenuItemSlot7.Visible = False
        RenameMenuItem.Visible = False
        PrintMenuItem2.Visible = False
        ToolsMenuItem.Visible = False
        NewMenuItem.Visible = False
        NoDuplicatesMenuItem.Visible = False
        SaveModeMenuItem.Visible = False
        PreviewMenuItem.Visible = False
        FullScreenMenuItem.Enabled = False
        ExtensionFilterMenuItem.Visible = False
        FolderFilterMenuItem.Visible = False
        GroupFilterMenuItem.Visible = False
        ZoomOutMenuItem.Visible = False
        DuplicateDetailsMenuItem.Visible = False
      End If

      ' Visibility persists between openings, so items hidden by the no-selection branch must be
      ' shown again whenever one or more rows are selected.
      If selectedCount >= 1 Then

        FullScreenMenuItem.Enabled = True
        ViewFileMenuItem.Visible = True
        RenameMenuItem.Visible = True
        PrintMenuItem2.Visible = True
        SaveModeMenuItem.Visible = True

        If selectedCount = 1 Then
          ViewFileMenuItem.Text = AppSettings.Translate(93, focusedText, String.Empty)

          RecentMenuItem.Text = AppSettings.Translate(246, String.Empty, String.Empty) & StringDecoder.Decode(-151136956) & AppUtils.GetExtension(focusedText) & StringDecoder.Decode(-151150138)
          PrintMenuItem.Text = AppSettings.Translate(247, String.Empty, String.Empty) & StringDecoder.Decode(-151136956) & AppUtils.GetExtension(focusedText) & StringDecoder.Decode(-151150138)

        End If

      End If

      ' The marked count comes from the counter of the current mode, as last refreshed by
      ' UpdateMarkedCounts. Zero disables Edit, File, Redo and Unmark. Redo and Unmark
      ' additionally need a selection.
      If CurrentMode = ViewMode.Secondary Then
        markedCount = SecondaryCount
      Else
        markedCount = PrimaryCount
      End If

      If markedCount = 0 Then
        EditMenuItem.Enabled = False
        FileMenuItem.Enabled = False
        RedoMenuItem.Enabled = False
        UnmarkMenuItem.Enabled = False
      Else
        EditMenuItem.Enabled = True
        FileMenuItem.Enabled = True
        If selectedCount > 0 Then
          RedoMenuItem.Enabled = True
          UnmarkMenuItem.Enabled = True
        Else
          RedoMenuItem.Enabled = False
          UnmarkMenuItem.Enabled = False
        End If

      End If

      ' A filter counts as active when it is a non-empty string or, for the rating, a value above
      ' zero. Any one of the five active filters at this level shows GetEditMenu.
      If listSource.NameFilter(listSource.SortLevel) <> String.Empty Or listSource.TextFilter(listSource.SortLevel) <> String.Empty Or listSource.RatingFilter(listSource.SortLevel) > 0 Or listSource.TagFilter(listSource.SortLevel) <> String.Empty Or listSource.RangeFilter(listSource.SortLevel) <> String.Empty Then
        GetEditMenu.Visible = True
      Else
        GetEditMenu.Visible = False
      End If

      ' The preset submenu is rebuilt on every opening so that its check marks match the filters
      ' at the current moment.
      UpdateSortOrderSpecial()

      ' cag is true in ShowAll mode only when ErrorCount is above zero, and otherwise only when
      ' ItemCount is above zero. For example, ShowAll with ErrorCount 0 hides all four items,
      ' whatever ItemCount is.
      Dim cag As Boolean = (listSource.ShowAll = True And ErrorCount > 0) Or (listSource.ShowAll = False And ItemCount > 0)

      NewMenuItem2.Visible = cag
      ResetZoomMenuItem.Visible = cag
      GetHelpMenu.Visible = cag
      GetAboutMenu.Visible = cag

      ' This is called last, after every visibility change above, so it sees the menu in its final
      ' state.
      AppUtils.TidySeparators(ListContextMenu)

    Catch ex As Exception
      MsgBox(StringDecoder.Decode(-151136930) & ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds GetHelpMenu as follows: a default item (Tag -1) at the top, one item per qualifying
  ''' preset (Tag is its index into the parallel FilterNames, FilterTags and FilterKeywords arrays),
  ''' a separator, and a custom-order item. The default item is checked only when no other item is
  ''' checked.
  ''' </summary>
  Private Sub UpdateSortOrderSpecial()

    GetHelpMenu.DropDownItems.Clear()

    Dim e As Integer
    Dim resultsSource As FileListSource = ResultsListView.VirtualListDataSource

    Dim anyChecked As Boolean = False

    ' When FilterNames is Nothing, only the separator, the custom item and the default item are
    ' added. FilterTags and FilterKeywords are indexed by the same position, so they must be at
    ' least as long as FilterNames.
    If AppSettings.FilterNames IsNot Nothing Then
      For e = 0 To AppSettings.FilterNames.Length - 1
        ' A preset is listed when its tag differs from both constants or when it has a keyword.
        If (AppSettings.FilterTags(e) <> StringDecoder.Decode(-151150163) And AppSettings.FilterTags(e) <> StringDecoder.Decode(-151148896)) Or AppSettings.FilterKeywords(e) <> String.Empty Then
          Dim presetItem As New ToolStripMenuItem(AppSettings.FilterNames(e), Nothing, AddressOf EventSortOrderSpecial)
          presetItem.Tag = e
          ' A preset is checked only when both its tag and its keyword equal the current level's
          ' filters. Two identical presets would both be checked.
          If AppSettings.FilterTags(e) = resultsSource.TagFilter(resultsSource.SortLevel) And AppSettings.FilterKeywords(e) = resultsSource.KeywordFilter(resultsSource.SortLevel) Then
            presetItem.Checked = True
            anyChecked = True
          End If
          GetHelpMenu.DropDownItems.Add(presetItem)
        End If
      Next
    End If

    GetHelpMenu.DropDownItems.Add(New ToolStripSeparator)

    Dim tmpItemSortOrder As New ToolStripMenuItem(AppSettings.Translate(483, String.Empty, String.Empty) & StringDecoder.Decode(-151157691), Nothing, AddressOf EventUserSortOrder)

    ' The custom item is checked when a tag filter is set but matches no preset, for example one
    ' typed into the dialog of EventUserSortOrder.
    If anyChecked = False And resultsSource.TagFilter(resultsSource.SortLevel) <> String.Empty Then
      tmpItemSortOrder.Checked = True
      anyChecked = True
    End If
    GetHelpMenu.DropDownItems.Add(tmpItemSortOrder)

    Dim tmpItemDefault As New ToolStripMenuItem(AppSettings.Translate(475, String.Empty, String.Empty), Nothing, AddressOf EventSortOrderSpecial)
    tmpItemDefault.Tag = -1
    tmpItemDefault.Checked = Not anyChecked
    ' The default item is inserted at index 0 after the loop because its check state depends on
    ' anyChecked, which is only known once every other item has been built.
    GetHelpMenu.DropDownItems.Insert(0, tmpItemDefault)
  End Sub

  ''' <summary>
  ''' Opens EntryEditor prefilled with the current level's tag and keyword filters. On OK, writes
  ''' both back and refreshes; on any other result, the filters stay unchanged. Using disposes the
  ''' dialog afterwards.
  ''' </summary>
  Private Sub EventUserSortOrder(ByVal sender As Object, ByVal e As System.EventArgs)

    Using tmpFormSortorder As New EntryEditor

      Dim tmpSort As FileListSource = ResultsListView.VirtualListDataSource

      With tmpFormSortorder

        .GetFirstFieldBox.Text = tmpSort.TagFilter(tmpSort.SortLevel)
        .GetSecondFieldBox.Text = tmpSort.KeywordFilter(tmpSort.SortLevel)

        .RefreshList(False)

        .ShowDialog()

        If .DialogResult = System.Windows.Forms.DialogResult.OK Then
          tmpSort.TagFilter(tmpSort.SortLevel) = .GetFirstFieldBox.Text
          tmpSort.KeywordFilter(tmpSort.SortLevel) = .GetSecondFieldBox.Text
          RefreshFilterLabel()

          tmpSort = Nothing
          SaveSelectedIndex()
        End If

      End With
    End Using
  End Sub

  ''' <summary>
  ''' Formats a pair of numbers for the size submenu. Both zero gives text 53, and one zero gives a
  ''' prefix plus the other value. For example, (0, 2048) fails the first two tests and yields the
  ''' second prefix followed by FormatByteSize(2048).
  ''' </summary>
  Private Function FileSizeString(ByVal Bytes1 As Integer, ByVal Bytes2 As Integer) As String

    Dim tmp As String

    If Bytes1 = 0 And Bytes2 = 0 Then
      tmp = AppSettings.Translate(53, String.Empty, String.Empty)
    ElseIf Bytes2 = 0 Then
      tmp = StringDecoder.Decode(-151136974) & AppUtils.FormatByteSize(Bytes1)
    ElseIf Bytes1 = 0 Then
      tmp = StringDecoder.Decode(-151137012) & AppUtils.FormatByteSize(Bytes2)
    Else
      tmp = AppUtils.FormatByteSize(Bytes1) & StringDecoder.Decode(-151137017) & AppUtils.FormatByteSize(Bytes2)
    End If

    Return tmp

  End Function

  ''' <summary>
  ''' Rebuilds GetAboutMenu with a checked default item (Tag -1), then one item per consecutive pair
  ''' in CountSizePairs. Each item's Tag is the pair joined into a string, which
  ''' EventPreviewBookmark stores as RangeFilter. The default item is checked on every rebuild,
  ''' whatever range is active.
  ''' </summary>
  Public Sub UpdateBookmarks()

    'Menu Set Size

    GetAboutMenu.DropDownItems.Clear()

    Dim tempItem As New ToolStripMenuItem(AppSettings.Translate(475, String.Empty, String.Empty), Nothing, AddressOf EventPreviewBookmark)

    tempItem.Tag = -1
    tempItem.Checked = True

    GetAboutMenu.DropDownItems.Add(tempItem)

    Dim i As Integer
    Dim width As Integer
    Dim height As Integer
    ' Step 2 up to Length - 2 ignores a trailing unpaired element. For example, 5 elements give i
    ' = 0 and i = 2, so two items. An empty array gives no items.
    For i = 0 To CountSizePairs.Length - 2 Step 2

      width = CountSizePairs(i)
      height = CountSizePairs(i + 1)

      Dim tmpSizeItem As New ToolStripMenuItem(FileSizeString(width, height), Nothing, AddressOf EventPreviewBookmark)

      tmpSizeItem.Tag = CStr(width) & StringDecoder.Decode(-151137007) & CStr(height)

      GetAboutMenu.DropDownItems.Add(tmpSizeItem)

    Next i
  End Sub

  ''' <summary>
  ''' Clicking the default item, or the preset that is already active, clears both the tag and the
  ''' keyword (a toggle). Any other preset applies its own tag and keyword. In every case the text
  ''' filter is cleared before the refresh.
  ''' </summary>
  Private Sub EventSortOrderSpecial(ByVal sender As Object, ByVal e As System.EventArgs)

    Try

      Dim tempItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

      Dim tmpSort As FileListSource = ResultsListView.VirtualListDataSource

      ' OrElse matters here: with Tag -1, the right side would index FilterTags(-1), and
      ' short-circuiting skips that.
      If CInt(tempItem.Tag) = -1 OrElse (AppSettings.FilterTags(CInt(tempItem.Tag)) = tmpSort.TagFilter(tmpSort.SortLevel) And AppSettings.FilterKeywords(CInt(tempItem.Tag)) = tmpSort.KeywordFilter(tmpSort.SortLevel)) Then
        tmpSort.TagFilter(tmpSort.SortLevel) = String.Empty
        tmpSort.KeywordFilter(tmpSort.SortLevel) = String.Empty
      Else
        tmpSort.TagFilter(tmpSort.SortLevel) = AppSettings.FilterTags(CInt(tempItem.Tag))
        tmpSort.KeywordFilter(tmpSort.SortLevel) = AppSettings.FilterKeywords(CInt(tempItem.Tag))
        tempItem.Checked = True
      End If

      tmpSort.TextFilter(tmpSort.SortLevel) = String.Empty

      RefreshFilterLabel()

      tmpSort = Nothing

      SaveSelectedIndex()

    Catch ex As Exception
      MsgBox(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Unchecks every item, then handles the click in three ways. The constant tag clears the range.
  ''' Clicking the already active range clears it and checks the first item, which UpdateBookmarks
  ''' always adds as the default. Any other tag becomes the range filter.
  ''' </summary>
  Private Sub EventPreviewBookmark(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim tempItem As ToolStripMenuItem = sender

    Dim tmpSort As FileListSource = ResultsListView.VirtualListDataSource

    Dim tag As String

    Dim item As ToolStripMenuItem
    ' The typed loop relies on UpdateBookmarks adding only ToolStripMenuItem entries to this menu.
    For Each item In GetAboutMenu.DropDownItems
      item.Checked = False
    Next

    ' The default item's Tag is an Integer while the size items' Tags are strings, so CStr brings
    ' both to text before comparing.
    tag = CStr(tempItem.Tag)

    If tag = StringDecoder.Decode(-151144330) Then
      tmpSort.RangeFilter(tmpSort.SortLevel) = String.Empty
      tempItem.Checked = True
    ElseIf tag = tmpSort.RangeFilter(tmpSort.SortLevel) Then
      tmpSort.RangeFilter(tmpSort.SortLevel) = String.Empty
      CType(GetAboutMenu.DropDownItems(0), ToolStripMenuItem).Checked = True
    Else
      tmpSort.RangeFilter(tmpSort.SortLevel) = tag
      tempItem.Checked = True
    End If

    RefreshFilterLabel()
    tmpSort = Nothing
    SaveSelectedIndex()

  End Sub

  ''' <summary>
  ''' Splits the folder path on backslashes and adds one submenu per ancestor prefix, each inserted
  ''' at index 0 so the deepest prefix ends up on top. Each submenu's Tag holds the cumulative path
  ''' that its child handlers read through OwnerItem.Tag. The last two split elements never become
  ''' items.
  ''' </summary>
  Private Sub BuildFolderMenu(ByVal folderPath As String, ByVal showAll As Boolean)

    Try

      FolderMenuItem.DropDownItems.Clear()

      Dim tmpItemDefinitionPriority As ToolStripMenuItem

      Dim parts() As String = folderPath.Split("\"c)

      Dim tmpLength As Integer = 0

      Dim displayPath As String = String.Empty

      Dim fullPath As String = String.Empty

      ' When the path contains the marker, fullPath starts with it. The first three elements then
      ' count toward fullPath but produce no display text or item.
      If folderPath.Contains(StringDecoder.Decode(-151136791)) = True Then
        tmpLength = 3

        fullPath = StringDecoder.Decode(-151136791)

      End If

      ' At least three elements beyond the skipped ones are required. For example, without the
      ' marker a 3-element split passes (3 - 3 - 0 = 0) and loops only i = 0; with the marker, at
      ' least 6 elements are needed.
      If parts.Length - 3 - tmpLength >= 0 Then

        If parts.Length > 2 Then

          For i As Integer = 0 To parts.Length - 3

            ' Empty elements, such as those from doubled backslashes, add nothing, though they
            ' still advance i toward the skip threshold.
            If parts(i) <> String.Empty Then
              fullPath += parts(i) & StringDecoder.Decode(-151148849)
              If i >= tmpLength Then
                displayPath += parts(i) & StringDecoder.Decode(-151148849)
                ' The display text is shortened to 100 characters. The full, unshortened path
                ' lives only in Tag.
                tmpItemDefinitionPriority = New ToolStripMenuItem(AppUtils.ShortenMiddle(displayPath, 100), ImageResources.Image052())
                tmpItemDefinitionPriority.Tag = fullPath

                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(251, String.Empty, String.Empty), ImageResources.Image047(), AddressOf EventMarkFolder))
                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(252, String.Empty, String.Empty), ImageResources.Image047(), AddressOf EventMarkFolderSub))
                ' Launch entries are added only outside ShowAll mode, matching the items hidden
                ' through Not ShowAll in UpdateMenuEdit.
                If showAll = False Then
                  tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripSeparator)
                  tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(253, String.Empty, String.Empty), ImageResources.Image053(), AddressOf EventLaunchFolder))
                  tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(254, String.Empty, String.Empty), ImageResources.Image053(), AddressOf EventLaunchFolderSub))

                  tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(409, String.Empty, String.Empty), ImageResources.Image048(), AddressOf EventLaunchFolderAlt))
                  tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(410, String.Empty, String.Empty), ImageResources.Image048(), AddressOf EventLaunchFolderAltSub))

                End If

                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripSeparator)

                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(413, String.Empty, String.Empty), ImageResources.Image091(), AddressOf EventAddFolderEntry))
                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripSeparator)
                ' This nested filter item always uses text 371 and Image045, regardless of whether
                ' a folder filter is active.
                tmpItemDefinitionPriority.DropDownItems.Add(New ToolStripMenuItem(AppSettings.Translate(371, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & AppSettings.Translate(56, String.Empty, String.Empty), ImageResources.Image045(), AddressOf EventToggleFolderFilter))

                FolderMenuItem.DropDownItems.Insert(0, tmpItemDefinitionPriority)
              End If


            End If
          Next

        End If

        FolderMenuItem.Visible = True
      Else
        FolderMenuItem.Visible = False
      End If

    Catch ex As Exception
      ' Any failure hides the whole folder submenu, including items built before the error.
      FolderMenuItem.Visible = False
    End Try

  End Sub

  ''' <summary>
  ''' This handler and EventMarkFolderSub differ only in MarkScope. The Secondary view mode sets
  ''' definitionAdd, and the folder comes from the parent submenu's Tag.
  ''' </summary>
  Private Sub EventMarkFolder(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim tempItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    Dim definitionAdd As Boolean = (CurrentMode = ViewMode.Secondary)
    ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.ByFolder, String.Empty, False, definitionAdd, String.Empty, String.Empty, False, False, String.Empty, CStr(tempItem.OwnerItem.Tag), True, ItemMarkingTasks.MarkScope.Folder, True, False, False, False)
  End Sub

  Private Sub EventMarkFolderSub(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim tempItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    Dim definitionAdd As Boolean = (CurrentMode = ViewMode.Secondary)
    ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.ByFolder, String.Empty, False, definitionAdd, String.Empty, String.Empty, False, False, String.Empty, CStr(tempItem.OwnerItem.Tag), True, ItemMarkingTasks.MarkScope.FolderAndSubfolders, True, False, False, False)
  End Sub

  ''' <summary>
  ''' The four launch handlers differ only in the second and fifth Boolean arguments, paired with
  ''' the Sub and Alt suffixes in their names.
  ''' </summary>
  Private Sub EventLaunchFolder(ByVal sender As Object, ByVal e As System.EventArgs)
    CatalogCommands.LaunchFile(CStr(CType(sender, ToolStripMenuItem).OwnerItem.Tag), False, True, False, False)
  End Sub

  Private Sub EventLaunchFolderSub(ByVal sender As Object, ByVal e As System.EventArgs)
    CatalogCommands.LaunchFile(CStr(CType(sender, ToolStripMenuItem).OwnerItem.Tag), True, True, False, False)
  End Sub

  Private Sub EventLaunchFolderAlt(ByVal sender As Object, ByVal e As System.EventArgs)
    CatalogCommands.LaunchFile(CStr(CType(sender, ToolStripMenuItem).OwnerItem.Tag), False, True, False, True)
  End Sub

  Private Sub EventLaunchFolderAltSub(ByVal sender As Object, ByVal e As System.EventArgs)
    CatalogCommands.LaunchFile(CStr(CType(sender, ToolStripMenuItem).OwnerItem.Tag), True, True, False, True)
  End Sub

  Private Sub EventAddFolderEntry(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim tempItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    ' The scope here is always FolderAndSubfolders, and there is no single-folder variant.
    CatalogCommands.AddFolderEntry(ItemMarkingTasks.MarkScope.FolderAndSubfolders, CStr(tempItem.OwnerItem.Tag))
  End Sub

  Private Sub EventToggleFolderFilter(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim tempItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    ' This passes the cumulative ancestor path, not the selected entry's own folder.
    ToggleFolderFilter(CStr(tempItem.OwnerItem.Tag))
  End Sub

  ''' <summary>
  ''' Refreshes only the requested counters, passing False for the primary pair and True for the
  ''' secondary pair. The labels then reflect only the current mode's counter. For example,
  ''' refreshPrimary False keeps the old PrimaryCount, which UpdateMenuEdit will still read.
  ''' </summary>
  Public Sub UpdateMarkedCounts(ByVal refreshPrimary As Boolean, ByVal refreshSecondary As Boolean)
    Try

      If refreshPrimary = True Then
        Database.ReadCountAndTotal(PrimaryCount, PrimarySize, False)
      End If

      If refreshSecondary = True Then
        Database.ReadCountAndTotal(SecondaryCount, SecondarySize, True)
      End If

      ' Both branches are identical apart from which count and size pair they show. A zero count
      ' hides TimeLabel and disables ExportMenuItem.
      If CurrentMode <> ViewMode.Secondary Then
        If PrimaryCount > 0 Then
          TimeLabel.Text = AppSettings.Translate(245, CStr(PrimaryCount), String.Empty)
          GetCheckBoxSlot6.Text = AppSettings.Translate(154, CStr(PrimaryCount), AppUtils.FormatByteSize(CDbl(PrimarySize)))
          TimeLabel.Visible = True
          ExportMenuItem.Enabled = True
        Else
          TimeLabel.Visible = False
          GetCheckBoxSlot6.Text = AppSettings.Translate(20, String.Empty, String.Empty)
          ExportMenuItem.Enabled = False
        End If
      Else
        If SecondaryCount > 0 Then
          TimeLabel.Text = AppSettings.Translate(245, CStr(SecondaryCount), String.Empty)
          GetCheckBoxSlot6.Text = AppSettings.Translate(154, CStr(SecondaryCount), AppUtils.FormatByteSize(CDbl(SecondarySize)))
          TimeLabel.Visible = True
          ExportMenuItem.Enabled = True
        Else
          TimeLabel.Visible = False
          GetCheckBoxSlot6.Text = AppSettings.Translate(20, String.Empty, String.Empty)
          ExportMenuItem.Enabled = False
        End If
      End If

    Catch ex As Exception
      ' Unlike the other handlers in this class, this message omits ex.Message.
      MsgBox(StringDecoder.Decode(-151136800))
    End Try
  End Sub

  ''' <summary>
  ''' Acts only when exactly one row is selected and the preview form is visible. Otherwise it does
  ''' nothing.
  ''' </summary>
  Public Sub SendForThumbnails()
    Try
      If ResultsListView.SelectedObjects.Count = 1 And AppContext.Forms.PreviewForm.Visible = True Then

        Dim selectedEntry As MediaEntry = ResultsListView.SelectedObject
        Dim tmpPrevInfo As New SelectionManager.ItemDetails
        With tmpPrevInfo
          ' folder_name and filename are joined directly, with no separator added here.
          .fullname = selectedEntry.folder_name & selectedEntry.filename
          .org_state = selectedEntry.GroupIndex
          .isMovedBySavemode = selectedEntry.IsChecked
          .hasHardlinkAction = selectedEntry.Kind
          .isProtected = selectedEntry.isprotected
          ' isProtectionLocked is always False, and HasAction and orderPosition both come from
          ' ZipIndex.
          .isProtectionLocked = False
          .HasAction = (selectedEntry.ZipIndex > -1)
          .orderPosition = selectedEntry.ZipIndex
          .FileLength = selectedEntry.SizeBytes
          ' lockAction uses the exclusion check with False as its first flag, unlike the True,
          ' True, False check in UpdateMenuEdit.
          .lockAction = AppUtils.IsExcludedFile(selectedEntry.filename, False, True, False)

        End With

        AppContext.Forms.PreviewForm.ShowDetails(tmpPrevInfo)


      End If

    Catch ex As Exception
      MsgBox(StringDecoder.Decode(-151136828) & ex.Message)
    End Try
  End Sub

End Class
