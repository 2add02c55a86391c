''' <summary>
''' Orders ListView items by comparing the text of one subitem column, for use as a ListView sorter.
''' The no-argument constructor sorts the first column ascending.
''' </summary>
Module Module1
    Class ListViewItemComparer
        Implements IComparer

        Private col As Integer
        Private order As SortOrder
        Public Sub New()
            col = 0
            order = SortOrder.Ascending
        End Sub
        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            col = column
            Me.order = order
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim returnVal As Integer = -1
            ' String.Compare is culture-sensitive and returns negative, zero or positive. Both
            ' arguments must be ListViewItems with a subitem at index col, or the cast or indexer
            ' throws.
            returnVal = String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                           CType(y, ListViewItem).SubItems(col).Text)
            ' Only Descending flips the sign; Ascending and None both sort ascending.
            If order = SortOrder.Descending Then
                returnVal *= -1
            End If
            Return returnVal
        End Function
    End Class
End Module
