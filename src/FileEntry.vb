Imports System.IO

''' <summary>
''' One folder in the file-system browser tree. An entry without a directory is either the loading
''' placeholder or, when isNetworkRoot is set, the network root. Neither has subfolders to list:
''' computers and shares under the network root would need Windows' network API.
''' </summary>
Public Class FileEntry
    Public ImageKey As String = String.Empty
    Public HasSubfolders As Boolean
    Public FullName As String = String.Empty
    Public Name As String = String.Empty
    Public IsComputer As Boolean
    Public IsNetworkRoot As Boolean
    ''' <summary>
    ''' True once Children holds the complete list of subfolders.
    ''' </summary>
    Public isempty As Boolean
    Public Children As New ArrayList
    Public bgwrunning As Boolean
    Private folder As DirectoryInfo
    Private label As String

    ''' <summary>
    ''' kind ("Desktop", the drive type...) is not shown. label, a drive's volume label, goes before
    ''' the path in the tree text. The unused arguments are always False or empty in the callers.
    ''' </summary>
    Public Sub New(dir As DirectoryInfo, kind As String, label As String, unused4 As Boolean, unused5 As String, isNetworkRoot As Boolean, unused7 As Boolean, unused8 As Boolean)
        folder = dir
        Me.label = label
        Me.IsNetworkRoot = isNetworkRoot
        If dir IsNot Nothing Then
            FullName = dir.FullName
            Name = dir.Name
            ImageKey = "closedfolder.ico"
            RefreshDetails()
        Else
            If isNetworkRoot Then Name = "Network"
            isempty = True
        End If
    End Sub

    ''' <summary>
    ''' The tree column's text (its AspectName).
    ''' </summary>
    Public ReadOnly Property Nameanddescription As String
        Get
            If label <> String.Empty Then Return label & " (" & Name & ")"
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Re-reads whether the folder has subfolders, which decides the expand arrow. A folder that
    ''' cannot be read counts as having none.
    ''' </summary>
    Public Sub RefreshDetails()
        If folder Is Nothing Then Return
        Try
            folder.Refresh()
            HasSubfolders = folder.EnumerateDirectories().Any()
        Catch
            HasSubfolders = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a background task. Lists the subfolders by name into Children, then sets isempty.
    ''' A folder that cannot be read ends with no children.
    ''' </summary>
    Public Sub AddsubFolders()
        bgwrunning = True
        Dim found As New ArrayList
        Try
            If folder IsNot Nothing Then
                For Each d In folder.GetDirectories().OrderBy(Function(x) x.Name, StringComparer.CurrentCultureIgnoreCase)
                    found.Add(New FileEntry(d, String.Empty, String.Empty, False, String.Empty, False, False, False))
                Next
            End If
        Catch
        End Try
        Children = found
        isempty = True
        bgwrunning = False
    End Sub
End Class
