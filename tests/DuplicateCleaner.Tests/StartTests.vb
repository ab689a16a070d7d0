Imports System.Windows.Forms

' The tests drive the program's shared forms (My.Forms), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Driver

    ''' <summary>
    ''' Runs an action while a timer answers the modal forms it opens: the first yesAnswers message
    ''' boxes get Yes, later ones Cancel, other dialogs are closed. Returns the modal forms seen.
    ''' </summary>
    Friend Function Run(action As Action, Optional yesAnswers As Integer = 0) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each modal In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal And Not seen.Contains(f)).ToList()
                                        seen.Add(modal)
                                        If Not modal.GetType().FullName.Contains("MessageBox") Then
                                            modal.Close()
                                        Else
                                            modal.DialogResult = If(yesAnswers > 0, DialogResult.Yes, DialogResult.Cancel)
                                            yesAnswers -= 1
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' The main window, shown, as the file actions find it among the open forms. The tests begin
    ''' behind its start: InitializeForm (on Load) ends the process where the hidden table SQL
    ''' fails, and OnFormShown closes the window while no licence is held.
    ''' </summary>
    Friend Function OpenMain() As MainForm
        Dim main = AppContext.Forms.MainForm
        If Not main.Visible Then
            GetType(Form).GetEvent("Load").RemoveEventHandler(main, [Delegate].CreateDelegate(GetType(EventHandler), main, "InitializeForm"))
            GetType(Form).GetEvent("Shown").RemoveEventHandler(main, [Delegate].CreateDelegate(GetType(EventHandler), main, "OnFormShown"))
            Run(Sub() main.Show())
        End If
        Return main
    End Function

    ''' <summary>
    ''' An empty table with the result list's columns: ten by position, then the ones MediaEntry reads
    ''' by name (protected, seed, then hard links and three custom ones).
    ''' </summary>
    Friend Function ResultTable() As Data.DataTable
        Dim table As New Data.DataTable
        For Each type In {GetType(Boolean), GetType(Boolean), GetType(Integer), GetType(String), GetType(String), GetType(Integer), GetType(Decimal), GetType(Date), GetType(Date), GetType(Integer)}
            table.Columns.Add("c" & table.Columns.Count, type)
        Next
        table.Columns.Add(StringDecoder.Decode(-151139893), GetType(Boolean))
        table.Columns.Add(StringDecoder.Decode(-151139879), GetType(Boolean))
        For Each key In {-151143024, -151140258, -151140310, -151140314}
            table.Columns.Add(StringDecoder.Decode(key))
        Next
        Return table
    End Function

End Module

Public Class StartTests

    ' MainForm's controls exist in their containers, and a menu item's Click
    ' reaches its handler (UndoOption_Click stores the item's new check state).
    <Fact>
    Public Sub MainForm_ControlsCreated_MenuClickReachesHandler()
        Dim main = AppContext.Forms.MainForm
        Assert.Same(main, main.ResultsListView.FindForm())
        Assert.Same(main.mainMenu, main.MainMenuStrip)
        Assert.Equal(4, main.MainTabs.TabPages.Count)
        Dim before = main.UndoMenuItem.Checked
        AppSettings.KeepUndoHistory = before
        main.UndoMenuItem.PerformClick()
        Assert.NotEqual(before, main.UndoMenuItem.Checked)
        Assert.Equal(main.UndoMenuItem.Checked, AppSettings.KeepUndoHistory)
    End Sub

    ' The licence library refuses, the activation dialog is closed, LicenseLevel stays 0, so
    ' ShowLicenseDialog marks the program as shutting down and closes the main window.
    <Fact>
    Public Sub ShowLicenseDialog_Refused_ShutsDown()
        Dim main = AppContext.Forms.MainForm
        Dim closeRequested = False, closeCancelled = True
        ' The program's own closing handlers run first; the test then keeps the shared window.
        Dim onClosing As FormClosingEventHandler = Sub(s, e)
                                                       closeRequested = True
                                                       closeCancelled = e.Cancel
                                                       e.Cancel = True
                                                   End Sub
        AddHandler main.FormClosing, onClosing
        AppSettings.LicenseLevel = 0
        AppSettings.ShuttingDown = False
        Dim shown = Driver.Run(Sub() main.ShowLicenseDialog(String.Empty))
        RemoveHandler main.FormClosing, onClosing
        Assert.IsType(Of ActivationForm)(shown.First())
        Assert.Equal(0, AppSettings.LicenseLevel)
        Assert.True(AppSettings.ShuttingDown)
        Assert.True(closeRequested)
        Assert.False(closeCancelled)
        AppSettings.ShuttingDown = False
    End Sub

    ' A key typed into the activation dialog is refused: the evaluation level drops to 0, a
    ' message says so and the dialog stays open.
    <Fact>
    Public Sub EnterLicence_TypedKey_Refused()
        AppSettings.LicenseLevel = 100
        Dim activation As New ActivationForm(New LicenseChecker, String.Empty)
        activation.Show()
        activation.KeyTextBox.Text = "ABCDE-12345-FGHIJ-67890"
        Dim shown = Driver.Run(Sub() activation.ActivateButton.PerformClick())
        Assert.Equal(0, AppSettings.LicenseLevel)
        Assert.Single(shown)
        Assert.True(activation.Visible)
        activation.Close()
    End Sub

    ' Issues 9 and 15: each of DC_Main's scan option boxes stores its own setting and leaves the
    ' others as they were (counting hard links is the reverse of NoHardLinkCheck), and a
    ' similar-name box disables its exact-name partner only.
    <Fact>
    Public Sub DCMain_OptionBoxes_StoreSettings_AndSimilarDisablesSame()
        Dim form As New DC_Main
        Dim settings = Function() {AppSettings.SkipEmptyFiles, AppSettings.ExcludeHiddenFolders, AppSettings.SkipHardLinks, AppSettings.SkipReparsePoints, AppSettings.NoHardLinkCheck}
        AppSettings.ExcludeHiddenFolders = True : AppSettings.SkipHardLinks = True : AppSettings.SkipReparsePoints = True : AppSettings.NoHardLinkCheck = True
        form.IgnoreZeroChk.Checked = True
        Assert.Equal({True, True, True, True, True}, settings())
        form.CountHLChk.Checked = True
        form.IgnoreZeroChk.Checked = False
        Assert.Equal({False, True, True, True, False}, settings())
        AppSettings.ExcludeHiddenFolders = False : AppSettings.SkipHardLinks = False : AppSettings.SkipReparsePoints = False
        form.SimilarFileNameChk.Checked = True
        Assert.False(form.SameName.Enabled)
        Assert.True(form.SameName_Im.Enabled)
        form.Dispose()
    End Sub

End Class
