' Stand-in for the ObjectListView library (namespace BrightIdeasSoftware), written from the program's call sites: the tree list.
Namespace Global.BrightIdeasSoftware

    ''' <summary>
    ''' A virtual list showing a tree: the roots, and under each expanded branch the children its
    ''' ChildrenGetter returned (fetched once, until refreshed). Rows are indented by depth. Right
    ''' arrow or a click on a row's image expands it, Left arrow or a second click collapses it.
    ''' </summary>
    Public Class TreeListView
        Inherits VirtualObjectListView

        Public Delegate Function CanExpandGetterDelegate(model As Object) As Boolean
        Public Delegate Function ChildrenGetterDelegate(model As Object) As IEnumerable

        Public Class TreeRenderer
            Public Property LinePen As Pen
            Public Property Spacing As Integer = 1
        End Class

        Public Event Expanded As EventHandler(Of TreeBranchExpandedEventArgs)
        Public Event Collapsed As EventHandler(Of TreeBranchCollapsedEventArgs)

        Private _roots As New ArrayList()
        Private ReadOnly _flat As New ArrayList()
        Private ReadOnly _depth As New List(Of Integer)
        Private ReadOnly _expanded As New HashSet(Of Object)
        Private ReadOnly _children As New Dictionary(Of Object, ArrayList)
        Private ReadOnly _parents As New Dictionary(Of Object, Object)

        Public Property CanExpandGetter As CanExpandGetterDelegate
        Public Property ChildrenGetter As ChildrenGetterDelegate
        ''' <summary>
        ''' Nothing in this stub reads this flag, so checking a branch does not check or uncheck its
        ''' children, unlike ObjectListView, where hierarchical checkboxes carry a parent's check
        ''' state down to its descendants.
        ''' </summary>
        Public Property HierarchicalCheckboxes As Boolean
        ''' <summary>
        ''' Neither this flag nor UseWaitCursorWhenExpanding is read here, so expanding never
        ''' scrolls the new children into view and never shows a wait cursor, whereas the library
        ''' does both when they are true.
        ''' </summary>
        Public Property RevealAfterExpand As Boolean = True
        Public Property UseWaitCursorWhenExpanding As Boolean = True
        ''' <summary>
        ''' This renderer only stores LinePen and Spacing and nothing draws with them, so no
        ''' connecting lines or expand glyphs appear; the library's TreeRenderer paints both in the
        ''' tree column.
        ''' </summary>
        Public ReadOnly Property TreeColumnRenderer As New TreeRenderer()

        Public Sub New()
            VirtualListDataSource = New TreeDataSource(Me)
        End Sub

        ''' <summary>
        ''' Setting the roots forgets every expanded branch and fetched child.
        ''' </summary>
        Public Property Roots As IEnumerable
            Get
                Return _roots
            End Get
            Set(value As IEnumerable)
                _roots = New ArrayList()
                For Each model As Object In value
                    _roots.Add(model)
                Next
                _expanded.Clear()
                _children.Clear()
                _parents.Clear()
                BuildList(True)
            End Set
        End Property

        Public Overrides ReadOnly Property Objects As IEnumerable
            Get
                Return _roots
            End Get
        End Property

        Public Overrides Sub AddObject(modelObject As Object)
            _roots.Add(modelObject)
            BuildList(True)
        End Sub

        Public Overrides Sub ClearObjects()
            Roots = New ArrayList()
        End Sub

        Public Function GetChildren(model As Object) As IEnumerable
            Dim children As ArrayList = Nothing
            If _children.TryGetValue(model, children) Then Return children
            children = New ArrayList()
            If ChildrenGetter IsNot Nothing Then
                For Each child As Object In ChildrenGetter.Invoke(model)
                    children.Add(child)
                    _parents(child) = model
                Next
            End If
            _children(model) = children
            Return children
        End Function

        Public Function GetParent(model As Object) As Object
            Dim parent As Object = Nothing
            _parents.TryGetValue(model, parent)
            Return parent
        End Function

        Private Function CanExpand(model As Object) As Boolean
            Return model IsNot Nothing AndAlso CanExpandGetter IsNot Nothing AndAlso CanExpandGetter.Invoke(model)
        End Function

        Public Sub Expand(model As Object)
            If Not CanExpand(model) OrElse _expanded.Contains(model) Then Return
            _expanded.Add(model)
            GetChildren(model)
            Flatten()
            RaiseEvent Expanded(Me, New TreeBranchExpandedEventArgs(model))
        End Sub

        Public Sub Collapse(model As Object)
            If model Is Nothing OrElse Not _expanded.Remove(model) Then Return
            Flatten()
            RaiseEvent Collapsed(Me, New TreeBranchCollapsedEventArgs(model))
        End Sub

        Public Sub ExpandAll()
            Dim grew As Boolean = True
            While grew
                grew = False
                For Each model As Object In _flat.ToArray()
                    If CanExpand(model) AndAlso _expanded.Add(model) Then grew = True
                Next
                Flatten()
            End While
        End Sub

        Public Sub CollapseAll()
            _expanded.Clear()
            Flatten()
        End Sub

        ''' <summary>
        ''' Fetches all children again; preserveState keeps the expanded branches open.
        ''' </summary>
        Public Sub RebuildAll(preserveState As Boolean)
            _children.Clear()
            _parents.Clear()
            If Not preserveState Then _expanded.Clear()
            Flatten()
        End Sub

        ''' <summary>
        ''' Fetches the model's children again and redraws the tree.
        ''' </summary>
        Public Overrides Sub RefreshObject(modelObject As Object)
            _children.Remove(modelObject)
            Flatten()
        End Sub

        Public Overrides Sub BuildList(shouldPreserveState As Boolean)
            Flatten()
            MyBase.BuildList(shouldPreserveState)
        End Sub

        ''' <summary>
        ''' Lays out the visible rows: each branch's models, sorted by the last sort column, each
        ''' followed by its children when expanded.
        ''' </summary>
        Private Sub Flatten()
            _flat.Clear()
            _depth.Clear()
            AddBranch(_roots, 0)
            UpdateSize()
        End Sub

        Private Sub AddBranch(models As IEnumerable, depth As Integer)
            Dim list As New ArrayList()
            For Each model As Object In models
                list.Add(model)
            Next
            If LastSortColumn IsNot Nothing AndAlso LastSortOrder <> SortOrder.None Then list.Sort(New ModelComparer(LastSortColumn, LastSortOrder))
            For Each model As Object In list
                _flat.Add(model)
                _depth.Add(depth)
                If _expanded.Contains(model) Then AddBranch(GetChildren(model), depth + 1)
            Next
        End Sub

        Protected Overrides Sub OnRetrieveVirtualItem(e As RetrieveVirtualItemEventArgs)
            MyBase.OnRetrieveVirtualItem(e)
            e.Item.IndentCount = _depth(e.ItemIndex)
        End Sub

        Private Sub Toggle(model As Object)
            If _expanded.Contains(model) Then Collapse(model) Else Expand(model)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If FocusedItem Is Nothing OrElse Not (e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Left) Then Return
            Dim model As Object = _flat(FocusedItem.Index)
            If e.KeyCode = Keys.Right Then Expand(model) Else Collapse(model)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso hit.Item IsNot Nothing AndAlso hit.Location = ListViewHitTestLocations.Image Then Toggle(_flat(hit.Item.Index))
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' Rows of the tree for the virtual list; sorting re-lays them out in the new order.
        ''' </summary>
        Private NotInheritable Class TreeDataSource
            Inherits AbstractVirtualListDataSource

            Private ReadOnly _tree As TreeListView

            Friend Sub New(tree As TreeListView)
                MyBase.New(tree)
                _tree = tree
            End Sub

            Public Overrides Function GetNthObject(n As Integer) As Object
                Return _tree._flat(n)
            End Function

            Public Overrides Function GetObjectCount() As Integer
                Return _tree._flat.Count
            End Function

            Public Overrides Function GetObjectIndex(model As Object) As Integer
                Return _tree._flat.IndexOf(model)
            End Function

            Public Overrides Sub Sort(column As OLVColumn, order As SortOrder)
                _tree.Flatten()
            End Sub

            Public Overrides Function SearchText(value As String, first As Integer, last As Integer, column As OLVColumn) As Integer
                Return DefaultSearchText(value, first, last, column, Me)
            End Function
        End Class

    End Class

End Namespace
