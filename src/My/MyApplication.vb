' Reports unhandled exceptions: when AppSettings.ShowErrors is on, the full exception text is
' shown in a dialog, and if LogErrors is also on it is written to the log first.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' With ShowErrors off nothing is logged or shown, whatever LogErrors says. The Return
            ' after the logged dialog keeps the same exception from being shown twice.
            If AppSettings.ShowErrors Then
                If AppSettings.LogErrors Then
                    AppSettings.WriteLog(StringDecoder.Decode(-151179819) & e.Exception.ToString())
                    MessageBox.Show(e.Exception.ToString(), StringDecoder.Decode(-151179853))
                    Return
                End If
                MessageBox.Show(e.Exception.ToString(), StringDecoder.Decode(-151179853))
            End If
        End Sub
    End Class
End Namespace
