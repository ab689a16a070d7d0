''' <summary>
''' Builds one concatenated string of file extensions from the shared LimitScanToFileType patterns.
''' For each pattern not already found in the result, Extension takes the text from the first dot
''' after the first character, with or without that dot, and appends it once. For "*.mp3" and
''' "*.wav" with HasDot True it returns ".mp3.wav". Patterns without such a dot add nothing.
''' </summary>
Friend Class RegisteredFiletypesUtility

    Private Const NO_MATCH As Integer = -1
    Private Const DOT As Char = "."c
    ''' <summary>
    ''' File name patterns such as "*.mp3".
    ''' </summary>
    Public Shared LimitScanToFileType As New List(Of String)

#Region "Methods"

    Public Shared Function Extension(ByVal HasDot As Boolean) As String
        Dim Result As String = String.Empty
        Dim Added As New List(Of String)
        Dim position As Integer = NO_MATCH
        Dim Count As Integer

        For Each Item As String In LimitScanToFileType
            position = Result.IndexOf(Item)
            If position = NO_MATCH Then
                For Count = 1 To Item.Length - 1
                    If Item(Count) = DOT Then
                        Dim Ext As String = If(HasDot, Item.Substring(Count), Item.Substring(Count + 1))
                        If Not Added.Contains(Ext) Then
                            Added.Add(Ext)
                            Result &= Ext
                        End If
                        Exit For
                    End If
                Next
            End If
        Next

        Return Result
    End Function

#End Region

End Class
