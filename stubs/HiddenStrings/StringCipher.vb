' Stand-in for the hidden-string table StringCipher (UpgradeAd), whose data is not in this repository.
' It decodes nothing: Decrypt hands back a placeholder made from the key's decimal text ("sc" & key).
Public NotInheritable Class StringCipher
    Public Shared Function Decrypt(ByVal key As Integer) As String
        Return "sc" & key.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
