''' <summary>
''' Keeps a selection in a ListView when a row goes.
''' </summary>
Public Class ListViewMoveToNext

    ''' <summary>
    ''' Removes the selected row, if there is one, and selects the row that takes its place (the new
    ''' last row where the last one went).
    ''' </summary>
    Public Shared Sub DeleteMoveToNext(ByVal ListViewName As ListView)
        If ListViewName.SelectedItems.Count = 0 Then Exit Sub
        Dim intIndex As Integer = ListViewName.SelectedIndices(0)
        ListViewName.Items.RemoveAt(intIndex)
        If ListViewName.Items.Count > 0 Then
            ListViewName.Items(Math.Min(intIndex, ListViewName.Items.Count - 1)).Selected = True
        End If
    End Sub

End Class
