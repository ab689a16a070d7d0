' Resolves a device key to a descriptive name through WMI queries and compares two keys by that
' name. Every lookup result, including empty ones, is cached in a module-level dictionary that
' lasts for the life of the process.
Imports System.Management

Module WmiDeviceLookup

    Private cache As Dictionary(Of String,
            String) = New Dictionary(Of String, String)()

    ''' <summary>
    ''' Returns True unless both keys resolve to non-empty names that differ. An empty name or any
    ''' exception counts as a match.
    ''' </summary>
    Public Function IsMatchOrEmpty(ByVal firstKey As String,
           ByVal secondKey As String) As Boolean
        Try
            Dim firstName As String = LookupDeviceName(firstKey)
            Dim secondName As String = LookupDeviceName(secondKey)
            If firstName = String.Empty Or
            secondName = String.Empty Then
                Return True
            End If
            If firstName = secondName Then
                Return True
            End If
        Catch
            Return True
        End Try
        Return False
    End Function

    Public Function LookupDeviceName(ByVal deviceKey As String) As String
        Dim deviceName As String = String.Empty

        Try
            If cache.ContainsKey(deviceKey) Then
                Return cache(deviceKey)
            End If

            ' The query is built by placing deviceKey between two decoded pieces. Each result is
            ' walked through two levels of GetRelated, and each device reached overwrites
            ' deviceName, so the last one wins. The name is two trimmed properties joined by a
            ' decoded separator.
            Using searcher As ManagementObjectSearcher = New ManagementObjectSearcher(
        StringDecoder.Decode(-151209779), StringDecoder.Decode(-151209764) &
                     deviceKey & StringDecoder.Decode(-151160204))
                For Each found As ManagementObject In
                    searcher.Get()
                    For Each related As ManagementObject In CType(
                            found.GetRelated(StringDecoder.Decode(-151209825)),
                            ManagementObjectCollection)
                        For Each device As ManagementObject In
                            CType(related.
                            GetRelated(
                            StringDecoder.Decode(-151208071)),
                            ManagementObjectCollection)
                            deviceName =
                                    device(StringDecoder.Decode(-151208113)).ToString().Trim() &
                                    StringDecoder.Decode(-151147003) &
                                    device(StringDecoder.Decode(-151208112)).ToString().Trim()
                        Next
                    Next
                Next
            End Using
        Catch
        End Try

        ' A failed query leaves deviceName empty, and that empty result is cached as well, so the
        ' same key is not queried again.
        cache.Add(deviceKey, deviceName)
        Return deviceName
    End Function

End Module
