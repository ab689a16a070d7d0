<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_ScanForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(DC_ScanForm))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.InfoLbl = New System.Windows.Forms.Label
        Me.TimeLbl = New System.Windows.Forms.Label
        Me.ProgLbl4 = New System.Windows.Forms.Label
        Me.ProgLbl3 = New System.Windows.Forms.Label
        Me.ProgLbl2 = New System.Windows.Forms.Label
        Me.ProgLbl1 = New System.Windows.Forms.Label
        Me.ScanStopBtn = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.iconDupes = New System.Windows.Forms.PictureBox
        Me.iconTime = New System.Windows.Forms.PictureBox
        Me.iconDrive = New System.Windows.Forms.PictureBox
        Me.iconGroups = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CloseBtn = New System.Windows.Forms.Button
        Me.ScanIcon = New System.Windows.Forms.PictureBox
        Me.ScanFinIcon = New System.Windows.Forms.PictureBox
        Me.BW1 = New System.ComponentModel.BackgroundWorker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.detailLbl = New System.Windows.Forms.Label
        Me.Hlp_ScanWin = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.iconDupeFolder = New System.Windows.Forms.PictureBox
        Me.ProgLbl5 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.iconDupes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iconTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iconDrive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iconGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ScanIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScanFinIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.iconDupeFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(20, 46)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(598, 20)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 54
        Me.ProgressBar1.Visible = False
        '
        'InfoLbl
        '
        Me.InfoLbl.BackColor = System.Drawing.Color.Transparent
        Me.InfoLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfoLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLbl.Location = New System.Drawing.Point(3, 19)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InfoLbl.Size = New System.Drawing.Size(209, 218)
        Me.InfoLbl.TabIndex = 60
        Me.InfoLbl.Text = ""
        '
        'TimeLbl
        '
        Me.TimeLbl.AutoSize = True
        Me.TimeLbl.BackColor = System.Drawing.Color.Transparent
        Me.TimeLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.TimeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl.ForeColor = System.Drawing.Color.DimGray
        Me.TimeLbl.Location = New System.Drawing.Point(63, 198)
        Me.TimeLbl.Name = "TimeLbl"
        Me.TimeLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TimeLbl.Size = New System.Drawing.Size(55, 15)
        Me.TimeLbl.TabIndex = 59
        Me.TimeLbl.Text = ""
        '
        'ProgLbl4
        '
        Me.ProgLbl4.AutoSize = True
        Me.ProgLbl4.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgLbl4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgLbl4.ForeColor = System.Drawing.Color.Black
        Me.ProgLbl4.Location = New System.Drawing.Point(62, 112)
        Me.ProgLbl4.Name = "ProgLbl4"
        Me.ProgLbl4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgLbl4.Size = New System.Drawing.Size(140, 18)
        Me.ProgLbl4.TabIndex = 58
        Me.ProgLbl4.Text = ""
        '
        'ProgLbl3
        '
        Me.ProgLbl3.AutoSize = True
        Me.ProgLbl3.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgLbl3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgLbl3.ForeColor = System.Drawing.Color.Black
        Me.ProgLbl3.Location = New System.Drawing.Point(62, 74)
        Me.ProgLbl3.Name = "ProgLbl3"
        Me.ProgLbl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgLbl3.Size = New System.Drawing.Size(138, 18)
        Me.ProgLbl3.TabIndex = 57
        Me.ProgLbl3.Text = ""
        '
        'ProgLbl2
        '
        Me.ProgLbl2.AutoSize = True
        Me.ProgLbl2.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgLbl2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgLbl2.ForeColor = System.Drawing.Color.Black
        Me.ProgLbl2.Location = New System.Drawing.Point(62, 38)
        Me.ProgLbl2.Name = "ProgLbl2"
        Me.ProgLbl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgLbl2.Size = New System.Drawing.Size(151, 18)
        Me.ProgLbl2.TabIndex = 56
        Me.ProgLbl2.Text = ""
        '
        'ProgLbl1
        '
        Me.ProgLbl1.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgLbl1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgLbl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProgLbl1.Location = New System.Drawing.Point(16, 21)
        Me.ProgLbl1.Name = "ProgLbl1"
        Me.ProgLbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgLbl1.Size = New System.Drawing.Size(584, 22)
        Me.ProgLbl1.TabIndex = 55
        Me.ProgLbl1.Text = ""
        '
        'ScanStopBtn
        '
        Me.ScanStopBtn.Image = CType(resources.GetObject("ScanStopBtn.Image"), System.Drawing.Image)
        Me.ScanStopBtn.Location = New System.Drawing.Point(211, 333)
        Me.ScanStopBtn.Name = "ScanStopBtn"
        Me.ScanStopBtn.Size = New System.Drawing.Size(172, 43)
        Me.ScanStopBtn.TabIndex = 62
        Me.ScanStopBtn.Text = "ScanStopBtn"
        Me.ScanStopBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ScanStopBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ScanStopBtn.UseVisualStyleBackColor = True
        Me.ScanStopBtn.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.iconDupeFolder)
        Me.GroupBox1.Controls.Add(Me.ProgLbl5)
        Me.GroupBox1.Controls.Add(Me.iconDupes)
        Me.GroupBox1.Controls.Add(Me.iconTime)
        Me.GroupBox1.Controls.Add(Me.iconDrive)
        Me.GroupBox1.Controls.Add(Me.iconGroups)
        Me.GroupBox1.Controls.Add(Me.ProgLbl2)
        Me.GroupBox1.Controls.Add(Me.ProgLbl3)
        Me.GroupBox1.Controls.Add(Me.ProgLbl4)
        Me.GroupBox1.Controls.Add(Me.TimeLbl)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DimGray
        Me.GroupBox1.Location = New System.Drawing.Point(20, 87)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 240)
        Me.GroupBox1.TabIndex = 63
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "600"
        '
        'iconDupes
        '
        Me.iconDupes.Image = CType(resources.GetObject("iconDupes.Image"), System.Drawing.Image)
        Me.iconDupes.Location = New System.Drawing.Point(6, 108)
        Me.iconDupes.Name = "iconDupes"
        Me.iconDupes.Size = New System.Drawing.Size(48, 32)
        Me.iconDupes.TabIndex = 64
        Me.iconDupes.TabStop = False
        '
        'iconTime
        '
        Me.iconTime.Image = CType(resources.GetObject("iconTime.Image"), System.Drawing.Image)
        Me.iconTime.Location = New System.Drawing.Point(6, 190)
        Me.iconTime.Name = "iconTime"
        Me.iconTime.Size = New System.Drawing.Size(48, 32)
        Me.iconTime.TabIndex = 63
        Me.iconTime.TabStop = False
        '
        'iconDrive
        '
        Me.iconDrive.Image = CType(resources.GetObject("iconDrive.Image"), System.Drawing.Image)
        Me.iconDrive.Location = New System.Drawing.Point(6, 32)
        Me.iconDrive.Name = "iconDrive"
        Me.iconDrive.Size = New System.Drawing.Size(48, 32)
        Me.iconDrive.TabIndex = 62
        Me.iconDrive.TabStop = False
        '
        'iconGroups
        '
        Me.iconGroups.Image = CType(resources.GetObject("iconGroups.Image"), System.Drawing.Image)
        Me.iconGroups.Location = New System.Drawing.Point(6, 70)
        Me.iconGroups.Name = "iconGroups"
        Me.iconGroups.Size = New System.Drawing.Size(48, 32)
        Me.iconGroups.TabIndex = 61
        Me.iconGroups.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.InfoLbl)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.DimGray
        Me.GroupBox2.Location = New System.Drawing.Point(403, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(215, 240)
        Me.GroupBox2.TabIndex = 64
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "400"
        '
        'CloseBtn
        '
        Me.CloseBtn.Location = New System.Drawing.Point(211, 333)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(172, 43)
        Me.CloseBtn.TabIndex = 66
        Me.CloseBtn.Text = "Close"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'ScanIcon
        '
        Me.ScanIcon.BackColor = System.Drawing.Color.Transparent
        Me.ScanIcon.Image = CType(resources.GetObject("ScanIcon.Image"), System.Drawing.Image)
        Me.ScanIcon.Location = New System.Drawing.Point(3, 34)
        Me.ScanIcon.Name = "ScanIcon"
        Me.ScanIcon.Size = New System.Drawing.Size(101, 67)
        Me.ScanIcon.TabIndex = 67
        Me.ScanIcon.TabStop = False
        '
        'ScanFinIcon
        '
        Me.ScanFinIcon.BackColor = System.Drawing.Color.Transparent
        Me.ScanFinIcon.Image = CType(resources.GetObject("ScanFinIcon.Image"), System.Drawing.Image)
        Me.ScanFinIcon.Location = New System.Drawing.Point(3, 37)
        Me.ScanFinIcon.Name = "ScanFinIcon"
        Me.ScanFinIcon.Size = New System.Drawing.Size(96, 64)
        Me.ScanFinIcon.TabIndex = 68
        Me.ScanFinIcon.TabStop = False
        Me.ScanFinIcon.Visible = False
        '
        'BW1
        '
        Me.BW1.WorkerReportsProgress = True
        Me.BW1.WorkerSupportsCancellation = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.detailLbl)
        Me.Panel1.Controls.Add(Me.Hlp_ScanWin)
        Me.Panel1.Controls.Add(Me.ProgLbl1)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ScanStopBtn)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.CloseBtn)
        Me.Panel1.Location = New System.Drawing.Point(120, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(635, 392)
        Me.Panel1.TabIndex = 70
        '
        'detailLbl
        '
        Me.detailLbl.AutoEllipsis = True
        Me.detailLbl.BackColor = System.Drawing.Color.Transparent
        Me.detailLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailLbl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.detailLbl.ForeColor = System.Drawing.Color.DarkGray
        Me.detailLbl.Location = New System.Drawing.Point(17, 66)
        Me.detailLbl.Name = "detailLbl"
        Me.detailLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.detailLbl.Size = New System.Drawing.Size(601, 18)
        Me.detailLbl.TabIndex = 68
        Me.detailLbl.Text = ""
        '
        'Hlp_ScanWin
        '
        Me.Hlp_ScanWin.Location = New System.Drawing.Point(606, 3)
        Me.Hlp_ScanWin.Name = "Hlp_ScanWin"
        Me.Hlp_ScanWin.Size = New System.Drawing.Size(24, 24)
        Me.Hlp_ScanWin.TabIndex = 67
        Me.Hlp_ScanWin.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.ScanFinIcon)
        Me.Panel2.Controls.Add(Me.ScanIcon)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(114, 412)
        Me.Panel2.TabIndex = 71
        '
        'iconDupeFolder
        '
        Me.iconDupeFolder.Image = CType(resources.GetObject("iconDupeFolder.Image"), System.Drawing.Image)
        Me.iconDupeFolder.Location = New System.Drawing.Point(6, 146)
        Me.iconDupeFolder.Name = "iconDupeFolder"
        Me.iconDupeFolder.Size = New System.Drawing.Size(48, 32)
        Me.iconDupeFolder.TabIndex = 66
        Me.iconDupeFolder.TabStop = False
        '
        'ProgLbl5
        '
        Me.ProgLbl5.AutoSize = True
        Me.ProgLbl5.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl5.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProgLbl5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgLbl5.ForeColor = System.Drawing.Color.Black
        Me.ProgLbl5.Location = New System.Drawing.Point(62, 150)
        Me.ProgLbl5.Name = "ProgLbl5"
        Me.ProgLbl5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgLbl5.Size = New System.Drawing.Size(147, 18)
        Me.ProgLbl5.TabIndex = 65
        Me.ProgLbl5.Text = ""
        '
        'DC_ScanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(767, 412)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "DC_ScanForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DC Scan Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.iconDupes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iconTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iconDrive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iconGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ScanIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScanFinIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.iconDupeFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents InfoLbl As System.Windows.Forms.Label
    Public WithEvents TimeLbl As System.Windows.Forms.Label
    Public WithEvents ProgLbl4 As System.Windows.Forms.Label
    Public WithEvents ProgLbl3 As System.Windows.Forms.Label
    Public WithEvents ProgLbl2 As System.Windows.Forms.Label
    Public WithEvents ProgLbl1 As System.Windows.Forms.Label
    Friend WithEvents ScanStopBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents iconGroups As System.Windows.Forms.PictureBox
    Friend WithEvents iconDrive As System.Windows.Forms.PictureBox
    Friend WithEvents iconTime As System.Windows.Forms.PictureBox
    Friend WithEvents iconDupes As System.Windows.Forms.PictureBox
    Friend WithEvents ScanIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ScanFinIcon As System.Windows.Forms.PictureBox
    Friend WithEvents BW1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Hlp_ScanWin As System.Windows.Forms.Button
    Public WithEvents detailLbl As System.Windows.Forms.Label
    Friend WithEvents iconDupeFolder As System.Windows.Forms.PictureBox
    Public WithEvents ProgLbl5 As System.Windows.Forms.Label
End Class
