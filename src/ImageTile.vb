' Thumbnail tile for one image that hands user actions to AppContext.Current.Selection: a click
' previews the image, a double click shows its info and ticking the box adds the tile to the
' selection.
Imports FreeImageAPI

Public NotInheritable Class ImageTile

    Public _itemIndex As Integer
    Public _itemGroup As Integer

    Public _info As ImageMetadata

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ImageTile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormatLabel.Text = String.Empty
        InfoLabel.Text = String.Empty
        Me.SelectBox.Text = AppSettings.Translate(249, String.Empty, String.Empty)
    End Sub

    Private Sub ImageTile_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The caption is shown only while the thumbnail is wider than 64 pixels, so narrow tiles
        ' keep just the box.
        If ThumbnailBox.Width > 64 Then
            Me.SelectBox.Text = AppSettings.Translate(249, String.Empty, String.Empty)
        Else : Me.SelectBox.Text = String.Empty
        End If
    End Sub

    Private Sub ThumbnailBox_Click(sender As Object, e As EventArgs) Handles ThumbnailBox.Click
        AppContext.Current.Selection.PreviewImage(Me)
    End Sub

    Private Sub ThumbnailBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThumbnailBox.DoubleClick
        AppContext.Current.Selection.ShowImageInfo(Me)
    End Sub


    Private Sub SelectBox_Click(sender As Object, e As EventArgs) Handles SelectBox.Click
        ' Runs on every click, whether the box becomes checked or unchecked.
        AppContext.Current.Selection.AddToSelection(Me)
    End Sub

    Private Sub SelectBox_CheckStateChanged(sender As Object, e As EventArgs) Handles SelectBox.CheckStateChanged

    End Sub

    Private Sub SelectBox_CheckedChanged(sender As Object, e As EventArgs) Handles SelectBox.CheckedChanged
        ' Checked tiles turn orange-red and unchecked ones steel blue, whatever changed the state.
        If SelectBox.Checked Then
            SelectBox.BackColor = Color.OrangeRed
        Else : SelectBox.BackColor = Color.SteelBlue
        End If
    End Sub
End Class
