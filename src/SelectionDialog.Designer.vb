<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectionDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(e)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents OpenButton As System.Windows.Forms.Button
    Public WithEvents ItemComboBox As System.Windows.Forms.ComboBox
    Public HelpToolTip As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(SelectionDialog))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenButton = New System.Windows.Forms.Button
        Me.ItemComboBox = New System.Windows.Forms.ComboBox
        Me.PromptLabel = New System.Windows.Forms.Label
        Me.IconBox = New System.Windows.Forms.PictureBox
        Me.HelpButton = New System.Windows.Forms.Button
        Me.FooterPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.LeftLink = New System.Windows.Forms.LinkLabel
        Me.RightLink = New System.Windows.Forms.LinkLabel
        Me.ContentTable = New System.Windows.Forms.TableLayoutPanel
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.ContentTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OpenButton.AutoSize = True
        Me.OpenButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpenButton.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpenButton.Location = New System.Drawing.Point(199, 71)
        Me.OpenButton.Margin = New System.Windows.Forms.Padding(2, 8, 2, 8)
        Me.OpenButton.Name = "Language_Cancel_Button"
        Me.OpenButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpenButton.Size = New System.Drawing.Size(93, 32)
        Me.OpenButton.TabIndex = 1
        Me.OpenButton.Text = "Cancel"
        Me.OpenButton.UseVisualStyleBackColor = False
        '
        'ItemComboBox
        '
        Me.ItemComboBox.AccessibleName = "Language"
        Me.ItemComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.ItemComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ItemComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemComboBox.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ItemComboBox.Location = New System.Drawing.Point(54, 13)
        Me.ItemComboBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ItemComboBox.Name = "Language_Dropdown"
        Me.ItemComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ItemComboBox.Size = New System.Drawing.Size(383, 25)
        Me.ItemComboBox.TabIndex = 0
        '
        'PromptLabel
        '
        Me.PromptLabel.AutoSize = True
        Me.PromptLabel.BackColor = System.Drawing.Color.Transparent
        Me.PromptLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FooterPanel.SetFlowBreak(Me.PromptLabel, True)
        Me.PromptLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PromptLabel.ForeColor = System.Drawing.Color.Black
        Me.PromptLabel.Location = New System.Drawing.Point(2, 3)
        Me.PromptLabel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.PromptLabel.Name = "Label1"
        Me.PromptLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PromptLabel.Size = New System.Drawing.Size(25, 15)
        Me.PromptLabel.TabIndex = 2
        Me.PromptLabel.Text = "Tip:"
        Me.PromptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IconBox
        '
        Me.IconBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IconBox.BackColor = System.Drawing.Color.Transparent
        Me.IconBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.IconBox.Location = New System.Drawing.Point(2, 2)
        Me.IconBox.Margin = New System.Windows.Forms.Padding(2)
        Me.IconBox.Name = "PictureBox1"
        Me.IconBox.Size = New System.Drawing.Size(48, 48)
        Me.IconBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.IconBox.TabIndex = 7
        Me.IconBox.TabStop = False
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = ImageResources.Image075
        Me.HelpButton.Location = New System.Drawing.Point(10, 71)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(2)
        Me.HelpButton.Name = "Language_Help_Button"
        Me.HelpButton.Size = New System.Drawing.Size(32, 32)
        Me.HelpButton.TabIndex = 2
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'FooterPanel
        '
        Me.FooterPanel.AutoSize = True
        Me.FooterPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FooterPanel.Controls.Add(Me.PromptLabel)
        Me.FooterPanel.Controls.Add(Me.LeftLink)
        Me.FooterPanel.Controls.Add(Me.RightLink)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(1, 123)
        Me.FooterPanel.Margin = New System.Windows.Forms.Padding(2, 8, 2, 2)
        Me.FooterPanel.Name = "FlowLayoutPanel1"
        Me.FooterPanel.Size = New System.Drawing.Size(487, 38)
        Me.FooterPanel.TabIndex = 8
        '
        'LeftLink
        '
        Me.LeftLink.AccessibleName = "Tip"
        Me.LeftLink.AutoSize = True
        Me.LeftLink.LinkColor = System.Drawing.Color.Navy
        Me.LeftLink.Location = New System.Drawing.Point(2, 22)
        Me.LeftLink.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LeftLink.Name = "LinkLabel1"
        Me.LeftLink.Size = New System.Drawing.Size(16, 13)
        Me.LeftLink.TabIndex = 3
        Me.LeftLink.TabStop = True
        Me.LeftLink.Text = "..."
        '
        'RightLink
        '
        Me.RightLink.AccessibleName = "Tip 2"
        Me.RightLink.AutoSize = True
        Me.RightLink.LinkColor = System.Drawing.Color.DarkBlue
        Me.RightLink.Location = New System.Drawing.Point(22, 22)
        Me.RightLink.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RightLink.Name = "LinkLabel2"
        Me.RightLink.Size = New System.Drawing.Size(16, 13)
        Me.RightLink.TabIndex = 4
        Me.RightLink.TabStop = True
        Me.RightLink.Text = "..."
        '
        'ContentTable
        '
        Me.ContentTable.AutoSize = True
        Me.ContentTable.ColumnCount = 3
        Me.ContentTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ContentTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ContentTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.ContentTable.Controls.Add(Me.IconBox, 0, 0)
        Me.ContentTable.Controls.Add(Me.ItemComboBox, 1, 0)
        Me.ContentTable.Controls.Add(Me.HelpButton, 0, 1)
        Me.ContentTable.Controls.Add(Me.OpenButton, 1, 1)
        Me.ContentTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentTable.Location = New System.Drawing.Point(1, 1)
        Me.ContentTable.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.ContentTable.Name = "TableLayoutPanel1"
        Me.ContentTable.RowCount = 2
        Me.ContentTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ContentTable.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ContentTable.Size = New System.Drawing.Size(487, 122)
        Me.ContentTable.TabIndex = 9
        '
        'SelectionDialog
        '
        Me.AcceptButton = Me.OpenButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(489, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.ContentTable)
        Me.Controls.Add(Me.FooterPanel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Language_Form"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Language settings"
        Me.TopMost = True
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ContentTable.ResumeLayout(False)
        Me.ContentTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents FooterPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LeftLink As System.Windows.Forms.LinkLabel
    Friend WithEvents RightLink As System.Windows.Forms.LinkLabel
    Friend WithEvents ContentTable As System.Windows.Forms.TableLayoutPanel
End Class
