''' <summary>
''' Sorts ListView rows by the text of one sub-item column. When both texts pass IsNumeric they
''' compare as Doubles, so "9" comes before "10"; otherwise String.Compare orders them and would put
''' "10" first. An Ascending Sorting on the owning ListView keeps that order, and any other Sorting
''' value negates it. If anything throws, such as a column past the row's sub-items, the empty Catch
''' leaves Compare at its default 0 and the pair counts as equal.
''' </summary>
Public Class ListViewItemComparer : Implements IComparer
    Private columnNum As Integer
    Public Sub New(ByVal column_to_sort As Integer)
        columnNum = column_to_sort
    End Sub

    ' Compare the items in the appropriate column
    ' for objects x and y.
    Public Function Compare(ByVal a As Object, ByVal b As Object) As Integer Implements IComparer.Compare
        Dim lvi1 As ListViewItem
        Dim lvi2 As ListViewItem
        Try
            lvi1 = CType(a, ListViewItem)
            lvi2 = CType(b, ListViewItem)
            Compare = Compare(lvi1.SubItems(columnNum).Text, lvi2.SubItems(columnNum).Text, lvi1.ListView.Sorting = SortOrder.Ascending)
        Catch
        End Try


    End Function

    Private Function Compare(ByVal a As String, ByVal b As String, ByVal asc As Boolean) As Integer

        If IsNumeric(a) And IsNumeric(b) Then
            Dim num1, num2 As Double, Result As Long
            num1 = CType(a, Double)
            num2 = CType(b, Double)
            Result = IIf(num1 < num2, -1, IIf(num1 > num2, 1, 0))
            Compare = IIf(asc, Result, -Result)
            Exit Function
        End If

        Dim ret As Integer = String.Compare(a, b)
        Compare = IIf(asc, ret, -ret)

    End Function

End Class
