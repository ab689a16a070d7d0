''' <summary>
''' Holds the history of names that ProfileStore loads and saves.
''' </summary>
Public NotInheritable Class RenameDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents NameHistoryCombo As New ComboBox With {.Dock = DockStyle.Top}

    Public Sub New()
        Controls.Add(NameHistoryCombo)
    End Sub
End Class
