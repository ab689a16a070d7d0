' Lists each distinct group number found in FileTable and lets the user jump the main result list
' to one of them. PopulateAllGrpList fills the list box when the form is shown. JumpGroup runs
' from the button or a double-click. It parses the number back out of the selected item's text and
' stores it on the main list's ResultListDataSource as the highlighted group, clearing the other
' highlight settings. It then refilters the main form and closes.
Imports System.Data.SQLite

Public Class AllGrpSelFrm

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = Main.Icon
    End Sub

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Text = MsgText(275, String.Empty, String.Empty, String.Empty)
        GroupBox5.Text = MsgText(275, String.Empty, String.Empty, String.Empty)
        JumpGrpBtn.Text = MsgText(276, String.Empty, String.Empty, String.Empty)
        CloseBtn.Text = MsgText(4, String.Empty, String.Empty, String.Empty)

        PopulateAllGrpList()
    End Sub

    Public Sub PopulateAllGrpList()
        Try
            AllChkListBox.Items.Clear()
            ' The jump button stays disabled until exactly one item is selected.
            JumpGrpBtn.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' Lets the cleared list and wait cursor repaint before the query blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            'Populate list box here
            Using SQLCmd As SQLiteCommand = MainForm.SQLiteConnection.CreateCommand
                SQLCmd.CommandText = "SELECT DISTINCT GroupNumber FROM FileTable ORDER BY GroupNumber ASC"

                Using GrpReader As SQLiteDataReader = SQLCmd.ExecuteReader()
                Dim GrpStr As String = MsgText(61, String.Empty, String.Empty, String.Empty)

                While GrpReader.Read()
                    ' Items are shown as "prefix: number". JumpGroup relies on this exact format
                    ' to recover the number.
                    AllChkListBox.Items.Add(GrpStr & ": " & CStr(GrpReader(0)))
                End While

                End Using
            End Using

            If AllChkListBox.Items.Count = 0 Then
                ' With no groups, a single message item is shown and the list is disabled, so the
                ' item cannot be selected or parsed as a group.
                AllChkListBox.Items.Add(MsgText(341, String.Empty, String.Empty, String.Empty))
                AllChkListBox.Enabled = False
            Else
                AllChkListBox.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("PopulateAllGrpList error: " + ex.Message)
        End Try

        ' Sits outside the Try, so the cursor is restored even after an error.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JumpGroup()
        Try
            'Jump to the selected group number
            If AllChkListBox.SelectedIndices.Count = 1 Then
                Dim Str As String = AllChkListBox.SelectedItem.ToString()
                Dim GrpStr As String = MsgText(61, String.Empty, String.Empty, String.Empty)
                ' Strips the prefix and colon. For example, prefix "Group" with item "Group: 12"
                ' keeps the rightmost 9-5-1=3 characters, " 12", and CInt ignores the leading
                ' space.
                Str = Microsoft.VisualBasic.Right(Str, Str.Length - GrpStr.Length - 1)

                'Set virtual list
                CType(Main.ResultObjectListView.VirtualListDataSource, ResultListDataSource).HighlightGroupNumber = CInt(Str)
                ' Clears the criteria and static-group settings so that only the group highlight
                ' remains set.
                CType(Main.ResultObjectListView.VirtualListDataSource, ResultListDataSource).HighlightCriteriaField = 0 'Reset
                CType(Main.ResultObjectListView.VirtualListDataSource, ResultListDataSource).HighlightCriteriaValue = String.Empty
                CType(Main.ResultObjectListView.VirtualListDataSource, ResultListDataSource).StaticGroupName = String.Empty
                Main.UpdateFilterText()
                Main.DoFilter()
                Main.CriteriaComboBox.SelectedIndex = 0

                Me.Close()
            End If

        Catch ex As Exception
            MsgBox("JumpGroup error: " + ex.Message)
        End Try
    End Sub

    Private Sub JumpGrpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JumpGrpBtn.Click
        JumpGroup()
    End Sub

    Private Sub AllChkListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllChkListBox.DoubleClick
        JumpGroup()
    End Sub

    Private Sub SelectedChkListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllChkListBox.SelectedIndexChanged
        ' This handler only enables the button. It never disables it when the selection is
        ' cleared.
        If AllChkListBox.SelectedIndices.Count = 1 Then
            JumpGrpBtn.Enabled = True
        End If
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub

End Class
