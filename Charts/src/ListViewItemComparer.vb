' Orders ListView items by the text of a single subitem column, for use as a ListView sorter.
Imports System.Collections

Public Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Column 0 is the item's own text.
    ''' </summary>
    Private col As Integer
    Public Sub New()
        col = 0
    End Sub
    Public Sub New(ByVal column As Integer)
        col = column
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Culture-aware text comparison, so "10" sorts before "9".
        Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem). _
           SubItems(col).Text)
    End Function
End Class
