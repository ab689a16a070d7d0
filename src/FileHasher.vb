Module FileHasher
	''' <summary>
	''' Generates a hash from the first intLength bytes of the file if intLength is set, otherwise full hash is generated.
	''' Returns full hash as String if successfull, otherwise cstrHashError is returned.
	''' </summary>
	''' <param name="ingFullPath">Full path to file</param>
	''' <param name="intLength">Number of bytes to hash [Optional, Default = -1]</param>
	Public Function ComputeFileSha1(ByVal ingFullPath As String, Optional ByVal intLength As Integer = -1) As String
		Dim ingHash As String = String.Empty
		Dim inbytHash() As Byte
		Try
			Using FS As New System.IO.FileStream(ingFullPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
				Using agsSHA1 = New System.Security.Cryptography.SHA1Managed
					If intLength > 0 Then
						Dim inbytData(intLength - 1) As Byte
						Dim intRead As Integer = FS.Read(inbytData, 0, intLength)
						inbytHash = agsSHA1.ComputeHash(inbytData, 0, intRead)
					Else
						inbytHash = agsSHA1.ComputeHash(FS)
					End If
				End Using
			End Using
			Dim intCount As Byte
			For intCount = 0 To inbytHash.Length - 1
				ingHash &= String.Format(lstrModule_Strings.cstrByteXStr, inbytHash(intCount))
			Next
			Return ingHash
		Catch e As Exception
			Debug.Print(lstrModule_Strings.cstrgsGetSHA1_Fail & ingFullPath)
			Return lstrModule_Strings.cstrHashError
		End Try
	End Function
	''' <summary>
	''' Generates a hash from the first intLength bytes of the file if intLength is set, otherwise full hash is generated.
	''' Returns full hash as String if successfull, otherwise cstrHashError is returned.
	''' </summary>
	''' <param name="ingFullPath">Full path to file</param>
	''' <param name="intLength">Number of bytes to hash [Optional, Default = -1]</param>
	Public Function ComputeFileSha256(ByVal ingFullPath As String, Optional ByVal intLength As Integer = -1) As String
		Dim ingHash As String = String.Empty
		Dim inbytHash() As Byte
		Try
			Using FS As New System.IO.FileStream(ingFullPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
				Using agsSHA256 = New System.Security.Cryptography.SHA256Managed
					If intLength > 0 Then
						Dim inbytData(intLength - 1) As Byte
						Dim intRead As Integer = FS.Read(inbytData, 0, intLength)
						inbytHash = agsSHA256.ComputeHash(inbytData, 0, intRead)
					Else
						inbytHash = agsSHA256.ComputeHash(FS)
					End If
				End Using
			End Using
			Dim intCount As Byte
			For intCount = 0 To inbytHash.Length - 1
				ingHash &= String.Format(lstrModule_Strings.cstrByteXStr, inbytHash(intCount))
			Next
			Return ingHash
		Catch e As Exception
			Debug.Print(lstrModule_Strings.cstrgsGetSHA256_Fail & ingFullPath)
			Return lstrModule_Strings.cstrHashError
		End Try
	End Function
	''' <summary>
	''' Generates a hash from the first intLength bytes of the file if intLength is set, otherwise full hash is generated.
	''' Returns full hash as String if successfull, otherwise cstrHashError is returned.
	''' </summary>
	''' <param name="ingFullPath">Full path to file</param>
	''' <param name="intLength">Number of bytes to hash [Optional, Default = -1]</param>
	Public Function ComputeFileMd5(ByVal ingFullPath As String, Optional ByVal intLength As Integer = -1) As String
		Dim ingHash As String = String.Empty
		Dim inbytHash() As Byte
		Try
			Using FS As New System.IO.FileStream(ingFullPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
				Using agsMD5 = System.Security.Cryptography.MD5.Create()
				If intLength > 0 Then
					Dim inbytData(intLength - 1) As Byte
					Dim intRead As Integer = FS.Read(inbytData, 0, intLength)
					inbytHash = agsMD5.ComputeHash(inbytData, 0, intRead)
				Else
					inbytHash = agsMD5.ComputeHash(FS)
				End If
				End Using
			End Using
			Dim intCount As Byte
			For intCount = 0 To inbytHash.Length - 1
				ingHash &= String.Format(lstrModule_Strings.cstrByteXStr, inbytHash(intCount))
			Next
			Return ingHash
		Catch e As Exception
			Debug.Print(lstrModule_Strings.cstrgsGetMD5_Fail & ingFullPath)
			Return lstrModule_Strings.cstrHashError
		End Try
	End Function
	''' <summary>
	''' This version's string module. Only the format of a hash byte is known (two hex digits); the
	''' texts are not in this repository, so they are placeholders made from their names.
	''' </summary>
	Private NotInheritable Class lstrModule_Strings
		Friend Const cstrByteXStr As String = "{0:x2}"
		Friend Const cstrHashError As String = "cstrHashError"
		Friend Const cstrgsGetSHA1_Fail As String = "cstrgsGetSHA1_Fail"
		Friend Const cstrgsGetSHA256_Fail As String = "cstrgsGetSHA256_Fail"
		Friend Const cstrgsGetMD5_Fail As String = "cstrgsGetMD5_Fail"
	End Class
End Module
