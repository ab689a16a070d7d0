' Lets the user pick an interface language from AppSettings.Languages and applies it through
' AppSettings.Translate. On load the combo box is filled in list order, so each item's index also
' indexes AppSettings.LangAbbreviation. The saved LanguageName is preselected, and the English
' (United Kingdom) entry is the fallback. Each selection change translates at once and refreshes
' the captions from LangTip and LangLink, and the open button translates the final choice before
' closing. The two link labels pass their caption text to the shell, the right one as a mailto
' address.
Partial Friend NotInheritable Class SelectionDialog

    Private Sub SelectionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ukPosition As Integer
        Try

            Me.Icon = AppContext.Forms.MainForm.Icon
            ItemComboBox.Items.Clear()

            ' An empty first entry counts as no languages found; exitHelper is set before both the
            ' dialog and the main form are closed.
            If AppSettings.Languages(0) = vbNullString Then
                MsgBox("Unable to display a list of languages." & vbNewLine & _
                         "Please re-download Duplicate Cleaner, the languages folder is missing.", MsgBoxStyle.Exclamation)
                AppSettings.exitHelper = True
                Me.Close()
                AppContext.Forms.MainForm.Close()
            Else
                Dim i As Integer
                For i = 0 To UBound(AppSettings.Languages)
                    ItemComboBox.Items.Add(AppSettings.Languages(i))
                    If AppSettings.Languages(i) = AppSettings.LanguageName Then
                        ' Setting SelectedIndex here raises SelectedIndexChanged, so the saved
                        ' language is translated while the list is still being filled.
                        ItemComboBox.SelectedIndex = i
                    End If
                    If AppSettings.Languages(i) = "English (United Kingdom)" Then
                        ukPosition = i
                    End If
                Next i

                ' No entry matched LanguageName, so the UK entry is chosen; if it is absent,
                ' ukPosition stays 0 and the first language is used.
                If ItemComboBox.SelectedIndex = -1 Then
                    ItemComboBox.SelectedIndex = ukPosition
                    Dim ukCode As String = AppSettings.LangAbbreviation(ukPosition)
                    AppSettings.Translate(ukCode)
                End If
            End If
            UpdateCaptions()

        Catch
            MsgBox("An error occured loading language settings.", MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub ItemComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemComboBox.SelectedIndexChanged
        Try
            Dim selected As Integer = ItemComboBox.SelectedIndex
            If selected > -1 Then
                ' The combo index is used directly as an index into LangAbbreviation, which relies
                ' on the items having been added in Languages order.
                Dim code As String = AppSettings.LangAbbreviation(selected)
                AppSettings.Translate(code)
            Else
                MsgBox("You must select a language first.", MsgBoxStyle.Information)
                Exit Sub
            End If
            UpdateCaptions()
        Catch
            MsgBox("An error occured while changing language." & vbNewLine & Err.Description)
        End Try
    End Sub

    Public Sub UpdateCaptions()
        ' Captions change only when the current translation supplies a non-empty button text;
        ' otherwise the existing texts stay.
        If AppSettings.LangTip(1) <> String.Empty Then
            OpenButton.Text = AppSettings.LangTip(1)
            PromptLabel.Text = AppSettings.LangTip(0)
            LeftLink.Text = AppSettings.LangLink(0)
            RightLink.Text = AppSettings.LangLink(1)
        End If
    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            Dim selected As Integer = ItemComboBox.SelectedIndex
            If selected > -1 Then
                Dim code As String = AppSettings.LangAbbreviation(selected)
                AppSettings.Translate(code)
            Else
                MsgBox("You must select a language first.", MsgBoxStyle.Information)
                Exit Sub
            End If
            Me.Close()
        Catch
            MsgBox("An error occured while changing language.", MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        ' Opens the Language_Settings.html topic of the help source named by AppInfo.ReleaseTag.
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.Topic, "Language_Settings.html")
    End Sub

    Private Sub LeftLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LeftLink.LinkClicked
        Dim MyLinkLabel As LinkLabel = LeftLink
        ' The caption itself is the target, so the translated LangLink(0) text decides where the
        ' link leads.
        Dim MyLink As String = CType(MyLinkLabel.Text, String)
        AppUtils.OpenWithShell(MyLink)
        MyLinkLabel.Text = MyLink
    End Sub

    Private Sub RightLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RightLink.LinkClicked
        ' The caption is treated as an address and prefixed with mailto:, so the shell receives a
        ' mailto URI.
        Dim MyLink As String = "mailto:" & CType(RightLink.Text, String)
        AppUtils.OpenWithShell(MyLink)
    End Sub

End Class
