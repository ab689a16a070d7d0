' A dialog for choosing a folder path, which it then passes to CatalogCommands.LaunchFile. The
' path can be typed, picked in a folder dialog, or copied from the item selected in the main
' form's list. The Run and Apply buttons both refuse an empty path. They differ only in which
' checkbox supplies LaunchFile's fourth argument and in its last flag, and both add the path to
' the combo box history after the call. The mode checkbox is passed through to LaunchFile and also
' swaps the path and apply label texts between two translated pairs.
Partial Public Class FolderPickerForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Texts are translated before the form is first shown, and the icon is borrowed from the main
    ''' form so both windows match.
    ''' </summary>
    Private Sub FolderPickerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ApplyTexts()
        Me.Icon = AppContext.Forms().MainForm().Icon
    End Sub

    Public Sub ApplyTexts()
        Me.Text = AppSettings.Translate(161, String.Empty, String.Empty)
        TitleLabel.Text = AppSettings.Translate(185, String.Empty, String.Empty) + StringDecoder.Decode(-151131714)
        RunButton.Text = AppSettings.Translate(249, String.Empty, String.Empty)
        ApplyButton.Text = AppSettings.Translate(249, String.Empty, String.Empty)
        PathLabel.Text = AppSettings.Translate(253, String.Empty, String.Empty)
        ApplyLabel.Text = AppSettings.Translate(409, String.Empty, String.Empty)
        ModeCheckBox.Text = AppSettings.Translate(176, String.Empty, String.Empty)
        ToolTip.SetToolTip(BrowseButton, AppSettings.Translate(19, String.Empty, String.Empty))
        ToolTip.SetToolTip(SelectButton, AppSettings.Translate(411, String.Empty, String.Empty))
        PathLabel.Text = AppSettings.Translate(254, String.Empty, String.Empty)
        ApplyLabel.Text = AppSettings.Translate(410, String.Empty, String.Empty)
        RecursiveCheckBox.Text = AppSettings.Translate(476, String.Empty, String.Empty)
        FlattenCheckBox.Text = AppSettings.Translate(477, String.Empty, String.Empty)
        CloseButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Hiding rather than closing keeps this instance, and the paths typed into its combo box,
    ''' available to be shown again.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The dialog is seeded with the current text and the ShowDialog result is not checked. After a
    ''' cancel, SelectedPath still holds the seeded path, so the text stays the same. An empty
    ''' result never overwrites the combo box.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim path As String = PathComboBox.Text
        With FolderDialog
            .SelectedPath = path
            .ShowNewFolderButton = False
            .ShowDialog()
        End With
        path = FolderDialog.SelectedPath
        If path <> String.Empty Then
            PathComboBox.Text = path
        End If
    End Sub

    Private Sub RunButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click
        ' Both launch buttons check for an empty path and show the same translated message,
        ' returning before LaunchFile or the history update runs.
        If (PathComboBox.Text = String.Empty) Then
            MsgBox(AppSettings.Translate(467, String.Empty, String.Empty))
            Return
        End If
        CatalogCommands.LaunchFile(PathComboBox.Text, ModeCheckBox.Checked, True, RecursiveCheckBox.Checked, False)
        ' History is updated only after LaunchFile returns, using the same text that was launched.
        AppUtils.AddToComboHistory(PathComboBox.Text, PathComboBox)
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApplyButton.Click
        If PathComboBox.Text = String.Empty Then
            MsgBox(AppSettings.Translate(467, String.Empty, String.Empty))
            Return
        End If
        ' Same call as Run, except the flatten checkbox replaces the recursive one and the final
        ' flag is True.
        CatalogCommands.LaunchFile(PathComboBox.Text, ModeCheckBox.Checked, True, FlattenCheckBox.Checked, True)
        AppUtils.AddToComboHistory(PathComboBox.Text, PathComboBox)
    End Sub

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton.Click
        Try
            ' The copy happens only when the main list has a focused item, and it takes
            ' folder_name from the first selected object. Any exception here shows a message box
            ' instead of propagating.
            If Not AppContext.Forms().MainForm().objectListView.FocusedItem Is Nothing Then
                Dim entry As MediaEntry = AppContext.Forms().MainForm().objectListView.SelectedObjects(0)
                Me.PathComboBox.Text = entry.folder_name
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151172796))
        End Try
    End Sub

    Private Sub ModeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ModeCheckBox.CheckedChanged
        ' Checked selects the text pair 254/410 and unchecked selects 253/409, the same keys
        ' ApplyTexts uses.
        If ModeCheckBox.Checked Then
            PathLabel.Text = AppSettings.Translate(254, String.Empty, String.Empty)
            ApplyLabel.Text = AppSettings.Translate(410, String.Empty, String.Empty)
        Else
            PathLabel.Text = AppSettings.Translate(253, String.Empty, String.Empty)
            ApplyLabel.Text = AppSettings.Translate(409, String.Empty, String.Empty)
        End If

    End Sub

    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpButton.Click
        ' The help file is named by AppInfo.ReleaseTag and opened at a specific topic id.
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151172822))
    End Sub
End Class
