<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Tips As System.Windows.Forms.ToolTip
    Public WithEvents CancelDialogButton As System.Windows.Forms.Button
    Public WithEvents SaveButton As System.Windows.Forms.Button
    Public WithEvents AddButton As System.Windows.Forms.Button
    Public WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents SecondFieldLabel As System.Windows.Forms.Label
    Friend WithEvents FirstFieldLabel As System.Windows.Forms.Label
    Friend WithEvents FormLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents EntryList As System.Windows.Forms.ListView
    Friend WithEvents FirstFieldBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondFieldBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Public WithEvents ClearButton As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(EntryEditor))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.SecondFieldLabel = New System.Windows.Forms.Label()
        Me.FirstFieldLabel = New System.Windows.Forms.Label()
        Me.FormLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.FirstFieldBox = New System.Windows.Forms.TextBox()
        Me.SecondFieldBox = New System.Windows.Forms.TextBox()
        Me.TitleBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.EntryList = New System.Windows.Forms.ListView()
        Me.FormLayout.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelDialogButton.AutoSize = True
        Me.CancelDialogButton.BackColor = System.Drawing.Color.Transparent
        Me.CancelDialogButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelDialogButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelDialogButton.Location = New System.Drawing.Point(467, 11)
        Me.CancelDialogButton.Name = StringDecoder.Decode(-151146430)
        Me.CancelDialogButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelDialogButton.Size = New System.Drawing.Size(110, 29)
        Me.CancelDialogButton.TabIndex = 4
        Me.CancelDialogButton.Text = StringDecoder.Decode(-151175776)
        Me.CancelDialogButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.AutoSize = True
        Me.SaveButton.BackColor = System.Drawing.Color.Transparent
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Location = New System.Drawing.Point(3, 11)
        Me.SaveButton.Name = StringDecoder.Decode(-151175745)
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(110, 29)
        Me.SaveButton.TabIndex = 0
        Me.SaveButton.Text = StringDecoder.Decode(-151127780)
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'AddButton
        '
        Me.AddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddButton.AutoSize = True
        Me.AddButton.BackColor = System.Drawing.Color.Transparent
        Me.AddButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddButton.Location = New System.Drawing.Point(119, 11)
        Me.AddButton.Name = StringDecoder.Decode(-151175793)
        Me.AddButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddButton.Size = New System.Drawing.Size(110, 29)
        Me.AddButton.TabIndex = 1
        Me.AddButton.Text = StringDecoder.Decode(-151175791)
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveButton.AutoSize = True
        Me.RemoveButton.BackColor = System.Drawing.Color.Transparent
        Me.RemoveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RemoveButton.Location = New System.Drawing.Point(351, 11)
        Me.RemoveButton.Name = StringDecoder.Decode(-151129378)
        Me.RemoveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RemoveButton.Size = New System.Drawing.Size(110, 29)
        Me.RemoveButton.TabIndex = 3
        Me.RemoveButton.Text = StringDecoder.Decode(-151176092)
        Me.RemoveButton.UseVisualStyleBackColor = False
        '
        'SecondFieldLabel
        '
        Me.SecondFieldLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SecondFieldLabel.AutoSize = True
        Me.SecondFieldLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151176077), 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondFieldLabel.Location = New System.Drawing.Point(2, 74)
        Me.SecondFieldLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SecondFieldLabel.Name = StringDecoder.Decode(-151127355)
        Me.SecondFieldLabel.Size = New System.Drawing.Size(69, 17)
        Me.SecondFieldLabel.TabIndex = 10
        Me.SecondFieldLabel.Text = StringDecoder.Decode(-151127340)
        '
        'FirstFieldLabel
        '
        Me.FirstFieldLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FirstFieldLabel.AutoSize = True
        Me.FirstFieldLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151176077), 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstFieldLabel.Location = New System.Drawing.Point(6, 43)
        Me.FirstFieldLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FirstFieldLabel.Name = StringDecoder.Decode(-151127387)
        Me.FirstFieldLabel.Size = New System.Drawing.Size(65, 17)
        Me.FirstFieldLabel.TabIndex = 9
        Me.FirstFieldLabel.Text = StringDecoder.Decode(-151127372)
        '
        'FormLayout
        '
        Me.FormLayout.AutoSize = True
        Me.FormLayout.ColumnCount = 2
        Me.FormLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FormLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FormLayout.Controls.Add(Me.FirstFieldLabel, 0, 1)
        Me.FormLayout.Controls.Add(Me.SecondFieldLabel, 0, 2)
        Me.FormLayout.Controls.Add(Me.FirstFieldBox, 1, 1)
        Me.FormLayout.Controls.Add(Me.SecondFieldBox, 1, 2)
        Me.FormLayout.Controls.Add(Me.TitleBox, 1, 0)
        Me.FormLayout.Controls.Add(Me.TitleLabel, 0, 0)
        Me.FormLayout.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FormLayout.Location = New System.Drawing.Point(4, 449)
        Me.FormLayout.Name = StringDecoder.Decode(-151145982)
        Me.FormLayout.RowCount = 3
        Me.FormLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FormLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FormLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FormLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FormLayout.Size = New System.Drawing.Size(977, 98)
        Me.FormLayout.TabIndex = 12
        '
        'FirstFieldBox
        '
        Me.FirstFieldBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FirstFieldBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FirstFieldBox.Location = New System.Drawing.Point(76, 39)
        Me.FirstFieldBox.Name = StringDecoder.Decode(-151176100)
        Me.FirstFieldBox.Size = New System.Drawing.Size(903, 25)
        Me.FirstFieldBox.TabIndex = 1
        '
        'SecondFieldBox
        '
        Me.SecondFieldBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondFieldBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondFieldBox.Location = New System.Drawing.Point(76, 70)
        Me.SecondFieldBox.Name = StringDecoder.Decode(-151176145)
        Me.SecondFieldBox.Size = New System.Drawing.Size(903, 25)
        Me.SecondFieldBox.TabIndex = 2
        '
        'TitleBox
        '
        Me.TitleBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBox.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleBox.Location = New System.Drawing.Point(76, 3)
        Me.TitleBox.Name = StringDecoder.Decode(-151176143)
        Me.TitleBox.Size = New System.Drawing.Size(903, 30)
        Me.TitleBox.TabIndex = 0
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font(StringDecoder.Decode(-151176077), 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(16, 9)
        Me.TitleLabel.Name = StringDecoder.Decode(-151176190)
        Me.TitleLabel.Size = New System.Drawing.Size(54, 17)
        Me.TitleLabel.TabIndex = 14
        Me.TitleLabel.Text = StringDecoder.Decode(-151176176)
        '
        'ButtonPanel
        '
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.AddButton)
        Me.ButtonPanel.Controls.Add(Me.ClearButton)
        Me.ButtonPanel.Controls.Add(Me.RemoveButton)
        Me.ButtonPanel.Controls.Add(Me.CancelDialogButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(4, 547)
        Me.ButtonPanel.Name = StringDecoder.Decode(-151146090)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.ButtonPanel.Size = New System.Drawing.Size(977, 51)
        Me.ButtonPanel.TabIndex = 13
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.AutoSize = True
        Me.ClearButton.BackColor = System.Drawing.Color.Transparent
        Me.ClearButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearButton.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton.Location = New System.Drawing.Point(235, 11)
        Me.ClearButton.Name = StringDecoder.Decode(-151175956)
        Me.ClearButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton.Size = New System.Drawing.Size(110, 29)
        Me.ClearButton.TabIndex = 2
        Me.ClearButton.Text = StringDecoder.Decode(-151175941)
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'EntryList
        '
        Me.EntryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EntryList.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EntryList.FullRowSelect = True
        Me.EntryList.HideSelection = False
        Me.EntryList.Location = New System.Drawing.Point(4, 4)
        Me.EntryList.Name = StringDecoder.Decode(-151175947)
        Me.EntryList.ShowItemToolTips = True
        Me.EntryList.Size = New System.Drawing.Size(977, 445)
        Me.EntryList.TabIndex = 0
        Me.EntryList.UseCompatibleStateImageBehavior = False
        Me.EntryList.View = System.Windows.Forms.View.Details
        '
        'EntryEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.CancelDialogButton
        Me.ClientSize = New System.Drawing.Size(985, 602)
        Me.Controls.Add(Me.EntryList)
        Me.Controls.Add(Me.FormLayout)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font(StringDecoder.Decode(-151145641), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject(StringDecoder.Decode(-151130857)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(493, 292)
        Me.Name = StringDecoder.Decode(-151175985)
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringDecoder.Decode(-151175984)
        Me.FormLayout.ResumeLayout(False)
        Me.FormLayout.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
