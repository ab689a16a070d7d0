''' <summary>
''' Holds a shared public string array that starts out empty.
''' </summary>
Module StaticLists
	Public Entries() As String = {}
End Module
