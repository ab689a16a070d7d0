''' <summary>
''' Shows five stored settings in controls and saves them back when OK is clicked. On Load the
''' stored values are copied into the controls before SetText labels everything through Translate,
''' so a failed copy still leaves the text set.
''' </summary>
Public NotInheritable Class SettingsForm

    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = AppContext.dzt.dzx.Icon
        Try
            ' A NumericUpDown throws if the stored value is outside its Minimum and Maximum; the
            ' empty Catch then skips the remaining assignments.
            DurationUpDown.Value = AppSettings.bsj
            DelayUpDown.Value = AppSettings.bsk
            ThresholdUpDown.Value = AppSettings.bsl
            ' Setting Checked raises CheckedChanged only when the value actually changes, which is
            ' what syncs DurationUpDown's Enabled state.
            UseDefaultDurationCheckBox.Checked = AppSettings.bsm
            OptionCheckBox.Checked = AppSettings.bsn
        Catch
        End Try
        SetText()
    End Sub

    Private Sub SetText()

        ' The window title and TitleLabel share id 489.
        Me.Text = AppSettings.Translate(489, "", "")
        OkButton.Text = AppSettings.Translate(1, "", "")
        DismissButton.Text = AppSettings.Translate(2, "", "")

        TitleLabel.Text = AppSettings.Translate(489, "", "")
        DurationLabel.Text = AppSettings.Translate(490, "", "")
        UseDefaultDurationCheckBox.Text = AppSettings.Translate(491, "", "")
        DelayLabel.Text = AppSettings.Translate(492, "", "")

        ThresholdLabel.Text = AppSettings.Translate(493, "", "")
        OptionCheckBox.Text = AppSettings.Translate(446, "", "")

    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click

        Try
            ' Convert.ToInt32 on a Decimal rounds half to even, so 2.5 becomes 2; if any
            ' assignment throws, earlier ones stay saved and the form remains open.
            AppSettings.bsj = Convert.ToInt32(DurationUpDown.Value)
            AppSettings.bsk = Convert.ToInt32(DelayUpDown.Value)
            AppSettings.bsl = Convert.ToInt32(ThresholdUpDown.Value)
            AppSettings.bsm = UseDefaultDurationCheckBox.Checked
            AppSettings.bsn = OptionCheckBox.Checked
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub UseDefaultDurationCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles UseDefaultDurationCheckBox.CheckedChanged
        DurationUpDown.Enabled = Not UseDefaultDurationCheckBox.Checked
    End Sub

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        ' The topic id is decoded at run time and passed as TopicId.
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151146307))
    End Sub

End Class
