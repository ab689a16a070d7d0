Imports System.ComponentModel

Partial Public Class DC_Main
    Inherits Form

#Region "Dispose"
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose, not from the finalizer.
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    'Duplicate counters
    Public ListCheckedCount As Integer = 0
    Public ListCheckedSize As Decimal = 0

    Private _LastMaintenance As Boolean = False

    'Create license object

    Public Sub New()
        InitializeComponent()
        license = New LicenseHandler()
    End Sub

End Class
