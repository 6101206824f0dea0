''' <summary>
''' Orders ListView rows by the text of one column; Descending reverses the order. Two texts that
''' are both numbers are compared by value, so track "2" comes before "10".
''' </summary>
Public Class clsLstVwClmnSrtr
    Implements IComparer

    Private intColumn As Integer
    Private objOrder As SortOrder

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        intColumn = column
        objOrder = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = CType(x, ListViewItem).SubItems(intColumn).Text
        Dim strY As String = CType(y, ListViewItem).SubItems(intColumn).Text
        Dim dblX, dblY As Double
        Dim intResult As Integer

        If Double.TryParse(strX, dblX) AndAlso Double.TryParse(strY, dblY) Then
            intResult = dblX.CompareTo(dblY)
        Else
            intResult = String.Compare(strX, strY)
        End If

        If objOrder = SortOrder.Descending Then Return -intResult
        Return intResult
    End Function

End Class
