''' <summary>
''' Sorts the job grid by one column, in the order given: as numbers where both texts are numbers,
''' as dates where both are dates, else as text.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private col As Integer
    Private order As SortOrder

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        col = column
        Me.order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As String = CType(x, ListViewItem).SubItems(col).Text
        Dim b As String = CType(y, ListViewItem).SubItems(col).Text
        Dim returnVal As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then
            returnVal = CDbl(a).CompareTo(CDbl(b))
        ElseIf IsDate(a) AndAlso IsDate(b) Then
            returnVal = CDate(a).CompareTo(CDate(b))
        Else
            returnVal = String.Compare(a, b)
        End If
        If order = SortOrder.Descending Then returnVal *= -1
        Return returnVal
    End Function
End Class
