' Wraps Win32 shell and kernel calls that read file metadata: shell type names and icons come from
' SHGetFileInfo, and FILETIME values and split 32-bit halves become Date and Decimal values. The
' structures mirror native layouts, so for marshaling to work their field order and fixed string
' sizes must stay as they are. Three helpers catch exceptions and return an empty string, -1 or
' Date(0), and GetFileIcon returns Nothing when the shell call fails.
Imports System.Runtime.InteropServices

Module NativeFileApi

#Region "vbDeclares"
#Region "Flags"
	''' <summary>
	''' SHGFI_ values are bits OR-ed into SHGetFileInfo's flags, and FILE_ATTRIBUTE_NORMAL is the
	''' 128 that the helpers below pass as the attributes argument.
	''' </summary>
	<Flags()> _
	Public Enum FileFlags As UInteger
		SHGFI_ICON = 256
		SHGFI_SMALLICON = 1
		SHGFI_OPENICON = 2
		SHGFI_SHELLICONSIZE = 4
		SHGFI_PIDL = 8
		SHGFI_USEFILEATTRIBUTES = 16
		SHGFI_ADDOVERLAYS = 32
		SHGFI_OVERLAYINDEX = 64
		SHGFI_DISPLAYNAME = 512
		SHGFI_TYPENAME = 1024
		SHGFI_ATTRIBUTES = 2048
		SHGFI_ICONLOCATION = 4096
		SHGFI_EXETYPE = 8192
		SHGFI_SYSICONINDEX = 16384
		SHGFI_LINKOVERLAY = 32768
		SHGFI_SELECTED = 65536
		FILE_ATTRIBUTE_NORMAL = 128
		FILE_FLAG_BACKUP_SEMANTICS = 33554432
	End Enum
