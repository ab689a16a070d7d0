' Stand-in for the ObjectListView library (namespace BrightIdeasSoftware), written from the program's call sites: the ObjectListView control on Windows Forms' ListView.
Namespace Global.BrightIdeasSoftware

    ''' <summary>
    ''' A ListView that shows a list of model objects through its OLVColumns. Items are made from the
    ''' models; VirtualObjectListView and TreeListView take them from a data source instead.
    ''' </summary>
    Public Class ObjectListView
        Inherits ListView

        Public Event FormatRow As EventHandler(Of FormatRowEventArgs)
        Public Event FormatCell As EventHandler(Of FormatCellEventArgs)
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellEditFinishing As EventHandler(Of CellEditEventArgs)
        Public Event CellToolTipShowing As EventHandler(Of ToolTipShowingEventArgs)
        Public Event BeforeSorting As EventHandler(Of BeforeSortingEventArgs)
        Public Event AfterSorting As EventHandler(Of AfterSortingEventArgs)
        Public Event ModelCanDrop As EventHandler(Of ModelDropEventArgs)
        Public Event ModelDropped As EventHandler(Of ModelDropEventArgs)
        Public Event CanDrop As EventHandler(Of OlvDropEventArgs)
        ' Declared for handlers; a Windows Forms ListView draws no group task links to click.
        Public Event GroupTaskClicked As EventHandler(Of GroupTaskClickedEventArgs)

        Private ReadOnly _objects As New ArrayList()
        Private _checkedAspectName As String
        Private _showGroups As Boolean
        Private _dropSink As SimpleDropSink
        Private ReadOnly _overlay As New TextOverlay()
        Private _freezeCount As Integer
        ' Set while the list itself changes check marks, so ItemCheck does not call the putter.
        Private _quiet As Boolean
        Private _editor As TextBox
        Private _editItem As OLVListItem
        Private _editColumn As OLVColumn
        Private _tip As ToolTip
        Private _tipCell As Point = New Point(-1, -1)
        Friend LastSortColumn As OLVColumn
        Friend LastSortOrder As SortOrder = SortOrder.None

        Public Sub New()
            View = View.Details
        End Sub

        Public Property AllColumns As New List(Of OLVColumn)
        Public Property BooleanCheckStatePutter As BooleanCheckStatePutterDelegate
        ''' <summary>
        ''' DisabledItemStyle, HasCollapsibleGroups, ShowHeaderInAllViews, ShowItemCountOnGroups,
        ''' ShowSortIndicators and UseHotItem are only stored in this stub and never read, so none
        ''' of their library effects appear: no greyed disabled rows, no collapsible groups, no
        ''' counts in group headers, no sort arrow in the header and no hot-row highlight.
        ''' </summary>
        Public Property DisabledItemStyle As SimpleItemStyle
        ''' <summary>
        ''' EmptyListMsg and the colours of EmptyListMsgOverlay are only stored here, so an empty
        ''' list shows no message, whereas the library draws the message over the empty control.
        ''' </summary>
        Public Property EmptyListMsg As String
        Public Property HasCollapsibleGroups As Boolean
        Public Property IsSimpleDragSource As Boolean
        Public Property ShowHeaderInAllViews As Boolean = True
        Public Property ShowImagesOnSubItems As Boolean
        Public Property ShowItemCountOnGroups As Boolean
        Public Property ShowSortIndicators As Boolean = True
        Public Property UseCellFormatEvents As Boolean
        Public Property UseHotItem As Boolean

        ''' <summary>
        ''' The model member that holds each row's check mark. Naming one turns the check boxes on.
        ''' </summary>
        Public Property CheckedAspectName As String
            Get
                Return _checkedAspectName
            End Get
            Set(value As String)
                _checkedAspectName = value
                If Not String.IsNullOrEmpty(value) Then CheckBoxes = True
            End Set
        End Property

        Public ReadOnly Property DropSink As SimpleDropSink
            Get
                If _dropSink Is Nothing Then _dropSink = New SimpleDropSink(Me)
                Return _dropSink
            End Get
        End Property

        Public ReadOnly Property EmptyListMsgOverlay As TextOverlay
            Get
                Return _overlay
            End Get
        End Property

        Public Overridable ReadOnly Property Objects As IEnumerable
            Get
                Return _objects
            End Get
        End Property

        Public ReadOnly Property IsCellEditing As Boolean
            Get
                Return _editor IsNot Nothing
            End Get
        End Property

        Public Shadows Property ShowGroups As Boolean
            Get
                Return _showGroups
            End Get
            Set(value As Boolean)
                _showGroups = value
                If Not VirtualMode Then MyBase.ShowGroups = value
            End Set
        End Property

        Public Property FocusedObject As Object
            Get
                Return If(FocusedItem Is Nothing, Nothing, GetModel(FocusedItem.Index))
            End Get
            Set(value As Object)
                Dim index As Integer = IndexOfModel(value)
                If index >= 0 Then FocusedItem = Items(index)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return If(SelectedIndices.Count = 1, SelectedIndices(0), -1)
            End Get
            Set(value As Integer)
                SelectedIndices.Clear()
                If value >= 0 AndAlso value < GetItemCount() Then
                    SelectedIndices.Add(value)
                    Items(value).Focused = True
                    EnsureVisible(value)
                End If
            End Set
        End Property

        Public ReadOnly Property SelectedItem As OLVListItem
            Get
                Return If(SelectedIndices.Count = 1, DirectCast(Items(SelectedIndices(0)), OLVListItem), Nothing)
            End Get
        End Property

        Public Property SelectedObject As Object
            Get
                Return If(SelectedIndices.Count = 1, GetModel(SelectedIndices(0)), Nothing)
            End Get
            Set(value As Object)
                SelectObject(value)
            End Set
        End Property

        Public ReadOnly Property SelectedObjects As IList
            Get
                Dim list As New ArrayList()
                For Each index As Integer In SelectedIndices
                    list.Add(GetModel(index))
                Next
                Return list
            End Get
        End Property

        Public Property TopItemIndex As Integer
            Get
                Return If(TopItem Is Nothing, -1, TopItem.Index)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < GetItemCount() Then TopItem = Items(value)
            End Set
        End Property

        Public Overridable Function GetItemCount() As Integer
            Return Items.Count
        End Function

        ''' <summary>
        ''' The model shown in the row at index, and the row index of a model (-1 if not shown).
        ''' </summary>
        Friend Overridable Function GetModel(index As Integer) As Object
            Return DirectCast(Items(index), OLVListItem).RowObject
        End Function

        Friend Overridable Function IndexOfModel(model As Object) As Integer
            For Each item As OLVListItem In Items
                If Equals(item.RowObject, model) Then Return item.Index
            Next
            Return -1
        End Function

        Public Overridable Sub AddObject(modelObject As Object)
            _objects.Add(modelObject)
            BuildList(True)
        End Sub

        Public Sub RemoveObject(modelObject As Object)
            RemoveObjects(New Object() {modelObject})
        End Sub

        Public Sub RemoveObjects(modelObjects As ICollection)
            For Each model As Object In modelObjects
                _objects.Remove(model)
            Next
            BuildList(True)
        End Sub

        Public Overridable Sub ClearObjects()
            _objects.Clear()
            BuildList(True)
        End Sub

        Public Sub BuildList()
            BuildList(True)
        End Sub

        ''' <summary>
        ''' Remakes the rows from the models, in the last sort order and grouped when ShowGroups is
        ''' set. The selection is kept.
        ''' </summary>
        Public Overridable Sub BuildList(shouldPreserveState As Boolean)
            ' shouldPreserveState is ignored in this stub. FillItems always reselects the previous
            ' models, but nothing here restores the focused row or the scroll position, which the
            ' library keeps when asked to preserve state.
            If Not DoSort(LastSortColumn, LastSortOrder) AndAlso Not VirtualMode Then FillItems()
        End Sub

        Public Overloads Sub Sort()
            DoSort(LastSortColumn, LastSortOrder)
        End Sub

        Public Overloads Sub Sort(column As OLVColumn, order As SortOrder)
            DoSort(column, order)
        End Sub

        ''' <summary>
        ''' Raises BeforeSorting, sorts unless a handler cancels, then raises AfterSorting. With groups
        ''' shown the first column and ascending order stand in for missing ones. Returns whether it
        ''' sorted.
        ''' </summary>
        Private Function DoSort(column As OLVColumn, order As SortOrder) As Boolean
            If ShowGroups Then
                If column Is Nothing AndAlso Columns.Count > 0 Then column = TryCast(Columns(0), OLVColumn)
                If order = SortOrder.None Then order = SortOrder.Ascending
            End If
            If column Is Nothing OrElse order = SortOrder.None Then Return False
            Dim before As New BeforeSortingEventArgs(column)
            RaiseEvent BeforeSorting(Me, before)
            If before.Canceled Then Return False
            LastSortColumn = column
            LastSortOrder = order
            ApplySort()
            RaiseEvent AfterSorting(Me, New AfterSortingEventArgs())
            Return True
        End Function

        Protected Friend Overridable Sub ApplySort()
            FillItems()
        End Sub

        Protected Overrides Sub OnColumnClick(e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            Dim column As OLVColumn = TryCast(Columns(e.Column), OLVColumn)
            If column Is Nothing OrElse Not column.Sortable Then Return
            DoSort(column, If(column Is LastSortColumn AndAlso LastSortOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending))
        End Sub

        Private Sub FillItems()
            Dim selection As IList = SelectedObjects
            BeginUpdate()
            _quiet = True
            Items.Clear()
            Groups.Clear()
            If LastSortColumn IsNot Nothing AndAlso LastSortOrder <> SortOrder.None Then _objects.Sort(New ModelComparer(LastSortColumn, LastSortOrder))
            Dim made As New List(Of OLVListItem)
            For Each model As Object In _objects
                made.Add(MakeItem(model))
            Next
            Items.AddRange(made.ToArray())
            If ShowGroups AndAlso Columns.Count > 0 Then MakeGroups(made)
            SelectObjects(selection)
            _quiet = False
            EndUpdate()
        End Sub

        ''' <summary>
        ''' Puts the rows into groups by the sort column's group key (or its value), titled by its
        ''' GroupKeyToTitleConverter and finished by its GroupFormatter, ordered by key.
        ''' </summary>
        Private Sub MakeGroups(made As List(Of OLVListItem))
            Dim column As OLVColumn = If(LastSortColumn, TryCast(Columns(0), OLVColumn))
            Dim groups As New List(Of OLVGroup)
            For Each item As OLVListItem In made
                Dim key As Object = If(column.GroupKeyGetter IsNot Nothing, column.GroupKeyGetter.Invoke(item.RowObject), column.GetValue(item.RowObject))
                Dim group As OLVGroup = groups.Find(Function(g) Equals(g.Key, key))
                If group Is Nothing Then
                    group = New OLVGroup(If(column.GroupKeyToTitleConverter IsNot Nothing, column.GroupKeyToTitleConverter.Invoke(key), Convert.ToString(key))) With {.Key = key}
                    groups.Add(group)
                End If
                group.Members.Add(item)
            Next
            groups.Sort(Function(a, b) If(LastSortOrder = SortOrder.Descending, -1, 1) * ModelComparer.CompareValues(a.Key, b.Key))
            For Each group As OLVGroup In groups
                If column.GroupFormatter IsNot Nothing Then column.GroupFormatter.Invoke(group, New GroupingParameters(LastSortColumn, LastSortOrder))
                ' Only the header text reaches the ListViewGroup. Subtitle, Task and TitleImage
                ' set by a GroupFormatter are dropped, and no item count is added, unlike the
                ' library, which shows them where Windows supports them.
                Dim listGroup As New ListViewGroup(group.Header)
                Me.Groups.Add(listGroup)
                For Each item As OLVListItem In group.Members
                    item.Group = listGroup
                Next
            Next
        End Sub

        ''' <summary>
        ''' Makes the row for a model: cell texts from the columns, the image from the first column's
        ''' ImageGetter, the check mark from CheckedAspectName, then FormatRow and FormatCell.
        ''' </summary>
        Friend Function MakeItem(model As Object) As OLVListItem
            Dim subItems(Math.Max(Columns.Count, 1) - 1) As ListViewItem.ListViewSubItem
            For i As Integer = 0 To subItems.Length - 1
                Dim column As OLVColumn = If(i < Columns.Count, TryCast(Columns(i), OLVColumn), Nothing)
                subItems(i) = New OLVListSubItem(If(column Is Nothing, String.Empty, column.GetStringValue(model)))
            Next
            Dim item As New OLVListItem(model, subItems)
            Dim first As OLVColumn = If(Columns.Count > 0, TryCast(Columns(0), OLVColumn), Nothing)
            If first IsNot Nothing AndAlso first.ImageGetter IsNot Nothing Then
                Dim image As Object = first.ImageGetter.Invoke(model)
                If TypeOf image Is String Then item.ImageKey = CStr(image)
                If TypeOf image Is Integer Then item.ImageIndex = CInt(image)
            End If
            If Not String.IsNullOrEmpty(CheckedAspectName) Then item.Checked = CBool(OLVColumn.GetAspect(model, CheckedAspectName))
            item.UseItemStyleForSubItems = Not UseCellFormatEvents
            RaiseEvent FormatRow(Me, New FormatRowEventArgs(item, model))
            If UseCellFormatEvents Then
                For i As Integer = 0 To Columns.Count - 1
                    Dim column As OLVColumn = TryCast(Columns(i), OLVColumn)
                    If column IsNot Nothing Then RaiseEvent FormatCell(Me, New FormatCellEventArgs(item, model, column, DirectCast(subItems(i), OLVListSubItem), column.GetValue(model)))
                Next
            End If
            Return item
        End Function

        ''' <summary>
        ''' Shows the visible columns of AllColumns, in their order.
        ''' </summary>
        Public Overridable Sub RebuildColumns()
            BeginUpdate()
            Columns.Clear()
            For Each column As OLVColumn In AllColumns
                If column.IsVisible Then Columns.Add(column)
            Next
            If VirtualMode Then Invalidate() Else FillItems()
            EndUpdate()
        End Sub

        ''' <summary>
        ''' Clears columns, sort state and models.
        ''' </summary>
        Public Sub Reset()
            Columns.Clear()
            AllColumns.Clear()
            LastSortColumn = Nothing
            LastSortOrder = SortOrder.None
            ClearObjects()
        End Sub

        ''' <summary>
        ''' Remakes the row of a model so it shows the model's current values.
        ''' </summary>
        Public Overridable Sub RefreshObject(modelObject As Object)
            Dim index As Integer = IndexOfModel(modelObject)
            If index < 0 Then Return
            If VirtualMode Then
                RedrawItems(index, index, False)
                Return
            End If
            Dim old As ListViewItem = Items(index)
            _quiet = True
            Dim item As OLVListItem = MakeItem(modelObject)
            item.Group = old.Group
            Dim selected As Boolean = old.Selected, focused As Boolean = old.Focused
            Items(index) = item
            item.Selected = selected
            item.Focused = focused
            _quiet = False
        End Sub

        Public Sub EnsureModelVisible(modelObject As Object)
            Dim index As Integer = IndexOfModel(modelObject)
            If index >= 0 Then EnsureVisible(index)
        End Sub

        Public Sub SelectObject(modelObject As Object, Optional setFocus As Boolean = False)
            SelectedIndices.Clear()
            Dim index As Integer = IndexOfModel(modelObject)
            If index < 0 Then Return
            SelectedIndices.Add(index)
            If setFocus Then Items(index).Focused = True
        End Sub

        Public Sub SelectObjects(modelObjects As IList)
            SelectedIndices.Clear()
            If modelObjects Is Nothing Then Return
            For Each model As Object In modelObjects
                Dim index As Integer = IndexOfModel(model)
                If index >= 0 Then SelectedIndices.Add(index)
            Next
        End Sub

        Public Sub SelectAll()
            BeginUpdate()
            For i As Integer = 0 To GetItemCount() - 1
                SelectedIndices.Add(i)
            Next
            EndUpdate()
        End Sub

        Public Sub Freeze()
            If _freezeCount = 0 Then BeginUpdate()
            _freezeCount += 1
        End Sub

        Public Sub Unfreeze()
            If _freezeCount = 0 Then Return
            _freezeCount -= 1
            If _freezeCount = 0 Then EndUpdate()
        End Sub

