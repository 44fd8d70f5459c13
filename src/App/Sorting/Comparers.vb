' Two IComparer implementations order items by the text of one column: one for grid rows and one
' for DataRow objects. Both convert the column value with ToString, compare the strings with
' String.Compare, and negate the result for descending order.
Imports System.ComponentModel
Imports App.Grid

Namespace App.Sorting
Friend Class CellValueComparer
    Implements IComparer
    Private columnIndex As Integer
    Private sortOrder As ListSortDirection

    Public Sub New(colIndex As Integer, order As ListSortDirection)
        columnIndex = colIndex
        sortOrder = order
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Both items must be CustomGridRow; the cast fails otherwise.
        Dim rowX As CustomGridRow = CType(x, CustomGridRow)
        Dim rowY As CustomGridRow = CType(y, CustomGridRow)

        ' Values "a" and "b" give -1 ascending and 1 descending. Numbers compare as text, so "10"
        ' sorts before "9".
        Return String.Compare(rowX.Cells(columnIndex).Value.ToString(), rowY.Cells(columnIndex).Value.ToString()) * If(sortOrder = ListSortDirection.Ascending, 1, -1)
    End Function
End Class
End Namespace

Namespace App.Data2
Friend Class DataRowComparer
    Implements IComparer
    Private columnIndex As Integer
    Private sortOrder As ListSortDirection

    Public Sub New(colIndex As Integer, order As ListSortDirection)
        columnIndex = colIndex
        sortOrder = order
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Both items must be DataRow; the cast fails otherwise.
        Dim a As DataRow = CType(x, DataRow)
        Dim b As DataRow = CType(y, DataRow)

        Return String.Compare(a.Item(columnIndex).ToString(), b.Item(columnIndex).ToString()) * If(sortOrder = ListSortDirection.Ascending, 1, -1)

    End Function
End Class
End Namespace
