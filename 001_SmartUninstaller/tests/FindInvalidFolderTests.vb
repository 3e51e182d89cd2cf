Imports System.IO
Imports VMPCL

''' <summary>
''' The invalid Program Files folders tool. Mono gives no Program Files folder, so the rows that a scan
''' would give are added here, as folders made for the test.
''' </summary>
<TestFixture()> Public Class FindInvalidFolderTests
    Inherits UninstallEntries

    ''' <summary>
    ''' Each name becomes a real folder under strTemp and a "Null Folder" row of size "0", added in
    ''' argument order, so the row indexes used by the tests below follow the order of the names
    ''' passed.
    ''' </summary>
    Private Function OpenWithFolders(ByVal ParamArray arrNames() As String) As frmFindInvalidFolder
        Dim frmFind As New frmFindInvalidFolder
        frmFind.Show()
        For Each strName As String In arrNames
            Directory.CreateDirectory(strTemp & "/" & strName)
            frmFind.livInvalidProgramFilesDir.Items.Add(New ListViewItem({strTemp & "/" & strName, "0", "Null Folder"}))
        Next
        ' A check and an uncheck set the buttons, as Find does after a scan.
        frmFind.livInvalidProgramFilesDir.Items(0).Checked = True
        ' The form is returned with no row checked, which is the starting point that the button
        ' states asserted below assume.
        frmFind.livInvalidProgramFilesDir.Items(0).Checked = False
        Return frmFind
    End Function

    ''' <summary>
    ''' The flags come back in the order Select All, Deselect All, Delete, which is how each
    ''' expected array below reads.
    ''' </summary>
    Private Shared Function ButtonStates(ByVal frmFind As frmFindInvalidFolder) As Boolean()
        Return {frmFind.btnSelectAll.Enabled, frmFind.btnDeselectAll.Enabled, frmFind.btnDelete.Enabled}
    End Function

    <Test()> Public Sub OpensFromTheMainWindowWithItsHeaderAndFindsWithoutError()
        Dim frmMain As MainForms = OpenMainForm()
        Dim strHeader As String = ""
        Using objAnswerer As New DialogAnswerer("Find")
            ' The label is read while the dialog is still open, because the Using block in
            ' btnFindInvalidFolder_Click disposes the form once ShowDialog returns.
            AddHandler objAnswerer.Answering, Sub(strTitle) strHeader = Application.OpenForms.OfType(Of frmFindInvalidFolder).First.Label1.Text
            frmMain.btnFindInvalidFolder.PerformClick()
            ' The title is logged twice: the first tick presses Find, and the next tick finds the
            ' same dialog with no answer left and closes it.
            Assert.AreEqual({"Find the invalid Program Files folder", "Find the invalid Program Files folder"}, objAnswerer.Titles)
        End Using
        StringAssert.Contains("Program Files", strHeader)
    End Sub

    <Test()> Public Sub SelectAllDeselectAllAndSingleChecksSetTheButtons()
        Dim frmFind As frmFindInvalidFolder = OpenWithFolders("a", "b", "c")
        frmFind.btnFind.PerformClick()
        ' After Find all three buttons are expected off, so a new form with the same three rows is
        ' opened for the remaining checks.
        Assert.AreEqual({False, False, False}, ButtonStates(frmFind))
        frmFind = OpenWithFolders("a", "b", "c")
        frmFind.btnSelectAll.PerformClick()
        ' With every row checked, only Select All is expected to be off.
        Assert.AreEqual({False, True, True}, ButtonStates(frmFind))
        frmFind.btnDeselectAll.PerformClick()
        Assert.AreEqual({True, False, False}, ButtonStates(frmFind))
        frmFind.livInvalidProgramFilesDir.Items(1).Checked = True
        ' Checking one row out of three is expected to turn all three buttons on.
        Assert.AreEqual({True, True, True}, ButtonStates(frmFind))
    End Sub

    <Test()> Public Sub DeleteSendsTheCheckedFoldersAwayAndDropsTheirRowsOnly()
        ' Rows a and c are checked while b is only selected, so the outcome shows that deletion
        ' follows the checks and not the selection.
        Dim frmFind As frmFindInvalidFolder = OpenWithFolders("a", "b", "c", "d")
        frmFind.livInvalidProgramFilesDir.Items(0).Checked = True
        frmFind.livInvalidProgramFilesDir.Items(2).Checked = True
        frmFind.livInvalidProgramFilesDir.Items(1).Selected = True
        Using objAnswerer As New DialogAnswerer("Yes")
            frmFind.btnDelete.PerformClick()
            ' Only the confirmation is expected; any other dialog would add its title here.
            Assert.AreEqual({"Confirm Deletion"}, objAnswerer.Titles)
        End Using
        ' The folders of a and c are expected gone from disk, while b and d stay.
        Assert.AreEqual({False, True, False, True}, {"a", "b", "c", "d"}.Select(Function(n) Directory.Exists(strTemp & "/" & n)).ToArray)
        Assert.AreEqual({strTemp & "/b", strTemp & "/d"}, frmFind.livInvalidProgramFilesDir.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        ' The rows left are b and d, so index 1 is d.
        Assert.IsTrue(frmFind.livInvalidProgramFilesDir.Items(1).Selected)
        Assert.IsFalse(Application.OpenForms.OfType(Of ProgressDialog).Any)
    End Sub

    ''' <summary>
    ''' UpdateProgress is expected to return False until Cancel is pressed and True on the call
    ''' after it.
    ''' </summary>
    <Test()> Public Sub UpdateProgressTellsOnceCancelIsPressed()
        Using dlgProgress As New ProgressDialog
            dlgProgress.Show(0, "Delete Files", "Removing")
            Assert.IsFalse(dlgProgress.UpdateProgress(0, 3, "Removing a"))
            dlgProgress.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
            Assert.IsTrue(dlgProgress.UpdateProgress(1, 3, "Removing b"))
        End Using
    End Sub

    <Test()> Public Sub DeleteMoveToNextDropsTheSelectedRowAndSelectsTheNext()
        Dim livList As ListView = OpenWithFolders("a", "b", "c").livInvalidProgramFilesDir
        ' With nothing selected, the call is expected to leave all three rows in place.
        ListViewMoveToNext.DeleteMoveToNext(livList)
        Assert.AreEqual(3, livList.Items.Count)
        livList.Items(1).Selected = True
        ' Removing b moves c up to index 1, and c is expected to become the selected row.
        ListViewMoveToNext.DeleteMoveToNext(livList)
        Assert.AreEqual({strTemp & "/a", strTemp & "/c"}, livList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        Assert.IsTrue(livList.Items(1).Selected)
        ' Removing c, the last row, leaves only a, which is expected to take the selection.
        ListViewMoveToNext.DeleteMoveToNext(livList)
        Assert.IsTrue(livList.Items(0).Selected)
    End Sub

    ''' <summary>
    ''' The texts 10, 9 and 100 are expected to sort as numbers; sorting them as text would give
    ''' "10", "100", "9". The first click sorts ascending and the second reverses the order.
    ''' </summary>
    <Test()> Public Sub AColumnClickSortsAndASecondOneReverses()
        Dim livList As ListView = OpenWithFolders("a", "b", "c").livInvalidProgramFilesDir
        livList.Items(0).SubItems(1).Text = "10"
        livList.Items(1).SubItems(1).Text = "9"
        livList.Items(2).SubItems(1).Text = "100"
        clsListViewItemSorter.sortListView(livList, New ColumnClickEventArgs(1))
        Assert.AreEqual({"9", "10", "100"}, livList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray)
        clsListViewItemSorter.sortListView(livList, New ColumnClickEventArgs(1))
        Assert.AreEqual({"100", "10", "9"}, livList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray)
    End Sub

End Class
