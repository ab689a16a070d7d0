Friend NotInheritable Class HashUtil

    Friend Shared Function Fnv1aHash(ByVal str As String) As UInteger
        ' String.GetHashCode is implementation specific, so its value is not
        ' stable between runs; this hash is, which makes it safe to use for
        ' lookups on data read back from disk.
        Dim ret As UInteger = 2166136261UI
        ' Nothing or an empty string returns the starting value 2166136261 unchanged.
        If (str IsNot Nothing) Then
            Dim i As Integer = 0
            Do While (i < str.Length)
                ' Each UTF-16 code unit is hashed as one value, not split into bytes.
                ret = CUInt(((CULng(AscW(str(i))) Xor ret) * 16777619UL) And &HFFFFFFFFUL)
                i += 1
            Loop
        End If
        Return ret
    End Function

End Class
