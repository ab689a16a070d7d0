''' <summary>
''' A dialog that edits three parallel arrays held in AppSettings (TypeDescription, TypeCategory,
''' TypeCustom), where one index is one entry shown as a list row of title, first value and second
''' value. RefreshList rebuilds the rows from the arrays and tags each row with its array index, so
''' that selection, removal and multi-select merging can map a row back to its entry. Add and Remove
''' change the arrays at that index and then call RefreshList again. The caller must set FirstSource
''' and SecondSource before calling RefreshList(True), which seeds the two field boxes from them.
''' Save copies the boxes back into those combo boxes and closes the dialog with OK.
''' </summary>
Friend NotInheritable Class EntryEditor

    ''' <summary>
    ''' Save_Custom writes the field boxes back into both combo boxes, but only when FirstSource is
    ''' not Nothing.
    ''' </summary>
    Public FirstSource As System.Windows.Forms.ComboBox = Nothing
    Public SecondSource As System.Windows.Forms.ComboBox = Nothing
    ''' <summary>
    ''' Array index of the entry currently shown in the boxes, or -1 when there is none; any edit to
    ''' the three text boxes resets it to -1.
    ''' </summary>
    Public SelectedRow As Integer = -1
    ''' <summary>
    ''' Created once from the first row's font and shared by every row; it is disposed in the
    ''' Disposed handler.
    ''' </summary>
    Private boldRowFont As Font = Nothing

    Private Sub EntryEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If SystemInformation.HighContrast = True Then Me.BackColor = SystemColors.Window
        If EntryList.Columns.Count > 0 Then ListViewSortHelper.SortListViewColumn(EntryList, 0, True, True)
        LoadStrings()
    End Sub
    Private Sub PopulateListview()
        ' Headers are built only once, so later refreshes keep the existing columns and their
        ' widths.
        If EntryList.Columns.Count = 0 Then
            EntryList.Clear()
            EntryList.Columns.Add(AppSettings.Translate(111, String.Empty, String.Empty))
            EntryList.Columns.Add(AppSettings.Translate(279, String.Empty, String.Empty))
            EntryList.Columns.Add(AppSettings.Translate(280, String.Empty, String.Empty))
            PopulateButtons()
        End If
    End Sub

    Private Sub PopulateButtons()
        Try
            ' Splits the list width 40/30/30 percent. For example, a width of 500 gives tempp 5
            ' and columns of 200, 150 and 150. The count check skips resizes that happen before
            ' the headers exist, and any exception is swallowed.
            If EntryList.Columns.Count = 3 Then
                Dim tempp As Double = EntryList.Width / 100
                EntryList.Columns(0).Width = CInt(tempp * 40)
                EntryList.Columns(1).Width = CInt(tempp * 30)
                EntryList.Columns(2).Width = CInt(tempp * 30)
            End If
        Catch : End Try
    End Sub
    ''' <summary>
    ''' When boolfalse is True, the boxes are first seeded from the source combos. The first row
    ''' whose category and custom values both equal the boxes is then selected; nodouble makes later
    ''' matches be ignored.
    ''' </summary>
    Public Sub RefreshList(boolfalse As Boolean)
        Try
            PopulateListview()
            If boolfalse = True Then
                FirstFieldBox.Text = FirstSource.Text
                SecondFieldBox.Text = SecondSource.Text
            End If

            EntryList.Items.Clear()
            Dim nodouble As Boolean = False
            If AppSettings.TypeDescription IsNot Nothing Then
                For i As Integer = 0 To AppSettings.TypeDescription.Length - 1
                    Dim lvi As ListViewItem = EntryList.Items.Add(AppSettings.TypeDescription(i))
                    lvi.SubItems.Add(AppSettings.TypeCategory(i))
                    lvi.SubItems.Add(AppSettings.TypeCustom(i))
                    ' With per-subitem styling on, the bold font set on the item applies only to
                    ' the title column.
                    lvi.UseItemStyleForSubItems = False
                    If boldRowFont Is Nothing Then boldRowFont = New Font(lvi.Font, FontStyle.Bold)
                    lvi.Font = boldRowFont
                    ' Sorting reorders the rows, so the array index is kept in Tag rather than
                    ' taken from the row position.
                    lvi.Tag = i
                    If nodouble = False And AppSettings.TypeCategory(i) = FirstFieldBox.Text And AppSettings.TypeCustom(i) = SecondFieldBox.Text Then
                        lvi.Selected = True
                        SelectedRow = i
                        nodouble = True
                    End If
                Next
            End If
            If EntryList.Items.Count = 0 Then
                Me.RemoveButton.Enabled = False
                Me.TitleBox.Text = String.Empty
            End If
            ' PopulateAddCustomTile settles the Save state, but Add is forced off after it, so Add
            ' stays disabled after every refresh until a box is edited.
            PopulateAddCustomTile()
            Me.AddButton.Enabled = False
            ' Rows are added in array order, so they are sorted again by the title column.
            ListViewSortHelper.SortListViewColumn(EntryList, 0, True, True)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151176007) & ex.Message)
        End Try
    End Sub
    Private Sub LoadStrings()
        TitleLabel.Text = AppSettings.Translate(503, String.Empty, String.Empty)
        CancelDialogButton.Text = AppSettings.Translate(2, String.Empty, String.Empty)
        SaveButton.Text = AppSettings.Translate(6, String.Empty, String.Empty)
        AddButton.Text = AppSettings.Translate(230, String.Empty, String.Empty)
        ClearButton.Text = AppSettings.Translate(502, String.Empty, String.Empty)
        RemoveButton.Text = AppSettings.Translate(372, String.Empty, String.Empty)
        Me.Text = AppSettings.Translate(44, String.Empty, String.Empty)
        FirstFieldLabel.Text = AppSettings.Translate(279, String.Empty, String.Empty) + StringDecoder.Decode(-151131714)
        SecondFieldLabel.Text = AppSettings.Translate(280, String.Empty, String.Empty) + StringDecoder.Decode(-151131714)
    End Sub

    Private Sub EntryList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles EntryList.DoubleClick
        Save_Custom()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save_Custom()
    End Sub

    ''' <summary>
    ''' Shared by double-click and the Save button; the dialog closes with OK even when no source
    ''' combos were set.
    ''' </summary>
    Private Sub Save_Custom()
        Try
            If FirstSource IsNot Nothing Then
                FirstSource.Text = FirstFieldBox.Text
                SecondSource.Text = SecondFieldBox.Text
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch
            MsgBox(StringDecoder.Decode(-151176040))
        End Try
    End Sub

    Private Sub CancelDialogButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelDialogButton.Click
        Me.Close()
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Try
            ' An existing entry is overwritten if its title matches case-insensitively, or if both
            ' of its values equal the boxes; the first such index wins. Otherwise all three arrays
            ' grow by one. For example, a Length of 3 gives iPosition 3, and ReDim Preserve to 3
            ' makes four elements with the new entry at index 3. When the arrays are Nothing, the
            ' new entry lands at index 0 in arrays of size 1.
            Dim iPosition As Integer = -1
            Dim bufferstring As String = TitleBox.Text
            If bufferstring <> String.Empty Then
                ' Only TypeDescription is checked for Nothing; the other two arrays are indexed at
                ' the same positions.
                If AppSettings.TypeDescription IsNot Nothing Then
                    For i As Integer = 0 To AppSettings.TypeDescription.Length - 1
                        If bufferstring.ToLower = AppSettings.TypeDescription(i).ToLower Or (AppSettings.TypeCategory(i) = FirstFieldBox.Text And AppSettings.TypeCustom(i) = SecondFieldBox.Text) Then
                            iPosition = i
                            Exit For
                        End If
                    Next
                End If
                If iPosition = -1 Then
                    If AppSettings.TypeDescription IsNot Nothing Then
                        iPosition = AppSettings.TypeDescription.Length
                    Else
                        iPosition = 0
                    End If
                    ReDim Preserve AppSettings.TypeDescription(iPosition)
                    ReDim Preserve AppSettings.TypeCategory(iPosition)
                    ReDim Preserve AppSettings.TypeCustom(iPosition)
                End If
                AppSettings.TypeDescription(iPosition) = bufferstring
                AppSettings.TypeCategory(iPosition) = FirstFieldBox.Text
                AppSettings.TypeCustom(iPosition) = SecondFieldBox.Text
                RefreshList(False)
            Else
                ' An empty title adds nothing; a warning is shown and focus returns to the title
                ' box.
                MsgBox(AppSettings.Translate(201, String.Empty, String.Empty), MsgBoxStyle.Exclamation, AppSettings.Translate(230, String.Empty, String.Empty))
                Me.TitleBox.Focus()
            End If
        Catch
            MsgBox(StringDecoder.Decode(-151182495))
        End Try
    End Sub

    Private Sub EntryList_Selected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntryList.SelectedIndexChanged
        ' With several rows selected, the categories and custom values are each joined with a
        ' separator. The separator is added only when both the text built so far and the next
        ' value are non-empty. Save then writes these combined values.
        If EntryList.SelectedIndices.Count > 1 Then
            Dim sCat, sCus As String
            sCat = String.Empty
            sCus = String.Empty
            For Each it As ListViewItem In EntryList.SelectedItems
                Dim i As Integer = CInt(it.Tag)
                If sCat <> String.Empty And AppSettings.TypeCategory(i) <> String.Empty Then sCat += StringDecoder.Decode(-151142094)
                sCat += AppSettings.TypeCategory(i)
                If sCus <> String.Empty And AppSettings.TypeCustom(i) <> String.Empty Then sCus += StringDecoder.Decode(-151142094)
                sCus += AppSettings.TypeCustom(i)
            Next
            ' Setting the box texts fires their TextChanged handlers, which change the button
            ' states and SelectedRow. That is why the flags and SelectedRow are assigned after the
            ' texts in every branch.
            TitleBox.Text = String.Empty
            FirstFieldBox.Text = sCat
            SecondFieldBox.Text = sCus
            AddButton.Enabled = False
            RemoveButton.Enabled = False
            SaveButton.Enabled = True
            SelectedRow = -1
        ElseIf EntryList.SelectedIndices.Count = 1 Then
            Dim i As Integer = CInt(EntryList.SelectedItems(0).Tag)
            TitleBox.Text = AppSettings.TypeDescription(i)
            FirstFieldBox.Text = AppSettings.TypeCategory(i)
            SecondFieldBox.Text = AppSettings.TypeCustom(i)
            AddButton.Enabled = False
            RemoveButton.Enabled = True
            SaveButton.Enabled = True
            ' Must come after the box assignments, because their TextChanged handlers reset
            ' SelectedRow to -1.
            SelectedRow = i
        Else
            EmptyEntryListSelected()
        End If
    End Sub
    ''' <summary>
    ''' Clearing the boxes fires the TextChanged handlers first; the lines after them then fix all
    ''' three buttons as disabled.
    ''' </summary>
    Private Sub EmptyEntryListSelected()
        TitleBox.Text = String.Empty
        FirstFieldBox.Text = String.Empty
        SecondFieldBox.Text = String.Empty
        AddButton.Enabled = False
        RemoveButton.Enabled = False
        SaveButton.Enabled = False
        SelectedRow = -1
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveButton.Click
        Try
            ' Removal needs exactly one selected row. The same index is removed from all three
            ' arrays so they stay aligned, and the boxes are cleared before the list is rebuilt.
            If EntryList.SelectedIndices.Count = 1 Then
                Dim y As Integer = CInt(EntryList.SelectedItems(0).Tag)
                AppUtils.RemoveArrayItem(AppSettings.TypeCategory, y)
                AppUtils.RemoveArrayItem(AppSettings.TypeCustom, y)
                AppUtils.RemoveArrayItem(AppSettings.TypeDescription, y)
                EmptyEntryListSelected()
                RefreshList(False)
            End If
        Catch
            MsgBox(StringDecoder.Decode(-151182519))
        End Try
    End Sub

    Private Sub PopulateAddCustomTile()
        ' Add needs a title and a first value, while the second value may be empty; Save needs
        ' only the first value.
        If Me.FirstFieldBox.Text <> String.Empty And Me.TitleBox.Text <> String.Empty Then
            Me.AddButton.Enabled = True
        Else : Me.AddButton.Enabled = False
        End If
        Me.SaveButton.Enabled = (Me.FirstFieldBox.Text <> String.Empty)
    End Sub
    ''' <summary>
    ''' Any manual edit detaches the boxes from the row they were loaded from.
    ''' </summary>
    Private Sub FirstFieldBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FirstFieldBox.TextChanged
        PopulateAddCustomTile()
        Me.SelectedRow = -1
    End Sub
    Private Sub TitleBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TitleBox.TextChanged
        PopulateAddCustomTile()
        Me.SelectedRow = -1
    End Sub
    Private Sub SecondFieldBox_TextChanged(sender As Object, e As EventArgs) Handles SecondFieldBox.TextChanged
        PopulateAddCustomTile()
        Me.SelectedRow = -1
    End Sub
    ''' <summary>
    ''' Releases the shared bold font when the form is disposed.
    ''' </summary>
    Private Sub EntryEditor_DisposedFont(sender As Object, e As EventArgs) Handles Me.Disposed
        If boldRowFont IsNot Nothing Then boldRowFont.Dispose()
        boldRowFont = Nothing
    End Sub
    ''' <summary>
    ''' Column widths are recomputed only when a resize drag ends, not on every size change.
    ''' </summary>
    Private Sub EntryEditor_Resize(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        PopulateButtons()
    End Sub
    Private Sub ClearButton_Click(sender As System.Object, e As System.EventArgs) Handles ClearButton.Click
        EmptyEntryListSelected()
        Me.TitleBox.Focus()
    End Sub

    ''' <summary>
    ''' The cursor is reset after the Try block, so it returns to the default even when sorting
    ''' fails.
    ''' </summary>
    Private Sub EntryList_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles EntryList.ColumnClick
        Try
            Me.Cursor = Cursors.WaitCursor
            ListViewSortHelper.SortListViewColumn(Me.EntryList, e.Column, False, True)
        Catch
            MsgBox(StringDecoder.Decode(-151135944))
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' These accessors give callers direct access to the two field boxes.
    ''' </summary>
    Public Function GetFirstFieldBox() As TextBox
        Return FirstFieldBox
    End Function

    Public Function GetSecondFieldBox() As TextBox
        Return SecondFieldBox
    End Function
End Class
