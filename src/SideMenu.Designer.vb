<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SideMenu
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(SideMenu))
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.CloseButton = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonR = New System.Windows.Forms.ToolStripButton()
        Me.AccountButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonT = New System.Windows.Forms.ToolStripButton()
        Me.SelectButton = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelF = New System.Windows.Forms.ToolStripLabel()
        Me.CheckBoxB = New System.Windows.Forms.ToolStripButton()
        Me.CheckBoxC = New System.Windows.Forms.ToolStripButton()
        Me.CheckBoxA = New System.Windows.Forms.ToolStripButton()
        Me.SectionLabelA = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonA = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonU = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonB = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelA = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonE = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonC = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonD = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelB = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonF = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonG = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelC = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonH = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonI = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelD = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonJ = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonK = New System.Windows.Forms.ToolStripButton()
        Me.GroupLabelE = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonL = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonM = New System.Windows.Forms.ToolStripButton()
        Me.SectionLabelB = New System.Windows.Forms.ToolStripLabel()
        Me.ItemButtonS = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonN = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonO = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonP = New System.Windows.Forms.ToolStripButton()
        Me.ItemButtonQ = New System.Windows.Forms.ToolStripButton()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.HideButton = New System.Windows.Forms.Button()
        Me.MainToolStrip.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.MainToolStrip.CanOverflow = False
        Me.MainToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseButton, Me.ItemButtonR, Me.AccountButton, Me.RefreshButton, Me.ItemButtonT, Me.SelectButton, Me.GroupLabelF, Me.CheckBoxB, Me.CheckBoxC, Me.CheckBoxA, Me.SectionLabelA, Me.ItemButtonA, Me.ItemButtonU, Me.ItemButtonB, Me.GroupLabelA, Me.ItemButtonE, Me.ItemButtonC, Me.ItemButtonD, Me.GroupLabelB, Me.ItemButtonF, Me.ItemButtonG, Me.GroupLabelC, Me.ItemButtonH, Me.ItemButtonI, Me.GroupLabelD, Me.ItemButtonJ, Me.ItemButtonK, Me.GroupLabelE, Me.ItemButtonL, Me.ItemButtonM, Me.SectionLabelB, Me.ItemButtonS, Me.ItemButtonN, Me.ItemButtonO, Me.ItemButtonP, Me.ItemButtonQ})
        Me.MainToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 12)
        Me.MainToolStrip.Name = "MainToolStrip"
        Me.MainToolStrip.Padding = New System.Windows.Forms.Padding(3, 0, 12, 0)
        Me.MainToolStrip.Size = New System.Drawing.Size(240, 824)
        Me.MainToolStrip.TabIndex = 0
        Me.MainToolStrip.TabStop = True
        Me.MainToolStrip.Text = "ToolStrip1"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseButton.Enabled = False
        Me.CloseButton.Image = CType(ImageResources.Image002(), System.Drawing.Image)
        Me.CloseButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(131, 20)
        Me.CloseButton.Text = "Standard Version"
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonR
        '
        Me.ItemButtonR.Image = CType(ImageResources.Image148(), System.Drawing.Image)
        Me.ItemButtonR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonR.Name = "ItemButtonR"
        Me.ItemButtonR.Size = New System.Drawing.Size(183, 20)
        Me.ItemButtonR.Text = "Professional Version"
        Me.ItemButtonR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AccountButton
        '
        Me.AccountButton.BackColor = System.Drawing.Color.Transparent
        Me.AccountButton.Image = CType(ImageResources.Image047(), System.Drawing.Image)
        Me.AccountButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AccountButton.Name = "AccountButton"
        Me.AccountButton.Size = New System.Drawing.Size(77, 20)
        Me.AccountButton.Text = "Photo"
        Me.AccountButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = CType(ImageResources.Image151(), System.Drawing.Image)
        Me.RefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(96, 20)
        Me.RefreshButton.Text = "Custom Mode"
        Me.RefreshButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonT
        '
        Me.ItemButtonT.Image = CType(ImageResources.Image084(), System.Drawing.Image)
        Me.ItemButtonT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonT.Name = "ItemButtonT"
        Me.ItemButtonT.Size = New System.Drawing.Size(92, 20)
        Me.ItemButtonT.Text = "Community"
        '
        'SelectButton
        '
        Me.SelectButton.Image = CType(ImageResources.Image001(), System.Drawing.Image)
        Me.SelectButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(84, 20)
        Me.SelectButton.Text = "Hide Menu"
        '
        'GroupLabelF
        '
        Me.GroupLabelF.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupLabelF.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelF.Image = CType(ImageResources.Image066(), System.Drawing.Image)
        Me.GroupLabelF.Name = "GroupLabelF"
        Me.GroupLabelF.Size = New System.Drawing.Size(66, 16)
        Me.GroupLabelF.Text = "Pro Mode"
        Me.GroupLabelF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxB
        '
        Me.CheckBoxB.CheckOnClick = True
        Me.CheckBoxB.Image = CType(resources.GetObject("CheckBoxB.Image"), System.Drawing.Image)
        Me.CheckBoxB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckBoxB.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.CheckBoxB.Name = "CheckBoxB"
        Me.CheckBoxB.Size = New System.Drawing.Size(125, 20)
        Me.CheckBoxB.Text = "Audio (MP3, WMA)"
        '
        'CheckBoxC
        '
        Me.CheckBoxC.CheckOnClick = True
        Me.CheckBoxC.Image = CType(resources.GetObject("CheckBoxC.Image"), System.Drawing.Image)
        Me.CheckBoxC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckBoxC.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.CheckBoxC.Name = "CheckBoxC"
        Me.CheckBoxC.Size = New System.Drawing.Size(148, 20)
        Me.CheckBoxC.Text = "Full Match (MD5, CRC)"
        '
        'CheckBoxA
        '
        Me.CheckBoxA.CheckOnClick = True
        Me.CheckBoxA.Image = CType(resources.GetObject("CheckBoxA.Image"), System.Drawing.Image)
        Me.CheckBoxA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckBoxA.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.CheckBoxA.Size = New System.Drawing.Size(198, 20)
        Me.CheckBoxA.Text = "Whole Folder Name Match"
        Me.CheckBoxA.Visible = False
        '
        'SectionLabelA
        '
        Me.SectionLabelA.BackColor = System.Drawing.Color.Gainsboro
        Me.SectionLabelA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SectionLabelA.Image = CType(ImageResources.Image141(), System.Drawing.Image)
        Me.SectionLabelA.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.SectionLabelA.Name = "SectionLabelA"
        Me.SectionLabelA.Size = New System.Drawing.Size(104, 16)
        Me.SectionLabelA.Text = "Supported"
        Me.SectionLabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonA
        '
        Me.ItemButtonA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonA.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonA.Name = "ItemButtonA"
        Me.ItemButtonA.Size = New System.Drawing.Size(145, 19)
        Me.ItemButtonA.Text = "Images (JPG, PNG etc.)"
        '
        'ItemButtonU
        '
        Me.ItemButtonU.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonU.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonU.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonU.Name = "ItemButtonU"
        Me.ItemButtonU.Size = New System.Drawing.Size(205, 19)
        Me.ItemButtonU.Text = "Hidden and Subfolder Content"
        '
        'ItemButtonB
        '
        Me.ItemButtonB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonB.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonB.Name = "ItemButtonB"
        Me.ItemButtonB.Size = New System.Drawing.Size(170, 19)
        Me.ItemButtonB.Text = "Empty or Corrupt Content"
        '
        'GroupLabelA
        '
        Me.GroupLabelA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelA.Image = CType(ImageResources.Image092(), System.Drawing.Image)
        Me.GroupLabelA.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.GroupLabelA.Name = "GroupLabelA"
        Me.GroupLabelA.Size = New System.Drawing.Size(98, 16)
        Me.GroupLabelA.Text = "Basic Scans"
        Me.GroupLabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonE
        '
        Me.ItemButtonE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonE.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonE.Name = "ItemButtonE"
        Me.ItemButtonE.Size = New System.Drawing.Size(116, 19)
        Me.ItemButtonE.Text = "Audio Fingerprint"
        '
        'ItemButtonC
        '
        Me.ItemButtonC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonC.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonC.Name = "ItemButtonC"
        Me.ItemButtonC.Size = New System.Drawing.Size(143, 19)
        Me.ItemButtonC.Text = StringDecoder.Decode(-151171690)
        '
        'ItemButtonD
        '
        Me.ItemButtonD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonD.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonD.Name = "ItemButtonD"
        Me.ItemButtonD.Size = New System.Drawing.Size(119, 19)
        Me.ItemButtonD.Text = StringDecoder.Decode(-151172026)
        '
        'GroupLabelB
        '
        Me.GroupLabelB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelB.Image = CType(ImageResources.Image102(), System.Drawing.Image)
        Me.GroupLabelB.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.GroupLabelB.Name = "GroupLabelB"
        Me.GroupLabelB.Size = New System.Drawing.Size(99, 16)
        Me.GroupLabelB.Text = "Audio Scans"
        Me.GroupLabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonF
        '
        Me.ItemButtonF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonF.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonF.Name = "ItemButtonF"
        Me.ItemButtonF.Size = New System.Drawing.Size(77, 19)
        Me.ItemButtonF.Text = StringDecoder.Decode(-151171864)
        '
        'ItemButtonG
        '
        Me.ItemButtonG.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonG.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonG.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonG.Name = "ItemButtonG"
        Me.ItemButtonG.Size = New System.Drawing.Size(71, 19)
        Me.ItemButtonG.Text = StringDecoder.Decode(-151171890)
        '
        'GroupLabelC
        '
        Me.GroupLabelC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelC.Image = CType(ImageResources.Image016(), System.Drawing.Image)
        Me.GroupLabelC.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.GroupLabelC.Name = "GroupLabelC"
        Me.GroupLabelC.Size = New System.Drawing.Size(118, 16)
        Me.GroupLabelC.Text = StringDecoder.Decode(-151171922)
        Me.GroupLabelC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonH
        '
        Me.ItemButtonH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonH.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonH.Name = "ItemButtonH"
        Me.ItemButtonH.Size = New System.Drawing.Size(74, 19)
        Me.ItemButtonH.Text = "Full Match"
        '
        'ItemButtonI
        '
        Me.ItemButtonI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonI.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonI.Name = "ItemButtonI"
        Me.ItemButtonI.Size = New System.Drawing.Size(69, 19)
        Me.ItemButtonI.Text = "Photo DNA"
        '
        'GroupLabelD
        '
        Me.GroupLabelD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelD.Image = CType(ImageResources.Image016(), System.Drawing.Image)
        Me.GroupLabelD.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.GroupLabelD.Name = "GroupLabelD"
        Me.GroupLabelD.Size = New System.Drawing.Size(111, 16)
        Me.GroupLabelD.Text = "Similarity Search"
        Me.GroupLabelD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonJ
        '
        Me.ItemButtonJ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonJ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonJ.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonJ.Name = "ItemButtonJ"
        Me.ItemButtonJ.Size = New System.Drawing.Size(74, 19)
        Me.ItemButtonJ.Text = "Full Match"
        '
        'ItemButtonK
        '
        Me.ItemButtonK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonK.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonK.Name = "ItemButtonK"
        Me.ItemButtonK.Size = New System.Drawing.Size(69, 19)
        Me.ItemButtonK.Text = "Photo DNA"
        '
        'GroupLabelE
        '
        Me.GroupLabelE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupLabelE.Image = CType(ImageResources.Image150(), System.Drawing.Image)
        Me.GroupLabelE.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.GroupLabelE.Name = "GroupLabelE"
        Me.GroupLabelE.Size = New System.Drawing.Size(61, 16)
        Me.GroupLabelE.Text = "Similar"
        Me.GroupLabelE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonL
        '
        Me.ItemButtonL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonL.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonL.Name = "ItemButtonL"
        Me.ItemButtonL.Size = New System.Drawing.Size(73, 19)
        Me.ItemButtonL.Text = "Find Files"
        '
        'ItemButtonM
        '
        Me.ItemButtonM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonM.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonM.Name = "ItemButtonM"
        Me.ItemButtonM.Size = New System.Drawing.Size(79, 19)
        Me.ItemButtonM.Text = "Clean Files"
        '
        'SectionLabelB
        '
        Me.SectionLabelB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SectionLabelB.Image = CType(ImageResources.Image151(), System.Drawing.Image)
        Me.SectionLabelB.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.SectionLabelB.Name = "SectionLabelB"
        Me.SectionLabelB.Size = New System.Drawing.Size(71, 16)
        Me.SectionLabelB.Text = StringDecoder.Decode(-151211123)
        Me.SectionLabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemButtonS
        '
        Me.ItemButtonS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonS.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonS.Name = "ItemButtonS"
        Me.ItemButtonS.Size = New System.Drawing.Size(106, 19)
        Me.ItemButtonS.Text = "MP3 / MP2 / MP1"
        '
        'ItemButtonN
        '
        Me.ItemButtonN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonN.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonN.Name = "ItemButtonN"
        Me.ItemButtonN.Size = New System.Drawing.Size(105, 19)
        Me.ItemButtonN.Text = "Ogg / Vorbis"
        '
        'ItemButtonO
        '
        Me.ItemButtonO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonO.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonO.Name = "ItemButtonO"
        Me.ItemButtonO.Size = New System.Drawing.Size(106, 19)
        Me.ItemButtonO.Text = "WMA / WMV"
        '
        'ItemButtonP
        '
        Me.ItemButtonP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonP.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonP.Name = "ItemButtonP"
        Me.ItemButtonP.Size = New System.Drawing.Size(80, 19)
        Me.ItemButtonP.Text = "AAC / RAW"
        '
        'ItemButtonQ
        '
        Me.ItemButtonQ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemButtonQ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItemButtonQ.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ItemButtonQ.Name = "ItemButtonQ"
        Me.ItemButtonQ.Size = New System.Drawing.Size(81, 19)
        Me.ItemButtonQ.Text = "M4A / 3G2"
        '
        'LayoutPanel
        '
        Me.LayoutPanel.AutoSize = True
        Me.LayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayoutPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.LayoutPanel.ColumnCount = 3
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.Controls.Add(Me.LogoPicture, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.TitleLabel, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.ContentPanel, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.HideButton, 2, 0)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.LayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.LayoutPanel.Name = "LayoutPanel"
        Me.LayoutPanel.RowCount = 2
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPanel.Size = New System.Drawing.Size(247, 671)
        Me.LayoutPanel.TabIndex = 52
        '
        'LogoPicture
        '
        Me.LogoPicture.BackColor = System.Drawing.Color.SteelBlue
        Me.LogoPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogoPicture.Image = CType(resources.GetObject("LogoPicture.Image"), System.Drawing.Image)
        Me.LogoPicture.Location = New System.Drawing.Point(0, 0)
        Me.LogoPicture.Margin = New System.Windows.Forms.Padding(0)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.Size = New System.Drawing.Size(37, 44)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.LogoPicture.TabIndex = 9
        Me.LogoPicture.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.SteelBlue
        Me.TitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Location = New System.Drawing.Point(37, 0)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(153, 44)
        Me.TitleLabel.TabIndex = 11
        Me.TitleLabel.Text = "Duplicate Cleaner"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.AutoSize = True
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.LayoutPanel.SetColumnSpan(Me.ContentPanel, 3)
        Me.ContentPanel.Controls.Add(Me.MainToolStrip)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(0, 44)
        Me.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Size = New System.Drawing.Size(247, 627)
        Me.ContentPanel.TabIndex = 53
        '
        'HideButton
        '
        Me.HideButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HideButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HideButton.Image = CType(ImageResources.Image085(), System.Drawing.Image)
        Me.HideButton.Location = New System.Drawing.Point(211, 6)
        Me.HideButton.Margin = New System.Windows.Forms.Padding(4)
        Me.HideButton.Name = "HideButton"
        Me.HideButton.Size = New System.Drawing.Size(32, 32)
        Me.HideButton.TabIndex = 54
        Me.HideButton.UseVisualStyleBackColor = True
        '
        'SideMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LayoutPanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "SideMenu"
        Me.Size = New System.Drawing.Size(247, 671)
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents CloseButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents AccountButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SectionLabelA As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ItemButtonA As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonB As System.Windows.Forms.ToolStripButton
    Friend WithEvents SectionLabelB As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ItemButtonC As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonD As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupLabelA As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GroupLabelB As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GroupLabelC As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GroupLabelD As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GroupLabelE As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SelectButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonE As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonF As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonG As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonH As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonI As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonJ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonK As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonL As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonM As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonN As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonO As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonP As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonQ As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupLabelF As System.Windows.Forms.ToolStripLabel
    Friend WithEvents HideButton As System.Windows.Forms.Button
    Friend WithEvents CheckBoxA As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonR As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonS As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonT As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItemButtonU As System.Windows.Forms.ToolStripButton
    ' Captioned by FormLocalizer; their place in the strip is not in the designer.
    Friend WithEvents SectionLabelC As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents SectionLabelD As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents ItemButtonV As New System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxC As System.Windows.Forms.ToolStripButton
End Class
