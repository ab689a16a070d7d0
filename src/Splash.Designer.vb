<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New PlaceholderComponentResourceManager(GetType(Splash))
        Me.VersionLbl = New System.Windows.Forms.Label()
        Me.FreePic = New System.Windows.Forms.PictureBox()
        Me.TypeLbl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.FreePic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VersionLbl
        '
        Me.VersionLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.VersionLbl.AutoSize = True
        Me.VersionLbl.BackColor = System.Drawing.Color.Transparent
        Me.VersionLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLbl.ForeColor = System.Drawing.Color.Black
        Me.VersionLbl.Location = New System.Drawing.Point(154, 0)
        Me.VersionLbl.Name = "VersionLbl"
        Me.VersionLbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.VersionLbl.Size = New System.Drawing.Size(23, 18)
        Me.VersionLbl.TabIndex = 1
        Me.VersionLbl.Text = "2.0"
        Me.VersionLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FreePic
        '
        Me.FreePic.BackColor = System.Drawing.Color.Transparent
        Me.FreePic.Image = CType(resources.GetObject("FreePic.Image"), System.Drawing.Image)
        Me.FreePic.Location = New System.Drawing.Point(432, 260)
        Me.FreePic.Name = "FreePic"
        Me.FreePic.Size = New System.Drawing.Size(61, 27)
        Me.FreePic.TabIndex = 3
        Me.FreePic.TabStop = False
        '
        'TypeLbl
        '
        Me.TypeLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TypeLbl.AutoSize = True
        Me.TypeLbl.BackColor = System.Drawing.Color.Transparent
        Me.TypeLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TypeLbl.ForeColor = System.Drawing.Color.SteelBlue
        Me.TypeLbl.Location = New System.Drawing.Point(154, 20)
        Me.TypeLbl.Name = "TypeLbl"
        Me.TypeLbl.Size = New System.Drawing.Size(23, 18)
        Me.TypeLbl.TabIndex = 4
        Me.TypeLbl.Text = "2.0"
        Me.TypeLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.VersionLbl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TypeLbl, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(320, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(180, 39)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Splash
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(512, 289)
        Me.ControlBox = False
        Me.Controls.Add(Me.FreePic)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.FreePic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VersionLbl As System.Windows.Forms.Label
    Friend WithEvents FreePic As System.Windows.Forms.PictureBox
    Friend WithEvents TypeLbl As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
