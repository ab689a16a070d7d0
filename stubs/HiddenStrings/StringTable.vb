' Stand-in for the hidden-string table StringTable (CsvImporter, FolderScanForm, ImageViewerForm), whose data is not in this repository.
' It decodes nothing: GetString hands back a placeholder made from the key's decimal text ("st" & key).
Public NotInheritable Class StringTable
    Public Shared Function GetString(ByVal key As Integer) As String
        Return "st" & key.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
