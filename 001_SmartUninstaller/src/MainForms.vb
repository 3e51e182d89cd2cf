''' <summary>
''' The main window: the installed programs, the selected one's details, and the commands that
''' uninstall, mark, save, back up, restore and find invalid folders.
''' </summary>
Public Class MainForms

    Private ReadOnly objUninstaller As New Uninstaller
    ''' <summary>
    ''' BackupReg and RestoreReg find the status text through this collection.
    ''' </summary>
    Private ReadOnly StatusBars As New DevComponents.DotNetBar.Bars

    Public Sub New()
        InitializeComponent()
        StatusBars.Add(statusBar1)
    End Sub

    Private Sub MainForms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnHideHotfix.Checked = NoShowHotFix
        btnMarkNew.Checked = MarkedRED
        RefreshList()
    End Sub

    Private Sub MainForms_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseReg()
    End Sub

    ''' <summary>
    ''' Reads the installed programs anew while frmInit shows.
    ''' </summary>
    Private Sub RefreshList()
        Dim objInit As New frmInit
        objInit.Show()
        Application.DoEvents()
        livPrograms.Items.Clear()
        livDetails.Items.Clear()
        objUninstaller.GetUnistallItems(livPrograms, imlSmall, imlLarge)
        objInit.Close()
        LIStatus.Text = livPrograms.Items.Count & " programs installed"
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshList()
    End Sub

    Private Sub btnHideHotfix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHideHotfix.Click
        NoShowHotFix = btnHideHotfix.Checked
        RefreshList()
    End Sub

    Private Sub btnMarkNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarkNew.Click
        MarkedRED = btnMarkNew.Checked
        objUninstaller.IsNewApp(livPrograms)
    End Sub

    Private Sub btnSaveList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveList.Click
        objUninstaller.WriteDatFile(livPrograms)
        LIStatus.Text = "The current list has been saved as known programs."
    End Sub

    ''' <summary>
    ''' Shows the links, other details and size of the selected program. Its key is the row's key
    ''' location and subkey.
    ''' </summary>
    Private Sub livPrograms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles livPrograms.SelectedIndexChanged
        If livPrograms.SelectedItems.Count = 0 Then Exit Sub
        Dim objLVI As ListViewItem = livPrograms.SelectedItems(0)
        Dim strKey As String = objLVI.SubItems(8).Text & "\" & objLVI.SubItems(4).Text
        Dim arrLinks() As String = objUninstaller.GetLinkDetails(strKey)
        lblHelpLink.Text = "Help link: " & arrLinks(0)
        lblAboutLink.Text = "About link: " & arrLinks(1)
        lblUpdateLink.Text = "Update link: " & arrLinks(2)
        ' AddOtherDetails numbers the rows it adds from 0, so the list must be empty.
        livDetails.Items.Clear()
        objUninstaller.AddOtherDetails(strKey, livDetails)
        objLVI.SubItems(1).Text = objUninstaller.GetAppSize(objLVI.SubItems(8).Text, objLVI.SubItems(4).Text, objLVI.SubItems(5).Text)
    End Sub

    ''' <summary>
    ''' Runs the selected program's uninstall command and waits for it. A row whose entry is gone
    ''' afterwards leaves the list; an entry that stays may be removed from the registry.
    ''' </summary>
    Private Sub btnUninstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUninstall.Click
        If livPrograms.SelectedItems.Count = 0 Then Exit Sub
        Dim objLVI As ListViewItem = livPrograms.SelectedItems(0)
        If MessageBox.Show("Are you sure you want to uninstall " & objLVI.Text & "?", "Uninstall", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        LIStatus.Text = "Uninstalling " & objLVI.Text & ", please wait..."
        Try
            Shell(objLVI.SubItems(3).Text, AppWinStyle.NormalFocus, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LIStatus.Text = objLVI.Text & " cannot be uninstalled!"
            Exit Sub
        End Try
        Dim strKey As String = objLVI.SubItems(8).Text & "\" & objLVI.SubItems(4).Text
        If Not IsExistSubKey(strKey) Then
            objLVI.Remove()
            LIStatus.Text = objLVI.Text & " has been uninstalled."
        ElseIf MessageBox.Show(objLVI.Text & " is still listed in the registry. Do you wish to remove its entry?", "Uninstall", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If RemoveRegSubKey(strKey) Then
                objLVI.Remove()
                LIStatus.Text = "The entry of " & objLVI.Text & " has been removed."
            Else
                MessageBox.Show("The entry of " & objLVI.Text & " cannot be removed!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnBackupReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackupReg.Click
        ' BackupReg disposes the dialog it is given, so each backup gets a new one.
        BackupReg(New SaveFileDialog, StatusBars, True)
    End Sub

    Private Sub btnRestoreReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreReg.Click
        RestoreReg(New OpenFileDialog, StatusBars)
    End Sub

    Private Sub btnFindInvalidFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindInvalidFolder.Click
        Using objForm As New frmFindInvalidFolder
            objForm.ShowDialog(Me)
        End Using
    End Sub

End Class
