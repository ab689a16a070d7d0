' What the built older-version classes (DC_Main, Options) need from their own version.

''' <summary>
''' The older window's licence object (DC_Main.vb:379, DC_Main.MenuHandlers.vb:32). Its checks ActivationCode,
''' CheckLicense, LicenseStatus and DaysLeft are called only from DC_Main.StartupAndTabs.vb, which is not built.
''' </summary>
Public Class LicenseValidator
End Class

Public Class LicenseHandler
    Inherits LicenseValidator
End Class

''' <summary>
''' The older window's folder options, set by its Options menu and read back by SetMenuOpts
''' (DC_Main.StartupAndTabs.vb:281-283).
''' </summary>
Friend Module c
    Public cWinSysFldrs, cProgFiles, cExeDLL As Boolean
End Module

''' <summary>
''' Main is the older main window, DC_Main, as options.vb names it.
''' </summary>
Friend Module OlderMainWindow
    Friend ReadOnly Property Main As DC_Main
        Get
            Return My.Forms.DC_Main
        End Get
    End Property
End Module

''' <summary>
''' The option store of options.vb. Sizes start at that dialog's designer values; Tips takes the
''' text numbers of AppSettings.Translate.
''' </summary>
Friend Module Options1
    Public opt_ConfirmExitLink, opt_UpdateOnStart, opt_ImageMetricCache, opt_LogToFile, opt_EnableImageCache, opt_OnlyCopyMoveZip, opt_RestoreWinPos As Boolean
    Public opt_SelectedBgSame, opt_SelectedBgDiff As Color
    Public opt_SelectedFont, opt_CheckedFont As Font
    Public opt_LogFileNameAndPath As String = String.Empty
    Public opt_ZipTempStore As Long = 200 * 1024 * 1024
    Public opt_MaximumDupe As Integer = 250000
    Public opt_HashType As Integer

    Public Function Tips(ByVal id As Integer, ByVal arg1 As String, ByVal arg2 As String, ByVal arg3 As String) As String
        Return AppSettings.Translate(id, arg1, arg2)
    End Function
End Module
