<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(ColumnSearchForm))
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.RegexCheckBox = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.PatternComboBox = New System.Windows.Forms.ComboBox()
        Me.ColumnComboBox = New System.Windows.Forms.ComboBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ColumnLabel = New System.Windows.Forms.Label()
        Me.PatternLabel = New System.Windows.Forms.Label()
        Me.FramePanel = New System.Windows.Forms.Panel()
        Me.LayoutGrid = New System.Windows.Forms.TableLayoutPanel()
        Me.IconBox = New System.Windows.Forms.PictureBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.FramePanel.SuspendLayout()
        Me.LayoutGrid.SuspendLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ApplyButton.AutoSize = True
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyButton.Location = New System.Drawing.Point(278, 89)
        Me.ApplyButton.Name = "FindDelete"
        Me.ApplyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyButton.Size = New System.Drawing.Size(109, 29)
        Me.ApplyButton.TabIndex = 3
        Me.ApplyButton.Text = "Search"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'RegexCheckBox
        '
        Me.RegexCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RegexCheckBox.AutoSize = True
        Me.RegexCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegexCheckBox.ForeColor = System.Drawing.Color.Black
        Me.RegexCheckBox.Location = New System.Drawing.Point(518, 38)
        Me.RegexCheckBox.Name = "CheckRegEx"
        Me.RegexCheckBox.Size = New System.Drawing.Size(178, 23)
        Me.RegexCheckBox.TabIndex = 6
        Me.RegexCheckBox.Text = "Regular Expression"
        Me.RegexCheckBox.UseVisualStyleBackColor = True
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionCheckBox.ForeColor = System.Drawing.Color.Black
        Me.OptionCheckBox.Location = New System.Drawing.Point(518, 5)
        Me.OptionCheckBox.Name = "CheckMatchCase"
        Me.OptionCheckBox.Size = New System.Drawing.Size(165, 23)
        Me.OptionCheckBox.TabIndex = 5
        Me.OptionCheckBox.Text = "Case sensitive"
        Me.OptionCheckBox.UseVisualStyleBackColor = True
        '
        'RunButton
        '
        Me.RunButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RunButton.AutoSize = True
        Me.RunButton.BackColor = System.Drawing.SystemColors.Control
        Me.RunButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RunButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RunButton.Location = New System.Drawing.Point(163, 89)
        Me.RunButton.Name = "SearchFile"
        Me.RunButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RunButton.Size = New System.Drawing.Size(109, 29)
        Me.RunButton.TabIndex = 2
        Me.RunButton.Text = "Search Files..." & Global.Microsoft.VisualBasic.ChrW(160)
        Me.RunButton.UseVisualStyleBackColor = True
        '
        'PatternComboBox
        '
        Me.PatternComboBox.AccessibleName = "ComboBox"
        Me.PatternComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutGrid.SetColumnSpan(Me.PatternComboBox, 2)
        Me.PatternComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.PatternComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PatternComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PatternComboBox.Location = New System.Drawing.Point(163, 36)
        Me.PatternComboBox.Name = "FieldName"
        Me.PatternComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PatternComboBox.Size = New System.Drawing.Size(349, 27)
        Me.PatternComboBox.TabIndex = 1
        '
        'ColumnComboBox
        '
        Me.ColumnComboBox.AccessibleName = "ComboBox"
        Me.ColumnComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.LayoutGrid.SetColumnSpan(Me.ColumnComboBox, 2)
        Me.ColumnComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColumnComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ColumnComboBox.Location = New System.Drawing.Point(163, 3)
        Me.ColumnComboBox.Name = "FindWhat"
        Me.ColumnComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ColumnComboBox.Size = New System.Drawing.Size(301, 27)
        Me.ColumnComboBox.TabIndex = 0
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.LayoutGrid.SetColumnSpan(Me.HintLabel, 2)
        Me.HintLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.HintLabel.Location = New System.Drawing.Point(163, 66)
        Me.HintLabel.Name = "LabelFindWhat"
        Me.HintLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HintLabel.Size = New System.Drawing.Size(64, 19)
        Me.HintLabel.TabIndex = 33
        Me.HintLabel.Text = "Label11"
        '
        'ColumnLabel
        '
        Me.ColumnLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ColumnLabel.AutoSize = True
        Me.ColumnLabel.BackColor = System.Drawing.Color.Transparent
        Me.ColumnLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ColumnLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnLabel.ForeColor = System.Drawing.Color.Black
        Me.ColumnLabel.Location = New System.Drawing.Point(100, 40)
        Me.ColumnLabel.Name = "LabelField"
        Me.ColumnLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ColumnLabel.Size = New System.Drawing.Size(57, 19)
        Me.ColumnLabel.TabIndex = 34
        Me.ColumnLabel.Text = "Label10"
        Me.ColumnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PatternLabel
        '
        Me.PatternLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PatternLabel.AutoSize = True
        Me.PatternLabel.BackColor = System.Drawing.Color.Transparent
        Me.PatternLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PatternLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PatternLabel.ForeColor = System.Drawing.Color.Black
        Me.PatternLabel.Location = New System.Drawing.Point(57, 7)
        Me.PatternLabel.Name = "LabelSearchWithin"
        Me.PatternLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PatternLabel.Size = New System.Drawing.Size(100, 19)
        Me.PatternLabel.TabIndex = 35
        Me.PatternLabel.Text = "Label15"
        Me.PatternLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FramePanel
        '
        Me.FramePanel.AutoSize = True
        Me.FramePanel.BackColor = System.Drawing.Color.White
        Me.FramePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FramePanel.Controls.Add(Me.LayoutGrid)
        Me.FramePanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePanel.Location = New System.Drawing.Point(7, 7)
        Me.FramePanel.Name = "PanelMain"
        Me.FramePanel.Padding = New System.Windows.Forms.Padding(4)
        Me.FramePanel.Size = New System.Drawing.Size(709, 188)
        Me.FramePanel.TabIndex = 39
        '
        'LayoutGrid
        '
        Me.LayoutGrid.AutoSize = True
        Me.LayoutGrid.ColumnCount = 5
        Me.LayoutGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutGrid.Controls.Add(Me.IconBox, 0, 0)
        Me.LayoutGrid.Controls.Add(Me.CloseButton, 3, 5)
        Me.LayoutGrid.Controls.Add(Me.RegexCheckBox, 4, 1)
        Me.LayoutGrid.Controls.Add(Me.HelpButton, 0, 3)
        Me.LayoutGrid.Controls.Add(Me.OptionCheckBox, 4, 0)
        Me.LayoutGrid.Controls.Add(Me.PatternLabel, 1, 0)
        Me.LayoutGrid.Controls.Add(Me.ApplyButton, 3, 3)
        Me.LayoutGrid.Controls.Add(Me.ColumnComboBox, 2, 0)
        Me.LayoutGrid.Controls.Add(Me.PatternComboBox, 2, 1)
        Me.LayoutGrid.Controls.Add(Me.HintLabel, 2, 2)
        Me.LayoutGrid.Controls.Add(Me.RunButton, 2, 3)
        Me.LayoutGrid.Controls.Add(Me.ColumnLabel, 1, 1)
        Me.LayoutGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutGrid.Location = New System.Drawing.Point(4, 4)
        Me.LayoutGrid.Name = "TableLayoutPanel1"
        Me.LayoutGrid.RowCount = 6
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutGrid.Size = New System.Drawing.Size(699, 178)
        Me.LayoutGrid.TabIndex = 52
        '
        'IconBox
        '
        Me.IconBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.IconBox.Location = New System.Drawing.Point(3, 3)
        Me.IconBox.Name = "PictureBox1"
        Me.LayoutGrid.SetRowSpan(Me.IconBox, 3)
        Me.IconBox.Size = New System.Drawing.Size(48, 48)
        Me.IconBox.TabIndex = 50
        Me.IconBox.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.AutoSize = True
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(278, 146)
        Me.CloseButton.Name = "ButtonCancel"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(109, 29)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpButton.Image = CType(ImageResources.Image075(), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(11, 88)
        Me.HelpButton.Name = "ButtonHelp"
        Me.HelpButton.Size = New System.Drawing.Size(32, 32)
        Me.HelpButton.TabIndex = 51
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'ColumnSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(723, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.FramePanel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Filter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Column Filter"
        Me.FramePanel.ResumeLayout(False)
        Me.FramePanel.PerformLayout()
        Me.LayoutGrid.ResumeLayout(False)
        Me.LayoutGrid.PerformLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents RegexCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents CloseButton As System.Windows.Forms.Button
    Public WithEvents RunButton As System.Windows.Forms.Button
    Public WithEvents PatternComboBox As System.Windows.Forms.ComboBox
    Public WithEvents ColumnComboBox As System.Windows.Forms.ComboBox
    Public WithEvents HintLabel As System.Windows.Forms.Label
    Public WithEvents ColumnLabel As System.Windows.Forms.Label
    Public WithEvents PatternLabel As System.Windows.Forms.Label
    Friend WithEvents FramePanel As System.Windows.Forms.Panel
    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents LayoutGrid As System.Windows.Forms.TableLayoutPanel
End Class