#Region "Check boxes"
        ''' <summary>
        ''' Hands a new check state to BooleanCheckStatePutter (or writes it to CheckedAspectName)
        ''' and returns the state to show.
        ''' </summary>
        Private Function PutCheck(model As Object, value As Boolean) As Boolean
            If BooleanCheckStatePutter IsNot Nothing Then Return BooleanCheckStatePutter.Invoke(model, value)
            If Not String.IsNullOrEmpty(CheckedAspectName) Then OLVColumn.PutAspect(model, CheckedAspectName, value)
            Return value
        End Function

        Friend Sub SetItemChecked(item As OLVListItem, value As Boolean)
            value = PutCheck(item.RowObject, value)
            _quiet = True
            item.SetBaseChecked(value)
            _quiet = False
            If VirtualMode Then RedrawItems(item.Index, item.Index, False)
        End Sub

        Protected Overrides Sub OnItemCheck(ice As ItemCheckEventArgs)
            If Not _quiet Then
                Dim value As Boolean = PutCheck(GetModel(ice.Index), ice.NewValue = CheckState.Checked)
                ice.NewValue = If(value, CheckState.Checked, CheckState.Unchecked)
                If VirtualMode Then RedrawItems(ice.Index, ice.Index, True)
            End If
            MyBase.OnItemCheck(ice)
        End Sub
