Imports System.ComponentModel
Imports System.IO
Imports System.Text

''' <summary>
''' The actions of BackupForm on the files of the checked rows of the results list, with managed
''' file calls and, for merge, NativeFile.CreateHardLink. Each returns the files it acted on.
''' current counts marked files no longer on disk, deleted the files left as they were: their
''' target name was taken, or for merge their group has no unmarked file. Failures add to
''' ErrorCount and DetailLog; with LogResults on, each file acted on is written to DetailLog as
''' well. silent and cancelled are only taken: the rows are those of the list either way, and
''' nothing stops a run on the UI thread.
''' </summary>
Module FileActions

    Public MarkedCount As Integer
    Public ErrorCount As Integer
    Public SummaryLog As New StringBuilder
    Public DetailLog As New StringBuilder

    Public Function DeleteMarked(ByRef current As Integer, ByRef deleted As Integer, ByVal silent As Boolean, ByVal worker As BackgroundWorker) As Integer
        Return RunMarked(0, String.Empty, String.Empty, False, False, current, deleted, worker)
    End Function

    Public Function DeleteMarked(ByRef current As Integer, ByRef deleted As Integer, ByRef cancelled As Boolean, ByVal silent As Boolean) As Integer
        Return RunMarked(0, String.Empty, String.Empty, False, False, current, deleted, Nothing)
    End Function

    ''' <summary>
    ''' isArchive moves, otherwise copies. extraOption keeps each file's folder path below the
    ''' target; confirm replaces a file of the same name already there.
    ''' </summary>
    Public Function TransferMarked(ByVal isArchive As Boolean, ByVal target As String, ByVal extraOption As Boolean, ByVal confirm As Boolean, ByRef current As Integer, ByRef deleted As Integer, ByVal silent As Boolean, ByVal worker As BackgroundWorker) As Integer
        Return RunMarked(If(isArchive, 1, 2), target, String.Empty, extraOption, confirm, current, deleted, worker)
    End Function

    Public Function TransferMarked(ByVal isArchive As Boolean, ByVal target As String, ByVal extraOption As Boolean, ByRef current As Integer, ByRef deleted As Integer, ByRef cancelled As Boolean, ByVal silent As Boolean, ByVal confirm As Boolean) As Integer
        Return RunMarked(If(isArchive, 1, 2), target, String.Empty, extraOption, confirm, current, deleted, Nothing)
    End Function

    ''' <summary>
    ''' newName goes before and newSuffix after each file's name, ahead of its extension.
    ''' </summary>
    Public Function RenameMarked(ByVal newName As String, ByVal newSuffix As String, ByRef current As Integer, ByRef deleted As Integer, ByRef cancelled As Boolean, ByVal silent As Boolean) As Integer
        Return RunMarked(3, newName, newSuffix, False, False, current, deleted, Nothing)
    End Function

    ''' <summary>
    ''' Each marked file becomes a hard link to the first unmarked file of its group. The link is
    ''' made under a temporary name (path.hld, as NativeFile.BreakHardLinks names its copy) and
    ''' then replaces the marked file, so a link that can't be made leaves the marked file as it is.
    ''' </summary>
    Public Function MergeMarked(ByRef current As Integer, ByRef deleted As Integer, ByRef cancelled As Boolean) As Integer
        Return RunMarked(4, String.Empty, String.Empty, False, False, current, deleted, Nothing)
    End Function

    ''' <summary>
    ''' action: 0 delete, 1 move, 2 copy, 3 rename, 4 merge. A worker gets progress and can stop
    ''' the run between files.
    ''' </summary>
    Private Function RunMarked(ByVal action As Integer, ByVal target As String, ByVal suffix As String, ByVal keepFolders As Boolean, ByVal replace As Boolean, ByRef current As Integer, ByRef deleted As Integer, ByVal worker As BackgroundWorker) As Integer
        Dim done As Integer = 0
        Dim position As Integer = 0
        ' BackupWorker's thread has its own My.Forms, so the main window is taken from the open
        ' forms. Rows not loaded yet are loaded first, as Ctrl+A does.
        Dim rows As FileListSource = Application.OpenForms.OfType(Of MainForm)().First().ResultsListView.VirtualListDataSource
        If Not rows.IsFullyLoaded Then
            rows.NextLimit = -1
            rows.LoadRows(rows.RowCount)
        End If
        Dim entries As New List(Of MediaEntry)
        For i As Integer = 0 To rows.RowCount - 1
            entries.Add(CType(rows.GetNthObject(i), MediaEntry))
        Next

        For Each entry As MediaEntry In entries
            If Not entry.IsChecked Then Continue For
            If worker IsNot Nothing Then
                If worker.CancellationPending Then Exit For
                position += 1
                worker.ReportProgress(position * 100 \ MarkedCount)
            End If
            Dim source As String = entry.folder_name & entry.filename
            Dim destination As String = String.Empty
            Try
                If Not (entry.isZip OrElse File.Exists(source)) Then
                    current += 1
                    Continue For
                End If
                Select Case action
                    Case 1, 2
                        destination = target
                        If keepFolders Then destination = Path.Combine(target, entry.folder_name.Substring(Path.GetPathRoot(entry.folder_name).Length))
                        destination = Path.Combine(destination, entry.filename)
                    Case 3
                        destination = entry.folder_name & target & Path.GetFileNameWithoutExtension(entry.filename) & suffix & Path.GetExtension(entry.filename)
                    Case 4
                        Dim kept As MediaEntry = entries.Find(Function(other) other.GroupIndex = entry.GroupIndex And Not other.IsChecked)
                        If kept IsNot Nothing Then destination = kept.folder_name & kept.filename
                End Select
                ' Merge skips a file whose group has no unmarked file. The others skip a taken target
                ' name unless replace is set, and a file never replaces itself.
                Dim skip As Boolean = (action = 4 And destination = String.Empty)
                If action > 0 And action < 4 AndAlso File.Exists(destination) Then skip = Not replace OrElse String.Compare(Path.GetFullPath(destination), Path.GetFullPath(source), True) = 0
                If skip Then deleted += 1 : Continue For
                Dim message As String = String.Empty
                If entry.isZip And action = 0 Then
                    If Not ArchiveHelper.DeleteFromZip(entry.ZipIndex, source, message) Then Throw New IOException(message)
                ElseIf action = 0 Then
                    File.Delete(source)
                Else
                    ' An archive member is moved or copied from its copy in the temporary folder;
                    ' a move also takes it out of its archive.
                    Dim origin As String = source
                    If entry.isZip And action < 3 Then origin = ArchiveHelper.ExtractFileFromZip(entry.ZipIndex, source, String.Empty, action = 1)
                    Directory.CreateDirectory(Path.GetDirectoryName(destination))
                    If action = 4 Then
                        If Not NativeFile.CreateHardLink(origin & ".hld", destination, IntPtr.Zero) Then Throw New Win32Exception()
                        File.Delete(origin)
                        File.Move(origin & ".hld", origin)
                    ElseIf action = 2 Then
                        File.Copy(origin, destination, True)
                    Else
                        If File.Exists(destination) Then File.Delete(destination)
                        File.Move(origin, destination)
                    End If
                End If
                done += 1
                If AppSettings.LogResults Then DetailLog.AppendLine(source & vbTab & destination)
            Catch ex As Exception
                ErrorCount += 1
                DetailLog.AppendLine(source & vbTab & ex.Message)
            End Try
        Next
        Return done
    End Function

End Module
