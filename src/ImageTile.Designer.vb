<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageTile
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(ImageTile))
        Me.ThumbnailBox = New System.Windows.Forms.PictureBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.SelectBox = New System.Windows.Forms.CheckBox()
        Me.BadgePanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.FormatLabel = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.IconBox = New System.Windows.Forms.PictureBox()
        Me.CountLabel = New System.Windows.Forms.Label()
        CType(Me.ThumbnailBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BadgePanel.SuspendLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ThumbnailBox
        '
        Me.ThumbnailBox.BackColor = System.Drawing.Color.White
        Me.ThumbnailBox.Location = New System.Drawing.Point(3, 2)
        Me.ThumbnailBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ThumbnailBox.Name = "PictureBox1"
        Me.ThumbnailBox.Size = New System.Drawing.Size(171, 158)
        Me.ThumbnailBox.TabIndex = 0
        Me.ThumbnailBox.TabStop = False
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.InfoLabel.Location = New System.Drawing.Point(84, 0)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLabel.Name = "Label1"
        Me.InfoLabel.Size = New System.Drawing.Size(16, 17)
        Me.InfoLabel.TabIndex = 1
        Me.InfoLabel.Text = "5"
        Me.InfoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelectBox
        '
        Me.SelectBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SelectBox.AutoSize = True
        Me.SelectBox.BackColor = System.Drawing.Color.SteelBlue
        Me.SelectBox.ForeColor = System.Drawing.Color.White
        Me.SelectBox.Location = New System.Drawing.Point(4, 137)
        Me.SelectBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectBox.Name = "CheckBox1"
        Me.SelectBox.Size = New System.Drawing.Size(61, 21)
        Me.SelectBox.TabIndex = 0
        Me.SelectBox.Text = "Select"
        Me.SelectBox.UseVisualStyleBackColor = False
        Me.SelectBox.Visible = False
        '
        'BadgePanel
        '
        Me.BadgePanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BadgePanel.AutoSize = True
        Me.BadgePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BadgePanel.BackColor = System.Drawing.Color.White
        Me.BadgePanel.Controls.Add(Me.InfoLabel)
        Me.BadgePanel.Controls.Add(Me.FormatLabel)
        Me.BadgePanel.Controls.Add(Me.CountLabel)
        Me.BadgePanel.Controls.Add(Me.ErrorLabel)
        Me.BadgePanel.Controls.Add(Me.IconBox)
        Me.BadgePanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.BadgePanel.Location = New System.Drawing.Point(80, 2)
        Me.BadgePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.BadgePanel.Name = "FlowLayoutPanel1"
        Me.BadgePanel.Size = New System.Drawing.Size(100, 17)
        Me.BadgePanel.TabIndex = 12
        Me.BadgePanel.Visible = False
        '
        'FormatLabel
        '
        Me.FormatLabel.AutoSize = True
        Me.FormatLabel.BackColor = System.Drawing.Color.Orange
        Me.FormatLabel.ForeColor = System.Drawing.Color.Black
        Me.FormatLabel.Location = New System.Drawing.Point(53, 0)
        Me.FormatLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FormatLabel.Name = "Label2"
        Me.FormatLabel.Size = New System.Drawing.Size(31, 17)
        Me.FormatLabel.TabIndex = 10
        Me.FormatLabel.Text = "4"
        Me.FormatLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.BackColor = System.Drawing.Color.DarkRed
        Me.ErrorLabel.ForeColor = System.Drawing.Color.White
        Me.ErrorLabel.Location = New System.Drawing.Point(18, 0)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ErrorLabel.Name = "Label3"
        Me.ErrorLabel.Size = New System.Drawing.Size(17, 17)
        Me.ErrorLabel.TabIndex = 11
        Me.ErrorLabel.Text = "6"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IconBox
        '
        Me.IconBox.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.IconBox.Location = New System.Drawing.Point(1, 1)
        Me.IconBox.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.IconBox.Name = "PictureBox2"
        Me.IconBox.Size = New System.Drawing.Size(16, 15)
        Me.IconBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IconBox.TabIndex = 12
        Me.IconBox.TabStop = False
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.BackColor = System.Drawing.Color.Black
        Me.CountLabel.ForeColor = System.Drawing.Color.White
        Me.CountLabel.Location = New System.Drawing.Point(35, 0)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = "Label4"
        Me.CountLabel.Size = New System.Drawing.Size(18, 17)
        Me.CountLabel.TabIndex = 13
        Me.CountLabel.Text = "8t"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageTile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.BadgePanel)
        Me.Controls.Add(Me.SelectBox)
        Me.Controls.Add(Me.ThumbnailBox)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "PicturePreview"
        Me.Size = New System.Drawing.Size(177, 162)
        CType(Me.ThumbnailBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BadgePanel.ResumeLayout(False)
        Me.BadgePanel.PerformLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ThumbnailBox As System.Windows.Forms.PictureBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents SelectBox As System.Windows.Forms.CheckBox
    Friend WithEvents BadgePanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FormatLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend WithEvents CountLabel As System.Windows.Forms.Label

End Class
