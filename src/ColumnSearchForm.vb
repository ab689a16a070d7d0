' Lets the user pick a column of the main window's results list and a text or regular-expression
' pattern, then passes them to ItemMarkingTasks.BeginMarkRequest as a filter request. The load
' handler fills the column choices once, storing each column's AspectName in v_records at the same
' index as its title in ColumnComboBox, so the selected index later finds the aspect name.
' RunButton and ApplyButton share DeleteFilter and differ only in the flag they pass.
Option Compare Text

Public NotInheritable Class ColumnSearchForm

    Private v_firstshow As Boolean = True
    ''' <summary>
    ''' Holds aspect names at the same indexes as ColumnComboBox items, using slots 0 to 20.
    ''' </summary>
    Private v_records(20) As String

    Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub Delete_Filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The flag is cleared only once at least one column was added, so an empty list is
            ' filled again on the next load.
            If v_firstshow = True Then
                Me.Icon = AppContext.Forms.MainForm.Icon

                Dim i As Integer = 0
                For Each OLV_column As BrightIdeasSoftware.OLVColumn In AppContext.Forms.MainForm.ResultsListView.AllColumns
                    ' Columns with these aspect names are never offered; Option Compare Text makes
                    ' these comparisons case-insensitive.
                    If OLV_column.AspectName <> "Preference" And OLV_column.AspectName <> "A" And OLV_column.AspectName <> "B" And OLV_column.AspectName <> "Count" Then
                        Me.ColumnComboBox.Items.Add(OLV_column.Text)
                        v_records(i) = OLV_column.AspectName
                        i += 1
                    End If
                Next
                If Me.ColumnComboBox.Items.Count > 0 Then
                    Me.ColumnComboBox.SelectedIndex = 0
                    v_firstshow = False
                End If
            End If
            ' Runs on every load, not only the first, so captions follow the current translation.
            Me.ApplyLocalizedText()
        Catch ex As Exception
            MsgBox("Error when opening Column Filter Window: " & ex.Message)
        End Try
    End Sub

    Public Sub ApplyLocalizedText()
        Me.Text = AppSettings.Translate(160, String.Empty, String.Empty)
        RunButton.Text = AppSettings.Translate(249, String.Empty, String.Empty)
        PatternLabel.Text = AppSettings.Translate(172, String.Empty, String.Empty)
        ColumnLabel.Text = AppSettings.Translate(173, String.Empty, String.Empty)
        HintLabel.Text = AppSettings.Translate(174, String.Empty, String.Empty)
        OptionCheckBox.Text = AppSettings.Translate(271, String.Empty, String.Empty)
        RegexCheckBox.Text = AppSettings.Translate(272, String.Empty, String.Empty)
        ApplyButton.Text = AppSettings.Translate(162, String.Empty, String.Empty)
        CloseButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
    End Sub

    Private Sub FindDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunButton.Click
        DeleteFilter(True)
    End Sub

    Private Sub FindDelete_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        DeleteFilter(False)
    End Sub

    Private Sub DeleteFilter(ByVal v_searchhere As Boolean)
        Try
            If RegexCheckBox.Checked Then
                ' The Regex is built only to check the pattern: an invalid pattern throws, the
                ' message is shown and no request is made.
                Dim testregex As New System.Text.RegularExpressions.Regex(Me.PatternComboBox.Text)
            End If
        Catch ex As Exception
            AppContext.Forms.MainForm.Cursor = Cursors.Default
            MsgBox(Me.Text & ": " & ex.Message)
            Exit Sub
        End Try
        ' With no column selected, nothing is requested and the pattern is not added to the
        ' history.
        If Me.ColumnComboBox.SelectedIndex >= 0 Then
            ' The flag is True from RunButton and False from ApplyButton; the regex and option
            ' check states are passed as they stand.
            ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.Filter, v_records(Me.ColumnComboBox.SelectedIndex), False, AppContext.Forms.MainForm.CurrentMode = MainForm.ViewMode.Music, String.Empty, Me.PatternComboBox.Text, False, False, String.Empty, String.Empty, v_searchhere, ItemMarkingTasks.MarkScope.None, True, False, RegexCheckBox.Checked, OptionCheckBox.Checked)
            AppUtils.AddToComboHistory(Me.PatternComboBox.Text, Me.PatternComboBox)
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Hiding keeps the form and its filled column list for the next show, which is why
        ' v_firstshow prevents refilling.
        Me.Hide()
    End Sub

    Private Sub CheckRegEx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegexCheckBox.CheckedChanged
        ' The option box cannot be changed while regex mode is on.
        Me.OptionCheckBox.Enabled = Not Me.RegexCheckBox.Checked
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles HelpButton.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, "column_filter")
    End Sub

End Class
