''' <summary>
''' Puts the main window into one fixed layout by writing Visible, Checked, Top, Text and Enabled on
''' controls of the form returned by AppContext. The assignments run in a fixed sequence inside one
''' Try. If any of them throws, the controls set before it keep their new state and those after it
''' keep their old one. Calling it again reapplies the same layout.
''' </summary>
Module ViewState

    ''' <summary>
    ''' Resets the main window's controls for one mode: shows this mode's controls and hides the
    ''' others.
    ''' </summary>
    Public Sub ResetViews()

        ' Any exception is swallowed, and the remaining steps after the failing one are skipped.
        Try
            With AppContext.GetInstance().GetMainForm()
                ' The assignments from here through ViewControl4 show the controls this layout
                ' uses, apart from ViewControl2, which is hidden. Every control after them is
                ' hidden or disabled.
                .ViewControl1.Visible = True
                ' The status text is fetched through AppSettings.Translate rather than written in,
                ' so the label shows whatever that call returns for this entry.
                .StatusLabel2.Text = AppSettings.Translate(384, String.Empty, String.Empty)
                .ViewControl2.Visible = False
                .GetOpenButton.Visible = True
                .GetSaveButton.Visible = True
                .ViewControl3.Visible = True
                .GetRefreshButton.Visible = True
                .GetBackPicture.Visible = True
                .ViewControl4.Visible = True
                .ViewControl5.Visible = False
                .ContextExportFolderListMenuItem.Visible = False
                .GetSeparatorSlot4.Visible = False
                .ViewControl6.Visible = False
                .GetTitleLabel.Visible = False
                .ViewControl7.Visible = False
                .ViewControl8.Visible = False
                .FreeSpaceCheckBox.Visible = False
                ' Unchecked before hiding so the option is not left on while invisible.
                .GetAutoPlayCheck.Checked = False
                .GetAutoPlayCheck.Visible = False
                .GetShowSizeCheck.Visible = False
                .ViewControl9.Visible = False
                .ViewControl10.Visible = False
                .ViewControl11.Visible = False
                ' Moves ViewControl12 up into the place of the now hidden ViewControl9.
                .ViewControl12.Top = .ViewControl9.Top
                .DetailLabel.Visible = False
                .MatchExtensionCheckBox.Visible = False
                .GetNumericUpDown4.Visible = False
                .GetLabel5.Visible = False
                .PrefixLengthCheckBox.Visible = False
                .ViewControl13.Visible = False
                .ViewControl14.Visible = False
                .ViewControl15.Visible = False
                ' The tolerance selectors for both dates are hidden together, so neither group is
                ' left partly shown.
                .FirstDateToleranceLabel.Visible = False
                .FirstDateHoursUpDown.Visible = False
                .ViewControl16.Visible = False
                .FirstDateSecondsUpDown.Visible = False
                .GetLabel16.Visible = False
                .GetLabel15.Visible = False
                .SecondDateToleranceLabel.Visible = False
                .SecondDateHoursUpDown.Visible = False
                .SecondDateMinutesUpDown.Visible = False
                .SecondDateSecondsUpDown.Visible = False
                .GetLabel23.Visible = False
                .GetLabel21.Visible = False
                .FooterLayout.Visible = False
                .ReportMenuItem.Visible = False
                .GetPageLabel.Visible = False
                .ZoomOutMenuItem.Visible = False
                .FolderFilterMenuItem.Visible = False
                .ExtensionFilterMenuItem.Visible = False
                .GetSizeLabel.Visible = False
                .GetZoomLabel.Visible = False
                .GetCaptionLabel.Visible = False
                .ViewControl17.Visible = False
                .ViewControl18.Visible = False
                .ViewControl19.Visible = False
                .ViewControl20.Visible = False
                ' The tree is disabled rather than hidden, so it stays on screen but takes no
                ' input in this layout.
                .DuplicateFolderTree.Enabled = False
            End With
        Catch

        End Try

    End Sub

End Module
