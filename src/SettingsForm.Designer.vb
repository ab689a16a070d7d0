<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        Try
            If e AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(e)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DurationLabel = New System.Windows.Forms.Label()
        Me.DelayLabel = New System.Windows.Forms.Label()
        Me.ThresholdLabel = New System.Windows.Forms.Label()
        Me.DurationUpDown = New System.Windows.Forms.NumericUpDown()
        Me.DelayUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ThresholdUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.DismissButton = New System.Windows.Forms.Button()
        Me.UseDefaultDurationCheckBox = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.HeaderPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.MainLayout.SuspendLayout()
        CType(Me.DurationUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelayUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThresholdUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainLayout
        '
        Me.MainLayout.AutoSize = True
        Me.MainLayout.ColumnCount = 2
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.Controls.Add(Me.DurationLabel, 0, 2)
        Me.MainLayout.Controls.Add(Me.DelayLabel, 0, 5)
        Me.MainLayout.Controls.Add(Me.ThresholdLabel, 0, 7)
        Me.MainLayout.Controls.Add(Me.DurationUpDown, 1, 2)
        Me.MainLayout.Controls.Add(Me.DelayUpDown, 1, 5)
        Me.MainLayout.Controls.Add(Me.ThresholdUpDown, 1, 7)
        Me.MainLayout.Controls.Add(Me.ButtonPanel, 0, 10)
        Me.MainLayout.Controls.Add(Me.UseDefaultDurationCheckBox, 1, 3)
        Me.MainLayout.Controls.Add(Me.OptionCheckBox, 1, 9)
        Me.MainLayout.Controls.Add(Me.HeaderPanel, 0, 0)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainLayout.Location = New System.Drawing.Point(0, 0)
        Me.MainLayout.Name = StringDecoder.Decode(-151145982)
        Me.MainLayout.RowCount = 11
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.Size = New System.Drawing.Size(361, 293)
        Me.MainLayout.TabIndex = 0
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Location = New System.Drawing.Point(4, 4)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4)
        Me.TitleLabel.Name = StringDecoder.Decode(-151145750)
        Me.TitleLabel.Padding = New System.Windows.Forms.Padding(4)
        Me.TitleLabel.Size = New System.Drawing.Size(207, 33)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = StringDecoder.Decode(-151145733)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DurationLabel
        '
        Me.DurationLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DurationLabel.AutoSize = True
        Me.DurationLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DurationLabel.Location = New System.Drawing.Point(3, 73)
        Me.DurationLabel.Margin = New System.Windows.Forms.Padding(3, 4, 4, 4)
        Me.DurationLabel.Name = StringDecoder.Decode(-151145788)
        Me.DurationLabel.Size = New System.Drawing.Size(216, 15)
        Me.DurationLabel.TabIndex = 0
        Me.DurationLabel.Text = StringDecoder.Decode(-151145770)
        Me.DurationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DelayLabel
        '
        Me.DelayLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DelayLabel.AutoSize = True
        Me.DelayLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DelayLabel.Location = New System.Drawing.Point(24, 139)
        Me.DelayLabel.Margin = New System.Windows.Forms.Padding(3, 4, 4, 4)
        Me.DelayLabel.Name = StringDecoder.Decode(-151145850)
        Me.DelayLabel.Size = New System.Drawing.Size(195, 15)
        Me.DelayLabel.TabIndex = 1
        Me.DelayLabel.Text = StringDecoder.Decode(-151146135)
        Me.DelayLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ThresholdLabel
        '
        Me.ThresholdLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ThresholdLabel.AutoSize = True
        Me.ThresholdLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThresholdLabel.Location = New System.Drawing.Point(125, 179)
        Me.ThresholdLabel.Margin = New System.Windows.Forms.Padding(3, 4, 4, 4)
        Me.ThresholdLabel.Name = StringDecoder.Decode(-151146171)
        Me.ThresholdLabel.Size = New System.Drawing.Size(94, 15)
        Me.ThresholdLabel.TabIndex = 3
        Me.ThresholdLabel.Text = StringDecoder.Decode(-151146200)
        '
        'DurationUpDown
        '
        Me.DurationUpDown.AccessibleDescription = StringDecoder.Decode(-151146178)
        Me.DurationUpDown.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DurationUpDown.Location = New System.Drawing.Point(226, 69)
        Me.DurationUpDown.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.DurationUpDown.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.DurationUpDown.Name = StringDecoder.Decode(-151146007)
        Me.DurationUpDown.Size = New System.Drawing.Size(97, 23)
        Me.DurationUpDown.TabIndex = 0
        Me.DurationUpDown.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'DelayUpDown
        '
        Me.DelayUpDown.AccessibleDescription = StringDecoder.Decode(-151145989)
        Me.DelayUpDown.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DelayUpDown.Location = New System.Drawing.Point(226, 135)
        Me.DelayUpDown.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.DelayUpDown.Name = StringDecoder.Decode(-151146030)
        Me.DelayUpDown.Size = New System.Drawing.Size(97, 23)
        Me.DelayUpDown.TabIndex = 2
        Me.DelayUpDown.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'ThresholdUpDown
        '
        Me.ThresholdUpDown.AccessibleDescription = StringDecoder.Decode(-151146074)
        Me.ThresholdUpDown.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThresholdUpDown.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ThresholdUpDown.Location = New System.Drawing.Point(226, 175)
        Me.ThresholdUpDown.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ThresholdUpDown.Name = StringDecoder.Decode(-151146098)
        Me.ThresholdUpDown.Size = New System.Drawing.Size(97, 23)
        Me.ThresholdUpDown.TabIndex = 3
        Me.ThresholdUpDown.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainLayout.SetColumnSpan(Me.ButtonPanel, 2)
        Me.ButtonPanel.Controls.Add(Me.OkButton)
        Me.ButtonPanel.Controls.Add(Me.DismissButton)
        Me.ButtonPanel.Location = New System.Drawing.Point(68, 249)
        Me.ButtonPanel.Name = StringDecoder.Decode(-151146090)
        Me.ButtonPanel.Size = New System.Drawing.Size(224, 33)
        Me.ButtonPanel.TabIndex = 8
        '
        'OkButton
        '
        Me.OkButton.AutoSize = True
        Me.OkButton.Location = New System.Drawing.Point(3, 3)
        Me.OkButton.Name = StringDecoder.Decode(-151146369)
        Me.OkButton.Size = New System.Drawing.Size(106, 27)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = StringDecoder.Decode(-151146421)
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'DismissButton
        '
        Me.DismissButton.AutoSize = True
        Me.DismissButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.DismissButton.Location = New System.Drawing.Point(115, 3)
        Me.DismissButton.Name = StringDecoder.Decode(-151146430)
        Me.DismissButton.Size = New System.Drawing.Size(106, 27)
        Me.DismissButton.TabIndex = 1
        Me.DismissButton.Text = StringDecoder.Decode(-151146414)
        Me.DismissButton.UseVisualStyleBackColor = True
        '
        'UseDefaultDurationCheckBox
        '
        Me.UseDefaultDurationCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UseDefaultDurationCheckBox.AutoSize = True
        Me.UseDefaultDurationCheckBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseDefaultDurationCheckBox.Location = New System.Drawing.Point(226, 98)
        Me.UseDefaultDurationCheckBox.Name = StringDecoder.Decode(-151146463)
        Me.UseDefaultDurationCheckBox.Size = New System.Drawing.Size(117, 19)
        Me.UseDefaultDurationCheckBox.TabIndex = 1
        Me.UseDefaultDurationCheckBox.Text = StringDecoder.Decode(-151146446)
        Me.UseDefaultDurationCheckBox.UseVisualStyleBackColor = True
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionCheckBox.Location = New System.Drawing.Point(226, 217)
        Me.OptionCheckBox.Name = StringDecoder.Decode(-151146470)
        Me.OptionCheckBox.Size = New System.Drawing.Size(85, 19)
        Me.OptionCheckBox.TabIndex = 4
        Me.OptionCheckBox.Text = StringDecoder.Decode(-151146257)
        Me.OptionCheckBox.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.AutoSize = True
        Me.HeaderPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.MainLayout.SetColumnSpan(Me.HeaderPanel, 2)
        Me.HeaderPanel.Controls.Add(Me.TitleLabel)
        Me.HeaderPanel.Controls.Add(Me.HelpButton)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderPanel.Location = New System.Drawing.Point(3, 3)
        Me.HeaderPanel.Name = StringDecoder.Decode(-151146242)
        Me.HeaderPanel.Size = New System.Drawing.Size(355, 41)
        Me.HeaderPanel.TabIndex = 9
        '
        'HelpButton
        '
        Me.HelpButton.AccessibleDescription = StringDecoder.Decode(-151146290)
        Me.HelpButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(ImageResources.Image075(), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(218, 4)
        Me.HelpButton.Name = StringDecoder.Decode(-151146277)
        Me.HelpButton.Size = New System.Drawing.Size(43, 32)
        Me.HelpButton.TabIndex = 3
        Me.HelpButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.DismissButton
        Me.ClientSize = New System.Drawing.Size(361, 293)
        Me.Controls.Add(Me.MainLayout)
        Me.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringDecoder.Decode(-151146282)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        CType(Me.DurationUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelayUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThresholdUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainLayout As TableLayoutPanel
    Friend WithEvents TitleLabel As Label
    Friend WithEvents DurationLabel As Label
    Friend WithEvents DelayLabel As Label
    Friend WithEvents ThresholdLabel As Label
    Friend WithEvents DurationUpDown As NumericUpDown
    Friend WithEvents DelayUpDown As NumericUpDown
    Friend WithEvents ThresholdUpDown As NumericUpDown
    Friend WithEvents ButtonPanel As FlowLayoutPanel
    Friend WithEvents OkButton As Button
    Friend WithEvents DismissButton As Button
    Friend WithEvents UseDefaultDurationCheckBox As CheckBox
    Friend WithEvents OptionCheckBox As CheckBox
    Friend WithEvents HeaderPanel As FlowLayoutPanel
    Friend WithEvents HelpButton As Button
End Class
