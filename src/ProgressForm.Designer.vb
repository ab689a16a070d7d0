<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressForm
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

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.TitleLabel = New System.Windows.Forms.Label()
		Me.ProgressLabel = New System.Windows.Forms.Label()
		Me.InfoLabel = New System.Windows.Forms.Label()
		Me.ScanProgressBar = New System.Windows.Forms.ProgressBar()
		Me.StopButton = New System.Windows.Forms.Button()
		Me.ScanWorker = New System.ComponentModel.BackgroundWorker()
		Me.SuspendLayout()
		'
		'TitleLabel
		'
		Me.TitleLabel.AutoEllipsis = True
		Me.TitleLabel.Location = New System.Drawing.Point(12, 12)
		Me.TitleLabel.Name = "TitleLabel"
		Me.TitleLabel.Size = New System.Drawing.Size(440, 20)
		Me.TitleLabel.TabIndex = 0
		'
		'ProgressLabel
		'
		Me.ProgressLabel.AutoEllipsis = True
		Me.ProgressLabel.Location = New System.Drawing.Point(12, 36)
		Me.ProgressLabel.Name = "ProgressLabel"
		Me.ProgressLabel.Size = New System.Drawing.Size(440, 20)
		Me.ProgressLabel.TabIndex = 1
		'
		'ScanProgressBar
		'
		Me.ScanProgressBar.Location = New System.Drawing.Point(12, 60)
		Me.ScanProgressBar.Name = "ScanProgressBar"
		Me.ScanProgressBar.Size = New System.Drawing.Size(440, 20)
		Me.ScanProgressBar.TabIndex = 2
		'
		'InfoLabel
		'
		Me.InfoLabel.Location = New System.Drawing.Point(12, 88)
		Me.InfoLabel.Name = "InfoLabel"
		Me.InfoLabel.Size = New System.Drawing.Size(440, 48)
		Me.InfoLabel.TabIndex = 3
		'
		'StopButton
		'
		Me.StopButton.Location = New System.Drawing.Point(377, 142)
		Me.StopButton.Name = "StopButton"
		Me.StopButton.Size = New System.Drawing.Size(75, 23)
		Me.StopButton.TabIndex = 4
		'
		'ScanWorker
		'
		Me.ScanWorker.WorkerReportsProgress = True
		Me.ScanWorker.WorkerSupportsCancellation = True
		'
		'ProgressForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(464, 177)
		Me.Controls.Add(Me.TitleLabel)
		Me.Controls.Add(Me.ProgressLabel)
		Me.Controls.Add(Me.ScanProgressBar)
		Me.Controls.Add(Me.InfoLabel)
		Me.Controls.Add(Me.StopButton)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ProgressForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents TitleLabel As System.Windows.Forms.Label
	Friend WithEvents ProgressLabel As System.Windows.Forms.Label
	Friend WithEvents InfoLabel As System.Windows.Forms.Label
	Friend WithEvents ScanProgressBar As System.Windows.Forms.ProgressBar
	Friend WithEvents StopButton As System.Windows.Forms.Button
	Friend WithEvents ScanWorker As System.ComponentModel.BackgroundWorker
End Class
