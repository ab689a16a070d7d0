''' <summary>
''' A dialog that labels its buttons and caption with translated strings when it loads. It opens a
''' link through the shell when the top button or either picture is clicked, and closes itself from
''' the close button.
''' </summary>
Public NotInheritable Class AboutForm2
    Private configLoaded As Boolean = False
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub initialize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Labels are set in the Load handler, after InitializeComponent has created the controls.
        CloseButton.Text = AppSettings.Translate(4, String.Empty, String.Empty)
        TopButton.Text = AppSettings.Translate(388, String.Empty, String.Empty)
        Text = AppSettings.Translate(485, String.Empty, String.Empty)
    End Sub

    Private Sub Button2_Click() Handles TopButton.Click, BannerPicture.Click, SidePicture.Click
        configLoaded = True
        ' The link is a decoded prefix joined with AppInfo.FallbackText.
        Dim url As String = StringDecoder.Decode(-151189963) & AppInfo.FallbackText
        AppUtils.OpenWithShell(url)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

End Class
