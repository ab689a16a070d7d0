''' <summary>
''' Runs a find dialog over the main form's results list. It mirrors the list's columns, except any
''' whose aspect is "Checked", into a checklist. A parallel array holds their aspect names and a
''' flag array records which ones are ticked. The ticked names fill CheckedColumns and limit row
''' searches. Load builds these arrays and Activated rebuilds them when the columns change. Find
''' First searches from row 0, and Find Next searches from the row after the selection.
''' </summary>
Public NotInheritable Class ColumnSearchForm2
#Region "Declarations"
    ''' <summary>
    ''' Aspect names indexed like the checklist items; sized to the full column count, so if a
    ''' "Checked" column is skipped the last slot stays Nothing.
    ''' </summary>
    Private searchStrings As String()
    ''' <summary>
    ''' Tick flags per checklist index; ReDim(iw) gives one slot more than there are items, and no
    ''' item maps to that slot.
    ''' </summary>
    Private searchStringsState As Boolean()
    ''' <summary>
    ''' Rebuilt on each tick change; a rebuild empties it until the default ticks refill it.
    ''' </summary>
    Public CheckedColumns As New List(Of String)()
#End Region

#Region "Form Handlers"
    ''' <summary>
    ''' Centers on the main form: with the main form at X 100 and 800 wide and the dialog 400 wide,
    ''' X is 100 + 200 = 300. The column list must exist before index 0 is selected.
    ''' </summary>
    Private Sub ObjFind_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'set the language strings
        UpdateLanguageStrings()

        'clear the match not found label
        StatusLabel.Text = String.Empty

        'set the form location
        Me.Location = New Point(AppContext.GetInstance().GetMainForm().Location.X + (AppContext.GetInstance().GetMainForm().Width - Me.Width) / 2, AppContext.GetInstance().GetMainForm().Location.Y + (AppContext.GetInstance().GetMainForm().Height - Me.Height) / 2)

        'set focus
        SearchBox.Focus()
        'build the column list
        buildStringsAndStates()

        'select the first checkbox by default
        ColumnList.SelectedIndex = 0
    End Sub
    Private Sub ObjFind_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        'check if props have changed
        If IsPropsChanged() Then
            ' A rebuild drops the user's ticks and restores the default of the first two columns.
            buildStringsAndStates()
        End If
    End Sub

    Private Function IsPropsChanged() As Boolean
        Try
            ' searchStrings has one slot per column, including any "Checked" one, so a different
            ' count means columns were added or removed.
            If searchStrings.Length <> AppContext.GetInstance().GetMainForm().ResultsListView.AllColumns.Count Then
                Return True
            End If
            Dim iw As Integer = 0
            For Each searchStringsLoop As BrightIdeasSoftware.OLVColumn In AppContext.GetInstance().GetMainForm().ResultsListView.AllColumns
                ' Skipping "Checked" keeps iw aligned with the indexes used when the array was
                ' built.
                If searchStringsLoop.AspectName <> "Checked" Then
                    If searchStrings(iw) <> searchStringsLoop.AspectName Then
                        Return True
                    End If
                    iw += 1
                End If
            Next

            Return False
        Catch
            ' Any failure, such as the array not being built yet, counts as a change so the caller
            ' rebuilds.
            Return True
        End Try
    End Function

    Private Sub buildStringsAndStates()
        Try
            'clear the CheckedColumns
            CheckedColumns.Clear()

            'create the array with the last check 
            ReDim searchStrings(AppContext.GetInstance().GetMainForm().ResultsListView.AllColumns.Count - 1)
            'clear the checklist
            With ColumnList.Items
                ' Clearing before repopulating keeps checklist indexes equal to searchStrings
                ' indexes.
                .Clear()
                'populate the checklist
                Dim iw As Integer = 0
                For Each searchStringsLoop As BrightIdeasSoftware.OLVColumn In AppContext.GetInstance().GetMainForm().ResultsListView.AllColumns
                    If searchStringsLoop.AspectName <> "Checked" Then
                        .Add(searchStringsLoop.Text)
                        searchStrings(iw) = searchStringsLoop.AspectName
                        iw += 1
                    End If
                Next
                ' This must run before the SetItemChecked calls, because they raise ItemCheck,
                ' which writes into this array and refills CheckedColumns.
                ReDim searchStringsState(iw)
                ColumnList.SetItemChecked(0, True)
                ColumnList.SetItemChecked(1, True)
            End With
        Catch ex As Exception
            MsgBox("Error while building the column list: " & ex.Message)
        End Try
    End Sub

    Private Sub UpdateLanguageStrings()
        'set the language strings
        Me.Text = AppSettings.Translate(416, String.Empty, String.Empty)
        FindFirstButton.Text = AppSettings.Translate(417, String.Empty, String.Empty)
        FindNextButton.Text = AppSettings.Translate(418, String.Empty, String.Empty) + " "
        CloseButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Only a user close becomes a hide, which keeps this instance and its state for reuse; closes
    ''' for other reasons go ahead.
    ''' </summary>
    Private Sub Find_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'check the reason
        If e.CloseReason = CloseReason.UserClosing Then
            'cancel and hide window only
            e.Cancel = True
            Me.Hide()
            Return
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Hide()
    End Sub
    Private Sub Find_VisibleChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Showing reapplies the typed text to the main form and hiding clears it; the refresh then
        ' redraws the list with the new value.
        If Me.Visible Then
            AppContext.GetInstance().GetMainForm().SearchText = SearchBox.Text
        Else
            'clear list
            AppContext.GetInstance().GetMainForm().SearchText = String.Empty
        End If
        'refresh the data
        AppContext.GetInstance().GetMainForm().ResultsListView.Refresh()
    End Sub
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles FindFirstButton.Click
        FindMatch(True)
    End Sub
    Private Sub btnFindPrevious_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles FindNextButton.Click
        FindMatch(False)
    End Sub
    ''' <summary>
    ''' True starts at row 0 and False starts after the selected row; with no selection
    ''' SelectedIndex is -1, so that start is also 0. Ticked aspect names are passed in checklist
    ''' order to FindRow, which returns a row index, or a negative value for no match. Empty search
    ''' text does nothing.
    ''' </summary>
    Public Sub FindMatch(ByVal direction As Boolean)
        Try
            If SearchBox.Text <> String.Empty Then
                Dim item As Integer = 0

                'if we are actually searching for the next item start from the one after the selected
                If Not direction Then
                    item = AppContext.GetInstance().GetMainForm().ResultsListView.SelectedIndex + 1
                End If

                'create the arraylist
                Dim searchArray As New ArrayList()

                For iw As Integer = 0 To searchStringsState.Length - 1
                    If searchStringsState(iw) Then
                        searchArray.Add(searchStrings(iw))
                    End If
                Next

                'search for it and if the result >=0 format the form
                Dim nextItem As Integer = CType(AppContext.GetInstance().GetMainForm().ResultsListView.VirtualListDataSource, FileListSource).FindRow(item, SearchBox.Text, searchArray)
                If nextItem >= 0 Then
                    'there's a match so set the index ensuring it's visible
                    AppContext.GetInstance().GetMainForm().ResultsListView.EnsureVisible(nextItem)
                    AppContext.GetInstance().GetMainForm().ResultsListView.SelectedIndex = nextItem
                    'displays a message
                    StatusLabel.Text = String.Empty
                Else
                    'no match? Say it
                    StatusLabel.Text = AppSettings.Translate(419, String.Empty, String.Empty)
                End If
            End If
        Catch
            MsgBox("An error occurred while searching.")
        End Try
    End Sub
