' Applies localized captions across the main form and opens the filter editor for its include and
' exclude filter boxes. Apply_Lang gets each string from DC_Common.Lan by a numeric index, copies
' some captions from controls it set earlier in the same method, then repaints, widens and lays
' out four panels side by side. The two click handlers each create a FilterEditForm, point it at
' one filter text box, show it modally and dispose it. Because Apply_Lang reads captions it has
' already written and grows the panels on every call, both its step order and the number of calls
' affect the result.
Partial Public Class DC_Main
    Inherits Form

    ''' <summary>
    ''' Can be called again to relabel the form after a language change. Each call passes only a
    ''' numeric index and three empty strings to Lan, so any change to a caption is a change to its
    ''' index. Text-only assignments are harmless to repeat, but the panel widening at the end is
    ''' not.
    ''' </summary>
    Public Sub Apply_Lang()
        AddImageLbl.Text = DC_Common.Lan(5, "", "", "")
        BindLbl.Text = DC_Common.Lan(47, "", "", "")
        filter.Text = DC_Common.Lan(335, "", "", "")
        ExcludeFilterLbl.Text = DC_Common.Lan(337, "", "", "")
        FileFilterLbl.Text = DC_Common.Lan(336, "", "", "")
        RemoveBtn.Text = DC_Common.Lan(49, "", "", "")
        AutoSelGb.Text = DC_Common.Lan(202, "", "", "")
        SelAllBtn.Text = DC_Common.Lan(338, "", "", "")
        SelNoneBtn.Text = DC_Common.Lan(202, "", "", "")
        AutoRubBtn.Text = DC_Common.Lan(318, "", "", "")
        SimCntbl.Text = DC_Common.Lan(103, "", "", "")
        MinSizeLbl.Text = DC_Common.Lan(152, "", "", "")
        SelBackupLbl.Text = DC_Common.Lan(105, "", "", "")
        ExtcbtiLbl.Text = DC_Common.Lan(102, "", "", "")
        RunLbl.Text = DC_Common.Lan(106, "", "", "")
        ' The four-quote literal appends a single double-quote character after the translated
        ' text. The same pattern recurs on other captions below.
        TotLbl.Text = DC_Common.Lan(109, "", "", "") + """"

        CleanerTab.Text = DC_Common.Lan(322, "", "", "")
        MusicTab.Text = DC_Common.Lan(323, "", "", "")
        ImageTab.Text = DC_Common.Lan(238, "", "", "")
        BtnsTab.Text = DC_Common.Lan(202, "", "", "")
        TxtTab.Text = DC_Common.Lan(239, "", "", "")
        UBTab.Text = DC_Common.Lan(216, "", "", "")

        SearchBtn.Text = DC_Common.Lan(119, "", "", "")
        CancelBtn.Text = DC_Common.Lan(362, "", "", "")

        SelFilesBtn.Text = DC_Common.Lan(111, "", "", "")
        AutoSelFilesBtn.Text = DC_Common.Lan(112, "", "", "")
        ExtFilesLbl.Text = DC_Common.Lan(217, "", "", "")
        ExtSelectRowsLbl.Text = DC_Common.Lan(218, "", "", "")

        FFSelButton.Text = DC_Common.Lan(6, "", "", "")
        ' Copies the caption rather than looking it up again, so it must stay after FFSelButton is
        ' set. Both filter buttons then always show identical text.
        FFExcludeBtn.Text = FFSelButton.Text
        ExFilesBtn.Text = DC_Common.Lan(113, "", "", "")

        SameDate.Text = DC_Common.Lan(116, "", "", "")
        SameCrDateChk.Text = DC_Common.Lan(110, "", "", "")
        SameName.Text = DC_Common.Lan(114, "", "", "")
        SameSize.Text = DC_Common.Lan(115, "", "", "")

        TxtNameChk.Text = DC_Common.Lan(305, "", "", "")
        TxtDataChk.Text = DC_Common.Lan(306, "", "", "")
        SimilarFileNameChk.Text = DC_Common.Lan(346, "", "", "")
        ' The asterisk is added in code and is not part of the translated string, so translations
        ' should not include it.
        Similar_Lbl.Text = "*" & DC_Common.Lan(347, "", "", "")

        ' These copies read captions set in the date and name block above. Moving this block
        ' earlier would copy the previous language's text instead of the new one.
        SameName_Im.Text = SameName.Text
        SameName_Aud.Text = SameName.Text
        SameCrDateAud.Text = SameCrDateChk.Text
        SameModDateAud.Text = SameDate.Text
        SameCrDateIm.Text = SameCrDateChk.Text
        SameModDtIm.Text = SameDate.Text
        ' Looks up the same index as SimilarFileNameChk instead of copying its Text, so all three
        ' similar-name checkboxes match.
        SimilarFileName_Aud.Text = DC_Common.Lan(346, "", "", "")
        SimilarFileName_Im.Text = DC_Common.Lan(346, "", "", "")

        Image_Lbl.Text = DC_Common.Lan(358, "", "", "") & "*"
        SameAspectChk.Text = DC_Common.Lan(307, "", "", "")
        ImageRotatedChk.Text = DC_Common.Lan(308, "", "", "")
        ImageFlippedChk.Text = DC_Common.Lan(309, "", "", "")
        ImgSimilariy.Text = "*" & DC_Common.Lan(347, "", "", "")
        ImageSizeChk.Text = DC_Common.Lan(363, "", "", "")


        Photodata_Lbl.Text = DC_Common.Lan(310, "", "", "")
        ModelChk.Text = DC_Common.Lan(311, "", "", "")
        SimilarArtistMP3.Text = DC_Common.Lan(348, "", "", "")
        SimilarTitleMP3.Text = DC_Common.Lan(349, "", "", "")
        SimilarAlbumMP3.Text = DC_Common.Lan(350, "", "", "")

        SimilarSizeLbl.Text = DC_Common.Lan(313, "", "", "")
        Label4.Text = DC_Common.Lan(313, "", "", "")

        Label3.Text = DC_Common.Lan(313, "", "", "")
        MinLbl.Text = DC_Common.Lan(117, "", "", "")
        MaxLbl.Text = DC_Common.Lan(118, "", "", "")
        SameArtistMP3.Text = DC_Common.Lan(121, "", "", "")
        SameTitleMP3.Text = DC_Common.Lan(122, "", "", "")
        SameAlbumMP3.Text = DC_Common.Lan(123, "", "", "")
        CrDateLbl.Text = DC_Common.Lan(219, "", "", "")
        ModDateLbl.Text = DC_Common.Lan(220, "", "", "")
        AttribLbl.Text = DC_Common.Lan(221, "", "", "")
        CommonLBl.Text = DC_Common.Lan(222, "", "", "")
        MinDateLbl.Text = DC_Common.Lan(223, "", "", "")
        MaxDateLbl.Text = DC_Common.Lan(224, "", "", "")

        FileTypeImLbl.Text = DC_Common.Lan(279, "", "", "") & "*"
        FileTypeAudLbl.Text = DC_Common.Lan(280, "", "", "") & "*"


        menuFileMenu.Text = DC_Common.Lan(138, "", "", "")
        ScanTabMn.Text = DC_Common.Lan(322, "", "", "")
        MusicTabMn.Text = DC_Common.Lan(323, "", "", "")
        mImport.Text = DC_Common.Lan(142, "", "", "")
        mExport.Text = DC_Common.Lan(143, "", "", "")
        mExportMarked.Text = DC_Common.Lan(144, "", "", "")
        ShowStatistics.Text = DC_Common.Lan(394, "", "", "")
        mExit.Text = DC_Common.Lan(106, "", "", "") 'quit

        mView.Text = DC_Common.Lan(139, "", "", "") 'view
        mPreview.Text = DC_Common.Lan(102, "", "", "") + """" 'preview
        mRemove.Text = DC_Common.Lan(105, "", "", "")
        SelNone.Text = DC_Common.Lan(120, "", "", "")
        mSort.Text = DC_Common.Lan(321, "", "", "")
        mSortSel.Text = DC_Common.Lan(205, "", "", "")
        IgnoreMountChk.Text = DC_Common.Lan(206, "", "", "")
        CountHLChk.Text = DC_Common.Lan(207, "", "", "")
        Mark_Submenu.Text = DC_Common.Lan(314, "", "", "")
        mSelAllDup.Text = DC_Common.Lan(212, "", "", "")
        mSelAllbtDirs.Text = DC_Common.Lan(211, "", "", "")
        ExpandAll.Text = DC_Common.Lan(184, "", "", "")
        CollapseAll.Text = DC_Common.Lan(109, "", "", "") + """"
        menuOptionsMenu.Text = DC_Common.Lan(140, "", "", "")
        ScanSubChk.Text = DC_Common.Lan(145, "", "", "") ' scan subfolders
        ScanZipChk.Text = DC_Common.Lan(312, "", "", "")
        IgnoreSysChk.Text = DC_Common.Lan(146, "", "", "")
        IgnoreZeroChk.Text = DC_Common.Lan(147, "", "", "")
        IgnoreHLChk.Text = DC_Common.Lan(148, "", "", "")

        ' The menu caption is the translated prefix followed by the actual directory path, so the
        ' text differs from machine to machine.
        mWinSys.Text = DC_Common.Lan(69, "", "", "") + " " + DC_Common.WinDir
        mProgfiles.Text = DC_Common.Lan(69, "", "", "") + " " + DC_Common.ProgFilesDir
        ' The second program-files path is appended only when it differs from the first. When both
        ' values are equal, only one path appears.
        If DC_Common.ProgFilesX86Dir <> DC_Common.ProgFilesDir Then mProgfiles.Text += (" & """ & DC_Common.ProgFilesX86Dir)

        mExeDll.Text = DC_Common.Lan(153, "", "", "")

        mSelLang.Text = DC_Common.Lan(149, "", "", "") + """"
        menuHelp.Text = DC_Common.Lan(141, "", "", "")
        mInstruct.Text = DC_Common.Lan(150, "", "", "")
        mVisitWeb.Text = DC_Common.Lan(151, "", "", "")
        mUpdates.Text = DC_Common.Lan(186, "", "", "")
        mAbout.Text = DC_Common.Lan(152, "", "", "")

        ' Registered builds get a translated caption. Otherwise the fixed English word "Contact"
        ' is used, and it stays untranslated in every language.
        If DC_Common.IsRegistered = True Then
            mRegister.Text = (DC_Common.Lan(357, "", "", "") & """")
        Else
            mRegister.Text = "Contact"
        End If

        OkCancelBtn.Text = DC_Common.Lan(83, "", "", "")
        OkSelectBtn.Text = DC_Common.Lan(84, "", "", "")

        SelParentItem.Text = DC_Common.Lan(127, "", "", "")
        ClearSelected.Text = DC_Common.Lan(126, "", "", "")
        AddSelToList.Text = DC_Common.Lan(125, "", "", "")
        MarkParents.Text = DC_Common.Lan(99, "", "", "")
        sUnmarkSel.Text = DC_Common.Lan(300, "", "", "")
        SelectParents.Text = DC_Common.Lan(303, "", "", "")
        RemoveSel.Text = DC_Common.Lan(93, "", "", "")
        ' ShortcutKeyDisplayString only changes the text shown beside the menu item. It does not
        ' bind the key; key handling has to happen elsewhere.
        RemoveSel.ShortcutKeyDisplayString = Keys.Return.ToString
        SelDirs.Text = DC_Common.Lan(102, "", "", "")
        MarkSel.Text = DC_Common.Lan(99, "", "", "")
        SearchFileTb.Text = DC_Common.Lan(249, "", "", "")
        SearchDir.Text = DC_Common.Lan(246, "", "", "")
        OpenDir.Text = DC_Common.Lan(251, "", "", "")
        OpenFile.Text = DC_Common.Lan(252, "", "", "")
        DelDir.Text = DC_Common.Lan(327, "", "", "")
        DelFile.Text = DC_Common.Lan(253, "", "", "")
        RenameDir.Text = DC_Common.Lan(254, "", "", "")
        RenFile.Text = DC_Common.Lan(351, "", "", "")
        FileInfo.Text = DC_Common.Lan(250, "", "", "")
        OpenDirDlg.Text = DC_Common.Lan(247, "", "", "")
        AddToListDir.Text = DC_Common.Lan(255, "", "", "")
        AddToListFile.Text = DC_Common.Lan(256, "", "", "")
        MoveDir.Text = DC_Common.Lan(328, "", "", "")
        MoveFile.Text = DC_Common.Lan(257, "", "", "")
        CopyFile.Text = DC_Common.Lan(258, "", "", "")
        CopyExcel.Text = DC_Common.Lan(352, "", "", "")
        CopySelect.Text = DC_Common.Lan(98, "", "", "")
        OpenExplorer.Text = DC_Common.Lan(96, "", "", "")
        Preview.Text = DC_Common.Lan(269, "", "", "")
        PreviewSelect.Text = DC_Common.Lan(97, "", "", "")
        ExcludeDir.Text = DC_Common.Lan(259, "", "", "")
        ExcludeFile.Text = DC_Common.Lan(260, "", "", "")
        StsbilizeSel.Text = DC_Common.Lan(101, "", "", "")
        CnlExFile.Text = DC_Common.Lan(263, "", "", "")
        CnlExcDir.Text = DC_Common.Lan(262, "", "", "")
        ApplySelc.Text = DC_Common.Lan(205, "", "", "")
        SelParentF.Text = DC_Common.Lan(100, "", "", "") + """"
        addSelList.Text = DC_Common.Lan(94, "", "", "")
        ParentsMarker.Text = DC_Common.Lan(261, "", "", "") + """"
        ' The shortcut label is built from the enum names joined with "+". As above, it is
        ' display-only text.
        ParentsMarker.ShortcutKeyDisplayString = Keys.Control.ToString & "+" & Keys.Alt.ToString & "+" & Keys.Return.ToString
        RemoveReverse.Text = DC_Common.Lan(329, "", "", "")
        RemoveSelection.Text = DC_Common.Lan(330, "", "", "")

        OpenDirNew.Text = DC_Common.Lan(275, "", "", "") + """"
        FileInfoNew.Text = DC_Common.Lan(19, "", "", "")
        mAddAllToList.Text = DC_Common.Lan(126, "", "", "")
        mClearSelList.Text = DC_Common.Lan(127, "", "", "")
        CHB_SelectAll.Text = DC_Common.Lan(315, "", "", "")
        CHB_UnselAll.Text = DC_Common.Lan(317, "", "", "")
        mRemoveAll.Text = DC_Common.Lan(204, "", "", "")
        mRemoveReverse.Text = DC_Common.Lan(359, "", "", "")
        DelSel.Text = DC_Common.Lan(99, "", "", "")
        ParentsMarker_New.Text = DC_Common.Lan(261, "", "", "") & """"
        mSelAll.Text = DC_Common.Lan(316, "", "", "")
        mUnsellAll.Text = DC_Common.Lan(317, "", "", "")
        mExportList.Text = DC_Common.Lan(331, "", "", "")
        PartialMode.Text = DC_Common.Lan(382, "", "", "")
        ExportSelCpMn.Text = DC_Common.Lan(378, "", "", "")


        mStopLicDebug.Text = DC_Common.Lan(371, "", "", "") & " " & DC_Common.Lan(56, "", "", "")

        applySel.Text = DC_Common.Lan(99, "", "", "")
        ParentsMarker_Select.Text = DC_Common.Lan(261, "", "", "") + """"
        SelAllDirsBt.Text = DC_Common.Lan(316, "", "", "")
        UnselAllDirsBt.Text = DC_Common.Lan(317, "", "", "")
        BindSubsequent.Text = DC_Common.Lan(107, "", "", "")
        Backup_Grp.Text = DC_Common.Lan(380, "", "", "")
        SelLabel.Text = DC_Common.Lan(20, "", "", "")

        ScanContextMn.Text = DC_Common.Lan(249, "", "", "")
        DelMn.Text = DC_Common.Lan(159, "", "", "")
        MoveMn.Text = DC_Common.Lan(157, "", "", "")
        ExcludeMn.Text = DC_Common.Lan(268, "", "", "")
        PreviewCmn.Text = DC_Common.Lan(265, "", "", "")
        CopyMn.Text = DC_Common.Lan(158, "", "", "")
        ExploreMn.Text = DC_Common.Lan(156, "", "", "")

        AssignCl.Text = DC_Common.Lan(343, "", "", "")

        DUBinFolderMn.Text = DC_Common.Lan(163, "", "", "")
        Rename_Mn.Text = DC_Common.Lan(164, "", "", "")
        PasteMn.Text = DC_Common.Lan(165, "", "", "")
        SelectSubtree.Text = DC_Common.Lan(170, "", "", "")
        UnmarkSubtree.Text = DC_Common.Lan(166, "", "", "")
        SelectOnlyInThis.Text = DC_Common.Lan(167, "", "", "")
        SelectOnlyInParent.Text = DC_Common.Lan(166, "", "", "")
        UnmarkOnlyInThis.Text = DC_Common.Lan(167, "", "", "")
        UnmarkOnlyInParent.Text = DC_Common.Lan(168, "", "", "")
        SelectParentMn.Text = DC_Common.Lan(169, "", "", "")
        ExcludeSelected.Text = DC_Common.Lan(266, "", "", "")
        ExcludeFolder.Text = DC_Common.Lan(267, "", "", "")

        DeselectCont.Text = DC_Common.Lan(360, "", "", "")
        SelectAll.Text = DC_Common.Lan(361, "", "", "")

        ShorcutRemoveBtn.Text = DC_Common.Lan(344, "", "", "")
        CutMn.Text = DC_Common.Lan(345, "", "", "")

        ExportMn.Text = DC_Common.Lan(161, "", "", "") + """"
        ExportSelectedMn.Text = DC_Common.Lan(160, "", "", "") + """"
        PreviewSelectedMn.Text = DC_Common.Lan(269, "", "", "")
        SelBindSelMn.Text = DC_Common.Lan(264, "", "", "")
        PartialFolderMn.Text = DC_Common.Lan(277, "", "", "")

        UnmarkAllMn.Text = DC_Common.Lan(373, "", "", "") + "*"
        SwitchToUnmark.Text = DC_Common.Lan(367, "", "", "") + "*"
        AddRemoveMN.Text = DC_Common.Lan(368, "", "", "")

        ' The guard stops the indexer from going out of range. Items 0 and 1 are relabeled only
        ' when the list holds at least two entries.
        If AddRemMn.Items.Count > 1 Then
            AddRemMn.Items(0) = DC_Common.Lan(364, "", "", "")
            AddRemMn.Items(1) = DC_Common.Lan(365, "", "", "")
        End If

        ' Items 2 to 5 need at least six entries. For example, with four entries only items 0 and
        ' 1 get new text, and items 2 and 3 keep whatever they held before.
        If AddRemMn.Items.Count > 5 Then
            AddRemMn.Items(2) = DC_Common.Lan(366, "", "", "")
            AddRemMn.Items(3) = DC_Common.Lan(374, "", "", "")
            AddRemMn.Items(4) = DC_Common.Lan(375, "", "", "")
            AddRemMn.Items(5) = DC_Common.Lan(376, "", "", "")
        End If

        ' SetToolTip replaces any tooltip already attached to the control, so repeated calls do
        ' not stack tooltips.
        ToolTip1.SetToolTip(AddBtn, DC_Common.Lan(107, "", "", ""))
        ToolTip1.SetToolTip(RemoveAllBt, DC_Common.Lan(204, "", "", ""))
        ToolTip1.SetToolTip(ExtcbtiGb, DC_Common.Lan(240, "", "", ""))
        ToolTip1.SetToolTip(SimilaritGb, DC_Common.Lan(242, "", "", ""))
        ToolTip1.SetToolTip(AudioGb, DC_Common.Lan(241, "", "", ""))
        ToolTip1.SetToolTip(ImageGb, DC_Common.Lan(243, "", "", ""))
        ' Reuses the register menu caption chosen above, so this line must stay after that If
        ' block.
        ToolTip1.SetToolTip(RegisterBtn, mRegister.Text)
        ToolTip1.SetToolTip(UpdBtn, DC_Common.Lan(370, "", "", ""))
        ToolTip1.SetToolTip(DeleteDupBtn, DC_Common.Lan(369, "", "", ""))

        ToolTip1.SetToolTip(Button1, DC_Common.Lan(275, "", "", ""))
        ToolTip1.SetToolTip(SelParent_Select, DC_Common.Lan(160, "", "", ""))

        ToolTip1.SetToolTip(PathListView_New, DC_Common.Lan(161, "", "", ""))


        ' Headers are renamed only when at least two columns exist. With fewer columns, Item(1)
        ' would throw an index-out-of-range error.
        If PathListView.Columns.Count > 1 Then

            With PathListView.Columns
                .Item(0).Text = DC_Common.Lan(185, "", "", "")
                .Item(1).Text = DC_Common.Lan(215, "", "", "")
            End With

        End If

        ' Invalidate marks the four panels for repaint. Refresh below forces the repaint at once,
        ' so the new captions show before the panels are resized.
        LangPanel.Invalidate()
        Extracbt.Invalidate()
        FileVersionsPanel.Invalidate()
        DateAttrPanel.Invalidate()

        LangPanel.Refresh()
        FileVersionsPanel.Refresh()
        Extracbt.Refresh()
        DateAttrPanel.Refresh()

        ' Each call adds 30 pixels to every panel and nothing resets the width. For example, after
        ' three calls each panel is 90 pixels wider than its designed size.
        LangPanel.Width += 30
        Extracbt.Width += 30
        FileVersionsPanel.Width += 30
        DateAttrPanel.Width += 30


        ' Chains the panels left to right: LangPanel stays in place, then DateAttrPanel, Extracbt
        ' and FileVersionsPanel follow. Each Left depends on the panel before it, so these three
        ' lines must run in this order. For example, if LangPanel.Left is 10 and its width is 200,
        ' DateAttrPanel.Left becomes 210. If DateAttrPanel is 150 wide, Extracbt.Left becomes 360.
        Me.DateAttrPanel.Left = Me.LangPanel.Left + Me.LangPanel.Width
        Me.Extracbt.Left = Me.DateAttrPanel.Left + Me.DateAttrPanel.Width
        Me.FileVersionsPanel.Left = Me.Extracbt.Left + Me.Extracbt.Width

    End Sub

    ''' <summary>
    ''' Edits the include filter. TargetBox is assigned before LoadList is called, and ShowDialog
    ''' blocks until the editor closes.
    ''' </summary>
    Private Sub FFSelButton_Click(sender As Object, e As EventArgs) Handles FFSelButton.Click
        Dim dlg As New FilterEditForm()
        dlg.TargetBox = FileFilter
        dlg.LoadList()
        dlg.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so Dispose is called
        ' explicitly to release it.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same sequence as the include handler, but the editor targets ExcludeFilter. This button
    ''' shares its caption with FFSelButton.
    ''' </summary>
    Private Sub FFExcludeBtn_Click(sender As Object, e As EventArgs) Handles FFExcludeBtn.Click
        Dim dlg As New FilterEditForm()
        dlg.TargetBox = ExcludeFilter
        dlg.LoadList()
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

End Class