#End Region

#Region "Mouse: cell click, tool tips, dragging"
        Private Function ColumnAt(hit As ListViewHitTestInfo) As OLVColumn
            Dim index As Integer = If(hit.SubItem Is Nothing, 0, hit.Item.SubItems.IndexOf(hit.SubItem))
            Return If(index >= 0 AndAlso index < Columns.Count, TryCast(Columns(index), OLVColumn), Nothing)
        End Function

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            If hit.Item IsNot Nothing Then RaiseEvent CellClick(Me, New CellClickEventArgs(GetModel(hit.Item.Index), ColumnAt(hit)))
        End Sub

        ''' <summary>
        ''' When the pointer moves to another cell, CellToolTipShowing handlers supply the tip's
        ''' title, text and icon.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If CellToolTipShowingEvent Is Nothing Then Return
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            Dim cell As New Point(-1, -1)
            If hit.Item IsNot Nothing Then cell = New Point(hit.Item.Index, If(hit.SubItem Is Nothing, 0, hit.Item.SubItems.IndexOf(hit.SubItem)))
            If cell = _tipCell Then Return
            _tipCell = cell
            If _tip Is Nothing Then _tip = New ToolTip()
            Dim text As String = Nothing
            If hit.Item IsNot Nothing Then
                Dim args As New ToolTipShowingEventArgs(GetModel(hit.Item.Index), ColumnAt(hit))
                RaiseEvent CellToolTipShowing(Me, args)
                text = args.Text
                _tip.ToolTipTitle = args.Title
                _tip.ToolTipIcon = If(args.StandardIcon.HasValue, CType(args.StandardIcon.Value, ToolTipIcon), ToolTipIcon.None)
            End If
            _tip.SetToolTip(Me, text)
        End Sub

        Protected Overrides Sub OnItemDrag(e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            ' The drag carries only the models under a private format. Other programs therefore
            ' receive no text, whereas the library's data object also offers the dragged rows as
            ' text and HTML.
            If IsSimpleDragSource Then DoDragDrop(New DataObject(GetType(DragModels).FullName, New DragModels(Me, SelectedObjects)), DragDropEffects.All)
        End Sub

        Friend Sub RaiseDropEvent(args As OlvDropEventArgs, dropped As Boolean)
            Dim modelArgs As ModelDropEventArgs = TryCast(args, ModelDropEventArgs)
            If modelArgs Is Nothing Then
                RaiseEvent CanDrop(Me, args)
            ElseIf dropped Then
                RaiseEvent ModelDropped(Me, modelArgs)
            Else
                RaiseEvent ModelCanDrop(Me, modelArgs)
            End If
        End Sub
#End Region

#Region "Cell editing"
        ''' <summary>
        ''' Edits a cell in a text box. Enter or leaving the box ends the edit, Escape cancels it;
        ''' either way CellEditFinishing is raised, and unless it cancels, the value is written to the
        ''' model and its row refreshed.
        ''' </summary>
        Public Sub StartCellEdit(item As OLVListItem, subItemIndex As Integer)
            _editItem = item
            _editColumn = TryCast(Columns(subItemIndex), OLVColumn)
            Dim bounds As Rectangle = If(subItemIndex = 0, item.GetBounds(ItemBoundsPortion.Label), item.SubItems(subItemIndex).Bounds)
            ' Every cell is edited in a plain TextBox, and NewValue is its text whatever the
            ' aspect's type, so PutAspect must convert it. The library instead chooses an editor
            ' by the value's type, such as a numeric box for integers or a check box for booleans.
            _editor = New TextBox() With {.Bounds = bounds, .Font = Font, .Text = item.SubItems(subItemIndex).Text}
            AddHandler _editor.KeyDown, Sub(sender, e)
                                            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                                                e.SuppressKeyPress = True
                                                FinishCellEdit(e.KeyCode = Keys.Escape)
                                            End If
                                        End Sub
            AddHandler _editor.LostFocus, Sub(sender, e) FinishCellEdit(False)
            Controls.Add(_editor)
            _editor.BringToFront()
            _editor.Focus()
            _editor.SelectAll()
        End Sub

        Private Sub FinishCellEdit(cancel As Boolean)
            Dim editor As TextBox = _editor
            If editor Is Nothing Then Return
            _editor = Nothing
            Dim model As Object = _editItem.RowObject
            Dim args As New CellEditEventArgs(_editColumn, editor.Text) With {.Cancel = cancel}
            RaiseEvent CellEditFinishing(Me, args)
            If Not args.Cancel AndAlso _editColumn IsNot Nothing Then
                OLVColumn.PutAspect(model, _editColumn.AspectName, args.NewValue)
                RefreshObject(model)
            End If
            Controls.Remove(editor)
            editor.Dispose()
            Focus()
        End Sub
