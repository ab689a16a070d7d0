' Supplies a base implementation of IOperationHandler in which every callback does nothing, so a
' subclass overrides only the notifications it needs. The HandleOperation and
' NotifyOperationComplete overloads are told apart only by their parameter lists. The overloads
' that take flags, shell items or work counts are Overridable. The parameterless
' NotifyOperationComplete, Initialize and Finish are not, so a subclass cannot override them.
Imports DuplicateCleaner.Shell

Public Class ShellOperationHandler
    Implements IOperationHandler

    Public Sub New()
    End Sub

    Public Overridable Sub HandleOperation() Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem, newName As String) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem, newName As String, result As UInteger, newItem As IShellItem) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem, destination As IShellItem, newName As String) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem, destination As IShellItem, newName As String, result As UInteger, newItem As IShellItem) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub NotifyOperationComplete(flags As UInteger, item As IShellItem, destination As IShellItem, newName As String) Implements IOperationHandler.NotifyOperationComplete
    End Sub

    Public Overridable Sub NotifyOperationComplete(flags As UInteger, item As IShellItem, destination As IShellItem, newName As String, result As UInteger, newItem As IShellItem) Implements IOperationHandler.NotifyOperationComplete
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, item As IShellItem, result As UInteger, newItem As IShellItem) Implements IOperationHandler.HandleOperation
    End Sub

    Public Overridable Sub NotifyOperationComplete(flags As UInteger, destination As IShellItem, newName As String) Implements IOperationHandler.NotifyOperationComplete
    End Sub

    Public Overridable Sub HandleOperation(flags As UInteger, destination As IShellItem, newName As String, templateName As String, fileAttributes As UInteger, result As UInteger, newItem As IShellItem) Implements IOperationHandler.HandleOperation
    End Sub

    ''' <summary>
    ''' Progress overload: reports workSoFar out of workTotal units. An override that turns this
    ''' into a percentage has to handle a workTotal of 0.
    ''' </summary>
    Public Overridable Sub HandleOperation(workTotal As UInteger, workSoFar As UInteger) Implements IOperationHandler.HandleOperation
    End Sub

    Public Sub NotifyOperationComplete() Implements IOperationHandler.NotifyOperationComplete
    End Sub

    Public Sub Initialize() Implements IOperationHandler.Initialize
    End Sub

    Public Sub Finish() Implements IOperationHandler.Finish
    End Sub

    ''' <summary>
    ''' Conditional("DEBUG") removes every call to this method unless DEBUG is defined, so in other
    ''' builds its arguments are not even evaluated.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub TraceOperation(operation As String, detail As String, flags As UInteger)
        Dim message As String = String.Format(StringDecoder.Decode(-151209915), operation, CType(flags, ItemSize))
        ' The detail text is appended only when it is non-empty; otherwise the message holds just
        ' the operation and the flags.
        If Not String.IsNullOrEmpty(detail) Then
            message = message & Convert.ToString(StringDecoder.Decode(-151136361)) & detail
        End If
    End Sub

    ''' <summary>
    ''' Item-based overload, also limited to DEBUG builds; its body is empty.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub TraceOperation(operation As String, item As IShellItem, flags As UInteger)
    End Sub
End Class
