' Checks the database's recorded version against a fixed threshold and, for an older database,
' runs the reset script and then one more SQL command on a new connection. Any failure, including
' a version string that cannot be parsed, is shown in a message box and written to the log rather
' than thrown to the caller.
Imports System.Data.SQLite
Imports Microsoft.VisualBasic.ApplicationServices

Module SchemaUpdater

    Public Sub UpgradeDatabase(dbVersion As String)
        Try
            If AppSettings.LoggingEnabled Then
                AppSettings.WriteLog(AppContext.GetApplication().Info.ProductName & StringDecoder.Decode(-151207948) & dbVersion & StringDecoder.Decode(-151207972) & AppInfo.DisplayVersion)
            End If

            ' Trim strips surrounding whitespace, but a string that is not a dotted version still
            ' throws here and lands in the outer handler.
            Dim oldVersion As New Version(Trim(dbVersion))
            Dim currentVersion As New Version(Trim(AppInfo.VersionText))

            If oldVersion < New Version(StringDecoder.Decode(-151207977)) Then
                ' Errors from the reset or script pass on to the outer handler, which shows and logs them.
                Try
                    Database.RunResetScript()
                    ' The command runs only after the reset script has returned.
                    Using conn As New SQLiteConnection(Database.ConnectionString)
                        conn.Open()
                        Using cmd As SQLiteCommand = conn.CreateCommand()
                            cmd.CommandText = StringDecoder.Decode(-151208029)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using
                Catch ex As Exception
                    Throw
                End Try
            End If
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151208344) & ex.Message)
            AppSettings.WriteLog(AppContext.GetApplication().Info.ProductName & StringDecoder.Decode(-151208336) & ex.Message)
        End Try
    End Sub

End Module
