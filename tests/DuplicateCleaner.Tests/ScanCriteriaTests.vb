Public Class ScanCriteriaTests

    ''' <summary>
    ''' Fills the criteria combos as the window does, then runs PrepareScan on the tab with an empty
    ''' scan list (the boxes raised by the hidden SQL are answered) and returns its options.
    ''' </summary>
    Private Shared Function Prepare(tab As Integer, setCriteria As Action(Of MainForm)) As Import.ScanOptions
        Dim frm = AppContext.Forms.MainForm
        Driver.Run(Sub() FormLocalizer.ApplyLocalization())
        frm.MainTabs.SelectedIndex = tab
        frm.ScanListView().ClearObjects()
        setCriteria(frm)
        Driver.Run(Sub() AppContext.Forms.ProgressForm.PrepareScan())
        Return AppSettings.ScanInfo
    End Function

    ' The files tab's extension, size and name-prefix boxes reach the keys
    ' SearchRunner and Database read; the extension box disables the name box, so only the
    ' extension is keyed. The date radio buttons are one group: checking one clears the other.
    <Fact>
    Public Sub PrepareScan_FilesTab_CriteriaReachSearchKeys()
        Dim options = Prepare(0, Sub(frm)
                                     frm.GetCheckBoxSlot6.Checked = True
                                     frm.MatchExtensionCheckBox.Checked = True
                                     frm.MatchSizeCheckBox.Checked = True
                                     frm.PrefixLengthCheckBox.Checked = True
                                     frm.GetSubOptionControl.Value = 5
                                     frm.CenterRadioButton.Checked = True
                                     frm.LeftRadioButton.Checked = True
                                 End Sub)
        Assert.False(options.MatchKeyA)
        Assert.True(options.MatchKeyB And options.MatchExtension)
        Assert.True(options.MatchDuration)
        Assert.True(options.UsePrefixLength)
        Assert.Equal(5, options.PrefixLength)
        Assert.Equal(2, options.DateFilterMode)
    End Sub

    ' On the images tab the rotation and mirror boxes reach PageSearch's fields
    ' while FilterCombo leaves them enabled, and the second field combo StartDetection tests
    ' (ShortAudio) is the one whose field is stored and shown.
    <Fact>
    Public Sub PrepareScan_ImagesTab_CriteriaReachPageSearch()
        Dim options = Prepare(1, Sub(frm)
                                     frm.FilterCombo.SelectedIndex = 1
                                     frm.ToolsMenuItem2.Checked = True
                                     frm.ViewMenuItem.Checked = True
                                     frm.ShortAudio.SelectedIndex = frm.ShortAudio.Items.Count - 1
                                 End Sub)
        Assert.True(options.CheckRotations)
        Assert.True(options.CheckFlips)
        Assert.NotEqual(String.Empty, options.CustomField2)
        Assert.Equal(AppContext.Forms.MainForm.ShortAudio.Text, options.PartialTextA)
    End Sub

    ' On the audio tab the mode combo StartDetection tests (Same_Type) starts the
    ' fingerprint or the audio-hash stage; each tag's matcher box sets the field FingerprintMatcher
    ' binds and MatchTags, under which it reads the tag, and turns off its partner key; without the
    ' matcher boxes the partners are keys of the first search.
    <Fact>
    Public Sub PrepareScan_AudioTab_CriteriaReachAudioStages()
        AppSettings.bsm = False
        AppSettings.bsj = 30
        Dim boxes = Sub(frm As MainForm, matchers As Boolean)
                        frm.ArchiveCheckBox.Checked = True
                        frm.ShowHiddenCheckBox.Checked = True
                        frm.ReadOnlyCheckBox.Checked = True
                        frm.OptionsMenuItem2.Checked = matchers
                        frm.RefreshMenuItem.Checked = matchers
                        frm.HelpMenuItem.Checked = matchers
                    End Sub
        Dim options = Prepare(2, Sub(frm)
                                     boxes(frm, True)
                                     frm.Same_Type.SelectedIndex = 2
                                     frm.SameReadOnly.SelectedIndex = 1
                                 End Sub)
        Assert.True(options.cbUseAcoustID And options.MatchAudioFingerprint)
        Assert.False(options.cbCompareAudio)
        Assert.Equal(30, options.AudioSecondsToDecode)
        Assert.Equal(CDbl(AppSettings.bsl), options.FingerprintThreshold)
        Assert.True(options.cbMatchArtist And options.cbMatchTitle And options.cbMatchAlbum)
        Assert.True(options.MatchArtist And options.MatchTitle And options.MatchAlbum And options.MatchTags)
        Assert.False(options.MatchTag1 Or options.MatchTag2 Or options.MatchAlbumArtist)
        Assert.Equal(AppContext.Forms.MainForm.SameReadOnly.Text, options.PartialTextB)

        options = Prepare(2, Sub(frm)
                                 boxes(frm, False)
                                 frm.Same_Type.SelectedIndex = 1
                             End Sub)
        Assert.True(options.cbCompareAudio)
        Assert.False(options.cbUseAcoustID Or options.MatchTags)
        Assert.True(options.MatchTag1 And options.MatchTag2 And options.MatchAlbumArtist)
    End Sub

End Class
