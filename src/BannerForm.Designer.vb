<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BannerForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(BannerForm))
		Me.VersionLabel = New System.Windows.Forms.Label()
		Me.LogoPicture = New System.Windows.Forms.PictureBox()
		Me.ErrorLabel = New System.Windows.Forms.Label()
		Me.FooterPanel = New System.Windows.Forms.FlowLayoutPanel()
		Me.StatusLabel = New System.Windows.Forms.Label()
		CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FooterPanel.SuspendLayout()
		Me.SuspendLayout()
		'
		'VersionLabel
		'
		Me.VersionLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.VersionLabel.AutoSize = True
		Me.VersionLabel.BackColor = System.Drawing.Color.SteelBlue
		Me.VersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VersionLabel.ForeColor = System.Drawing.Color.White
		Me.VersionLabel.Location = New System.Drawing.Point(22, 0)
		Me.VersionLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.VersionLabel.Name = "lblApp"
		Me.VersionLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.VersionLabel.Size = New System.Drawing.Size(18, 19)
		Me.VersionLabel.TabIndex = 1
		Me.VersionLabel.Text = " "
		Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LogoPicture
		'
		Me.LogoPicture.BackColor = System.Drawing.Color.Transparent
		Me.LogoPicture.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.LogoPicture.Location = New System.Drawing.Point(416, 86)
		Me.LogoPicture.Margin = New System.Windows.Forms.Padding(2)
		Me.LogoPicture.Name = "PictureBox1"
		Me.LogoPicture.Size = New System.Drawing.Size(60, 27)
		Me.LogoPicture.TabIndex = 3
		Me.LogoPicture.TabStop = False
		'
		'ErrorLabel
		'
		Me.ErrorLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.ErrorLabel.AutoSize = True
		Me.ErrorLabel.BackColor = System.Drawing.Color.Red
		Me.ErrorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ErrorLabel.ForeColor = System.Drawing.Color.White
		Me.ErrorLabel.Location = New System.Drawing.Point(44, 0)
		Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.ErrorLabel.Name = "lblMark"
		Me.ErrorLabel.Size = New System.Drawing.Size(18, 19)
		Me.ErrorLabel.TabIndex = 4
		Me.ErrorLabel.Text = " "
		Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ErrorLabel.Visible = False
		'
		'FooterPanel
		'
		Me.FooterPanel.AutoSize = True
		Me.FooterPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.FooterPanel.BackColor = System.Drawing.Color.Transparent
		Me.FooterPanel.Controls.Add(Me.VersionLabel)
		Me.FooterPanel.Controls.Add(Me.ErrorLabel)
		Me.FooterPanel.Controls.Add(Me.StatusLabel)
		Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.FooterPanel.Location = New System.Drawing.Point(0, 265)
		Me.FooterPanel.Margin = New System.Windows.Forms.Padding(2)
		Me.FooterPanel.Name = "FlowLayoutPanel1"
		Me.FooterPanel.Padding = New System.Windows.Forms.Padding(20, 0, 0, 5)
		Me.FooterPanel.Size = New System.Drawing.Size(512, 24)
		Me.FooterPanel.TabIndex = 6
		'
		'StatusLabel
		'
		Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.StatusLabel.AutoSize = True
		Me.StatusLabel.BackColor = System.Drawing.Color.White
		Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StatusLabel.ForeColor = System.Drawing.Color.DimGray
		Me.StatusLabel.Location = New System.Drawing.Point(66, 0)
		Me.StatusLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.StatusLabel.Name = "lblCopyright"
		Me.StatusLabel.Size = New System.Drawing.Size(67, 19)
		Me.StatusLabel.TabIndex = 5
		Me.StatusLabel.Text = "Copyright"
		Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'BannerForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.Color.DarkGreen
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.ClientSize = New System.Drawing.Size(512, 289)
		Me.ControlBox = False
		Me.Controls.Add(Me.LogoPicture)
		Me.Controls.Add(Me.FooterPanel)
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SplashScreen"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.TransparencyKey = System.Drawing.Color.DarkGreen
		CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FooterPanel.ResumeLayout(False)
		Me.FooterPanel.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents VersionLabel As System.Windows.Forms.Label
	Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
	Friend WithEvents ErrorLabel As System.Windows.Forms.Label
	Friend WithEvents FooterPanel As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents StatusLabel As System.Windows.Forms.Label
End Class
