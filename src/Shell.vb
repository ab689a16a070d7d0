Imports System.Runtime.InteropServices

' Shell interfaces used by ShellFileOperation and ShellOperationHandler. COM calls them by vtable
' slot, so every interface keeps the Windows SDK order, slots the program does not call included.
Namespace Shell

    <ComImport, Guid("947aab5f-0a5c-4c13-b4d6-4bf7836fc9f8"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IFileOperation
        Function Advise(sink As IOperationHandler) As UInteger
        Sub Unadvise(cookie As UInteger)
        Sub SetOperationFlags(flags As UInteger)
        Sub SetProgressMessage(<MarshalAs(UnmanagedType.LPWStr)> message As String)
        Sub SetProgressDialog(dialog As ProgressSink)
        Sub SetProperties(<MarshalAs(UnmanagedType.IUnknown)> properties As Object)
        Sub SetOwnerWindow(owner As UInteger)
        Sub ApplyPropertiesToItem(item As IShellItem)
        Sub ApplyPropertiesToItems(<MarshalAs(UnmanagedType.IUnknown)> items As Object)
        Sub RenameItem(item As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, sink As IOperationHandler)
        Sub RenameItems(<MarshalAs(UnmanagedType.IUnknown)> items As Object, <MarshalAs(UnmanagedType.LPWStr)> newName As String)
        Sub MoveItem(item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, sink As IOperationHandler)
        Sub MoveItems(<MarshalAs(UnmanagedType.IUnknown)> items As Object, destination As IShellItem)
        Sub CopyItem(item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, sink As IOperationHandler)
        Sub CopyItems(<MarshalAs(UnmanagedType.IUnknown)> items As Object, destination As IShellItem)
        Sub DeleteItem(item As IShellItem, sink As IOperationHandler)
        Sub DeleteItems(<MarshalAs(UnmanagedType.IUnknown)> items As Object)
        Sub NewItem(destination As IShellItem, attributes As IO.FileAttributes, <MarshalAs(UnmanagedType.LPWStr)> name As String, <MarshalAs(UnmanagedType.LPWStr)> templateName As String, sink As IOperationHandler)
        Sub PerformOperations()
        Function GetAnyOperationsAborted() As <MarshalAs(UnmanagedType.Bool)> Boolean
    End Interface

    ''' <summary>
    ''' IFileOperationProgressSink, under the names ShellOperationHandler implements: Start and
    ''' FinishOperations, Pre/Post Rename, Move, Copy, Delete and New, UpdateProgress, then Reset,
    ''' Pause and ResumeTimer.
    ''' </summary>
    <ComImport, Guid("04b0f1a7-9490-44bc-96e1-4296a31252e2"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IOperationHandler
        Sub HandleOperation()
        Sub HandleOperation(result As UInteger)
        Sub HandleOperation(flags As UInteger, item As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String)
        Sub HandleOperation(flags As UInteger, item As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, result As UInteger, newItem As IShellItem)
        Sub HandleOperation(flags As UInteger, item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String)
        Sub HandleOperation(flags As UInteger, item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, result As UInteger, newItem As IShellItem)
        Sub NotifyOperationComplete(flags As UInteger, item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String)
        Sub NotifyOperationComplete(flags As UInteger, item As IShellItem, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, result As UInteger, newItem As IShellItem)
        Sub HandleOperation(flags As UInteger, item As IShellItem)
        Sub HandleOperation(flags As UInteger, item As IShellItem, result As UInteger, newItem As IShellItem)
        Sub NotifyOperationComplete(flags As UInteger, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String)
        Sub HandleOperation(flags As UInteger, destination As IShellItem, <MarshalAs(UnmanagedType.LPWStr)> newName As String, <MarshalAs(UnmanagedType.LPWStr)> templateName As String, fileAttributes As UInteger, result As UInteger, newItem As IShellItem)
        Sub HandleOperation(workTotal As UInteger, workSoFar As UInteger)
        Sub NotifyOperationComplete()
        Sub Initialize()
        Sub Finish()
    End Interface

    ''' <summary>
    ''' Only passed on, never called.
    ''' </summary>
    <ComImport, Guid("43826d1e-e718-42ee-bc55-a1e261c37bfe"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IShellItem
    End Interface

    ''' <summary>
    ''' IOperationsProgressDialog. Only passed on, never called.
    ''' </summary>
    <ComImport, Guid("0C9FB851-E5C9-43EB-A370-F0677B13874C"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface ProgressSink
    End Interface

    ''' <summary>
    ''' The shell asks the bind context for this to learn about a path that does not exist yet.
    ''' </summary>
    <ComImport, Guid("01E18D10-4D8B-11d2-855D-006008059367"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IFileSystemBindData
        <PreserveSig> Function SetFindData(ByRef data As ComBindOptions) As Integer
        <PreserveSig> Function GetFindData(ByRef data As ComBindOptions) As Integer
    End Interface

    ''' <summary>
    ''' The TSF_ flags the shell passes to the progress sink, named for the debug trace.
    ''' </summary>
    <Flags>
    Public Enum ItemSize As UInteger
        TSF_NORMAL = 0
        TSF_RENAME_EXIST = &H1
        TSF_OVERWRITE_EXIST = &H2
        TSF_ALLOW_DECRYPTION = &H4
        TSF_NO_SECURITY = &H8
        TSF_COPY_CREATION_TIME = &H10
        TSF_COPY_WRITE_TIME = &H20
        TSF_USE_FULL_ACCESS = &H40
        TSF_DELETE_RECYCLE_IF_POSSIBLE = &H80
        TSF_COPY_HARD_LINK = &H100
        TSF_COPY_LOCALIZED_NAME = &H200
        TSF_MOVE_AS_COPY_DELETE = &H400
        TSF_SUSPEND_SHELLEVENTS = &H800
    End Enum

End Namespace

''' <summary>
''' The find data (WIN32_FIND_DATAW) a BindContextHolder gives the shell. Only the attributes, the
''' first field, are ever set, so the rest of the shell's buffer is left as it is.
''' </summary>
<StructLayout(LayoutKind.Sequential)>
Public Structure ComBindOptions
    Public FileAttributes As UInteger
End Structure

''' <summary>
''' Makes a BindContextHolder the shell's IFileSystemBindData: the shell's calls go to the holder's
''' SetContext and GetContext.
''' </summary>
Public MustInherit Class HostBase
    Implements Shell.IFileSystemBindData

    Private Function SetFindData(ByRef data As ComBindOptions) As Integer Implements Shell.IFileSystemBindData.SetFindData
        Return DirectCast(Me, BindContextHolder).SetContext(data)
    End Function

    Private Function GetFindData(ByRef data As ComBindOptions) As Integer Implements Shell.IFileSystemBindData.GetFindData
        Return DirectCast(Me, BindContextHolder).GetContext(data)
    End Function
End Class
