''' <summary>
''' Keeps one ComBindOptions value that SetContext stores and GetContext hands back, both returning
''' 0, and declares the ole32 CreateBindCtx entry point for creating a COM bind context.
''' </summary>
Public NotInheritable Class BindContextHolder
    Inherits HostBase

    Private context As ComBindOptions

    Public Function SetContext(ByVal options As ComBindOptions) As Integer
        context = options
        Return 0
    End Function
    Public Function GetContext(ByRef options As ComBindOptions) As Integer
        options = context
        Return 0
    End Function
    Public Declare Function CreateBindCtx Lib "ole32.dll" Alias "CreateBindCtx" (ByVal reserved As UInt32, ByRef bindContext As System.Runtime.InteropServices.ComTypes.IBindCtx) As Integer
End Class
