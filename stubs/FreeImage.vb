' Stand-in for FreeImage.NET (namespace FreeImageAPI), with only the members the program calls.
' It acts as a library whose native part is missing: IsAvailable answers False and every load throws
' DllNotFoundException, which the callers already catch (ImageLoader2, and the per-file Try around it).
Imports System.Drawing.Imaging

Namespace Global.FreeImageAPI

    Public Enum FREE_IMAGE_FORMAT
        FIF_RAW = 34
    End Enum

    Public Enum FREE_IMAGE_LOAD_FLAGS
        JPEG_FAST = &H1
        LOAD_NOPIXELS = &H8000
    End Enum

    Public Structure FIBITMAP
        Private data As IntPtr

        Public Sub SetNull()
            data = IntPtr.Zero
        End Sub
    End Structure

    Public NotInheritable Class FreeImage

        Public Shared Function IsAvailable() As Boolean
            Return False
        End Function

        Friend Shared Function Unavailable() As Exception
            Return New DllNotFoundException("FreeImage")
        End Function

        Public Shared Function LoadEx(ByVal filename As String, ByRef format As FREE_IMAGE_FORMAT) As FIBITMAP
            Throw Unavailable()
        End Function

        Public Shared Function LoadEx(ByVal filename As String, ByVal flags As FREE_IMAGE_LOAD_FLAGS) As FIBITMAP
            Throw Unavailable()
        End Function

        Public Shared Function TmoDrago03(ByVal dib As FIBITMAP, ByVal gamma As Double, ByVal exposure As Double) As FIBITMAP
            Throw Unavailable()
        End Function

        Public Shared Function GetBitmap(ByVal dib As FIBITMAP) As Bitmap
            Throw Unavailable()
        End Function

        Public Shared Sub Unload(ByVal dib As FIBITMAP)
            Throw Unavailable()
        End Sub

        Public Shared Sub UnloadEx(ByRef dib As FIBITMAP)
            ' A set handle is unloaded and nulled, a null one left alone; no load succeeds here, so each is null.
            dib.SetNull()
        End Sub

    End Class

    Public NotInheritable Class FreeImageBitmap
        Implements IDisposable

        Public Sub New(ByVal filename As String, ByVal flags As FREE_IMAGE_LOAD_FLAGS)
            Throw FreeImage.Unavailable()
        End Sub

        Public ReadOnly Property Size As Size
        Public ReadOnly Property PixelFormat As PixelFormat
        Public ReadOnly Property HorizontalResolution As Single
        Public ReadOnly Property VerticalResolution As Single
        Public ReadOnly Property PropertyItems As PropertyItem()

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
