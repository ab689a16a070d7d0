' Stand-in for the ObjectListView library (namespace BrightIdeasSoftware), written from the program's call sites: columns, items, delegates, event args and small helper types.
Imports System.Reflection

Namespace Global.BrightIdeasSoftware

    Public Delegate Function AspectToStringConverterDelegate(value As Object) As String
    Public Delegate Function BooleanCheckStatePutterDelegate(rowObject As Object, newValue As Boolean) As Boolean
    Public Delegate Function GroupKeyGetterDelegate(rowObject As Object) As Object
    Public Delegate Function GroupKeyToTitleConverterDelegate(groupKey As Object) As String
    Public Delegate Sub GroupFormatterDelegate(group As OLVGroup, parms As GroupingParameters)
    Public Delegate Function ImageGetterDelegate(rowObject As Object) As Object

    ''' <summary>
    ''' A column whose cells show the row model's member named AspectName (property, field or
    ''' parameterless method; a dotted name walks through members).
    ''' </summary>
    Public Class OLVColumn
        Inherits ColumnHeader

        Public Enum ButtonSizingMode
            TextBounds
        End Enum

        Private Const Members As BindingFlags = BindingFlags.Public Or BindingFlags.Instance

        Public Property AspectName As String
        Public Property AspectToStringConverter As AspectToStringConverterDelegate
        Public Property ButtonPadding As Size?
        Public Property ButtonSizing As ButtonSizingMode
        Public Property GroupFormatter As GroupFormatterDelegate
        Public Property GroupKeyGetter As GroupKeyGetterDelegate
        Public Property GroupKeyToTitleConverter As GroupKeyToTitleConverterDelegate
        Public Property ImageGetter As ImageGetterDelegate
        ''' <summary>
        ''' IsButton, ButtonPadding, ButtonSizing, IsEditable and ShowTextInHeader are only stored
        ''' in this stub: cells are never drawn as buttons and header text always shows. No code
        ''' here reads IsEditable before an edit, whereas the library draws button cells, can hide
        ''' header text and lets users edit only editable columns.
        ''' </summary>
        Public Property IsButton As Boolean
        Public Property IsEditable As Boolean = True
        Public Property IsVisible As Boolean = True
        Public Property ShowTextInHeader As Boolean = True
        Public Property Sortable As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(title As String, aspect As String)
            Text = title
            AspectName = aspect
        End Sub

        Friend Function GetValue(model As Object) As Object
            Return GetAspect(model, AspectName)
        End Function

        Friend Function GetStringValue(model As Object) As String
            Dim value As Object = GetValue(model)
            If AspectToStringConverter IsNot Nothing Then Return AspectToStringConverter.Invoke(value)
            Return Convert.ToString(value)
        End Function

        Friend Shared Function GetAspect(model As Object, name As String) As Object
            If String.IsNullOrEmpty(name) Then Return Nothing
            For Each part As String In name.Split("."c)
                If model Is Nothing Then Return Nothing
                Dim t As Type = model.GetType()
                Dim p As PropertyInfo = t.GetProperty(part, Members, Nothing, Nothing, Type.EmptyTypes, Nothing)
                Dim f As FieldInfo = t.GetField(part, Members)
                Dim m As MethodInfo = t.GetMethod(part, Members, Nothing, Type.EmptyTypes, Nothing)
                If p IsNot Nothing Then
                    model = p.GetValue(model, Nothing)
                ElseIf f IsNot Nothing Then
                    model = f.GetValue(model)
                ElseIf m IsNot Nothing Then
                    model = m.Invoke(model, Nothing)
                Else
                    Return Nothing
                End If
            Next
            Return model
        End Function

        ''' <summary>
        ''' Writes value to the named member of the model. A member that is missing, read-only or of
        ''' another type is left as it is.
        ''' </summary>
        Friend Shared Sub PutAspect(model As Object, name As String, value As Object)
            Dim dot As Integer = name.LastIndexOf("."c)
            If dot >= 0 Then model = GetAspect(model, name.Substring(0, dot))
            If model Is Nothing Then Return
            Dim last As String = name.Substring(dot + 1)
            Try
                Dim p As PropertyInfo = model.GetType().GetProperty(last, Members, Nothing, Nothing, Type.EmptyTypes, Nothing)
                If p IsNot Nothing AndAlso p.CanWrite Then
                    p.SetValue(model, Convert.ChangeType(value, p.PropertyType), Nothing)
                Else
                    Dim f As FieldInfo = model.GetType().GetField(last, Members)
                    If f IsNot Nothing Then f.SetValue(model, Convert.ChangeType(value, f.FieldType))
                End If
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Orders models by a column's values; Nothing sorts first, strings ignore case.
    ''' </summary>
    Friend NotInheritable Class ModelComparer
        Implements IComparer

        Private ReadOnly _column As OLVColumn
        Private ReadOnly _sign As Integer

        Friend Sub New(column As OLVColumn, order As SortOrder)
            _column = column
            _sign = If(order = SortOrder.Descending, -1, 1)
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Return _sign * CompareValues(_column.GetValue(x), _column.GetValue(y))
        End Function

        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            If a Is Nothing OrElse b Is Nothing Then Return If(a Is Nothing, If(b Is Nothing, 0, -1), 1)
            If TypeOf a Is String Then Return String.Compare(CStr(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase)
            If TypeOf a Is IComparable AndAlso a.GetType() Is b.GetType() Then Return DirectCast(a, IComparable).CompareTo(b)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
        End Function
    End Class

    ''' <summary>
    ''' A row of an ObjectListView; RowObject is the model it shows.
    ''' </summary>
    Public Class OLVListItem
        Inherits ListViewItem

        Friend ReadOnly RowObject As Object

        Friend Sub New(model As Object, subItems As ListViewSubItem())
            MyBase.New(subItems, -1)
            RowObject = model
        End Sub

        ''' <summary>
        ''' Setting it goes through the list's check putter, which decides the state shown.
        ''' </summary>
        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                Dim owner As ObjectListView = TryCast(ListView, ObjectListView)
                If owner Is Nothing Then MyBase.Checked = value Else owner.SetItemChecked(Me, value)
            End Set
        End Property

        Friend Sub SetBaseChecked(value As Boolean)
            MyBase.Checked = value
        End Sub
    End Class

    Public Class OLVListSubItem
        Inherits ListViewItem.ListViewSubItem

        Friend Sub New(text As String)
            MyBase.New()
            Me.Text = text
        End Sub
    End Class

    Public Class OLVGroup
        Friend ReadOnly Header As String
        Friend ReadOnly Members As New List(Of OLVListItem)

        Public Property Key As Object
        Public Property Subtitle As String
        Public Property Tag As Object
        Public Property Task As String
        Public Property TitleImage As Object
        Public Property VirtualItemCount As Integer

        Public Sub New(header As String)
            Me.Header = header
        End Sub
    End Class

    Public Class GroupingParameters
        Public ReadOnly Property PrimarySort As OLVColumn
        Public ReadOnly Property PrimarySortOrder As SortOrder

        Friend Sub New(primarySort As OLVColumn, primarySortOrder As SortOrder)
            Me.PrimarySort = primarySort
            Me.PrimarySortOrder = primarySortOrder
        End Sub
    End Class

    Public Class SimpleItemStyle
        Public Property ForeColor As Color
    End Class

    Public Class TextOverlay
        Public Property BackColor As Color
        Public Property BorderWidth As Single
        Public Property TextColor As Color
    End Class

    Public Class ToolTipControl
        Public Enum StandardIcons
            Info = 1
        End Enum
    End Class

    ''' <summary>
    ''' Makes its list a drop target: drags of models from an ObjectListView raise ModelCanDrop and
    ''' ModelDropped, other drags raise CanDrop. The handlers choose the effect; the CanDrop flags
    ''' only shape the drop feedback, which this stand-in does not draw.
    ''' </summary>
    Public Class SimpleDropSink
        Private ReadOnly _list As ObjectListView

        Public Property CanDropBetween As Boolean
        Public Property CanDropOnBackground As Boolean
        Public Property CanDropOnItem As Boolean = True
        Public Property CanDropOnSubItem As Boolean

        Friend Sub New(list As ObjectListView)
            _list = list
            list.AllowDrop = True
            AddHandler list.DragEnter, AddressOf OnDragOver
            AddHandler list.DragOver, AddressOf OnDragOver
            AddHandler list.DragDrop, AddressOf OnDragDrop
        End Sub

        Private Function MakeArgs(e As DragEventArgs) As OlvDropEventArgs
            Dim data As DragModels = TryCast(e.Data.GetData(GetType(DragModels).FullName), DragModels)
            If data Is Nothing Then Return New OlvDropEventArgs(e)
            ' These args name no drop target, unlike the library's, whose drop events also give
            ' the row, model and position under the pointer.
            Return New ModelDropEventArgs(e, data.Source, data.Models)
        End Function

        Private Sub OnDragOver(sender As Object, e As DragEventArgs)
            Dim args As OlvDropEventArgs = MakeArgs(e)
            _list.RaiseDropEvent(args, False)
            e.Effect = args.Effect
        End Sub

        Private Sub OnDragDrop(sender As Object, e As DragEventArgs)
            Dim args As OlvDropEventArgs = MakeArgs(e)
            ' In this stub a drop of anything but models raises no event at all, while the library
            ' raises Dropped for such drops.
            If TypeOf args Is ModelDropEventArgs Then _list.RaiseDropEvent(args, True)
        End Sub
    End Class

    Friend NotInheritable Class DragModels
        Friend ReadOnly Source As ObjectListView
        Friend ReadOnly Models As IList

        Friend Sub New(source As ObjectListView, models As IList)
            Me.Source = source
            Me.Models = models
        End Sub
    End Class

    Public Class BeforeSortingEventArgs
        Inherits EventArgs
        Public Property Canceled As Boolean
        Public ReadOnly Property ColumnToSort As OLVColumn

        Friend Sub New(column As OLVColumn)
            ColumnToSort = column
        End Sub
    End Class

    Public Class AfterSortingEventArgs
        Inherits EventArgs
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Model As Object
        Public ReadOnly Property Column As OLVColumn

        Friend Sub New(model As Object, column As OLVColumn)
            Me.Model = model
            Me.Column = column
        End Sub
    End Class

    Public Class CellClickEventArgs
        Inherits CellEventArgs

        Friend Sub New(model As Object, column As OLVColumn)
            MyBase.New(model, column)
        End Sub
    End Class

    Public Class ToolTipShowingEventArgs
        Inherits CellEventArgs
        Public Property StandardIcon As ToolTipControl.StandardIcons?
        Public Property Text As String
        Public Property Title As String

        Friend Sub New(model As Object, column As OLVColumn)
            MyBase.New(model, column)
        End Sub
    End Class

    Public Class CellEditEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public ReadOnly Property Column As OLVColumn
        Public Property NewValue As Object

        Friend Sub New(column As OLVColumn, newValue As Object)
            Me.Column = column
            Me.NewValue = newValue
        End Sub
    End Class

    Public Class FormatRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As OLVListItem
        Public ReadOnly Property Model As Object

        Friend Sub New(item As OLVListItem, model As Object)
            Me.Item = item
            Me.Model = model
        End Sub
    End Class

    Public Class FormatCellEventArgs
        Inherits FormatRowEventArgs
        Public ReadOnly Property CellValue As Object
        Public ReadOnly Property Column As OLVColumn
        Public ReadOnly Property SubItem As OLVListSubItem

        Friend Sub New(item As OLVListItem, model As Object, column As OLVColumn, subItem As OLVListSubItem, value As Object)
            MyBase.New(item, model)
            Me.Column = column
            Me.SubItem = subItem
            CellValue = value
        End Sub
    End Class

    Public Class GroupTaskClickedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Group As OLVGroup

        Friend Sub New(group As OLVGroup)
            Me.Group = group
        End Sub
    End Class

    Public Class OlvDropEventArgs
        Inherits EventArgs
        Public ReadOnly Property DragEventArgs As DragEventArgs
        Public Property Effect As DragDropEffects

        Friend Sub New(e As DragEventArgs)
            DragEventArgs = e
        End Sub
    End Class

    Public Class ModelDropEventArgs
        Inherits OlvDropEventArgs
        Public ReadOnly Property SourceListView As ObjectListView
        Public ReadOnly Property SourceModels As IList

        Friend Sub New(e As DragEventArgs, source As ObjectListView, models As IList)
            MyBase.New(e)
            SourceListView = source
            SourceModels = models
        End Sub
    End Class

    Public Class TreeBranchExpandedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Model As Object

        Friend Sub New(model As Object)
            Me.Model = model
        End Sub
    End Class

    Public Class TreeBranchCollapsedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Model As Object

        Friend Sub New(model As Object)
            Me.Model = model
        End Sub
    End Class

End Namespace
