''' <summary>
''' While it is visible, PopulateTree2 writes the count of the hash-cache tree into it and shows
''' its actions.
''' </summary>
Public NotInheritable Class FindDuplicatesForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblFileCount As New Label With {.AutoSize = True}
    Friend WithEvents pnlActions As New Panel With {.Dock = DockStyle.Bottom, .Visible = False}
    Friend WithEvents btnContinue As New Button With {.Visible = False}

    Public Sub New()
        pnlActions.Controls.Add(btnContinue)
        Controls.Add(lblFileCount)
        Controls.Add(pnlActions)
    End Sub
End Class
