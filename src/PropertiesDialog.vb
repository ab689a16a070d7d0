Imports System.IO

''' <summary>
''' Shows what can be read here about a file or folder: full path, size (files), creation, write
''' and access times, and attributes, in a message box owned by the given window. A path that does
''' not exist throws to the caller.
''' </summary>
Friend Module PropertiesDialog

    Public Sub ShowProperties(ByVal path As String, ByVal owner As IntPtr)
        Dim info As FileSystemInfo = If(Directory.Exists(path), CType(New DirectoryInfo(path), FileSystemInfo), New FileInfo(path))
        Dim text As String = info.FullName
        If TypeOf info Is FileInfo Then text &= vbCrLf & AppUtils.FormatByteSize(CDbl(DirectCast(info, FileInfo).Length))
        text &= vbCrLf & info.CreationTime & vbCrLf & info.LastWriteTime & vbCrLf & info.LastAccessTime & vbCrLf & info.Attributes.ToString
        MessageBox.Show(Control.FromHandle(owner), text, info.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub ShowFileProperties(ByVal path As String, ByVal owner As IntPtr)
        ShowProperties(path, owner)
    End Sub

End Module
