''' <summary>
''' Lets the user choose a folder and send it to AddToList with the include-subfolders setting, or
''' copy the folder of the selected scan-list item into the path box. Captions come from lc.Get when
''' the form loads, and the icon and folder-button image are taken from the Main instance. Close
''' only hides the form, so the entered path and checkbox survive between showings.
''' </summary>
Public Class SelLocation

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub SelLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Apply_Lang()
        Me.Icon = Main.GetInstance.Icon
        SelFolderBtn.Image = Main.GetInstance.SelFolderBtn.Image
    End Sub

    Public Sub Apply_Lang()
        Me.Text = lc.Get(DLANG.SelectLocationTitle, String.Empty, String.Empty, String.Empty)
        SelMaster.Text = lc.Get(DLANG.SelectLocation_Scan, String.Empty, String.Empty, String.Empty)
        Label6.Text = lc.Get(DLANG.SelectLocationText, String.Empty, String.Empty, String.Empty)
        IncSubChk.Text = lc.Get(DLANG.IncludeSubfolders, String.Empty, String.Empty, String.Empty)

        ToolTip1.SetToolTip(SelFolderBtn, lc.Get(DLANG.GeneralSelectFolder, String.Empty, String.Empty, String.Empty))
        ToolTip1.SetToolTip(CopyFolderBtn, "Copy folder path to clipboard")
        Closebtn.Text = lc.Get(DLANG.GeneralClose, String.Empty, String.Empty, String.Empty)
    End Sub

    Private Sub Closebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Closebtn.Click
        Me.Hide()
    End Sub

    Private Sub SelFolderBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelFolderBtn.Click
        Dim txt As String = SelMasterPath.Text

        With FolderBrowserDialog1
            .SelectedPath = txt
            .ShowNewFolderButton = False
            .ShowDialog()
        End With

        ' If the dialog is cancelled, SelectedPath still holds the preset text, so the box keeps
        ' its value.
        txt = FolderBrowserDialog1.SelectedPath

        If txt <> String.Empty Then SelMasterPath.Text = txt
    End Sub

    Private Sub SelMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelMaster.Click
        AddToList(SelMasterPath.Text, IncSubChk.Checked, True, True)
        ' This runs after AddToList, so Main's count reflects whatever AddToList changed.
        Main.GetInstance.UpdateCheckedCount(False)
        RemLastDir(SelMasterPath.Text, SelMasterPath)
    End Sub

    Private Sub CopyFolderBtn_Click(sender As Object, e As EventArgs) Handles CopyFolderBtn.Click
        Try
            ' With no focused item there is nothing to copy. Any failure in the lookup or cast is
            ' swallowed, and the box is left unchanged.
            If Main.GetInstance.ListScan.FocusedItem Is Nothing Then Exit Sub
            Dim obj = CType(Main.GetInstance.ListScan.SelectedObjects(0), DupeCleaner)
            SelMasterPath.Text = obj.folder_name
        Catch ex As Exception

        End Try

    End Sub
End Class
