' Shows the program's stored settings from Options1 in its controls, lets the user edit them, and
' writes them back only when OK is pressed. Load copies each value into a control or into the two
' font fields, and FillText then sets the captions through Tips. The click handlers change only
' control state or those fields. SaveOptions copies everything back and applies the list font to
' Main.ScanResults at once. Cancel closes without saving, so any edits are discarded.
#Region "Imports"

Imports System.IO

#End Region

Public Class Options

#Region "Private Declarations"

    Dim Reseting As Boolean = False
    ''' <summary>
    ''' CompareFont and CheckFont hold the pending font choices, which reach Options1 only in
    ''' SaveOptions.
    ''' </summary>
    Dim CompareFont As Font
    Dim CheckFont As Font

#End Region

#Region "My New"

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Option Code"
    Private Sub Options_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try
            ' Reuses the icons from the main form's buttons, so Main's controls must already exist
            ' when this form loads.
            Me.LogFileSel.Image = Main.SelFolderBtn.Image
            Me.Hlp_Opts.Image = Main.mInstruct.Image

            If SystemInformation.HighContrast = True Then
                Panel1.BackColor = Color.Black
            End If

            Me.optConfirmExit.Checked = Options1.opt_ConfirmExitLink
            Me.optUpdateChk.Checked = Options1.opt_UpdateOnStart
            Me.ImMetricCacheChk.Checked = Options1.opt_ImageMetricCache
            Me.LRBackBtn1.BackColor = Options1.opt_SelectedBgSame
            Me.LRBackBtn2.BackColor = Options1.opt_SelectedBgDiff
            Me.LogChk.Checked = Options1.opt_LogToFile
            Me.LogFileTxt.Enabled = Options1.opt_LogToFile
            Me.LogFileSel.Enabled = Options1.opt_LogToFile
            Me.LogFileTxt.Text = Options1.opt_LogFileNameAndPath
            ' Only an empty path disables View here; whether the file exists is checked only when
            ' a path is picked in SelectLogFilePath.
            If Me.LogFileTxt.Text = "" Then
                Me.ViewLogBtn.Enabled = False
            End If
            Me.ListFontLbl.Text = FontReturn(Options1.opt_SelectedFont)
            Me.CheckedFontLbl.Text = FontReturn(Options1.opt_CheckedFont)
            Me.CompareFont = Options1.opt_SelectedFont
            Me.CheckFont = Options1.opt_CheckedFont

            ' opt_ZipTempStore is kept in bytes and shown in whole megabytes, e.g. 262144000 /
            ' 1024 / 1024 = 250. A value outside the spinner's range falls back to 250, because
            ' setting a NumericUpDown Value outside Minimum to Maximum throws.
            Dim MaxHash As Decimal = Int((Options1.opt_ZipTempStore / 1024) / 1024)
            If MaxHash < Me.ZipTempVal.Minimum Or MaxHash > Me.ZipTempVal.Maximum Then
                MaxHash = 250
            End If

            Me.ZipTempVal.Value = MaxHash

            ' With the image cache off, the cache-related controls stay disabled but still show
            ' their stored values, which are saved back unchanged.
            If Options1.opt_EnableImageCache = False Then
                Me.ClearCacheBtn.Enabled = False
                Me.ImMetricCacheChk.Enabled = False
                Me.ZipTempVal.Enabled = False
            End If

            Me.MaxDupeVal.Value = Options1.opt_MaximumDupe
            Me.IgnoreExtChk.Checked = Options1.opt_OnlyCopyMoveZip
            Me.optRestoreLastChk.Checked = Options1.opt_RestoreWinPos

            ' The combo is filled only while empty, so showing the form again does not add the
            ' items twice. With the image cache off, only indices 0 and 1 exist, so a stored index
            ' of 2 to 4 throws on SelectedIndex and lands in the Catch below.
            If Me.HashTypeCombo.Items.Count = 0 Then
                Me.HashTypeCombo.Items.Insert(0, "CRC32 - Non-Secured Hash ")
                Me.HashTypeCombo.Items.Insert(1, "MD5 - Non-Secured Hash")
                If Options1.opt_EnableImageCache = True Then
                    Me.HashTypeCombo.Items.Insert(2, "SHA1 - Secure Hash")
                    Me.HashTypeCombo.Items.Insert(3, "SHA256 - Secure Hash")
                    Me.HashTypeCombo.Items.Insert(4, "SHA512 - Secure Hash")
                End If
                Me.HashTypeCombo.SelectedIndex = Options1.opt_HashType
            End If

            ' FillText runs last, so any exception above also skips setting the captions.
            FillText()

        Catch ex As Exception

            MsgBox("Error in Options (Form_Load) Reading Data: " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Every caption comes from Tips by numeric key with three empty extra arguments. Both colour
    ''' labels share key 235 and differ only in position.
    ''' </summary>
    Private Sub FillText()

        Me.Text = Options1.Tips(109, String.Empty, String.Empty, String.Empty)
        Me.TabPage1.Text = Options1.Tips(231, String.Empty, String.Empty, String.Empty)
        Me.TabPage2.Text = Options1.Tips(229, String.Empty, String.Empty, String.Empty)
        Me.TabPage3.Text = Options1.Tips(25, String.Empty, String.Empty, String.Empty)
        Me.optConfirmExit.Text = Options1.Tips(233, String.Empty, String.Empty, String.Empty)
        Me.optUpdateChk.Text = Options1.Tips(282, String.Empty, String.Empty, String.Empty)
        Me.OKBtn.Text = Options1.Tips(1, String.Empty, String.Empty, String.Empty)
        Me.Cancel.Text = Options1.Tips(2, String.Empty, String.Empty, String.Empty)
        Me.HashTypeLbl.Text = Options1.Tips(234, String.Empty, String.Empty, String.Empty)
        Me.LRBackLbl1.Text = Options1.Tips(235, String.Empty, String.Empty, String.Empty) & "..."
        Me.LRBackLbl2.Text = Options1.Tips(235, String.Empty, String.Empty, String.Empty) & "..."
        Me.Lbl1.Text = Options1.Tips(236, String.Empty, String.Empty, String.Empty)
        Me.lbl2.Text = Options1.Tips(237, String.Empty, String.Empty, String.Empty)
        Me.LogChk.Text = Options1.Tips(304, String.Empty, String.Empty, String.Empty)
        Me.ViewLogBtn.Text = Options1.Tips(321, String.Empty, String.Empty, String.Empty)
        Me.ZipTempLbl.Text = Options1.Tips(355, String.Empty, String.Empty, String.Empty)
        Me.ImMetricCacheChk.Text = Options1.Tips(353, String.Empty, String.Empty, String.Empty)
        Me.ClearCacheBtn.Text = Options1.Tips(354, String.Empty, String.Empty, String.Empty)
        Me.MaxDupeLbl.Text = Options1.Tips(286, String.Empty, String.Empty, String.Empty)
        Me.IgnoreExtChk.Text = Options1.Tips(381, String.Empty, String.Empty, String.Empty)
        Me.optRestoreLastChk.Text = Options1.Tips(383, String.Empty, String.Empty, String.Empty)

    End Sub

    ''' <summary>
    ''' Copies the controls back into Options1. The spinner's megabytes become bytes again, e.g. 250
    ''' * 1024 * 1024 = 262144000. The hash type is stored as the combo index, so the item order in
    ''' Options_Load sets what each stored number means.
    ''' </summary>
    Private Sub SaveOptions()
        Options1.opt_ConfirmExitLink = Me.optConfirmExit.Checked
        Options1.opt_UpdateOnStart = Me.optUpdateChk.Checked
        Options1.opt_SelectedBgSame = Me.LRBackBtn1.BackColor
        Options1.opt_SelectedBgDiff = Me.LRBackBtn2.BackColor
        Options1.opt_SelectedFont = Me.CompareFont
        Options1.opt_CheckedFont = Me.CheckFont
        Options1.opt_ImageMetricCache = Me.ImMetricCacheChk.Checked
        Options1.opt_LogToFile = Me.LogChk.Checked
        Options1.opt_LogFileNameAndPath = Me.LogFileTxt.Text
        Options1.opt_ZipTempStore = Me.ZipTempVal.Value * 1024 * 1024
        Options1.opt_MaximumDupe = CInt(Me.MaxDupeVal.Value)
        Options1.opt_HashType = Me.HashTypeCombo.SelectedIndex
        Options1.opt_OnlyCopyMoveZip = Me.IgnoreExtChk.Checked
        Options1.opt_RestoreWinPos = Me.optRestoreLastChk.Checked
        ' Applies the new list font to the main results list straight away rather than waiting for
        ' a restart.
        Main.ScanResults.Font = Options1.opt_SelectedFont
        Main.ScanResults.Refresh()
    End Sub

    ''' <summary>
    ''' Closes without calling SaveOptions, so colour, font and path changes made on this form are
    ''' dropped.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBtn.Click

        SaveOptions()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The shared ColorDialog1 starts from the button's current colour. Only OK changes BackColor,
    ''' and BackColor is the pending value that SaveOptions reads.
    ''' </summary>
    Private Sub LRBackBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LRBackBtn1.Click

        Dim RetColor As ColorDialog = Me.ColorDialog1

        RetColor.Color = Me.LRBackBtn1.BackColor

        If RetColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.LRBackBtn1.BackColor = RetColor.Color
            Reseting = True
        End If

    End Sub

    Private Sub LRBackBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LRBackBtn2.Click

        Dim RetColor As ColorDialog = Me.ColorDialog1

        RetColor.Color = Me.LRBackBtn2.BackColor

        If RetColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.LRBackBtn2.BackColor = RetColor.Color
            Reseting = True
        End If

    End Sub

    ''' <summary>
    ''' The ShowDialog result is ignored and the dialog's Font is read back either way. After Cancel
    ''' it still holds the font seeded from CompareFont.
    ''' </summary>
    Private Sub SelFontBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelFontBtn.Click

        Me.FontDialog1.Font = Me.CompareFont
        Me.FontDialog1.FontMustExist = True
        Me.FontDialog1.ShowDialog()

        Me.CompareFont = Me.FontDialog1.Font
        Me.ListFontLbl.Text = FontReturn(Me.CompareFont)

    End Sub

    Private Sub CheckedFontBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedFontBtn.Click

        Me.FontDialog1.Font = Me.CheckFont
        Me.FontDialog1.FontMustExist = True
        Me.FontDialog1.ShowDialog()

        Me.CheckFont = Me.FontDialog1.Font
        Me.CheckedFontLbl.Text = FontReturn(Me.CheckFont)

    End Sub

    ''' <summary>
    ''' Builds a short description for the labels. For example, a 9 point regular Arial gives
    ''' "Arial, 9 Point, ". If the font is Nothing, reading its properties throws and the label asks
    ''' the user to reselect.
    ''' </summary>
    Private Function FontReturn(ByVal inFont As Font) As String

        Try
            Dim tStyle As String = String.Empty
            If inFont.Bold = True Then tStyle &= "Bold "
            If inFont.Italic = True Then tStyle &= "Italic"

            FontReturn = inFont.Name & ", " & inFont.Size & " " & inFont.Unit.ToString & tStyle & ", "

        Catch ex As Exception
            FontReturn = "Not Properly Saved, Reselect"

        End Try

    End Function

    Private Sub LogFileSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogFileSel.Click
        SelectLogFilePath()
    End Sub

    ''' <summary>
    ''' OverwritePrompt is off, so picking an existing file raises no prompt. View is enabled only
    ''' if the chosen file already exists.
    ''' </summary>
    Private Sub SelectLogFilePath()
        Try
            Dim tLogFileFilter As String = "TXT Logs (*.txt)|*.txt"
            With Me.SaveFileDialog1
                .Filter = tLogFileFilter
                .FileName = String.Empty
                .CheckPathExists = True
                .OverwritePrompt = False
                If .ShowDialog <> DialogResult.Cancel Then
                    Me.LogFileTxt.Text = .FileName
                    If IO.File.Exists(.FileName) Then
                        Me.ViewLogBtn.Enabled = True
                    Else
                        Me.ViewLogBtn.Enabled = False
                    End If
                End If
            End With

            ' A cancelled dialog with no earlier path leaves the text empty, so logging is
            ' switched off rather than left on without a file.
            If Me.LogFileTxt.Text = String.Empty Then
                Me.LogChk.Checked = False
            End If

        Catch ex As Exception
            MsgBox("Error in SelectLogFilePath:" & vbCrLf & vbCrLf & _
                   ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box while no path is set opens the file picker at once. Cancelling it unchecks
    ''' the box again through SelectLogFilePath.
    ''' </summary>
    Private Sub LogChk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogChk.Click
        Me.LogFileTxt.Enabled = Me.LogChk.Checked
        Me.LogFileSel.Enabled = Me.LogChk.Checked
        If Me.LogFileTxt.Text = String.Empty And Me.LogFileTxt.Enabled = True Then
            SelectLogFilePath()
        End If
    End Sub

    Private Sub ViewLogBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewLogBtn.Click
        Try
            Dim tPath As String = Me.LogFileTxt.Text
            If tPath = String.Empty Then
                Exit Sub
            Else
                ' Starting a process with a file path opens the file in its associated program.
                ' Errors such as a missing file are shown by the Catch.
                Dim ViewFile As New System.Diagnostics.ProcessStartInfo(tPath)
                Process.Start(ViewFile)
            End If
        Catch ex As Exception
            MsgBox("Error in View Log:" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub ClearCacheBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearCacheBtn.Click
        ' The confirmation reuses the button's caption key with a question mark. On OK the cleanup
        ' script runs, then the archive script.
        If MsgBox(Options1.Tips(354, String.Empty, String.Empty, String.Empty) & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Database.RunCleanupScript()
            Database.RunArchiveScript()
        End If
    End Sub

    Private Sub Hlp_Opts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hlp_Opts.Click
        ' Opens the help file at a fixed topic id for this form.
        Help.ShowHelp(Me, "DuplicateCleaner.chm", HelpNavigator.TopicId, "20010")
    End Sub

#End Region

End Class
