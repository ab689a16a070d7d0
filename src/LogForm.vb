''' <summary>
''' Appends a line to the log text box, ignoring any failure.
''' </summary>
Public NotInheritable Class LogForm
    Public Sub AppendLog(ByVal aText As String)
        Try
            Me.LogTextBox.AppendText(aText & vbCrLf)
        Catch
        End Try
    End Sub
End Class
