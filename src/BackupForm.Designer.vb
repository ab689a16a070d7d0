<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(BackupForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.GeneralOptionCheck = New System.Windows.Forms.CheckBox()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.ArchiveButton = New System.Windows.Forms.Button()
        Me.ExtraOptionCheck = New System.Windows.Forms.CheckBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.DeleteSourceCheck = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.SuffixTextBox = New System.Windows.Forms.TextBox()
        Me.FolderLabel = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.BackupNewButton = New System.Windows.Forms.Button()
        Me.MergeButton = New System.Windows.Forms.Button()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.HeaderTable = New System.Windows.Forms.TableLayoutPanel()
        Me.ReplaceCheck = New System.Windows.Forms.CheckBox()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.HeaderTitleLabel = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.Panel()
        Me.ActionTable = New System.Windows.Forms.TableLayoutPanel()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ToolbarTitleLabel = New System.Windows.Forms.Label()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.LogoItem = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTitle = New System.Windows.Forms.ToolStripLabel()
        Me.RightSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusLabelItem = New System.Windows.Forms.ToolStripLabel()
        Me.LeftSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolButton = New System.Windows.Forms.ToolStripButton()
        Me.ContentPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.OptionsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.InfoIcon = New System.Windows.Forms.PictureBox()
        Me.LogCheck = New System.Windows.Forms.CheckBox()
        Me.ProgressMeter = New ProgressBarControl()
        Me.ProgressTable = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressIcon = New System.Windows.Forms.PictureBox()
        Me.ProgressLabel = New System.Windows.Forms.Label()
        Me.TitleBarPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TitleBarIcon = New System.Windows.Forms.PictureBox()
        Me.SubtitleBarPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SubtitleIcon = New System.Windows.Forms.PictureBox()
        Me.PathTable = New System.Windows.Forms.TableLayoutPanel()
        Me.SkipFoldersCheck = New System.Windows.Forms.CheckBox()
        Me.ConfirmCheck = New System.Windows.Forms.CheckBox()
        Me.FooterBarPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.FooterIcon = New System.Windows.Forms.PictureBox()
        Me.FooterTable = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonBarPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonBarIcon = New System.Windows.Forms.PictureBox()
        Me.BackupWorker = New System.ComponentModel.BackgroundWorker()
        Me.HeaderPanel.SuspendLayout()
        Me.HeaderTable.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.ActionTable.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        CType(Me.InfoIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProgressTable.SuspendLayout()
        CType(Me.ProgressIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TitleBarPanel.SuspendLayout()
        CType(Me.TitleBarIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubtitleBarPanel.SuspendLayout()
        CType(Me.SubtitleIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PathTable.SuspendLayout()
        Me.FooterBarPanel.SuspendLayout()
        CType(Me.FooterIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterTable.SuspendLayout()
        Me.ButtonBarPanel.SuspendLayout()
        CType(Me.ButtonBarIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GeneralOptionCheck
        '
        Me.GeneralOptionCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeneralOptionCheck.AutoSize = True
        Me.GeneralOptionCheck.BackColor = System.Drawing.Color.Transparent
        Me.GeneralOptionCheck.Checked = True
        Me.GeneralOptionCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GeneralOptionCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.GeneralOptionCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeneralOptionCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GeneralOptionCheck.Location = New System.Drawing.Point(382, 3)
        Me.GeneralOptionCheck.Name = StringDecoder.Decode(-151142271)
        Me.GeneralOptionCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GeneralOptionCheck.Size = New System.Drawing.Size(171, 23)
        Me.GeneralOptionCheck.TabIndex = 1
        Me.GeneralOptionCheck.Text = StringDecoder.Decode(-151142253)
        Me.GeneralOptionCheck.UseVisualStyleBackColor = False
        '
        'CopyButton
        '
        Me.CopyButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CopyButton.AutoSize = True
        Me.CopyButton.BackColor = System.Drawing.Color.Transparent
        Me.PathTable.SetColumnSpan(Me.CopyButton, 2)
        Me.CopyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CopyButton.Location = New System.Drawing.Point(403, 74)
        Me.CopyButton.Name = StringDecoder.Decode(-151140484)
        Me.CopyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathTable.SetRowSpan(Me.CopyButton, 2)
        Me.CopyButton.Size = New System.Drawing.Size(168, 32)
        Me.CopyButton.TabIndex = 4
        Me.CopyButton.Text = StringDecoder.Decode(-151140534)
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'PathTextBox
        '
        Me.PathTextBox.AcceptsReturn = True
        Me.PathTextBox.AccessibleName = StringDecoder.Decode(-151140537)
        Me.PathTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PathTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PathTable.SetColumnSpan(Me.PathTextBox, 3)
        Me.PathTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PathTextBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PathTextBox.Location = New System.Drawing.Point(7, 29)
        Me.PathTextBox.MaxLength = 0
        Me.PathTextBox.Name = StringDecoder.Decode(-151140575)
        Me.PathTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathTextBox.Size = New System.Drawing.Size(526, 25)
        Me.PathTextBox.TabIndex = 0
        '
        'ArchiveButton
        '
        Me.ArchiveButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ArchiveButton.AutoSize = True
        Me.ArchiveButton.BackColor = System.Drawing.Color.Transparent
        Me.ArchiveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArchiveButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArchiveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchiveButton.Location = New System.Drawing.Point(229, 74)
        Me.ArchiveButton.Name = StringDecoder.Decode(-151140560)
        Me.ArchiveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathTable.SetRowSpan(Me.ArchiveButton, 2)
        Me.ArchiveButton.Size = New System.Drawing.Size(168, 32)
        Me.ArchiveButton.TabIndex = 3
        Me.ArchiveButton.Text = StringDecoder.Decode(-151140607)
        Me.ArchiveButton.UseVisualStyleBackColor = False
        '
        'ExtraOptionCheck
        '
        Me.ExtraOptionCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExtraOptionCheck.AutoSize = True
        Me.ExtraOptionCheck.BackColor = System.Drawing.Color.Transparent
        Me.ExtraOptionCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExtraOptionCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtraOptionCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExtraOptionCheck.Location = New System.Drawing.Point(7, 64)
        Me.ExtraOptionCheck.Name = StringDecoder.Decode(-151140582)
        Me.ExtraOptionCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExtraOptionCheck.Size = New System.Drawing.Size(171, 23)
        Me.ExtraOptionCheck.TabIndex = 2
        Me.ExtraOptionCheck.Text = StringDecoder.Decode(-151140384)
        Me.ExtraOptionCheck.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(7, 4)
        Me.TitleLabel.Name = StringDecoder.Decode(-151140402)
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(148, 19)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = StringDecoder.Decode(-151140387)
        '
        'StartButton
        '
        Me.StartButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StartButton.AutoSize = True
        Me.StartButton.BackColor = System.Drawing.Color.Transparent
        Me.StartButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.StartButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartButton.Location = New System.Drawing.Point(237, 13)
        Me.StartButton.Name = StringDecoder.Decode(-151140424)
        Me.StartButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeaderTable.SetRowSpan(Me.StartButton, 2)
        Me.StartButton.Size = New System.Drawing.Size(96, 32)
        Me.StartButton.TabIndex = 1
        Me.StartButton.Text = StringDecoder.Decode(-151140472)
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'DeleteSourceCheck
        '
        Me.DeleteSourceCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DeleteSourceCheck.AutoSize = True
        Me.DeleteSourceCheck.BackColor = System.Drawing.Color.Transparent
        Me.DeleteSourceCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteSourceCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteSourceCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteSourceCheck.Location = New System.Drawing.Point(3, 3)
        Me.DeleteSourceCheck.Name = StringDecoder.Decode(-151140478)
        Me.DeleteSourceCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteSourceCheck.Size = New System.Drawing.Size(158, 23)
        Me.DeleteSourceCheck.TabIndex = 0
        Me.DeleteSourceCheck.Text = StringDecoder.Decode(-151140757)
        Me.DeleteSourceCheck.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CloseButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(628, 44)
        Me.CloseButton.Name = StringDecoder.Decode(-151145654)
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(138, 45)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = StringDecoder.Decode(-151145637)
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Location = New System.Drawing.Point(159, 8)
        Me.NameLabel.Name = StringDecoder.Decode(-151140745)
        Me.NameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameLabel.Size = New System.Drawing.Size(41, 19)
        Me.NameLabel.TabIndex = 19
        Me.NameLabel.Text = StringDecoder.Decode(-151140793)
        '
        'SuffixTextBox
        '
        Me.SuffixTextBox.AcceptsReturn = True
        Me.SuffixTextBox.AccessibleName = StringDecoder.Decode(-151140782)
        Me.SuffixTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SuffixTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SuffixTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SuffixTextBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuffixTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SuffixTextBox.Location = New System.Drawing.Point(159, 33)
        Me.SuffixTextBox.MaxLength = 0
        Me.SuffixTextBox.Name = StringDecoder.Decode(-151140826)
        Me.SuffixTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SuffixTextBox.Size = New System.Drawing.Size(150, 25)
        Me.SuffixTextBox.TabIndex = 1
        Me.SuffixTextBox.Text = StringDecoder.Decode(-151140853)
        '
        'FolderLabel
        '
        Me.FolderLabel.AutoSize = True
        Me.FolderLabel.BackColor = System.Drawing.Color.Transparent
        Me.FolderLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FolderLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FolderLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FolderLabel.Location = New System.Drawing.Point(3, 8)
        Me.FolderLabel.Name = StringDecoder.Decode(-151140857)
        Me.FolderLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FolderLabel.Size = New System.Drawing.Size(42, 19)
        Me.FolderLabel.TabIndex = 17
        Me.FolderLabel.Text = StringDecoder.Decode(-151140841)
        '
        'NameTextBox
        '
        Me.NameTextBox.AcceptsReturn = True
        Me.NameTextBox.AccessibleName = StringDecoder.Decode(-151140638)
        Me.NameTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NameTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NameTextBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameTextBox.Location = New System.Drawing.Point(3, 33)
        Me.NameTextBox.MaxLength = 0
        Me.NameTextBox.Name = StringDecoder.Decode(-151140618)
        Me.NameTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameTextBox.Size = New System.Drawing.Size(150, 25)
        Me.NameTextBox.TabIndex = 0
        '
        'BackupNewButton
        '
        Me.BackupNewButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackupNewButton.AutoSize = True
        Me.BackupNewButton.BackColor = System.Drawing.Color.Transparent
        Me.BackupNewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BackupNewButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupNewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackupNewButton.Location = New System.Drawing.Point(315, 30)
        Me.BackupNewButton.Name = StringDecoder.Decode(-151140645)
        Me.BackupNewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BackupNewButton.Size = New System.Drawing.Size(101, 32)
        Me.BackupNewButton.TabIndex = 2
        Me.BackupNewButton.Text = StringDecoder.Decode(-151140693)
        Me.BackupNewButton.UseVisualStyleBackColor = False
        '
        'MergeButton
        '
        Me.MergeButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MergeButton.AutoSize = True
        Me.MergeButton.BackColor = System.Drawing.Color.Transparent
        Me.MergeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.MergeButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MergeButton.Location = New System.Drawing.Point(99, 3)
        Me.MergeButton.Name = StringDecoder.Decode(-151140676)
        Me.MergeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MergeButton.Size = New System.Drawing.Size(110, 32)
        Me.MergeButton.TabIndex = 0
        Me.MergeButton.Text = StringDecoder.Decode(-151140722)
        Me.MergeButton.UseVisualStyleBackColor = False
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.HeaderPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.HeaderPanel.Controls.Add(Me.HeaderTable)
        Me.HeaderPanel.Location = New System.Drawing.Point(7, 122)
        Me.HeaderPanel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.HeaderPanel.Name = StringDecoder.Decode(-151140715)
        Me.HeaderPanel.Padding = New System.Windows.Forms.Padding(4)
        Me.HeaderPanel.Size = New System.Drawing.Size(578, 66)
        Me.HeaderPanel.TabIndex = 0
        '
        'HeaderTable
        '
        Me.HeaderTable.AutoSize = True
        Me.HeaderTable.ColumnCount = 3
        Me.HeaderTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HeaderTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HeaderTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HeaderTable.Controls.Add(Me.StartButton, 1, 0)
        Me.HeaderTable.Controls.Add(Me.DeleteSourceCheck, 0, 0)
        Me.HeaderTable.Controls.Add(Me.ReplaceCheck, 0, 1)
        Me.HeaderTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderTable.Location = New System.Drawing.Point(4, 4)
        Me.HeaderTable.Name = StringDecoder.Decode(-151145982)
        Me.HeaderTable.RowCount = 1
        Me.HeaderTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HeaderTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HeaderTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.HeaderTable.Size = New System.Drawing.Size(570, 58)
        Me.HeaderTable.TabIndex = 26
        '
        'ReplaceCheck
        '
        Me.ReplaceCheck.AutoSize = True
        Me.ReplaceCheck.BackColor = System.Drawing.Color.Transparent
        Me.ReplaceCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReplaceCheck.Location = New System.Drawing.Point(3, 32)
        Me.ReplaceCheck.Name = StringDecoder.Decode(-151141022)
        Me.ReplaceCheck.Size = New System.Drawing.Size(82, 23)
        Me.ReplaceCheck.TabIndex = 2
        Me.ReplaceCheck.Text = StringDecoder.Decode(-151141047)
        Me.ReplaceCheck.UseVisualStyleBackColor = False
        '
        'StopButton
        '
        Me.StopButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StopButton.AutoSize = True
        Me.StopButton.BackColor = System.Drawing.Color.Transparent
        Me.StopButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.StopButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StopButton.Location = New System.Drawing.Point(115, 3)
        Me.StopButton.Name = StringDecoder.Decode(-151141031)
        Me.StopButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StopButton.Size = New System.Drawing.Size(96, 29)
        Me.StopButton.TabIndex = 3
        Me.StopButton.Text = StringDecoder.Decode(-151146414)
        Me.StopButton.UseVisualStyleBackColor = False
        '
        'HeaderTitleLabel
        '
        Me.HeaderTitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HeaderTitleLabel.AutoSize = True
        Me.HeaderTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeaderTitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderTitleLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderTitleLabel.Location = New System.Drawing.Point(41, 4)
        Me.HeaderTitleLabel.Name = StringDecoder.Decode(-151141078)
        Me.HeaderTitleLabel.Size = New System.Drawing.Size(122, 28)
        Me.HeaderTitleLabel.TabIndex = 16
        Me.HeaderTitleLabel.Text = StringDecoder.Decode(-151141063)
        '
        'BrowseButton
        '
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton.Image = CType(ImageResources.Image052, System.Drawing.Image)
        Me.BrowseButton.Location = New System.Drawing.Point(539, 26)
        Me.BrowseButton.Name = StringDecoder.Decode(-151141110)
        Me.BrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseButton.Size = New System.Drawing.Size(32, 32)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubtitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubtitleLabel.ForeColor = System.Drawing.Color.White
        Me.SubtitleLabel.Location = New System.Drawing.Point(41, 4)
        Me.SubtitleLabel.Name = StringDecoder.Decode(-151141089)
        Me.SubtitleLabel.Size = New System.Drawing.Size(190, 28)
        Me.SubtitleLabel.TabIndex = 17
        Me.SubtitleLabel.Text = StringDecoder.Decode(-151140895)
        Me.SubtitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FooterLabel
        '
        Me.FooterLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.BackColor = System.Drawing.Color.Transparent
        Me.FooterLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.White
        Me.FooterLabel.Location = New System.Drawing.Point(41, 4)
        Me.FooterLabel.Name = StringDecoder.Decode(-151140920)
        Me.FooterLabel.Size = New System.Drawing.Size(136, 28)
        Me.FooterLabel.TabIndex = 21
        Me.FooterLabel.Text = StringDecoder.Decode(-151140904)
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ActionPanel
        '
        Me.ActionPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionPanel.AutoSize = True
        Me.ActionPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.ActionPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ActionPanel.Controls.Add(Me.ActionTable)
        Me.ActionPanel.Location = New System.Drawing.Point(591, 0)
        Me.ActionPanel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ActionPanel.Name = StringDecoder.Decode(-151140947)
        Me.ActionPanel.Size = New System.Drawing.Size(212, 38)
        Me.ActionPanel.TabIndex = 3
        '
        'ActionTable
        '
        Me.ActionTable.AutoSize = True
        Me.ActionTable.ColumnCount = 2
        Me.ActionTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ActionTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ActionTable.Controls.Add(Me.HintLabel, 0, 0)
        Me.ActionTable.Controls.Add(Me.MergeButton, 1, 0)
        Me.ActionTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionTable.Location = New System.Drawing.Point(0, 0)
        Me.ActionTable.Name = StringDecoder.Decode(-151140933)
        Me.ActionTable.RowCount = 1
        Me.ActionTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ActionTable.Size = New System.Drawing.Size(212, 38)
        Me.ActionTable.TabIndex = 26
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.HintLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HintLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HintLabel.Location = New System.Drawing.Point(3, 0)
        Me.HintLabel.MaximumSize = New System.Drawing.Size(320, 0)
        Me.HintLabel.Name = StringDecoder.Decode(-151140989)
        Me.HintLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HintLabel.Size = New System.Drawing.Size(90, 19)
        Me.HintLabel.TabIndex = 17
        Me.HintLabel.Text = StringDecoder.Decode(-151140971)
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolbarTitleLabel
        '
        Me.ToolbarTitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ToolbarTitleLabel.AutoSize = True
        Me.ToolbarTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.ToolbarTitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolbarTitleLabel.ForeColor = System.Drawing.Color.White
        Me.ToolbarTitleLabel.Location = New System.Drawing.Point(41, 4)
        Me.ToolbarTitleLabel.Name = StringDecoder.Decode(-151141254)
        Me.ToolbarTitleLabel.Size = New System.Drawing.Size(141, 28)
        Me.ToolbarTitleLabel.TabIndex = 23
        Me.ToolbarTitleLabel.Text = StringDecoder.Decode(-151140722)
        Me.ToolbarTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainToolStrip
        '
        Me.MainToolStrip.BackColor = System.Drawing.Color.IndianRed
        Me.MainToolStrip.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogoItem, Me.ToolStripTitle, Me.RightSeparator, Me.StatusLabelItem, Me.LeftSeparator, Me.HelpToolButton})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = StringDecoder.Decode(-151141258)
        Me.MainToolStrip.Size = New System.Drawing.Size(592, 44)
        Me.MainToolStrip.TabIndex = 0
        Me.MainToolStrip.Text = StringDecoder.Decode(-151155887)
        '
        'LogoItem
        '
        Me.LogoItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LogoItem.Image = CType(ImageResources.Image022, System.Drawing.Image)
        Me.LogoItem.Name = StringDecoder.Decode(-151155956)
        Me.LogoItem.Size = New System.Drawing.Size(32, 41)
        Me.LogoItem.Text = StringDecoder.Decode(-151155956)
        '
        'ToolStripTitle
        '
        Me.ToolStripTitle.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 18.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripTitle.ForeColor = System.Drawing.Color.White
        Me.ToolStripTitle.Margin = New System.Windows.Forms.Padding(0, 1, 15, 2)
        Me.ToolStripTitle.Name = StringDecoder.Decode(-151141281)
        Me.ToolStripTitle.Size = New System.Drawing.Size(42, 41)
        Me.ToolStripTitle.Text = StringDecoder.Decode(-151157691)
        '
        'RightSeparator
        '
        Me.RightSeparator.Name = StringDecoder.Decode(-151158258)
        Me.RightSeparator.Size = New System.Drawing.Size(6, 44)
        '
        'StatusLabelItem
        '
        Me.StatusLabelItem.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabelItem.ForeColor = System.Drawing.Color.White
        Me.StatusLabelItem.Name = StringDecoder.Decode(-151141331)
        Me.StatusLabelItem.Size = New System.Drawing.Size(22, 41)
        Me.StatusLabelItem.Text = StringDecoder.Decode(-151157691)
        '
        'LeftSeparator
        '
        Me.LeftSeparator.Name = StringDecoder.Decode(-151153095)
        Me.LeftSeparator.Size = New System.Drawing.Size(6, 44)
        '
        'HelpToolButton
        '
        Me.HelpToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolButton.Image = CType(ImageResources.Image077, System.Drawing.Image)
        Me.HelpToolButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolButton.Name = StringDecoder.Decode(-151146277)
        Me.HelpToolButton.Size = New System.Drawing.Size(36, 41)
        Me.HelpToolButton.Text = StringDecoder.Decode(-151146290)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoSize = True
        Me.ContentPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ContentPanel.Controls.Add(Me.OptionsPanel)
        Me.ContentPanel.Controls.Add(Me.ProgressMeter)
        Me.ContentPanel.Controls.Add(Me.ProgressTable)
        Me.ContentPanel.Controls.Add(Me.TitleBarPanel)
        Me.ContentPanel.Controls.Add(Me.HeaderPanel)
        Me.ContentPanel.Controls.Add(Me.SubtitleBarPanel)
        Me.ContentPanel.Controls.Add(Me.PathTable)
        Me.ContentPanel.Controls.Add(Me.FooterBarPanel)
        Me.ContentPanel.Controls.Add(Me.FooterTable)
        Me.ContentPanel.Controls.Add(Me.ButtonBarPanel)
        Me.ContentPanel.Controls.Add(Me.ActionPanel)
        Me.ContentPanel.Controls.Add(Me.CloseButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.ContentPanel.Location = New System.Drawing.Point(0, 44)
        Me.ContentPanel.Name = StringDecoder.Decode(-151141315)
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.ContentPanel.Size = New System.Drawing.Size(592, 559)
        Me.ContentPanel.TabIndex = 54
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsPanel.AutoSize = True
        Me.OptionsPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionsPanel.Controls.Add(Me.InfoIcon)
        Me.OptionsPanel.Controls.Add(Me.GeneralOptionCheck)
        Me.OptionsPanel.Controls.Add(Me.LogCheck)
        Me.OptionsPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.OptionsPanel.Location = New System.Drawing.Point(7, 3)
        Me.OptionsPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.OptionsPanel.Name = StringDecoder.Decode(-151141366)
        Me.OptionsPanel.Size = New System.Drawing.Size(578, 29)
        Me.OptionsPanel.TabIndex = 25
        '
        'InfoIcon
        '
        Me.InfoIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.InfoIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoIcon.Image = CType(ImageResources.Image064, System.Drawing.Image)
        Me.InfoIcon.Location = New System.Drawing.Point(559, 6)
        Me.InfoIcon.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InfoIcon.Name = StringDecoder.Decode(-151132273)
        Me.InfoIcon.Size = New System.Drawing.Size(16, 16)
        Me.InfoIcon.TabIndex = 15
        Me.InfoIcon.TabStop = False
        '
        'LogCheck
        '
        Me.LogCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogCheck.AutoSize = True
        Me.LogCheck.BackColor = System.Drawing.Color.Transparent
        Me.LogCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LogCheck.Location = New System.Drawing.Point(238, 3)
        Me.LogCheck.Name = StringDecoder.Decode(-151141350)
        Me.LogCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LogCheck.Size = New System.Drawing.Size(138, 23)
        Me.LogCheck.TabIndex = 0
        Me.LogCheck.Text = StringDecoder.Decode(-151141147)
        Me.LogCheck.UseVisualStyleBackColor = False
        '
        'ProgressMeter
        '
        Me.ProgressMeter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressMeter.BackColor = System.Drawing.Color.White
        Me.ProgressMeter.SetBarColor(System.Drawing.Color.Salmon)
        Me.ProgressMeter.SetProgress(0)
        Me.ProgressMeter.SetMarqueeVisible(False)
        Me.ProgressMeter.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressMeter.Location = New System.Drawing.Point(7, 32)
        Me.ProgressMeter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ProgressMeter.Name = StringDecoder.Decode(-151141792)
        Me.ProgressMeter.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.ProgressMeter.Size = New System.Drawing.Size(578, 10)
        Me.ProgressMeter.TabIndex = 27
        '
        'ProgressTable
        '
        Me.ProgressTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressTable.AutoSize = True
        Me.ProgressTable.BackColor = System.Drawing.Color.Honeydew
        Me.ProgressTable.ColumnCount = 3
        Me.ProgressTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ProgressTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ProgressTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProgressTable.Controls.Add(Me.ProgressIcon, 0, 0)
        Me.ProgressTable.Controls.Add(Me.StopButton, 2, 0)
        Me.ProgressTable.Controls.Add(Me.ProgressLabel, 1, 0)
        Me.ProgressTable.Location = New System.Drawing.Point(7, 45)
        Me.ProgressTable.Name = StringDecoder.Decode(-151141172)
        Me.ProgressTable.RowCount = 1
        Me.ProgressTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProgressTable.Size = New System.Drawing.Size(578, 35)
        Me.ProgressTable.TabIndex = 28
        Me.ProgressTable.Visible = False
        '
        'ProgressIcon
        '
        Me.ProgressIcon.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgressIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgressIcon.Image = CType(ImageResources.Image013, System.Drawing.Image)
        Me.ProgressIcon.Location = New System.Drawing.Point(3, 4)
        Me.ProgressIcon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.ProgressIcon.Name = StringDecoder.Decode(-151141162)
        Me.ProgressIcon.Size = New System.Drawing.Size(24, 24)
        Me.ProgressIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ProgressIcon.TabIndex = 16
        Me.ProgressIcon.TabStop = False
        '
        'ProgressLabel
        '
        Me.ProgressLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProgressLabel.AutoSize = True
        Me.ProgressLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressLabel.Location = New System.Drawing.Point(33, 7)
        Me.ProgressLabel.Name = StringDecoder.Decode(-151141192)
        Me.ProgressLabel.Size = New System.Drawing.Size(76, 20)
        Me.ProgressLabel.TabIndex = 4
        Me.ProgressLabel.Text = StringDecoder.Decode(-151141238)
        '
        'TitleBarPanel
        '
        Me.TitleBarPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleBarPanel.AutoSize = True
        Me.TitleBarPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.TitleBarPanel.Controls.Add(Me.TitleBarIcon)
        Me.TitleBarPanel.Controls.Add(Me.HeaderTitleLabel)
        Me.TitleBarPanel.Location = New System.Drawing.Point(7, 86)
        Me.TitleBarPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TitleBarPanel.Name = StringDecoder.Decode(-151141222)
        Me.TitleBarPanel.Size = New System.Drawing.Size(578, 36)
        Me.TitleBarPanel.TabIndex = 17
        '
        'TitleBarIcon
        '
        Me.TitleBarIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleBarIcon.Image = CType(ImageResources.Image140, System.Drawing.Image)
        Me.TitleBarIcon.Location = New System.Drawing.Point(3, 1)
        Me.TitleBarIcon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.TitleBarIcon.Name = StringDecoder.Decode(-151139477)
        Me.TitleBarIcon.Size = New System.Drawing.Size(32, 32)
        Me.TitleBarIcon.TabIndex = 15
        Me.TitleBarIcon.TabStop = False
        '
        'SubtitleBarPanel
        '
        Me.SubtitleBarPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubtitleBarPanel.AutoSize = True
        Me.SubtitleBarPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.SubtitleBarPanel.Controls.Add(Me.SubtitleIcon)
        Me.SubtitleBarPanel.Controls.Add(Me.SubtitleLabel)
        Me.SubtitleBarPanel.Location = New System.Drawing.Point(7, 194)
        Me.SubtitleBarPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SubtitleBarPanel.Name = StringDecoder.Decode(-151139482)
        Me.SubtitleBarPanel.Size = New System.Drawing.Size(578, 36)
        Me.SubtitleBarPanel.TabIndex = 24
        '
        'SubtitleIcon
        '
        Me.SubtitleIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.SubtitleIcon.Image = CType(ImageResources.Image062, System.Drawing.Image)
        Me.SubtitleIcon.Location = New System.Drawing.Point(3, 1)
        Me.SubtitleIcon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.SubtitleIcon.Name = StringDecoder.Decode(-151139468)
        Me.SubtitleIcon.Size = New System.Drawing.Size(32, 32)
        Me.SubtitleIcon.TabIndex = 15
        Me.SubtitleIcon.TabStop = False
        '
        'PathTable
        '
        Me.PathTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathTable.AutoSize = True
        Me.PathTable.BackColor = System.Drawing.Color.AliceBlue
        Me.PathTable.ColumnCount = 4
        Me.PathTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PathTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PathTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PathTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PathTable.Controls.Add(Me.SkipFoldersCheck, 0, 4)
        Me.PathTable.Controls.Add(Me.ConfirmCheck, 0, 3)
        Me.PathTable.Controls.Add(Me.CopyButton, 2, 2)
        Me.PathTable.Controls.Add(Me.ArchiveButton, 1, 2)
        Me.PathTable.Controls.Add(Me.TitleLabel, 0, 0)
        Me.PathTable.Controls.Add(Me.ExtraOptionCheck, 0, 2)
        Me.PathTable.Controls.Add(Me.PathTextBox, 0, 1)
        Me.PathTable.Controls.Add(Me.BrowseButton, 3, 1)
        Me.PathTable.Location = New System.Drawing.Point(7, 230)
        Me.PathTable.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.PathTable.Name = StringDecoder.Decode(-151139514)
        Me.PathTable.Padding = New System.Windows.Forms.Padding(4)
        Me.PathTable.RowCount = 5
        Me.PathTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PathTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PathTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PathTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PathTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PathTable.Size = New System.Drawing.Size(578, 152)
        Me.PathTable.TabIndex = 26
        '
        'SkipFoldersCheck
        '
        Me.SkipFoldersCheck.AutoSize = True
        Me.SkipFoldersCheck.BackColor = System.Drawing.Color.Transparent
        Me.SkipFoldersCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SkipFoldersCheck.Location = New System.Drawing.Point(7, 122)
        Me.SkipFoldersCheck.Name = StringDecoder.Decode(-151139498)
        Me.SkipFoldersCheck.Size = New System.Drawing.Size(82, 23)
        Me.SkipFoldersCheck.TabIndex = 6
        Me.SkipFoldersCheck.Text = StringDecoder.Decode(-151141047)
        Me.SkipFoldersCheck.UseVisualStyleBackColor = False
        '
        'ConfirmCheck
        '
        Me.ConfirmCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ConfirmCheck.AutoSize = True
        Me.ConfirmCheck.BackColor = System.Drawing.Color.Transparent
        Me.ConfirmCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConfirmCheck.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConfirmCheck.Location = New System.Drawing.Point(7, 93)
        Me.ConfirmCheck.Name = StringDecoder.Decode(-151139525)
        Me.ConfirmCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ConfirmCheck.Size = New System.Drawing.Size(91, 23)
        Me.ConfirmCheck.TabIndex = 5
        Me.ConfirmCheck.Text = StringDecoder.Decode(-151139581)
        Me.ConfirmCheck.UseVisualStyleBackColor = False
        '
        'FooterBarPanel
        '
        Me.FooterBarPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterBarPanel.AutoSize = True
        Me.FooterBarPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.FooterBarPanel.Controls.Add(Me.FooterIcon)
        Me.FooterBarPanel.Controls.Add(Me.FooterLabel)
        Me.FooterBarPanel.Location = New System.Drawing.Point(7, 388)
        Me.FooterBarPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FooterBarPanel.Name = StringDecoder.Decode(-151139565)
        Me.FooterBarPanel.Size = New System.Drawing.Size(578, 36)
        Me.FooterBarPanel.TabIndex = 19
        '
        'FooterIcon
        '
        Me.FooterIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.FooterIcon.Image = CType(ImageResources.Image119, System.Drawing.Image)
        Me.FooterIcon.Location = New System.Drawing.Point(3, 1)
        Me.FooterIcon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.FooterIcon.Name = StringDecoder.Decode(-151139359)
        Me.FooterIcon.Size = New System.Drawing.Size(32, 32)
        Me.FooterIcon.TabIndex = 15
        Me.FooterIcon.TabStop = False
        '
        'FooterTable
        '
        Me.FooterTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FooterTable.AutoSize = True
        Me.FooterTable.BackColor = System.Drawing.Color.AliceBlue
        Me.FooterTable.ColumnCount = 3
        Me.FooterTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FooterTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FooterTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FooterTable.Controls.Add(Me.BackupNewButton, 2, 1)
        Me.FooterTable.Controls.Add(Me.FolderLabel, 0, 0)
        Me.FooterTable.Controls.Add(Me.SuffixTextBox, 1, 1)
        Me.FooterTable.Controls.Add(Me.NameTextBox, 0, 1)
        Me.FooterTable.Controls.Add(Me.NameLabel, 1, 0)
        Me.FooterTable.Location = New System.Drawing.Point(7, 424)
        Me.FooterTable.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.FooterTable.Name = StringDecoder.Decode(-151139341)
        Me.FooterTable.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.FooterTable.RowCount = 2
        Me.FooterTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FooterTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FooterTable.Size = New System.Drawing.Size(578, 65)
        Me.FooterTable.TabIndex = 26
        '
        'ButtonBarPanel
        '
        Me.ButtonBarPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBarPanel.AutoSize = True
        Me.ButtonBarPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.ButtonBarPanel.Controls.Add(Me.ButtonBarIcon)
        Me.ButtonBarPanel.Controls.Add(Me.ToolbarTitleLabel)
        Me.ButtonBarPanel.Location = New System.Drawing.Point(7, 495)
        Me.ButtonBarPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ButtonBarPanel.Name = StringDecoder.Decode(-151139387)
        Me.ButtonBarPanel.Size = New System.Drawing.Size(578, 36)
        Me.ButtonBarPanel.TabIndex = 18
        '
        'ButtonBarIcon
        '
        Me.ButtonBarIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonBarIcon.Image = CType(ImageResources.Image086, System.Drawing.Image)
        Me.ButtonBarIcon.Location = New System.Drawing.Point(3, 1)
        Me.ButtonBarIcon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.ButtonBarIcon.Name = StringDecoder.Decode(-151139373)
        Me.ButtonBarIcon.Size = New System.Drawing.Size(32, 32)
        Me.ButtonBarIcon.TabIndex = 15
        Me.ButtonBarIcon.TabStop = False
        '
        'BackupWorker
        '
        Me.BackupWorker.WorkerReportsProgress = True
        Me.BackupWorker.WorkerSupportsCancellation = True
        '
        'BackupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(592, 603)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(StringDecoder.Decode(-151130857)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringDecoder.Decode(-151139419)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringDecoder.Decode(-151155003)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.HeaderTable.ResumeLayout(False)
        Me.HeaderTable.PerformLayout()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ActionTable.ResumeLayout(False)
        Me.ActionTable.PerformLayout()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        CType(Me.InfoIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProgressTable.ResumeLayout(False)
        Me.ProgressTable.PerformLayout()
        CType(Me.ProgressIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TitleBarPanel.ResumeLayout(False)
        Me.TitleBarPanel.PerformLayout()
        CType(Me.TitleBarIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubtitleBarPanel.ResumeLayout(False)
        Me.SubtitleBarPanel.PerformLayout()
        CType(Me.SubtitleIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PathTable.ResumeLayout(False)
        Me.PathTable.PerformLayout()
        Me.FooterBarPanel.ResumeLayout(False)
        Me.FooterBarPanel.PerformLayout()
        CType(Me.FooterIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterTable.ResumeLayout(False)
        Me.FooterTable.PerformLayout()
        Me.ButtonBarPanel.ResumeLayout(False)
        Me.ButtonBarPanel.PerformLayout()
        CType(Me.ButtonBarIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpTips As System.Windows.Forms.ToolTip
    Public WithEvents GeneralOptionCheck As System.Windows.Forms.CheckBox
    Public WithEvents BrowseButton As System.Windows.Forms.Button
    Public WithEvents PathTextBox As System.Windows.Forms.TextBox
    Public WithEvents ArchiveButton As System.Windows.Forms.Button
    Public WithEvents ExtraOptionCheck As System.Windows.Forms.CheckBox
    Public WithEvents TitleLabel As System.Windows.Forms.Label
    Public WithEvents DeleteSourceCheck As System.Windows.Forms.CheckBox
    Public WithEvents StartButton As System.Windows.Forms.Button
    Public WithEvents TitleBarIcon As System.Windows.Forms.PictureBox
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents CopyButton As System.Windows.Forms.Button
    Public WithEvents FolderLabel As System.Windows.Forms.Label
    Public WithEvents NameTextBox As System.Windows.Forms.TextBox
    Public WithEvents BackupNewButton As System.Windows.Forms.Button
    Public WithEvents MergeButton As System.Windows.Forms.Button
    Public WithEvents NameLabel As System.Windows.Forms.Label
    Public WithEvents SuffixTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HeaderTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ToolbarTitleLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripTitle As System.Windows.Forms.ToolStripLabel
    Friend WithEvents HelpToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContentPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TitleBarPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SubtitleBarPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents SubtitleIcon As System.Windows.Forms.PictureBox
    Friend WithEvents FooterBarPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents FooterIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonBarPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents ButtonBarIcon As System.Windows.Forms.PictureBox
    Friend WithEvents LeftSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusLabelItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RightSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LogoItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents OptionsPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents InfoIcon As System.Windows.Forms.PictureBox
    Public WithEvents LogCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PathTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HeaderTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FooterTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ActionTable As System.Windows.Forms.TableLayoutPanel
    Public WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressMeter As ProgressBarControl
    Public WithEvents ConfirmCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReplaceCheck As System.Windows.Forms.CheckBox
    Friend WithEvents BackupWorker As System.ComponentModel.BackgroundWorker
    Public WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ProgressTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Public WithEvents ProgressIcon As System.Windows.Forms.PictureBox
    Friend WithEvents SkipFoldersCheck As System.Windows.Forms.CheckBox
End Class
