' Wraps Windows shell and kernel calls for moving and copying files, and for turning error codes
' into text. MoveItems and CopyItems fill one of two otherwise identical structures, chosen by the
' process's pointer size. They pass it to SHFileOperation and return its result, or -1 when an
' exception occurs. GetErrorText maps a listed set of codes to fixed strings and sends any other
' code to FormatErrorMessage, which asks FormatMessage for the text. MoveFileW and CopyFileW are
' public declarations that callers can use on their own.
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public NotInheritable Class ShellFileOps

    ''' <summary>
    ''' Fills pBuffer with the message text and returns the number of characters written, or 0 on
    ''' failure, which FormatErrorMessage checks.
    ''' </summary>
    <DllImport("KERNEL32", EntryPoint:="FormatMessage", CharSet:=CharSet.Auto, BestFitMapping:=True)>
    Friend Shared Function FormatMessage(ByVal pIntFlags As Integer, ByVal pSource As IntPtr, ByVal pIntMessageId As Integer, ByVal pIntLanguageId As Integer, ByVal pBuffer As StringBuilder, ByVal pIntSize As Integer, ByVal pArguments As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Two overloads bind the same SHFileOperation entry point, one for each structure layout.
    ''' ByRef passes the structure by reference, and the overload is picked by the structure type
    ''' the caller builds.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHFileOperation", CharSet:=CharSet.Auto)>
    Private Shared Function SHFileOperation(ByRef pFileOp As PackedShellFileOpInfo) As Integer
    End Function

    <DllImport("shell32.dll", EntryPoint:="SHFileOperation", CharSet:=CharSet.Auto)>
    Private Shared Function SHFileOperation(ByRef pFileOp As ShellFileOpInfo) As Integer
    End Function

    <DllImport("kernel32.dll", EntryPoint:="MoveFileW", CharSet:=CharSet.Auto)>
    Public Shared Function MoveFileW(ByVal pStrSource As String, ByVal pStrDestination As String) As Boolean
    End Function

    ''' <summary>
    ''' Only this declaration sets SetLastError. Marshal.GetLastWin32Error after a failed copy
    ''' therefore gives the copy's error, while MoveFileW does not capture one.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="CopyFileW", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function CopyFileW(ByVal pStrSource As String, ByVal pStrDestination As String, ByVal pBolFailIfExists As Boolean) As Boolean
    End Function

    Public Shared Function GetErrorText(ByVal pIntError As Integer) As String
        Dim lStrText As String
        ' The listed codes get fixed texts; every other code goes to FormatErrorMessage. That
        ' includes the -1 that MoveItems and CopyItems return after an exception.
        Select Case pIntError
            Case 113
                lStrText = StringDecoder.Decode(-151189815)
            Case 114
                lStrText = StringDecoder.Decode(-151189837)
            Case 115
                lStrText = StringDecoder.Decode(-151190188)
            Case 116
                lStrText = StringDecoder.Decode(-151190052)
            Case 117
                lStrText = StringDecoder.Decode(-151190124)
            Case 118
                lStrText = StringDecoder.Decode(-151190462)
            Case 120
                lStrText = StringDecoder.Decode(-151190476)
            Case 121
                lStrText = StringDecoder.Decode(-151190277)
            Case 122
                lStrText = StringDecoder.Decode(-151190349)
            Case 124
                lStrText = StringDecoder.Decode(-151188694)
            Case 125
                lStrText = StringDecoder.Decode(-151188499)
            Case 126
                lStrText = StringDecoder.Decode(-151188565)
            Case 128
                lStrText = StringDecoder.Decode(-151188581)
            Case 129
                lStrText = StringDecoder.Decode(-151188915)
            Case 130
                lStrText = StringDecoder.Decode(-151188936)
            Case 131
                lStrText = StringDecoder.Decode(-151188739)
            Case 132
                lStrText = StringDecoder.Decode(-151188803)
            Case 133
                lStrText = StringDecoder.Decode(-151189121)
            Case 134
                lStrText = StringDecoder.Decode(-151189217)
            Case 135
                lStrText = StringDecoder.Decode(-151189027)
            Case 136
                lStrText = StringDecoder.Decode(-151189114)
            Case 183
                lStrText = StringDecoder.Decode(-151189435)
            Case 1026
                lStrText = StringDecoder.Decode(-151189449)
            Case 65536
                lStrText = StringDecoder.Decode(-151189272)
            Case 65652
                lStrText = StringDecoder.Decode(-151189296)
            Case Else
                lStrText = FormatErrorMessage(pIntError)
        End Select
        Return lStrText
    End Function

    Friend Shared Function FormatErrorMessage(ByVal pIntError As Integer) As String
        Dim lStrText As String
        Try
            ' The capacity of 512 characters is passed as the size limit, so FormatMessage cannot
            ' write past the buffer.
            Dim lBuffer As New StringBuilder(512)
            ' A zero return means no text was produced. Both that case and any exception give the
            ' same fallback string with the code number filled in.
            If FormatMessage(4608, IntPtr.Zero, pIntError, 0, lBuffer, lBuffer.Capacity, IntPtr.Zero) <> 0 Then
                lStrText = lBuffer.ToString()
            Else
                lStrText = String.Format(StringDecoder.Decode(-151189345), pIntError)
            End If
        Catch ex As Exception
            lStrText = String.Format(StringDecoder.Decode(-151189345), pIntError)
        End Try
        Return lStrText
    End Function

    Private Shared Function Is64Bit() As Boolean
        ' IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one. This check alone picks the
        ' structure layout in MoveItems and CopyItems.
        Return IntPtr.Size = 8
    End Function

    ''' <summary>
    ''' Both paths get the same decoded suffix, and the flags pass through unchanged. Owner,
    ''' Aborted, NameMappings and ProgressTitle stay at their default values. Returns
    ''' SHFileOperation's result, or -1 if the call throws.
    ''' </summary>
    Public Shared Function MoveItems(ByVal pStrSource As String, ByVal pStrDestination As String, ByVal pFlags As ShellOpFlags) As Integer
        Dim lIntResult As Integer
        Try
            If Is64Bit() Then
                Dim lInfo As ShellFileOpInfo
                lInfo = New ShellFileOpInfo
                lInfo.Function = ShellOpFunc.FO_MOVE
                lInfo.From = pStrSource & StringDecoder.Decode(-151175269)
                lInfo.To = pStrDestination & StringDecoder.Decode(-151175269)
                lInfo.Flags = pFlags
                lIntResult = SHFileOperation(lInfo)
            Else
                Dim lPackedInfo As PackedShellFileOpInfo
                lPackedInfo = New PackedShellFileOpInfo
                lPackedInfo.Function = ShellOpFunc.FO_MOVE
                lPackedInfo.From = pStrSource & StringDecoder.Decode(-151175269)
                lPackedInfo.To = pStrDestination & StringDecoder.Decode(-151175269)
                lPackedInfo.Flags = pFlags
                lIntResult = SHFileOperation(lPackedInfo)
            End If
        Catch ex As Exception
            lIntResult = -1
        End Try
        Return lIntResult
    End Function

    ''' <summary>
    ''' Mirrors MoveItems with FO_COPY as the operation. Each branch builds its own structure, so a
    ''' change to one layout path must be repeated in the other and in MoveItems.
    ''' </summary>
    Public Shared Function CopyItems(ByVal pStrSource As String, ByVal pStrDestination As String, ByVal pFlags As ShellOpFlags) As Integer
        Dim lIntResult As Integer
        Try
            If Is64Bit() Then
                Dim lInfo As ShellFileOpInfo
                lInfo = New ShellFileOpInfo
                lInfo.Function = ShellOpFunc.FO_COPY
                lInfo.From = pStrSource & StringDecoder.Decode(-151175269)
                lInfo.To = pStrDestination & StringDecoder.Decode(-151175269)
                lInfo.Flags = pFlags
                lIntResult = SHFileOperation(lInfo)
            Else
                Dim lPackedInfo As PackedShellFileOpInfo
                lPackedInfo = New PackedShellFileOpInfo
                lPackedInfo.Function = ShellOpFunc.FO_COPY
                lPackedInfo.From = pStrSource & StringDecoder.Decode(-151175269)
                lPackedInfo.To = pStrDestination & StringDecoder.Decode(-151175269)
                lPackedInfo.Flags = pFlags
                lIntResult = SHFileOperation(lPackedInfo)
            End If
        Catch ex As Exception
            lIntResult = -1
        End Try
        Return lIntResult
    End Function

    ''' <summary>
    ''' Naturally aligned layout, used when IntPtr.Size is 8. Sequential layout marshals fields in
    ''' declaration order, so the field order must not change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Private Structure ShellFileOpInfo
        Public Owner As IntPtr
        ''' <summary>
        ''' U4 marshals the operation code as a 4-byte unsigned value.
        ''' </summary>
        <MarshalAs(UnmanagedType.U4)>
        Public [Function] As ShellOpFunc
        Public From As String
        Public [To] As String
        Public Flags As ShellOpFlags
        ''' <summary>
        ''' UnmanagedType.Bool marshals Aborted as a 4-byte integer rather than a single byte.
        ''' </summary>
        <MarshalAs(UnmanagedType.Bool)>
        Public Aborted As Boolean
        Public NameMappings As IntPtr
        Public ProgressTitle As String
    End Structure

    ''' <summary>
    ''' Same fields as ShellFileOpInfo, but Pack:=1 inserts no padding between them; this layout is
    ''' used when IntPtr.Size is not 8. Any field change must be made in both structures.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Auto)>
    Private Structure PackedShellFileOpInfo
        Public Owner As IntPtr
        <MarshalAs(UnmanagedType.U4)>
        Public [Function] As ShellOpFunc
        Public From As String
        Public [To] As String
        Public Flags As ShellOpFlags
        <MarshalAs(UnmanagedType.Bool)>
        Public Aborted As Boolean
        Public NameMappings As IntPtr
        Public ProgressTitle As String
    End Structure

End Class
