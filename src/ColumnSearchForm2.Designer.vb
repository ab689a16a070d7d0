<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnSearchForm2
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
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.FindFirstButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.FindNextButton = New System.Windows.Forms.Button()
        Me.IconBox = New System.Windows.Forms.PictureBox()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ColumnList = New System.Windows.Forms.CheckedListBox()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchBox
        '
        Me.SearchBox.AccessibleName = "TextEditBox"
        Me.SearchBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutPanel.SetColumnSpan(Me.SearchBox, 3)
        Me.SearchBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SearchBox.Location = New System.Drawing.Point(41, 6)
        Me.SearchBox.Name = "txtFindMe"
        Me.SearchBox.Size = New System.Drawing.Size(505, 26)
        Me.SearchBox.TabIndex = 0
        '
        'FindFirstButton
        '
        Me.FindFirstButton.AutoSize = True
        Me.FindFirstButton.Location = New System.Drawing.Point(41, 41)
        Me.FindFirstButton.Name = "btnFindNext"
        Me.FindFirstButton.Size = New System.Drawing.Size(100, 29)
        Me.FindFirstButton.TabIndex = 1
        Me.FindFirstButton.Text = "Find"
        Me.FindFirstButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.AutoSize = True
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(253, 41)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(91, 29)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StatusLabel.AutoSize = True
        Me.LayoutPanel.SetColumnSpan(Me.StatusLabel, 3)
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Location = New System.Drawing.Point(41, 77)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StatusLabel.Name = "lblMatchNotFound"
        Me.StatusLabel.Size = New System.Drawing.Size(21, 20)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = "   "
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FindNextButton
        '
        Me.FindNextButton.AutoSize = True
        Me.FindNextButton.Location = New System.Drawing.Point(147, 41)
        Me.FindNextButton.Name = "btnFindPrevious"
        Me.FindNextButton.Size = New System.Drawing.Size(100, 29)
        Me.FindNextButton.TabIndex = 2
        Me.FindNextButton.Text = "Previous"
        Me.FindNextButton.UseVisualStyleBackColor = True
        '
        'IconBox
        '
        Me.IconBox.Image = ImageResources.Image124
        Me.IconBox.Location = New System.Drawing.Point(3, 3)
        Me.IconBox.Name = "PictureBox1"
        Me.IconBox.Size = New System.Drawing.Size(32, 32)
        Me.IconBox.TabIndex = 5
        Me.IconBox.TabStop = False
        '
        'LayoutPanel
        '
        Me.LayoutPanel.AutoSize = True
        Me.LayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayoutPanel.ColumnCount = 4
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.LayoutPanel.Controls.Add(Me.IconBox, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.SearchBox, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.CloseButton, 3, 1)
        Me.LayoutPanel.Controls.Add(Me.FindNextButton, 2, 1)
        Me.LayoutPanel.Controls.Add(Me.FindFirstButton, 1, 1)
        Me.LayoutPanel.Controls.Add(Me.StatusLabel, 1, 2)
        Me.LayoutPanel.Controls.Add(Me.ColumnList, 1, 3)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(4, 4)
        Me.LayoutPanel.Name = "TableLayoutPanel1"
        Me.LayoutPanel.RowCount = 4
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPanel.Size = New System.Drawing.Size(549, 227)
        Me.LayoutPanel.TabIndex = 6
        '
        'ColumnList
        '
        Me.ColumnList.BackColor = System.Drawing.Color.SteelBlue
        Me.ColumnList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ColumnList.CheckOnClick = True
        Me.LayoutPanel.SetColumnSpan(Me.ColumnList, 3)
        Me.ColumnList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnList.ForeColor = System.Drawing.Color.White
        Me.ColumnList.FormattingEnabled = True
        Me.ColumnList.Location = New System.Drawing.Point(41, 104)
        Me.ColumnList.MultiColumn = True
        Me.ColumnList.Name = "clbColumnsList"
        Me.ColumnList.Size = New System.Drawing.Size(505, 120)
        Me.ColumnList.TabIndex = 7
        '
        'ColumnSearchForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(557, 235)
        Me.Controls.Add(Me.LayoutPanel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "ColumnSearchForm2"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Find"
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SearchBox As TextBox
    Friend WithEvents FindFirstButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents StatusLabel As Label
    Friend WithEvents FindNextButton As Button
    Friend WithEvents IconBox As PictureBox
    Friend WithEvents LayoutPanel As TableLayoutPanel
    Friend WithEvents ColumnList As CheckedListBox
End Class