#End Region

#Region "Find Functions"
    ''' <summary>
    ''' Keeps the main form's SearchText in step with every keystroke; Enter also searches from the
    ''' first row.
    ''' </summary>
    Private Sub txtFindMe_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SearchBox.KeyUp
        'clear the match not found label
        StatusLabel.Text = String.Empty
        'set the filter string and refresh
        AppContext.GetInstance().GetMainForm().SearchText = SearchBox.Text
        AppContext.GetInstance().GetMainForm().ResultsListView.Refresh()

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            FindMatch(True)
        End If
    End Sub
    Private Sub clbColumnsList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ColumnList.ItemCheck
        Try
            ' ItemCheck fires before the box changes, so the new state comes from e.NewValue
            ' rather than from the control.
            searchStringsState(e.Index) = IIf(e.NewValue = CheckState.Checked, True, False)

            'rebuild the arraylist for filtering
            CheckedColumns.Clear()
            For iw As Integer = 0 To searchStringsState.Length - 1
                If searchStringsState(iw) Then
                    CheckedColumns.Add(searchStrings(iw))
                End If
            Next

            'refresh
            AppContext.GetInstance().GetMainForm().ResultsListView.Refresh()
        Catch ex As Exception
            MsgBox("Error while updating the search columns: " & ex.Message)
        End Try
    End Sub

    Private Sub ObjFind_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+N runs Find Next, and the key press is suppressed so it is not handled further.
        If e.Control And e.KeyCode = Keys.N Then
            FindMatch(False)
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

End Class
