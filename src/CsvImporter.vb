''' <summary>
''' Loads a delimited file that the user picks into the main file list, and replaces whatever the
''' list and AppSettings held before. The file is read twice: a StreamReader only counts its lines
''' to size the progress bar, then a TextFieldParser turns each row into a ListViewItem. A Base64
''' field at the end of each row fills the shared AppSettings file and folder arrays by index. The
''' rows are collected first and added to the list in one batch, after which the form switches to
''' the results view and the totals are recomputed.
''' </summary>
Module CsvImporter
	Public Sub ImportCsvFile()
		Dim strFile As String = String.Empty
		Dim lviItem As ListViewItem
		Dim lstItems As New ArrayList
		Dim strFilter As String
		Dim intCol, intLines As Integer
		Dim tfpParser As FileIO.TextFieldParser = Nothing
		Dim strFields() As String
		Dim strField As String
		Dim intRead As Integer
		Dim bytData() As Byte
		Dim intGroup, intFileIdx, intFolder As Integer
		Dim strInfo As String
		Dim strInfoParts() As String
		Dim intMaxFile As Integer
		Dim strColumns() As String
		Dim lviItems() As ListViewItem
		Try
			strFilter = StringTable.GetString(1555994873)
			With frmMain.dlgOpenFile
				.Filter = strFilter
				.FileName = String.Empty
				.CheckFileExists = True
				.CheckPathExists = True
				If .ShowDialog() = DialogResult.Cancel Then
					Exit Sub
				End If
				strFile = .FileName
			End With
			If strFile = String.Empty Then
				Exit Sub
			End If
			frmMain.Cursor = Cursors.WaitCursor
			frmMain.lblStatus.Text = AppSettings.GetText(87, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556012805) & strFile
			frmMain.lvwFiles.Items.Clear()
			frmMain.lvwFiles.Font = AppSettings.ListFont
			frmMain.Refresh()
			AppSettings.ClearData()
			frmMain.ListCheckedCount = 0
			frmMain.ListCheckedSize = 0
			AppSettings.FolderCount = 0
			intLines = 0
			' The lines are counted only to set the progress maximum, and the count includes the
			' discarded first line, so the number of rows read never pushes the progress value
			' past it.
			Using srFile As New IO.StreamReader(strFile)
				Do While srFile.Peek() <> -1
					srFile.ReadLine()
					intLines += 1
				Loop
			End Using
			If intLines > 0 Then
				With frmMain.tspProgress
					.Maximum = intLines
					.Value = 0
					.Visible = True
				End With
				frmMain.lblStatus.Text = AppSettings.GetText(87, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556012805) & strFile
				tfpParser = New FileIO.TextFieldParser(strFile)
				intRead = 0
				tfpParser.TextFieldType = FileIO.FieldType.Delimited
				tfpParser.Delimiters = New String() {StringTable.GetString(1555994752)}
				tfpParser.HasFieldsEnclosedInQuotes = True
				' The first line is dropped before the row loop, so it never becomes a list item.
				tfpParser.ReadLine()
				Do While Not tfpParser.EndOfData
					Try
						strFields = tfpParser.ReadFields()
						' ReDim takes an upper bound, so a 16-field row gives 17 slots. Fields 1
						' through 15 fill columns 0 through 14, shifted by one because field 0
						' holds only the checked flag.
						ReDim strColumns(strFields.Length)
						For intCol = 0 To strFields.Length - 2
							strField = strFields(intCol + 1)
							' Column 2 (field 3) is shown as a formatted size and column 12 (field
							' 13) as a score. A value that CDbl or CSng cannot convert escapes the
							' inner Catch and ends the whole import.
							If intCol = 2 Then
								strColumns(intCol) = AppSettings.FormatSize(CDbl(strField))
							ElseIf intCol = 12 Then
								strColumns(intCol) = Helpers.FormatScore(CSng(strField))
							Else
								strColumns(intCol) = strField
							End If
						Next
						lviItem = New ListViewItem(strColumns)
						lviItem.Checked = CBool(IIf(strFields(0) = StringTable.GetString(1555994666), True, False))
						' The raw fields 3, 13 and 14 are kept in the sub-item Tags, because the
						' shown text of columns 2 and 12 is reformatted.
						lviItem.SubItems(2).Tag = strFields(3)
						lviItem.SubItems(12).Tag = strFields(13)
						lviItem.SubItems(13).Tag = strFields(14)
						intMaxFile = 0
						' The last field is Base64 of an ASCII comma-separated record, read by
						' position: 0 file index, 1 group, 2 folder index, 3 folder link, 4 folder
						' depth, 5 folder attributes. Val turns a non-numeric part into 0.
						bytData = Convert.FromBase64String(strFields(strFields.Length - 1))
						strInfo = System.Text.Encoding.ASCII.GetString(bytData)
						strInfoParts = strInfo.Split(","c)
						' A record with fewer than six parts stops the import without adding any
						' of the rows gathered so far; the Finally block still closes the parser.
						If strInfoParts.Length < 6 Then
							MsgBox(AppSettings.GetText(90, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556014446), MsgBoxStyle.Exclamation)
							frmMain.Cursor = Cursors.Arrow
							Exit Sub
						End If
						intFileIdx = CInt(Val(strInfoParts(0)))
						intGroup = CInt(Val(strInfoParts(1)))
						intFolder = CInt(Val(strInfoParts(2)))
						If intGroup > AppSettings.GroupCount Then
							AppSettings.GroupCount = intGroup
						End If
						If intFileIdx > intMaxFile Then
							intMaxFile = intFileIdx
						End If
						If intFolder > AppSettings.FolderCount Then
							AppSettings.FolderCount = intFolder
						End If
						' The four parallel file arrays grow together with headroom. If FileNames
						' has upper bound 99 and this row's index is 120, all four are resized to
						' upper bound 620, so the following rows rarely need another resize.
						If intMaxFile > UBound(AppSettings.FileNames) Then
							ReDim Preserve AppSettings.FileNames(intMaxFile + 500)
							ReDim Preserve AppSettings.FileFolders(intMaxFile + 500)
							ReDim Preserve AppSettings.FileGroups(intMaxFile + 500)
							ReDim Preserve AppSettings.FileSizes(intMaxFile + 500)
						End If
						If AppSettings.FolderCount > UBound(AppSettings.FolderNames) Then
							ReDim Preserve AppSettings.FolderNames(AppSettings.FolderCount + 100)
							ReDim Preserve AppSettings.FolderAttribs(AppSettings.FolderCount + 100)
							ReDim Preserve AppSettings.FolderDepths(AppSettings.FolderCount + 100)
							ReDim Preserve AppSettings.FolderLinks(AppSettings.FolderCount + 100)
						End If
						AppSettings.FileNames(intFileIdx) = strFields(1)
						AppSettings.FileSizes(intFileIdx) = CDec(strFields(3))
						AppSettings.FileFolders(intFileIdx) = intFolder
						AppSettings.FileGroups(intFileIdx) = intGroup
						AppSettings.FolderNames(intFolder) = strFields(2)
						AppSettings.FolderAttribs(intFolder) = CInt(Val(strInfoParts(5)))
						AppSettings.FolderLinks(intFolder) = CInt(Val(strInfoParts(3)))
						AppSettings.FolderDepths(intFolder) = CInt(Val(strInfoParts(4)))
						If AppSettings.FolderLinks(intFolder) > -1 Then
							lviItem.ImageIndex = 19
						End If
						lviItem.Tag = intFileIdx
						lstItems.Add(lviItem)
						intRead += 1
						' Progress updates at rows 1, 501, 1001 and so on, and DoEvents lets the
						' form repaint during the long loop.
						If intRead Mod 500 = 1 Then
							frmMain.tspProgress.Value = intRead
							Application.DoEvents()
						End If
					Catch exLine As FileIO.MalformedLineException
						Debug.Print(StringTable.GetString(1555994658))
					End Try
				Loop
				If lstItems.Count > 0 Then
					' All items go in with one AddRange while checked-count updates are switched
					' off, and the count is recomputed once further down.
					lviItems = CType(lstItems.ToArray(GetType(ListViewItem)), ListViewItem())
					frmMain.AllowListChkUpdate = False
					frmMain.SuspendLayout()
					frmMain.lvwFiles.Items.AddRange(lviItems)
					frmMain.ResumeLayout()
				End If
				frmMain.SetActiveTab(2)
				SetGroupView(False)
				frmMain.pnlStart.Visible = False
				frmMain.lvwFiles.Visible = True
				frmMain.btnScan.Enabled = False
				frmMain.lblStatus.Text = AppSettings.GetText(88, String.Empty, String.Empty, String.Empty)
				frmMain.ViewAll()
				frmMain.ResetButtons()
				frmMain.Cursor = Cursors.Arrow
				frmMain.AllowListChkUpdate = True
				frmMain.UpdateCheckedCount()
				MessageBox.Show(frmMain, AppSettings.GetText(88, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556014446) & AppSettings.GetText(89, String.Empty, String.Empty, String.Empty), StringTable.GetString(1556014619), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				frmMain.tspProgress.Visible = False
				AppSettings.DataImported = True
			End If
		Catch ex As Exception
			MsgBox(AppSettings.GetText(90, String.Empty, String.Empty, String.Empty) & StringTable.GetString(1556014446) & ex.Message, MsgBoxStyle.Exclamation)
			frmMain.Cursor = Cursors.Arrow
			frmMain.lblStatus.Text = AppSettings.GetText(5, String.Empty, String.Empty, String.Empty)
		Finally
			If tfpParser IsNot Nothing Then
				tfpParser.Close()
			End If
		End Try
	End Sub
End Module
