' Supplies a virtual ObjectListView with rows from an SQLite query, loading them page by page into
' a DataTable. LoadRows builds the query text from the load flags and from the active slot, at
' index SortLevel, of the two-element sort and filter arrays. It then fills Table, updates
' RowCount and IsFullyLoaded, and marks alternating groups. The view calls GetObjectCount,
' GetNthObject and PrepareCache. PrepareCache fetches the next page as the view nears the last
' loaded row, and Sort reloads from offset zero. SetChecked, SetDescription and SetRating write
' each edit to the cached row and to the database record whose ID is in column 2.
Imports BrightIdeasSoftware
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports System.Text.RegularExpressions

Friend NotInheritable Class FileListSource
    Inherits AbstractVirtualListDataSource

    ''' <summary>
    ''' Rows accumulate across pages. Column 0 holds the group flag, 1 the checked flag, 2 the
    ''' record ID, 3 the notes, and column 5 is the value that CalculateGroups compares.
    ''' </summary>
    Public Table As DataTable
    Private dataAdapter As SQLiteDataAdapter
    ''' <summary>
    ''' Count of rows in Table after the last fill. Sort sets it to 0 before reloading, and
    ''' GetObjectCount reports it as the list size.
    ''' </summary>
    Public RowCount As Integer
    ''' <summary>
    ''' Selects which of the two slots in every sort and filter array is active. HasFilters and
    ''' LoadRows read only that slot.
    ''' </summary>
    Public SortLevel As Integer = 0
    Public SortOrders(1) As SortOrder
    Public SortColumns(1) As String
    ''' <summary>
    ''' Values 1 to 5 each add their own fragment to the query. Any other value adds nothing.
    ''' </summary>
    Public DateFilter(1) As Integer
    Public TextFilter(1) As String
    Public NameFilter(1) As String
    Public RatingFilter(1) As Integer
    Public TagFilter(1) As String
    Public KeywordFilter(1) As String
    ''' <summary>
    ''' Holds "from|to" as two integers. A zero on either side leaves that bound out.
    ''' </summary>
    Public RangeFilter(1) As String
    ''' <summary>
    ''' While this is set, Sort records the column and order but does not reload.
    ''' </summary>
    Public IsBuilding As Boolean = False
    Public SortByColumn As Boolean
    Public ShowAll As Boolean
    ''' <summary>
    ''' Set by SetChecked while a date filter is active, because checking a row can change which
    ''' rows that filter keeps.
    ''' </summary>
    Public NeedsRefresh As Boolean = False

    ''' <summary>
    ''' Fixed at construction. vloadignorelist, vloadpathslist and vloadmeta each add a query
    ''' fragment, and they are passed to every MediaEntry.
    ''' </summary>
    Private vloadignorelist As Boolean = False
    Private vloadpathslist As Boolean = False
    Private vloadmeta As Boolean = False
    Private vloadnotes As Boolean = False

    ''' <summary>
    ''' Once set, this stops PrepareCache from fetching further pages. Only a load from offset 0
    ''' clears it.
    ''' </summary>
    Public IsFullyLoaded As Boolean = False
    ''' <summary>
    ''' Limit for the next LoadRows, which resets it to 0 afterwards. With 0, pages are 10000 rows
    ''' starting at the offset. With -1, a different fragment is used with the offset. Any other
    ''' value becomes the limit and the offset is ignored.
    ''' </summary>
    Public NextLimit As Integer

    Public Sub New(ByRef mvdv As VirtualObjectListView,
                   loadangigoredfiles As Boolean, loadpathslist As Boolean, loadmeta As Boolean,
                   loadnotes As Boolean, useSortColumn As Boolean)
        ' Both sort slots start at FILENAME ascending. The filter arrays keep their defaults: 0 in
        ' the Integer arrays, Nothing in the String arrays.
        MyBase.New(mvdv)

        SortColumns(0) = "FILENAME"
        SortOrders(0) = SortOrder.Ascending
        SortColumns(1) = "FILENAME"
        SortOrders(1) = SortOrder.Ascending
        SortByColumn = useSortColumn
        vloadmeta = loadmeta
        vloadpathslist = loadpathslist
        vloadignorelist = loadangigoredfiles
        vloadnotes = loadnotes

        RowCount = 0

    End Sub

    ''' <summary>
    ''' A rating filter counts only while ShowAll is off, matching LoadRows, where ShowAll overrides
    ''' the rating. In Visual Basic, Nothing &lt;&gt; String.Empty is False, so a String slot never
    ''' set counts as no filter.
    ''' </summary>
    Public Function HasFilters() As Boolean
        If DateFilter(SortLevel) > 0 Then Return True
        If TextFilter(SortLevel) <> String.Empty Then Return True
        If RatingFilter(SortLevel) > 0 And Not ShowAll Then Return True
        If NameFilter(SortLevel) <> String.Empty Then Return True
        If TagFilter(SortLevel) <> String.Empty Then Return True
        If KeywordFilter(SortLevel) <> String.Empty Then Return True
        If RangeFilter(SortLevel) <> String.Empty Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Scans rows lastrow to RowCount - 1, trying each column named in groupbyh in turn. It returns
    ''' the first row where any column contains term, ignoring case. For example, lastrow 5 with a
    ''' match only in row 7 returns 7. DURATION values are formatted by AppUtils.FormatByteSize
    ''' before the match. A missing column or a failed conversion ends the scan with -1, the same
    ''' result as no match.
    ''' </summary>
    Public Function FindRow(lastrow As Integer, term As String, groupbyh As ArrayList) As Integer
        Dim i As Integer
        Try
            For i = lastrow To RowCount - 1
                Dim tempr As String = String.Empty
                For Each col As String In groupbyh
                    If col = "DURATION" Then
                        tempr = AppUtils.FormatByteSize(CInt(Table.Rows(i)(col)))
                    Else
                        tempr = CStr(Table.Rows(i)(col))
                    End If

                    If tempr.IndexOf(term, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        Return i
                    End If
                Next
            Next
        Catch
        End Try
        Return -1
    End Function

    Public Sub SetChecked(r As Integer, bl As Boolean)
        Try
            ' The cached row changes before the database write, so if the write fails the list
            ' still shows the new state.
            Table.Rows(r)(1) = bl
            If DateFilter(SortLevel) > 0 Then NeedsRefresh = True
            Dim idr As Integer = CInt(Table.Rows(r).Item(2))
            Dim dele As Integer = 0
            If bl Then dele = 1

            Using dbcommand As SQLiteCommand = Database.MainConnection.CreateCommand()
                ' A checked row is stored as DELETED = 1, an unchecked row as 0, on the shared
                ' Database.MainConnection.
                dbcommand.CommandText = "Update filecrchms SET DELETED = " & dele & " WHERE ID = " & idr
                dbcommand.ExecuteNonQuery()
            End Using

            ' Outside ShowAll, the changed flag can alter the visible selection, so
            ' AppSettings.SelectionChanged is raised.
            If Not ShowAll Then AppSettings.SelectionChanged = True
        Catch ex As Exception
            MsgBox("Could not save your setting." & ex.Message)
        End Try
    End Sub

    Public Sub SetDescription(r As Integer, notes As String)
        ' Exceptions are not caught here, unlike in SetChecked. The notes text is bound as a
        ' parameter, so quotes in it are stored as typed.
        Table.Rows(r)(3) = notes
        Dim idr As Integer = CInt(Table.Rows(r).Item(2))
        ' Opens its own connection per call, unlike SetChecked, which uses the shared
        ' Database.MainConnection.
        Using dbcommand As SQLiteConnection = New SQLiteConnection(Database.ConnectionString)
            dbcommand.Open()
            Using comm As SQLiteCommand = dbcommand.CreateCommand()
                comm.CommandText = "Update filecrchms SET Notes =@comm where ID=" & idr
                comm.Parameters.AddWithValue("@comm", notes)
                comm.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Stores y in the cached YEAR column, then in the YEAR field of the record. Errors go to the
    ''' caller.
    ''' </summary>
    Public Sub SetRating(r As Integer, y As Integer)
        Table.Rows(r)("YEAR") = y
        Dim idr As Integer = CInt(Table.Rows(r).Item(2))
        Using dbcommand As SQLiteConnection = New SQLiteConnection(Database.ConnectionString)
            dbcommand.Open()
            Using comm As SQLiteCommand = dbcommand.CreateCommand()
                comm.CommandText = "Update filecrchms SET YEAR =@yr where ID =" & idr
                comm.Parameters.AddWithValue("@yr", y)
                comm.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Flips the flag whenever column 5 differs from the previous row, so runs of equal values
    ''' share a flag and neighbouring runs alternate. The values 0, 3, 3, 7 give False, True, True,
    ''' False. The first row is compared with 0, so a leading 0 starts the run at False. Every
    ''' loaded row is recomputed on each load, not only the new page.
    ''' </summary>
    Private Sub CalculateGroups()
        Dim group As Boolean = False
        Dim last As Integer = 0
        For i As Integer = 0 To RowCount - 1
            If last <> CInt(Table.Rows(i)(5)) Then group = Not group
            Table.Rows(i)(0) = group
            last = CInt(Table.Rows(i)(5))
        Next
    End Sub

    ''' <summary>
    ''' Appends fragments to a fixed base: first those picked by the load flags, then the active
    ''' filters, ordering and limit. User-entered text, tag, keyword and name values are bound as
    ''' parameters. Offset 0 replaces Table, while a nonzero offset appends the next page to it. Any
    ''' failure is shown in a message box.
    ''' </summary>
    Public Sub LoadRows(offset As Integer)
        Try
            Dim str As String
            Dim tag, keyword, tagsql, keywordsql As String
            Dim tagcount, keywordcount, count, rangefrom, rangeto As Integer

            Using dbconn As SQLiteConnection = New SQLiteConnection(Database.ConnectionString)
                dbconn.Open()
                Using dbcomm As SQLiteCommand = dbconn.CreateCommand()

                    str = StringDecoder.Decode(-151143383)
                    If vloadignorelist Then
                        str &= StringDecoder.Decode(-151143219)
                    End If

                    If vloadpathslist Then
                        str &= StringDecoder.Decode(-151143207)
                    End If

                    If vloadmeta Then
                        str &= StringDecoder.Decode(-151143265)
                    End If

                    str &= StringDecoder.Decode(-151149703)
                    str &= StringDecoder.Decode(-151149734)
                    str &= StringDecoder.Decode(-151149787)

                    ' ShowAll takes precedence over the rating. A rating below 1 adds one fixed
                    ' fragment, and a higher rating is appended as a number after another
                    ' fragment.
                    If ShowAll Then
                        str &= StringDecoder.Decode(-151149594)
                    ElseIf RatingFilter(SortLevel) < 1 Then
                        str &= StringDecoder.Decode(-151149601)
                    Else
                        str = str & StringDecoder.Decode(-151149660) & RatingFilter(SortLevel)
                    End If

                    If DateFilter(SortLevel) = 1 Then
                        str &= StringDecoder.Decode(-151149686)
                    End If
                    If DateFilter(SortLevel) = 2 Then
                        str &= StringDecoder.Decode(-151149667)
                    End If
                    If DateFilter(SortLevel) = 3 Then
                        str &= StringDecoder.Decode(-151149972)
                    End If
                    If DateFilter(SortLevel) = 4 Then
                        str &= StringDecoder.Decode(-151150041)
                    End If
                    If DateFilter(SortLevel) = 5 Then
                        str &= StringDecoder.Decode(-151149838)
                    End If

                    If TextFilter(SortLevel) <> String.Empty Then
                        ' One specific text value picks its own fragment and needs no parameter.
                        ' Any other text is escaped, prefixed and bound.
                        If TextFilter(SortLevel) = StringDecoder.Decode(-151142606) Then
                            str &= StringDecoder.Decode(-151149951)
                        Else
                            str &= StringDecoder.Decode(-151150238)
                            dbcomm.Parameters.AddWithValue(StringDecoder.Decode(-151150256), StringDecoder.Decode(-151150304) & Database.EscapeText(TextFilter(SortLevel)))
                        End If
                    End If

                    If RangeFilter(SortLevel) <> String.Empty Then
                        ' Both parts must be integers. A missing part or a non-number throws and
                        ' ends in the message box. "0|5" takes the branch that appends only the
                        ' upper bound 5.
                        Dim rangeparts As String() = RangeFilter(SortLevel).Split("|"c)
                        rangefrom = CInt(rangeparts(0))
                        rangeto = CInt(rangeparts(1))
                        If rangefrom = 0 And rangeto = 0 Then
                            str &= StringDecoder.Decode(-151150280)
                        ElseIf rangeto = 0 Then
                            str = str & StringDecoder.Decode(-151150326) & rangefrom
                        ElseIf rangefrom = 0 Then
                            str = str & StringDecoder.Decode(-151150305) & rangeto
                        Else
                            str = str & StringDecoder.Decode(-151150111) & rangefrom & StringDecoder.Decode(-151150091) & rangeto & StringDecoder.Decode(-151150138)
                        End If
                    End If

                    If TagFilter(SortLevel) <> String.Empty Then
                        ' Entries are split on ";" and empty ones are skipped, so "a;;b" yields
                        ' parameters numbered 1 and 2, with a joining fragment before the second.
                        ' In each tag, one substring is swapped for a placeholder before
                        ' Database.EscapeText and turned into another fragment afterwards, so
                        ' escaping leaves it alone.
                        Dim tags As String() = TagFilter(SortLevel).Split(";"c)
                        tagsql = StringDecoder.Decode(-151150114)
                        tagcount = 0
                        For Each tag In tags
                            If tag <> String.Empty Then
                                tagcount += 1
                                tag = tag.Replace(StringDecoder.Decode(-151150163), StringDecoder.Decode(-151150171))
                                tag = Database.EscapeText(tag)
                                tag = tag.Replace(StringDecoder.Decode(-151150171), StringDecoder.Decode(-151150304))
                                If tagcount > 1 Then
                                    tagsql &= StringDecoder.Decode(-151150160)
                                End If
                                tagsql = tagsql & StringDecoder.Decode(-151150195) & tagcount & StringDecoder.Decode(-151150485)
                                dbcomm.Parameters.AddWithValue(StringDecoder.Decode(-151150256) & tagcount, tag)
                            End If
                        Next
                        tagsql &= StringDecoder.Decode(-151150138)
                        str &= tagsql
                    End If

                    If KeywordFilter(SortLevel) <> String.Empty Then
                        ' Keywords use the same numbering, escaping and joining as tags, with
                        ' their own parameter name and closing fragment.
                        Dim keywords As String() = KeywordFilter(SortLevel).Split(";"c)
                        keywordsql = StringDecoder.Decode(-151150467)
                        keywordcount = 0
                        For Each keyword In keywords
                            If keyword <> String.Empty Then
                                keywordcount += 1
                                keyword = keyword.Replace(StringDecoder.Decode(-151150163), StringDecoder.Decode(-151150171))
                                keyword = Database.EscapeText(keyword)
                                keyword = keyword.Replace(StringDecoder.Decode(-151150171), StringDecoder.Decode(-151150304))
                                If keywordcount > 1 Then
                                    keywordsql &= StringDecoder.Decode(-151150160)
                                End If
                                keywordsql = keywordsql & StringDecoder.Decode(-151150516) & keywordcount & StringDecoder.Decode(-151150485)
                                dbcomm.Parameters.AddWithValue(StringDecoder.Decode(-151150547) & keywordcount, keyword)
                            End If
                        Next
                        keywordsql &= StringDecoder.Decode(-151150532)
                        str &= keywordsql
                    End If

                    If NameFilter(SortLevel) <> String.Empty Then
                        str &= StringDecoder.Decode(-151150537)
                        dbcomm.Parameters.AddWithValue(StringDecoder.Decode(-151150344), Database.EscapeText(NameFilter(SortLevel)) & StringDecoder.Decode(-151150304))
                    End If

                    ' The column name goes straight into the query text, so it is used only if it
                    ' is a single word of letters, digits or underscores. Otherwise no ordering is
                    ' added. With SortByColumn on, FILENAME adds only the leading fragment, with
                    ' no column or direction.
                    If SortColumns(SortLevel) <> String.Empty AndAlso Regex.IsMatch(SortColumns(SortLevel), "^\w+$") Then
                        If SortByColumn Then
                            str &= StringDecoder.Decode(-151150392)
                            If SortColumns(SortLevel) <> "FILENAME" Then
                                str = str & StringDecoder.Decode(-151150380) & SortColumns(SortLevel)
                                If SortOrders(SortLevel) = SortOrder.Ascending Then
                                    str &= StringDecoder.Decode(-151150420)
                                Else
                                    str &= StringDecoder.Decode(-151150407)
                                End If
                            End If
                        Else
                            str = str & StringDecoder.Decode(-151150411) & SortColumns(SortLevel)
                            If SortOrders(SortLevel) = SortOrder.Ascending Then
                                str &= StringDecoder.Decode(-151150420)
                            Else
                                str &= StringDecoder.Decode(-151150407)
                            End If
                        End If
                    End If

                    If NextLimit = 0 Then
                        str = str & StringDecoder.Decode(-151150460) & 10000
                        If offset > 0 Then
                            str = str & StringDecoder.Decode(-151150446) & offset
                        End If
                    ElseIf NextLimit = -1 Then
                        str &= StringDecoder.Decode(-151148701)
                        If offset > 0 Then
                            str = str & StringDecoder.Decode(-151150446) & offset
                        End If
                    Else
                        str = str & StringDecoder.Decode(-151150460) & NextLimit
                    End If

                    dbcomm.CommandText = str

                    dataAdapter = New SQLiteDataAdapter(dbcomm)

                    ' A fresh table and a cleared IsFullyLoaded only on offset 0. Later pages keep
                    ' the rows already loaded.
                    If offset = 0 Then
                        Table = New DataTable()
                        IsFullyLoaded = False
                    End If

                    dataAdapter.Fill(Table)

                    count = Table.Rows.Count

                    ' Loading counts as finished when the fill added no rows, added fewer than
                    ' 10000, or NextLimit was -1. From RowCount 10000, a table of 14000 is
                    ' finished because 14000 < 20000. A table of 20000 is not.
                    If RowCount = count Or count < RowCount + 10000 Or NextLimit = -1 Then
                        RowCount = count
                        IsFullyLoaded = True
                    Else
                        RowCount = count
                    End If

                    NextLimit = 0
                End Using
            End Using

            CalculateGroups()
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151148685) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An index inside the loaded rows wraps its DataRow. Past RowCount, or after any error, a
    ''' MediaEntry with no row is returned, so the view always receives an object.
    ''' </summary>
    Public Overrides Function GetNthObject(n As Integer) As Object
        Dim row As DataRow
        Dim i As Integer
        Try
            If n < RowCount Then
                i = n
                row = Table.Rows(n)
                Return New MediaEntry(i, row, vloadpathslist, vloadmeta, vloadignorelist)
            End If
            i = n
            row = Nothing
            Return New MediaEntry(i, row, vloadpathslist, vloadmeta, vloadignorelist)
        Catch
            i = n
            row = Nothing
            Return New MediaEntry(i, row, vloadpathslist, vloadmeta, vloadignorelist)
        End Try
    End Function

    Public Overrides Sub PrepareCache(fromIndex As Integer,
        toIndex As Integer)

        ' Fetches the next page only when the view reaches one of the last two loaded rows. With
        ' RowCount 10000, toIndex 9998 does not trigger and 9999 does. Nothing is fetched while
        ' MainForm.ScanWorker is busy.
        If IsFullyLoaded = False And toIndex > RowCount - 2 Then
            If AppContext.Forms.MainForm.ScanWorker.IsBusy = False Then
                LoadRows(RowCount)
                If IsFullyLoaded Then
                    AppContext.Forms.MainForm.StatusLabel.Text =
                        AppSettings.Translate(377, CStr(RowCount), String.Empty)
                Else
                    ' The count carries an extra prefix while more rows remain to load.
                    AppContext.Forms.MainForm.StatusLabel.Text =
                        AppSettings.Translate(377, StringDecoder.Decode(-151148713) & RowCount, String.Empty)
                End If

                ' IsBuilding stays set across BuildList, so a Sort raised during the rebuild does
                ' not start another reload.
                IsBuilding = True
                AppContext.Forms.MainForm.objectListView.BuildList()
                IsBuilding = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Id is the index n that GetNthObject was asked for, so the model maps straight back to its
    ''' position.
    ''' </summary>
    Public Overrides Function GetObjectIndex(model As Object) As Integer
        Return CType(model, MediaEntry).Id
    End Function

    Public Overrides Sub Sort(c As OLVColumn, order As SortOrder)
        ' FILEALIAS sorts by FILENAME.
        If c.AspectName = "FILEALIAS" Then
            SortColumns(SortLevel) = "FILENAME"
        Else
            SortColumns(SortLevel) = c.AspectName
        End If

        SortOrders(SortLevel) = order
        If Not IsBuilding Then
            ' Resetting RowCount first makes the reload start from an empty count.
            RowCount = 0
            LoadRows(0)
        End If

    End Sub

    Public Overrides Function SearchText(text As String, first As Integer, last As Integer, column As OLVColumn) As Integer
        Return DefaultSearchText(text, first, last, column, Me)
    End Function

    ''' <summary>
    ''' The count of loaded rows, which can be less than the total while IsFullyLoaded is False.
    ''' </summary>
    Public Overrides Function GetObjectCount() As Integer
        Return RowCount
    End Function

End Class
