''' <summary>
''' Sorts a ListView's rows by one column: numbers by value, other text ignoring case.
''' </summary>
Public Class clsListViewItemSorter
    Implements IComparer

    Private ReadOnly intColumn As Integer
    Private ReadOnly blnDescending As Boolean

    Private Sub New(ByVal Column As Integer, ByVal Descending As Boolean)
        intColumn = Column
        blnDescending = Descending
    End Sub

    ''' <summary>
    ''' Sorts by the clicked column, ascending; a second click on the same column reverses the order.
    ''' </summary>
    Public Shared Sub sortListView(ByVal ListViewName As ListView, ByVal e As ColumnClickEventArgs)
        Dim objLast As clsListViewItemSorter = TryCast(ListViewName.ListViewItemSorter, clsListViewItemSorter)
        Dim blnReverse As Boolean = objLast IsNot Nothing AndAlso objLast.intColumn = e.Column AndAlso Not objLast.blnDescending
        ListViewName.ListViewItemSorter = New clsListViewItemSorter(e.Column, blnReverse)
        ListViewName.Sort()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = CType(x, ListViewItem).SubItems(intColumn).Text
        Dim strY As String = CType(y, ListViewItem).SubItems(intColumn).Text
        Dim dblX, dblY As Double, intResult As Integer
        If Double.TryParse(strX, dblX) AndAlso Double.TryParse(strY, dblY) Then
            intResult = dblX.CompareTo(dblY)
        Else
            intResult = String.Compare(strX, strY, True)
        End If
        If blnDescending Then Return -intResult
        Return intResult
    End Function

End Class
