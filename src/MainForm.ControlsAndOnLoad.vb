' Holds the main form's controls and its guarded load step. Each control is created inline as a
' field when the form is constructed. OnLoad runs the base load inside a handler. An exception
' whose stack trace contains a decoded marker is swallowed, so loading just ends. Any other
' exception shows a critical message box and then ends the program.
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any Handles clause in this class bind to these controls' events. The inline
    ''' New means every field already holds a live control before the constructor body runs.
    ''' </summary>
    Friend WithEvents _headerLabel As New System.Windows.Forms.Label
    Friend WithEvents _layoutTable13 As New System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutTable14 As New System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutTable15 As New System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _label18 As New System.Windows.Forms.Label
    Friend WithEvents _label19 As New System.Windows.Forms.Label
    Friend WithEvents GetAutoPlayCheck As New System.Windows.Forms.CheckBox
    Friend WithEvents _imageList2 As New System.Windows.Forms.ImageList
    Friend WithEvents _button12 As New System.Windows.Forms.Button
    Friend WithEvents _check7 As New System.Windows.Forms.CheckBox
    Friend WithEvents GetIntervalInput As New System.Windows.Forms.NumericUpDown
    Friend WithEvents _panel4 As New System.Windows.Forms.Panel
    Friend WithEvents _flowPanel21 As New System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _button13 As New System.Windows.Forms.Button
    Friend WithEvents _label20 As New System.Windows.Forms.Label
    Friend WithEvents _button14 As New System.Windows.Forms.Button
    Friend WithEvents GetOpenButton As New System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSaveButton As New System.Windows.Forms.ToolStripButton
    Friend WithEvents _button15 As New System.Windows.Forms.Button
    Friend WithEvents _controlsPanel As New System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _button16 As New System.Windows.Forms.Button
    Friend WithEvents GetLabel21 As New System.Windows.Forms.Label
    Friend WithEvents _button17 As New System.Windows.Forms.Button
    Friend WithEvents _label22 As New System.Windows.Forms.Label
    Friend WithEvents GetDateLabel As New System.Windows.Forms.Label
    Friend WithEvents _label24 As New System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, and only while it is enabled.
    ''' </summary>
    Friend WithEvents _refreshTimer As New System.Windows.Forms.Timer
    Friend WithEvents _trackBar As New System.Windows.Forms.TrackBar
    Friend WithEvents GetMainPicture As New System.Windows.Forms.PictureBox
    Friend WithEvents _picture8 As New System.Windows.Forms.PictureBox
    Friend WithEvents GetFileMenu As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetPrintButton As New System.Windows.Forms.ToolStripButton
    Friend WithEvents _combo8 As New System.Windows.Forms.ComboBox
    Friend WithEvents GetApplyButton As New System.Windows.Forms.Button
    Friend WithEvents _exitButton As New System.Windows.Forms.ToolStripButton
    Friend WithEvents GetEditMenu As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetIconPicture As New System.Windows.Forms.PictureBox
    Friend WithEvents GetButtonLayout As New System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GetCaptionLabel As New System.Windows.Forms.Label
    Friend WithEvents _frontPicture As New System.Windows.Forms.PictureBox
    Friend WithEvents GetBackPicture As New System.Windows.Forms.PictureBox
    Friend WithEvents _menuItem15 As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _check8 As New System.Windows.Forms.CheckBox
    Friend WithEvents _check9 As New System.Windows.Forms.CheckBox
    Friend WithEvents GetHelpMenu As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetAboutMenu As New System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' MyBase.OnLoad raises the Load event, so an exception thrown by any Load handler surfaces in
    ''' the Catch below.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        Try
            MyBase.OnLoad(e)
        Catch ex As Exception
            ' Only the stack trace text is tested, not the exception type. A match anywhere in the
            ' trace swallows the error, and the form shows with whatever setup finished before the
            ' throw.
            If Not ex.StackTrace.Contains(StringDecoder.Decode(-151130660)) Then
                ' MsgBox blocks until the user dismisses it. End then stops the process at once,
                ' with no further form events or cleanup in this method.
                MsgBox(ex.Message, MsgBoxStyle.Critical, StringDecoder.Decode(-151130715))
                End
            End If
        End Try
    End Sub
End Class
