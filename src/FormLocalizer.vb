' Sets every visible caption, menu text, tooltip and list header on the main form and its side
' menu from AppSettings.Translate, so the interface can be relabelled at run time without
' rebuilding the form. ApplyLocalization does the full pass: it suspends layout, assigns text,
' rebuilds several combo boxes while keeping their selections, repaints the layout panels, hands
' the side menu to ApplySummaryText, toggles the sidebar, then resumes layout and resizes buttons.
' FillPageCountItems independently refills the date filter combo with two, three or six translated
' entries. Every method reaches the form through AppContext.Forms.MainForm, so that form must
' already exist, and selections survive rebuilds through the index arrays kept in AppSettings.
Imports BrightIdeasSoftware

Friend Module FormLocalizer

    ''' <summary>
    ''' Rewrites text from scratch on every call, so it can be run again after the language changes
    ''' and each control ends up with only the new text. The combos are cleared and refilled, so
    ''' their item lists are rebuilt too. It touches WinForms controls directly and belongs on the
    ''' thread that created the form.
    ''' </summary>
    Public Sub ApplyLocalization()
        ' Declared without a value, so it is still Nothing if fetching the form fails; the Catch
        ' block relies on that to skip ResumeLayout.
        Dim frm As MainForm
        Dim noneText As String
        ' Reused for FilterCombo and then ActionCombo; each value is read just before its combo is
        ' cleared and written back right after refilling.
        Dim selectedIndex As Integer
        ' Any exception, including an out-of-range saved combo index, ends the method here, is
        ' reported in a message box and resumes layout. Nothing else after the failing line runs.
        Try
            ' The form is read once into frm for most of the work, while the closing calls for the
            ' side menu, sidebar and button sizing fetch it again from AppContext.
            frm = AppContext.Forms.MainForm
            ' Held until ResumeLayout near the end or in the Catch block, so the hundreds of text
            ' changes below trigger one layout pass instead of one each.
            frm.SuspendLayout()
            ' Each call looks text up by a numeric id with two empty strings as the other
            ' arguments. Many ids are shared, for example 202 feeds three labels and 3 feeds four
            ' items, so changing one translation changes every control that uses that id.
            frm.StatusLabel.Text = AppSettings.Translate(5, "", "")
            frm.FooterLabel.Text = AppSettings.Translate(47, "", "")
            frm.TextLabel1.Text = AppSettings.Translate(335, "", "")
            frm.TextLabel2.Text = AppSettings.Translate(337, "", "")
            frm.TextLabel3.Text = AppSettings.Translate(336, "", "")
            frm.PreviewLabel.Text = AppSettings.Translate(49, "", "")
            frm.GetSubtitleLabel.Text = AppSettings.Translate(202, "", "")
            frm.GetZoomLabel.Text = AppSettings.Translate(487, "", "")
            frm.TitleLabel2.Text = AppSettings.Translate(338, "", "")
            frm.TextLabel4.Text = AppSettings.Translate(338, "", "")
            frm.GetTitleLabel.Text = AppSettings.Translate(202, "", "")
            frm.MultiResultsCaptionLabel.Text = AppSettings.Translate(400, "", "")
            frm.MultiResultsCountLabel.Text = AppSettings.Translate(202, "", "")
            frm.GetLabel27.Text = AppSettings.Translate(318, "", "")
            frm.OptionCheck1.Text = AppSettings.Translate(404, "", "")
            frm.OptionCheck2.Text = AppSettings.Translate(322, "", "")
            frm.OptionCheck3.Text = AppSettings.Translate(323, "", "")
            frm.OptionCheck4.Text = AppSettings.Translate(3, "", "")
            frm.GetPrevButton.Text = AppSettings.Translate(106, "", "")
            frm.OptionCheck5.Text = AppSettings.Translate(109, "", "")
            frm.OptionCheck6.Text = AppSettings.Translate(46, "", "")
            frm.OptionCheck7.Text = AppSettings.Translate(186, "", "")
            ' The only caption here taken straight from AppSettings.AppTitle rather than from a
            ' translation id.
            frm.OptionCheck8.Text = AppSettings.AppTitle
            frm.OptionCheck9.Text = AppSettings.Translate(357, "", "")
            frm.OptionCheck10.Text = AppSettings.Translate(321, "", "")
            frm.SideHintLabel.Text = AppSettings.Translate(47, "", "")
            frm.NewButton.Text = AppSettings.Translate(103, "", "")
            frm.SearchButton.Text = AppSettings.Translate(103, "", "")
            frm.MenuEntry1.Text = AppSettings.Translate(105, "", "")
            frm.MenuEntry2.Text = AppSettings.Translate(105, "", "")
            frm.MenuEntry3.Text = AppSettings.Translate(102, "", "")
            ' Replace strips every occurrence of the decoded text from the translation. A Nothing
            ' result from Translate would make this call throw, which ends the method in the Catch
            ' with the remaining controls left in their earlier language.
            frm.ToolLabel.Text = AppSettings.Translate(139, "", "").Replace(StringDecoder.Decode(-151180850), "")
            frm.GetPrintButton.Text = AppSettings.Translate(488, "", "")
            frm.MenuEntry4.Text = AppSettings.Translate(242, "", "")
            frm.ToolSaveButton.Text = AppSettings.Translate(479, "", "")
            ' The decoded value appended here is the same suffix added to many other menu entries
            ' and buttons below, so those captions stay consistent.
            frm.MenuEntry5.Text = AppSettings.Translate(238, "", "") & StringDecoder.Decode(-151157691)
            frm.MenuEntry6.Text = AppSettings.Translate(239, "", "")
            frm.MenuEntry7.Text = AppSettings.Translate(3, "", "")
            frm.DeleteButton.Text = AppSettings.Translate(3, "", "")
            frm.MenuEntry8.Text = AppSettings.Translate(3, "", "")
            frm.MenuEntry9.Text = AppSettings.Translate(3, "", "")
            frm.ToolHintLabel.Text = AppSettings.Translate(337, "", "")
            frm.MenuEntry10.Text = AppSettings.Translate(416, "", "")
            frm.GetLabel62.Text = AppSettings.Translate(216, "", "")
            frm.GetLabel60.Text = AppSettings.Translate(119, "", "")
            frm.scanStartButton.Text = AppSettings.Translate(119, "", "")
            frm.GetLabel36.Text = AppSettings.Translate(362, "", "")
            frm.TextLabel5.Text = AppSettings.Translate(111, "", "")
            frm.TextLabel6.Text = AppSettings.Translate(112, "", "")
            frm.TextLabel7.Text = AppSettings.Translate(217, "", "")
            frm.TextLabel8.Text = AppSettings.Translate(218, "", "")
            frm.BrowseButton.Text = AppSettings.Translate(6, "", "")
            frm.OptionCheck11.Text = AppSettings.Translate(113, "", "")
            frm.MatchSecondDateCheckBox.Text = AppSettings.Translate(116, "", "")
            frm.MatchFirstDateCheckBox.Text = AppSettings.Translate(110, "", "")
            frm.SecondDateOnlyCheckBox.Text = AppSettings.Translate(423, "", "")
            frm.FirstDateOnlyCheckBox.Text = AppSettings.Translate(423, "", "")
            frm.FirstDateToleranceLabel.Text = AppSettings.Translate(424, "", "")
            frm.SecondDateToleranceLabel.Text = AppSettings.Translate(424, "", "")
            frm.GetCheckBoxSlot6.Text = AppSettings.Translate(114, "", "")
            frm.MatchSizeCheckBox.Text = AppSettings.Translate(443, "", "")
            frm.OptionCheck12.Text = AppSettings.Translate(115, "", "")
            frm.GetLabel5.Text = AppSettings.Translate(444, "", "")
            frm.OptionCheck13.Text = AppSettings.Translate(305, "", "")
            frm.OptionCheck14.Text = AppSettings.Translate(306, "", "")
            frm.MatchExtensionCheckBox.Text = AppSettings.Translate(346, "", "")
            ' Here the decoded text goes in front of the translation rather than after it.
            frm.TextLabel9.Text = StringDecoder.Decode(-151180858) & AppSettings.Translate(347, "", "")
            frm.TitleLabel.Text = AppSettings.Translate(440, "", "")
            frm.DetailLabel.Text = AppSettings.Translate(441, "", "")
            frm.TextLabel10.Text = AppSettings.Translate(442, "", "")
            frm.GetLabel47.Text = AppSettings.Translate(358, "", "") & StringDecoder.Decode(-151131714)
            frm.ActionButton1.Text = AppSettings.Translate(307, "", "")
            frm.ActionButton2.Text = AppSettings.Translate(308, "", "")
            frm.ActionButton3.Text = AppSettings.Translate(309, "", "")
            frm.TextLabel11.Text = AppSettings.Translate(425, "", "")
            frm.GetCheckBoxSlot1.Text = AppSettings.Translate(363, "", "")
            ' Saved before Clear because clearing the item list resets SelectedIndex to -1. The
            ' six items are inserted again, so any saved index from -1 to 5 can be restored.
            selectedIndex = frm.FilterCombo.SelectedIndex
            frm.FilterCombo.Items.Clear()
            ' Inserting at explicit positions into an empty list gives the same order as Add;
            ' position is what the restored index refers to.
            frm.FilterCombo.Items.Insert(0, AppSettings.Translate(426, "", ""))
            frm.FilterCombo.Items.Insert(1, AppSettings.Translate(427, "", ""))
            frm.FilterCombo.Items.Insert(2, AppSettings.Translate(428, "", ""))
            frm.FilterCombo.Items.Insert(3, AppSettings.Translate(429, "", ""))
            frm.FilterCombo.Items.Insert(4, AppSettings.Translate(483, "", ""))
            frm.FilterCombo.Items.Insert(5, AppSettings.Translate(431, "", ""))
            ' Puts back the user's choice; -1 keeps the combo empty, while a saved index above 5
            ' would throw and end the method in the Catch.
            frm.FilterCombo.SelectedIndex = selectedIndex
            selectedIndex = frm.ActionCombo.SelectedIndex
            frm.ActionCombo.Items.Clear()
            frm.ActionCombo.Items.Insert(0, AppSettings.Translate(310, "", ""))
            frm.ActionCombo.Items.Insert(1, AppSettings.Translate(311, "", ""))
            ' Items 2 to 4 share a translated prefix and a decoded separator and differ only in
            ' their last part. That separator is also the fallback for noneText further down.
            frm.ActionCombo.Items.Insert(2, AppSettings.Translate(494, "", "") & StringDecoder.Decode(-151147003) & AppSettings.Translate(495, "", ""))
            frm.ActionCombo.Items.Insert(3, AppSettings.Translate(494, "", "") & StringDecoder.Decode(-151147003) & AppSettings.Translate(496, "", ""))
            frm.ActionCombo.Items.Insert(4, AppSettings.Translate(494, "", "") & StringDecoder.Decode(-151147003) & AppSettings.Translate(497, "", ""))
            frm.ActionCombo.Items.Insert(5, AppSettings.Translate(483, "", "") & StringDecoder.Decode(-151157691))
            ' Restored only after all six items exist, for the same reason as FilterCombo.
            frm.ActionCombo.SelectedIndex = selectedIndex
            frm.ActionButton4.Text = AppSettings.Translate(348, "", "")
            frm.ActionButton5.Text = AppSettings.Translate(349, "", "")
            frm.ActionButton6.Text = AppSettings.Translate(350, "", "")
            frm.GetLabel51.Text = AppSettings.Translate(211, "", "")
            frm.FilterLabel.Text = AppSettings.Translate(446, "", "")
            ' On the first call the combos are still empty, so the indexes already held in
            ' AppSettings.TagComboIndexes are left untouched and applied after filling. On later
            ' calls the current selections are copied there first, so the user's picks survive the
            ' rebuild. SortCombo's item count is the only test for all three combos.
            If frm.SortCombo.Items.Count > 0 Then
                AppSettings.TagComboIndexes(1) = frm.SortCombo.SelectedIndex
                AppSettings.TagComboIndexes(2) = frm.GroupCombo.SelectedIndex
                AppSettings.TagComboIndexes(3) = frm.SortCombo3.SelectedIndex
                frm.SortCombo.Items.Clear()
                frm.GroupCombo.Items.Clear()
                frm.SortCombo3.Items.Clear()
            End If
            ' noneText becomes item 0 in every field combo, and field names start at index 1. With
            ' five tag field names each combo holds six items, so stored indexes from 0 to 5 are
            ' valid and 0 selects the no-field entry.
            noneText = AppSettings.Translate(475, "", "")
            ' ComboBox.Items.Add rejects Nothing, so a missing translation falls back to decoded
            ' text instead of throwing.
            If noneText Is Nothing Then
                noneText = StringDecoder.Decode(-151147003)
            End If
            frm.SortCombo.Items.Add(noneText)
            frm.GroupCombo.Items.Add(noneText)
            frm.SortCombo3.Items.Add(noneText)
            ' All three combos get the same names in the same order, so one index means the same
            ' field in each of them.
            For Each fieldName As String In TrackFieldLookup.TagFieldNames
                frm.SortCombo.Items.Add(fieldName)
                frm.GroupCombo.Items.Add(fieldName)
                frm.SortCombo3.Items.Add(fieldName)
            Next
            ' Assigning an index past the item count throws; the stored values must fit the
            ' current length of TagFieldNames plus the leading entry.
            frm.SortCombo.SelectedIndex = AppSettings.TagComboIndexes(1)
            frm.GroupCombo.SelectedIndex = AppSettings.TagComboIndexes(2)
            frm.SortCombo3.SelectedIndex = AppSettings.TagComboIndexes(3)
            frm.ViewLabel.Text = AppSettings.Translate(446, "", "")
            frm.ShowHiddenCheck.Text = AppSettings.Translate(447, "", "")
            ' Same save, clear and refill pattern as the tag combos above, using
            ' ComputedComboIndexes(1) and (2) and ComputedFieldNames.
            If frm.ThemeCombo.Items.Count > 0 Then
                AppSettings.ComputedComboIndexes(1) = frm.ThemeCombo.SelectedIndex
                AppSettings.ComputedComboIndexes(2) = frm.ThemeCombo2.SelectedIndex
                frm.ThemeCombo.Items.Clear()
                frm.ThemeCombo2.Items.Clear()
            End If
            frm.ThemeCombo.Items.Add(noneText)
            frm.ThemeCombo2.Items.Add(noneText)
            For Each fieldName As String In TrackFieldLookup.ComputedFieldNames
                frm.ThemeCombo.Items.Add(fieldName)
                frm.ThemeCombo2.Items.Add(fieldName)
            Next
            ' Restored only after refilling; an index outside the new list throws and ends the
            ' method.
            frm.ThemeCombo.SelectedIndex = AppSettings.ComputedComboIndexes(1)
            frm.ThemeCombo2.SelectedIndex = AppSettings.ComputedComboIndexes(2)
            frm.TextLabel12.Text = AppSettings.Translate(117, "", "")
            frm.TextLabel13.Text = AppSettings.Translate(118, "", "")
            frm.ArchiveCheckBox.Text = AppSettings.Translate(121, "", "")
            frm.OptionCheck15.Text = AppSettings.Translate(122, "", "")
            frm.OptionCheck16.Text = AppSettings.Translate(123, "", "")
            frm.EnableCheckBox.Text = AppSettings.Translate(219, "", "")
            frm.ModeRadioButton.Text = AppSettings.Translate(220, "", "")
            frm.OptionRadio1.Text = AppSettings.Translate(221, "", "")
            frm.LeftRadioButton.Text = AppSettings.Translate(222, "", "")
            frm.TextLabel14.Text = AppSettings.Translate(223, "", "")
            frm.TextLabel15.Text = AppSettings.Translate(224, "", "")
            frm.PrefixLengthCheckBox.Text = AppSettings.Translate(421, "", "")
            frm.OptionCheck17.Text = AppSettings.Translate(422, "", "")
            frm.OptionCheck18.Text = AppSettings.Translate(500, "", "")
            frm.PathLabel.Text = AppSettings.Translate(279, "", "") & StringDecoder.Decode(-151131714)
            frm.GetDateLabel.Text = AppSettings.Translate(280, "", "") & StringDecoder.Decode(-151131714)
            frm.OptionCheck19.Text = AppSettings.Translate(445, "", "")
            frm.OptionCheck20.Text = AppSettings.Translate(204, "", "")
            frm.OptionCheck21.Text = AppSettings.Translate(453, "", "")
            frm.NextButton.Text = AppSettings.Translate(205, "", "")
            frm.GetLoopCheck.Text = AppSettings.Translate(482, "", "")
            frm.MenuEntry11.Text = AppSettings.Translate(138, "", "")
            frm.MenuEntry12.Text = AppSettings.Translate(404, "", "")
            frm.MenuEntry13.Text = AppSettings.Translate(322, "", "")
            frm.MenuEntry14.Text = AppSettings.Translate(323, "", "")
            frm.MenuEntry15.Text = AppSettings.Translate(142, "", "")
            frm.MenuEntry16.Text = AppSettings.Translate(143, "", "")
            frm.ExportMenuItem.Text = AppSettings.Translate(144, "", "")
            frm.MenuEntry17.Text = AppSettings.Translate(469, "", "")
            frm.ContextExportFolderListMenuItem.Text = AppSettings.Translate(394, "", "")
            frm.ExitMenuItem.Text = AppSettings.Translate(106, "", "")
            frm.ViewMenuItem.Text = AppSettings.Translate(139, "", "")
            frm.ZoomMenuItem.Text = AppSettings.Translate(102, "", "") & StringDecoder.Decode(-151157691)
            frm.GetFileMenu.Text = AppSettings.Translate(487, "", "")
            frm.GetMenuItemSlot13.Text = AppSettings.Translate(105, "", "")
            frm.ViewMenuItem2.Text = AppSettings.Translate(120, "", "")
            frm.RunExternalToolMenuItem.Text = AppSettings.Translate(321, "", "")
            frm.UpdateMenuItem.Text = AppSettings.Translate(205, "", "")
            frm.MenuEntry18.Text = AppSettings.Translate(101, "", "")
            frm.GetLabel28.Text = AppSettings.Translate(319, "", "")
            frm.ActionButton8.Text = AppSettings.Translate(206, "", "")
            frm.ActionButton7.Text = AppSettings.Translate(207, "", "")
            frm.FirstTab.Text = AppSettings.Translate(314, "", "")
            frm.SecondTab.Text = AppSettings.Translate(212, "", "")
            frm.ThirdTab.Text = AppSettings.Translate(211, "", "")
            frm.LanguageMenuItem.Text = AppSettings.Translate(184, "", "")
            frm.HelpMenuItem2.Text = AppSettings.Translate(109, "", "") & StringDecoder.Decode(-151157691)
            frm.RefreshButton.Text = AppSettings.Translate(109, "", "") & StringDecoder.Decode(-151157691)
            frm.MenuEntry19.Text = AppSettings.Translate(109, "", "") & StringDecoder.Decode(-151157691)
            frm.ToolsMenuItem2.Text = AppSettings.Translate(140, "", "")
            frm.FreeSpaceCheckBox.Text = AppSettings.Translate(312, "", "")
            frm.OptionCheck22.Text = AppSettings.Translate(147, "", "")
            frm.GetAutoPlayCheck.Text = AppSettings.Translate(478, "", "")
            frm.GetShowSizeCheck.Text = AppSettings.Translate(501, "", "")
            frm.OptionCheck23.Text = AppSettings.Translate(148, "", "")
            frm.AboutMenuItem.Text = AppSettings.Translate(69, "", "")
            frm.OptionsMenuItem2.Text = AppSettings.Translate(149, "", "") & StringDecoder.Decode(-151157691)
            frm.HelpMenuItem.Text = AppSettings.Translate(141, "", "")
            frm.RefreshMenuItem.Text = AppSettings.Translate(150, "", "")
            frm.MenuEntry20.Text = AppSettings.Translate(151, "", "")
            frm.PasteMenuItem2.Text = AppSettings.Translate(186, "", "")
            frm.UndoMenuItem.Text = AppSettings.Translate(152, "", "")
            frm.MenuEntry21.Text = AppSettings.Translate(357, "", "") & StringDecoder.Decode(-151157691)
            frm.MenuEntry22.Text = AppSettings.Translate(83, "", "")
            frm.MenuEntry23.Text = AppSettings.Translate(84, "", "")
            frm.ClearMenuItem.Text = AppSettings.Translate(127, "", "")
            frm.ReportMenuItem2.Text = AppSettings.Translate(126, "", "")
            frm.ImportMenuItem.Text = AppSettings.Translate(125, "", "")
            frm.ExportPdfMenuItem.Text = AppSettings.Translate(99, "", "")
            ' Ctrl+Enter is assigned here and again to RenameMenuItem, ContextRenameMenuItem and
            ' MenuEntry54 on every call, along with their translated text.
            frm.ExportPdfMenuItem.ShortcutKeys = Keys.Control Or Keys.Enter
            frm.ReportMenuItem.Text = AppSettings.Translate(300, "", "")
            frm.MenuEntry24.Text = AppSettings.Translate(303, "", "")
            frm.EnableSeedMenuItem.Text = AppSettings.Translate(454, "", "")
            frm.MenuEntry25.Text = AppSettings.Translate(455, "", "")
            frm.EnableProtectMenuItem.Text = AppSettings.Translate(456, "", "")
            frm.MenuEntry26.Text = AppSettings.Translate(457, "", "")
            frm.OpenMenuItem2.Text = AppSettings.Translate(458, "", "")
            frm.SaveMenuItem2.Text = AppSettings.Translate(459, "", "")
            frm.MenuEntry27.Text = AppSettings.Translate(145, "", "")
            frm.MenuEntry28.Text = AppSettings.Translate(461, "", "")
            ' ShortcutKeyDisplayString only changes the text shown beside the item and registers
            ' no key. The displayed text is the enum name and is not translated.
            frm.MenuEntry29.ShortcutKeyDisplayString = Keys.Return.ToString()
            frm.MenuEntry29.Text = AppSettings.Translate(93, "", "")
            frm.GetMenuItemSlot7.Text = AppSettings.Translate(102, "", "")
            frm.RenameMenuItem.Text = AppSettings.Translate(99, "", "")
            frm.RenameMenuItem.ShortcutKeys = Keys.Control Or Keys.Enter
            frm.ToolsMenuItem.Text = AppSettings.Translate(249, "", "")
            frm.RecentMenuItem.Text = AppSettings.Translate(246, "", "")
            frm.OptionsMenuItem.Text = AppSettings.Translate(251, "", "")
            frm.MenuEntry30.Text = AppSettings.Translate(252, "", "")
            frm.MenuEntry31.Text = AppSettings.Translate(327, "", "")
            frm.OpenMenuItem.Text = AppSettings.Translate(253, "", "")
            frm.SaveMenuItem.Text = AppSettings.Translate(254, "", "")
            frm.MenuEntry32.Text = AppSettings.Translate(351, "", "")
            frm.MenuEntry33.Text = AppSettings.Translate(409, "", "")
            frm.MenuEntry34.Text = AppSettings.Translate(410, "", "")
            frm.NewMenuItem.Text = AppSettings.Translate(250, "", "")
            frm.PrintMenuItem.Text = AppSettings.Translate(247, "", "")
            frm.ZoomMenuItem2.Text = AppSettings.Translate(255, "", "")
            frm.HelpTopicMenuItem.Text = AppSettings.Translate(256, "", "")
            frm.MenuEntry35.Text = AppSettings.Translate(328, "", "")
            frm.MenuEntry36.Text = AppSettings.Translate(257, "", "")
            frm.MenuEntry37.Text = AppSettings.Translate(258, "", "")
            frm.MenuEntry38.Text = AppSettings.Translate(352, "", "")
            frm.MenuEntry39.Text = AppSettings.Translate(412, "", "")
            frm.GetAboutMenu.Text = AppSettings.Translate(217, "", "")
            frm.GetHelpMenu.Text = AppSettings.Translate(59, "", "")
            frm.GetEditMenu.Text = AppSettings.Translate(369, "", "")
            frm.NewMenuItem2.Text = AppSettings.Translate(98, "", "")
            frm.CopyMenuItem.Text = AppSettings.Translate(96, "", "")
            frm.FileMenuItem.Text = AppSettings.Translate(269, "", "")
            frm.PasteMenuItem.Text = AppSettings.Translate(97, "", "")
            frm.RedoMenuItem.Text = AppSettings.Translate(259, "", "")
            frm.MenuEntry40.Text = AppSettings.Translate(260, "", "")
            frm.EditMenuItem.Text = AppSettings.Translate(263, "", "")
            frm.FullScreenMenuItem.Text = AppSettings.Translate(262, "", "")
            frm.MenuEntry41.Text = AppSettings.Translate(413, "", "")
            frm.ResetZoomMenuItem.Text = AppSettings.Translate(205, "", "")
            frm.PreviewMenuItem.Text = AppSettings.Translate(100, "", "") & StringDecoder.Decode(-151157691)
            frm.ZoomOutMenuItem.Text = AppSettings.Translate(94, "", "")
            frm.PrintMenuItem2.Text = AppSettings.Translate(261, "", "") & StringDecoder.Decode(-151157691)
            frm.MenuEntry42.Text = AppSettings.Translate(329, "", "")
            frm.MenuEntry43.Text = AppSettings.Translate(330, "", "")
            frm.ApplyButton.Text = AppSettings.Translate(19, "", "")
            frm.ActionButton9.Text = AppSettings.Translate(126, "", "")
            frm.ActionButton10.Text = AppSettings.Translate(127, "", "")
            ' These two labels are emptied rather than given a translation.
            frm.TextLabel16.Text = ""
            frm.TextLabel17.Text = ""
            frm.TextLabel18.Text = AppSettings.Translate(359, "", "")
            frm.ExportMenuItem2.Text = AppSettings.Translate(101, "", "")
            frm.MenuEntry44.Text = AppSettings.Translate(463, "", "")
            frm.MenuEntry45.Text = AppSettings.Translate(462, "", "")
            frm.MenuEntry46.Text = AppSettings.Translate(464, "", "")
            frm.RecentMenuItem2.Text = AppSettings.Translate(460, "", "")
            frm.ContextRenameMenuItem.Text = AppSettings.Translate(99, "", "")
            frm.MenuEntry47.Text = AppSettings.Translate(330, "", "")
            frm.ContextRenameMenuItem.ShortcutKeys = Keys.Control Or Keys.Enter
            frm.MenuEntry48.Text = AppSettings.Translate(261, "", "") & StringDecoder.Decode(-151157691)
            frm.ContextCopyMenuItem.Text = AppSettings.Translate(316, "", "")
            frm.ContextPasteMenuItem.Text = AppSettings.Translate(317, "", "")
            frm.MenuEntry49.Text = AppSettings.Translate(315, "", "")
            frm.MenuEntry50.Text = AppSettings.Translate(414, "", "")
            frm.MenuEntry51.Text = AppSettings.Translate(204, "", "")
            frm.MenuEntry52.Text = AppSettings.Translate(331, "", "")
            frm.ContextGoToMatchMenuItem.Text = AppSettings.Translate(382, "", "")
            frm.ContextDeleteMenuItem.Text = AppSettings.Translate(378, "", "")
            frm.MenuEntry53.Text = AppSettings.Translate(371, "", "") & StringDecoder.Decode(-151145867) & AppSettings.Translate(56, "", "")
            frm.MenuEntry54.Text = AppSettings.Translate(99, "", "")
            frm.MenuEntry54.ShortcutKeys = Keys.Control Or Keys.Enter
            frm.MenuEntry55.Text = AppSettings.Translate(261, "", "") & StringDecoder.Decode(-151157691)
            frm.MenuEntry56.Text = AppSettings.Translate(316, "", "")
            frm.MenuEntry57.Text = AppSettings.Translate(317, "", "")
            frm.MenuEntry58.Text = AppSettings.Translate(107, "", "")
            frm.MenuEntry59.Text = AppSettings.Translate(380, "", "")
            frm.MenuEntry60.Text = AppSettings.Translate(20, "", "")
            frm.FooterLabel2.Text = AppSettings.Translate(403, "", "") & StringDecoder.Decode(-151131714)
            frm.VersionLabel.Text = AppSettings.Translate(402, "", "") & StringDecoder.Decode(-151131714)
            frm.AuthorLabel.Text = AppSettings.Translate(300, "", "") & StringDecoder.Decode(-151131714)
            frm.DateLabel2.Text = AppSettings.Translate(458, "", "") & StringDecoder.Decode(-151131714)
            frm.SizeLabel.Text = AppSettings.Translate(471, "", "")
            frm.TextLabel19.Text = AppSettings.Translate(472, "", "")
            frm.UserLabel.Text = AppSettings.Translate(473, "", "")
            frm.HostLabel.Text = AppSettings.Translate(474, "", "")
            frm.GetLabelSlot1.Text = AppSettings.Translate(373, "", "") & StringDecoder.Decode(-151131714)
            frm.GetLabelSlot3.Text = AppSettings.Translate(367, "", "") & StringDecoder.Decode(-151131714)
            frm.ActiveFilterLabel.Text = AppSettings.Translate(368, "", "")
            frm.OptionCheck24.Text = AppSettings.Translate(448, "", "")
            frm.GetOpenButton.Text = AppSettings.Translate(485, "", "")
            frm.GetSaveButton.Text = AppSettings.Translate(485, "", "")
            frm.MenuEntry61.Text = AppSettings.Translate(485, "", "")
            frm.GetRefreshButton.Text = AppSettings.Translate(485, "", "")
            ' Ordinary controls get tooltips through the shared HintToolTip component, while the
            ' toolbar items below use their own ToolTipText property.
            frm.HintToolTip.SetToolTip(frm.TextLabel12, AppSettings.Translate(107, "", ""))
            frm.ToolItem1.ToolTipText = AppSettings.Translate(240, "", "")
            frm.ToolItem2.ToolTipText = AppSettings.Translate(242, "", "")
            frm.ToolItem3.ToolTipText = AppSettings.Translate(241, "", "")
            frm.ToolItem4.ToolTipText = AppSettings.Translate(243, "", "")
            frm.HintToolTip.SetToolTip(frm.ApplyDateFilterButton, AppSettings.Translate(370, "", ""))
            frm.HintToolTip.SetToolTip(frm.ClearFiltersButton, AppSettings.Translate(369, "", ""))
            frm.HintToolTip.SetToolTip(frm.ActionButton11, AppSettings.Translate(101, "", ""))
            frm.HintToolTip.SetToolTip(frm.GetThumbPicture, AppSettings.Translate(4, "", ""))
            ' In ObjectListView, AllColumns lists every column, shown or hidden, while Columns
            ' holds only those shown. Requiring more than one shown column ensures AllColumns has
            ' entries 0 and 1 before they are renamed.
            If frm.ScanListView.Columns.Count > 1 Then
                Dim columns As List(Of OLVColumn) = frm.ScanListView.AllColumns
                columns(0).Text = AppSettings.Translate(185, "", "")
                columns(1).Text = AppSettings.Translate(215, "", "")
            End If
            ' Text the list view draws in place of rows while it has no items.
            frm.ScanListView.EmptyListMsg = AppSettings.Translate(434, "", "")
            ' Runs after ActionCombo's last item change, so it measures the translated entries
            ' that were just added.
            AppUtils.AutoSizeDropDownWidth(frm.ActionCombo)
            ' The five layout panels are first marked invalid and then redrawn with Refresh, so
            ' the new text is painted without waiting for the next paint cycle.
            frm.GetMainLayout.Invalidate()
            frm.PreviewLayout.Invalidate()
            frm.GetThumbnailLayout.Invalidate()
            frm.GetToolbarLayout.Invalidate()
            frm.GetFooterLayout.Invalidate()
            frm.GetMainLayout.Refresh()
            frm.GetThumbnailLayout.Refresh()
            frm.PreviewLayout.Refresh()
            frm.GetToolbarLayout.Refresh()
            frm.GetFooterLayout.Refresh()
            ' Passes the current state of CheckBoxB, so the side-menu suffix matches that box each
            ' time the language is reapplied.
            ApplySummaryText(AppContext.Forms.MainForm.SideMenuPanel.CheckBoxB.Checked)
            AppContext.Forms.MainForm.ToggleSidebar()
            ' Resumed before ResizeButtons, so button sizes are worked out after layout has taken
            ' in the new captions.
            frm.ResumeLayout()
            AppContext.Forms.MainForm.ResizeButtons()
            ' Only clears the local reference; the form itself is untouched.
            frm = Nothing
        Catch ex As Exception
            ' frm is Nothing only when fetching the form failed, so there is no layout to resume.
            If frm IsNot Nothing Then
                frm.ResumeLayout()
            End If
            ' Shows decoded text followed by the exception message in an OK-only box; the
            ' exception is not rethrown, so callers carry on as if the call had finished.
            MsgBox(StringDecoder.Decode(-151180847) & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clears DateFilterCombo and fills it with translated entries. limitToTwo is checked last and
    ''' wins, so (True, True) gives 2 items, (True, False) gives 3 and (False, False) gives 6. The
    ''' selection is neither saved nor restored, and clearing leaves nothing selected.
    ''' </summary>
    Public Sub FillPageCountItems(ByVal limitToThree As Boolean, ByVal limitToTwo As Boolean)
        Dim count As Integer = 6
        If limitToThree Then
            count = 3
        End If
        If limitToTwo Then
            count = 2
        End If
        Dim frm As MainForm = AppContext.Forms.MainForm
        frm.DateFilterCombo.Items.Clear()
        ' Integers 1 to count go in as placeholders so that each slot exists; the assignments
        ' below replace every one of them with text.
        For i As Integer = 1 To count
            frm.DateFilterCombo.Items.Add(i)
        Next
        ' Items 0 and 1 exist for every count, so they are always overwritten.
        frm.DateFilterCombo.Items(0) = AppSettings.Translate(364, "", "")
        frm.DateFilterCombo.Items(1) = AppSettings.Translate(365, "", "")
        ' The nesting mirrors how count was chosen: item 2 exists only for counts 3 and 6, and
        ' items 3 to 5 only for 6, so no index is written past the end and no placeholder number
        ' is left showing.
        If Not limitToTwo Then
            frm.DateFilterCombo.Items(2) = AppSettings.Translate(366, "", "")
            If Not limitToThree Then
                frm.DateFilterCombo.Items(3) = AppSettings.Translate(374, "", "")
                frm.DateFilterCombo.Items(4) = AppSettings.Translate(375, "", "")
                frm.DateFilterCombo.Items(5) = AppSettings.Translate(376, "", "")
            End If
        End If
        ' Only clears the local reference.
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Sets the side menu's text, adding a suffix to most item buttons when showSummary is True.
    ''' Every caption is rebuilt from its translation rather than appended to current text, so
    ''' calling again with False removes the suffix and repeated calls never stack it.
    ''' </summary>
    Public Sub ApplySummaryText(ByVal showSummary As Boolean)
        Dim suffix As String = ""
        If showSummary Then
            ' The suffix is decoded text, translation 406 and more decoded text. With showSummary
            ' False it stays empty and the buttons show only their translations.
            suffix = StringDecoder.Decode(-151148780) & AppSettings.Translate(406, "", "") & StringDecoder.Decode(-151150138)
        End If
        Dim menu As SideMenu = AppContext.Forms.MainForm.SideMenuPanel
        ' Group and section labels never get the suffix.
        menu.GroupLabelF.Text = AppSettings.Translate(140, "", "")
        menu.SectionLabelA.Text = AppSettings.Translate(159, "", "")
        menu.GroupLabelC.Text = AppSettings.Translate(157, "", "")
        menu.GroupLabelD.Text = AppSettings.Translate(268, "", "")
        menu.SectionLabelC.Text = AppSettings.Translate(265, "", "")
        menu.SectionLabelD.Text = AppSettings.Translate(158, "", "")
        menu.GroupLabelA.Text = AppSettings.Translate(156, "", "")
        menu.GroupLabelB.Text = AppSettings.Translate(343, "", "")
        menu.ItemButtonD.Text = AppSettings.Translate(163, "", "") & suffix
        menu.ItemButtonC.Text = AppSettings.Translate(164, "", "") & suffix
        menu.ItemButtonE.Text = AppSettings.Translate(165, "", "") & suffix
        menu.ItemButtonA.Text = AppSettings.Translate(170, "", "") & suffix
        menu.ItemButtonU.Text = AppSettings.Translate(408, "", "") & suffix
        menu.ItemButtonB.Text = AppSettings.Translate(407, "", "") & suffix
        menu.ItemButtonK.Text = AppSettings.Translate(166, "", "") & suffix
        menu.ItemButtonJ.Text = AppSettings.Translate(167, "", "") & suffix
        menu.ItemButtonI.Text = AppSettings.Translate(166, "", "") & suffix
        menu.ItemButtonH.Text = AppSettings.Translate(167, "", "") & suffix
        menu.ItemButtonM.Text = AppSettings.Translate(168, "", "") & suffix
        menu.ItemButtonL.Text = AppSettings.Translate(169, "", "") & suffix
        menu.ItemButtonO.Text = AppSettings.Translate(266, "", "") & suffix
        menu.ItemButtonN.Text = AppSettings.Translate(267, "", "") & suffix
        menu.ItemButtonQ.Text = AppSettings.Translate(360, "", "") & suffix
        menu.ItemButtonP.Text = AppSettings.Translate(361, "", "") & suffix
        menu.ItemButtonS.Text = AppSettings.Translate(450, "", "") & suffix
        menu.ItemButtonF.Text = AppSettings.Translate(344, "", "") & suffix
        menu.ItemButtonG.Text = AppSettings.Translate(345, "", "") & suffix
        ' These two buttons always get the fixed decoded suffix used on many main-form entries,
        ' whatever showSummary is.
        menu.AccountButton.Text = AppSettings.Translate(161, "", "") & StringDecoder.Decode(-151157691)
        menu.RefreshButton.Text = AppSettings.Translate(160, "", "") & StringDecoder.Decode(-151157691)
        ' ItemButtonR and CloseButton get plain translations without the suffix.
        menu.ItemButtonR.Text = AppSettings.Translate(275, "", "")
        menu.CloseButton.Text = AppSettings.Translate(449, "", "")
        ' SelectButton and ItemButtonT take the optional suffix like the item buttons above.
        menu.SelectButton.Text = AppSettings.Translate(269, "", "") & suffix
        menu.ItemButtonT.Text = AppSettings.Translate(98, "", "") & suffix
        ' CheckBoxB's Checked state is what ApplyLocalization passes in as showSummary. Only its
        ' caption is changed here, and its checked state is left alone.
        menu.CheckBoxB.Text = AppSettings.Translate(264, "", "")
        menu.CheckBoxA.Text = AppSettings.Translate(277, "", "")
        menu.CheckBoxC.Text = AppSettings.Translate(498, "", "")
        ' ItemButtonV gets its translation alone, without the suffix.
        menu.ItemButtonV.Text = AppSettings.Translate(101, "", "")
    End Sub

End Module
