Imports System.IO

''' <summary>
''' The host of the image tiles (ImageTile): a click previews the tile's picture, a double click
''' shows its image information, and the tile's select box adds it to or removes it from
''' SelectedTiles.
''' </summary>
Public NotInheritable Class Selection

    Public ReadOnly SelectedTiles As New List(Of ImageTile)

    Public Sub PreviewImage(ByVal tile As ImageTile)
        If tile._info Is Nothing Then
            PreviewBox.Image = tile.ThumbnailBox.Image
        Else
            PreviewBox.Image = PreviewForm.LoadPicture(tile._info.FilePath)
        End If
    End Sub

    Public Sub ShowImageInfo(ByVal tile As ImageTile)
        If tile._info Is Nothing Then Exit Sub
        With tile._info
            MsgBox(String.Join(vbCrLf, .FilePath, .GetWidth, .GetHeight, .GetDateTaken, .GetMake, .GetModel), MsgBoxStyle.Information, Path.GetFileName(.FilePath))
        End With
    End Sub

    Public Sub AddToSelection(ByVal tile As ImageTile)
        If tile.SelectBox.Checked Then
            If Not SelectedTiles.Contains(tile) Then SelectedTiles.Add(tile)
        Else
            SelectedTiles.Remove(tile)
        End If
    End Sub
End Class
