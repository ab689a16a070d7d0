''' <summary>
''' Holds the history of target folders that ProfileStore loads and saves.
''' </summary>
Public NotInheritable Class MoveDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents FolderHistoryCombo As New ComboBox With {.Dock = DockStyle.Top}

    Public Sub New()
        Controls.Add(FolderHistoryCombo)
    End Sub
End Class
