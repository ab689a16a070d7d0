' Validates a user name and license key through a QlmLicense that the constructor sets up with
' product data and an assembled public key. Validate refuses names on a hash block list, then
' validates the key, or the name when no key is given. It maps the returned status flags through
' HexCalc to accept or refuse, records expiry state in the fields, and stores keys only for
' accepted non-trial licenses.
Imports QlmLicenseLib

Public NotInheritable Class LicenseManager
    Private Lic As QlmLicense
    Private MyKeyString As String
    Private MyUserName As String
    Private myIsExpired As Boolean
    Private myIsOutOfUpdate As Boolean
    Private myDaysLeft As Integer

    Public Sub New()
        Lic = New QlmLicense()
        Dim pub As String = "BA3D9F3" + "6E505D885"
        Dim [mod] As String = "C155A267A2B" + "7B0"
        Dim exp As String = "0065537"

        Lic.DefineProduct(3, AppInfo.VersionText, 3, 0, String.Empty, "PRODUCT_GUID_PLACEHOLDER")
        Lic.PublicKey = pub & [mod] & exp & exp
        myIsExpired = False
        myIsOutOfUpdate = True
        myDaysLeft = -1
    End Sub

    Public Function Validate(name As String, key As String, lv As String, ByRef trialMessageBox As Boolean, ByRef messageboxtext As String) As Boolean
        Try
            trialMessageBox = False

            Dim checkText As String
            ' The key takes precedence over the name, and with both empty validation fails before
            ' the library is called.
            If Not String.IsNullOrEmpty(key) Then checkText = key Else If Not String.IsNullOrEmpty(name) Then checkText = name Else Return False
            If Array.IndexOf(StaticLists.Entries, FileHashing.ComputeSha1Text(name.ToUpper()).ToUpper()) > -1 Then Return False
            messageboxtext = Lic.ValidateLicenseEx(checkText, lv)

            Dim status As Integer = CInt(Lic.GetStatus())
            Dim result As Boolean = Nothing
            ' Rejection flags are tested first, so they override the expired and trial flags; if
            ' no branch matches, result keeps its initial False.
            If HexCalc(status, 8) Or HexCalc(status, 16) Or HexCalc(status, 32) Or HexCalc(status, 256) Or HexCalc(status, 128) Then
                ' The license is invalid, disabled, does not match, does not match the version.
                result = False
            ElseIf HexCalc(status, 4) Then
                ' The license is expired.
                myIsExpired = True

                If HexCalc(status, 64) Then
                    result = False
                    myIsOutOfUpdate = True
                Else
                    result = True
                    myDaysLeft = Lic.DaysLeft
                End If
            ElseIf HexCalc(status, 2) Then
                ' The license is a valid trial.
                result = True
            End If

            If result Then
                ' A type 65 license is refused, but the caller is told to show a trial message,
                ' and its keys are not stored.
                If Lic.LicenseType = 65 Then 'is trial license
                    trialMessageBox = True
                    result = False
                Else
                    Lic.StoreKeys(name, key) 'store a valid/expired license
                End If
            End If

            Return result
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Function HexCalc(ByVal status As Integer, ByVal state As Integer) As Boolean
        ' True when every bit of one value is set in the other: status 6 with state 4 gives 6 And
        ' 4 = 4, which equals state, so True; status 6 with state 8 gives 0, so False.
        If (status And state) = status Or (status And state) = state Then
            Return True
        End If

        Return False
    End Function
End Class
