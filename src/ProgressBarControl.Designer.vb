<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressBarControl
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarPicture = New System.Windows.Forms.PictureBox()
        Me.MarqueePicture = New System.Windows.Forms.PictureBox()
        Me.AnimationTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarqueePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarPicture
        '
        Me.BarPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BarPicture.BackColor = System.Drawing.Color.SteelBlue
        Me.BarPicture.Location = New System.Drawing.Point(0, 0)
        Me.BarPicture.Margin = New System.Windows.Forms.Padding(0)
        Me.BarPicture.Name = "pbBar"
        Me.BarPicture.Size = New System.Drawing.Size(196, 32)
        Me.BarPicture.TabIndex = 0
        Me.BarPicture.TabStop = False
        '
        'MarqueePicture
        '
        Me.MarqueePicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MarqueePicture.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MarqueePicture.Location = New System.Drawing.Point(0, 0)
        Me.MarqueePicture.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MarqueePicture.Name = "pnlBackGnd"
        Me.MarqueePicture.Size = New System.Drawing.Size(77, 32)
        Me.MarqueePicture.TabIndex = 1
        Me.MarqueePicture.TabStop = False
        Me.MarqueePicture.Visible = False
        '
        'ProgressBarControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.MarqueePicture)
        Me.Controls.Add(Me.BarPicture)
        Me.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ProgressBarEx"
        Me.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Size = New System.Drawing.Size(390, 32)
        CType(Me.BarPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarqueePicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarPicture As PictureBox
    Friend WithEvents MarqueePicture As PictureBox
    Friend WithEvents AnimationTimer As Timer
End Class
