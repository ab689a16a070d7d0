' A Windows Forms main window class that declares its menu, toolbar, tab, picture, combo box and
' background-worker controls as fields, next to public counters, mode flags and a table of value
' pairs. The constructor runs InitializeComponent before it creates the LicenseChecker held in
' _historyStore, so that field is still Nothing while the layout runs. Dispose releases the
' _components container, but only on an explicit dispose, and then always hands off to the base
' Form through a Finally block. Most fields start at their declared values, and the public ones
' can be changed by any caller.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose releases this container only when it is non-null and the call comes from an explicit
    ''' dispose. Nothing in this class assigns it, so if it is never set, that step is skipped.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Private _viewMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private _viewMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Private _viewMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private _viewMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private _optionAllRadio As System.Windows.Forms.RadioButton
    Private _optionSelectedRadio As System.Windows.Forms.RadioButton
    Private _optionCustomRadio As System.Windows.Forms.RadioButton
    Private _sortMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private _sortMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private _openFileDialog As System.Windows.Forms.OpenFileDialog
    Private _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Private _exportMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private _exportMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private _exportMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private _exportMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private _exportMenuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private _exportMenuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private _exportMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private _exportMenuSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private _primaryButton As System.Windows.Forms.Button
    Private _secondaryButton As System.Windows.Forms.Button
    Private _gridMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private _gridMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private _gridContextMenu As System.Windows.Forms.ContextMenuStrip
    Private _gridMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private _gridMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private _gridMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private _gridMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Private _gridMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private _previewPanel As System.Windows.Forms.Panel
    Private _tabControl As System.Windows.Forms.TabControl
    Private _mainTabPage As System.Windows.Forms.TabPage
    Private _detailsTabPage As System.Windows.Forms.TabPage
    Private _logTabPage As System.Windows.Forms.TabPage
    Private _thumbnailPanel As System.Windows.Forms.Panel
    Private _thumbnailImage As System.Windows.Forms.PictureBox
    Private _thumbnailTitleLabel As System.Windows.Forms.Label
    Private _thumbnailInfoLabel As System.Windows.Forms.Label
    Private _previewImage As System.Windows.Forms.PictureBox
    Private _menuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private _menuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private _check3 As System.Windows.Forms.CheckBox
    Private _backgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private _backgroundWorker2 As System.ComponentModel.BackgroundWorker
    Private _label2 As System.Windows.Forms.Label
    Private _combo1 As System.Windows.Forms.ComboBox
    Private _combo2 As System.Windows.Forms.ComboBox
    Private _label3 As System.Windows.Forms.Label
    Private _combo3 As System.Windows.Forms.ComboBox
    Private _combo4 As System.Windows.Forms.ComboBox
    Private _combo5 As System.Windows.Forms.ComboBox
    Private _label4 As System.Windows.Forms.Label
    Private _combo6 As System.Windows.Forms.ComboBox
    Private _numeric1 As System.Windows.Forms.NumericUpDown
    Private _check4 As System.Windows.Forms.CheckBox
    Private _check5 As System.Windows.Forms.CheckBox
    Private _menuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private _menuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private _menuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private _menuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private _menuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private _menuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private _menuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private _menuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private _menuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private _toolStrip2 As System.Windows.Forms.ToolStrip
    Private _toolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Private _toolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Private _toolStripButton9 As System.Windows.Forms.ToolStripButton
    Private _toolStripButton10 As System.Windows.Forms.ToolStripButton
    Private _toolStripButton11 As System.Windows.Forms.ToolStripButton
    Private _layoutTable10 As System.Windows.Forms.TableLayoutPanel
    Private _label5 As System.Windows.Forms.Label
    Private _label6 As System.Windows.Forms.Label
    Private _label7 As System.Windows.Forms.Label
    Private _imageList1 As System.Windows.Forms.ImageList
    Private _picture4 As System.Windows.Forms.PictureBox
    Private _backgroundWorker3 As System.ComponentModel.BackgroundWorker
    Private _menuSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private _combo7 As System.Windows.Forms.ComboBox
    Private _label8 As System.Windows.Forms.Label
    Private _toolStripButton12 As System.Windows.Forms.ToolStripButton
    Private _menuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private _panel3 As System.Windows.Forms.Panel
    Private _toolStrip3 As System.Windows.Forms.ToolStrip
    Private _toolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Private _toolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Private _toolStripButton13 As System.Windows.Forms.ToolStripButton
    Private _toolStripButton14 As System.Windows.Forms.ToolStripButton
    Private _toolSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private _toolStripButton15 As System.Windows.Forms.ToolStripButton
    Private _layoutTable11 As System.Windows.Forms.TableLayoutPanel
    Private _label9 As System.Windows.Forms.Label
    Private _label10 As System.Windows.Forms.Label
    Private _label11 As System.Windows.Forms.Label
    Private _label12 As System.Windows.Forms.Label
    Private _label13 As System.Windows.Forms.Label
    Private _label14 As System.Windows.Forms.Label
    Private _label15 As System.Windows.Forms.Label
    Private _label16 As System.Windows.Forms.Label
    Private _picture5 As System.Windows.Forms.PictureBox
    Private _button11 As System.Windows.Forms.Button
    Private _layoutTable12 As System.Windows.Forms.TableLayoutPanel
    Private _picture6 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These tallies all start at zero. The two size totals are Decimal rather than Integer, so
    ''' they can hold values beyond the Integer range.
    ''' </summary>
    Public ItemCount As Integer = 0
    Public ErrorCount As Integer = 0
    Public PrimaryCount As Integer = 0
    Public PrimarySize As Decimal = 0
    Public SecondaryCount As Integer = 0
    Public SecondarySize As Decimal = 0
    Public AutoRefresh As Boolean = False
    ''' <summary>
    ''' The mode starts at None while the view starts at Standard, so the two fields differ until
    ''' something assigns them.
    ''' </summary>
    Public CurrentMode As ViewMode = ViewMode.None
    Public CurrentView As ViewMode = ViewMode.Standard
    ''' <summary>
    ''' No initializer is given, so this field is Nothing, not an empty string, until it is set.
    ''' Check for Nothing before calling string members on it.
    ''' </summary>
    Public SearchText As String
    Public IsFullyExpanded As Boolean = False
    Private _isClosing As Boolean = False
    Public GroupingEnabled As Boolean = False
    Private _isLoaded As Boolean = False
    ''' <summary>
    ''' This field is False by default for a Boolean, since it has no initializer.
    ''' </summary>
    Public HasSeedPaths As Boolean
    ''' <summary>
    ''' The dictionary is created empty with the form. It uses the default String comparer, which is
    ''' case-sensitive ordinal, so keys that differ only in case are stored separately. Calling Add
    ''' with an existing key throws.
    ''' </summary>
    Private _driveCache As System.Collections.Generic.Dictionary(Of String, System.IO.DriveInfo) = New System.Collections.Generic.Dictionary(Of String, System.IO.DriveInfo)()
    Private _menuPending As Boolean = False
    ''' <summary>
    ''' This field stays Nothing until something assigns a player. Callers must check for that
    ''' before use.
    ''' </summary>
    Private _player As Audio.AudioPlayer
    Private HighlightSelected As Boolean
    ''' <summary>
    ''' The mutex is not created or released in the constructor or in Dispose here, so whatever
    ''' creates it also owns releasing it.
    ''' </summary>
    Private SingleInstanceMutex As System.Threading.Mutex
    ''' <summary>
    ''' This field is Protected, unlike its neighbours, so derived forms can reach it. The
    ''' constructor replaces its Nothing default with a new LicenseChecker.
    ''' </summary>
    Protected _historyStore As LicenseChecker
    Private _lastMessage As String
    Private UseAltBackground As Boolean = False
    Private _retryCount As Integer = 0
    Private _currentViewMode As Integer = 0
    ''' <summary>
    ''' The array has 22 Integers. Read as consecutive pairs, it gives 11 pairs. The first pair is
    ''' all zero. The next six pairs have zero in the first slot and a growing value in the second,
    ''' and the last four pairs reverse that. The largest value, 1073741824, still fits in an
    ''' Integer, and because the array is Public, any caller can rewrite its entries.
    ''' </summary>
    Public CountSizePairs As Integer() = New Integer() {0, 0, 0, 524288, 0, 1048576, 0, 10485760, 0, 104857600, 0, 536870912, 0, 1073741824, 10485760, 0, 104857600, 0, 536870912, 0, 1073741824, 0}
    Private _currentFilter As String = String.Empty
    ''' <summary>
    ''' This field starts as False because it has no initializer.
    ''' </summary>
    Private _isBusy As Boolean

    ''' <summary>
    ''' The control fields are created by their declarations; InitializeComponent lays them out and
    ''' sets the other names they are reached by, so it has to remain the first call here.
    ''' </summary>
    Public Sub New()
        InitializeComponent() ' Required by Windows Form Designer.
        ' This assignment comes after InitializeComponent. Code that runs during the layout sees
        ' _historyStore as Nothing.
        _historyStore = New LicenseChecker()
    End Sub

    ''' <summary>
    ''' This attribute makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that the base Form disposes even if releasing the container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects such
            ' as the container must not be touched.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' MyBase.Dispose runs on both paths, with the same disposing flag, so the Form's own
            ' handles are released either way.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
