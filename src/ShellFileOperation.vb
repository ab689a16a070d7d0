' Queues file operations on a COM object created from a class id and used through IFileOperation,
' then carries them out together. A constructor creates the object, optionally registers a
' ShellOperationHandler with Advise, and sets an owner window. Each queuing method turns paths
' into IShellItem objects through SHCreateItemFromParsingName. Most of these methods return an
' empty string on success or the exception message on failure. ApplyOperations runs everything
' queued and AnyOperationsAborted reports whether any of it was aborted. Dispose undoes the Advise
' and releases the object.
Imports System.Runtime.InteropServices
Imports DuplicateCleaner.Shell

Friend NotInheritable Class ShellFileOperation
    Implements IDisposable

    Private isDisposed As Boolean
    Private fileOperation As IFileOperation
    Private progressHandler As ShellOperationHandler
    ''' <summary>
    ''' Cookie returned by Advise; Dispose hands it back to Unadvise, but only when a handler was
    ''' attached.
    ''' </summary>
    Private adviseCookie As UInteger

    ''' <summary>
    ''' PreserveSig False turns a failing HRESULT into an exception, which the string-returning
    ''' methods catch and hand back as their message.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHCreateItemFromParsingName", CharSet:=CharSet.Unicode,
               SetLastError:=True, PreserveSig:=False)>
    Private Shared Function CreateItemFromParsingName(
                                <MarshalAs(UnmanagedType.LPWStr)>
                                ByVal path As String,
                                ByVal bindContext As ComTypes.IBindCtx,
                                ByRef riid As Guid) _
                                As <MarshalAs(UnmanagedType.Interface)> Object
    End Function

    Private Shared ReadOnly operationClassId As New Guid(StringDecoder.Decode(-151209588))
    ''' <summary>
    ''' Resolved once; every instance creates its own object from this type.
    ''' </summary>
    Private Shared ReadOnly operationType As Type = Type.GetTypeFromCLSID(operationClassId)

    ''' <summary>
    ''' A field rather than a constant because the import takes riid ByRef.
    ''' </summary>
    Private Shared shellItemGuid As Guid = GetType(IShellItem).GUID

    ''' <summary>Create instance without attaching progress feedback.</summary>
    Public Sub New()
        ' All constructors funnel into the two-argument one, passing Nothing for whatever is left
        ' out.
        Me.New(CType(Nothing, ShellOperationHandler))
    End Sub

    ''' <summary>Create instance and attach a handler that receives progress information.</summary>
    Public Sub New(handler As ShellOperationHandler)
        Me.New(handler, CType(Nothing, Windows.Forms.IWin32Window))
    End Sub

    ''' <summary>Create instance, attach a progress handler and a window that serves as the owner window.</summary>
    Public Sub New(handler As ShellOperationHandler, owner As Windows.Forms.IWin32Window)
        progressHandler = handler

        fileOperation = DirectCast(Activator.CreateInstance(operationType), IFileOperation)
        If progressHandler IsNot Nothing Then
            adviseCookie = fileOperation.Advise(progressHandler)
        End If

        If owner IsNot Nothing Then
            fileOperation.SetOwnerWindow(CUInt(CInt(owner.Handle)))
        End If
    End Sub

    Public Sub SetProgressSink(sink As ProgressSink)
        fileOperation.SetProgressDialog(sink)
    End Sub

    Public Function CopyItem(
                            source As String,
                            destination As String,
                            newName As String) As String

        ' ThrowIfDisposed sits outside the Try, so use after Dispose throws instead of coming back
        ' as a message.
        ThrowIfDisposed()

        Try
            Using sourceItem = CreateShellItem(source)
                Using destinationItem = CreateShellItem(destination)
                    ' This only queues the copy; nothing is copied until ApplyOperations. Each
                    ' wrapper is disposed as soon as the item is queued.
                    fileOperation.CopyItem(
                        sourceItem.GetComObject,
                        destinationItem.GetComObject,
                        newName,
                        Nothing)
                End Using
            End Using

            Return String.Empty

        Catch ex As Exception
            Return ex.Message

        End Try
    End Function

    ''' <summary>
    ''' The destination is parsed through a bind context rather than directly. When updateRef is
    ''' True the item is moved and renamed to newName; when False it is copied and newName is
    ''' ignored.
    ''' </summary>
    Public Function TransferItem(
                                source As String,
                                destination As String,
                                newName As String,
                                updateRef As Boolean) As String

        ThrowIfDisposed()

        Try
            Using sourceItem = CreateShellItem(source)
                Dim bindContext As ComTypes.IBindCtx
                Dim destinationItem As IShellItem

                Dim bindData As ComBindOptions
                bindData = Nothing
                bindData.FileAttributes = 16UI

                ' bindHolder carries bindData and is registered on the bind context under a key,
                ' so it is present while the destination is parsed; the key is revoked right after
                ' parsing.
                Dim bindHolder = New BindContextHolder
                bindHolder.SetContext(bindData)

                bindContext = Nothing
                BindContextHolder.CreateBindCtx(0UI, bindContext)
                bindContext.RegisterObjectParam(StringDecoder.Decode(-151209863), bindHolder)

                Dim bindOptions As ComTypes.BIND_OPTS
                bindOptions = Nothing
                bindOptions.grfMode = &H1000
                bindContext.SetBindOptions(bindOptions)
                ' A parse failure throws here, before the inner Try, and the outer Catch returns
                ' its message.
                destinationItem = DirectCast(CreateItemFromParsingName(destination, bindContext, shellItemGuid), IShellItem)
                bindContext.RevokeObjectParam(StringDecoder.Decode(-151209863))

                Try
                    If updateRef = True Then
                        fileOperation.MoveItem(
                            sourceItem.GetComObject,
                            destinationItem,
                            newName,
                            Nothing)
                    Else
                        fileOperation.CopyItem(
                            sourceItem.GetComObject,
                            destinationItem,
                            Nothing,
                            Nothing)
                    End If
                Finally
                    ' destinationItem is a bare interface, not a ComWrapper, so it is released
                    ' here by hand whether queuing succeeded or failed.
                    Marshal.FinalReleaseComObject(destinationItem)
                End Try
            End Using

            Return String.Empty

        Catch ex As Exception
            Return ex.Message

        End Try
    End Function

    Public Function MoveItem(
                            source As String,
                            destination As String,
                            newName As String) As String

        ThrowIfDisposed()

        Try
            Using sourceItem = CreateShellItem(source)
                Using destinationItem = CreateShellItem(destination)
                    fileOperation.MoveItem(
                        sourceItem.GetComObject,
                        destinationItem.GetComObject,
                        newName,
                        Nothing)
                End Using
            End Using

            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns nothing, and ThrowIfDisposed is inside the Try, so every failure, including use
    ''' after Dispose, is swallowed.
    ''' </summary>
    Public Sub RenameItem(source As String, newName As String)
        Try
            ThrowIfDisposed()

            Using item = CreateShellItem(source)
                fileOperation.RenameItem(item.GetComObject, newName, Nothing)
            End Using
        Catch
        End Try
    End Sub

    Public Function DeleteItem(
                              source As String) As String

        ThrowIfDisposed()

        Try
            Using item = CreateShellItem(source)
                fileOperation.DeleteItem(item.GetComObject, Nothing)
            End Using

            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Has no Try, so parse and queue failures reach the caller as exceptions; progressHandler,
    ''' possibly Nothing, is passed as the sink for this item.
    ''' </summary>
    Public Sub CreateNewItem(
                            folder As String,
                            name As String,
                            attributes As IO.FileAttributes)

        ThrowIfDisposed()

        Using item = CreateShellItem(folder)
            fileOperation.NewItem(item.GetComObject, attributes, name, String.Empty, progressHandler)
        End Using
    End Sub

    ''' <summary>
    ''' ThrowIfDisposed is inside the Try here, so use after Dispose comes back as a message.
    ''' </summary>
    Public Function ApplyOperations() As String
        Try
            ThrowIfDisposed()
            fileOperation.PerformOperations()
        Catch ex As Exception
            Return ex.Message
        End Try

        Return String.Empty
    End Function

    Public Function AnyOperationsAborted() As Boolean
        Return fileOperation.GetAnyOperationsAborted()
    End Function

    Private Sub ThrowIfDisposed()
        If isDisposed Then Throw New ObjectDisposedException(Me.GetType().Name)
    End Sub

    ''' <summary>
    ''' isDisposed is set first, so a second Dispose does nothing; Unadvise runs only when the
    ''' constructor called Advise.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If isDisposed = False Then
            isDisposed = True

            If progressHandler IsNot Nothing Then
                fileOperation.Unadvise(adviseCookie)
            End If

            Marshal.FinalReleaseComObject(fileOperation)
        End If
    End Sub

    ''' <summary>
    ''' A path that cannot be parsed throws here; callers keep the wrapper in Using blocks so it is
    ''' disposed once the item is queued.
    ''' </summary>
    Private Function CreateShellItem(path As String) As ComWrapper(Of IShellItem)
        Return New ComWrapper(Of IShellItem)(
            DirectCast(
                CreateItemFromParsingName(path, Nothing, shellItemGuid),
                    IShellItem))
    End Function
End Class
