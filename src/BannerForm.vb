Public NotInheritable Class BannerForm
	Private Sub BannerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Try
			' High contrast swaps DarkGreen, the TransparencyKey, for white, so the banner is
			' drawn opaque.
			If SystemInformation.HighContrast Then
				BackColor = Color.White
				FooterPanel.BackColor = Color.White
				LogoPicture.BackColor = Color.White
			End If

			LogoPicture.Visible = False
			VersionLabel.Text = StringDecoder.Decode(-151130926) & AppInfo.DisplayVersion
			StatusLabel.Text = StringDecoder.Decode(-151209965)
		Catch
		End Try
	End Sub

	''' <summary>
	''' In high contrast the background image is drawn over the client area, limited to the clip area.
	''' </summary>
	Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
		Try
			If SystemInformation.HighContrast Then
				e.Graphics.DrawImage(BackgroundImage, ClientRectangle)
			Else
				MyBase.OnPaintBackground(e)
			End If
		Catch
		End Try
	End Sub
End Class
