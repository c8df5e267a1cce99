' Compares two ListView rows by the text in one column, for use as a ListView item sorter.
' ChangeSortOrder stores the column and direction that every later Compare call reads, so it must
' run before re-sorting on a new column; descending order simply negates the ascending result.
Imports System.Windows.Forms

''' <summary>
''' This class was inspired from http://msdn.microsoft.com/en-us/library/ms996467.aspx
'''  Example of implementing the sort logic, check the MSDN webpage for more info
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Sub New()
        ColumnIndex = 0
        Order = SortOrder.Ascending
    End Sub

    Protected Property ColumnIndex As Integer

    Protected Property Order As SortOrder

    Public Overloads Sub ChangeSortOrder(columnIndex_ As Integer,
                                         order_ As SortOrder)
        ColumnIndex = columnIndex_
        Order = order_
    End Sub

    Public Overridable Overloads Function Compare(x As Object,
                                                  y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim lvix As ListViewItem = DirectCast(x, ListViewItem)
        Dim lviy As ListViewItem = DirectCast(y, ListViewItem)

        ' The column index must exist in both rows' SubItems. Values compare as text, so "10"
        ' sorts before "9".
        Dim sx As String = lvix.SubItems(ColumnIndex).Text
        Dim sy As String = lviy.SubItems(ColumnIndex).Text

        Dim icompout As Integer = String.Compare(sx, sy)

        If Order = SortOrder.Ascending Then
            Return icompout
        Else
            Return -icompout
        End If
    End Function

End Class
