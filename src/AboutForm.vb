' Fills an about dialog when it loads, taking its icon from AppContext.dzt().dzx(), its captions
' from translated strings and its details text from a file next to the executable. Buttons close
' the form, run the update fetch and check in that order, or open the license dialog on that same
' object; links open via the shell or Process.Start.
Imports System.IO

Friend NotInheritable Class AboutForm

    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' If any assignment throws, the remaining assignments are skipped and a message box shows
        ' a decoded prefix plus the exception message.
        Try
            Me.Icon = AppContext.dzt().dzx().Icon
            Me.CloseButton.Text = AppSettings.Translate(1, String.Empty, String.Empty)
            Me.UpdateButton.Text = AppSettings.Translate(186, String.Empty, String.Empty)
            Me.ContactButton.Text = AppSettings.Translate(357, String.Empty, String.Empty)
            Me.ErrorLabel.Text = AppSettings.Translate(384, String.Empty, String.Empty)
            Me.Text = AppSettings.Translate(7, String.Empty, String.Empty) + StringDecoder.Decode(-151145867) + AppContext.dzr().Info.Title
            Me.VersionLabel.Text = StringDecoder.Decode(-151130926) + AppInfo.DisplayVersion
            Me.DescriptionLabel.Text = AppSettings.Translate(45, String.Empty, String.Empty)
            ' Under high contrast, system window colours replace the designed background.
            If SystemInformation.HighContrast Then
                Me.BackColor = SystemColors.Window
                Me.DetailsTextBox.BackColor = SystemColors.Window
            End If
            ' A missing or unreadable details file is silently ignored, so it never reaches the
            ' outer message box.
            Try
                Me.DetailsTextBox.LoadFile(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), StringDecoder.Decode(-151215091)), RichTextBoxStreamType.PlainText)
            Catch
            End Try
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151215074) + ex.Message)
        End Try
    End Sub

    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click
        UpdateChecker.FetchLatestVersion()
        UpdateChecker.CheckForUpdate(False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub ContactButton_Click(sender As Object, e As EventArgs) Handles ContactButton.Click
        AppContext.dzt().dzx().ShowLicenseDialog(String.Empty)
    End Sub

    Private Sub WebsiteLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles WebsiteLink.LinkClicked
        ' The link target is a decoded prefix joined with AppInfo.FallbackText.
        Dim link As String = StringDecoder.Decode(-151136752) + AppInfo.FallbackText
        AppUtils.OpenWithShell(link)
    End Sub

    Private Sub DetailsTextBox_TextChanged(sender As Object, e As EventArgs) Handles DetailsTextBox.TextChanged
    End Sub

    Private Sub DetailsTextBox_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles DetailsTextBox.LinkClicked
        ' Links found in the details text go straight to Process.Start, and failures show only the
        ' exception message.
        Try
            Process.Start(e.LinkText)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
