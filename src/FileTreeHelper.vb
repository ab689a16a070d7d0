' Builds and drives a tree-list view of catalog entries stored in an SQLite database. FileNode
' holds the values of one row. SetupColumns configures the view's columns, check-state putter,
' image getter and expansion callbacks; its children getter reads child rows and wraps each one as
' a FileNode. When the user toggles a check box, ApplyCheckState writes the change through
' CatalogCommands, copies it onto children the tree already holds via SetCheckedRecursive, and
' refreshes the main form. CheckFlag is a single-row lookup that sets each child's starting check
' state.
Option Explicit On
Option Strict On

Imports BrightIdeasSoftware
Imports System.Data.SQLite
Imports Microsoft.VisualBasic.Strings
Imports System.Drawing.Drawing2D

Module FileTreeHelper
    ''' <summary>
    ''' One tree row whose public fields are filled by the constructor; Loaded and Expanded start
    ''' False and are set afterwards, Loaded by the children getter for grouped children and
    ''' Expanded when the node's own children are read.
    ''' </summary>
    Public NotInheritable Class FileNode
        Public Id As Integer
        Public HasChildren As Boolean
        Public Kind As Byte
        Public Score As Integer
        Public Position As Integer
        Public Order As Integer
        Public Loaded As Boolean = False
        Public Expanded As Boolean = False
        Public RawPath As String
        Private _size As Decimal
        Private _checked As Boolean
        Private _protected As Boolean

        ''' <summary>
        ''' The totScore, siz and pos arguments may be DBNull; pos and totScore go through
        ''' ConvertDbNullToInt, and a DBNull siz gives a size of 0, so a row with no size shows 0
        ''' rather than failing the cast.
        ''' </summary>
        Public Sub New(ByVal exp As Boolean, ByVal ind As Integer, ByVal pathG As String, ByVal totScore As Object, ByVal siz As Object, ByVal sType As Byte,
                       ByVal dec As Integer, ByVal chkd As Boolean, ByVal iscP As Boolean, ByVal pos As Object)
            Me.HasChildren = exp
            Me.Id = ind
            Me.RawPath = pathG
            Me.Position = AppUtils.ConvertDbNullToInt(pos)
            Me.Score = AppUtils.ConvertDbNullToInt(totScore)
            If Not siz Is DBNull.Value Then
                Me._size = CType(siz, Decimal)
            Else
                Me.Size = 0D
            End If
            Me.Kind = sType
            Me.Order = dec
            Me._checked = chkd
            Me._protected = iscP
        End Sub

        ''' <summary>
        ''' Loaded nodes and Kind 1 nodes return RawPath unchanged, and every other node returns the
        ''' parent folder of RawPath from GetParentFolderName. Children from the folder listing keep
        ''' Loaded False and inherit a Kind other than 1, so they show their parent folder, while
        ''' grouped children have Loaded True and show the full path.
        ''' </summary>
        Public Property Path() As String
            Get
                If Me.Loaded Or Me.Kind = 1 Then Return Me.RawPath Else Return AppUtils.GetParentFolderName(Me.RawPath)
            End Get
            Set(ByVal value As String)
                Me.RawPath = value
            End Set
        End Property

        Public Property Size() As Decimal
            Get
                Return Me._size
            End Get
            Set(ByVal value As Decimal)
                Me._size = value
            End Set
        End Property

        ''' <summary>
        ''' Kind 2 nodes return translated text 342; any other node returns a fixed decoded string
        ''' when Order is 0 or more, and Nothing when Order is -1 or less, so a Kind 0 node with
        ''' Order -1 shows an empty cell.
        ''' </summary>
        Public ReadOnly Property Info() As String
            Get
                Select Case Me.Kind
                    Case 2 : Return AppSettings.Translate(342, String.Empty, String.Empty)
                    Case Else
                        If Me.Order > -1 Then Return StringDecoder.Decode(-151181358) Else Return Nothing
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Only the in-memory flag changes here; the database side is written separately by
        ''' CatalogCommands in ApplyCheckState.
        ''' </summary>
        Public Property Checked() As Boolean
            Get
                Return Me._checked
            End Get
            Set(ByVal value As Boolean)
                Me._checked = value
            End Set
        End Property

        ''' <summary>
        ''' When True, ApplyCheckState leaves the node unchanged, and the image getter picks the
        ''' protected image before it tests Order or Expanded.
        ''' </summary>
        Public Property IsProtected() As Boolean
            Get
                Return Me._protected
            End Get
            Set(ByVal value As Boolean)
                Me._protected = value
            End Set
        End Property

        ''' <summary>
        ''' ItemLine and cur are the group number, which Score holds: top entries match the score
        ''' column against ItemLine, and the export runs the Kind 1 children query with cur.
        ''' </summary>
        Public ReadOnly Property ItemLine() As Integer
            Get
                Return Me.Score
            End Get
        End Property

        Public ReadOnly Property cur() As Integer
            Get
                Return Me.Score
            End Get
        End Property

        ''' <summary>
        ''' The node's own row id, which the folder listing queries by.
        ''' </summary>
        Public ReadOnly Property ScanId() As Integer
            Get
                Return Me.Id
            End Get
        End Property

        ''' <summary>
        ''' Position, the value passed in as pos. 0 marks an empty node, which is greyed.
        ''' </summary>
        Public ReadOnly Property FileCount() As Integer
            Get
                Return Me.Position
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Kind 1 nodes and protected nodes are left as they are. The value returned is what the tree
    ''' then shows as the check state, so a skipped node shows its state unchanged.
    ''' </summary>
    Public Function ApplyCheckState(e As FileNode, ByVal newChecked As Boolean, ByVal applyToSubfolders As Boolean) As Boolean
        ' Both conditions are always evaluated because And is used. A Kind 1 node, or a protected
        ' one, skips every write and refresh below, and the function returns its current Checked.
        If e.Kind <> 1 And Not e.IsProtected Then
            e.Checked = newChecked
            ' With the subfolders option, the WithSubfolders scope is sent for the path, and the
            ' children already in the tree are updated in memory so their boxes match without
            ' being reloaded.
            If applyToSubfolders = True Then
                CatalogCommands.UpdateFolderRecord(newChecked, ItemMarkingTasks.MarkScope.WithSubfolders, e.RawPath, False)
                If e.HasChildren = True Then SetCheckedRecursive(e, newChecked)
            Else
                CatalogCommands.UpdateFolderRecord(newChecked, ItemMarkingTasks.MarkScope.FolderOnly, e.RawPath, False)
            End If
            ' The redraw and the count and menu updates run after the store write, so they reflect
            ' the new state. ListChanged records that the list was modified.
            AppContext.GetCurrent().GetMainForm().FileTreeView.Refresh()
            AppSettings.ListChanged = True
            AppContext.GetCurrent().GetMainForm().UpdateMarkedCounts(True, False)
            AppContext.GetCurrent().GetMainForm().UpdateMenuEdit()
        End If
        ' The tree uses this return value as the displayed check state, so a skipped node shows
        ' its old value.
        Return e.Checked
    End Function

    ''' <summary>
    ''' Sets every direct child the view returns for e, whatever its Kind or IsProtected value, and
    ''' goes deeper only into children whose Expanded is True, meaning their children have already
    ''' been read. It writes nothing to the database; that write is covered by the WithSubfolders
    ''' call in ApplyCheckState.
    ''' </summary>
    Public Sub SetCheckedRecursive(ByVal e As FileNode, ByVal newChecked As Boolean)
        For Each f As FileNode In AppContext.GetCurrent().GetMainForm().FileTreeView.GetChildren(CObj(e))
            f.Checked = newChecked
            If f.Expanded Then SetCheckedRecursive(f, newChecked)
        Next
    End Sub

    ''' <summary>
    ''' Runs the decoded command with the id appended. The result is True only when exactly one row
    ''' comes back and its first column converts to True: zero rows gives False, and two rows give
    ''' False even if the first is True, because the second Read succeeds.
    ''' </summary>
    Public Function CheckFlag(ByVal e As Integer) As Boolean
        Dim flagSet As Boolean = False
        Using co As New SQLiteConnection(Database.ConnectionString)
            co.Open()
            Using cm As New SQLiteCommand(StringDecoder.Decode(-151159229) & CStr(e), co)
                Using re As SQLiteDataReader = cm.ExecuteReader
                    If re.Read AndAlso CBool(re(0)) AndAlso Not re.Read Then flagSet = True
                End Using
            End Using
        End Using
        Return flagSet
    End Function

