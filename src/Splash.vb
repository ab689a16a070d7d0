''' <summary>
''' Fills the splash labels on load with the assembly version and an edition code taken from the
''' license level.
''' </summary>
Public NotInheritable Class Splash
  Public Sub New()
    InitializeComponent()
  End Sub

  Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Any error is swallowed, so labels may stay partly set.
    Try
      ' Badge stays hidden in both editions.
      FreePic.Visible = False
      ' Shows Major.Minor.Revision; the Build number is skipped.
      VersionLbl.Text = "Version       " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
      If AppSettings.LicenseLevel = 500 Then
        TypeLbl.Text = "PR"
      Else
        TypeLbl.Text = "FR"
      End If
    Catch ex As Exception
    End Try
  End Sub

End Class
