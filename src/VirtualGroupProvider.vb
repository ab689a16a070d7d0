' Supplies an ObjectListView in virtual mode with groups built from a FileListSource whose loaded
' rows are grouped by runs of equal values in column 5. BuildGroups scans the rows twice: first to
' size a lookup table, then to fill it, along with a per-row position list and one OLVGroup per
' run. Each group header carries the key, the item count and the summed column 6 size. The list
' control then calls GetGroups, GetGroup, GetIndexWithinGroup and GetGroupMember, which only read
' these structures. CacheHint loads more rows when scrolling reaches the loaded end, then rebuilds
' the groups and the list.
Imports BrightIdeasSoftware

Friend NotInheritable Class VirtualGroupProvider
    Implements IVirtualGroups

    Private ReadOnly _source As FileListSource

#Region "Structures"

    ''' <summary>
    ''' Where one item sits: the index of its group and its zero-based slot within that group.
    ''' </summary>
    Public Structure GroupPosition

        Public _groupIndex As Integer

        Public _indexWithinGroup As Integer

    End Structure

#End Region

#Region "Fields"

    ''' <summary>
    ''' Indexed by item position, with one entry per loaded row.
    ''' </summary>
    Private _positions As List(Of GroupPosition)

    Private _groups As List(Of OLVGroup)

    ''' <summary>
    ''' Maps a group index and a slot within the group back to an item position; the first pass of
    ''' BuildGroups sets its size.
    ''' </summary>
    Private _memberIndex As Integer(,)

    ''' <summary>
    ''' Makes GetGroupMember return -1 when the last build saw no rows.
    ''' </summary>
    Private _hasItems As Boolean

    ''' <summary>
    ''' Aspect name plus sort order of the last sort applied, so GetGroups sorts again only when
    ''' these change.
    ''' </summary>
    Private _lastSortKey As String

#End Region

#Region "Constructor"

    Public Sub New(ByRef source As FileListSource)

        ' A 1 by 1 placeholder until BuildGroups sizes the table.
        _memberIndex = New Integer(0, 0) {}

        _lastSortKey = String.Empty

        _source = source

    End Sub

#End Region

#Region "Methods"

    Public Sub BuildGroups()

        Try

            _positions = New List(Of GroupPosition)

            _groups = New List(Of OLVGroup)

            _hasItems = False

            Dim currentKey As Int32 = -1

            Dim indexInGroup As Int32 = -1

            Dim groupIndex As Int32 = -1

            Dim itemCounter As Int32 = 0

            Dim groupSize As Double = 0

            Dim lastGroup As Int32 = -1

            Dim maxIndexInGroup As Int32 = 0

            Dim countIndex As Int32 = 0

            ' First pass: counts the runs of equal column 5 values and finds the largest
            ' zero-based slot in any run. For example, keys 3,3,7 give lastGroup 1 and
            ' maxIndexInGroup 1.
            For rowIndex = 0 To _source.RowCount - 1

                If currentKey <> CInt(_source.Table.Rows(rowIndex)(5)) Then

                    lastGroup += 1

                    countIndex = -1

                    currentKey = CInt(_source.Table.Rows(rowIndex)(5))

                End If

                countIndex += 1

                If countIndex > maxIndexInGroup Then

                    maxIndexInGroup = countIndex

                End If

            Next

            ' VB takes upper bounds here, so keys 3,3,7 yield a 2 by 2 table.
            _memberIndex = New Integer(lastGroup, maxIndexInGroup) {}

            currentKey = -1

            For row = 0 To _source.RowCount - 1

                ' Incremented before the key check, so at a key change it equals the item count of
                ' the group just finished.
                indexInGroup += 1

                If currentKey <> CInt(_source.Table.Rows(row)(5)) Then

                    If currentKey > -1 Then

                        ' The header joins translated text, the key, the item count and the
                        ' formatted size sum. Tag keeps the group index for GetGroupMember.
                        Dim group As New OLVGroup(AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & CStr(currentKey) & StringDecoder.Decode(-151148776) & AppSettings.Translate(377, CStr(indexInGroup), String.Empty) & StringDecoder.Decode(-151148780) & AppUtils.FormatByteSize(groupSize) & StringDecoder.Decode(-151150138))

                        group.VirtualItemCount = indexInGroup

                        group.Tag = groupIndex

                        _groups.Add(group)

                    End If

                    currentKey = CInt(_source.Table.Rows(row)(5))

                    indexInGroup = 0

                    groupSize = 0

                    groupIndex += 1

                End If

                Dim position As GroupPosition

                position._groupIndex = groupIndex

                position._indexWithinGroup = indexInGroup

                _positions.Add(position)

                ' Keys 3,3,7 fill (0,0)=0, (0,1)=1 and (1,0)=2.
                _memberIndex(groupIndex, indexInGroup) = itemCounter

                itemCounter += 1

                groupSize += CDbl(_source.Table.Rows(row)(6))

            Next

            ' No key change follows the final run, so it is closed here with indexInGroup + 1
            ' items.
            If currentKey > -1 Then

                Dim lastGroupItem As New OLVGroup(AppSettings.Translate(61, String.Empty, String.Empty) & StringDecoder.Decode(-151145867) & CStr(currentKey) & StringDecoder.Decode(-151148776) & AppSettings.Translate(377, CStr(indexInGroup + 1), String.Empty) & StringDecoder.Decode(-151148780) & AppUtils.FormatByteSize(groupSize) & StringDecoder.Decode(-151150138))

                lastGroupItem.VirtualItemCount = indexInGroup + 1

                lastGroupItem.Tag = groupIndex

                _groups.Add(lastGroupItem)

            End If

            _hasItems = itemCounter > 0

        Catch ex As Exception

            ' Any failure is shown in a message box, and the lists keep whatever the pass had
            ' built.
            MsgBox(StringDecoder.Decode(-151148561) & ex.Message)

        End Try

    End Sub

#Region "Virtual groups"

#Region "IVirtualGroupsInterface implementation"

    Public Sub CacheHint(fromGroupIndex As Integer, fromIndex As Integer, toGroupIndex As Integer, toIndex As Integer) Implements IVirtualGroups.CacheHint

        Try

            ' Fires when the requested range reaches the last loaded row and more rows remain to
            ' load.
            If Not _source.IsFullyLoaded And toIndex > _source.RowCount - 2 Then

                ' Skipped while the background load worker is busy.
                If Not AppContext.Current.MainForm.LoadWorker.IsBusy Then

                    _source.LoadRows(_source.RowCount)

                    If _source.IsFullyLoaded Then

                        AppContext.Current.MainForm.StatusLabel.Text = AppSettings.Translate(377, CStr(_source.RowCount), String.Empty)

                    Else

                        AppContext.Current.MainForm.StatusLabel.Text = AppSettings.Translate(377, StringDecoder.Decode(-151148713) & CStr(_source.RowCount), String.Empty)

                    End If

                    ' IsBuilding stays set while the groups and the list are rebuilt.
                    _source.IsBuilding = True

                    BuildGroups()

                    DirectCast(AppContext.Current.MainForm.objectListView, ObjectListView).BuildList()

                    _source.IsBuilding = False

                End If

            End If

        Catch

        End Try

    End Sub

    Public Function GetGroup(itemIndex As Integer) As Integer Implements IVirtualGroups.GetGroup
        Try
            ' An out-of-range item position returns -1 instead of throwing.
            Return _positions(itemIndex)._groupIndex
        Catch
            Return -1
        End Try
    End Function

    Public Function GetGroupMember(group As OLVGroup, indexWithinGroup As Integer) As Integer Implements IVirtualGroups.GetGroupMember
        Try
            If _hasItems Then
                ' Tag holds the group index set in BuildGroups.
                Return _memberIndex(CInt(group.Tag), indexWithinGroup)
            End If
        Catch
        End Try
        Return -1
    End Function

    Public Function GetGroups(parameters As GroupingParameters) As IList(Of OLVGroup) Implements IVirtualGroups.GetGroups
        If parameters.PrimarySort IsNot Nothing Then
            ' Sorts the source only when the aspect name and order differ from the last sort. The
            ' groups returned are those from the last BuildGroups.
            If parameters.PrimarySort.AspectName & parameters.PrimarySortOrder.ToString() <> _lastSortKey Then
                _lastSortKey = parameters.PrimarySort.AspectName & parameters.PrimarySortOrder.ToString
                _source.Sort(parameters.PrimarySort, parameters.PrimarySortOrder)
            End If
        End If
        Return _groups
    End Function

    Public Function GetIndexWithinGroup(group As OLVGroup, itemIndex As Integer) As Integer Implements IVirtualGroups.GetIndexWithinGroup
        ' Unlike GetGroup, this does not catch an out-of-range item index.
        Return _positions(itemIndex)._indexWithinGroup
    End Function
#End Region
#End Region
#End Region

End Class
