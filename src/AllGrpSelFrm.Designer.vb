<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllGrpSelFrm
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
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.AllChkListBox = New System.Windows.Forms.ListBox()
        Me.JumpGrpBtn = New System.Windows.Forms.Button()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CloseBtn)
        Me.GroupBox5.Controls.Add(Me.AllChkListBox)
        Me.GroupBox5.Controls.Add(Me.JumpGrpBtn)
        Me.GroupBox5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox5.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(246, 302)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "All groups"
        '
        'CloseBtn
        '
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseBtn.Location = New System.Drawing.Point(126, 261)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(102, 31)
        Me.CloseBtn.TabIndex = 2
        Me.CloseBtn.Text = "Ok"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'AllChkListBox
        '
        Me.AllChkListBox.AccessibleName = "Groups found"
        Me.AllChkListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllChkListBox.FormattingEnabled = True
        Me.AllChkListBox.ItemHeight = 16
        Me.AllChkListBox.Location = New System.Drawing.Point(18, 29)
        Me.AllChkListBox.Name = "AllChkListBox"
        Me.AllChkListBox.Size = New System.Drawing.Size(210, 212)
        Me.AllChkListBox.TabIndex = 0
        '
        'JumpGrpBtn
        '
        Me.JumpGrpBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.JumpGrpBtn.Location = New System.Drawing.Point(18, 261)
        Me.JumpGrpBtn.Name = "JumpGrpBtn"
        Me.JumpGrpBtn.Size = New System.Drawing.Size(102, 31)
        Me.JumpGrpBtn.TabIndex = 1
        Me.JumpGrpBtn.Text = "Jump to"
        Me.JumpGrpBtn.UseVisualStyleBackColor = True
        '
        'AllGrpSelFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(270, 325)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AllGrpSelFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Groups"
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents AllChkListBox As System.Windows.Forms.ListBox
    Friend WithEvents JumpGrpBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
End Class
