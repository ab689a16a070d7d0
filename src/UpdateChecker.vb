' FetchLatestVersion downloads the latest version text into a module field, and CheckForUpdate
' compares it with the running version, prompting before opening a shell target built from the
' current version. Fetch must run first: when the field is unset or empty, CheckForUpdate does
' nothing.
Imports System.Net

Public Module UpdateChecker
    Private latestVersion As String

    Public Sub FetchLatestVersion()
        Try
            Using client As New WebClient()
                ' Any download failure leaves the field empty.
                latestVersion = client.DownloadString(StringDecoder.Decode(-151144232))
            End Using
        Catch
            latestVersion = String.Empty
        End Try
    End Sub

    Public Sub CheckForUpdate(ByVal silent As Boolean)
        '
        Dim as_update_version As String
        Dim r1 As System.Version, r2 As System.Version
        Try
            If latestVersion <> String.Empty Then
                as_update_version = AppInfo.VersionText
                r1 = New System.Version(Trim(as_update_version))
                r2 = New System.Version(Trim(latestVersion))
                ' An equal version also prompts when DisplayVersion contains the decoded marker;
                ' versions that cannot be parsed end in the error box, even in silent mode.
                If r1 < r2 Or (r1 = r2 And AppInfo.DisplayVersion.ToUpper.Contains(StringDecoder.Decode(-151144293))) Then
                    If MsgBox(AppSettings.Translate(281, latestVersion, String.Empty), MsgBoxStyle.YesNo, AppContext.Forms.MainForm.Tag.ToString) = MsgBoxResult.Yes Then
                        Dim goweb As String = StringDecoder.Decode(-151144300) & as_update_version

                        AppUtils.OpenWithShell(goweb)
                    End If
                ElseIf silent = False Then
                    MsgBox(AppSettings.Translate(283, String.Empty, String.Empty), MsgBoxStyle.Information, AppContext.Forms.MainForm.Tag.ToString)
                End If
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151142575) & ex.Message)
        End Try
    End Sub

End Module
