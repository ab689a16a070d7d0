<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(LogForm))
		Me.LogTextBox = New System.Windows.Forms.TextBox()
		Me.SuspendLayout()
		'
		'LogTextBox
		'
		Me.LogTextBox.BackColor = System.Drawing.Color.White
		Me.LogTextBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LogTextBox.Location = New System.Drawing.Point(0, 0)
		Me.LogTextBox.Multiline = True
		Me.LogTextBox.Name = "txt_Output"
		Me.LogTextBox.ReadOnly = True
		Me.LogTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.LogTextBox.Size = New System.Drawing.Size(764, 255)
		Me.LogTextBox.TabIndex = 0
		'
		'LogForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(764, 255)
		Me.Controls.Add(Me.LogTextBox)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "OutputWindow"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Comparing fingerprints done successfully"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents LogTextBox As System.Windows.Forms.TextBox
End Class
