<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.OptionCheck1 = New System.Windows.Forms.CheckBox()
        Me.OptionCheck2 = New System.Windows.Forms.CheckBox()
        Me.OptionCheck3 = New System.Windows.Forms.CheckBox()
        Me.OptionCheck4 = New System.Windows.Forms.CheckBox()
        Me.EfxBackupBox = New System.Windows.Forms.TextBox()
        Me.RescueBackupBox = New System.Windows.Forms.TextBox()
        Me.LayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutPanel
        '
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.LayoutPanel.WrapContents = False
        Me.LayoutPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.SummaryLabel, Me.OptionCheck1, Me.OptionCheck2, Me.OptionCheck3, Me.OptionCheck4, Me.EfxBackupBox, Me.RescueBackupBox})
        Me.SummaryLabel.AutoSize = True
        Me.OptionCheck1.AutoSize = True
        Me.OptionCheck2.AutoSize = True
        Me.OptionCheck3.AutoSize = True
        Me.OptionCheck4.AutoSize = True
        Me.EfxBackupBox.Width = 360
        Me.RescueBackupBox.Width = 360
        '
        'ResultsWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.LayoutPanel)
        Me.Name = "ResultsWindow"
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents OptionCheck1 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheck2 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheck3 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheck4 As System.Windows.Forms.CheckBox
    Friend WithEvents EfxBackupBox As System.Windows.Forms.TextBox
    Friend WithEvents RescueBackupBox As System.Windows.Forms.TextBox
End Class
