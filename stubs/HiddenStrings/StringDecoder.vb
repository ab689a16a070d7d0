' Stand-in for the hidden-string table StringDecoder (main version), whose data is not in this repository.
' It decodes nothing: Decode hands back a placeholder made from the key's decimal text ("sd" & key).
Public NotInheritable Class StringDecoder
    Public Shared Function Decode(ByVal key As Integer) As String
        Return "sd" & key.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
