Imports System
Imports System.Collections
Imports System.Windows.Forms

Class ListViewItemComparer
    Implements IComparer
    Private col As Integer
    Public Sub New()
        col = 0
    End Sub
    Public Sub New(ByVal column As Integer)
        col = column
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Column 5 compares as dates built from the day and month (characters 0-6), the fixed year
        ' 2010, then the text from index 7. Text shorter than 7 characters throws.
        If col = 5 Then
            Return Date.Compare(CDate(CType(x, ListViewItem).SubItems(col).Text.Substring(0, 7) & _
                            "2010 " & CType(x, ListViewItem).SubItems(col).Text.Substring(7)), _
                            CDate(CType(y, ListViewItem).SubItems(col).Text.Substring(0, 7) & _
                            "2010 " & CType(y, ListViewItem).SubItems(col).Text.Substring(7)))
        Else
            ' Other columns compare as culture-sensitive text.
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                    CType(y, ListViewItem).SubItems(col).Text)
        End If
    End Function


End Class
