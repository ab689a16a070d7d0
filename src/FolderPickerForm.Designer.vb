<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderPickerForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(FolderPickerForm))
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.FolderPicture = New System.Windows.Forms.PictureBox()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.ApplyLabel = New System.Windows.Forms.Label()
        Me.ModeCheckBox = New System.Windows.Forms.CheckBox()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.ApplyPicture = New System.Windows.Forms.PictureBox()
        Me.RecursiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.FlattenCheckBox = New System.Windows.Forms.CheckBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PathComboBox = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContentPanel.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        CType(Me.FolderPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplyPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoSize = True
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.LayoutPanel)
        Me.ContentPanel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentPanel.Location = New System.Drawing.Point(3, 8)
        Me.ContentPanel.Name = StringDecoder.Decode(-151181712)
        Me.ContentPanel.Size = New System.Drawing.Size(628, 296)
        Me.ContentPanel.TabIndex = 0
        '
        'LayoutPanel
        '
        Me.LayoutPanel.AutoSize = True
        Me.LayoutPanel.ColumnCount = 6
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.Controls.Add(Me.ApplyButton, 2, 9)
        Me.LayoutPanel.Controls.Add(Me.FolderPicture, 0, 5)
        Me.LayoutPanel.Controls.Add(Me.HelpButton, 5, 3)
        Me.LayoutPanel.Controls.Add(Me.ApplyLabel, 2, 8)
        Me.LayoutPanel.Controls.Add(Me.ModeCheckBox, 0, 3)
        Me.LayoutPanel.Controls.Add(Me.PathLabel, 2, 5)
        Me.LayoutPanel.Controls.Add(Me.RunButton, 2, 6)
        Me.LayoutPanel.Controls.Add(Me.BrowseButton, 4, 1)
        Me.LayoutPanel.Controls.Add(Me.SelectButton, 5, 1)
        Me.LayoutPanel.Controls.Add(Me.ApplyPicture, 0, 8)
        Me.LayoutPanel.Controls.Add(Me.RecursiveCheckBox, 3, 6)
        Me.LayoutPanel.Controls.Add(Me.FlattenCheckBox, 3, 9)
        Me.LayoutPanel.Controls.Add(Me.TitleLabel, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.PathComboBox, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.CloseButton, 3, 11)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.LayoutPanel.Name = StringDecoder.Decode(-151145982)
        Me.LayoutPanel.RowCount = 12
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.Size = New System.Drawing.Size(626, 294)
        Me.LayoutPanel.TabIndex = 51
        '
        'ApplyButton
        '
        Me.ApplyButton.AutoSize = True
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyButton.Location = New System.Drawing.Point(87, 207)
        Me.ApplyButton.Name = StringDecoder.Decode(-151173982)
        Me.ApplyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyButton.Size = New System.Drawing.Size(128, 29)
        Me.ApplyButton.TabIndex = 5
        Me.ApplyButton.Text = StringDecoder.Decode(-151153131)
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'FolderPicture
        '
        Me.FolderPicture.Image = CType(resources.GetObject(StringDecoder.Decode(-151132249)), System.Drawing.Image)
        Me.FolderPicture.Location = New System.Drawing.Point(3, 109)
        Me.FolderPicture.Name = StringDecoder.Decode(-151132273)
        Me.LayoutPanel.SetRowSpan(Me.FolderPicture, 3)
        Me.FolderPicture.Size = New System.Drawing.Size(48, 48)
        Me.FolderPicture.TabIndex = 49
        Me.FolderPicture.TabStop = False
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = ImageResources.Image075
        Me.HelpButton.Location = New System.Drawing.Point(591, 60)
        Me.HelpButton.Name = StringDecoder.Decode(-151191292)
        Me.LayoutPanel.SetRowSpan(Me.HelpButton, 2)
        Me.HelpButton.Size = New System.Drawing.Size(32, 32)
        Me.HelpButton.TabIndex = 1
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'ApplyLabel
        '
        Me.ApplyLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ApplyLabel.AutoSize = True
        Me.ApplyLabel.BackColor = System.Drawing.Color.Transparent
        Me.LayoutPanel.SetColumnSpan(Me.ApplyLabel, 2)
        Me.ApplyLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplyLabel.ForeColor = System.Drawing.Color.Black
        Me.ApplyLabel.Location = New System.Drawing.Point(87, 185)
        Me.ApplyLabel.Name = StringDecoder.Decode(-151174005)
        Me.ApplyLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyLabel.Size = New System.Drawing.Size(390, 19)
        Me.ApplyLabel.TabIndex = 50
        Me.ApplyLabel.Text = StringDecoder.Decode(-151173997)
        '
        'ModeCheckBox
        '
        Me.ModeCheckBox.AutoSize = True
        Me.ModeCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ModeCheckBox.Checked = True
        Me.ModeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LayoutPanel.SetColumnSpan(Me.ModeCheckBox, 4)
        Me.ModeCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ModeCheckBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeCheckBox.ForeColor = System.Drawing.Color.Black
        Me.ModeCheckBox.Location = New System.Drawing.Point(3, 60)
        Me.ModeCheckBox.Name = StringDecoder.Decode(-151172267)
        Me.ModeCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ModeCheckBox.Size = New System.Drawing.Size(217, 23)
        Me.ModeCheckBox.TabIndex = 3
        Me.ModeCheckBox.Text = StringDecoder.Decode(-151172315)
        Me.ModeCheckBox.UseVisualStyleBackColor = False
        '
        'PathLabel
        '
        Me.PathLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PathLabel.AutoSize = True
        Me.PathLabel.BackColor = System.Drawing.Color.Transparent
        Me.LayoutPanel.SetColumnSpan(Me.PathLabel, 2)
        Me.PathLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PathLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathLabel.ForeColor = System.Drawing.Color.Black
        Me.PathLabel.Location = New System.Drawing.Point(87, 106)
        Me.PathLabel.Name = StringDecoder.Decode(-151172325)
        Me.PathLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathLabel.Size = New System.Drawing.Size(334, 19)
        Me.PathLabel.TabIndex = 45
        Me.PathLabel.Text = StringDecoder.Decode(-151172123)
        '
        'RunButton
        '
        Me.RunButton.AutoSize = True
        Me.RunButton.BackColor = System.Drawing.SystemColors.Control
        Me.RunButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RunButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RunButton.Location = New System.Drawing.Point(87, 128)
        Me.RunButton.Name = StringDecoder.Decode(-151172177)
        Me.RunButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RunButton.Size = New System.Drawing.Size(128, 29)
        Me.RunButton.TabIndex = 4
        Me.RunButton.Text = StringDecoder.Decode(-151153131)
        Me.RunButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.AccessibleName = StringDecoder.Decode(-151129469)
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.BackColor = System.Drawing.Color.Transparent
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton.Image = ImageResources.Image052
        Me.BrowseButton.Location = New System.Drawing.Point(553, 22)
        Me.BrowseButton.Name = StringDecoder.Decode(-151129410)
        Me.BrowseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseButton.Size = New System.Drawing.Size(32, 32)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'SelectButton
        '
        Me.SelectButton.AccessibleName = StringDecoder.Decode(-151172175)
        Me.SelectButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton.BackColor = System.Drawing.Color.Transparent
        Me.SelectButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectButton.Image = CType(resources.GetObject(StringDecoder.Decode(-151172510)), System.Drawing.Image)
        Me.SelectButton.Location = New System.Drawing.Point(591, 22)
        Me.SelectButton.Name = StringDecoder.Decode(-151172532)
        Me.SelectButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelectButton.Size = New System.Drawing.Size(32, 32)
        Me.SelectButton.TabIndex = 2
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'ApplyPicture
        '
        Me.ApplyPicture.Image = CType(resources.GetObject(StringDecoder.Decode(-151191101)), System.Drawing.Image)
        Me.ApplyPicture.Location = New System.Drawing.Point(3, 188)
        Me.ApplyPicture.Name = StringDecoder.Decode(-151141162)
        Me.LayoutPanel.SetRowSpan(Me.ApplyPicture, 3)
        Me.ApplyPicture.Size = New System.Drawing.Size(48, 48)
        Me.ApplyPicture.TabIndex = 51
        Me.ApplyPicture.TabStop = False
        '
        'RecursiveCheckBox
        '
        Me.RecursiveCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RecursiveCheckBox.AutoSize = True
        Me.RecursiveCheckBox.Checked = True
        Me.RecursiveCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LayoutPanel.SetColumnSpan(Me.RecursiveCheckBox, 3)
        Me.RecursiveCheckBox.ForeColor = System.Drawing.Color.Black
        Me.RecursiveCheckBox.Location = New System.Drawing.Point(221, 131)
        Me.RecursiveCheckBox.Name = StringDecoder.Decode(-151172528)
        Me.RecursiveCheckBox.Size = New System.Drawing.Size(278, 23)
        Me.RecursiveCheckBox.TabIndex = 52
        Me.RecursiveCheckBox.Text = StringDecoder.Decode(-151172574)
        Me.RecursiveCheckBox.UseVisualStyleBackColor = True
        '
        'FlattenCheckBox
        '
        Me.FlattenCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FlattenCheckBox.AutoSize = True
        Me.FlattenCheckBox.Checked = True
        Me.FlattenCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LayoutPanel.SetColumnSpan(Me.FlattenCheckBox, 3)
        Me.FlattenCheckBox.ForeColor = System.Drawing.Color.Black
        Me.FlattenCheckBox.Location = New System.Drawing.Point(221, 210)
        Me.FlattenCheckBox.Name = StringDecoder.Decode(-151172587)
        Me.FlattenCheckBox.Size = New System.Drawing.Size(262, 23)
        Me.FlattenCheckBox.TabIndex = 53
        Me.FlattenCheckBox.Text = StringDecoder.Decode(-151172354)
        Me.FlattenCheckBox.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.AutoSize = True
        Me.LayoutPanel.SetColumnSpan(Me.TitleLabel, 4)
        Me.TitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Black
        Me.TitleLabel.Location = New System.Drawing.Point(3, 0)
        Me.TitleLabel.Name = StringDecoder.Decode(-151172438)
        Me.TitleLabel.Size = New System.Drawing.Size(93, 19)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = StringDecoder.Decode(-151172422)
        '
        'PathComboBox
        '
        Me.PathComboBox.AccessibleName = StringDecoder.Decode(-151172422)
        Me.PathComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutPanel.SetColumnSpan(Me.PathComboBox, 4)
        Me.PathComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.PathComboBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PathComboBox.Location = New System.Drawing.Point(3, 24)
        Me.PathComboBox.Name = StringDecoder.Decode(-151172468)
        Me.PathComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathComboBox.Size = New System.Drawing.Size(544, 25)
        Me.PathComboBox.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CloseButton.AutoSize = True
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutPanel.SetColumnSpan(Me.CloseButton, 3)
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(249, 262)
        Me.CloseButton.Name = StringDecoder.Decode(-151172464)
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(128, 29)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = StringDecoder.Decode(-151152700)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'FolderPickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(637, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.ContentPanel)
        Me.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimumSize = New System.Drawing.Size(616, 318)
        Me.Name = StringDecoder.Decode(-151172767)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringDecoder.Decode(-151172749)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        CType(Me.FolderPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplyPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Public WithEvents BrowseButton As System.Windows.Forms.Button
    Public WithEvents ModeCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents RunButton As System.Windows.Forms.Button
    Public WithEvents PathComboBox As System.Windows.Forms.ComboBox
    Public WithEvents PathLabel As System.Windows.Forms.Label
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderPicture As System.Windows.Forms.PictureBox
    Public WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents ApplyButton As System.Windows.Forms.Button
    Public WithEvents ApplyLabel As System.Windows.Forms.Label
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ApplyPicture As System.Windows.Forms.PictureBox
    Friend WithEvents RecursiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FlattenCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HelpButton As System.Windows.Forms.Button
End Class
