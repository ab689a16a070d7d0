' Stand-in for the QLM licence library (namespace QlmLicenseLib), with only the members the program calls.
' A licence server that always refuses: every key is reported invalid, nothing is stored or read back,
' no key is made, and nothing throws.
Namespace Global.QlmLicenseLib

    Public Enum ELicenseStatus
        EKeyInvalid = 8
    End Enum

    Public Class QlmLicense

        Public WriteOnly Property PublicKey As String
            Set(ByVal value As String)
            End Set
        End Property

        Public ReadOnly Property Version As String = "0.0.0.0"
        Public ReadOnly Property DaysLeft As Integer
        Public ReadOnly Property LicenseType As Integer

        Public Sub DefineProduct(ByVal productID As Integer, ByVal productName As String, ByVal majorVersion As Integer, ByVal minorVersion As Integer, ByVal encryptionKey As String, ByVal productGuid As String)
        End Sub

        Public Function ValidateLicenseEx(ByVal licenseKey As String, ByVal computerID As String) As String
            Return "The licence key could not be validated."
        End Function

        Public Function GetStatus() As ELicenseStatus
            Return ELicenseStatus.EKeyInvalid
        End Function

        Public Sub ReadKeys(ByRef licenseKey As String, ByRef activationKey As String)
            licenseKey = String.Empty
            activationKey = String.Empty
        End Sub

        Public Sub StoreKeys(ByVal licenseKey As String, ByVal activationKey As String)
        End Sub

        Public Sub DeleteKeys()
        End Sub

    End Class

End Namespace
