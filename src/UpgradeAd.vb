''' <summary>
''' A promotional upgrade form that sets its two button captions from translated text when it loads,
''' and opens targets decrypted by StringCipher through the shell when its labels, panel, pictures
''' or purchase button are clicked. The purchase button and both picture boxes share one routine
''' that also records that the purchase target was opened. Closing the form then shows an
''' information message only if that happened.
''' </summary>
Public Class UpgradeAd

    ''' <summary>
    ''' Set only by OpenPurchasePage and never reset, so after any purchase click every later Close
    ''' click in this instance shows the message.
    ''' </summary>
    Private _OkClick As Boolean = False
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub UpgradeAd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CloseBtn.Text = AppSettings.Translate(4, String.Empty, String.Empty)
        PurchaseBtn.Text = AppSettings.Translate(388, String.Empty, String.Empty)
    End Sub

    Private Sub OpenPurchasePage()
        ' The flag is set before the shell call, so it stays True even if opening the target
        ' throws.
        _OkClick = True
        Dim value As String = StringCipher.Decrypt(-1602266403)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        If (_OkClick) Then
            ' MsgBox is modal, so the form closes only after the message is dismissed.
            MsgBox(StringCipher.Decrypt(-1602266766), MsgBoxStyle.Information)
        End If
        Me.Close()
    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Click
        Dim value As String = StringCipher.Decrypt(-1602238746)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        ' Label6, Label5 and Label3 all decrypt the same value and so open the same target, while
        ' Label4 and Label7 each use a different one.
        Dim value As String = StringCipher.Decrypt(-1602266636)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Dim value As String = StringCipher.Decrypt(-1602266636)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Dim value As String = StringCipher.Decrypt(-1602267080)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Dim value As String = StringCipher.Decrypt(-1602266636)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        Dim value As String = StringCipher.Decrypt(-1602267124)
        AppUtils.OpenWithShell(value)
    End Sub

    Private Sub PurchaseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseBtn.Click
        OpenPurchasePage()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        OpenPurchasePage()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        OpenPurchasePage()
    End Sub
End Class
