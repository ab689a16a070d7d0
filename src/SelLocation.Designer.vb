<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelLocation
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(SelLocation))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CopyFolderBtn = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Closebtn = New System.Windows.Forms.Button()
        Me.SelFolderBtn = New System.Windows.Forms.Button()
        Me.IncSubChk = New System.Windows.Forms.CheckBox()
        Me.SelMaster = New System.Windows.Forms.Button()
        Me.SelMasterPath = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CopyFolderBtn)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Closebtn)
        Me.Panel1.Controls.Add(Me.SelFolderBtn)
        Me.Panel1.Controls.Add(Me.IncSubChk)
        Me.Panel1.Controls.Add(Me.SelMaster)
        Me.Panel1.Controls.Add(Me.SelMasterPath)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(618, 181)
        Me.Panel1.TabIndex = 0
        '
        'CopyFolderBtn
        '
        Me.CopyFolderBtn.AccessibleName = "Button"
        Me.CopyFolderBtn.BackColor = System.Drawing.Color.Transparent
        Me.CopyFolderBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyFolderBtn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyFolderBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CopyFolderBtn.Image = CType(resources.GetObject("CopyFolderBtn.Image"), System.Drawing.Image)
        Me.CopyFolderBtn.Location = New System.Drawing.Point(572, 44)
        Me.CopyFolderBtn.Name = "CopyFolderBtn"
        Me.CopyFolderBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CopyFolderBtn.Size = New System.Drawing.Size(32, 32)
        Me.CopyFolderBtn.TabIndex = 1
        Me.CopyFolderBtn.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 49
        Me.PictureBox1.TabStop = False
        '
        'Closebtn
        '
        Me.Closebtn.BackColor = System.Drawing.SystemColors.Control
        Me.Closebtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.Closebtn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Closebtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Closebtn.Location = New System.Drawing.Point(264, 128)
        Me.Closebtn.Name = "Closebtn"
        Me.Closebtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Closebtn.Size = New System.Drawing.Size(128, 25)
        Me.Closebtn.TabIndex = 5
        Me.Closebtn.Text = "Close"
        Me.Closebtn.UseVisualStyleBackColor = True
        '
        'SelFolderBtn
        '
        Me.SelFolderBtn.AccessibleName = "Button"
        Me.SelFolderBtn.BackColor = System.Drawing.Color.Transparent
        Me.SelFolderBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelFolderBtn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelFolderBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelFolderBtn.Location = New System.Drawing.Point(572, 82)
        Me.SelFolderBtn.Name = "SelFolderBtn"
        Me.SelFolderBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelFolderBtn.Size = New System.Drawing.Size(32, 32)
        Me.SelFolderBtn.TabIndex = 2
        Me.SelFolderBtn.UseVisualStyleBackColor = False
        '
        'IncSubChk
        '
        Me.IncSubChk.AutoSize = True
        Me.IncSubChk.BackColor = System.Drawing.Color.Transparent
        Me.IncSubChk.Checked = True
        Me.IncSubChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncSubChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncSubChk.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IncSubChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncSubChk.Location = New System.Drawing.Point(76, 82)
        Me.IncSubChk.Name = "IncSubChk"
        Me.IncSubChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncSubChk.Size = New System.Drawing.Size(189, 18)
        Me.IncSubChk.TabIndex = 3
        Me.IncSubChk.Text = "Include sub-folders (recursive scan)"
        Me.IncSubChk.UseVisualStyleBackColor = False
        '
        'SelMaster
        '
        Me.SelMaster.BackColor = System.Drawing.SystemColors.Control
        Me.SelMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelMaster.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelMaster.Location = New System.Drawing.Point(76, 127)
        Me.SelMaster.Name = "SelMaster"
        Me.SelMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelMaster.Size = New System.Drawing.Size(128, 26)
        Me.SelMaster.TabIndex = 4
        Me.SelMaster.Text = "Scan Now"
        Me.SelMaster.UseVisualStyleBackColor = True
        '
        'SelMasterPath
        '
        Me.SelMasterPath.AccessibleName = "Text"
        Me.SelMasterPath.BackColor = System.Drawing.SystemColors.Window
        Me.SelMasterPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelMasterPath.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelMasterPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SelMasterPath.Location = New System.Drawing.Point(76, 50)
        Me.SelMasterPath.Name = "SelMasterPath"
        Me.SelMasterPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelMasterPath.Size = New System.Drawing.Size(490, 22)
        Me.SelMasterPath.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(73, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(417, 14)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Select folder to scan for duplicate files:"
        '
        'SelLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(643, 204)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelLocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duplicate Cleaner - Select Location"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents SelFolderBtn As System.Windows.Forms.Button
    Public WithEvents IncSubChk As System.Windows.Forms.CheckBox
    Public WithEvents SelMaster As System.Windows.Forms.Button
    Public WithEvents SelMasterPath As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Closebtn As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents CopyFolderBtn As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
