<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegisterFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(RegisterFrm))
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ErrorImg = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Hlp_Reg = New System.Windows.Forms.Button
        Me.ExitBtn = New System.Windows.Forms.Button
        Me.RegTrialPic = New System.Windows.Forms.PictureBox
        Me.Regbtn = New System.Windows.Forms.Button
        Me.RegOKPic = New System.Windows.Forms.PictureBox
        Me.OKBtn = New System.Windows.Forms.Button
        Me.LicenseKeyLbl = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblResult = New System.Windows.Forms.Label
        Me.licKeyTxt = New System.Windows.Forms.TextBox
        Me.PurchaseBtn = New System.Windows.Forms.Button
        Me.PurchasePanel = New System.Windows.Forms.Panel
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.RegTrialPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegOKPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PurchasePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel6.Controls.Add(Me.PictureBox1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(82, 372)
        Me.Panel6.TabIndex = 18
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'ErrorImg
        '
        Me.ErrorImg.BackColor = System.Drawing.Color.Transparent
        Me.ErrorImg.Enabled = False
        Me.ErrorImg.Image = CType(resources.GetObject("ErrorImg.Image"), System.Drawing.Image)
        Me.ErrorImg.Location = New System.Drawing.Point(22, 70)
        Me.ErrorImg.Name = "ErrorImg"
        Me.ErrorImg.Size = New System.Drawing.Size(64, 64)
        Me.ErrorImg.TabIndex = 8
        Me.ErrorImg.TabStop = False
        Me.ErrorImg.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Hlp_Reg)
        Me.Panel1.Controls.Add(Me.ExitBtn)
        Me.Panel1.Controls.Add(Me.RegTrialPic)
        Me.Panel1.Controls.Add(Me.Regbtn)
        Me.Panel1.Controls.Add(Me.RegOKPic)
        Me.Panel1.Controls.Add(Me.ErrorImg)
        Me.Panel1.Controls.Add(Me.OKBtn)
        Me.Panel1.Controls.Add(Me.LicenseKeyLbl)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.lblResult)
        Me.Panel1.Controls.Add(Me.licKeyTxt)
        Me.Panel1.Location = New System.Drawing.Point(99, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(540, 232)
        Me.Panel1.TabIndex = 19
        '
        'ColButton1
        '
        Me.Hlp_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Hlp_Reg.Image = CType(resources.GetObject("ColButton1.Image"), System.Drawing.Image)
        Me.Hlp_Reg.Location = New System.Drawing.Point(511, 3)
        Me.Hlp_Reg.Name = "ColButton1"
        Me.Hlp_Reg.Size = New System.Drawing.Size(24, 24)
        Me.Hlp_Reg.TabIndex = 71
        Me.Hlp_Reg.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.ExitBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitBtn.Location = New System.Drawing.Point(184, 182)
        Me.ExitBtn.Name = "CancelBtn"
        Me.ExitBtn.Size = New System.Drawing.Size(162, 45)
        Me.ExitBtn.TabIndex = 3
        Me.ExitBtn.Text = "Trial"
        Me.ExitBtn.UseVisualStyleBackColor = True
        '
        'PurchasePic
        '
        Me.RegTrialPic.BackColor = System.Drawing.Color.Transparent
        Me.RegTrialPic.Enabled = False
        Me.RegTrialPic.Image = CType(resources.GetObject("PurchasePic.Image"), System.Drawing.Image)
        Me.RegTrialPic.Location = New System.Drawing.Point(21, 70)
        Me.RegTrialPic.Name = "PurchasePic"
        Me.RegTrialPic.Size = New System.Drawing.Size(64, 64)
        Me.RegTrialPic.TabIndex = 23
        Me.RegTrialPic.TabStop = False
        Me.RegTrialPic.Visible = False
        '
        'PurchaseBtn
        '
        Me.Regbtn.Location = New System.Drawing.Point(378, 26)
        Me.Regbtn.Name = "PurchaseBtn"
        Me.Regbtn.Size = New System.Drawing.Size(109, 37)
        Me.Regbtn.TabIndex = 1
        Me.Regbtn.Text = "Purchase"
        Me.Regbtn.UseVisualStyleBackColor = True
        '
        'lblResult
        '
        Me.RegOKPic.BackColor = System.Drawing.Color.Transparent
        Me.RegOKPic.Enabled = False
        Me.RegOKPic.Image = CType(resources.GetObject("lblResult.Image"), System.Drawing.Image)
        Me.RegOKPic.Location = New System.Drawing.Point(22, 70)
        Me.RegOKPic.Name = "lblResult"
        Me.RegOKPic.Size = New System.Drawing.Size(64, 64)
        Me.RegOKPic.TabIndex = 20
        Me.RegOKPic.TabStop = False
        Me.RegOKPic.Visible = False
        '
        'LicenseKeyLbl
        '
        Me.OKBtn.Enabled = False
        Me.OKBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKBtn.Location = New System.Drawing.Point(184, 182)
        Me.OKBtn.Name = "LicenseKeyLbl"
        Me.OKBtn.Size = New System.Drawing.Size(162, 45)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "Register"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.LicenseKeyLbl.AutoSize = True
        Me.LicenseKeyLbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LicenseKeyLbl.Location = New System.Drawing.Point(78, 26)
        Me.LicenseKeyLbl.Name = "lblStatus"
        Me.LicenseKeyLbl.Size = New System.Drawing.Size(68, 13)
        Me.LicenseKeyLbl.TabIndex = 17
        Me.LicenseKeyLbl.Text = "Trial version"
        '
        'licKeyTxt
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblStatus.Location = New System.Drawing.Point(93, 117)
        Me.lblStatus.Name = "licKeyTxt"
        Me.lblStatus.Size = New System.Drawing.Size(424, 62)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "The trial version doesn't support Duplicate Image searching."
        '
        'label4
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblResult.Location = New System.Drawing.Point(92, 86)
        Me.lblResult.Name = "label4"
        Me.lblResult.Size = New System.Drawing.Size(95, 20)
        Me.lblResult.TabIndex = 1
        Me.lblResult.Text = "License Key:"
        '
        'licenseKeyTextBox
        '
        Me.licKeyTxt.Location = New System.Drawing.Point(81, 42)
        Me.licKeyTxt.Name = "licenseKeyTextBox"
        Me.licKeyTxt.Size = New System.Drawing.Size(291, 20)
        Me.licKeyTxt.TabIndex = 0
        '
        'CloseBtn
        '
        Me.PurchaseBtn.Image = CType(resources.GetObject("CloseBtn.Image"), System.Drawing.Image)
        Me.PurchaseBtn.Location = New System.Drawing.Point(369, 25)
        Me.PurchaseBtn.Name = "CloseBtn"
        Me.PurchaseBtn.Size = New System.Drawing.Size(148, 50)
        Me.PurchaseBtn.TabIndex = 0
        Me.PurchaseBtn.Text = "Close"
        Me.PurchaseBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PurchaseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PurchaseBtn.UseVisualStyleBackColor = True
        '
        'CloseBtnPnl
        '
        Me.PurchasePanel.AutoSize = True
        Me.PurchasePanel.BackColor = System.Drawing.Color.Transparent
        Me.PurchasePanel.BackgroundImage = CType(resources.GetObject("CloseBtnPnl.BackgroundImage"), System.Drawing.Image)
        Me.PurchasePanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PurchasePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PurchasePanel.Controls.Add(Me.PurchaseBtn)
        Me.PurchasePanel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PurchasePanel.Location = New System.Drawing.Point(99, 260)
        Me.PurchasePanel.Name = "CloseBtnPnl"
        Me.PurchasePanel.Size = New System.Drawing.Size(540, 100)
        Me.PurchasePanel.TabIndex = 23
        '
        'RegisterFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(649, 372)
        Me.ControlBox = False
        Me.Controls.Add(Me.PurchasePanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegisterFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register Duplicate Cleaner"
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.RegTrialPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegOKPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PurchasePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ErrorImg As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents licKeyTxt As System.Windows.Forms.TextBox
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Private WithEvents LicenseKeyLbl As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents RegOKPic As System.Windows.Forms.PictureBox
    Friend WithEvents Regbtn As System.Windows.Forms.Button
    Friend WithEvents PurchaseBtn As System.Windows.Forms.Button
    Friend WithEvents RegTrialPic As System.Windows.Forms.PictureBox
    Friend WithEvents PurchasePanel As System.Windows.Forms.Panel
    Friend WithEvents ExitBtn As System.Windows.Forms.Button
    Friend WithEvents Hlp_Reg As System.Windows.Forms.Button
End Class
