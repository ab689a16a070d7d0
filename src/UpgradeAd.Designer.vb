<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpgradeAd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(UpgradeAd))
        Me.CloseBtn = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.t1 = New System.Windows.Forms.PictureBox
        Me.t2 = New System.Windows.Forms.PictureBox
        Me.t3 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PurchaseBtn = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.t12 = New System.Windows.Forms.PictureBox
        Me.t11 = New System.Windows.Forms.PictureBox
        Me.t10 = New System.Windows.Forms.PictureBox
        Me.t9 = New System.Windows.Forms.PictureBox
        Me.t8 = New System.Windows.Forms.PictureBox
        Me.t7 = New System.Windows.Forms.PictureBox
        Me.t6 = New System.Windows.Forms.PictureBox
        Me.t5 = New System.Windows.Forms.PictureBox
        Me.t4 = New System.Windows.Forms.PictureBox
        CType(Me.t1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseBtn
        '
        Me.CloseBtn.AutoSize = True
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602253991), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseBtn.Location = New System.Drawing.Point(274, 638)
        Me.CloseBtn.Name = StringCipher.Decrypt(-1602254053)
        Me.CloseBtn.Size = New System.Drawing.Size(158, 36)
        Me.CloseBtn.TabIndex = 2
        Me.CloseBtn.Text = StringCipher.Decrypt(-1602233156)
        Me.CloseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Location = New System.Drawing.Point(59, 175)
        Me.Label4.Name = StringCipher.Decrypt(-1602271421)
        Me.Label4.Size = New System.Drawing.Size(602, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = StringCipher.Decrypt(-1602271312)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Location = New System.Drawing.Point(62, 204)
        Me.Label5.Name = StringCipher.Decrypt(-1602271286)
        Me.Label5.Size = New System.Drawing.Size(442, 18)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = StringCipher.Decrypt(-1602271289)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Location = New System.Drawing.Point(65, 233)
        Me.Label6.Name = StringCipher.Decrypt(-1602279536)
        Me.Label6.Size = New System.Drawing.Size(431, 18)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = StringCipher.Decrypt(-1602271637)
        '
        't1
        '
        Me.t1.BackColor = System.Drawing.Color.Transparent
        Me.t1.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602271592)), System.Drawing.Image)
        Me.t1.Location = New System.Drawing.Point(29, 175)
        Me.t1.Name = StringCipher.Decrypt(-1602285193)
        Me.t1.Size = New System.Drawing.Size(24, 24)
        Me.t1.TabIndex = 8
        Me.t1.TabStop = False
        '
        't2
        '
        Me.t2.BackColor = System.Drawing.Color.Transparent
        Me.t2.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602271593)), System.Drawing.Image)
        Me.t2.Location = New System.Drawing.Point(32, 205)
        Me.t2.Name = StringCipher.Decrypt(-1602285078)
        Me.t2.Size = New System.Drawing.Size(24, 24)
        Me.t2.TabIndex = 9
        Me.t2.TabStop = False
        '
        't3
        '
        Me.t3.BackColor = System.Drawing.Color.Transparent
        Me.t3.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602271610)), System.Drawing.Image)
        Me.t3.Location = New System.Drawing.Point(35, 234)
        Me.t3.Name = StringCipher.Decrypt(-1602283767)
        Me.t3.Size = New System.Drawing.Size(24, 24)
        Me.t3.TabIndex = 10
        Me.t3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject(StringCipher.Decrypt(-1602233114)), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel1.Location = New System.Drawing.Point(54, 10)
        Me.Panel1.Name = StringCipher.Decrypt(-1602233149)
        Me.Panel1.Size = New System.Drawing.Size(555, 104)
        Me.Panel1.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Location = New System.Drawing.Point(77, 351)
        Me.Label1.Name = StringCipher.Decrypt(-1602244384)
        Me.Label1.Size = New System.Drawing.Size(321, 18)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = StringCipher.Decrypt(-1602271499)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Location = New System.Drawing.Point(68, 262)
        Me.Label2.Name = StringCipher.Decrypt(-1602280088)
        Me.Label2.Size = New System.Drawing.Size(390, 18)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = StringCipher.Decrypt(-1602271952)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(71, 291)
        Me.Label3.Name = StringCipher.Decrypt(-1602280181)
        Me.Label3.Size = New System.Drawing.Size(428, 18)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = StringCipher.Decrypt(-1602271896)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Location = New System.Drawing.Point(74, 320)
        Me.Label7.Name = StringCipher.Decrypt(-1602271833)
        Me.Label7.Size = New System.Drawing.Size(226, 18)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = StringCipher.Decrypt(-1602271852)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label8.Location = New System.Drawing.Point(80, 380)
        Me.Label8.Name = StringCipher.Decrypt(-1602271761)
        Me.Label8.Size = New System.Drawing.Size(443, 18)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = StringCipher.Decrypt(-1602271780)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label9.Location = New System.Drawing.Point(83, 409)
        Me.Label9.Name = StringCipher.Decrypt(-1602272244)
        Me.Label9.Size = New System.Drawing.Size(325, 18)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = StringCipher.Decrypt(-1602272135)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label10.Location = New System.Drawing.Point(86, 438)
        Me.Label10.Name = StringCipher.Decrypt(-1602272187)
        Me.Label10.Size = New System.Drawing.Size(385, 18)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = StringCipher.Decrypt(-1602272077)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label11.Location = New System.Drawing.Point(89, 467)
        Me.Label11.Name = StringCipher.Decrypt(-1602272021)
        Me.Label11.Size = New System.Drawing.Size(422, 18)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = StringCipher.Decrypt(-1602272039)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602249933), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label12.Location = New System.Drawing.Point(92, 496)
        Me.Label12.Name = StringCipher.Decrypt(-1602266346)
        Me.Label12.Size = New System.Drawing.Size(315, 18)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = StringCipher.Decrypt(-1602266364)
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.CloseBtn)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.t12)
        Me.Panel2.Controls.Add(Me.t11)
        Me.Panel2.Controls.Add(Me.t10)
        Me.Panel2.Controls.Add(Me.t9)
        Me.Panel2.Controls.Add(Me.t8)
        Me.Panel2.Controls.Add(Me.t7)
        Me.Panel2.Controls.Add(Me.t6)
        Me.Panel2.Controls.Add(Me.t5)
        Me.Panel2.Controls.Add(Me.t4)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.t1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.t2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.t3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(5, 6)
        Me.Panel2.Name = StringCipher.Decrypt(-1602235521)
        Me.Panel2.Size = New System.Drawing.Size(705, 681)
        Me.Panel2.TabIndex = 23
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PurchaseBtn)
        Me.GroupBox1.Location = New System.Drawing.Point(59, 532)
        Me.GroupBox1.Name = StringCipher.Decrypt(-1602232942)
        Me.GroupBox1.Size = New System.Drawing.Size(539, 86)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602229845)), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(179, 19)
        Me.PictureBox1.Name = StringCipher.Decrypt(-1602229869)
        Me.PictureBox1.Size = New System.Drawing.Size(175, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602229777)), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(360, 23)
        Me.PictureBox2.Name = StringCipher.Decrypt(-1602229801)
        Me.PictureBox2.Size = New System.Drawing.Size(168, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        '
        'PurchaseBtn
        '
        Me.PurchaseBtn.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602253991), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PurchaseBtn.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602284468)), System.Drawing.Image)
        Me.PurchaseBtn.Location = New System.Drawing.Point(15, 21)
        Me.PurchaseBtn.Name = StringCipher.Decrypt(-1602284364)
        Me.PurchaseBtn.Size = New System.Drawing.Size(158, 50)
        Me.PurchaseBtn.TabIndex = 0
        Me.PurchaseBtn.Text = StringCipher.Decrypt(-1602284378)
        Me.PurchaseBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PurchaseBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PurchaseBtn.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.LightSlateGray
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font(StringCipher.Decrypt(-1602266291), 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(16, 127)
        Me.Label13.Name = StringCipher.Decrypt(-1602266181)
        Me.Label13.Padding = New System.Windows.Forms.Padding(5)
        Me.Label13.Size = New System.Drawing.Size(670, 35)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = StringCipher.Decrypt(-1602266199)
        '
        't12
        '
        Me.t12.BackColor = System.Drawing.Color.Transparent
        Me.t12.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266141)), System.Drawing.Image)
        Me.t12.Location = New System.Drawing.Point(62, 496)
        Me.t12.Name = StringCipher.Decrypt(-1602266157)
        Me.t12.Size = New System.Drawing.Size(24, 24)
        Me.t12.TabIndex = 31
        Me.t12.TabStop = False
        '
        't11
        '
        Me.t11.BackColor = System.Drawing.Color.Transparent
        Me.t11.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266163)), System.Drawing.Image)
        Me.t11.Location = New System.Drawing.Point(59, 467)
        Me.t11.Name = StringCipher.Decrypt(-1602266563)
        Me.t11.Size = New System.Drawing.Size(24, 24)
        Me.t11.TabIndex = 30
        Me.t11.TabStop = False
        '
        't10
        '
        Me.t10.BackColor = System.Drawing.Color.Transparent
        Me.t10.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266569)), System.Drawing.Image)
        Me.t10.Location = New System.Drawing.Point(56, 438)
        Me.t10.Name = StringCipher.Decrypt(-1602266585)
        Me.t10.Size = New System.Drawing.Size(24, 24)
        Me.t10.TabIndex = 29
        Me.t10.TabStop = False
        '
        't9
        '
        Me.t9.BackColor = System.Drawing.Color.Transparent
        Me.t9.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266607)), System.Drawing.Image)
        Me.t9.Location = New System.Drawing.Point(53, 409)
        Me.t9.Name = StringCipher.Decrypt(-1602266624)
        Me.t9.Size = New System.Drawing.Size(24, 24)
        Me.t9.TabIndex = 28
        Me.t9.TabStop = False
        '
        't8
        '
        Me.t8.BackColor = System.Drawing.Color.Transparent
        Me.t8.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266503)), System.Drawing.Image)
        Me.t8.Location = New System.Drawing.Point(50, 380)
        Me.t8.Name = StringCipher.Decrypt(-1602266520)
        Me.t8.Size = New System.Drawing.Size(24, 24)
        Me.t8.TabIndex = 27
        Me.t8.TabStop = False
        '
        't7
        '
        Me.t7.BackColor = System.Drawing.Color.Transparent
        Me.t7.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266527)), System.Drawing.Image)
        Me.t7.Location = New System.Drawing.Point(47, 351)
        Me.t7.Name = StringCipher.Decrypt(-1602266544)
        Me.t7.Size = New System.Drawing.Size(24, 24)
        Me.t7.TabIndex = 26
        Me.t7.TabStop = False
        '
        't6
        '
        Me.t6.BackColor = System.Drawing.Color.Transparent
        Me.t6.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266551)), System.Drawing.Image)
        Me.t6.Location = New System.Drawing.Point(44, 321)
        Me.t6.Name = StringCipher.Decrypt(-1602266440)
        Me.t6.Size = New System.Drawing.Size(24, 24)
        Me.t6.TabIndex = 25
        Me.t6.TabStop = False
        '
        't5
        '
        Me.t5.BackColor = System.Drawing.Color.Transparent
        Me.t5.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266447)), System.Drawing.Image)
        Me.t5.Location = New System.Drawing.Point(41, 292)
        Me.t5.Name = StringCipher.Decrypt(-1602266464)
        Me.t5.Size = New System.Drawing.Size(24, 24)
        Me.t5.TabIndex = 24
        Me.t5.TabStop = False
        '
        't4
        '
        Me.t4.BackColor = System.Drawing.Color.Transparent
        Me.t4.Image = CType(resources.GetObject(StringCipher.Decrypt(-1602266471)), System.Drawing.Image)
        Me.t4.Location = New System.Drawing.Point(38, 263)
        Me.t4.Name = StringCipher.Decrypt(-1602266488)
        Me.t4.Size = New System.Drawing.Size(24, 24)
        Me.t4.TabIndex = 23
        Me.t4.TabStop = False
        '
        'UpgradeAd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(716, 693)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(StringCipher.Decrypt(-1602240007)), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringCipher.Decrypt(-1602266495)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringCipher.Decrypt(-1602266383)
        CType(Me.t1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.t4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents t1 As System.Windows.Forms.PictureBox
    Friend WithEvents t2 As System.Windows.Forms.PictureBox
    Friend WithEvents t3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents t12 As System.Windows.Forms.PictureBox
    Friend WithEvents t11 As System.Windows.Forms.PictureBox
    Friend WithEvents t10 As System.Windows.Forms.PictureBox
    Friend WithEvents t9 As System.Windows.Forms.PictureBox
    Friend WithEvents t8 As System.Windows.Forms.PictureBox
    Friend WithEvents t7 As System.Windows.Forms.PictureBox
    Friend WithEvents t6 As System.Windows.Forms.PictureBox
    Friend WithEvents t5 As System.Windows.Forms.PictureBox
    Friend WithEvents t4 As System.Windows.Forms.PictureBox
    Friend WithEvents PurchaseBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
