''' <summary>
''' Shows the one selected result file: its picture when it is an image, its name and its size.
''' MainForm.SendForThumbnails fills it while it is visible.
''' </summary>
Public NotInheritable Class PreviewForm

    Friend Sub ShowDetails(ByVal details As SelectionManager.ItemDetails)
        InfoLabel.Text = details.fullname & vbCrLf & AppUtils.FormatByteSize(CDbl(details.FileLength))
        If PreviewBox.Image IsNot Nothing Then PreviewBox.Image.Dispose()
        PreviewBox.Image = LoadPicture(details.fullname)
    End Sub

    ''' <summary>
    ''' A copy of the picture, so the file is not kept open; Nothing when it is no readable image.
    ''' </summary>
    Friend Shared Function LoadPicture(ByVal path As String) As Image
        Try
            Using img As Image = Image.FromFile(path)
                Return New Bitmap(img)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    Private Sub PreviewForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
