' Wraps Win32 file calls to inspect and undo hard links. CreateFile opens a handle and
' GetFileInformationByHandle fills FileInformation, from which GetExtraLinkCount reads the link
' count and AreSameFile compares volume serial and file index. BreakHardLinks uses
' GetExtraLinkCount to decide whether a file must be rewritten as an independent copy.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports System.IO

Module NativeFile
	Friend Declare Auto Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As String, ByVal dwDesiredAccess As AccessRights, ByVal dwShareMode As ShareMode, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As CreationDisposition, ByVal dwFlagsAndAttributes As NativeFileApi.FileFlags, ByVal hTemplateFile As IntPtr) As SafeFileHandle

	<DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
	Public Function CreateHardLink(ByVal lpFileName As String, ByVal lpExistingFileName As String, ByVal lpSecurityAttributes As IntPtr) As Boolean
	End Function

	<DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
	Private Function GetFileInformationByHandle(ByVal hFile As SafeHandle, ByRef lpFileInformation As FileInformation) As Boolean
	End Function

	''' <summary>
	''' Returns how many other names share the file: a link count of 3 gives 2, a single-named file
	''' gives 0, and -1 means the open failed or threw.
	''' </summary>
	Public Function GetExtraLinkCount(ByRef psFilePath As String) As Integer
		Dim nLinks3 As Integer
		Dim iFileInfo As New FileInformation

		Try
			Dim safeFile As SafeHandle = CreateFile(psFilePath, AccessRights.GENERIC_READ,
					ShareMode.FILE_SHARE_READ,
				Nothing,
					CreationDisposition.OPEN_EXISTING,
					NativeFileApi.FileFlags.FILE_ATTRIBUTE_NORMAL,
				IntPtr.Zero)

			If Not safeFile.IsInvalid Then
				Call GetFileInformationByHandle(safeFile, iFileInfo)
				nLinks3 = iFileInfo.LinkCount - 1
				safeFile.Close()
			Else
				nLinks3 = -1
			End If
		Catch
			nLinks3 = -1
		End Try

		Return nLinks3
	End Function

	Public Function AreSameFile(ByVal fileName As String, ByVal aLink As String) As Boolean
		Try
			Dim availbeSpace As Boolean = False

			Dim hardlink1 As String = String.Empty
			Dim hardlink2 As String = String.Empty

			' Access 0 with backup semantics only queries metadata and also opens directories, so
			' no read access is needed.
			Dim safeFilex As SafeHandle = CreateFile(fileName, 0,
					ShareMode.FILE_SHARE_READ,
				Nothing,
					CreationDisposition.OPEN_EXISTING,
					NativeFileApi.FileFlags.FILE_FLAG_BACKUP_SEMANTICS,
				IntPtr.Zero)

			Try
				If Not safeFilex.IsInvalid Then
					Dim iFileInfo1 As FileInformation
					Call GetFileInformationByHandle(safeFilex, iFileInfo1)

					Dim safeFiley As SafeHandle = CreateFile(aLink, 0,
							ShareMode.FILE_SHARE_READ,
						Nothing,
							CreationDisposition.OPEN_EXISTING,
							NativeFileApi.FileFlags.FILE_FLAG_BACKUP_SEMANTICS,
						IntPtr.Zero)

					Try
						If Not safeFiley.IsInvalid Then
							Dim iFileInfo2 As FileInformation
							Call GetFileInformationByHandle(safeFiley, iFileInfo2)

							' Volume serial plus the 64-bit file index identifies a file on a
							' volume, so matching all three means both paths name the same file.
							If iFileInfo1.VolumeSerial = iFileInfo2.VolumeSerial _
								And iFileInfo1.IndexHigh = iFileInfo2.IndexHigh _
								And iFileInfo1.IndexLow = iFileInfo2.IndexLow _
							Then
								hardlink1 = Hex(iFileInfo1.VolumeSerial)
								hardlink2 = Hex(iFileInfo2.VolumeSerial)
								availbeSpace = True
							End If

							safeFiley.Close()
						End If
					Finally
						If (safeFiley IsNot Nothing) Then DirectCast(safeFiley, IDisposable).Dispose()
					End Try

					safeFilex.Close()

					' A match still becomes False when WmiDeviceLookup.IsMatchOrEmpty rejects the
					' hex volume serials.
					If availbeSpace AndAlso Not WmiDeviceLookup.IsMatchOrEmpty(hardlink1, hardlink2) Then
						availbeSpace = False
					End If

					Return availbeSpace
				Else
					Return False
				End If
			Finally
				If (safeFilex IsNot Nothing) Then DirectCast(safeFilex, IDisposable).Dispose()
			End Try
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Gives the path its own data: with extra links the file is copied to a .hld sibling, the
	''' original name deleted, and the copy moved back, leaving other links on the old data; no
	''' extra links means nothing changes, and a failed count returns False.
	''' </summary>
	Public Function BreakHardLinks(ByRef aFilePath As String) As Boolean
		Try
			Dim nExtraLinks As Integer = GetExtraLinkCount(aFilePath)
			If nExtraLinks < 0 Then Return False
			If nExtraLinks > 0 Then
				Dim tempPath As String = aFilePath & ".hld"

				' File.Copy without overwrite throws if a .hld file already exists, which ends in
				' the outer handler.
				File.Copy(aFilePath, tempPath)

				Try
					File.Delete(aFilePath)
				Catch ex As Exception
					File.Delete(tempPath)
					MsgBox(ex.Message, MsgBoxStyle.Critical, "Error: hard link")

					Return False
				End Try

				File.Move(tempPath, aFilePath)
			End If

			Return True
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Error: hard link")

			Return False
		End Try
	End Function

	''' <summary>
	''' Explicit offsets mirror BY_HANDLE_FILE_INFORMATION: 4-byte attributes, three 8-byte times at
	''' 4, 12 and 20, then serial, size halves, link count at 40 and index halves at 44 and 48, 52
	''' bytes in all.
	''' </summary>
	<StructLayout(LayoutKind.Explicit)>
	Public Structure FileInformation
		<FieldOffset(0)>
		Public FileAttributes As Integer

		<FieldOffset(4)>
		Public CreationTime As Long

		<FieldOffset(12)>
		Public LastAccessTime As Long

		<FieldOffset(20)>
		Public LastWriteTime As Long

		<FieldOffset(28)>
		Public VolumeSerial As Integer

		<FieldOffset(32)>
		Public FileSizeHigh As Integer

		<FieldOffset(36)>
		Public FileSizeLow As Integer

		<FieldOffset(40)>
		Public LinkCount As Integer

		<FieldOffset(44)>
		Public IndexHigh As Integer

		<FieldOffset(48)>
		Public IndexLow As Integer
	End Structure

	Friend Structure IntTriple
		Friend First As Integer
		Friend Second As Integer
		Friend Third As Integer
	End Structure

	Friend Enum CreationDisposition
		CREATE_NEW = 1
		CREATE_ALWAYS = 2
		OPEN_EXISTING = 3
		OPEN_ALWAYS = 4
		TRUNCATE_EXISTING = 5
	End Enum

	Friend Enum ShareMode
		FILE_SHARE_DELETE = &H4
		FILE_SHARE_READ = &H1
		FILE_SHARE_WRITE = &H2
		FILE_SHARE_VALID_FLAGS = &H7
	End Enum

	Friend Enum AccessRights
		GENERIC_READ = &H80000000
		GENERIC_WRITE = &H40000000
		GENERIC_EXECUTE = &H20000000
		GENERIC_ALL = &H10000000
	End Enum
End Module
