' Stand-in for the hidden-string table EncodedStrings (DC_Main.ResultsAndFileTools.vb), whose data is not in this repository.
' It decodes nothing: GetString hands back a placeholder made from the key's decimal text ("es" & key).
Public NotInheritable Class EncodedStrings
    Public Shared Function GetString(ByVal key As Integer) As String
        Return "es" & key.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
