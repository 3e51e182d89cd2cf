' Lists leftover folders found by a scan and lets the user check rows, open one in Explorer, or
' send the checked rows to the Recycle Bin. Find clears the list and hands it and the status label
' to ScanInvalidProgramFile to fill. Handlers that change the rows or their checks pass the row
' and checked counts to proListView, which sets Select All, Deselect All and Delete to match. The
' Open Folder button follows the selection, and handlers that rebuild or shrink the list call the
' selection handler directly to refresh it.
Imports Microsoft.Win32

Public Class frmFindInvalidFolder

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The scan runs on the UI thread, so the wait cursor covers its whole run and is reset
        ' right after it returns.
        Me.Cursor = Cursors.WaitCursor
        '开始扫描无效的程序文件文件夹
        livInvalidProgramFilesDir.Items.Clear()
        ScanInvalidProgramFile(livInvalidProgramFilesDir, ToolStripStatusLabel1)
        Me.Cursor = Cursors.Default
        ' Called directly with Nothing so that Open Folder matches the refilled list, whose old
        ' selection is gone.
        livInvalidProgramFilesDir_SelectedIndexChanged(Nothing, Nothing)
        proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count)
    End Sub

    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.Click
        Try
            ' The /e switch opens Explorer at the first selected path; any failure, such as having
            ' no selection, is swallowed.
            System.Diagnostics.Process.Start("explorer", "/e, " & livInvalidProgramFilesDir.SelectedItems(0).Text)
        Catch ex As Exception

        End Try
    End Sub

    '全选
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ' Setting Checked raises ItemCheck for each row, which also calls proListView; the call
        ' after the loop sees the settled counts.
        For Each item As ListViewItem In livInvalidProgramFilesDir.Items
            item.Checked = True
        Next
        proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count)
    End Sub

    '全不选
    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        For Each item As ListViewItem In livInvalidProgramFilesDir.Items
            item.Checked = False
        Next
        proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim i As Integer
        Dim dlg As New VMPCL.ProgressDialog
        Dim items As ListView.CheckedListViewItemCollection = livInvalidProgramFilesDir.CheckedItems
        ' Rows leave items as they go, so the progress counts against the rows checked at the start.
        Dim intTotal As Integer = items.Count
        '确认真的要删除
        If MessageBox.Show("Are you sure want to delete selected entries to Recycle Bin?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If
        '进度条
        dlg.ProgressAnimation = 162
        dlg.Show(0, "Delete Files", My.Application.Info.ProductName & " Removing to RecycleBin")
        Application.DoEvents()
        For Each item As ListViewItem In items
            ' The dialog shows i out of the starting total; when UpdateProgress returns True the
            ' loop stops, and rows already removed stay gone.
            If dlg.UpdateProgress(i, intTotal, "Removing " + item.Text) Then
                dlg.Dispose()
                Me.Enabled = True
                Exit Sub
            End If
            Try
                VMPCL.FileOperate.ShellDelToRecycled(item.Text, False)
            Catch
                ' A folder that cannot be removed keeps its row, still checked.
                i += 1
                Continue For
            End Try
            ' The checked row alone is selected, so that DeleteMoveToNext drops it and selects the next.
            livInvalidProgramFilesDir.SelectedItems.Clear()
            item.Selected = True
            '移动到下一行
            VMPCL.ListViewMoveToNext.DeleteMoveToNext(livInvalidProgramFilesDir)
            ' Failed rows and removed rows both advance i, so the bar reaches intTotal once every
            ' starting row has been tried.
            i += 1
            Application.DoEvents()
        Next
        dlg.Dispose()
        Application.DoEvents()
        '更新
        If livInvalidProgramFilesDir.CheckedItems.Count = 0 Then
            ToolStripStatusLabel1.Text = "Selectd Folders have been removed!"
        Else
            ToolStripStatusLabel1.Text = "The folders still checked could not be removed!"
        End If
        ' Removed rows change both the selection and the counts, so both button refreshes run
        ' again.
        livInvalidProgramFilesDir_SelectedIndexChanged(Nothing, Nothing)
        proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count)
    End Sub

    '排序
    Private Sub livInvalidProgramFilesDir_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles livInvalidProgramFilesDir.ColumnClick
        ' Sorting is handed to the shared sorter together with the clicked column.
        VMPCL.clsListViewItemSorter.sortListView(livInvalidProgramFilesDir, e)
    End Sub

    '更新按钮状态
    Private Sub livInvalidProgramFilesDir_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles livInvalidProgramFilesDir.ItemCheck
        ' ItemCheck fires before the check changes, so CheckedItems still holds the old count and
        ' is shifted by one: with 3 rows and 2 checked, unchecking a row passes 1.
        If e.CurrentValue = CheckState.Checked Then
            proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count - 1)
        Else
            proListView(livInvalidProgramFilesDir.Items.Count, livInvalidProgramFilesDir.CheckedItems.Count + 1)
        End If
    End Sub

    Private Sub livInvalidProgramFilesDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livInvalidProgramFilesDir.SelectedIndexChanged
        If livInvalidProgramFilesDir.SelectedItems.Count > 0 Then
            btnOpenFolder.Enabled = True
        Else
            btnOpenFolder.Enabled = False
        End If
    End Sub

    '更新按钮状态
    Private Sub proListView(ByVal itemCounts As Integer, ByVal checkedItemCounts As Integer)
        ' With no rows nothing can be checked, so all three buttons are turned off whatever the
        ' checked count.
        If itemCounts = 0 Then
            btnSelectAll.Enabled = False
            btnDeselectAll.Enabled = False
            btnDelete.Enabled = False
            Exit Sub
        Else
            '如果listview没有根目录无内容 checkedItem全为0 则不能有全不选按钮
            If checkedItemCounts = 0 Then
                btnSelectAll.Enabled = True
                btnDeselectAll.Enabled = False
                btnDelete.Enabled = False
            ElseIf itemCounts = checkedItemCounts Then  '全被选
                btnSelectAll.Enabled = False
                btnDeselectAll.Enabled = True
                btnDelete.Enabled = True
            ElseIf 0 < checkedItemCounts < itemCounts Then
                btnSelectAll.Enabled = True
                btnDeselectAll.Enabled = True
                btnDelete.Enabled = True
            End If
        End If
    End Sub

End Class
