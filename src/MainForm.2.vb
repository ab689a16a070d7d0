Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to these controls with
    ''' Handles clauses. Assigning a new control to one of these fields moves its handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents _headerLabel As System.Windows.Forms.Label
    Friend WithEvents _layoutTable13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutTable14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutTable15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _label18 As System.Windows.Forms.Label
    Friend WithEvents _label19 As System.Windows.Forms.Label
    Friend WithEvents _autoPlayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents _imageList2 As System.Windows.Forms.ImageList
    Friend WithEvents _button12 As System.Windows.Forms.Button
    Friend WithEvents _check7 As System.Windows.Forms.CheckBox
    Friend WithEvents _intervalInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents _panel4 As System.Windows.Forms.Panel
    Friend WithEvents _flowPanel21 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _button13 As System.Windows.Forms.Button
    Friend WithEvents _label20 As System.Windows.Forms.Label
    Friend WithEvents _button14 As System.Windows.Forms.Button
    Friend WithEvents _openButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _saveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _button15 As System.Windows.Forms.Button
    Friend WithEvents _controlsPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _button16 As System.Windows.Forms.Button
    Friend WithEvents _label21 As System.Windows.Forms.Label
    Friend WithEvents _button17 As System.Windows.Forms.Button
    Friend WithEvents _label22 As System.Windows.Forms.Label
    Friend WithEvents _dateLabel As System.Windows.Forms.Label
    Friend WithEvents _label24 As System.Windows.Forms.Label
    Friend WithEvents _refreshTimer As System.Windows.Forms.Timer
    Friend WithEvents _trackBar As System.Windows.Forms.TrackBar
    Friend WithEvents _mainPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _picture8 As System.Windows.Forms.PictureBox
    Friend WithEvents _fileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _combo8 As System.Windows.Forms.ComboBox
    Friend WithEvents _applyButton As System.Windows.Forms.Button
    Friend WithEvents _exitButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _editMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _iconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _buttonLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _captionLabel As System.Windows.Forms.Label
    Friend WithEvents _frontPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _backPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _menuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _check8 As System.Windows.Forms.CheckBox
    Friend WithEvents _check9 As System.Windows.Forms.CheckBox
    Friend WithEvents _helpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _aboutMenu As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' MyBase.OnLoad raises the Load event, so exceptions thrown by Load handlers are caught here
    ''' as well.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        Try
            MyBase.OnLoad(e)
        Catch ex As Exception
            ' An error whose stack trace contains the decoded text is swallowed, and the window
            ' still opens. Any other error is treated as fatal.
            If Not ex.StackTrace.Contains(StringDecoder.Decode(-151130660)) Then
                ' End stops the program at once. Closing events and Dispose are not run, so
                ' nothing after this line or in shutdown code executes.
                MsgBox(ex.Message, MsgBoxStyle.Critical, StringDecoder.Decode(-151130715))
                End
            End If
        End Try
    End Sub
End Class
