Namespace cp
''' <summary>A group of the grouping grid: the caption of its header row and whether it is folded.</summary>
Friend Class RowItem
    Public Property Text As String
    Public Property Collapsed As Boolean

    Public Sub New(ByVal text As String)
        Me.Text = text
    End Sub

    Public Function IsCollapsed() As Boolean
        Return Collapsed
    End Function
End Class
End Namespace

Namespace co
''' <summary>
''' The grouping grid: its rows are App.Grid.CustomGridRow; a marked row is a group's header, and
''' a click on its box folds or unfolds the rows of that group.
''' </summary>
Friend Class GroupingGrid
    Inherits DataGridView

    Public Property CollapsedImage As Image
    Public Property ExpandedImage As Image

    Public Sub New()
        RowTemplate = New App.Grid.CustomGridRow()
        AllowUserToAddRows = False
    End Sub

    Protected Overrides Sub OnCellMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
        If e.RowIndex >= 0 Then
            Dim row As App.Grid.CustomGridRow = TryCast(Rows(e.RowIndex), App.Grid.CustomGridRow)
            If row IsNot Nothing AndAlso row.IsCheckBoxHit(e) Then
                row.Source.Collapsed = Not row.Source.Collapsed
                Invalidate()
                Return
            End If
        End If
        MyBase.OnCellMouseDown(e)
    End Sub
End Class
End Namespace

Namespace cl
''' <summary>Orders the value lists of a DataBinder by their source records with the given comparer.</summary>
Friend Class ComparerAdapter
    Implements IComparer
    Private ReadOnly _comparer As IComparer

    Public Sub New(ByVal comparer As IComparer)
        _comparer = comparer
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return _comparer.Compare(DirectCast(x, Bindings.BoundList).Target, DirectCast(y, Bindings.BoundList).Target)
    End Function
End Class
End Namespace
