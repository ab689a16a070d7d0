''' <summary>
''' Side menu panel whose buttons either forward to the main form or start marking requests through
''' ItemMarkingTasks.BeginMarkRequest. ApplyVisibility reads the main form's current view mode. It
''' shows most option buttons only in Results mode, gates some groups further on
''' AppSettings.Features flags, and enables CloseButton for two mode and EditionLevel pairings.
''' Paired buttons send nearly identical requests that differ in one argument, so the same target
''' can be marked two ways. Three image checkboxes keep their icons in step with their state: B and
''' C exclude each other, and C locks A while checked. The visibility set here reflects the mode at
''' the moment ApplyVisibility runs, so it has to be called again after the mode changes.
''' </summary>
Public NotInheritable Class SideMenu
    'Public sub for enabling and disabling the options 
    Public Sub ApplyVisibility()
        ' Both flags are read once per call from the main form's mode. A mode that is neither
        ' Groups nor Results leaves both False, which hides every control below and disables
        ' CloseButton.
        Dim FreeEdition As Boolean = (AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Groups)
        Dim ExpertEdition As Boolean = (AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Results)
        ItemButtonR.Visible = ExpertEdition
        AccountButton.Visible = ExpertEdition
        CheckBoxC.Visible = ExpertEdition
        SectionLabelA.Visible = ExpertEdition
        ItemButtonA.Visible = ExpertEdition
        ItemButtonU.Visible = ExpertEdition
        ItemButtonB.Visible = ExpertEdition

        ' These four also need the ExtraOptions feature flag, so in Results mode they stay hidden
        ' while that flag is off.
        GroupLabelA.Visible = ExpertEdition And AppSettings.Features.ExtraOptions
        ItemButtonD.Visible = ExpertEdition And AppSettings.Features.ExtraOptions
        ItemButtonE.Visible = ExpertEdition And AppSettings.Features.ExtraOptions
        ItemButtonC.Visible = ExpertEdition And AppSettings.Features.ExtraOptions

        GroupLabelD.Visible = ExpertEdition
        ItemButtonJ.Visible = ExpertEdition
        ItemButtonK.Visible = ExpertEdition
        GroupLabelC.Visible = ExpertEdition
        ItemButtonH.Visible = ExpertEdition
        ItemButtonI.Visible = ExpertEdition

        ' This group needs Results mode, FolderOptions on and LiteEdition off. Any one of these
        ' failing hides all three controls.
        GroupLabelB.Visible = ExpertEdition And AppSettings.Features.FolderOptions And Not AppSettings.Features.LiteEdition
        ItemButtonG.Visible = ExpertEdition And AppSettings.Features.FolderOptions And Not AppSettings.Features.LiteEdition
        ItemButtonF.Visible = ExpertEdition And AppSettings.Features.FolderOptions And Not AppSettings.Features.LiteEdition

        GroupLabelE.Visible = ExpertEdition
        ItemButtonL.Visible = ExpertEdition
        ItemButtonM.Visible = ExpertEdition
        ItemButtonN.Visible = ExpertEdition
        ItemButtonO.Visible = ExpertEdition
        ItemButtonQ.Visible = ExpertEdition
        ItemButtonP.Visible = ExpertEdition

        ' In a single-line If, the colon-joined Exit Sub belongs to the Then branch, so it runs
        ' only when the condition holds. CloseButton is enabled for Groups mode with EditionLevel
        ' 2, or for Results mode with EditionLevel 1. For example, Results mode with EditionLevel
        ' 2 passes neither test and reaches the line that disables it.
        If FreeEdition And AppSettings.EditionLevel = 2 Then CloseButton.Enabled = True : Exit Sub
        If ExpertEdition And AppSettings.EditionLevel = 1 Then CloseButton.Enabled = True : Exit Sub
        CloseButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Shared by CloseButton and HideButton. Besides hiding the menu, it clears
    ''' AppSettings.ShowSideMenu, so the hidden state is also recorded in settings and not only on
    ''' screen.
    ''' </summary>
    Private Sub HideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click, HideButton.Click
        Me.Visible = False : AppSettings.ShowSideMenu = False
    End Sub

    ''' <summary>
    ''' Opens nothing itself; the main form's ShowFilterPanel does the work, and RefreshButton and
    ''' ItemButtonR below forward in the same way.
    ''' </summary>
    Private Sub AccountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountButton.Click
        AppContext.GetInstance().GetMainForm().ShowFilterPanel()
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        AppContext.GetInstance().GetMainForm().ShowSearchPanel()
    End Sub

    Private Sub ItemButtonR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonR.Click
        AppContext.GetInstance().GetMainForm().ShowMarkingPanel()
    End Sub

    ''' <summary>
    ''' Passes the Groups-mode flag as the fourth argument, as every handler here that reads the
    ''' mode does. The column, text and button A/U/B handlers below pass False there whatever the
    ''' mode.
    ''' </summary>
    Private Sub ItemButtonT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonT.Click
        Dim FreeEdition As Boolean = AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Groups
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.InvertMarks, String.Empty, False, FreeEdition, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' The state of CheckBoxB at click time picks the path. When it is checked, the click starts an
    ''' ApplyAssistant request over MarkScope.All. Otherwise the main form's ConfirmAndExecuteAction
    ''' runs instead and no marking request is sent from here.
    ''' </summary>
    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        If CheckBoxB.Checked = True Then
            Dim FreeEdition As Boolean = AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Groups
            ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.ApplyAssistant, String.Empty, False, FreeEdition, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
        Else
            AppContext.GetInstance().GetMainForm().ConfirmAndExecuteAction()
        End If
    End Sub

    ''' <summary>
    ''' Sends an UnmarkAll request with the same argument pattern as the invert handler above; only
    ''' the action differs.
    ''' </summary>
    Private Sub ToolStripButtonSearch_Click(sender As Object, e As Object)
        Dim FreeEdition As Boolean = (AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Groups)
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.UnmarkAll, String.Empty, False, FreeEdition, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' A, U and B target the same decoded column and differ only in the seventh and eighth Boolean
    ''' arguments. A leaves both False, U sets the eighth and B sets the seventh.
    ''' </summary>
    Private Sub ItemButtonA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonA.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144406), False, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonU.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144406), False, False, String.Empty, String.Empty, False, True, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonB.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144406), False, False, String.Empty, String.Empty, True, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonO.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144448), True, False, "Enabled", String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonN.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144448), False, False, "Enabled", String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' Q and P use MarkByText rather than MarkByColumn, with the same "Enabled" fifth argument as O
    ''' and N.
    ''' </summary>
    Private Sub ItemButtonQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonQ.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByText, StringDecoder.Decode(-151144386), True, False, "Enabled", String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonP.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByText, StringDecoder.Decode(-151144386), False, False, "Enabled", String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' The only MarkByFolder request here. It passes "Preserve" as the ninth argument and the
    ''' Groups-mode flag as the fourth.
    ''' </summary>
    Private Sub ItemButtonS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonS.Click
        Dim FreeEdition As Boolean = AppContext.GetInstance().GetMainForm().CurrentMode = MainForm.ViewMode.Groups
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByFolder, String.Empty, False, FreeEdition, String.Empty, String.Empty, False, False, "Preserve", String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonM.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144411), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonL.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151144411), False, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonK.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178619), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonJ.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178619), False, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonI.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178607), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonH.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178607), False, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' D, C and E each target their own decoded column with True as the third argument and have no
    ''' False counterpart. ApplyVisibility shows them only when ExtraOptions is on.
    ''' </summary>
    Private Sub ItemButtonD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonD.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178963), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonC.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178948), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonE.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151178917), True, False, String.Empty, String.Empty, False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' F and G are the only requests that fill the sixth argument, passing a second decoded string
    ''' alongside the column.
    ''' </summary>
    Private Sub ItemButtonF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonF.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151211528), True, False, String.Empty, StringDecoder.Decode(-151211571), False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    Private Sub ItemButtonG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemButtonG.Click
        ItemMarkingTasks.BeginMarkRequest(ItemMarkingTasks.MarkAction.MarkByColumn, StringDecoder.Decode(-151211528), False, False, String.Empty, StringDecoder.Decode(-151211571), False, False, String.Empty, String.Empty, True, ItemMarkingTasks.MarkScope.All, True, False, False, False)
    End Sub

    ''' <summary>
    ''' When C was checked, setting CheckBoxC.Checked to False raises C's own CheckedChanged. That
    ''' handler swaps C's image and re-enables CheckBoxA, so checking B undoes what checking C did.
    ''' FormLocalizer.ApplySummaryText runs on every change of B, with its new state.
    ''' </summary>
    Private Sub CheckBoxB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxB.CheckedChanged
        If CheckBoxB.Checked Then
            CheckBoxB.Image = CType(ImageResources.Image138(), System.Drawing.Image)
            CheckBoxC.Checked = False
        Else
            CheckBoxB.Image = CType(ImageResources.Image139(), System.Drawing.Image)
        End If
        FormLocalizer.ApplySummaryText(CheckBoxB.Checked)
    End Sub

    ''' <summary>
    ''' Checking C unchecks B, whose handler then runs its else branch and calls ApplySummaryText
    ''' with False, and it also disables CheckBoxA. The early exit keeps the lines below for the
    ''' unchecked case only; they restore the unchecked image and re-enable A.
    ''' </summary>
    Private Sub CheckBoxC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxC.CheckedChanged
        If CheckBoxC.Checked Then
            CheckBoxC.Image = CType(ImageResources.Image138(), System.Drawing.Image)
            CheckBoxB.Checked = False
            CheckBoxA.Enabled = False
            Exit Sub
        End If
        CheckBoxC.Image = CType(ImageResources.Image139(), System.Drawing.Image)
        CheckBoxA.Enabled = True
    End Sub

    Private Sub CheckBoxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxA.CheckedChanged
        ' A only swaps between the same two images used by B and C: Image138 when checked and
        ' Image139 when not.
        If CheckBoxA.Checked Then
            CheckBoxA.Image = CType(ImageResources.Image138(), System.Drawing.Image)
            Exit Sub
        End If
        CheckBoxA.Image = CType(ImageResources.Image139(), System.Drawing.Image)
    End Sub

    Private Sub SideMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In high-contrast mode, the backgrounds of both the form and ContentPanel are replaced
        ' with the system window color; otherwise the colors are left as they were.
        If SystemInformation.HighContrast Then
            Me.BackColor = SystemColors.Window
            ContentPanel.BackColor = SystemColors.Window
        End If
    End Sub
End Class
