' Rebuilds the result list's columns, image lists, virtual data source, check handling and
' grouping from a set of scan options, and provides helpers that render square thumbnails.
' ConfigureFileList saves the current column widths, clears the columns, adds a fixed set of
' columns plus optional ones, and passes flags for the optional groups to the FileListSource it
' installs. Two module fields cache one group lookup; the group column's image getter reads them
' and the check-state putter resets them. Each of the three thumbnail loaders gets a bitmap in its
' own way, passes it to createThumbnail2, and falls back to ImageResources.Image037 on failure.
Imports BrightIdeasSoftware
Imports System.Data.SQLite

Partial Module FileListColumns

    ''' <summary>
    ''' Cache for the group column's image getter: the group index last queried and whether that
    ''' query returned a row. The check-state putter sets the index back to 0, so the next lookup
    ''' runs the query again.
    ''' </summary>
    Private lastProcessedId As Integer
    Private lastProcessedResult As Boolean

    ''' <summary>
    ''' Builds the whole list configuration for one set of options; any exception stops setup at the
    ''' failing step and is reported in a message box.
    ''' </summary>
    Public Sub ConfigureFileList(options As Import.ScanOptions)
        Dim column As OLVColumn
        Dim fileList As VirtualObjectListView
        Dim images As ImageListHolder
        ' Record which optional column groups were added; together with showGroups they are handed
        ' to the FileListSource constructor.
        Dim showHash, showAudio, showImageSize, showHardLink, showGroups As Boolean
        Try
            ' The wait cursor and status text stay in place during setup; both are reset after the
            ' Try block, whether setup succeeded or failed.
            AppContext.Forms.MainForm.Cursor = Cursors.WaitCursor
            AppContext.Forms.MainForm.StatusLabel().Text = AppSettings.Translate(182, String.Empty, String.Empty)
            showHash = False
            showAudio = False
            showImageSize = False
            showHardLink = False
            ' Makes sure the list has image lists, then registers images under decoded keys; the
            ' image getters below look images up by these same keys.
            images = New ImageListHolder(AppContext.Forms.MainForm.ResultsListView())
            images.SmallImages().Add(StringDecoder.Decode(-151170321), ImageResources.Image047)
            images.SmallImages().Add(StringDecoder.Decode(-151170397), ImageResources.Image148)
            images.SmallImages().Add(StringDecoder.Decode(-151170532), ImageResources.Image090)
            images.LargeImages().Add(StringDecoder.Decode(-151170370), ImageResources.Image037)
            images.LargeImages().Add(StringDecoder.Decode(-151170420), ImageResources.Image004)
            fileList = AppContext.Forms.MainForm.ResultsListView()
            ' Saves the widths of the columns now shown, indexed by each column's Tag, before the
            ' columns are cleared, so a rebuild keeps widths the user adjusted.
            If fileList.AllColumns.Count > 0 Then
                For Each column In fileList.AllColumns
                    AppSettings.ColumnWidths(CInt(column.Tag)) = column.Width
                Next
            End If
            fileList.Reset()
            If AppContext.Forms.MainForm.IsFullyExpanded Then
                fileList.View = View.LargeIcon
            End If
            fileList.Font = AppSettings.ListFont
            fileList.UseCellFormatEvents = True
            fileList.ShowHeaderInAllViews = False
            fileList.ShowItemToolTips = AppSettings.ShowToolTips
            fileList.HasCollapsibleGroups = False
            fileList.ShowItemCountOnGroups = True
            fileList.ShowSortIndicators = True
            fileList.OwnerDraw = True
            fileList.AllColumns.Clear()

            ' Every column's Tag holds its ColumnKey, and the width loops cast that Tag to Integer
            ' to index AppSettings.ColumnWidths, so each column needs its own key or columns would
            ' share one stored width.
            column = New OLVColumn(AppSettings.Translate(55, String.Empty, String.Empty), StringDecoder.Decode(-151144448))
            column.Tag = AppSettings.ColumnKey.File
            fileList.AllColumns.Add(column)
            ' Rows with Kind -1 get no image. In fully expanded mode the lookup key is folder plus
            ' file name, and check state and ZipIndex are passed along; otherwise only the file
            ' name is used.
            column.ImageGetter = Function(rowObject As Object) As Object
                                     Dim entry As MediaEntry = DirectCast(rowObject, MediaEntry)
                                     If entry.Kind = -1 Then
                                         Return Nothing
                                     ElseIf AppContext.Forms.MainForm.IsFullyExpanded Then
                                         Return images.GetImageIndex(entry.folder_name & entry.filename, entry.IsChecked, entry.ZipIndex)
                                     Else
                                         Return images.GetImageIndex(entry.filename)
                                     End If
                                 End Function

            column = New OLVColumn(AppSettings.Translate(56, String.Empty, String.Empty), StringDecoder.Decode(-151144386))
            column.Tag = AppSettings.ColumnKey.Path
            column.IsEditable = False
            fileList.AllColumns.Add(column)
            ' Picks the path icon in priority order: Kind -1 gives none, then protected entries,
            ' then entries with ZipIndex -1, then all others.
            column.ImageGetter = Function(rowObject As Object) As Object
                                     If DirectCast(rowObject, MediaEntry).Kind = -1 Then
                                         Return Nothing
                                     ElseIf DirectCast(rowObject, MediaEntry).isprotected Then
                                         Return images.GetImageIndex(StringDecoder.Decode(-151170532))
                                     ElseIf DirectCast(rowObject, MediaEntry).ZipIndex = -1 Then
                                         Return images.GetImageIndex(StringDecoder.Decode(-151170321))
                                     Else
                                         Return images.GetImageIndex(StringDecoder.Decode(-151135317))
                                     End If
                                 End Function

            column = New OLVColumn(AppSettings.Translate(61, String.Empty, String.Empty), StringDecoder.Decode(-151143117))
            column.Tag = AppSettings.ColumnKey.Group
            column.IsEditable = False
            fileList.AllColumns.Add(column)
            ' Only checked rows can get an image here: if the database query for the row's group
            ' returns no row, the image registered under the second small key is shown. Every
            ' other case returns -1.
            column.ImageGetter = Function(rowObject As Object) As Object
                                     Dim vFile As MediaEntry = DirectCast(rowObject, MediaEntry)
                                     Dim result As Boolean
                                     If vFile.IsChecked Then
                                         ' Rows of the same group that are drawn one after another
                                         ' reuse the cached result, so the query runs only when
                                         ' the group index changes.
                                         If lastProcessedId <> vFile.GroupIndex Then
                                             Using _cmd As SQLiteCommand = Database.MainConnection.CreateCommand()
                                                 ' The SQL text is the group index placed between two
                                                 ' decoded fragments; only whether Read finds a first
                                                 ' row is used.
                                                 _cmd.CommandText = StringDecoder.Decode(-151170305) & CStr(vFile.GroupIndex) & StringDecoder.Decode(-151158820)
                                                 Using _reader As SQLiteDataReader = _cmd.ExecuteReader(CommandBehavior.SingleRow)
                                                     result = _reader.Read()
                                                 End Using
                                                 ' The cache is updated only after the reader closes,
                                                 ' so a query that throws leaves the previous cached
                                                 ' values in place.
                                                 lastProcessedResult = result
                                                 lastProcessedId = vFile.GroupIndex
                                             End Using
                                         Else
                                             result = lastProcessedResult
                                         End If
                                         If Not result Then
                                             Return images.GetImageIndex(StringDecoder.Decode(-151170397))
                                         End If
                                     End If
                                     Return -1
                                 End Function

            ' The Size, DateC, DateM and Type columns are always added and are read-only.
            column = New OLVColumn(AppSettings.Translate(57, String.Empty, String.Empty), StringDecoder.Decode(-151144411))
            column.Tag = AppSettings.ColumnKey.Size
            column.IsEditable = False
            fileList.AllColumns.Add(column)
            column = New OLVColumn(AppSettings.Translate(221, String.Empty, String.Empty), StringDecoder.Decode(-151178619))
            column.Tag = AppSettings.ColumnKey.DateC
            column.IsEditable = False
            fileList.AllColumns.Add(column)
            column = New OLVColumn(AppSettings.Translate(58, String.Empty, String.Empty), StringDecoder.Decode(-151178607))
            column.Tag = AppSettings.ColumnKey.DateM
            column.IsEditable = False
            fileList.AllColumns.Add(column)
            column = New OLVColumn(AppSettings.Translate(59, String.Empty, String.Empty), StringDecoder.Decode(-151148753))
            column.Tag = AppSettings.ColumnKey.Type
            column.IsEditable = False
            fileList.AllColumns.Add(column)

            ' And binds tighter than Or in VB, so this reads UseByteHash Or UseImageHash Or
            ' (UseAudioHash And AudioHashLevel > 0). For example, with audio hashing alone and
            ' level 0 no hash column is added; at level 2 one is added.
            If options.UseByteHash Or options.UseImageHash Or options.UseAudioHash And AppSettings.AudioHashLevel > 0 Then
                column = New OLVColumn(AppSettings.Translate(60, String.Empty, String.Empty), StringDecoder.Decode(-151144383))
                ' The header gets one suffix for each enabled hash kind, placed between decoded
                ' delimiters; with byte and image hashing both on, both suffixes are appended,
                ' byte first.
                If options.UseByteHash Then
                    column.Text &= StringDecoder.Decode(-151141647) & AppSettings.Translate(211, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
                End If
                If options.UseImageHash Then
                    column.Text &= StringDecoder.Decode(-151141647) & AppSettings.Translate(212, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
                End If
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                ' The Tag is set after Add, which is enough because the Tag is first read in the
                ' width loop at the end.
                column.Tag = AppSettings.ColumnKey.Hash
                showHash = True
            End If

            ' Audio tags add six read-only columns: Artist, Title, Album, TrackLength, BitRate and
            ' SampleRate.
            If options.UseAudioTags Then
                column = New OLVColumn(AppSettings.Translate(63, String.Empty, String.Empty), StringDecoder.Decode(-151139920))
                column.Tag = AppSettings.ColumnKey.Artist
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(64, String.Empty, String.Empty), StringDecoder.Decode(-151139933))
                column.Tag = AppSettings.ColumnKey.Title
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(65, String.Empty, String.Empty), StringDecoder.Decode(-151139886))
                column.Tag = AppSettings.ColumnKey.Album
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(66, String.Empty, String.Empty), StringDecoder.Decode(-151139968))
                column.Tag = AppSettings.ColumnKey.TrackLength
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(67, String.Empty, String.Empty), StringDecoder.Decode(-151139950))
                column.Tag = AppSettings.ColumnKey.BitRate
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(68, String.Empty, String.Empty), StringDecoder.Decode(-151140251))
                column.Tag = AppSettings.ColumnKey.SampleRate
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                showAudio = True
            End If

            ' A custom column appears only when its header text is non-empty, and that text is
            ' used as the header as it stands. In VB a Nothing string compares equal to
            ' String.Empty, so an unset name also skips the column.
            If options.CustomColumn1 <> String.Empty Then
                column = New OLVColumn(options.CustomColumn1, StringDecoder.Decode(-151140258))
                column.Tag = AppSettings.ColumnKey.Cust1
                column.IsEditable = False
                fileList.AllColumns.Add(column)
            End If
            If options.CustomColumn2 <> String.Empty Then
                column = New OLVColumn(options.CustomColumn2, StringDecoder.Decode(-151140310))
                column.Tag = AppSettings.ColumnKey.Cust2
                column.IsEditable = False
                fileList.AllColumns.Add(column)
            End If
            If options.CustomColumn3 <> String.Empty Then
                column = New OLVColumn(options.CustomColumn3, StringDecoder.Decode(-151140314))
                column.Tag = AppSettings.ColumnKey.Cust3
                column.IsEditable = False
                fileList.AllColumns.Add(column)
            End If

            ' The hard-link column needs both the scan option and the global NoHardLinkCheck
            ' setting turned off.
            If options.CheckHardLinks And Not AppSettings.NoHardLinkCheck Then
                column = New OLVColumn(AppSettings.Translate(62, String.Empty, String.Empty), StringDecoder.Decode(-151143024))
                column.Tag = AppSettings.ColumnKey.HardLink
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                showHardLink = True
            End If

            ' Width and height columns are added only in image mode without image hashing.
            If options.ImageMode And Not options.UseImageHash Then
                column = New OLVColumn(AppSettings.Translate(189, String.Empty, String.Empty), StringDecoder.Decode(-151140233))
                column.Tag = AppSettings.ColumnKey.ImageWidth
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                column = New OLVColumn(AppSettings.Translate(190, String.Empty, String.Empty), StringDecoder.Decode(-151140285))
                column.Tag = AppSettings.ColumnKey.ImageHeight
                column.IsEditable = False
                fileList.AllColumns.Add(column)
                showImageSize = True
            End If

            ' A stored width of 0 counts as unset and is replaced, and saved, with the default for
            ' that key. For example, a newly added Artist column with no saved width takes
            ' DefaultColumnWidths at the Artist index.
            For Each column In fileList.AllColumns
                If AppSettings.ColumnWidths(CInt(column.Tag)) = 0 Then
                    AppSettings.ColumnWidths(CInt(column.Tag)) = AppSettings.DefaultColumnWidths(CInt(column.Tag))
                End If
                column.Width = AppSettings.ColumnWidths(CInt(column.Tag))
            Next

            ' ListViewMode 0 to 3 selects details, small icons, large icons or tile view; any
            ' other value leaves the view as it was set above.
            Select Case AppSettings.ListViewMode
                Case 0
                    AppContext.Forms.MainForm.ShowDetailsView()
                Case 1
                    AppContext.Forms.MainForm.ShowSmallIconsView()
                Case 2
                    AppContext.Forms.MainForm.ShowLargeIconsView()
                Case 3
                    AppContext.Forms.MainForm.ShowTileView()
            End Select
            AppContext.Forms.MainForm.SetTooltipEnabled(AppSettings.ShowToolTips)
            fileList = Nothing

            ' Grouping is on when the form reports it enabled; otherwise the group check box
            ' decides.
            If AppContext.Forms.MainForm.GroupingEnabled Then
                showGroups = True
            Else
                showGroups = AppContext.Forms.MainForm.GroupCheckBox().Checked
            End If

            ' targetList and sourceList come from the same ResultsListView accessor. The data
            ' source is built over that list, stored on the form as objectListView, and then
            ' installed as the list's virtual data source.
            Dim targetList As VirtualObjectListView = AppContext.Forms.MainForm.ResultsListView()
            Dim form As MainForm = AppContext.Forms.MainForm
            Dim sourceList As VirtualObjectListView = form.ResultsListView()
            Dim dataSource As New FileListSource(sourceList, showHash, showAudio, showImageSize, showHardLink, showGroups)
            form.objectListView = sourceList
            targetList.VirtualListDataSource = dataSource

            ' Check boxes read their state from the decoded aspect name; the putter below decides
            ' which state is actually stored and returned.
            AppContext.Forms.MainForm.ResultsListView().CheckedAspectName = StringDecoder.Decode(-151178491)
            AppContext.Forms.MainForm.ResultsListView().BooleanCheckStatePutter =
                Function(rowObject As Object, isChecked As Boolean) As Boolean
                    ' The returned value is the state the list keeps. A protected entry returns
                    ' the opposite of the requested state, so its box does not change.
                    Dim newValue As Boolean
                    Dim entry As MediaEntry = DirectCast(rowObject, MediaEntry)
                    If Not entry.isprotected Then
                        entry.IsChecked = isChecked
                        ' Resetting the cached group index makes the group column query the
                        ' database again after any check change.
                        lastProcessedId = 0
                        DirectCast(AppContext.Forms.MainForm.ResultsListView().VirtualListDataSource, FileListSource).SetChecked(entry.Id, isChecked)
                        ' Selection mode counts into the Secondary totals and every other mode
                        ' into the Primary totals. For example, checking a 2048-byte file outside
                        ' Selection mode raises PrimaryCount by 1 and PrimarySize by 2048;
                        ' unchecking it undoes both.
                        If AppContext.Forms.MainForm.CurrentMode = MainForm.ViewMode.Selection Then
                            If isChecked Then
                                AppContext.Forms.MainForm.SecondaryCount += 1
                                AppContext.Forms.MainForm.SecondarySize += entry.SizeBytes
                            Else
                                AppContext.Forms.MainForm.SecondaryCount -= 1
                                AppContext.Forms.MainForm.SecondarySize -= entry.SizeBytes
                            End If
                        ElseIf isChecked Then
                            AppContext.Forms.MainForm.PrimaryCount += 1
                            AppContext.Forms.MainForm.PrimarySize += entry.SizeBytes
                        Else
                            AppContext.Forms.MainForm.PrimaryCount -= 1
                            AppContext.Forms.MainForm.PrimarySize -= entry.SizeBytes
                        End If
                        AppContext.Forms.MainForm.UpdateMarkedCounts(False, False)
                        newValue = isChecked
                    Else
                        newValue = Not isChecked
                    End If
                    Return newValue
                End Function
            ' Grouping goes through a VirtualGroupProvider over the same FileListSource, cast back
            ' from the list's VirtualListDataSource.
            AppContext.Forms.MainForm.ResultsListView().GroupingStrategy = New VirtualGroupProvider(DirectCast(AppContext.Forms.MainForm.ResultsListView().VirtualListDataSource, FileListSource))
            AppContext.Forms.MainForm.AutoRefresh = True
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151170401) & ex.Message)
        End Try
        AppContext.Forms.MainForm.Cursor = Cursors.Default
        AppContext.Forms.MainForm.StatusLabel().Text = AppSettings.Translate(5, String.Empty, String.Empty)
    End Sub

    'create thumbnail img and add folder icon
    Public Function LoadThumbnail(path As String, isReadOnly As Boolean, withFolderIcon As Boolean) As Image
        ' TryLoadBitmap fills bitthumb by reference. If it stays Nothing, or anything throws,
        ' Image037 is returned. The source is disposed after the call because createThumbnail2
        ' draws it into a separate bitmap.
        Try
            Dim bitthumb As Bitmap = Nothing
            Dim dbimage As New ImageLoader2
            dbimage.TryLoadBitmap(path, bitthumb)
            If Not bitthumb Is Nothing Then
                Dim thumb As Image = createThumbnail2(bitthumb, AppInfo.BufferSize, isReadOnly, False, withFolderIcon)
                bitthumb.Dispose()
                Return thumb
            End If
            Return ImageResources.Image037
        Catch
            Return ImageResources.Image037
        End Try
    End Function

    ''' <summary>
    ''' Loads through the native GDI+ loader. A result that is not a Bitmap makes DirectCast throw,
    ''' which lands in the fallback. Using disposes the source after createThumbnail2 has drawn it.
    ''' </summary>
    Public Function LoadBitmapThumbnail(path As String, isReadOnly As Boolean, withFolderIcon As Boolean) As Image
        Try
            Using bm As Bitmap = DirectCast(ImageLoader.GdiPlusNative.LoadImageFromFile(path), Bitmap)
                If Not bm Is Nothing Then
                    Return createThumbnail2(bm, AppInfo.BufferSize, isReadOnly, False, withFolderIcon)
                End If
                Return ImageResources.Image037
            End Using
        Catch
            Return ImageResources.Image037
        End Try
    End Function

    ''' <summary>
    ''' Uses the file's icon rather than its contents. Passing True for isDisposable makes
    ''' createThumbnail2 paint Image037 as the background and draw the icon directly on top.
    ''' </summary>
    Public Function LoadThumbnailFromSource(path As String, isReadOnly As Boolean, withFolderIcon As Boolean) As Image
        Try
            Using ico As Icon = NativeFileApi.GetFileIcon(path, False, True)
                Using iconBitmap As Bitmap = ico.ToBitmap
                    Return createThumbnail2(iconBitmap, AppInfo.BufferSize, isReadOnly, True, withFolderIcon)
                End Using
            End Using
        Catch
            Return ImageResources.Image037
        End Try
    End Function

    ''' <summary>
    ''' Returns a new p_size square bitmap with the source centred. A source larger than p_size on
    ''' either side is scaled by the larger of its two ratios, keeping its aspect; a smaller one
    ''' keeps its own size. For example, at 128 a 256x64 source gets ratio 2 and is drawn at 128x32
    ''' at (0, 48), while a 100x50 source is drawn at (14, 39).
    ''' </summary>
    Private Function createThumbnail2(p_bitmap As Bitmap, p_size As Single, isReadOnly As Boolean, isDisposable As Boolean, withFolderIcon As Boolean) As Bitmap
        Try

            Dim baseImg As Bitmap = New Bitmap(CInt(p_size), CInt(p_size))
            Using g As Graphics = Graphics.FromImage(CType(baseImg, Image))
                Dim _ratio As Single
                Dim _pos As PointF
                Dim _size As SizeF
                If p_bitmap.Width > p_size Or p_bitmap.Height > p_size Then
                    _ratio = Math.Max(p_bitmap.Width / p_size, p_bitmap.Height / p_size)
                    _pos = New PointF(p_size / 2 - p_bitmap.Width / _ratio / 2, p_size / 2 - p_bitmap.Height / _ratio / 2)
                    _size = New SizeF(p_bitmap.Width / _ratio, p_bitmap.Height / _ratio)
                Else
                    _pos = New PointF(p_size / 2 - p_bitmap.Width / 2, p_size / 2 - p_bitmap.Height / 2)
                    _size = New SizeF(p_bitmap.Width, p_bitmap.Height)
                End If
                ' In the other branch, GetThumbnailImage produces a square image that DrawImage
                ' then scales into the aspect-preserving rectangle. Its abort callback is required
                ' by that API and always returns False here.
                If isDisposable Then
                    g.DrawImage(ImageResources.Image037, New RectangleF(0, 0, p_size, p_size))
                    g.DrawImage(p_bitmap, New RectangleF(_pos, _size))
                Else
                    Using thumbImg As Image = p_bitmap.GetThumbnailImage(p_size, p_size, Function() False, IntPtr.Zero)
                        g.DrawImage(thumbImg, New RectangleF(_pos, _size))
                    End Using
                End If
                ' The read-only overlay covers the whole square. The folder overlay fills a 33x16
                ' strip at the top right, for example x from 95 to 128 at size 128.
                If isReadOnly Then g.DrawImage(ImageResources.Image004, New RectangleF(0, 0, p_size, p_size))

                If withFolderIcon Then g.DrawImage(ImageResources.Image154, New RectangleF(p_size - 33, 0, 33, 16))

            End Using
            Return baseImg
        Catch
            Return ImageResources.Image037
        End Try

    End Function

    Partial Public NotInheritable Class ImageListHolder
        Protected Tree As TreeView
        ''' <summary>
        ''' The list whose image collections SmallImages and LargeImages return; it is set only by
        ''' the public constructor.
        ''' </summary>
        Protected View As ListView

        ''' <summary>
        ''' Being private, this constructor makes callers pass a list, so View is always set.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Creates only the image lists that are missing, so existing lists and their images are
        ''' kept across repeated ConfigureFileList calls. The large list's BufferSize square matches
        ''' the size createThumbnail2 draws.
        ''' </summary>
        Public Sub New(listView As ListView)
            If listView.SmallImageList Is Nothing Then
                listView.SmallImageList = New ImageList()
                listView.SmallImageList.ColorDepth = ColorDepth.Depth32Bit
                listView.SmallImageList.ImageSize = New Size(16, 16)
            End If
            If listView.LargeImageList Is Nothing Then
                listView.LargeImageList = New ImageList()
                listView.LargeImageList.ColorDepth = ColorDepth.Depth32Bit
                listView.LargeImageList.ImageSize = New Size(AppInfo.BufferSize, AppInfo.BufferSize)
            End If
            View = listView
        End Sub

        Public Function SmallImages() As ImageList.ImageCollection
            Return View.SmallImageList.Images
        End Function

        Public Function LargeImages() As ImageList.ImageCollection
            Return View.LargeImageList.Images
        End Function
    End Class

End Module
