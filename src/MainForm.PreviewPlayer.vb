' Runs the audio preview panel of the main form. RefreshPreview starts, pauses or resumes playback
' of the one selected result and fills the labels and cover art from its tags. It also arms the
' slide timer, whose ticks keep the track bar and time label in step with the player through
' UpdateProgressDisplay; stopping, closing and scrolling go through that same update. The shared
' _player is only created on the first preview. Further handlers format drive names and group
' headers from a path-keyed DriveInfo cache, switch list tooltips on and off, and load a folder
' listing on a worker thread, while small nested holder classes carry state into callbacks.
Imports System.IO
Imports BrightIdeasSoftware

Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When clickpause is True the pause and resume branches are skipped, so the selected entry is
    ''' reopened even while something is playing; ResumePreviewIfPlaying relies on this to switch
    ''' tracks.
    ''' </summary>
    Private Sub RefreshPreview(clickpause As Boolean)
        Try

            If _player Is Nothing Then _player = New Audio.AudioPlayer

            GetButtonLayout().Visible = True
            If Not GetPlayerPanel().Visible Then
                GetPlayerPanel().Visible = True
                ' Processes pending window messages so the newly shown panel is drawn before the
                ' file is opened and its tags are read.
                Application.DoEvents()
            End If

            ' Pausing also disables the slide timer, which freezes the time label and track bar
            ' until playback resumes.
            If _player.IsPlaying() = True And Not clickpause Then   'PLAYER PLAYING
                GetSlideTimer().Enabled = False
                _player.TogglePause()
                GetZoomOutButton().Image = ImageResources.Image105()

            ElseIf _player.IsPaused() = True And Not clickpause Then 'PLAYER PAUSED

                GetSlideTimer().Enabled = True
                _player.TogglePause()
                GetZoomOutButton().Image = ImageResources.Image104()

            Else    'PLAYER STOPPED
                ' With no selection, or more than one selected item, nothing is opened; only the
                ' panel is shown.
                If ResultsListView().SelectedObjects.Count = 1 Then
                    Dim en As MediaEntry = ResultsListView().SelectedObject
                    If FileScanner.IsMediaFile(en.filename) Then
                        ' No separator is added here, so folder_name must already end in one.
                        Dim path As String = en.folder_name & en.filename
                        If _player.Open(path) = True Then

                            ' Tag reading has its own Try, so a file that plays but whose tags
                            ' cannot be read still plays and simply shows its file name.
                            Try
                                'Load Album Art
                                GetCaptionLabel().Text = String.Empty
                                GetSizeLabel().Text = String.Empty
                                GetDateLabel().Text = String.Empty
                                Using file = TagLib.File.Create(path, TagLib.ReadStyle.Average)

                                    ' The size label is built up step by step from the file name,
                                    ' bitrate, sample rate and track number, then the track count
                                    ' and comment when present.
                                    GetSizeLabel().Text = en.filename & StringDecoder.Decode(-151137323)
                                    GetSizeLabel().Text &= AppSettings.Translate(67, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & CStr(file.Properties.AudioBitrate) & StringDecoder.Decode(-151137323)
                                    GetSizeLabel().Text &= AppSettings.Translate(68, String.Empty, String.Empty) & StringDecoder.Decode(-151136075) & CStr(file.Properties.AudioSampleRate) & StringDecoder.Decode(-151137323)
                                    GetSizeLabel().Text &= StringDecoder.Decode(-151134285) & file.Tag.Track

                                    ' A TrackCount of 0 means the count is unknown, so only the
                                    ' closing separator is appended.
                                    If file.Tag.TrackCount > 0 Then
                                        GetSizeLabel().Text &= StringDecoder.Decode(-151134335) & CStr(file.Tag.TrackCount) & StringDecoder.Decode(-151137323)
                                    Else
                                        GetSizeLabel().Text &= StringDecoder.Decode(-151137323)
                                    End If

                                    If file.Tag.Comment <> String.Empty Then GetSizeLabel().Text &= file.Tag.Comment

                                    ' The artist goes into the date label and the title into the
                                    ' caption. With only a title, for example, the caption gets
                                    ' the title and the date label stays empty; with neither, the
                                    ' file name fills the date label.
                                    If file.Tag.FirstPerformer = String.Empty And file.Tag.Title = String.Empty Then
                                        GetDateLabel().Text = en.filename
                                    Else
                                        If file.Tag.FirstPerformer <> String.Empty Then GetDateLabel().Text = file.Tag.FirstPerformer
                                        If file.Tag.Title <> String.Empty Then GetCaptionLabel().Text = file.Tag.Title
                                    End If

                                    GetMainPicture().Image = CoverArt.GetAlbumArt(file)
                                End Using
                            Catch
                                GetSizeLabel().Text = en.filename
                                GetDateLabel().Text = en.filename
                                GetMainPicture().Image = Nothing
                            End Try


                            GetZoomOutButton().Image = ImageResources.Image104()
                            Dim songlen As Double = _player.GetPosition().TotalSeconds


                            ' The track bar works in whole seconds and CInt rounds, so a length of
                            ' 185.6 s gives a Maximum of 186.
                            GetZoomTrack().Maximum = CInt(_player.GetLength().TotalSeconds)
                            UpdateProgressDisplay()
                            GetRotateButton().Enabled = True
                            ' From here on, OnPlaybackTick keeps the display current.
                            GetSlideTimer().Enabled = True


                        Else
                            ' If the file cannot be opened, the file name and a placeholder image
                            ' are shown and the button keeps the image it shows when stopped.
                            GetSizeLabel().Text = en.filename
                            GetMainPicture().Image = ImageResources.Image018()
                            GetZoomOutButton().Image = ImageResources.Image105()
                        End If
                    End If
                End If

            End If

            GetMainPicture().Visible = GetMainPicture().Image IsNot Nothing

        Catch ex As Exception
            ' Any other error is reported with the exception's message.
            MsgBox(StringDecoder.Decode(-151134309) & ex.Message)
        End Try
    End Sub

    Private Sub OnPlayerStopClick(sender As Object, e As EventArgs) Handles GetRotateButton.Click
        StopPlayback(False)
    End Sub

    ''' <summary>
    ''' Does nothing until a player exists. It rewinds before stopping. With stopstart True the
    ''' player is closed; otherwise it is only stopped and can be reopened. Errors are swallowed.
    ''' </summary>
    Private Sub StopPlayback(stopstart As Boolean)
        Try
            If _player IsNot Nothing Then
                _player.SetPosition(0)
                If stopstart Then _player.Close() Else _player.[Stop]()
                ' Runs after the rewind, so the track bar and label drop back to zero.
                UpdateProgressDisplay()
                GetSlideTimer().Enabled = False

                GetZoomOutButton().Image = ImageResources.Image105()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows position and length, then moves the track bar. A position past Maximum stops playback:
    ''' with Maximum 186, a position of 186.4 s rounds to 186 and is kept, while 187 stops the
    ''' player. That StopPlayback call re-enters this method, but the position is then 0, so the
    ''' recursion ends there. Errors are ignored, including the case where _player is Nothing.
    ''' </summary>
    Private Sub UpdateProgressDisplay()
        Try
            GetNameLabel().Text = AppUtils.FormatDuration(_player.GetPosition(), False) & StringDecoder.Decode(-151134335) & AppUtils.FormatDuration(_player.GetLength(), False)

            Dim newseconds As Integer = CInt(_player.GetPosition().TotalSeconds)
            If newseconds <= GetZoomTrack().Maximum Then
                GetZoomTrack().Value = newseconds
            Else
                StopPlayback(False)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' When the player reports it is no longer playing, the timer is switched off and the player is
    ''' rewound before TogglePause is called and the display refreshed.
    ''' </summary>
    Private Sub OnPlaybackTick(sender As Object, e As EventArgs) Handles GetSlideTimer.Tick
        If Not _player.IsPlaying() Then
            GetSlideTimer().Enabled = False
            _player.SetPosition(0)
            _player.TogglePause()
            GetZoomOutButton().Image = ImageResources.Image105()
            UpdateProgressDisplay()
        Else
            UpdateProgressDisplay()
        End If
    End Sub

    Private Sub OnProgressScroll(sender As Object, e As EventArgs) Handles GetZoomTrack.Scroll
        ' The track bar value is in whole seconds, matching the Maximum set in RefreshPreview.
        _player.SetPosition(GetZoomTrack().Value)
        UpdateProgressDisplay()
    End Sub

    ''' <summary>
    ''' Stops without closing the player, then hides the panel.
    ''' </summary>
    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles GetBackPicture.Click
        StopPlayback(False)
        GetPlayerPanel().Visible = False
    End Sub

    Private Sub ResumePreviewIfPlaying()
        ' Re-runs the preview only while the panel is visible and audio is playing; passing True
        ' makes RefreshPreview open the newly selected entry instead of pausing.
        If _player IsNot Nothing And GetPlayerPanel().Visible AndAlso _player.IsPlaying() Then
            RefreshPreview(True)
        End If
    End Sub

    Private Sub OnPreviewToggleClick(sender As Object, e As EventArgs) Handles LogoPicture.Click
        TogglePreviewPanel()
    End Sub

    ''' <summary>
    ''' The size label's visibility is the only state: visible means the expanded 128-pixel layout,
    ''' hidden means the compact 38-pixel one.
    ''' </summary>
    Private Sub TogglePreviewPanel()
        If GetSizeLabel().Visible = False Then
            GetMainPicture().Size = New Size(128, 128)
            LogoPicture.Image = ImageResources.Image143()
            GetSizeLabel().Visible = True
        Else
            GetSizeLabel().Visible = False
            GetMainPicture().Size = New Size(38, 38)
            LogoPicture.Image = ImageResources.Image039()
        End If
    End Sub

    ''' <summary>
    ''' Folder and drive changes are handled the same way.
    ''' </summary>
    Private Sub OnFolderChanged(sender As Object, e As EventArgs)
        OnLoadPlaceholder()
    End Sub

    Private Sub OnDriveChanged(sender As Object, e As EventArgs)
        OnLoadPlaceholder()
    End Sub

    ''' <summary>
    ''' _isBusy records whether the tooltip handler is attached, so repeated calls with True do not
    ''' subscribe it twice; removing a handler that is not attached does nothing.
    ''' </summary>
    Public Sub SetTooltipEnabled(ByVal show As Boolean)

        If show Then
            If Not _isBusy Then
                AddHandler ResultsListView().CellToolTipShowing, AddressOf OnCellToolTipShowing
                _isBusy = True
            End If

        Else
            RemoveHandler ResultsListView().CellToolTipShowing, AddressOf OnCellToolTipShowing
            _isBusy = False
        End If
    End Sub

    ''' <summary>
    ''' The title holds type and size, plus dimensions only when width is above 0, plus markers for
    ''' zipped and protected entries. The text holds name and folder, then artist, title and album,
    ''' each only when non-empty. On any failure, such as a model that is not a MediaEntry, the text
    ''' is cleared.
    ''' </summary>
    Private Sub OnCellToolTipShowing(ByVal sender As Object, ByVal e As ToolTipShowingEventArgs)
        Try
            Dim dupe As MediaEntry = e.Model
            e.StandardIcon = ToolTipControl.StandardIcons.Info

            e.Title = dupe.filetype & StringDecoder.Decode(-151137017) & dupe.Size
            If dupe.width > 0 Then e.Title &= StringDecoder.Decode(-151137017) & CStr(dupe.width) & StringDecoder.Decode(-151134598) & CStr(dupe.height)
            If dupe.isZip Then e.Title &= StringDecoder.Decode(-151134606)
            If dupe.isprotected Then e.Title &= StringDecoder.Decode(-151134655) & AppSettings.Translate(403, String.Empty, String.Empty) & StringDecoder.Decode(-151136097)

            e.Text = dupe.filename & StringDecoder.Decode(-151137323) & dupe.folder_name
            Dim audio As String = String.Empty
            If dupe.tagArtist <> String.Empty Then audio = StringDecoder.Decode(-151137323) & dupe.tagArtist
            If dupe.tagTitle <> String.Empty Then audio &= StringDecoder.Decode(-151137323) & dupe.tagTitle
            If dupe.tagAlbum <> String.Empty Then audio &= StringDecoder.Decode(-151137323) & dupe.tagAlbum
            If audio <> String.Empty Then e.Text &= audio
            e.Text &= StringDecoder.Decode(-151137323)
        Catch
            e.Text = String.Empty
        End Try
    End Sub

    Private Sub OnAutoPlayCheckedChanged(sender As Object, e As EventArgs) Handles GetAutoPlayCheck.CheckedChanged
        ' The show-size option can only be changed while auto-play is checked.
        GetShowSizeCheck().Enabled = GetAutoPlayCheck().Checked
    End Sub

    ''' <summary>
    ''' Paths with the decoded prefix are returned unchanged. A ready drive with a volume label
    ''' shows the label with the path set off after it; a blank label gives the bare path; a drive
    ''' that is not ready gets translated text appended. Any error falls back to the bare path.
    ''' </summary>
    Private Function FormatDriveDisplayName(value As Object) As String
        Dim path As String = DirectCast(value, String)
        If path.StartsWith(StringDecoder.Decode(-151136791)) Then Return path

        Try
            Dim mydrive As DriveInfo
            ' The cache is shared with SetDriveGroupTitle, so each path gets a single DriveInfo
            ' instance.
            If Not _driveCache.ContainsKey(path) Then
                mydrive = New DriveInfo(path)
                _driveCache.Add(path, mydrive)
            Else
                mydrive = _driveCache(path)
            End If

            If mydrive.IsReady Then
                If mydrive.VolumeLabel = String.Empty Then Return path Else Return mydrive.VolumeLabel & StringDecoder.Decode(-151148780) & path & StringDecoder.Decode(-151150138)
            Else
                Return path & StringDecoder.Decode(-151148780) & AppSettings.Translate(481, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
            End If
        Catch
            Return path
        End Try

    End Function

    Private Sub SetDriveGroupTitle(group As OLVGroup, parms As GroupingParameters)
        Dim path As String = CStr(group.Key)
        If Not path.StartsWith(StringDecoder.Decode(-151136791)) Then
            Try
                Dim mydrive As DriveInfo
                If Not _driveCache.ContainsKey(path) Then
                    mydrive = New DriveInfo(path)
                    _driveCache.Add(path, mydrive)
                Else
                    mydrive = _driveCache(path)
                End If

                If mydrive.IsReady Then
                    Dim freespace As Double = 0
                    ' Free space is a fraction from 0 to 1, and the guard keeps it 0 when either
                    ' size is 0; for example, 50 GB free of 200 GB gives 0.25.
                    If mydrive.TotalFreeSpace > 0 And mydrive.TotalSize > 0 Then freespace = (mydrive.TotalFreeSpace / mydrive.TotalSize)
                    group.Subtitle = mydrive.DriveType.ToString & StringDecoder.Decode(-151145867) & mydrive.DriveFormat & StringDecoder.Decode(-151137017) & AppUtils.FormatByteSize(mydrive.TotalSize) & StringDecoder.Decode(-151148780) & String.Format(StringDecoder.Decode(-151134632), freespace) & StringDecoder.Decode(-151145867) & AppSettings.Translate(480, String.Empty, String.Empty) & StringDecoder.Decode(-151150138)
                    ' The title image follows the drive type; any type not listed, including fixed
                    ' drives, uses the default image.
                    Select Case mydrive.DriveType
                        Case DriveType.Network
                            group.TitleImage = StringDecoder.Decode(-151137793)
                        Case DriveType.CDRom
                            group.TitleImage = StringDecoder.Decode(-151137856)
                        Case DriveType.Removable
                            group.TitleImage = StringDecoder.Decode(-151137802)
                        Case Else
                            group.TitleImage = StringDecoder.Decode(-151137819)
                    End Select
                Else
                    ' A drive that is not ready gets its own image; exceptions fall back to the
                    ' default image.
                    group.TitleImage = StringDecoder.Decode(-151137829)
                End If
            Catch
                group.TitleImage = StringDecoder.Decode(-151137819)
            End Try
        Else
            ' Paths with the decoded prefix get the same image as network drives.
            group.TitleImage = StringDecoder.Decode(-151137793)
        End If
        group.Task = AppSettings.Translate(261, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Async Sub. A Nothing node clears and disables the list. Otherwise the items are built off
    ''' the UI thread, and _currentFilter holds the most recently requested folder.
    ''' </summary>
    Private Async Sub LoadFolderListing(node As FileTreeHelper.FileNode)
        Dim request As New SearchRequest(Nothing)
        request.Source = node
        Try
            If request.Source IsNot Nothing Then
                Dim context As New ListingContext(Nothing)
                context.Request = request
                context.FolderPath = context.Request.Source.RawPath
                _currentFilter = context.FolderPath
                GetFolderPathLabel().Text = context.FolderPath
                GetIconPicture().Visible = True

                ' BuildItems runs on the thread pool; the code after Await resumes on the UI
                ' thread.
                Dim result As Import.ListingResult = Await Task.Run(New Func(Of Import.ListingResult)(AddressOf context.BuildItems))
                ' If another call has since requested a different folder, this result is dropped.
                ' The Return comes before BeginUpdate, and the busy icon is left to the newer call
                ' to hide.
                If _currentFilter <> context.FolderPath Then Return

                ' Layout and painting are suspended while the list is cleared and refilled, so it
                ' is not redrawn after each item.
                GetFolderListView().SuspendLayout()
                GetFolderListView().BeginUpdate()
                GetFolderListView().Font = AppSettings.ListFont
                GetFolderListView().Items.Clear()
                GetFolderListView().Items.AddRange(result.Items.ToArray())
                ListViewSortHelper.SortListViewColumn(GetFolderListView(), 0, True, True)
                GetFolderSizeLabel().Text = AppUtils.FormatByteSize(Convert.ToDouble(result.DeleteSize)) & StringDecoder.Decode(-151145867) & AppSettings.Translate(25, String.Empty, String.Empty)
                GetFolderListView().Enabled = True
                GetFolderListView().BackColor = Color.FromKnownColor(KnownColor.Window)
            Else
                GetFolderListView().Items.Clear()
                GetFolderListView().Enabled = False
                GetFolderListView().BackColor = Color.LightGray
                GetFolderPathLabel().Text = String.Empty
                GetFolderSizeLabel().Text = String.Empty
            End If
        Catch ex As Exception
            GetFolderSizeLabel().Text = StringDecoder.Decode(-151148608)
        End Try
        ' Runs after both branches and after the error path.
        GetFolderListView().EndUpdate()
        GetFolderListView().ResumeLayout()
        GetIconPicture().Visible = False
    End Sub

    ''' <summary>
    ''' Holds shared getter delegate fields and a single shared Instance whose methods supply list
    ''' image keys and path roots.
    ''' </summary>
    <Serializable>
    Friend NotInheritable Class DelegateCache
        Public Shared ReadOnly Instance As DelegateCache = New DelegateCache()
        Public Shared IconGetter As ImageGetterDelegate
        Public Shared CanExpandGetter As TreeListView.CanExpandGetterDelegate
        Public Shared ThumbnailGetter As ImageGetterDelegate
        Public Shared GroupKeyGetter As GroupKeyGetterDelegate

        Friend Function GetItemImageKey(value As Object) As Object
            ' Expects a ScanEntry; any other object throws.
            Return DirectCast(value, ScanEntry).GetImageKey
        End Function

        ''' <summary>
        ''' Groups by drive root, so "D:\Music\a.mp3" gives "D:\"; a path that cannot be parsed
        ''' gives an empty key.
        ''' </summary>
        Friend Function GetPathRoot(value As Object) As Object
            Try
                Return Path.GetPathRoot(DirectCast(value, ScanEntry).pathname)
            Catch
                Return String.Empty
            End Try
        End Function
    End Class

    ''' <summary>
    ''' The copy constructor copies only IsRefreshFailed, so Context must be assigned before
    ''' RefreshItemObject is called.
    ''' </summary>
    Friend NotInheritable Class ChildrenLoader
        Public IsRefreshFailed As Boolean
        Public Context As ChildrenContext

        Public Sub New(other As ChildrenLoader)
            If other IsNot Nothing Then
                IsRefreshFailed = other.IsRefreshFailed
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the item's details, then its tree row. A failure is recorded in
        ''' IsRefreshFailed instead of being thrown.
        ''' </summary>
        Friend Sub RefreshItemObject()
            Try
                Context.Item.RefreshDetails()
                Context.Owner.FolderBrowserTree().RefreshObject(Context.Item)
            Catch
                IsRefreshFailed = True
            End Try
        End Sub
    End Class

    Friend NotInheritable Class ChildrenContext
        Public Item As FileEntry
        Public Owner As MainForm

        ''' <summary>
        ''' Copies Item only; Owner must be set separately before the owner's tree is used.
        ''' </summary>
        Public Sub New(other As ChildrenContext)
            If other IsNot Nothing Then
                Item = other.Item
            End If
        End Sub
    End Class

    Friend NotInheritable Class SearchRequest
        Public Source As FileTreeHelper.FileNode

        ''' <summary>
        ''' Copies Source from another request; with Nothing the request starts empty, as in
        ''' LoadFolderListing.
        ''' </summary>
        Public Sub New(other As SearchRequest)
            If other IsNot Nothing Then
                Source = other.Source
            End If
        End Sub
    End Class

    Partial Friend NotInheritable Class ListingContext
        Public FolderPath As String
        Public Request As SearchRequest

        ''' <summary>
        ''' Copies FolderPath only; LoadFolderListing sets Request and FolderPath itself before
        ''' BuildItems runs.
        ''' </summary>
        Public Sub New(other As ListingContext)
            If other IsNot Nothing Then
                FolderPath = other.FolderPath
            End If
        End Sub
    End Class

End Class
