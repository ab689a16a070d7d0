' Loads the stored options from AppSettings into this form's controls, lets the user edit them,
' and writes them back only through UpdateOptions when Button2 is clicked. Button4 closes without
' writing anything. Between load and save, the two fonts live in miFont1 and miFont2, and the two
' colors live in the BackColor of Button6 and Button1. The theme combo and Button24, Button25 and
' Button26 act at once on confirmation by running Database scripts, and saving or discarding the
' form does not affect them.
Imports System.IO

Public NotInheritable Class SettingsForm2
    ''' <summary>
    ''' Set to True when either color dialog returns OK.
    ''' </summary>
    Private mbUserChooseColor As Boolean = False
    ''' <summary>
    ''' Working copies of the two fonts, changed by the font dialogs and copied into AppSettings
    ''' only by UpdateOptions.
    ''' </summary>
    Private miFont1 As Font
    Private miFont2 As Font
    ''' <summary>
    ''' Last theme index accepted, used to spot a real change in the combo and to restore it when
    ''' the user cancels.
    ''' </summary>
    Private ml1stComboBoxIndex As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' ImageIndex values depend on the order of adding: the first image added is index 0
            ' (TabPage2) and the second is index 1 (TabPage3).
            ImageList1.Images.Add(ImageResources.Image066())
            ImageList1.Images.Add(ImageResources.Image149())

            TabPage2.ImageIndex = 0
            TabPage3.ImageIndex = 1

            ' Under Windows high contrast mode, Panel1 takes the system window color in place of
            ' its designed color.
            If System.Windows.Forms.SystemInformation.HighContrast Then
                Panel1.BackColor = SystemColors.Window
            End If
            CheckBox9.Checked = AppSettings.g_CheckAddKatchy
            CheckBox21.Checked = AppSettings.g_CheckExcludeKatchy
            CheckBox22.Checked = AppSettings.g_CheckKeepFullPath
            CheckBox19.Checked = AppSettings.g_CheckShowBest
            CheckBox11.Checked = AppSettings.g_CheckAddInThirdPartyApp
            Button6.BackColor = AppSettings.g_Button1Color
            Button1.BackColor = AppSettings.g_Button2Color
            CheckBox10.Checked = AppSettings.g_CheckAddinMyRatingPlaylists
            ' The path box and its browse button are usable only while CheckBox10 is checked.
            TextBox1.Enabled = AppSettings.g_CheckAddinMyRatingPlaylists
            Button5.Enabled = AppSettings.g_CheckAddinMyRatingPlaylists
            TextBox1.Text = AppSettings.g_AddToMyRatingPropertyValue
            ' Without a stored path there is nothing for Button15 to launch.
            If TextBox1.Text = vbNullString Then
                Button15.Enabled = False
            End If
            Label7.Text = AppUtils.DescribeFont(AppSettings.g_FontChoice1)
            Label5.Text = AppUtils.DescribeFont(AppSettings.g_FontChoice2)
            miFont1 = AppSettings.g_FontChoice1
            miFont2 = AppSettings.g_FontChoice2
            CheckBox1.Checked = AppSettings.g_checkBestQuality
            ' Converts the stored byte limit to whole megabytes, and Int drops the fraction. For
            ' example, 262,144,000 bytes gives 250, and 300,000,000 bytes gives 286.1, which
            ' becomes 286.
            Dim mlInt As Decimal = Int((AppSettings.g_MusicFingerPrintDatabaseSizeLimit / 1024) / 1024)
            ' NumericUpDown.Value throws if given a value outside Minimum to Maximum, so an
            ' out-of-range stored limit is replaced with 250 first.
            If mlInt < NumericUpDown1.Minimum Or mlInt > NumericUpDown1.Maximum Then
                mlInt = 250
            End If
            NumericUpDown1.Value = mlInt
            CheckBox2.Checked = AppSettings.g_CheckAddFolder
            ' Items are inserted only when the list is empty. Index 0 is a placeholder and indexes
            ' 1 to 4 are themes. Setting SelectedIndex in code does not raise
            ' SelectionChangeCommitted, so loading never triggers the database prompt.
            If ComboBox1.Items.Count = 0 Then
                ComboBox1.Items.Insert(0, "Choose Theme")
                ComboBox1.Items.Insert(1, "Light Gray and Steel Blue")
                ComboBox1.Items.Insert(2, "White")
                ComboBox1.Items.Insert(3, "Black and Dark Blue")
                ComboBox1.Items.Insert(4, "Black and Dark Red")
                ' A stored index outside 0 to 4 throws here, which skips the remaining lines,
                ' including UpdateLanguage, and goes to the message in the Catch.
                ComboBox1.SelectedIndex = AppSettings.g_ComboThemeIndex
                ml1stComboBoxIndex = AppSettings.g_ComboThemeIndex
            End If
            UpdateLanguage()
        Catch ex As Exception
            MsgBox("Could not load Options " & ex.Message)
        End Try
    End Sub


#Region "Techniques"
    ''' <summary>
    ''' Sets every caption from numbered translation entries. Entry 235 serves two labels with a
    ''' colon appended, and entry 354 labels both Button24 and Button26.
    ''' </summary>
    Private Sub UpdateLanguage()
        Me.Text = AppSettings.Translate(109, String.Empty, String.Empty)
        TabPage2.Text = AppSettings.Translate(231, String.Empty, String.Empty)
        TabPage3.Text = AppSettings.Translate(465, String.Empty, String.Empty)
        CheckBox9.Text = AppSettings.Translate(233, String.Empty, String.Empty)
        CheckBox21.Text = AppSettings.Translate(282, String.Empty, String.Empty)
        Button2.Text = AppSettings.Translate(1, String.Empty, String.Empty)
        Button4.Text = AppSettings.Translate(2, String.Empty, String.Empty)
        Label11.Text = AppSettings.Translate(234, String.Empty, String.Empty)
        Label1.Text = AppSettings.Translate(235, String.Empty, String.Empty) & ":"
        Label10.Text = AppSettings.Translate(235, String.Empty, String.Empty) & ":"
        Label9.Text = AppSettings.Translate(236, String.Empty, String.Empty)
        Label6.Text = AppSettings.Translate(237, String.Empty, String.Empty)
        CheckBox1.Text = AppSettings.Translate(499, String.Empty, String.Empty)
        CheckBox10.Text = AppSettings.Translate(304, String.Empty, String.Empty)
        Button15.Text = AppSettings.Translate(321, String.Empty, String.Empty)
        Label3.Text = AppSettings.Translate(355, String.Empty, String.Empty)
        CheckBox22.Text = AppSettings.Translate(353, String.Empty, String.Empty)
        CheckBox19.Text = AppSettings.Translate(466, String.Empty, String.Empty)
        CheckBox11.Text = AppSettings.Translate(433, String.Empty, String.Empty)
        Button24.Text = AppSettings.Translate(354, String.Empty, String.Empty)
        Button26.Text = AppSettings.Translate(354, String.Empty, String.Empty)
        Label23.Text = AppSettings.Translate(286, String.Empty, String.Empty)
        CheckBox2.Text = AppSettings.Translate(383, String.Empty, String.Empty)
        Button25.Text = AppSettings.Translate(470, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Copies every control into AppSettings, then pushes the first font to the already open main
    ''' form.
    ''' </summary>
    Private Sub UpdateOptions()
        ' Runs only from Button2, so closing the form any other way leaves AppSettings as it was.
        AppSettings.g_CheckAddKatchy = CheckBox9.Checked
        AppSettings.g_CheckExcludeKatchy = CheckBox21.Checked
        AppSettings.g_Button1Color = Button6.BackColor
        AppSettings.g_Button2Color = Button1.BackColor
        AppSettings.g_FontChoice1 = miFont1
        AppSettings.g_FontChoice2 = miFont2
        AppSettings.g_CheckKeepFullPath = CheckBox22.Checked
        AppSettings.g_CheckShowBest = CheckBox19.Checked
        AppSettings.g_CheckAddInThirdPartyApp = CheckBox11.Checked
        AppSettings.g_CheckAddinMyRatingPlaylists = CheckBox10.Checked
        AppSettings.g_AddToMyRatingPropertyValue = TextBox1.Text
        ' Converts megabytes back to bytes, the reverse of the load step: 250 becomes 262,144,000.
        AppSettings.g_MusicFingerPrintDatabaseSizeLimit = (NumericUpDown1.Value * 1024) * 1024
        AppSettings.g_ComboThemeIndex = ComboBox1.SelectedIndex
        AppSettings.g_CheckAddFolder = CheckBox2.Checked
        ' Applies the new first font to the main form's Button6 at once, without waiting for a
        ' restart. This needs the main form instance reachable through AppContext.Forms.
        AppContext.Forms.frmMain.Button6.Font = AppSettings.g_FontChoice1
        AppContext.Forms.frmMain.Button6.Refresh()
        AppSettings.g_checkBestQuality = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' Fills TextBox1 with a file path picked in a save dialog. OverwritePrompt is off because the
    ''' chosen file is only recorded as a path, not written.
    ''' </summary>
    Private Sub GetSaveFile()
        Try
            ' The first filter entry joins every pattern into one choice. After it, each
            ' description is paired with its pattern.
            Dim sFilter As String = "Image Files|*.bmp;*.cal;*.fax;*.g3n;*.g4;*.gif;*.iff;*.ipx;*.j2c;*.j2k;*.jbg;*.jbig;*.jif;*.jls;*.jpeg;*.jpg;*.jng;*.jp2;*.jpc;*.jpeg;*.jpg;*.koa;*.lbm;*.mng;*.pbm;*.pcd;*.pcx;*.pfm;*.pfx;" & _
                                    "*.pgm;*.pgx;*.pict;*.png;*.ppm;*.psd;*.ras;*.raw;*.rgb;*.rgbe;*.rle;*.sff;*.sgi;*.tga;*.tif;*.tiff;*.wap;*.wbm;*.wbmp;*.wdp;*.webp;*.wmf;*.xbm;*.xpm;*.jxr;" & _
                                    "|Bitmap(*.bmp)|*.bmp|CALS Raster(*.cal)|*.cal|Facsimile(*.fax)|*.fax|G3 single page(*.g3n)|*.g3n|G4 single page(*.g4)|*.g4|Graphics Interchange Format(*.gif)|*.gif|IFF format(*.iff)|*.iff|JPEG-2000 codestream(*.j2c)|*.j2c|JPEG 2000 file format(*.j2k)|*.j2k|JBIG file format(*.jbg)|*.jbg|JBIG file format(*.jbig)|*.jbig|JPEG Interchange Format(*.jif)|*.jif|JPEG-LS File Interchange Format(*.jls)|*.jls|Joint Photographic Experts Group(*.jpeg)|*.jpeg|Joint Photographic Experts Group(*.jpg)|*.jpg|Joint Photographic Network Graphics(*.jng)|*.jng|JPEG 2000 file format(*.jp2)|*.jp2|JPEG 2000 codestream(*.jpc)|*.jpc|Joint Photographic Experts Group(*.jpeg)|*.jpeg|Joint Photographic Experts Group(*.jpg)|*.jpg|Commodore 64 Koala format(*.koa)|*.koa|IFF format(*.lbm)|*.lbm|Multiple-image Network Graphics(*.mng)|*.mng|Portable Bitmap(*.pbm)|*.pbm|Kodak PhotoCD(*.pcd)|*.pcd|Zsoft Paintbrush file(*.pcx)|*.pcx|Printer Font Metrics(*.pfm)|*.pfm|Personal Information Exchange(*.pfx)|*.pfx|Portable Bitmap(*.pgm)|*.pgm|Portable Compressed Graymap(*.pgx)|*.pgx|PICT file format(*.pict)|*.pict|Portable Network Graphics(*.png)|*.png|Portable Bitmap(*.ppm)|*.ppm|Photoshop format(*.psd)|*.psd|Sun Raster(*.ras)|*.ras|Raw bitmap sample file(*.raw)|*.raw|Portable Bitmap(*.rgb)|*.rgb|High dynamic range picture(*.rgbe)|*.rgbe|Web bitmap sequence(*.rle)|*.rle|Structured fields file(*.sff)|*.sff|Silicon Graphics(*.sgi)|*.sgi|Truevision Targa(*.tga)|*.tga|Tagged Image File Format(*.tif)|*.tif|Tagged Image File Format(*.tiff)|*.tiff|Wireless BMP File(*.wap)|*.wap|Wireless Bitmap File(*.wbm)|*.wbm|Wireless Bitmap File(*.wbmp)|*.wbmp|HD Photo(*.wdp)|*.wdp|Bitmap File(*.webp)|*.webp|Windows Metafile(*.wmf)|*.wmf|X-Windows bitmap file(*.xbm)|*.xbm|X-Windows pixmap file(*.xpm)|*.xpm|HD Photo(*.jxr)|*.jxr|"
            With SaveFileDialog1
                .Filter = sFilter
                .CheckPathExists = True
                .OverwritePrompt = False
                ' Reopens the dialog in the folder of the current path when that folder still
                ' exists; otherwise the dialog starts with no folder or name.
                If Directory.Exists(AppUtils.RemoveLastSegment(TextBox1.Text)) = True Then
                    .InitialDirectory = AppUtils.RemoveLastSegment(TextBox1.Text)
                    .FileName = Path.GetFileName(TextBox1.Text)
                Else
                    .InitialDirectory = String.Empty
                    .FileName = String.Empty
                End If
                ' Cancel leaves TextBox1 and Button15 unchanged.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Else
                    TextBox1.Text = .FileName
                    ' A name typed in the save dialog need not exist, so Button15 is enabled only
                    ' when the chosen file is actually on disk.
                    If File.Exists(.FileName) Then
                        Button15.Enabled = True
                    Else
                        Button15.Enabled = False
                    End If
                End If
            End With
            ' An empty path after browsing turns the option off again, keeping CheckBox10
            ' consistent with having no path.
            If TextBox1.Text = vbNullString Then
                CheckBox10.Checked = False
                TextBox1.Enabled = False
                Button5.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("Could not locate music app path " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Click fires after Checked has toggled. Turning the option on with no path opens the browser
    ''' at once, and GetSaveFile may turn it back off if no file is picked.
    ''' </summary>
    Private Sub CheckBox10_Click(sender As Object, e As EventArgs) Handles CheckBox10.Click
        TextBox1.Enabled = CheckBox10.Checked
        Button5.Enabled = CheckBox10.Checked
        If TextBox1.Text = vbNullString And TextBox1.Enabled = True Then
            GetSaveFile()
        End If
    End Sub

    ''' <summary>
    ''' Launches whatever path TextBox1 holds. An empty box does nothing, and a launch failure is
    ''' shown in a message box instead of being raised.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try
            Dim sAppPath As String = TextBox1.Text
            If sAppPath = vbNullString Then Exit Sub
            Dim p As New ProcessStartInfo(sAppPath)
            Process.Start(p)
        Catch ex As Exception
            MsgBox("Error opening file: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fires only on user selection. Choosing the placeholder at index 0, or re-choosing the
    ''' current theme, skips the prompt.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        If ComboBox1.SelectedIndex > 0 And Not ml1stComboBoxIndex = ComboBox1.SelectedIndex Then
            ' On OK the reset and archive scripts run immediately, even though the new index
            ' reaches AppSettings only if Button2 is clicked later.
            If MsgBox(AppSettings.Translate(354, String.Empty, String.Empty) & StringDecoder.Decode(-151135817), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Database.RunResetScript()
                Database.RunArchiveScript()
            Else
                'Undo the change
                ComboBox1.SelectedIndex = ml1stComboBoxIndex
            End If
        End If
        ' Records whichever index now stands, new or restored. For example, with stored index 2,
        ' picking 3 and pressing OK leaves 3 here, while pressing Cancel leaves 2.
        ml1stComboBoxIndex = ComboBox1.SelectedIndex
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' Closes without UpdateOptions, so edits are discarded, but database scripts already run stay
    ''' done.
    ''' </summary>
    Private Sub btnDone_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Saves every control into AppSettings, then closes.
    ''' </summary>
    Private Sub btnSetDefault_Click(sender As Object, e As EventArgs) Handles Button2.Click
        UpdateOptions()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both color buttons share ColorDialog1 and open it on the button's current color. Only OK
    ''' changes the color.
    ''' </summary>
    Private Sub btnFont1ForeColor_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim mlForm As ColorDialog = ColorDialog1
        mlForm.Color = Button6.BackColor
        If mlForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Button6.BackColor = mlForm.Color
            mbUserChooseColor = True
        End If
        ' Clears only the local reference; ColorDialog1 remains the form's component for the next
        ' use.
        mlForm = Nothing
    End Sub

    Private Sub btnFont2ForeColor_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim mlForm As ColorDialog = ColorDialog1
        mlForm.Color = Button1.BackColor
        If mlForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Button1.BackColor = mlForm.Color
            mbUserChooseColor = True
        End If
        mlForm = Nothing
    End Sub

    ''' <summary>
    ''' The dialog result is not checked, so miFont1 takes whatever Font the dialog holds once it
    ''' closes. The label then describes that font.
    ''' </summary>
    Private Sub btnFont1_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim mlForm As FontDialog = FontDialog1
        mlForm.Font = miFont1
        mlForm.FontMustExist = True
        mlForm.ShowDialog()
        miFont1 = mlForm.Font
        mlForm = Nothing
        Label7.Text = AppUtils.DescribeFont(miFont1)
    End Sub

    ''' <summary>
    ''' Same flow as the first font button, but for miFont2 and Label5.
    ''' </summary>
    Private Sub btnFont2_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim mlForm As FontDialog = FontDialog1
        mlForm.Font = miFont2
        mlForm.FontMustExist = True
        mlForm.ShowDialog()
        miFont2 = mlForm.Font
        mlForm = Nothing
        Label5.Text = AppUtils.DescribeFont(miFont2)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        'Display a save file dialog box that will allow the user to locate the desired file
        GetSaveFile()
    End Sub

    ''' <summary>
    ''' Opens the help file named by AppInfo.ReleaseTag at a topic ID built by StringDecoder.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Help.ShowHelp(Me, AppInfo.ReleaseTag, HelpNavigator.TopicId, StringDecoder.Decode(-151184138))
    End Sub
#End Region

#Region "Exit"
    ''' <summary>
    ''' On confirmation, runs the cleanup script and then the archive script, whether or not the
    ''' form is later saved.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        If MsgBox(AppSettings.Translate(354, String.Empty, String.Empty) & StringDecoder.Decode(-151135817), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Database.RunCleanupScript()
            Database.RunArchiveScript()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same reset-then-archive sequence as a confirmed theme change.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        If MsgBox(AppSettings.Translate(354, String.Empty, String.Empty) & StringDecoder.Decode(-151135817), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Database.RunResetScript()
            Database.RunArchiveScript()
        End If
    End Sub

    ''' <summary>
    ''' On confirmation, sets the flag before running the migration script, then closes the main
    ''' form.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If MsgBox(AppSettings.Translate(80, String.Empty, String.Empty), MsgBoxStyle.OkCancel, AppSettings.Translate(470, String.Empty, String.Empty)) = MsgBoxResult.Ok Then
            AppSettings.g_DeletePreviousFingerPrintingFile = True
            Database.RunMigrationScript()
            AppContext.Forms.frmMain.Close()
        End If
    End Sub
#End Region

End Class