#End Region

#Region "Owner drawing"
        ' With OwnerDraw set, rows are drawn as usual, except that, with ShowImagesOnSubItems set, a
        ' sub-item whose column has an ImageGetter shows that image before its text.
        Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawColumnHeader(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
            e.DrawDefault = View <> View.Details
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
            Dim column As OLVColumn = TryCast(Columns(e.ColumnIndex), OLVColumn)
            Dim item As OLVListItem = TryCast(e.Item, OLVListItem)
            If e.ColumnIndex = 0 OrElse Not ShowImagesOnSubItems OrElse item Is Nothing OrElse column Is Nothing OrElse column.ImageGetter Is Nothing OrElse SmallImageList Is Nothing Then
                e.DrawDefault = True
            Else
                Dim key As Object = column.ImageGetter.Invoke(item.RowObject)
                Dim image As Image = Nothing
                If TypeOf key Is String AndAlso SmallImageList.Images.ContainsKey(CStr(key)) Then image = SmallImageList.Images(CStr(key))
                If TypeOf key Is Integer AndAlso CInt(key) >= 0 AndAlso CInt(key) < SmallImageList.Images.Count Then image = SmallImageList.Images(CInt(key))
                Dim bounds As Rectangle = e.Bounds
                Dim selected As Boolean = e.Item.Selected AndAlso (Focused OrElse Not HideSelection)
                Using back As New SolidBrush(If(selected, SystemColors.Highlight, e.SubItem.BackColor))
                    e.Graphics.FillRectangle(back, bounds)
                End Using
                If image IsNot Nothing Then
                    e.Graphics.DrawImage(image, bounds.X + 2, bounds.Y + (bounds.Height - image.Height) \ 2, image.Width, image.Height)
                    bounds = New Rectangle(bounds.X + image.Width + 4, bounds.Y, Math.Max(0, bounds.Width - image.Width - 4), bounds.Height)
                End If
                TextRenderer.DrawText(e.Graphics, e.SubItem.Text, e.SubItem.Font, bounds, If(selected, SystemColors.HighlightText, e.SubItem.ForeColor),
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            End If
            MyBase.OnDrawSubItem(e)
        End Sub
#End Region

    End Class

End Namespace
