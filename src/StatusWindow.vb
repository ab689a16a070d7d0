''' <summary>
''' The status window; MainForm hides it when it closes.
''' </summary>
Public NotInheritable Class StatusWindow
    Inherits System.Windows.Forms.Form

    Public Sub HideWindow()
        Hide()
    End Sub
End Class
