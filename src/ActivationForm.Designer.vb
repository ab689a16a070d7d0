<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(ActivationForm))
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ActivateButton = New System.Windows.Forms.Button()
        Me.KeyTextBox = New System.Windows.Forms.TextBox()
        Me.PurchaseLogo = New System.Windows.Forms.PictureBox()
        Me.PurchaseButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.KeyEntryGroupBox = New System.Windows.Forms.GroupBox()
        Me.KeyIconPicture = New System.Windows.Forms.PictureBox()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.PurchaseGroupBox = New System.Windows.Forms.GroupBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.KeyDisplayGroupBox = New System.Windows.Forms.GroupBox()
        Me.KeyDisplayButton = New System.Windows.Forms.Button()
        Me.KeyDisplayIcon = New System.Windows.Forms.PictureBox()
        Me.KeyDisplayHeader = New System.Windows.Forms.Label()
        Me.KeyDisplayBox = New System.Windows.Forms.TextBox()
        Me.KeyDisplayHint = New System.Windows.Forms.Label()
        Me.MainPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ErrorGroupBox = New System.Windows.Forms.GroupBox()
        Me.ErrorDetailLabel = New System.Windows.Forms.Label()
        Me.ErrorIcon = New System.Windows.Forms.PictureBox()
        Me.ErrorCloseButton = New System.Windows.Forms.Button()
        Me.ContinueButton = New System.Windows.Forms.Button()
        CType(Me.PurchaseLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KeyEntryGroupBox.SuspendLayout()
        CType(Me.KeyIconPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PurchaseGroupBox.SuspendLayout()
        Me.KeyDisplayGroupBox.SuspendLayout()
        CType(Me.KeyDisplayIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainPanel.SuspendLayout()
        Me.ErrorGroupBox.SuspendLayout()
        CType(Me.ErrorIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.OkButton.Location = New System.Drawing.Point(225, 564)
        Me.OkButton.Name = "btnOk"
        Me.OkButton.Size = New System.Drawing.Size(129, 34)
        Me.OkButton.TabIndex = 5
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ActivateButton
        '
        Me.ActivateButton.AccessibleName = "No"
        Me.ActivateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActivateButton.Location = New System.Drawing.Point(429, 72)
        Me.ActivateButton.Name = "btnCancel"
        Me.ActivateButton.Size = New System.Drawing.Size(139, 28)
        Me.ActivateButton.TabIndex = 1
        Me.ActivateButton.Text = "Cancel"
        Me.ActivateButton.UseVisualStyleBackColor = True
        '
        'KeyTextBox
        '
        Me.KeyTextBox.AccessibleName = "Lookup Key"
        Me.KeyTextBox.BackColor = System.Drawing.Color.LightYellow
        Me.KeyTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyTextBox.Location = New System.Drawing.Point(42, 72)
        Me.KeyTextBox.Name = "lblLicenseFile"
        Me.KeyTextBox.Size = New System.Drawing.Size(381, 26)
        Me.KeyTextBox.TabIndex = 0
        '
        'PurchaseLogo
        '
        Me.PurchaseLogo.AccessibleName = "Info"
        Me.PurchaseLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PurchaseLogo.Image = CType(resources.GetObject("bcb_keyImage.Image"), System.Drawing.Image)
        Me.PurchaseLogo.Location = New System.Drawing.Point(6, 62)
        Me.PurchaseLogo.Name = "bcb_keyImage"
        Me.PurchaseLogo.Size = New System.Drawing.Size(175, 60)
        Me.PurchaseLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PurchaseLogo.TabIndex = 34
        Me.PurchaseLogo.TabStop = False
        '
        'PurchaseButton
        '
        Me.PurchaseButton.AccessibleName = "Open File."
        Me.PurchaseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurchaseButton.Image = CType(resources.GetObject("btnLicenseFile.Image"), System.Drawing.Image)
        Me.PurchaseButton.Location = New System.Drawing.Point(196, 77)
        Me.PurchaseButton.Name = "btnLicenseFile"
        Me.PurchaseButton.Size = New System.Drawing.Size(253, 45)
        Me.PurchaseButton.TabIndex = 0
        Me.PurchaseButton.Text = "A&ctivate Automatically - paste serial number"
        Me.PurchaseButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PurchaseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PurchaseButton.UseVisualStyleBackColor = True
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.BackColor = System.Drawing.Color.SteelBlue
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.Location = New System.Drawing.Point(6, 16)
        Me.HeaderLabel.Name = "txtInstruction1"
        Me.HeaderLabel.Padding = New System.Windows.Forms.Padding(5)
        Me.HeaderLabel.Size = New System.Drawing.Size(263, 31)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = "Purchase Information"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(39, 56)
        Me.HintLabel.Name = "bcb_labelDiv1"
        Me.HintLabel.Size = New System.Drawing.Size(309, 13)
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "Paste the details you received after purchasing DupeCleaner."
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.BackColor = System.Drawing.Color.SteelBlue
        Me.MessageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.White
        Me.MessageLabel.Location = New System.Drawing.Point(6, 16)
        Me.MessageLabel.Name = "Label2"
        Me.MessageLabel.Padding = New System.Windows.Forms.Padding(5)
        Me.MessageLabel.Size = New System.Drawing.Size(353, 31)
        Me.MessageLabel.TabIndex = 6
        Me.MessageLabel.Text = "Option 2: Activate Offline Extended Licence"
        '
        'KeyEntryGroupBox
        '
        Me.KeyEntryGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.KeyEntryGroupBox.Controls.Add(Me.KeyIconPicture)
        Me.KeyEntryGroupBox.Controls.Add(Me.HeaderLabel)
        Me.KeyEntryGroupBox.Controls.Add(Me.KeyTextBox)
        Me.KeyEntryGroupBox.Controls.Add(Me.HintLabel)
        Me.KeyEntryGroupBox.Controls.Add(Me.HelpButton)
        Me.KeyEntryGroupBox.Controls.Add(Me.ActivateButton)
        Me.KeyEntryGroupBox.Location = New System.Drawing.Point(3, 145)
        Me.KeyEntryGroupBox.Name = "pnlEnterLicenseFile"
        Me.KeyEntryGroupBox.Size = New System.Drawing.Size(574, 115)
        Me.KeyEntryGroupBox.TabIndex = 1
        Me.KeyEntryGroupBox.TabStop = False
        '
        'KeyIconPicture
        '
        Me.KeyIconPicture.Image = CType(resources.GetObject("bcb_licenseImage2.Image"), System.Drawing.Image)
        Me.KeyIconPicture.Location = New System.Drawing.Point(6, 66)
        Me.KeyIconPicture.Name = "bcb_licenseImage2"
        Me.KeyIconPicture.Size = New System.Drawing.Size(32, 32)
        Me.KeyIconPicture.TabIndex = 35
        Me.KeyIconPicture.TabStop = False
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpButton.Image = ImageResources.Image075()
        Me.HelpButton.Location = New System.Drawing.Point(540, 14)
        Me.HelpButton.Name = "btnRegister2"
        Me.HelpButton.Size = New System.Drawing.Size(28, 28)
        Me.HelpButton.TabIndex = 52
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'PurchaseGroupBox
        '
        Me.PurchaseGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PurchaseGroupBox.Controls.Add(Me.MessageLabel)
        Me.PurchaseGroupBox.Controls.Add(Me.PurchaseLogo)
        Me.PurchaseGroupBox.Controls.Add(Me.PurchaseButton)
        Me.PurchaseGroupBox.Location = New System.Drawing.Point(3, 387)
        Me.PurchaseGroupBox.Name = "pnlRegisteredOK"
        Me.PurchaseGroupBox.Size = New System.Drawing.Size(574, 142)
        Me.PurchaseGroupBox.TabIndex = 3
        Me.PurchaseGroupBox.TabStop = False
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.ErrorLabel.Location = New System.Drawing.Point(6, 66)
        Me.ErrorLabel.Name = "txtRegistrationComplete"
        Me.ErrorLabel.Size = New System.Drawing.Size(414, 41)
        Me.ErrorLabel.TabIndex = 37
        Me.ErrorLabel.Text = "Unexpected error"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'KeyDisplayGroupBox
        '
        Me.KeyDisplayGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.KeyDisplayGroupBox.Controls.Add(Me.KeyDisplayButton)
        Me.KeyDisplayGroupBox.Controls.Add(Me.KeyDisplayIcon)
        Me.KeyDisplayGroupBox.Controls.Add(Me.KeyDisplayHeader)
        Me.KeyDisplayGroupBox.Controls.Add(Me.KeyDisplayBox)
        Me.KeyDisplayGroupBox.Controls.Add(Me.KeyDisplayHint)
        Me.KeyDisplayGroupBox.Location = New System.Drawing.Point(3, 266)
        Me.KeyDisplayGroupBox.Name = "pnlEnterRegistrationDetails"
        Me.KeyDisplayGroupBox.Size = New System.Drawing.Size(574, 115)
        Me.KeyDisplayGroupBox.TabIndex = 2
        Me.KeyDisplayGroupBox.TabStop = False
        Me.KeyDisplayGroupBox.Visible = False
        '
        'KeyDisplayButton
        '
        Me.KeyDisplayButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.KeyDisplayButton.Image = ImageResources.Image075()
        Me.KeyDisplayButton.Location = New System.Drawing.Point(540, 14)
        Me.KeyDisplayButton.Name = "btnClose"
        Me.KeyDisplayButton.Size = New System.Drawing.Size(28, 28)
        Me.KeyDisplayButton.TabIndex = 53
        Me.KeyDisplayButton.UseVisualStyleBackColor = True
        '
        'KeyDisplayIcon
        '
        Me.KeyDisplayIcon.Image = CType(resources.GetObject("bcb_licenseImage1.Image"), System.Drawing.Image)
        Me.KeyDisplayIcon.Location = New System.Drawing.Point(6, 66)
        Me.KeyDisplayIcon.Name = "bcb_licenseImage1"
        Me.KeyDisplayIcon.Size = New System.Drawing.Size(32, 32)
        Me.KeyDisplayIcon.TabIndex = 35
        Me.KeyDisplayIcon.TabStop = False
        '
        'KeyDisplayHeader
        '
        Me.KeyDisplayHeader.AutoSize = True
        Me.KeyDisplayHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.KeyDisplayHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyDisplayHeader.ForeColor = System.Drawing.Color.White
        Me.KeyDisplayHeader.Location = New System.Drawing.Point(6, 16)
        Me.KeyDisplayHeader.Name = "Label1"
        Me.KeyDisplayHeader.Padding = New System.Windows.Forms.Padding(5)
        Me.KeyDisplayHeader.Size = New System.Drawing.Size(184, 31)
        Me.KeyDisplayHeader.TabIndex = 0
        Me.KeyDisplayHeader.Text = "Product Serial Key"
        '
        'KeyDisplayBox
        '
        Me.KeyDisplayBox.AccessibleName = "Lookup Key"
        Me.KeyDisplayBox.BackColor = System.Drawing.Color.LightYellow
        Me.KeyDisplayBox.Enabled = False
        Me.KeyDisplayBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyDisplayBox.Location = New System.Drawing.Point(42, 72)
        Me.KeyDisplayBox.Name = "lblRegistrationDetails1"
        Me.KeyDisplayBox.Size = New System.Drawing.Size(392, 26)
        Me.KeyDisplayBox.TabIndex = 0
        '
        'KeyDisplayHint
        '
        Me.KeyDisplayHint.AutoSize = True
        Me.KeyDisplayHint.Location = New System.Drawing.Point(39, 56)
        Me.KeyDisplayHint.Name = "txtInstruction2"
        Me.KeyDisplayHint.Size = New System.Drawing.Size(145, 13)
        Me.KeyDisplayHint.TabIndex = 5
        Me.KeyDisplayHint.Text = "That's all we need from you."
        '
        'MainPanel
        '
        Me.MainPanel.AutoSize = True
        Me.MainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainPanel.Controls.Add(Me.ErrorGroupBox)
        Me.MainPanel.Controls.Add(Me.KeyEntryGroupBox)
        Me.MainPanel.Controls.Add(Me.KeyDisplayGroupBox)
        Me.MainPanel.Controls.Add(Me.PurchaseGroupBox)
        Me.MainPanel.Controls.Add(Me.ContinueButton)
        Me.MainPanel.Controls.Add(Me.OkButton)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "FlowLayoutPanel1"
        Me.MainPanel.Size = New System.Drawing.Size(590, 616)
        Me.MainPanel.TabIndex = 39
        Me.MainPanel.WrapContents = False
        '
        'ErrorGroupBox
        '
        Me.ErrorGroupBox.Controls.Add(Me.ErrorDetailLabel)
        Me.ErrorGroupBox.Controls.Add(Me.ErrorIcon)
        Me.ErrorGroupBox.Controls.Add(Me.ErrorCloseButton)
        Me.ErrorGroupBox.Controls.Add(Me.ErrorLabel)
        Me.ErrorGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.ErrorGroupBox.Name = "grpGetLicenseFile"
        Me.ErrorGroupBox.Size = New System.Drawing.Size(574, 136)
        Me.ErrorGroupBox.TabIndex = 0
        Me.ErrorGroupBox.TabStop = False
        Me.ErrorGroupBox.Visible = False
        '
        'ErrorDetailLabel
        '
        Me.ErrorDetailLabel.AutoSize = True
        Me.ErrorDetailLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorDetailLabel.ForeColor = System.Drawing.Color.Black
        Me.ErrorDetailLabel.Location = New System.Drawing.Point(6, 117)
        Me.ErrorDetailLabel.Name = "btnManuallyActivate"
        Me.ErrorDetailLabel.Size = New System.Drawing.Size(16, 15)
        Me.ErrorDetailLabel.TabIndex = 40
        Me.ErrorDetailLabel.Text = "Unexpected error"
        Me.ErrorDetailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorIcon
        '
        Me.ErrorIcon.AccessibleName = "Info"
        Me.ErrorIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorIcon.Image = CType(resources.GetObject("bcb_keyImage2.Image"), System.Drawing.Image)
        Me.ErrorIcon.Location = New System.Drawing.Point(6, 9)
        Me.ErrorIcon.Name = "bcb_keyImage2"
        Me.ErrorIcon.Size = New System.Drawing.Size(350, 54)
        Me.ErrorIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ErrorIcon.TabIndex = 39
        Me.ErrorIcon.TabStop = False
        '
        'ErrorCloseButton
        '
        Me.ErrorCloseButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ErrorCloseButton.Location = New System.Drawing.Point(429, 72)
        Me.ErrorCloseButton.Name = "Label4"
        Me.ErrorCloseButton.Size = New System.Drawing.Size(139, 28)
        Me.ErrorCloseButton.TabIndex = 0
        Me.ErrorCloseButton.Text = "Trial"
        Me.ErrorCloseButton.UseVisualStyleBackColor = True
        '
        'ContinueButton
        '
        Me.ContinueButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ContinueButton.Location = New System.Drawing.Point(227, 535)
        Me.ContinueButton.Name = "btnWeb"
        Me.ContinueButton.Size = New System.Drawing.Size(126, 23)
        Me.ContinueButton.TabIndex = 4
        Me.ContinueButton.Text = "website..."
        Me.ContinueButton.UseVisualStyleBackColor = True
        Me.ContinueButton.Visible = False
        '
        'ActivationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(590, 616)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activation"
        Me.TopMost = True
        CType(Me.PurchaseLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KeyEntryGroupBox.ResumeLayout(False)
        Me.KeyEntryGroupBox.PerformLayout()
        CType(Me.KeyIconPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PurchaseGroupBox.ResumeLayout(False)
        Me.PurchaseGroupBox.PerformLayout()
        Me.KeyDisplayGroupBox.ResumeLayout(False)
        Me.KeyDisplayGroupBox.PerformLayout()
        CType(Me.KeyDisplayIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainPanel.ResumeLayout(False)
        Me.ErrorGroupBox.ResumeLayout(False)
        Me.ErrorGroupBox.PerformLayout()
        CType(Me.ErrorIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ActivateButton As System.Windows.Forms.Button
    Friend WithEvents KeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents PurchaseButton As System.Windows.Forms.Button
    Friend WithEvents PurchaseLogo As System.Windows.Forms.PictureBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents KeyEntryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PurchaseGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents KeyIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents KeyDisplayGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents KeyDisplayIcon As System.Windows.Forms.PictureBox
    Friend WithEvents KeyDisplayHeader As System.Windows.Forms.Label
    Friend WithEvents KeyDisplayBox As System.Windows.Forms.TextBox
    Friend WithEvents KeyDisplayHint As System.Windows.Forms.Label
    Friend WithEvents MainPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ErrorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorCloseButton As System.Windows.Forms.Button
    Friend WithEvents ErrorIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorDetailLabel As System.Windows.Forms.Label
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents KeyDisplayButton As System.Windows.Forms.Button
End Class
