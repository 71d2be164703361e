' Orders ListView items for sorting: column 0 compares as a decimal after its first five
' characters are dropped, any other column compares as text, and Descending reverses either order
' by swapping the operands.
Imports System.Windows.Forms

Friend Class LogListItemComparer
    Implements IComparer

    Public Enum SortMode
        Ascending = 0
        Descending
    End Enum

    Private col As Integer
    Private sorting As SortMode

    Sub New(Optional ByVal sort As SortMode = SortMode.Ascending)
        col = 0
        sorting = sort
    End Sub

    Sub New(ByVal column As Integer, Optional ByVal sort As SortMode = SortMode.Ascending)
        col = column
        Me.sorting = sort
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim firstItem As String
        Dim secondItem As String

        firstItem = CType(x, ListViewItem).SubItems(col).Text()
        secondItem = CType(y, ListViewItem).SubItems(col).Text()

        If col = 0 Then
            ' Text shorter than five characters makes Substring throw, and a non-numeric remainder
            ' makes CDec throw; for example "ABCDE42" becomes "42".
            firstItem = firstItem.Substring(5)
            secondItem = secondItem.Substring(5)
            'sort by number date...
            If sorting = SortMode.Ascending Then
                Return Decimal.Compare(CDec(firstItem), CDec(secondItem))
            Else
                Return Decimal.Compare(CDec(secondItem), CDec(firstItem))
            End If

        Else
            'sort by name...
            If sorting = SortMode.Ascending Then
                ' Culture-sensitive comparison of the subitem text at col, an index that must
                ' exist in both items.
                Return String.Compare(firstItem, secondItem)
            Else
                Return String.Compare(secondItem, firstItem)
            End If
        End If
    End Function
End Class
