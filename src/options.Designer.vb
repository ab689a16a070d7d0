<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(Options))
        Me.ViewLogBtn = New System.Windows.Forms.Button
        Me.LogFileSel = New System.Windows.Forms.Button
        Me.LogFileTxt = New System.Windows.Forms.Label
        Me.LogChk = New System.Windows.Forms.CheckBox
        Me.optConfirmExit = New System.Windows.Forms.CheckBox
        Me.OKBtn = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.LRBackLbl1 = New System.Windows.Forms.Label
        Me.LRBackLbl2 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.LRBackBtn1 = New System.Windows.Forms.Button
        Me.LRBackBtn2 = New System.Windows.Forms.Button
        Me.CheckedFontBtn = New System.Windows.Forms.Button
        Me.CheckedFontLbl = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.SelFontBtn = New System.Windows.Forms.Button
        Me.ListFontLbl = New System.Windows.Forms.Label
        Me.Lbl1 = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.HashTypeCombo = New System.Windows.Forms.ComboBox
        Me.HashTypeLbl = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Hlp_Opts = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.optRestoreLastChk = New System.Windows.Forms.CheckBox
        Me.optUpdateChk = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.IgnoreExtChk = New System.Windows.Forms.CheckBox
        Me.ZipTempVal = New System.Windows.Forms.NumericUpDown
        Me.ZipTempLbl = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.ClearCacheBtn = New System.Windows.Forms.Button
        Me.ImMetricCacheChk = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.MaxDupeVal = New System.Windows.Forms.NumericUpDown
        Me.MaxDupeLbl = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.ZipTempVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.MaxDupeVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ViewLogBtn
        '
        Me.ViewLogBtn.Location = New System.Drawing.Point(57, 169)
        Me.ViewLogBtn.Name = "ViewLogBtn"
        Me.ViewLogBtn.Size = New System.Drawing.Size(89, 30)
        Me.ViewLogBtn.TabIndex = 6
        Me.ViewLogBtn.Text = "&View Log"
        Me.ViewLogBtn.UseVisualStyleBackColor = True
        '
        'LogFileSel
        '
        Me.LogFileSel.AccessibleName = "HelpCancel"
        Me.LogFileSel.Enabled = False
        Me.LogFileSel.Location = New System.Drawing.Point(483, 146)
        Me.LogFileSel.Name = "LogFileSel"
        Me.LogFileSel.Size = New System.Drawing.Size(32, 32)
        Me.LogFileSel.TabIndex = 5
        Me.LogFileSel.UseVisualStyleBackColor = True
        '
        'LogFileTxt
        '
        Me.LogFileTxt.AccessibleName = "HelpTxt"
        Me.LogFileTxt.AutoEllipsis = True
        Me.LogFileTxt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LogFileTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LogFileTxt.Enabled = False
        Me.LogFileTxt.Location = New System.Drawing.Point(57, 146)
        Me.LogFileTxt.Name = "LogFileTxt"
        Me.LogFileTxt.Size = New System.Drawing.Size(417, 20)
        Me.LogFileTxt.TabIndex = 4
        Me.LogFileTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LogChk
        '
        Me.LogChk.AutoSize = True
        Me.LogChk.Location = New System.Drawing.Point(57, 126)
        Me.LogChk.Name = "LogChk"
        Me.LogChk.Size = New System.Drawing.Size(110, 17)
        Me.LogChk.TabIndex = 3
        Me.LogChk.Text = "&Log Program Errors"
        Me.LogChk.UseVisualStyleBackColor = True
        '
        'optConfirmExit
        '
        Me.optConfirmExit.AutoSize = True
        Me.optConfirmExit.Location = New System.Drawing.Point(57, 39)
        Me.optConfirmExit.Name = "optConfirmExit"
        Me.optConfirmExit.Size = New System.Drawing.Size(96, 17)
        Me.optConfirmExit.TabIndex = 0
        Me.optConfirmExit.Text = "Confirm &Exit Links"
        Me.optConfirmExit.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(15, 331)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(111, 27)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "Sa&ve Options"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(190, 331)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(111, 27)
        Me.Cancel.TabIndex = 4
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'LRBackLbl1
        '
        Me.LRBackLbl1.AutoSize = True
        Me.LRBackLbl1.Location = New System.Drawing.Point(65, 39)
        Me.LRBackLbl1.Name = "LRBackLbl1"
        Me.LRBackLbl1.Size = New System.Drawing.Size(118, 13)
        Me.LRBackLbl1.TabIndex = 3
        Me.LRBackLbl1.Text = "Left/Right Backg&round"
        '
        'LRBackLbl2
        '
        Me.LRBackLbl2.AutoSize = True
        Me.LRBackLbl2.Location = New System.Drawing.Point(65, 70)
        Me.LRBackLbl2.Name = "LRBackLbl2"
        Me.LRBackLbl2.Size = New System.Drawing.Size(118, 13)
        Me.LRBackLbl2.TabIndex = 4
        Me.LRBackLbl2.Text = "Path of same as Database"
        '
        'LRBackBtn1
        '
        Me.LRBackBtn1.AccessibleName = "Same"
        Me.LRBackBtn1.Location = New System.Drawing.Point(189, 31)
        Me.LRBackBtn1.Name = "LRBackBtn1"
        Me.LRBackBtn1.Size = New System.Drawing.Size(60, 28)
        Me.LRBackBtn1.TabIndex = 0
        Me.LRBackBtn1.UseVisualStyleBackColor = True
        '
        'LRBackBtn2
        '
        Me.LRBackBtn2.AccessibleName = "Diff"
        Me.LRBackBtn2.Location = New System.Drawing.Point(189, 62)
        Me.LRBackBtn2.Name = "LRBackBtn2"
        Me.LRBackBtn2.Size = New System.Drawing.Size(60, 28)
        Me.LRBackBtn2.TabIndex = 1
        Me.LRBackBtn2.UseVisualStyleBackColor = True
        '
        'CheckedFontBtn
        '
        Me.CheckedFontBtn.AccessibleName = "Checked"
        Me.CheckedFontBtn.Image = CType(resources.GetObject("CheckedFontBtn.Image"), System.Drawing.Image)
        Me.CheckedFontBtn.Location = New System.Drawing.Point(189, 128)
        Me.CheckedFontBtn.Name = "CheckedFontBtn"
        Me.CheckedFontBtn.Size = New System.Drawing.Size(28, 21)
        Me.CheckedFontBtn.TabIndex = 3
        Me.CheckedFontBtn.UseVisualStyleBackColor = True
        '
        'CheckedFontLbl
        '
        Me.CheckedFontLbl.AutoSize = True
        Me.CheckedFontLbl.Location = New System.Drawing.Point(223, 132)
        Me.CheckedFontLbl.Name = "CheckedFontLbl"
        Me.CheckedFontLbl.Size = New System.Drawing.Size(70, 13)
        Me.CheckedFontLbl.TabIndex = 50
        Me.CheckedFontLbl.Text = "Sample Font"
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.Black
        Me.lbl2.Location = New System.Drawing.Point(59, 133)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl2.Size = New System.Drawing.Size(122, 13)
        Me.lbl2.TabIndex = 49
        Me.lbl2.Text = "Checked Somewhere"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SelFontBtn
        '
        Me.SelFontBtn.AccessibleName = "SelectedFont"
        Me.SelFontBtn.Image = CType(resources.GetObject("SelFontBtn.Image"), System.Drawing.Image)
        Me.SelFontBtn.Location = New System.Drawing.Point(189, 102)
        Me.SelFontBtn.Name = "SelFontBtn"
        Me.SelFontBtn.Size = New System.Drawing.Size(28, 21)
        Me.SelFontBtn.TabIndex = 2
        Me.SelFontBtn.UseVisualStyleBackColor = True
        '
        'ListFontLbl
        '
        Me.ListFontLbl.AutoSize = True
        Me.ListFontLbl.Location = New System.Drawing.Point(223, 106)
        Me.ListFontLbl.Name = "ListFontLbl"
        Me.ListFontLbl.Size = New System.Drawing.Size(70, 13)
        Me.ListFontLbl.TabIndex = 47
        Me.ListFontLbl.Text = "Sample Font"
        '
        'Lbl1
        '
        Me.Lbl1.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1.ForeColor = System.Drawing.Color.Black
        Me.Lbl1.Location = New System.Drawing.Point(59, 106)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl1.Size = New System.Drawing.Size(122, 13)
        Me.Lbl1.TabIndex = 46
        Me.Lbl1.Text = "Selected Item Color"
        Me.Lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HashTypeCombo
        '
        Me.HashTypeCombo.AccessibleName = "Hash"
        Me.HashTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HashTypeCombo.FormattingEnabled = True
        Me.HashTypeCombo.Location = New System.Drawing.Point(171, 21)
        Me.HashTypeCombo.Name = "HashTypeCombo"
        Me.HashTypeCombo.Size = New System.Drawing.Size(183, 21)
        Me.HashTypeCombo.TabIndex = 1
        '
        'HashTypeLbl
        '
        Me.HashTypeLbl.AutoSize = True
        Me.HashTypeLbl.Location = New System.Drawing.Point(40, 24)
        Me.HashTypeLbl.Name = "HashTypeLbl"
        Me.HashTypeLbl.Size = New System.Drawing.Size(132, 13)
        Me.HashTypeLbl.TabIndex = 0
        Me.HashTypeLbl.Text = "Estimated 10,008 Files ---:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Hlp_Opts)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.OKBtn)
        Me.Panel1.Controls.Add(Me.Cancel)
        Me.Panel1.Location = New System.Drawing.Point(122, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(558, 374)
        Me.Panel1.TabIndex = 5
        '
        'Hlp_Opts
        '
        Me.Hlp_Opts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Hlp_Opts.Location = New System.Drawing.Point(529, 3)
        Me.Hlp_Opts.Name = "Hlp_Opts"
        Me.Hlp_Opts.Size = New System.Drawing.Size(24, 24)
        Me.Hlp_Opts.TabIndex = 70
        Me.Hlp_Opts.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(15, 33)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(529, 283)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.optRestoreLastChk)
        Me.TabPage1.Controls.Add(Me.optUpdateChk)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.LogFileSel)
        Me.TabPage1.Controls.Add(Me.ViewLogBtn)
        Me.TabPage1.Controls.Add(Me.LogFileTxt)
        Me.TabPage1.Controls.Add(Me.optConfirmExit)
        Me.TabPage1.Controls.Add(Me.LogChk)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(521, 257)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'optRestoreLastChk
        '
        Me.optRestoreLastChk.AutoSize = True
        Me.optRestoreLastChk.Location = New System.Drawing.Point(57, 85)
        Me.optRestoreLastChk.Name = "optRestoreLastChk"
        Me.optRestoreLastChk.Size = New System.Drawing.Size(176, 17)
        Me.optRestoreLastChk.TabIndex = 2
        Me.optRestoreLastChk.Text = "Restore &Scans"
        Me.optRestoreLastChk.UseVisualStyleBackColor = True
        '
        'optUpdateChk
        '
        Me.optUpdateChk.AutoSize = True
        Me.optUpdateChk.Location = New System.Drawing.Point(57, 62)
        Me.optUpdateChk.Name = "optUpdateChk"
        Me.optUpdateChk.Size = New System.Drawing.Size(113, 17)
        Me.optUpdateChk.TabIndex = 1
        Me.optUpdateChk.Text = "Check for &updates on startup"
        Me.optUpdateChk.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(11, 126)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 39)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.IgnoreExtChk)
        Me.TabPage2.Controls.Add(Me.ZipTempVal)
        Me.TabPage2.Controls.Add(Me.ZipTempLbl)
        Me.TabPage2.Controls.Add(Me.PictureBox7)
        Me.TabPage2.Controls.Add(Me.PictureBox4)
        Me.TabPage2.Controls.Add(Me.PictureBox5)
        Me.TabPage2.Controls.Add(Me.ClearCacheBtn)
        Me.TabPage2.Controls.Add(Me.ImMetricCacheChk)
        Me.TabPage2.Controls.Add(Me.HashTypeCombo)
        Me.TabPage2.Controls.Add(Me.HashTypeLbl)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(521, 257)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Advanced"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'IgnoreExtChk
        '
        Me.IgnoreExtChk.AutoSize = True
        Me.IgnoreExtChk.Location = New System.Drawing.Point(50, 67)
        Me.IgnoreExtChk.Name = "IgnoreExtChk"
        Me.IgnoreExtChk.Size = New System.Drawing.Size(240, 17)
        Me.IgnoreExtChk.TabIndex = 2
        Me.IgnoreExtChk.Text = "Only &Zip recognized files during ""Move"" and ""Copy"""
        Me.IgnoreExtChk.UseVisualStyleBackColor = True
        '
        'ZipTempVal
        '
        Me.ZipTempVal.AccessibleName = "Zip"
        Me.ZipTempVal.Location = New System.Drawing.Point(50, 202)
        Me.ZipTempVal.Maximum = New Decimal(New Integer() {10240, 0, 0, 0})
        Me.ZipTempVal.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.ZipTempVal.Name = "ZipTempVal"
        Me.ZipTempVal.Size = New System.Drawing.Size(76, 20)
        Me.ZipTempVal.TabIndex = 6
        Me.ZipTempVal.ThousandsSeparator = True
        Me.ZipTempVal.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'ZipTempLbl
        '
        Me.ZipTempLbl.AutoSize = True
        Me.ZipTempLbl.Location = New System.Drawing.Point(47, 186)
        Me.ZipTempLbl.Name = "ZipTempLbl"
        Me.ZipTempLbl.Size = New System.Drawing.Size(77, 13)
        Me.ZipTempLbl.TabIndex = 5
        Me.ZipTempLbl.Text = "&Compress On"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(17, 186)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox7.TabIndex = 12
        Me.PictureBox7.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(17, 126)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.TabIndex = 10
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(10, 21)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        '
        'ClearCacheBtn
        '
        Me.ClearCacheBtn.Location = New System.Drawing.Point(65, 149)
        Me.ClearCacheBtn.Name = "ClearCacheBtn"
        Me.ClearCacheBtn.Size = New System.Drawing.Size(75, 23)
        Me.ClearCacheBtn.TabIndex = 4
        Me.ClearCacheBtn.Text = "Clear Cache"
        Me.ClearCacheBtn.UseVisualStyleBackColor = True
        '
        'ImMetricCacheChk
        '
        Me.ImMetricCacheChk.AutoSize = True
        Me.ImMetricCacheChk.Location = New System.Drawing.Point(50, 126)
        Me.ImMetricCacheChk.Name = "ImMetricCacheChk"
        Me.ImMetricCacheChk.Size = New System.Drawing.Size(125, 17)
        Me.ImMetricCacheChk.TabIndex = 3
        Me.ImMetricCacheChk.Text = "Enable &Image Cache"
        Me.ImMetricCacheChk.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.MaxDupeVal)
        Me.TabPage3.Controls.Add(Me.MaxDupeLbl)
        Me.TabPage3.Controls.Add(Me.PictureBox6)
        Me.TabPage3.Controls.Add(Me.CheckedFontBtn)
        Me.TabPage3.Controls.Add(Me.CheckedFontLbl)
        Me.TabPage3.Controls.Add(Me.Lbl1)
        Me.TabPage3.Controls.Add(Me.ListFontLbl)
        Me.TabPage3.Controls.Add(Me.LRBackBtn2)
        Me.TabPage3.Controls.Add(Me.LRBackBtn1)
        Me.TabPage3.Controls.Add(Me.SelFontBtn)
        Me.TabPage3.Controls.Add(Me.lbl2)
        Me.TabPage3.Controls.Add(Me.LRBackLbl2)
        Me.TabPage3.Controls.Add(Me.LRBackLbl1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(521, 257)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Appearance"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'MaxDupeVal
        '
        Me.MaxDupeVal.AccessibleName = "MaxDupe"
        Me.MaxDupeVal.Location = New System.Drawing.Point(189, 194)
        Me.MaxDupeVal.Maximum = New Decimal(New Integer() {2000000, 0, 0, 0})
        Me.MaxDupeVal.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.MaxDupeVal.Name = "MaxDupeVal"
        Me.MaxDupeVal.Size = New System.Drawing.Size(87, 20)
        Me.MaxDupeVal.TabIndex = 52
        Me.MaxDupeVal.ThousandsSeparator = True
        Me.MaxDupeVal.Value = New Decimal(New Integer() {250000, 0, 0, 0})
        '
        'MaxDupeLbl
        '
        Me.MaxDupeLbl.AutoSize = True
        Me.MaxDupeLbl.Location = New System.Drawing.Point(65, 178)
        Me.MaxDupeLbl.Name = "MaxDupeLbl"
        Me.MaxDupeLbl.Size = New System.Drawing.Size(168, 13)
        Me.MaxDupeLbl.TabIndex = 53
        Me.MaxDupeLbl.Text = "Ma&ximum Duplicates On Screen"
        Me.MaxDupeLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(20, 39)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.TabIndex = 51
        Me.PictureBox6.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(107, 387)
        Me.Panel2.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(21, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(678, 387)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ZipTempVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.MaxDupeVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents LRBackLbl1 As System.Windows.Forms.Label
    Friend WithEvents LRBackLbl2 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents LRBackBtn1 As System.Windows.Forms.Button
    Friend WithEvents LRBackBtn2 As System.Windows.Forms.Button
    Friend WithEvents optConfirmExit As System.Windows.Forms.CheckBox
    Friend WithEvents CheckedFontBtn As System.Windows.Forms.Button
    Friend WithEvents CheckedFontLbl As System.Windows.Forms.Label
    Public WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents SelFontBtn As System.Windows.Forms.Button
    Friend WithEvents ListFontLbl As System.Windows.Forms.Label
    Public WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents HashTypeLbl As System.Windows.Forms.Label
    Friend WithEvents HashTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LogFileSel As System.Windows.Forms.Button
    Friend WithEvents LogFileTxt As System.Windows.Forms.Label
    Friend WithEvents LogChk As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ViewLogBtn As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ClearCacheBtn As System.Windows.Forms.Button
    Friend WithEvents ImMetricCacheChk As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents ZipTempVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZipTempLbl As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents optUpdateChk As System.Windows.Forms.CheckBox
    Friend WithEvents MaxDupeVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents MaxDupeLbl As System.Windows.Forms.Label
    Friend WithEvents Hlp_Opts As System.Windows.Forms.Button
    Friend WithEvents IgnoreExtChk As System.Windows.Forms.CheckBox
    Friend WithEvents optRestoreLastChk As System.Windows.Forms.CheckBox
End Class
