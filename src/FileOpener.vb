Imports System.IO

''' <summary>
''' The retry open used when a plain FileStream open fails. Callers add their prefix to the path
''' first.
''' </summary>
Module FileOpener

    Public Function OpenStream(path As String, mode As FileMode, access As FileAccess, share As FileShare) As FileStream
        Return New FileStream(path, mode, access, share)
    End Function

    Public Function bup(path As String, mode As FileMode, access As FileAccess, share As FileShare) As FileStream
        Return OpenStream(path, mode, access, share)
    End Function

End Module
