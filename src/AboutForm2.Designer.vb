<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(AboutForm2))
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.LicenseLabel = New System.Windows.Forms.Label()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.WebsiteLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.DisclaimerLabel = New System.Windows.Forms.Label()
        Me.DiskSpaceLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.TopButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.BottomLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.BannerPicture = New System.Windows.Forms.PictureBox()
        Me.SidePicture = New System.Windows.Forms.PictureBox()
        Me.LockPicture = New System.Windows.Forms.PictureBox()
        Me.StampPicture = New System.Windows.Forms.PictureBox()
        Me.SealPicture = New System.Windows.Forms.PictureBox()
        Me.BadgePicture = New System.Windows.Forms.PictureBox()
        Me.ShieldPicture = New System.Windows.Forms.PictureBox()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.ReleaseLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.FooterIcon = New System.Windows.Forms.PictureBox()
        Me.MainLayout.SuspendLayout()
        Me.BottomLayout.SuspendLayout()
        CType(Me.BannerPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SidePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LockPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StampPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SealPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BadgePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShieldPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubtitleLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubtitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubtitleLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SubtitleLabel.Location = New System.Drawing.Point(74, 56)
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabel.Size = New System.Drawing.Size(597, 21)
        Me.SubtitleLabel.TabIndex = 5
        Me.SubtitleLabel.Text = "Please see the Getting Started page of the manual for instructions on how to brow" & _
    "se, edit folder settings and start a search."
        '
        'FooterLabel
        '
        Me.FooterLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.BackColor = System.Drawing.Color.Transparent
        Me.FooterLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FooterLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.FooterLabel.Location = New System.Drawing.Point(74, 196)
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.Size = New System.Drawing.Size(270, 21)
        Me.FooterLabel.TabIndex = 7
        Me.FooterLabel.Text = "Save all plugin files in the plugin folder"
        '
        'LicenseLabel
        '
        Me.LicenseLabel.AutoSize = True
        Me.LicenseLabel.BackColor = System.Drawing.Color.Transparent
        Me.LicenseLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LicenseLabel.Location = New System.Drawing.Point(74, 288)
        Me.LicenseLabel.Name = "LicenseLabel"
        Me.LicenseLabel.Size = New System.Drawing.Size(370, 21)
        Me.LicenseLabel.TabIndex = 14
        Me.LicenseLabel.Text = "Refer to the manual's FAQ pages for DRM issues"
        '
        'ContactLabel
        '
        Me.ContactLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.BackColor = System.Drawing.Color.Transparent
        Me.ContactLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContactLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ContactLabel.Location = New System.Drawing.Point(74, 452)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(459, 21)
        Me.ContactLabel.TabIndex = 15
        Me.ContactLabel.Text = "You will have to create your own backup file before deleting otherwise"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DescriptionLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DescriptionLabel.Location = New System.Drawing.Point(74, 217)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(533, 21)
        Me.DescriptionLabel.TabIndex = 16
        Me.DescriptionLabel.Text = "Save all database files in the database folder (not your Windows system one)"
        '
        'AuthorLabel
        '
        Me.AuthorLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AuthorLabel.AutoSize = True
        Me.AuthorLabel.BackColor = System.Drawing.Color.Transparent
        Me.AuthorLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AuthorLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuthorLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.AuthorLabel.Location = New System.Drawing.Point(74, 150)
        Me.AuthorLabel.Name = "AuthorLabel"
        Me.AuthorLabel.Size = New System.Drawing.Size(305, 21)
        Me.AuthorLabel.TabIndex = 17
        Me.AuthorLabel.Text = "Make the database files writeable"
        '
        'WebsiteLabel
        '
        Me.WebsiteLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.WebsiteLabel.AutoSize = True
        Me.WebsiteLabel.BackColor = System.Drawing.Color.Transparent
        Me.WebsiteLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebsiteLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.WebsiteLabel.Location = New System.Drawing.Point(74, 428)
        Me.WebsiteLabel.Name = "WebsiteLabel"
        Me.WebsiteLabel.Size = New System.Drawing.Size(379, 21)
        Me.WebsiteLabel.TabIndex = 19
        Me.WebsiteLabel.Text = "cleaning will be ""Final"" and irreversible

"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CopyrightLabel.Location = New System.Drawing.Point(74, 337)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(450, 21)
        Me.CopyrightLabel.TabIndex = 20
        Me.CopyrightLabel.Text = "All those others NOT linked to the config file will see their modes"
        '
        'DisclaimerLabel
        '
        Me.DisclaimerLabel.AutoSize = True
        Me.DisclaimerLabel.BackColor = System.Drawing.Color.Transparent
        Me.DisclaimerLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisclaimerLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DisclaimerLabel.Location = New System.Drawing.Point(74, 358)
        Me.DisclaimerLabel.Name = "DisclaimerLabel"
        Me.DisclaimerLabel.Size = New System.Drawing.Size(541, 21)
        Me.DisclaimerLabel.TabIndex = 21
        Me.DisclaimerLabel.Text = "Use the same config file on more than one PC to carry the same configuration"
        '
        'DiskSpaceLabel
        '
        Me.DiskSpaceLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DiskSpaceLabel.AutoSize = True
        Me.DiskSpaceLabel.BackColor = System.Drawing.Color.Transparent
        Me.DiskSpaceLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiskSpaceLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DiskSpaceLabel.Location = New System.Drawing.Point(74, 501)
        Me.DiskSpaceLabel.Name = "DiskSpaceLabel"
        Me.DiskSpaceLabel.Size = New System.Drawing.Size(372, 21)
        Me.DiskSpaceLabel.TabIndex = 22
        Me.DiskSpaceLabel.Text = "Make sure there is enough free space on your hard disk"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CloseButton.AutoSize = True
        Me.BottomLayout.SetColumnSpan(Me.CloseButton, 3)
        Me.CloseButton.Location = New System.Drawing.Point(279, 72)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(158, 46)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "OK"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'TopButton
        '
        Me.TopButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TopButton.AutoSize = True
        Me.TopButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopButton.Image = CType(resources.GetObject("TopButton.Image"), System.Drawing.Image)
        Me.TopButton.Location = New System.Drawing.Point(279, 9)
        Me.TopButton.Name = "TopButton"
        Me.TopButton.Size = New System.Drawing.Size(158, 50)
        Me.TopButton.TabIndex = 0
        Me.TopButton.Text = "Open Configuration"
        Me.TopButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TopButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TopButton.UseVisualStyleBackColor = True
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.BackColor = System.Drawing.Color.Tomato
        Me.MainLayout.SetColumnSpan(Me.HeaderLabel, 2)
        Me.HeaderLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.Location = New System.Drawing.Point(3, 0)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 16)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Padding = New System.Windows.Forms.Padding(5)
        Me.HeaderLabel.Size = New System.Drawing.Size(716, 40)
        Me.HeaderLabel.TabIndex = 32
        Me.HeaderLabel.Text = "DC4 tries to close all media files before deleting/moving. Best practice is to cl" & _
    "ose your music/movie player."
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainLayout
        '
        Me.MainLayout.AutoSize = True
        Me.MainLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainLayout.BackColor = System.Drawing.Color.White
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.Controls.Add(Me.NameLabel, 1, 2)
        Me.MainLayout.Controls.Add(Me.BottomLayout, 1, 14)
        Me.MainLayout.Controls.Add(Me.LockPicture, 0, 4)
        Me.MainLayout.Controls.Add(Me.StampPicture, 0, 10)
        Me.MainLayout.Controls.Add(Me.SealPicture, 0, 8)
        Me.MainLayout.Controls.Add(Me.BadgePicture, 0, 6)
        Me.MainLayout.Controls.Add(Me.ShieldPicture, 0, 3)
        Me.MainLayout.Controls.Add(Me.DiskSpaceLabel, 1, 13)
        Me.MainLayout.Controls.Add(Me.HeaderLabel, 0, 0)
        Me.MainLayout.Controls.Add(Me.ContactLabel, 1, 12)
        Me.MainLayout.Controls.Add(Me.WebsiteLabel, 1, 11)
        Me.MainLayout.Controls.Add(Me.DisclaimerLabel, 1, 9)
        Me.MainLayout.Controls.Add(Me.SubtitleLabel, 1, 1)
        Me.MainLayout.Controls.Add(Me.CopyrightLabel, 1, 8)
        Me.MainLayout.Controls.Add(Me.LogoPicture, 0, 1)
        Me.MainLayout.Controls.Add(Me.AuthorLabel, 1, 3)
        Me.MainLayout.Controls.Add(Me.FooterLabel, 1, 4)
        Me.MainLayout.Controls.Add(Me.DescriptionLabel, 1, 5)
        Me.MainLayout.Controls.Add(Me.LicenseLabel, 1, 7)
        Me.MainLayout.Controls.Add(Me.ReleaseLabel, 1, 10)
        Me.MainLayout.Controls.Add(Me.VersionLabel, 1, 6)
        Me.MainLayout.Controls.Add(Me.FooterIcon, 0, 13)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(8, 8)
        Me.MainLayout.Name = "MainLayout"
        Me.MainLayout.RowCount = 16
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayout.Size = New System.Drawing.Size(686, 745)
        Me.MainLayout.TabIndex = 36
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NameLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.NameLabel.Location = New System.Drawing.Point(74, 77)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(405, 21)
        Me.NameLabel.TabIndex = 36
        Me.NameLabel.Text = "Run Duplicate Cleaner 4 AS ADMIN to use Recycle Bin"
        '
        'BottomLayout
        '
        Me.BottomLayout.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BottomLayout.AutoSize = True
        Me.BottomLayout.ColumnCount = 3
        Me.MainLayout.SetColumnSpan(Me.BottomLayout, 2)
        Me.BottomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BottomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BottomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BottomLayout.Controls.Add(Me.BannerPicture, 0, 0)
        Me.BottomLayout.Controls.Add(Me.TopButton, 1, 0)
        Me.BottomLayout.Controls.Add(Me.SidePicture, 2, 0)
        Me.BottomLayout.Controls.Add(Me.CloseButton, 0, 1)
        Me.BottomLayout.Location = New System.Drawing.Point(3, 550)
        Me.BottomLayout.Name = "BottomLayout"
        Me.BottomLayout.RowCount = 2
        Me.BottomLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BottomLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BottomLayout.Size = New System.Drawing.Size(716, 121)
        Me.BottomLayout.TabIndex = 37
        '
        'BannerPicture
        '
        Me.BannerPicture.AccessibleDescription = StringDecoder.Decode(-151215490)
        Me.BannerPicture.AccessibleName = String.Empty
        Me.BannerPicture.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BannerPicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BannerPicture.Image = CType(resources.GetObject("BannerPicture.Image"), System.Drawing.Image)
        Me.BannerPicture.Location = New System.Drawing.Point(63, 4)
        Me.BannerPicture.Margin = New System.Windows.Forms.Padding(63, 3, 3, 3)
        Me.BannerPicture.Name = "BannerPicture"
        Me.BannerPicture.Size = New System.Drawing.Size(210, 60)
        Me.BannerPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BannerPicture.TabIndex = 41
        Me.BannerPicture.TabStop = False
        '
        'SidePicture
        '
        Me.SidePicture.AccessibleDescription = StringDecoder.Decode(-151215490)
        Me.SidePicture.AccessibleName = String.Empty
        Me.SidePicture.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SidePicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SidePicture.Image = CType(resources.GetObject("SidePicture.Image"), System.Drawing.Image)
        Me.SidePicture.Location = New System.Drawing.Point(443, 3)
        Me.SidePicture.Name = "SidePicture"
        Me.SidePicture.Size = New System.Drawing.Size(270, 63)
        Me.SidePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SidePicture.TabIndex = 2
        Me.SidePicture.TabStop = False
        '
        'LockPicture
        '
        Me.LockPicture.Image = CType(resources.GetObject("LockPicture.Image"), System.Drawing.Image)
        Me.LockPicture.Location = New System.Drawing.Point(3, 199)
        Me.LockPicture.Name = "LockPicture"
        Me.MainLayout.SetRowSpan(Me.LockPicture, 2)
        Me.LockPicture.Size = New System.Drawing.Size(64, 65)
        Me.LockPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LockPicture.TabIndex = 38
        Me.LockPicture.TabStop = False
        '
        'StampPicture
        '
        Me.StampPicture.Image = CType(resources.GetObject("StampPicture.Image"), System.Drawing.Image)
        Me.StampPicture.Location = New System.Drawing.Point(3, 410)
        Me.StampPicture.Name = "StampPicture"
        Me.MainLayout.SetRowSpan(Me.StampPicture, 3)
        Me.StampPicture.Size = New System.Drawing.Size(64, 64)
        Me.StampPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.StampPicture.TabIndex = 38
        Me.StampPicture.TabStop = False
        '
        'SealPicture
        '
        Me.SealPicture.Image = CType(resources.GetObject("SealPicture.Image"), System.Drawing.Image)
        Me.SealPicture.Location = New System.Drawing.Point(3, 340)
        Me.SealPicture.Name = "SealPicture"
        Me.MainLayout.SetRowSpan(Me.SealPicture, 2)
        Me.SealPicture.Size = New System.Drawing.Size(65, 64)
        Me.SealPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SealPicture.TabIndex = 38
        Me.SealPicture.TabStop = False
        '
        'BadgePicture
        '
        Me.BadgePicture.Image = CType(resources.GetObject("BadgePicture.Image"), System.Drawing.Image)
        Me.BadgePicture.Location = New System.Drawing.Point(3, 270)
        Me.BadgePicture.Name = "BadgePicture"
        Me.MainLayout.SetRowSpan(Me.BadgePicture, 2)
        Me.BadgePicture.Size = New System.Drawing.Size(64, 64)
        Me.BadgePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BadgePicture.TabIndex = 39
        Me.BadgePicture.TabStop = False
        '
        'ShieldPicture
        '
        Me.ShieldPicture.Image = CType(resources.GetObject("ShieldPicture.Image"), System.Drawing.Image)
        Me.ShieldPicture.Location = New System.Drawing.Point(3, 129)
        Me.ShieldPicture.Name = "ShieldPicture"
        Me.ShieldPicture.Size = New System.Drawing.Size(64, 64)
        Me.ShieldPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ShieldPicture.TabIndex = 38
        Me.ShieldPicture.TabStop = False
        '
        'LogoPicture
        '
        Me.LogoPicture.Image = CType(resources.GetObject("LogoPicture.Image"), System.Drawing.Image)
        Me.LogoPicture.Location = New System.Drawing.Point(3, 59)
        Me.LogoPicture.Name = "LogoPicture"
        Me.MainLayout.SetRowSpan(Me.LogoPicture, 2)
        Me.LogoPicture.Size = New System.Drawing.Size(64, 64)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogoPicture.TabIndex = 33
        Me.LogoPicture.TabStop = False
        '
        'ReleaseLabel
        '
        Me.ReleaseLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReleaseLabel.AutoSize = True
        Me.ReleaseLabel.BackColor = System.Drawing.Color.Transparent
        Me.ReleaseLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ReleaseLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReleaseLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ReleaseLabel.Location = New System.Drawing.Point(74, 407)
        Me.ReleaseLabel.Name = "ReleaseLabel"
        Me.ReleaseLabel.Size = New System.Drawing.Size(511, 21)
        Me.ReleaseLabel.TabIndex = 39
        Me.ReleaseLabel.Text = "Invite Colleagues or Friends to share your PC using the manual's Sharing page"
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.VersionLabel.Location = New System.Drawing.Point(74, 267)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(243, 21)
        Me.VersionLabel.TabIndex = 40
        Me.VersionLabel.Text = "Avoid Accidental Deletion"
        '
        'FooterIcon
        '
        Me.FooterIcon.Image = CType(resources.GetObject("FooterIcon.Image"), System.Drawing.Image)
        Me.FooterIcon.Location = New System.Drawing.Point(3, 480)
        Me.FooterIcon.Name = "FooterIcon"
        Me.FooterIcon.Size = New System.Drawing.Size(64, 64)
        Me.FooterIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.FooterIcon.TabIndex = 37
        Me.FooterIcon.TabStop = False
        '
        'AboutForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(702, 761)
        Me.Controls.Add(Me.MainLayout)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm2"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Getting Started"
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.BottomLayout.ResumeLayout(False)
        Me.BottomLayout.PerformLayout()
        CType(Me.BannerPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SidePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LockPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StampPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SealPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BadgePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShieldPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLabel As System.Windows.Forms.Label
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents WebsiteLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents DisclaimerLabel As System.Windows.Forms.Label
    Friend WithEvents DiskSpaceLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents TopButton As System.Windows.Forms.Button
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents FooterIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ShieldPicture As System.Windows.Forms.PictureBox
    Friend WithEvents LockPicture As System.Windows.Forms.PictureBox
    Friend WithEvents BottomLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BadgePicture As System.Windows.Forms.PictureBox
    Friend WithEvents ReleaseLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents StampPicture As System.Windows.Forms.PictureBox
    Friend WithEvents SealPicture As System.Windows.Forms.PictureBox
    Friend WithEvents BannerPicture As System.Windows.Forms.PictureBox
    Friend WithEvents SidePicture As System.Windows.Forms.PictureBox
End Class
