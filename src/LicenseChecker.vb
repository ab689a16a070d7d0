' Wraps a QlmLicense object to validate a product license and to remember what the last validation
' found. The constructor defines the product and its key. Validate picks the key source, either
' the pair read back by ReadKeys or the ApplicationPath argument, and hands off to ValidateKeys.
' ValidateKeys checks a hash blocklist, asks the library to validate, turns the status bits into
' accept or reject, and stores accepted keys. IsEvaluation, IsExpired, GetDaysRemaining and the
' registration getters only return fields set by an earlier Validate or ValidateKeys call.
Imports QlmLicenseLib

Public NotInheritable Class LicenseChecker
    Private qlm As QlmLicense
    Private licenseKey As String
    Private userName As String
    ''' <summary>
    ''' Evaluation state filled in by ValidateKeys: bIntroTrialSoon turns True once status bit 4 is
    ''' seen, bIsTrial starts True, and lDaysTrialLeft stays -1 until a status with bit 4 and
    ''' without bit 64 records DaysLeft.
    ''' </summary>
    Private bIntroTrialSoon As Boolean
    Private bIsTrial As Boolean
    Private lDaysTrialLeft As Integer

    Public Sub New()
        qlm = New QlmLicense

        ' These settings must match the settings in the Registration Wizard (EXE) 
        qlm.DefineProduct(7,
                         "Duplicate Cleaner",
                         4, 0,
                          String.Empty,
                         "SingleEXE")
        qlm.PublicKey = "GddClm8lEAXqlDm3xKTWLnTRMfFr7PoIJgPRbt5o3Vwia1ZpQWILOsu515bwoBczZK2Lb7PTrINyqcZYdI/8haZjXaceblpYoi6mMdCMgiI0"
        bIntroTrialSoon = False
        bIsTrial = True
        lDaysTrialLeft = -1
    End Sub

    Public Function GetVersion() As String
        Dim PossibleVersion As String = qlm.Version

        ' validate the version string
        Dim parts() As String = PossibleVersion.Split("."c)
        Return PossibleVersion
    End Function

    Public Function Validate(sUserName As String, ByRef bIsTrialLic As Boolean, ByRef sMsg As String, ApplicationPath As String) As Boolean
        sMsg = String.Empty
        bIsTrialLic = False
        Dim LicKey As String = String.Empty
        Dim sName As String = String.Empty

        ' An empty ApplicationPath means the stored pair is read through ReadKeys into the
        ' licenseKey and userName fields; otherwise ApplicationPath itself becomes the key.
        If ApplicationPath = String.Empty Then
            qlm.ReadKeys(licenseKey, userName)

            If Not String.IsNullOrEmpty(LicKey) Then licenseKey = LicKey
            If Not String.IsNullOrEmpty(sName) Then userName = sName
        Else
            licenseKey = ApplicationPath
        End If

        ' The two fields go in as the first two arguments and the caller's sUserName goes in as
        ' the name, so ValidateKeys uses the userName field's value as the key whenever it is not
        ' empty.
        Dim bRetVal As Boolean = ValidateKeys(licenseKey, userName, sUserName, bIsTrialLic, sMsg)
        Return bRetVal
    End Function

    Public Function ValidateKeys(ByVal KeyFileNameOrLicenseKey As String,
                                 ByVal licenseKey As String,
                                 ByVal userName As String,
                                 ByRef bIsTrialLic As Boolean,
                                 ByRef sMsg As String) As Boolean
        Dim ValidateLicense As Boolean

        Try
            'set to default
            bIsTrialLic = False

            Dim strLicense As String

            ' The second argument wins over the first; when both are empty there is nothing to
            ' validate, so False comes back without calling the library.
            If Not String.IsNullOrEmpty(licenseKey) Then
                strLicense = licenseKey
            ElseIf Not String.IsNullOrEmpty(KeyFileNameOrLicenseKey) Then
                strLicense = KeyFileNameOrLicenseKey
            Else
                Return False
            End If

            'NFR strings validation 
            If Array.IndexOf(StaticLists.Entries, FileHashing.ComputeSha1Text(KeyFileNameOrLicenseKey.ToUpper()).ToUpper()) > -1 Then Return False

            sMsg = qlm.ValidateLicenseEx(strLicense, userName)

            Dim eStatus As Integer = qlm.GetStatus()

            ' Any of bits 8, 16, 32, 128 or 256 rejects. Otherwise bit 4 marks an evaluation: bit
            ' 64 then rejects it, and without bit 64 it is accepted with DaysLeft saved. Otherwise
            ' bit 2 accepts. A status matching none of these leaves ValidateLicense at its default
            ' False.
            If (chkFlag(eStatus, 8) Or chkFlag(eStatus, 16) Or chkFlag(eStatus, 32) Or chkFlag(eStatus, 256) Or chkFlag(eStatus, 128)) Then
                ValidateLicense = False
            ElseIf (chkFlag(eStatus, 4)) Then
                bIntroTrialSoon = True
                If chkFlag(eStatus, 64) Then
                    ValidateLicense = False
                    bIsTrial = True
                Else
                    ValidateLicense = True
                    lDaysTrialLeft = qlm.DaysLeft
                End If
            ElseIf (chkFlag(eStatus, 2)) Then
                ValidateLicense = True
            End If

            ' An accepted license of type 65 becomes a rejection with bIsTrialLic set, so the
            ' caller can tell the two apart; any other accepted license is written back with
            ' StoreKeys.
            If ValidateLicense Then
                If qlm.LicenseType = 65 Then
                    bIsTrialLic = True
                    ValidateLicense = False
                Else
                    qlm.StoreKeys(KeyFileNameOrLicenseKey, licenseKey)
                End If
            End If

            Return ValidateLicense
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Sub ClearKeys()
        qlm.DeleteKeys()
    End Sub

    Public Function GetStatus() As ELicenseStatus
        Return qlm.GetStatus()
    End Function

    Public Function GetRegistrationName() As String
        Return licenseKey
    End Function

    Public Function GetRegistrationKey() As String
        Return userName
    End Function

    Public Function GetLicense() As QlmLicense
        Return qlm
    End Function

    Public Function IsEvaluation() As Boolean
        Return bIntroTrialSoon
    End Function

    Public Function IsExpired() As Boolean
        Return bIsTrial
    End Function

    Public Function GetDaysRemaining() As Integer
        Return lDaysTrialLeft
    End Function

    ''' <summary>
    ''' True when every bit of enumFlag is set in enumVal, or when enumVal has no bits outside
    ''' enumFlag. So status 6 passes flags 2 and 4 but fails flag 8, while status 0 passes every
    ''' flag and is rejected by the first test in ValidateKeys.
    ''' </summary>
    Private Function chkFlag(ByVal enumVal As Integer, ByVal enumFlag As Integer) As Boolean
        Dim bTest As Boolean

        If ((enumVal And enumFlag) = enumVal Or (enumVal And enumFlag) = enumFlag) Then
            bTest = True
        Else
            bTest = False
        End If

        Return bTest
    End Function

End Class
