Imports System.Reflection
Imports System.Windows.Forms

Public Class SettingsTests

    Private Shared Function Temp() As String
        Dim p = Path.Combine(Path.GetTempPath(), "dc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    ' One language per file, named by its culture; the language form falls back to English
    ' (United Kingdom) and takes its captions from the file, and follows a new choice; Translate
    ' fills %1 and %2 and shows the id where the language lacks a text; no files, no languages.
    <Fact>
    Public Sub Languages_ListedAndTranslated()
        Dim folder = GetType(AppSettings).GetField("LanguageFolder", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim saved = folder.GetValue(Nothing), dir = Temp()
        File.WriteAllLines(Path.Combine(dir, "en-GB.lng"), {"LangTip0=Choose", "LangTip1=Open", "71=%1 of %2"})
        File.WriteAllLines(Path.Combine(dir, "de-DE.lng"), {"LangTip0=Wählen", "LangTip1=Öffnen", "71=%1 von %2"})
        Try
            folder.SetValue(Nothing, dir)
            AppSettings.LoadLanguages()
            Assert.Equal({"de-DE", "en-GB"}, AppSettings.LangAbbreviation)
            Assert.Equal({"German (Germany)", "English (United Kingdom)"}, AppSettings.Languages)
            AppSettings.LanguageName = ""
            Using d As New SelectionDialog
                Assert.Empty(Driver.Run(AddressOf d.Show))
                Assert.Equal("en-GB", AppSettings.StoredPath)
                Assert.Equal("Open", d.OpenButton.Text)
                Assert.Equal("1 of 2", AppSettings.Translate(71, "1", "2"))
                Assert.Empty(Driver.Run(Sub() d.ItemComboBox.SelectedIndex = 0))
                Assert.Equal({"de-DE", "Öffnen", "Wählen"}, {AppSettings.StoredPath, d.OpenButton.Text, d.PromptLabel.Text})
                Assert.Equal("1 von 2", AppSettings.Translate(71, "1", "2"))
            End Using
            Assert.Equal("[72] a", AppSettings.Translate(72, "a", ""))
            AppSettings.Translate("xx")
            Assert.Equal("[71] 1 2", AppSettings.Translate(71, "1", "2"))
            folder.SetValue(Nothing, Path.Combine(dir, "none"))
            AppSettings.LoadLanguages()
            Assert.Equal({""}, AppSettings.Languages)
        Finally
            folder.SetValue(Nothing, saved)
        End Try
    End Sub

    ' The fetched version is compared as a version with the program's own: a newer one asks to
    ' update, an equal or older one says so only when not silent, an unreadable one reports an error
    ' even when silent, and none fetched shows nothing.
    <Fact>
    Public Sub CheckForUpdate_ComparesVersions()
        Dim latest = GetType(UpdateChecker).GetField("latestVersion", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim own = AppInfo.VersionText, main = AppContext.Forms.MainForm, title = main.Tag
        Dim check = Function(fetched As String, silent As Boolean)
                        latest.SetValue(Nothing, fetched)
                        Return Driver.Run(Sub() UpdateChecker.CheckForUpdate(silent)).Select(Function(f) f.Text & "|" & f.Controls.OfType(Of Button).Count())
                    End Function
        Try
            AppInfo.VersionText = "4.2.0"
            main.Tag = "DC"
            Assert.Equal({"DC|2"}, check("4.10", True))
            Assert.Empty(check("4.2.0", True))
            Assert.Equal({"DC|1"}, check("4.1.9", False))
            Assert.Empty(check("", False))
            Assert.Single(check("4.x", True))
        Finally
            AppInfo.VersionText = own
            main.Tag = title
        End Try
    End Sub

    ' Adding through the preset editor grows the three preset lists together, or overwrites the
    ' entry with the same name (any case) or the same category and custom pair; removing takes the
    ' same place out of each; the calling form's fields preselect their entry.
    <Fact>
    Public Sub PresetEditor_KeepsListsInStep()
        AppSettings.TypeDescription = Nothing : AppSettings.TypeCategory = Nothing : AppSettings.TypeCustom = Nothing
        Dim lists = Function() String.Join("|", {AppSettings.TypeDescription, AppSettings.TypeCategory, AppSettings.TypeCustom}.Select(Function(a) String.Join(",", a)))
        Using e As New EntryEditor
            e.Show()
            e.RefreshList(False)
            Dim add = Sub(title As String, first As String, second As String)
                          e.TitleBox.Text = title : e.FirstFieldBox.Text = first : e.SecondFieldBox.Text = second
                          Assert.Empty(Driver.Run(AddressOf e.AddButton.PerformClick))
                      End Sub
            add("Pics", "img", "")
            add("Docs", "doc", "pdf")
            Assert.Equal("Pics,Docs|img,doc|,pdf", lists())
            add("PICS", "jpg", "raw")
            add("Papers", "doc", "pdf")
            Assert.Equal("PICS,Papers|jpg,doc|raw,pdf", lists())
            Assert.Equal(2, e.EntryList.Items.Count)
            For Each i As ListViewItem In e.EntryList.Items
                i.Selected = i.Text = "PICS"
            Next
            Assert.Empty(Driver.Run(AddressOf e.RemoveButton.PerformClick))
            Assert.Equal("Papers|doc|pdf", lists())
            e.FirstSource = New ComboBox With {.Text = "doc"}
            e.SecondSource = New ComboBox With {.Text = "pdf"}
            e.RefreshList(True)
            Assert.Equal(0, e.SelectedRow)
        End Using
    End Sub

    ' A profile file that cannot be read is reported, and the scan list stays as it was.
    <Fact>
    Public Sub ImportProfile_UnreadableFileReported()
        Dim list = AppContext.Forms.MainForm.ScanListView
        list.ClearObjects()
        AppContext.Forms.MainForm.AddStartFolderEntry("/a/", True, False, False, False, False, True, False, 0)
        Assert.Single(Driver.Run(Sub() ProfileStore.ImportProfileFile(Path.Combine(Temp(), "missing.xml"))))
        Assert.Equal("/a/", list.Objects.Cast(Of ScanEntry).Single().pathname)
        list.ClearObjects()
    End Sub

    ' The application path the settings dialog stores is the external tool:
    ' the Tools menu enables its run item once the path is set, and the item starts it.
    <Fact>
    Public Sub SettingsAppPath_EnablesAndRunsExternalTool()
        Dim main = Driver.OpenMain(), dir = Temp()
        Dim tool = Path.Combine(dir, "tool.sh"), ran = Path.Combine(dir, "ran")
        File.WriteAllText(tool, "#!/bin/sh" & vbLf & "touch " & ran & vbLf)
        Process.Start("chmod", "+x " & tool).WaitForExit()
        AppSettings.g_AddToMyRatingPropertyValue = ""
        main.toolsMenu.ShowDropDown()
        Assert.False(main.RunExternalToolMenuItem.Enabled)
        main.toolsMenu.HideDropDown()
        Using d As New SettingsForm2
            d.Show()
            d.TextBox1.Text = tool
            Assert.Empty(Driver.Run(AddressOf d.Button2.PerformClick))
        End Using
        main.toolsMenu.ShowDropDown()
        Assert.True(main.RunExternalToolMenuItem.Enabled)
        Assert.Empty(Driver.Run(AddressOf main.RunExternalToolMenuItem.PerformClick))
        main.toolsMenu.HideDropDown()
        AppSettings.g_AddToMyRatingPropertyValue = ""
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(ran), 5000))
    End Sub

    ''' <summary>
    ''' Runs action while a timer hands the dialog of type T, once open, to answer, then closes it.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(action As Action, answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       answer(dialog)
                                       dialog.Close()
                                   End If
                               End Sub
        timer.Start()
        action()
        timer.Stop()
    End Sub

    ' The settings dialog from the main menu shows the stored fingerprint store limit in MB,
    ' and OK stores the values set in it.
    <Fact>
    Public Sub SettingsDialog_StoresValues()
        AppSettings.g_MusicFingerPrintDatabaseSizeLimit = 100 * 1024 * 1024
        AppSettings.g_CheckAddKatchy = False
        Dim shown As Decimal
        Dim answer = Sub(f As SettingsForm2)
                         shown = f.NumericUpDown1.Value
                         f.NumericUpDown1.Value = 300
                         f.CheckBox9.Checked = True
                         f.Button2.PerformClick()
                     End Sub
        OnDialog(AddressOf Driver.OpenMain().MenuEntry19.PerformClick, answer)
        Assert.Equal(100, shown)
        Assert.Equal(300 * 1024 * 1024, AppSettings.g_MusicFingerPrintDatabaseSizeLimit)
        Assert.True(AppSettings.g_CheckAddKatchy)
    End Sub

    ' The similarity dialog from the main menu shows the stored values, and OK stores the
    ' values set in it.
    <Fact>
    Public Sub SimilarityDialog_StoresValues()
        AppSettings.bsk = 7
        AppSettings.bsn = False
        Dim shown As Decimal
        Dim answer = Sub(f As SettingsForm)
                         shown = f.DelayUpDown.Value
                         f.DelayUpDown.Value = 45
                         f.ThresholdUpDown.Value = 60
                         f.OptionCheckBox.Checked = True
                         f.OkButton.PerformClick()
                     End Sub
        OnDialog(AddressOf Driver.OpenMain().fileSettingsItem.PerformClick, answer)
        Assert.Equal(7, shown)
        Assert.Equal({45, 60}, {AppSettings.bsk, AppSettings.bsl})
        Assert.True(AppSettings.bsn)
    End Sub

    ' The side menu's panel buttons open the folder panel and the column search window owned
    ' by the main window, and open the custom marking panel (stored for the next start); its hide
    ' button hides the side menu and stores that.
    <Fact>
    Public Sub SideMenu_PanelButtons()
        Dim main = Driver.OpenMain(), side = main.SideMenuPanel
        AppSettings.OpenCustomMarkPanel = False
        main.UpdateCounts(1, 0)
        Assert.Empty(Driver.Run(AddressOf side.AccountButton.PerformClick))
        Assert.Empty(Driver.Run(AddressOf side.RefreshButton.PerformClick))
        Assert.Empty(Driver.Run(AddressOf side.ItemButtonR.PerformClick))
        Assert.Same(main, AppContext.Forms.FolderPickerForm.Owner)
        Assert.Same(main, AppContext.Forms.ColumnSearchForm.Owner)
        Assert.True(AppContext.Forms.FolderPickerForm.Visible And AppContext.Forms.ColumnSearchForm.Visible And AppSettings.OpenCustomMarkPanel)
        AppSettings.ShowSideMenu = True
        side.HideButton.PerformClick()
        Assert.False(side.Visible Or AppSettings.ShowSideMenu)
        AppContext.Forms.FolderPickerForm.Hide()
        AppContext.Forms.ColumnSearchForm.Hide()
        side.Visible = True
        main.UpdateCounts(0, 0)
    End Sub

End Class