#Region "TreeData"
    ''' <summary>
    ''' Each column's width is stored under the index in its Tag (0 to 2 as set in SetupColumns). On
    ''' the first call there are no columns yet, so nothing is saved.
    ''' </summary>
    Public Sub SaveColumnWidths()
        Dim _olvList As TreeListView = AppContext.GetCurrent().GetMainForm().FileTreeView
        If _olvList.AllColumns.Count > 0 Then For Each co As OLVColumn In _olvList.AllColumns : AppSettings.ColumnWidths(CInt(co.Tag)) = co.Width : Next
        _olvList = Nothing
    End Sub

    ''' <summary>
    ''' The whole setup sits in a Try with an empty Catch, so an exception stops setup at the point
    ''' reached and is not reported.
    ''' </summary>
    Public Sub SetupColumns()
        Try
            ' This must run before AllColumns.Clear, otherwise the widths the user set would be
            ' lost when the columns are rebuilt.
            SaveColumnWidths()
            Dim _olvList As TreeListView = AppContext.GetCurrent().GetMainForm().FileTreeView
            With _olvList
                .Sort()
                .AllColumns.Clear()
                .Font = AppSettings.ListFont
                .UseWaitCursorWhenExpanding = False
                .UseHotItem = True
                .RevealAfterExpand = False
                Dim myDisabledStyle As New SimpleItemStyle()
                myDisabledStyle.ForeColor = Color.Black
                .DisabledItemStyle = myDisabledStyle
                Application.DoEvents()

                ' The Tag is used as an index into ColumnWidths and DefaultColumnWidths, so the
                ' tags must stay within those arrays' range and must not repeat.
                Dim groupColumn As OLVColumn = New OLVColumn(AppSettings.Translate(339, String.Empty, String.Empty) & StringDecoder.Decode(-151134335) & AppSettings.Translate(56, String.Empty, String.Empty), StringDecoder.Decode(-151159287))
                groupColumn.Tag = 0
                .AllColumns.Add(groupColumn)
                .CheckedAspectName = StringDecoder.Decode(-151178491)
                ' A user toggle is routed to ApplyCheckState with the subfolders option as it is
                ' at that moment, and the Boolean it returns becomes the box's displayed state.
                .BooleanCheckStatePutter = New BooleanCheckStatePutterDelegate(Function(e As Object, newValue As Boolean) As Boolean
                                                                                   Return ApplyCheckState(CType(e, FileNode), newValue, AppContext.GetCurrent().GetMainForm().SubfoldersOption.Checked)
                                                                               End Function)
                ' The tests run in a fixed order: Kind 1 first, then protected, then Order, then
                ' Expanded. A protected node with Order 3 therefore gets the protected image, and
                ' only nodes that pass none of the earlier tests use the expanded or collapsed
                ' image.
                groupColumn.ImageGetter = New ImageGetterDelegate(Function(e As Object) As Object
                                                                      Dim o As FileNode = CType(e, FileNode)
                                                                      Select Case o.Kind
                                                                          Case 1 : Return StringDecoder.Decode(-151137990)
                                                                          Case Else
                                                                              If o.IsProtected Then Return StringDecoder.Decode(-151137973)
                                                                              If o.Order > -1 Then Return StringDecoder.Decode(-151148870)
                                                                              If o.Expanded Then Return StringDecoder.Decode(-151137780) Else Return StringDecoder.Decode(-151149045)
                                                                      End Select
                                                                  End Function)

                Dim myColumn As OLVColumn = New OLVColumn(AppSettings.Translate(57, String.Empty, String.Empty), StringDecoder.Decode(-151144411))
                myColumn.Tag = 1
                ' The aspect is passed through CDbl before formatting, so it must be a numeric
                ' value.
                myColumn.AspectToStringConverter = New AspectToStringConverterDelegate(Function(e As Object) As String
                                                                                           Return AppUtils.FormatByteSize(CDbl(e))
                                                                                       End Function)
                .AllColumns.Add(myColumn)

                myColumn = New OLVColumn(String.Empty, StringDecoder.Decode(-151159294))
                myColumn.Tag = 2
                myColumn.Sortable = False
                .AllColumns.Add(myColumn)

                For Each o As OLVColumn In .AllColumns
                    ' A stored width of 0 counts as unset and is replaced by the default before it
                    ' is applied, so a column is never restored at width 0.
                    If AppSettings.ColumnWidths(CInt(o.Tag)) = 0 Then AppSettings.ColumnWidths(CInt(o.Tag)) = AppSettings.DefaultColumnWidths(CInt(o.Tag))
                    o.Width = AppSettings.ColumnWidths(CInt(o.Tag))
                Next

                .RebuildColumns()
            End With
            AppContext.GetCurrent().GetMainForm().FileTreeView.TreeColumnRenderer.LinePen = New Pen(Color.Firebrick, 1)
            AppContext.GetCurrent().GetMainForm().FileTreeView.TreeColumnRenderer.LinePen.DashStyle = DashStyle.Solid
            ' Expansion depends only on HasChildren, which the children getter sets for each child
            ' from whether its probe query returns any row.
            AppContext.GetCurrent().GetMainForm().FileTreeView.CanExpandGetter = New TreeListView.CanExpandGetterDelegate(Function(e As Object) As Boolean
                                                                                                                              Return CType(e, FileNode).HasChildren
                                                                                                                          End Function)
            ' Each expansion opens its own connection. cm lists the children and cmd probes each
            ' child for rows of its own. A Kind 1 parent lists rows by Score; every other parent
            ' lists them by Id.
            AppContext.GetCurrent().GetMainForm().FileTreeView.ChildrenGetter = New TreeListView.ChildrenGetterDelegate(Function(e As Object) As IEnumerable
                Dim ob As FileNode = CType(e, FileNode)
                Using co As New SQLiteConnection(Database.ConnectionString)
                    co.Open()
                    Using cm As New SQLiteCommand(co), cmd As New SQLiteCommand(co)
                        Dim childChecked As Boolean, childCanExpand As Boolean
                        ' Expanded is set before any rows are read, and both SetCheckedRecursive
                        ' and the image getter depend on it.
                        ob.Expanded = True
                        If ob.Kind = 1 Then
                            ' Grouped children get Kind 0, the parent's Score and Loaded True;
                            ' their position comes from the row.
                            cm.CommandText = StringDecoder.Decode(-151178847) & CStr(ob.Score) & StringDecoder.Decode(-151178858)
                            Dim exSub As New ArrayList
                            Using rea As SQLiteDataReader = cm.ExecuteReader
                                Do While rea.Read
                                    cmd.CommandText = StringDecoder.Decode(-151159020) & rea.Item(StringDecoder.Decode(-151144406)).ToString() & StringDecoder.Decode(-151158820)
                                    Dim rea2 As SQLiteDataReader = cmd.ExecuteReader
                                    ' Only the first Read matters: any returned row makes the
                                    ' child expandable. rea2 is closed before the outer reader
                                    ' moves on.
                                    childCanExpand = rea2.Read
                                    rea2.Close()
                                    ' CheckFlag opens a separate connection, so each child costs
                                    ' one probe query and one flag query.
                                    childChecked = CheckFlag(CInt(rea.Item(StringDecoder.Decode(-151144406))))
                                    Dim ftA As FileNode = New FileNode(childCanExpand, CInt(rea.Item(StringDecoder.Decode(-151144406))), CStr(rea.Item(1)), ob.Score,
                                                                       rea.Item(StringDecoder.Decode(-151179202)), 0, CInt(rea.Item(StringDecoder.Decode(-151144431))), childChecked,
                                                                       CBool(rea.Item(StringDecoder.Decode(-151158867))), rea.Item(StringDecoder.Decode(-151158864)))
                                    ftA.Loaded = True
                                    exSub.Add(ftA)
                                Loop : rea.Close()
                            End Using
                            If AppContext.GetCurrent().GetMainForm().ShowAllOption.Checked Then
                                ' Only when Show All is checked are these extra rows added, as
                                ' Kind 2 nodes with position 0. Info then returns text 342 for
                                ' them, and FileCount returns 0.
                                cm.CommandText = StringDecoder.Decode(-151178847) & CStr(ob.Score) & StringDecoder.Decode(-151179264)
                                Using rea As SQLiteDataReader = cm.ExecuteReader
                                    Do While rea.Read
                                        cmd.CommandText = StringDecoder.Decode(-151159020) & CStr(rea.Item(StringDecoder.Decode(-151144406))) & StringDecoder.Decode(-151158820)
                                        Dim rea2 As SQLiteDataReader = cmd.ExecuteReader
                                        childCanExpand = rea2.Read
                                        rea2.Close()
                                        childChecked = CheckFlag(CInt(rea.Item(StringDecoder.Decode(-151144406))))
                                        Dim ftB As FileNode = New FileNode(childCanExpand, CInt(rea.Item(StringDecoder.Decode(-151144406))), CStr(rea.Item(1)), ob.Score,
                                                                           rea.Item(StringDecoder.Decode(-151179202)), 2, CInt(rea.Item(StringDecoder.Decode(-151144431))), childChecked,
                                                                           CBool(rea.Item(StringDecoder.Decode(-151158867))), 0)
                                        ftB.Loaded = True
                                        exSub.Add(ftB)
                                    Loop : rea.Close()
                                End Using
                            End If
                            ' A Kind 1 parent returns here and never reaches the folder listing
                            ' below.
                            Return exSub
                        End If
                        ' Folder-listing children inherit the parent's Kind and keep Loaded False,
                        ' so their Path property returns the parent folder of their stored path.
                        cm.CommandText = StringDecoder.Decode(-151158885) & CStr(ob.Id)
                        Dim exSub1 As New ArrayList
                        Using rea As SQLiteDataReader = cm.ExecuteReader
                            Do While rea.Read
                                cmd.CommandText = StringDecoder.Decode(-151159020) & CStr(rea.Item(StringDecoder.Decode(-151144406))) & StringDecoder.Decode(-151158820)
                                Dim rea2 As SQLiteDataReader = cmd.ExecuteReader
                                childCanExpand = rea2.Read
                                rea2.Close()
                                childChecked = False
                                ' CheckFlag runs only when the column also passed as totScore is
                                ' not DBNull; otherwise the child starts unchecked and no flag
                                ' query is made.
                                If rea.Item(StringDecoder.Decode(-151135915)) IsNot DBNull.Value Then childChecked = CheckFlag(CInt(rea.Item(StringDecoder.Decode(-151144406))))
                                Dim ftC As FileNode = New FileNode(childCanExpand, CInt(rea.Item(StringDecoder.Decode(-151144406))), CStr(rea.Item(StringDecoder.Decode(-151144386))), rea.Item(StringDecoder.Decode(-151135915)),
                                                                   rea.Item(StringDecoder.Decode(-151179202)),
                                                                   ob.Kind, CInt(rea.Item(StringDecoder.Decode(-151144431))), childChecked, CBool(rea.Item(StringDecoder.Decode(-151158867))), rea.Item(StringDecoder.Decode(-151158864)))
                                exSub1.Add(ftC)
                            Loop : rea.Close()
                        End Using
                        ' The caller receives the ArrayList as an IEnumerable. It may be empty
                        ' when the parent has no rows, and then the expanded node simply shows no
                        ' children.
                        Return exSub1
                    End Using
                End Using
            End Function)
        Catch
        End Try
    End Sub
#End Region

End Module
