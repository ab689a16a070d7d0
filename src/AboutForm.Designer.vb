<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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

    Public HintToolTip As ToolTip
    Public WithEvents UpdateButton As Button
    Public WithEvents CloseButton As Button
    Public WithEvents VersionLabel As Label
    Public WithEvents DescriptionLabel As Label
    Public WithEvents ErrorLabel As Label
    Public WithEvents LogoPictureBox As PictureBox
    Friend WithEvents BannerPictureBox As PictureBox
    Public WithEvents ContactButton As Button
    Public WithEvents CopyrightLabel As Label
    Friend WithEvents BadgePictureBox As PictureBox
    Friend WithEvents MainLayout As TableLayoutPanel
    Friend WithEvents WebsiteLink As LinkLabel
    Friend WithEvents HeaderPanel As Panel
    Friend WithEvents ButtonPanel As FlowLayoutPanel
    Friend WithEvents DetailsTextBox As RichTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(AboutForm))
        Me.HintToolTip = New ToolTip(Me.components)
        Me.UpdateButton = New Button()
        Me.CloseButton = New Button()
        Me.VersionLabel = New Label()
        Me.DescriptionLabel = New Label()
        Me.ErrorLabel = New Label()
        Me.LogoPictureBox = New PictureBox()
        Me.BannerPictureBox = New PictureBox()
        Me.ContactButton = New Button()
        Me.CopyrightLabel = New Label()
        Me.BadgePictureBox = New PictureBox()
        Me.MainLayout = New TableLayoutPanel()
        Me.ButtonPanel = New FlowLayoutPanel()
        Me.HeaderPanel = New Panel()
        Me.WebsiteLink = New LinkLabel()
        Me.DetailsTextBox = New RichTextBox()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BannerPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BadgePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayout.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateButton
        '
        Me.UpdateButton.AutoSize = True
        Me.UpdateButton.BackColor = Color.LightSlateGray
        Me.UpdateButton.Cursor = Cursors.Default
        Me.UpdateButton.FlatStyle = FlatStyle.Flat
        Me.UpdateButton.Font = New Font(StringDecoder.Decode(-151145641), 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateButton.ForeColor = Color.White
        Me.UpdateButton.Location = New Point(3, 3)
        Me.UpdateButton.Name = StringDecoder.Decode(-151214570)
        Me.UpdateButton.RightToLeft = RightToLeft.No
        Me.UpdateButton.Size = New Size(187, 35)
        Me.UpdateButton.TabIndex = 1
        Me.UpdateButton.Text = StringDecoder.Decode(-151214341)
        Me.UpdateButton.TextImageRelation = TextImageRelation.ImageAboveText
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = AnchorStyles.None
        Me.CloseButton.AutoSize = True
        Me.CloseButton.BackColor = Color.Transparent
        Me.MainLayout.SetColumnSpan(Me.CloseButton, 2)
        Me.CloseButton.Cursor = Cursors.Default
        Me.CloseButton.DialogResult = DialogResult.Cancel
        Me.CloseButton.Font = New Font(StringDecoder.Decode(-151145641), 8.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = SystemColors.ControlText
        Me.CloseButton.Location = New Point(202, 330)
        Me.CloseButton.Margin = New Padding(3, 4, 3, 4)
        Me.CloseButton.Name = StringDecoder.Decode(-151214397)
        Me.CloseButton.RightToLeft = RightToLeft.No
        Me.CloseButton.Size = New Size(118, 35)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = StringDecoder.Decode(-151146421)
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = AnchorStyles.Top
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.BackColor = Color.Transparent
        Me.VersionLabel.Cursor = Cursors.Default
        Me.VersionLabel.Font = New Font(StringDecoder.Decode(-151145641), 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = Color.Black
        Me.VersionLabel.Location = New Point(304, 66)
        Me.VersionLabel.Margin = New Padding(3, 0, 3, 6)
        Me.VersionLabel.Name = StringDecoder.Decode(-151214369)
        Me.VersionLabel.Padding = New Padding(16, 0, 16, 0)
        Me.VersionLabel.RightToLeft = RightToLeft.No
        Me.VersionLabel.Size = New Size(111, 25)
        Me.VersionLabel.TabIndex = 0
        Me.VersionLabel.Text = StringDecoder.Decode(-151165297)
        Me.VersionLabel.TextAlign = ContentAlignment.MiddleCenter
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Anchor = AnchorStyles.None
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = Color.Transparent
        Me.MainLayout.SetColumnSpan(Me.DescriptionLabel, 2)
        Me.DescriptionLabel.Cursor = Cursors.Default
        Me.DescriptionLabel.Font = New Font(StringDecoder.Decode(-151145641), 11.0!, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.ForeColor = SystemColors.ControlText
        Me.DescriptionLabel.Location = New Point(16, 194)
        Me.DescriptionLabel.MaximumSize = New Size(512, 0)
        Me.DescriptionLabel.Name = StringDecoder.Decode(-151214418)
        Me.DescriptionLabel.RightToLeft = RightToLeft.No
        Me.DescriptionLabel.Size = New Size(490, 75)
        Me.DescriptionLabel.TabIndex = 3
        Me.DescriptionLabel.Text = StringDecoder.Decode(-151214414)
        Me.DescriptionLabel.TextAlign = ContentAlignment.TopCenter
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Anchor = AnchorStyles.Top
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.BackColor = Color.Red
        Me.ErrorLabel.Cursor = Cursors.Default
        Me.ErrorLabel.Font = New Font(StringDecoder.Decode(-151145641), 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.ForeColor = Color.White
        Me.ErrorLabel.Location = New Point(274, 155)
        Me.ErrorLabel.Margin = New Padding(3, 0, 3, 6)
        Me.ErrorLabel.Name = StringDecoder.Decode(-151214819)
        Me.ErrorLabel.Padding = New Padding(16, 0, 16, 0)
        Me.ErrorLabel.RightToLeft = RightToLeft.No
        Me.ErrorLabel.Size = New Size(172, 23)
        Me.ErrorLabel.TabIndex = 1
        Me.ErrorLabel.Text = StringDecoder.Decode(-151214615)
        Me.ErrorLabel.TextAlign = ContentAlignment.TopCenter
        Me.ErrorLabel.Visible = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackColor = Color.Transparent
        Me.LogoPictureBox.BackgroundImageLayout = ImageLayout.None
        Me.LogoPictureBox.Image = CType(resources.GetObject(StringDecoder.Decode(-151214596)), Image)
        Me.LogoPictureBox.Location = New Point(3, 3)
        Me.LogoPictureBox.Name = StringDecoder.Decode(-151214655)
        Me.MainLayout.SetRowSpan(Me.LogoPictureBox, 6)
        Me.LogoPictureBox.Size = New Size(191, 188)
        Me.LogoPictureBox.SizeMode = PictureBoxSizeMode.CenterImage
        Me.LogoPictureBox.TabIndex = 12
        Me.LogoPictureBox.TabStop = False
        '
        'BannerPictureBox
        '
        Me.BannerPictureBox.Image = CType(resources.GetObject(StringDecoder.Decode(-151214628)), Image)
        Me.BannerPictureBox.Location = New Point(0, 0)
        Me.BannerPictureBox.Name = StringDecoder.Decode(-151214683)
        Me.BannerPictureBox.Size = New Size(254, 36)
        Me.BannerPictureBox.TabIndex = 13
        Me.BannerPictureBox.TabStop = False
        '
        'ContactButton
        '
        Me.ContactButton.AutoSize = True
        Me.ContactButton.BackColor = Color.LightSlateGray
        Me.ContactButton.Cursor = Cursors.Default
        Me.ContactButton.FlatStyle = FlatStyle.Flat
        Me.ContactButton.Font = New Font(StringDecoder.Decode(-151145641), 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.ContactButton.ForeColor = Color.White
        Me.ContactButton.Location = New Point(196, 3)
        Me.ContactButton.Name = StringDecoder.Decode(-151127296)
        Me.ContactButton.RightToLeft = RightToLeft.No
        Me.ContactButton.Size = New Size(187, 35)
        Me.ContactButton.TabIndex = 2
        Me.ContactButton.Text = StringDecoder.Decode(-151127265)
        Me.ContactButton.TextImageRelation = TextImageRelation.ImageAboveText
        Me.ContactButton.UseVisualStyleBackColor = False
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Anchor = AnchorStyles.Top
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = Color.Transparent
        Me.CopyrightLabel.Cursor = Cursors.Default
        Me.CopyrightLabel.Font = New Font(StringDecoder.Decode(-151145641), 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = Color.Gray
        Me.CopyrightLabel.Location = New Point(211, 97)
        Me.CopyrightLabel.Margin = New Padding(3, 0, 3, 6)
        Me.CopyrightLabel.Name = StringDecoder.Decode(-151214668)
        Me.CopyrightLabel.RightToLeft = RightToLeft.No
        Me.CopyrightLabel.Size = New Size(297, 23)
        Me.CopyrightLabel.TabIndex = 15
        Me.CopyrightLabel.Text = StringDecoder.Decode(-151214718)
        Me.CopyrightLabel.TextAlign = ContentAlignment.TopCenter
        '
        'BadgePictureBox
        '
        Me.BadgePictureBox.BackColor = Color.Transparent
        Me.BadgePictureBox.Image = CType(resources.GetObject(StringDecoder.Decode(-151128707)), Image)
        Me.BadgePictureBox.Location = New Point(193, 30)
        Me.BadgePictureBox.Margin = New Padding(3, 0, 3, 3)
        Me.BadgePictureBox.Name = StringDecoder.Decode(-151128767)
        Me.BadgePictureBox.Size = New Size(61, 27)
        Me.BadgePictureBox.TabIndex = 16
        Me.BadgePictureBox.TabStop = False
        Me.BadgePictureBox.Visible = False
        '
        'MainLayout
        '
        Me.MainLayout.AutoSize = True
        Me.MainLayout.BackColor = Color.Transparent
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.ButtonPanel, 0, 8)
        Me.MainLayout.Controls.Add(Me.HeaderPanel, 1, 0)
        Me.MainLayout.Controls.Add(Me.CloseButton, 0, 9)
        Me.MainLayout.Controls.Add(Me.DescriptionLabel, 0, 6)
        Me.MainLayout.Controls.Add(Me.LogoPictureBox, 0, 0)
        Me.MainLayout.Controls.Add(Me.VersionLabel, 1, 1)
        Me.MainLayout.Controls.Add(Me.CopyrightLabel, 1, 2)
        Me.MainLayout.Controls.Add(Me.WebsiteLink, 1, 3)
        Me.MainLayout.Controls.Add(Me.ErrorLabel, 1, 4)
        Me.MainLayout.Controls.Add(Me.DetailsTextBox, 0, 10)
        Me.MainLayout.Dock = DockStyle.Fill
        Me.MainLayout.Location = New Point(0, 0)
        Me.MainLayout.Name = StringDecoder.Decode(-151145982)
        Me.MainLayout.RowCount = 11
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.RowStyles.Add(New RowStyle())
        Me.MainLayout.Size = New Size(523, 459)
        Me.MainLayout.TabIndex = 18
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Anchor = AnchorStyles.None
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.MainLayout.SetColumnSpan(Me.ButtonPanel, 2)
        Me.ButtonPanel.Controls.Add(Me.UpdateButton)
        Me.ButtonPanel.Controls.Add(Me.ContactButton)
        Me.ButtonPanel.Location = New Point(68, 277)
        Me.ButtonPanel.Margin = New Padding(3, 8, 3, 8)
        Me.ButtonPanel.Name = StringDecoder.Decode(-151146090)
        Me.ButtonPanel.Size = New Size(386, 41)
        Me.ButtonPanel.TabIndex = 20
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Anchor = AnchorStyles.Top
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.Controls.Add(Me.BadgePictureBox)
        Me.HeaderPanel.Controls.Add(Me.BannerPictureBox)
        Me.HeaderPanel.Location = New Point(231, 3)
        Me.HeaderPanel.Name = StringDecoder.Decode(-151181712)
        Me.HeaderPanel.Size = New Size(257, 60)
        Me.HeaderPanel.TabIndex = 19
        '
        'WebsiteLink
        '
        Me.WebsiteLink.Anchor = AnchorStyles.Top
        Me.WebsiteLink.AutoSize = True
        Me.WebsiteLink.Font = New Font(StringDecoder.Decode(-151145641), 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.WebsiteLink.Location = New Point(260, 126)
        Me.WebsiteLink.Margin = New Padding(3, 0, 3, 6)
        Me.WebsiteLink.Name = StringDecoder.Decode(-151214982)
        Me.WebsiteLink.Size = New Size(200, 23)
        Me.WebsiteLink.TabIndex = 18
        Me.WebsiteLink.TabStop = True
        Me.WebsiteLink.Text = StringDecoder.Decode(-151215027)
        '
        'DetailsTextBox
        '
        Me.DetailsTextBox.BackColor = Color.WhiteSmoke
        Me.DetailsTextBox.BorderStyle = BorderStyle.FixedSingle
        Me.MainLayout.SetColumnSpan(Me.DetailsTextBox, 2)
        Me.DetailsTextBox.Dock = DockStyle.Fill
        Me.DetailsTextBox.ForeColor = Color.Black
        Me.DetailsTextBox.Location = New Point(8, 377)
        Me.DetailsTextBox.Margin = New Padding(8)
        Me.DetailsTextBox.Name = StringDecoder.Decode(-151215062)
        Me.DetailsTextBox.ReadOnly = True
        Me.DetailsTextBox.Size = New Size(507, 115)
        Me.DetailsTextBox.TabIndex = 21
        Me.DetailsTextBox.Text = String.Empty
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = Color.White
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New Size(523, 459)
        Me.Controls.Add(Me.MainLayout)
        Me.Cursor = Cursors.Default
        Me.Font = New Font(StringDecoder.Decode(-151145641), 8.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Location = New Point(156, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringDecoder.Decode(-151215044)
        Me.RightToLeft = RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BannerPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BadgePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
