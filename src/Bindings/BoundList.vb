' Holds one bound record's values in column order, with its binder and source record, the latter
' returned by Target.
Namespace Bindings
Friend Class BoundList
    Inherits CollectionBase

    Private m_Owner As DataBinding.DataBinder
    Private m_Target As Object

    Public Sub New(ByVal owner As DataBinding.DataBinder, ByVal source As Object)
        MyBase.New()
        m_Owner = owner
        m_Target = source
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return List(index)
        End Get
    End Property

    Public ReadOnly Property Target() As Object
        Get
            Return m_Target
        End Get
    End Property

    ''' <summary>
    ''' Appends in order, so each value's index equals its column's position in the binder's
    ''' ColumnNames.
    ''' </summary>
    Public Function AddObject(ByVal value As Object) As Integer
        Return List.Add(value)
    End Function

End Class
End Namespace
