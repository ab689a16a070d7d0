Partial Friend NotInheritable Class FolderScanForm
	Inherits Form

	''' <summary>
	''' Handles each found file on the background worker. Entries whose size slot is -1 are deleted
	''' or sent to the recycle bin, and other entries succeed with no file action.
	''' </summary>
	Private Sub bgFilesLoaded()
		Dim lngIdx As Integer
		Dim lngFiles As New Collections.ArrayList
		Dim f As Integer
		Dim lngFName As String
		Dim BR As Integer = lngFilesFound - 1

		For f = 0 To BR
			If wLoadFilesProg.CancellationPending Then
				Exit For
			End If
			lngIdx = 0
			lngFName = System.IO.Path.Combine(pstrFPath(f), pstrFND(f))
			If AppSettings.FileMissing(lngFName) Then
				Me.LoadingErrors += 1
				ErrorDetail &= StringTable.GetString(1555995183) & lngFName & StringTable.GetString(1556014446)
			Else
				Try
					If pclFSz(f) = -1 Then
						If AppSettings.UseRecycleBin Then
							lngIdx = FileChecker.RecycleFile(lngFName)
						Else
							lngIdx = FileChecker.DeleteFile(lngFName)
						End If
					End If
				Catch ex As Exception
					Debug.Print(StringTable.GetString(1555995190) & lngFName & StringTable.GetString(1556014446) & ex.Message)
					' An exception becomes error code -1, so it is counted and reported the same
					' way as a nonzero code returned by the delete calls.
					lngIdx = -1
				End Try
				If lngIdx <> 0 Then
					Me.ErrorDetail &= StringTable.GetString(1555995167) & lngFName & StringTable.GetString(1555995236) & FileChecker.GetErrorText(lngIdx) & StringTable.GetString(1556014446)
				End If
				If lngIdx <> 0 Then
					Me.FileErrors += 1
				Else
					Me.FilesLoaded += 1
					pstrFND(f) = String.Empty
					If AppSettings.RemoveEmptyFolders And pclFSz(f) = -1 Then
						If Helpers.FolderIsEmpty(pstrFPath(f)) Then
							lngFiles.Add(pstrFPath(f))
						End If
					End If
				End If
			End If
			' The count reported is one-based, so the last iteration reports the total.
			wLoadFilesProg.ReportProgress(f + 1)
		Next
		' This runs even after a cancellation and removes only the empty folders collected so far.
		FoldersRemoved = Me.pfunRemoveFolders(lngFiles)
	End Sub

End Class
