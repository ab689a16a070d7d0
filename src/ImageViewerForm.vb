Partial Friend NotInheritable Class ImageViewerForm
	Inherits Form

	''' <summary>
	''' Shows the file at ingFullPath in the viewer, and does nothing when it is already the current
	''' path.
	''' </summary>
	Public Sub LoadImage(ByRef ingFullPath As String)
		'If ingFullPath has changed whilst an image loader is busy, cancel async operations and change image display, then exit.
		Dim intFiles As Integer
		Try
			If Not ingFullPath = pingCurrentImagePath Then
				intFiles = pinqFiles.IndexOf(ingFullPath)
				' A path inside the four-slot preview window re-enters LoadImage with the matching
				' preview slot. With plngPreviewIdx 8, a path at index 10 gives offset 2 and slot
				' 3.
				If intFiles >= plngPreviewIdx And intFiles < plngPreviewIdx + 4 Then
					'Recursive call for the previewed file
					Select Case intFiles - plngPreviewIdx
						Case 0
							Me.LoadImage(igxFilePreview1)
						Case 1
							Me.LoadImage(igxFilePreview2)
						Case 2
							Me.LoadImage(igxFilePreview3)
						Case 3
							Me.LoadImage(igxFilePreview4)
					End Select
				Else
					Debug.WriteLine("psRefreshImage - Not currently in preview list: " & ingFullPath)
					If IO.File.Exists(ingFullPath) Then
						pingCurrentImagePath = ingFullPath
						pctxFilePath.Text = ingFullPath
						pcvzImage.BackgroundImageLayout = ImageLayout.None
						pcvzImage.BackgroundImage = Nothing
						' While either worker runs, the path is parked in pingLoadImage1 and both
						' workers are cancelled. The cancelled completion of pbgwImageLoader then
						' restarts it with that path, so only the latest request is loaded.
						If pbgwImageLoader.IsBusy Or pbgwImagePreviewLoader.IsBusy Then
							'Nope, bgWorker busy.
							pingLoadImage1 = ingFullPath
							pbgwImageLoader.CancelAsync()
							pbgwImagePreviewLoader.CancelAsync()
							Debug.WriteLine("Cancelling bgWorker: " & ingFullPath)
						Else
							'Run BgWorker
							Dim imgPrevious As System.Drawing.Image = pcvzThumb.Image
							pcvzThumb.Image = pcttThumbRefresh.Image
							' The placeholder image is shared, so only a different previous
							' thumbnail is disposed.
							If imgPrevious IsNot Nothing AndAlso imgPrevious IsNot pcttThumbRefresh.Image Then
								imgPrevious.Dispose()
							End If
							pcvzThumb.SizeMode = PictureBoxSizeMode.CenterImage
							pbgwImageLoader.RunWorkerAsync(ingFullPath)
							pinqAllImages.RemoveAll()
							' Previewing is on when the mode differs from plngNormalMode, which
							' the completion handler sets to the current mode after a successful
							' load.
							pblnPreviewing = Not plngMode = plngNormalMode
							If pblnPreviewing Then
								'Reset preview stuff
								igxFilePreview1.Image = Nothing
								igxFilePreview2.Image = Nothing
								igxFilePreview3.Image = Nothing
								igxFilePreview4.Image = Nothing
								pctxFileName1.Visible = False
								pctxFileName2.Visible = False
								pctxFileName3.Visible = False
								pcpgBar1.Text = String.Empty
								pcpgBar2.Text = String.Empty
								pcpgBar3.Text = String.Empty
								pcpgBar4.Text = String.Empty
								picI.Text = String.Empty
							End If
							pctxFilePreviewCount.Text = String.Empty
						End If
					Else
						psReset()
					End If
				End If
			End If
		Catch e As Exception
			Me.Cursor = Cursors.Default
			frmMain.Cursor = Cursors.Default
			pctxFilePath.Text = lstrModule_Strings.cstrInvalidImage & e.Message
			pcvzThumb.Image = Nothing
		End Try
	End Sub
	Private Sub pcrReloadImageWorker(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
		If Not e.Cancelled Then
			pctxFilePreviewCount.Text = pimgLoaded.Width & StringTable.GetString(1555991453) & pimgLoaded.Height
			pcvzThumb.Image = pimgLoaded
			psSizeImage()
			' The field is cleared after the image is handed to the thumbnail, so a later load
			' cannot reuse it.
			pimgLoaded = Nothing
			Me.Text = AppSettings.GetText(102, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556012805) & pcvzThumb.Image.Width & StringTable.GetString(1555991453) & pcvzThumb.Image.Height
			If pcpnlDetails.Visible Then
				psShowDetails()
			End If
			' With the pending path cleared, a later cancellation does not restart a request that
			' was already served.
			pingLoadImage1 = String.Empty
			If pinqFiles.Count > 0 And pblnPreviewing Then
				picI.Text = AppSettings.GetText(320, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556014091) & pinqFiles.Count & StringTable.GetString(1556014108)
				pcbtPreviewPrev.Enabled = False
				' Next is enabled only when there are more files than the four preview slots.
				If pinqFiles.Count > 4 Then
					pcbtPreviewNext.Enabled = True
				Else
					pcbtPreviewNext.Enabled = False
				End If
				igxFilePreview1.Image = pcttThumbRefresh.Image
				igxFilePreview1.SizeMode = PictureBoxSizeMode.CenterImage
				pbgwImagePreviewLoader.RunWorkerAsync()
			End If
			plngNormalMode = plngMode
		Else
			If Not pingLoadImage1 = String.Empty Then
				Debug.WriteLine("Starting pbgwImageLoader: " & pingLoadImage1)
				pbgwImageLoader.RunWorkerAsync(pingLoadImage1)
			End If
		End If
		Me.Refresh()
	End Sub
End Class
