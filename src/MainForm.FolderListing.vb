' Builds the list-view rows for one folder of a scan from the SQLite results, scans and fileitem
' tables, and from either a real directory or a zip archive. Result rows for the scan id are first
' split into keeper and delete name lists. The scans row then decides whether a parent row is
' added and whether FolderPath is read as a path inside an archive. Archive-directory rows from
' fileitem come next, followed by one row per file. Each file row is coloured and given an icon by
' which list its name is in, and matched sizes are summed into DeleteSize.
Imports System.Data.SQLite
Imports System.IO
Imports Ionic.Zip

Partial Public Class MainForm
    Inherits Form

    Partial Friend NotInheritable Class ListingContext

        Friend Function BuildItems() As Import.ListingResult
            Dim result As Import.ListingResult
            Dim ignoredSize As Decimal = 0
            result.Items = New List(Of ListViewItem)

            ' Matching below uses Contains on each entry's bare file name, so a stored filename
            ' must equal that name exactly, case included.
            Dim deleteFiles As New List(Of String)
            Dim keeperFiles As New List(Of String)

            Dim command As SQLiteCommand
            Dim resultReader As SQLiteDataReader

            'check to see what files to save/delete and keep track of the best items
            command = Database.MainConnection.CreateCommand
            command.CommandText = "select filename, keeper from results where scanid = @scanid"
            command.Parameters.AddWithValue("@scanid", Request.Source.ScanId)
            resultReader = command.ExecuteReader
            Using resultReader
                Do While resultReader.Read
                    ' The keeper column alone decides the list, so each filename goes to exactly
                    ' one of the two.
                    If resultReader.Item(1) Then
                        keeperFiles.Add(resultReader.Item(0))
                    Else
                        deleteFiles.Add(resultReader.Item(0))
                    End If
                Loop
                resultReader.Close()
            End Using
            command.Dispose()

            ' This command is reused for the fileitem query after its parameters are cleared, and
            ' is disposed only at the end of the method.
            command = Database.MainConnection.CreateCommand
            command.CommandText = "select filenameid, bestitemid from scans where scanid = @scanid"
            command.Parameters.AddWithValue("@scanid", Request.Source.ScanId)
            Dim archivePathDepth As Integer
            Dim parentId As Integer
            Using scanReader As SQLiteDataReader = command.ExecuteReader
                scanReader.Read()
                ' bestitemid is used as the character length of the inner-folder part of
                ' FolderPath, and -1 means FolderPath is a plain directory; filenameid above -1
                ' adds the parent row.
                archivePathDepth = CInt(scanReader.Item("bestitemid"))
                parentId = CInt(scanReader.Item("filenameid"))
                scanReader.Close()
            End Using

            If parentId > -1 Then
                Dim item As ListViewItem = New ListViewItem("[PARENT]")
                item.SubItems.Add(String.Empty)
                item.Name = "parentarchive"
                ' Subitem 1's Tag holds the raw byte count behind the formatted text; rows that
                ' are not files carry 0.
                item.SubItems.Item(1).Tag = 0
                item.ImageKey = "icon_archive"
                result.Items.Add(item)
            End If

            Dim hasArchiveItems As Boolean = False
            command.CommandText = "select filename, size, itemid from fileitem where scanid = @scanid"
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@scanid", Request.Source.ScanId)
            Using itemReader As SQLiteDataReader = command.ExecuteReader
                Do While itemReader.Read
                    ' Name keeps the full fileitem filename, while the label shows only the parent
                    ' folder name returned by AppUtils.
                    Dim item As ListViewItem = New ListViewItem("[ARCHIVE DIR] " & AppUtils.GetParentFolderName(CStr(itemReader.Item("filename"))))
                    item.SubItems.Add(String.Empty)
                    item.Name = (itemReader.Item("filename")).ToString
                    item.SubItems.Item(1).Tag = 0
                    ' Both branches set the same icon; an itemid above -1 only sets
                    ' hasArchiveItems, which the directory branch reads.
                    If CInt(itemReader.Item("itemid")) > -1 Then
                        item.ImageKey = "icon_archive"
                        hasArchiveItems = True
                    Else
                        item.ImageKey = "icon_archive"
                    End If
                    result.Items.Add(item)
                Loop
                itemReader.Close()
            End Using

            If archivePathDepth > -1 Then
                Dim separatorLength As Integer = 0
                If archivePathDepth > 0 Then separatorLength = 1
                ' With FolderPath "C:\a.zip\dir\" (13 chars) and depth 3, the separator adds 1, so
                ' archiveFile is the left 13-3-2=8 chars, "C:\a.zip", and innerFolder is the right
                ' 4, "dir\". With depth 0 only the trailing character is dropped and innerFolder
                ' is empty, meaning the archive root.
                Dim archiveFile As String = Strings.Left(FolderPath, FolderPath.Length - archivePathDepth - (1 + separatorLength))
                Dim innerFolder As String = Strings.Right(FolderPath, archivePathDepth + separatorLength)

                Using archive As ZipFile = ZipFile.Read(archiveFile)
                    For Each entry As ZipEntry In archive
                        Dim entryFolder As String = Path.GetDirectoryName(entry.FileName)
                        ' The trailing backslash makes entryFolder match innerFolder's form, as in
                        ' "dir\"; at the root both stay empty.
                        If innerFolder <> String.Empty Then
                            entryFolder = String.Concat(entryFolder, "\")
                        End If
                        ' The names are compared as plain text.
                        If entryFolder = innerFolder Then
                            Dim entryName As String = Path.GetFileName(entry.FileName)
                            ' Directory entries have no file part, so they give an empty name and
                            ' are skipped.
                            If entryName <> String.Empty Then
                                Dim item As ListViewItem = New ListViewItem(entryName)
                                item.SubItems.Add(AppUtils.FormatByteSize(entry.UncompressedSize))
                                item.SubItems(1).Tag = entry.UncompressedSize

                                If deleteFiles.Contains(entryName) Then
                                    result.DeleteSize += entry.UncompressedSize
                                    item.ImageKey = "icon_delete"
                                ElseIf keeperFiles.Contains(entryName) Then
                                    item.Font = AppSettings.BoldFont
                                    item.ForeColor = Color.IndianRed
                                    result.DeleteSize += entry.UncompressedSize
                                    item.ImageKey = "icon_delete"
                                Else
                                    item.ForeColor = Color.Gray
                                    ignoredSize += entry.UncompressedSize
                                    item.ImageKey = "icon_ignore"
                                End If
                                result.Items.Add(item)
                            End If
                        End If
                    Next
                End Using

            Else
                Dim folder As New DirectoryInfo(FolderPath)
                ' Only the top level of FolderPath is listed; subfolders are not read.
                Dim files As FileInfo() = folder.GetFiles("*.*", SearchOption.TopDirectoryOnly)
                Dim index As Integer

                For index = 0 To files.Length - 1

                    ' When an archive item with itemid above -1 was listed, files whose
                    ' AppUtils.GetExtension value lowercases to "video_ts.ifo" are left out.
                    If AppUtils.GetExtension(files(index).Name).ToLower = "video_ts.ifo" And hasArchiveItems = True Then
                        Continue For
                    End If

                    Dim item As ListViewItem = New ListViewItem(files(index).Name)
                    item.SubItems.Add(AppUtils.FormatByteSize(files(index).Length))
                    item.SubItems(1).Tag = files(index).Length

                    ' This uses the same three-way classification as the archive branch, with
                    ' FileInfo.Length as the size.
                    If deleteFiles.Contains(files(index).Name) Then
                        result.DeleteSize += files(index).Length
                        item.ImageKey = "icon_delete"
                    ElseIf keeperFiles.Contains(files(index).Name) Then
                        item.Font = AppSettings.BoldFont
                        item.ForeColor = Color.IndianRed
                        result.DeleteSize += files(index).Length
                        item.ImageKey = "icon_delete"
                    Else
                        item.ForeColor = Color.Gray
                        ignoredSize += files(index).Length
                        item.ImageKey = "icon_ignore"
                    End If

                    result.Items.Add(item)
                Next
            End If

            ' Disposes the command shared by the scans and fileitem queries.
            command.Dispose()

            Return result

        End Function

    End Class

End Class