#End Region

	<DllImport("kernel32.dll")> _
	Public Function FindClose(ByVal handle As IntPtr) As Boolean
	End Function

	<DllImport("kernel32", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Public Function FindFirstFileW(ByVal fileName As String, ByRef findData As FindFileData) As System.IntPtr
	End Function

	<DllImport("kernel32.dll", CharSet:=CharSet.Auto)> _
	Public Function FindNextFileW(ByVal handle As IntPtr, ByRef findData As FindFileData) As Boolean
	End Function

	<DllImport("kernel32", SetLastError:=True)> _
	Public Function lstrlenA(ByVal text As String) As UInteger
	End Function

	<DllImport("shell32.dll", CharSet:=CharSet.Auto)> _
	Public Function SHGetFileInfo(ByVal pidl As String, ByVal fileAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbSizeFileInfo As Integer, ByVal wFlags As Integer) As IntPtr
	End Function

	<DllImport("user32.dll", SetLastError:=True)> _
	Private Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
	End Function
#End Region

#Region "Structures"
	''' <summary>
	''' Mirrors SHFILEINFO, and its CharSet Auto matches SHGetFileInfo's, so the 260- and
	''' 80-character buffers use the same character width as the native call.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
	Public Structure ShellFileInfo
		Public IconHandle As IntPtr ' : icon
		Public IconIndex As Integer ' : icoIndex
		Public Attributes As Integer ' : SFGAO_ flags

		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public DisplayName As String
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
		Public TypeName As String
	End Structure

	Public Structure SystemTime
		<MarshalAs(UnmanagedType.U2)> Public Year As Short
		<MarshalAs(UnmanagedType.U2)> Public Month As Short
		<MarshalAs(UnmanagedType.U2)> Public DayOfWeek As Short
		<MarshalAs(UnmanagedType.U2)> Public Day As Short
		<MarshalAs(UnmanagedType.U2)> Public Hour As Short
		<MarshalAs(UnmanagedType.U2)> Public Minute As Short
		<MarshalAs(UnmanagedType.U2)> Public Second As Short
		<MarshalAs(UnmanagedType.U2)> Public Milliseconds As Short
	End Structure

	''' <summary>
	''' Mirrors WIN32_FIND_DATA, where the 64-bit file size arrives split into FileSizeHigh and
	''' FileSizeLow halves.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
	Public Structure FindFileData
		Public FileAttributes As UInteger
		Public CreationTime As Runtime.InteropServices.ComTypes.FILETIME
		Public LastAccessTime As Runtime.InteropServices.ComTypes.FILETIME
		Public LastWriteTime As Runtime.InteropServices.ComTypes.FILETIME
		Public FileSizeHigh As UInteger
		Public FileSizeLow As UInteger
		Public Reserved0 As UInteger
		Public Reserved1 As UInteger

		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
		Public FileName As String
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> _
		Public AlternateFileName As String
	End Structure

	<DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Public Function FileTimeToSystemTime(<[In]> ByRef lpFileTime As Runtime.InteropServices.ComTypes.FILETIME,
	<Out> ByRef lpSystemTime As SystemTime) As Boolean
	End Function

	<DllImport("kernel32.dll", SetLastError:=True)> _
	Public Function SystemTimeToTzSpecificLocalTime(ByVal lpTimeZoneInformation As IntPtr,
	ByRef lpUniversalTime As SystemTime, ByRef lpLocalTime As SystemTime) As Long
	End Function


	''' <summary>
	''' FindFirstFileW returns -1 instead of a handle when nothing matches, so callers compare
	''' against this value before they use or close the handle.
	''' </summary>
	Public InvalidHandleValue As IntPtr = New IntPtr(-1)

#End Region

	Function GetShellTypeName(ByRef FilePath As String) As String
		Try
			If FilePath = String.Empty Then Return String.Empty
			Dim fi As New ShellFileInfo
			Dim infoSize = Runtime.InteropServices.Marshal.SizeOf(fi)
			' USEFILEATTRIBUTES with attributes 128 makes the shell answer from the name and
			' extension alone, so the file need not exist, and TypeName is then read back from fi.
			SHGetFileInfo(FilePath, 128, fi, Runtime.InteropServices.Marshal.SizeOf(fi), CInt(FileFlags.SHGFI_TYPENAME Or _
				  FileFlags.SHGFI_USEFILEATTRIBUTES))
			Return fi.TypeName
		Catch
			Return String.Empty
		End Try
	End Function

	''' <summary>
	''' Returns highDate plus lowDate times 4294967296 (UInteger.MaxValue + 1). For example, lowDate
	''' 1 and highDate 5 give 4294967301, and an exception gives -1.
	''' </summary>
	Function ToUnsignedDecimal(ByRef lowDate As UInteger, ByRef highDate As UInteger) As [Decimal]
		Try
			Dim low = New [Decimal](lowDate)
			Dim high = New [Decimal](highDate)
			Dim kk As [Decimal] = high
			If high < 0 Then
				kk += New [Decimal](UInteger.MaxValue) + 1
			End If
			If low > 0 Then
				kk += low * (New [Decimal](UInteger.MaxValue) + 1)
			End If
			Return kk
		Catch
			Return -1
		End Try
	End Function

	Function GetFileIcon(FilePath As String, SmallIcon As Boolean, Folder As Boolean) As Icon
		Dim IconFlag As Integer = CInt(FileFlags.SHGFI_ICON)
		If SmallIcon = True Then IconFlag = IconFlag Or CInt(FileFlags.SHGFI_SMALLICON)
		IconFlag = IconFlag Or CInt(FileFlags.SHGFI_USEFILEATTRIBUTES)
		Dim fi As New ShellFileInfo
		' A zero return means the shell found no icon, so the method returns Nothing.
		If SHGetFileInfo(FilePath, 128, fi, Runtime.InteropServices.Marshal.SizeOf(fi),
							  IconFlag).ToInt32() = 0 Then Return Nothing
		' SHGFI_ICON hands the caller an icon handle that it must destroy, so a clone is kept and
		' the native handle is released with DestroyIcon.
		Dim ico As Icon = CType(System.Drawing.Icon.FromHandle(fi.IconHandle).Clone(), Icon)
		DestroyIcon(fi.IconHandle)
		Return ico
	End Function

	Function FileTimeToDateTime(fTime As System.Runtime.InteropServices.ComTypes.FILETIME) As Date
		Dim ls As SystemTime
		Try
			Dim s As SystemTime
			If FileTimeToSystemTime(fTime, s) Then
				' FileTimeToSystemTime yields UTC, and the null time-zone pointer converts it
				' using the current local time zone; milliseconds are dropped from the Date.
				SystemTimeToTzSpecificLocalTime(IntPtr.Zero, s, ls)
				Return New Date(ls.Year, ls.Month, ls.Day, ls.Hour, ls.Minute, ls.Second)
			Else
				' Date(0), midnight on 1 January 0001, stands for a time that could not be
				' converted.
				Return New Date(0)
			End If
		Catch
			Return New Date(0)
		End Try
	End Function

End Module
