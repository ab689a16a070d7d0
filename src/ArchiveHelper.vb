' Extracts and deletes single zip entries named by a virtual path that runs through the archive
' file. Both functions split that path alike: the archive path is cut from the front and the entry
' name from the back, by the caller's inner path length. Extractions go beneath
' AppSettings.TempFolder under a hash of the folder path and add to ExtractedTotal, which
' CleanupIfOverLimit checks before each extraction, clearing the temp subdirectories once the
' limit is reached.
Imports System.IO
Imports Ionic.Zip

Module ArchiveHelper
	''' <summary>
	''' Bytes extracted since the last cleanup.
	''' </summary>
	Public ExtractedTotal As Decimal

	Public Function ExtractFileFromZip(ByVal innerPathLength As Integer, ByVal virtualPath As String, ByVal targetFolder As String, ByVal removeFromArchive As Boolean) As String
		Dim extractedPath As String = String.Empty

		Try
			Dim moveToTarget As Boolean = False
			If targetFolder <> String.Empty Then
				moveToTarget = True
			End If

			Dim fileName As String = Path.GetFileName(virtualPath)
			Dim folderPath As String = Path.GetDirectoryName(virtualPath) & StringDecoder.Decode(-151148849)

			Dim separatorCount As Integer = 0
			If innerPathLength > 0 Then
				separatorCount = 1
			End If

			' With innerPathLength 5 and a 20-character folderPath, 5 + 1 + 1 = 7 characters are
			' dropped, leaving 13 for the archive path; with 0, only one is dropped.
			Dim zipPath As String = Left(folderPath, folderPath.Length - innerPathLength - (1 + separatorCount))
			CleanupIfOverLimit()

			Dim folderHash As String = FileHashing.ComputeSha1Text(folderPath)
			extractedPath = AppSettings.TempFolder & folderHash & StringDecoder.Decode(-151148849) & fileName
			' Without a target folder or a removal, an earlier extraction is reused as a cache.
			If Not moveToTarget AndAlso Not removeFromArchive AndAlso File.Exists(extractedPath) Then
				Return extractedPath
			End If

			' Takes the last innerPathLength + 1 characters of the folder path with forward
			' slashes, then the file name; with innerPathLength 0 it is the file name alone.
			Dim entryName As String = Right(folderPath.Replace("\"c, "/"c), innerPathLength + separatorCount) & fileName

			Using zip As ZipFile = ZipFile.Read(zipPath)
				For Each entry As ZipEntry In zip
					If entry.FileName = entryName Then
						Try
							' Renaming makes Extract write the entry beneath
							' AppSettings.TempFolder under the folder hash and file name rather
							' than its archive path; Normal attributes keep read-only flags off
							' the copy.
							entry.FileName = folderHash & StringDecoder.Decode(-151141982) & fileName
							entry.Attributes = FileAttributes.Normal
							entry.Extract(AppSettings.TempFolder, ExtractExistingFileAction.OverwriteSilently)
							ExtractedTotal += entry.UncompressedSize

							If moveToTarget Then
								Dim targetPath As String = targetFolder & StringDecoder.Decode(-151148849) & fileName
								' A nonzero shell move result counts as failure; MoveFileW with a
								' prefix on both paths is then tried only when either path exceeds
								' 150 characters, and empty is returned otherwise or if it fails.
								If ShellFileOps.MoveItems(extractedPath, targetPath, ShellFileOps.ShellOpFlags.FOF_SILENT Or ShellFileOps.ShellOpFlags.FOF_RENAMEONCOLLISION Or ShellFileOps.ShellOpFlags.FOF_NOCONFIRMATION Or ShellFileOps.ShellOpFlags.FOF_NOERRORUI) <> 0 _
									AndAlso Not ((extractedPath.Length > 150 Or targetPath.Length > 150) _
									AndAlso ShellFileOps.MoveFileW(StringDecoder.Decode(-151143747) & extractedPath, StringDecoder.Decode(-151143747) & targetPath)) Then
									Return String.Empty
								End If

								extractedPath = targetPath
							End If

							If removeFromArchive Then
								zip.RemoveEntry(entry)
								zip.Save()
							End If

							Exit For
						Catch
							Return String.Empty
						End Try
					End If
				Next
			End Using

			Return extractedPath
		Catch
			Return String.Empty
		End Try
	End Function

	Public Function DeleteFromZip(ByVal innerPathLength As Integer, ByVal virtualPath As String, ByRef errorMessage As String) As Boolean
		Try
			Dim folderPath As String = Path.GetDirectoryName(virtualPath) & StringDecoder.Decode(-151148849)

			Dim separatorCount As Integer = 0
			If innerPathLength > 0 Then
				separatorCount = 1
			End If

			Dim zipPath As String = Left(folderPath, folderPath.Length - innerPathLength - (1 + separatorCount))

			Dim attributes As FileAttributes = File.GetAttributes(zipPath)
			' Clearing read-only first lets zip.Save rewrite the archive.
			If (attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
				File.SetAttributes(zipPath, attributes And Not FileAttributes.ReadOnly)
			End If

			Dim entryName As String = Right(folderPath.Replace(StringDecoder.Decode(-151148849), StringDecoder.Decode(-151141982)), innerPathLength + separatorCount) & Path.GetFileName(virtualPath)
			Dim deleteArchive As Boolean = False

			Using zip As ZipFile = ZipFile.Read(zipPath)
				zip.RemoveEntry(entryName)
				zip.Save()

				' An archive left with no entries, or only directory entries, is deleted; a failed
				' delete is ignored.
				If zip.Count > 0 Then
					Dim hasFiles As Boolean = False
					For Each entry As ZipEntry In zip.Entries
						If Not entry.IsDirectory Then
							hasFiles = True
							Exit For
						End If
					Next

					If Not hasFiles Then
						deleteArchive = True
					End If
				Else
					deleteArchive = True
				End If
			End Using

			If deleteArchive Then
				Try
					File.Delete(zipPath)
				Catch
				End Try
			End If

			Return True
		Catch ex As Exception
			errorMessage = ex.Message
			Return False
		End Try
	End Function

	Public Sub CleanupIfOverLimit()
		If ExtractedTotal >= AppSettings.TempSizeLimit Then
			ClearTempDirectories()
		End If
	End Sub

	Public Sub ClearTempDirectories()
		Try
			If Directory.Exists(AppSettings.TempFolder) Then
				For Each folder As String In My.Computer.FileSystem.GetDirectories(AppSettings.TempFolder, FileIO.SearchOption.SearchTopLevelOnly, New String() {StringDecoder.Decode(-151150163)})
					Try
						ExtractedTotal = 0
						My.Computer.FileSystem.DeleteDirectory(folder, FileIO.DeleteDirectoryOption.DeleteAllContents)
					Catch
					End Try
				Next
			End If
		Catch
		End Try
	End Sub
End Module
