' Loads image files as Bitmaps detached from the file; both GdiPlusNative methods forward to
' LoadBitmapFromFile, which turns any failure into Nothing.
Imports System.Runtime.InteropServices

Friend Module ImageLoader

	Public NotInheritable Class GdiPlusNative
		<DllImport("gdiplus.dll", CharSet:=CharSet.Unicode)>
		Public Shared Function GdipLoadImageFromFile(filename As String, ByRef bitmap As IntPtr) As Integer
		End Function

		Private Shared Init As Type = GetType(Bitmap)

		''' <summary>
		''' Both load through LoadBitmapFromFile, so the file is not held open and a failure gives
		''' Nothing.
		''' </summary>
		Public Shared Function LoadImage(filename As String) As Image
			Return LoadBitmapFromFile(filename)
		End Function

		Public Shared Function LoadImageFromFile(filename As String) As Image
			Return LoadBitmapFromFile(filename)
		End Function
	End Class

	Public Function LoadBitmapFromFile(FilePath As String) As Bitmap
			Try
				Using sr As New IO.StreamReader(FilePath)
					Using bmp As Image = Image.FromStream(sr.BaseStream, False, False)
						' The image is copied into a new Bitmap before the Using blocks close the
						' stream, because an Image from FromStream needs its stream kept open.
						Using BM As New Bitmap(bmp)
							Return New Bitmap(BM)
						End Using
					End Using
				End Using
			Catch
				Return Nothing
			End Try
	End Function

End Module
