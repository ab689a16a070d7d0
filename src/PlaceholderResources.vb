''' <summary>
''' The images are not in the repo: a missing image is handed back as a blank placeholder.
''' </summary>
Friend Class PlaceholderResourceManager
    Inherits Global.System.Resources.ResourceManager

    Public Sub New(baseName As String, assembly As Global.System.Reflection.Assembly)
        MyBase.New(baseName, assembly)
    End Sub

    Public Overrides Function GetObject(name As String, culture As Global.System.Globalization.CultureInfo) As Object
        Try
            Dim obj As Object = MyBase.GetObject(name, culture)
            If obj IsNot Nothing Then Return obj
        Catch ex As Global.System.Resources.MissingManifestResourceException
        End Try
        Return New System.Drawing.Bitmap(16, 16)
    End Function
End Class

''' <summary>
''' The forms' images and icons are not in the repo either: a missing one is left blank.
''' </summary>
Friend Class PlaceholderComponentResourceManager
    Inherits Global.System.ComponentModel.ComponentResourceManager

    Public Sub New(t As Type)
        MyBase.New(t)
    End Sub

    Public Overrides Function GetObject(name As String, culture As Global.System.Globalization.CultureInfo) As Object
        Try
            Return MyBase.GetObject(name, culture)
        Catch ex As Global.System.Resources.MissingManifestResourceException
            Return Nothing
        End Try
    End Function

    ' Mono's GetObject(name) does not go through the overload above.
    Public Overrides Function GetObject(name As String) As Object
        Return GetObject(name, Nothing)
    End Function
End Class
