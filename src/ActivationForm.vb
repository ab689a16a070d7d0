''' <summary>
''' Form for entering and showing a license key, built on a LicenseChecker handed in by the caller.
''' On load, OpenUrl fills in the translated captions; then AppSettings.LicenseLevel and the days
''' remaining pick which group box is shown. A key typed into KeyTextBox goes through EnterLicence,
''' which validates it, sets LicenseLevel, reports the outcome and writes it to the log. Other
''' buttons close the form, open a purchase address in the shell, clear the stored keys or open a
''' help topic.
''' </summary>
Public NotInheritable Class ActivationForm

    Public Sub New(ByRef checker As LicenseChecker, ByVal argument As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        keyChecker = checker
        ' Kept so that EnterLicence can pass it as the third argument of each validation call.
        validationData = argument
    End Sub

    Private keyChecker As LicenseChecker
    Private validationData As String

    ''' <summary>
    ''' Although named for a text box, this is wired to the form's own KeyUp; Alt+Ctrl+L swaps the
    ''' key display group for the key entry group.
    ''' </summary>
    Private Sub txtLicenseFile_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.Alt And e.Control And e.KeyCode = Keys.L Then
            KeyDisplayGroupBox.Visible = False
            KeyEntryGroupBox.Visible = True
            e.Handled = True
        End If
    End Sub

    Private Sub RegisteredSuccess(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Forms.MainForm.Icon
        OpenUrl()
        ' Level 500 shows the stored key view; any other level shows the error group, whose text
        ' is filled only for the two cases below.
        If AppSettings.LicenseLevel = 500 Then
            Me.MessageLabel.Text = AppSettings.Translate(437, String.Empty, String.Empty)
            ' Strings.Left returns the whole string when it has fewer than six characters, so
            ' "abc" is shown as "ABC".
            Dim namePrefix As String = Strings.Left(keyChecker.GetRegistrationName(), 6).ToUpper
            Me.KeyDisplayBox.Text = namePrefix
            KeyDisplayGroupBox.Visible = True
            KeyEntryGroupBox.Visible = False
        Else
            ErrorGroupBox.Visible = True
            ' A negative day count is checked first and hides ErrorCloseButton, so it wins even
            ' when the level is 100.
            If (keyChecker.GetDaysRemaining() < 0) Then
                ErrorLabel.Text = AppSettings.Translate(438, String.Empty, String.Empty)
                ErrorCloseButton.Visible = False
                ErrorDetailLabel.Text = String.Empty
            ElseIf (AppSettings.LicenseLevel = 100) Then
                ErrorLabel.Text = AppSettings.Translate(385, CStr(keyChecker.GetDaysRemaining()), String.Empty)
                ErrorDetailLabel.Text = AppSettings.Translate(393, String.Empty, String.Empty)
                ErrorCloseButton.Visible = True
                OkButton.Visible = False
            End If
        End If
    End Sub
    Private Sub OpenUrl()
        ' The title joins decoded text pieces with the major, minor and revision numbers, then a
        ' translated suffix.
        Me.Text = StringDecoder.Decode(-151137364) & CStr(My.Application.Info.Version.Major) & StringDecoder.Decode(-151142606) & CStr(My.Application.Info.Version.Minor) & StringDecoder.Decode(-151142606) & CStr(My.Application.Info.Version.Revision) & StringDecoder.Decode(-151137017) & AppSettings.Translate(357, String.Empty, String.Empty)
        OkButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
        PurchaseButton.Text = AppSettings.Translate(388, String.Empty, String.Empty)
        ActivateButton.Text = AppSettings.Translate(387, String.Empty, String.Empty)
        HeaderLabel.Text = AppSettings.Translate(390, String.Empty, String.Empty)
        HintLabel.Text = AppSettings.Translate(436, String.Empty, String.Empty)
        MessageLabel.Text = AppSettings.Translate(437, String.Empty, String.Empty)
        KeyDisplayHeader.Text = AppSettings.Translate(391, String.Empty, String.Empty)
        KeyDisplayHint.Text = AppSettings.Translate(439, String.Empty, String.Empty)
        ErrorCloseButton.Text = AppSettings.Translate(1, String.Empty, String.Empty)
    End Sub

    Private Sub EnterLicence(ByVal licenceKey As String)
        Try
            Dim validFlag As Boolean = False

            Dim message As String = String.Empty

            licenceKey = Trim(licenceKey)
            ' Letter O in either case becomes the digit zero, so "AB1O" is checked as "AB10".
            licenceKey = licenceKey.Replace("O"c, "0"c)
            licenceKey = licenceKey.Replace("o"c, "0"c)

            ' This replaces the checker from the constructor; the caller's variable keeps its own
            ' object.
            keyChecker = New LicenseChecker

            If keyChecker.ValidateKeys(licenceKey, String.Empty, validationData, validFlag, message) Then
                If message = String.Empty Then message = AppSettings.Translate(391, String.Empty, String.Empty)
                MsgBox(message, vbInformation)
                ' Evaluation keys set level 100 and all other accepted keys set 500, the levels
                ' the load handler tests.
                If keyChecker.IsEvaluation() Then
                    AppSettings.LicenseLevel = 100
                Else
                    AppSettings.LicenseLevel = 500
                End If
                Me.Close()
            Else
                AppSettings.LicenseLevel = 0
                Dim manager As LicenseManager = New LicenseManager

                ' After a rejected key, the level is reset to 0 and a LicenseManager gets a second
                ' check, which only chooses the message shown.
                If manager.Validate(licenceKey, String.Empty, validationData, validFlag, Nothing) Then
                    MsgBox("This file/key is not valid.", vbInformation, AppSettings.Translate(389, String.Empty, String.Empty))
                Else
                    If message = String.Empty Then message = AppSettings.Translate(389, String.Empty, String.Empty)
                    MsgBox(message, vbInformation, AppSettings.Translate(389, String.Empty, String.Empty))
                End If
            End If

            ' Runs on both outcomes, but it is skipped when an exception jumps to the Catch.
            AppSettings.WriteLog(My.Application.Info.ProductName & " registration: " & message)

        Catch ex As Exception
            MsgBox(AppSettings.Translate(389, String.Empty, String.Empty) & ": " & ex.Message)
        End Try
    End Sub
    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub
    Private Sub CloseForm2(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErrorCloseButton.Click
        Me.Close()
    End Sub
    Private Sub Enter1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateButton.Click
        EnterLicence(KeyTextBox.Text)
    End Sub

    ''' <summary>
    ''' The same address is opened from both the purchase button and the purchase logo.
    ''' </summary>
    Private Sub OpenUrl(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseButton.Click
        Dim url As String = StringDecoder.Decode(-151189963) & AppInfo.FallbackText
        AppUtils.OpenWithShell(url)
    End Sub
    Private Sub OpenUrl2(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseLogo.Click
        Dim url As String = StringDecoder.Decode(-151189963) & AppInfo.FallbackText
        AppUtils.OpenWithShell(url)
    End Sub

    Private Sub CallNumber(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContinueButton.Click
        ' Clears the checker's keys but leaves the form open.
        keyChecker.ClearKeys()
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, "1015")
    End Sub

    Private Sub FocusOnForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Focus()
    End Sub

End Class
