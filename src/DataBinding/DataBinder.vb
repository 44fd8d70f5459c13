' Flattens a data table, grid or object list into column names plus rows of values. The
' constructor binds once: BindData picks bind methods by source type, and each rebuilds
' ColumnNames and Collections, holding one BoundList per record in column order. Sort reorders
' only Collections.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Namespace DataBinding
Friend Class DataBinder

    Private m_DataSource As Object
    Private m_DataMember As String
    Public ColumnNames As Object
    Public Collections As Object

    Public Sub New(ByVal ListSource As Object, ByVal memberName As String)
        MyBase.New()
        m_DataSource = ListSource
        m_DataMember = memberName
        BindData()
    End Sub

    Public ReadOnly Property DataMember() As String
        Get
            Return m_DataMember
        End Get
    End Property

    Public ReadOnly Property DataSource() As Object
        Get
            Return m_DataSource
        End Get
    End Property

    ''' <summary>
    ''' Checks are not exclusive; each match rebinds, the last replacing earlier lists, and no match
    ''' leaves both lists Nothing.
    ''' </summary>
    Private Sub BindData()
        If TypeOf m_DataSource Is IListSource Then
            BindDataSet()
        End If
        If TypeOf m_DataSource Is IList Then
            BindList()
        End If
        If TypeOf m_DataSource Is co.GroupingGrid Then
            BindGrid()
        End If
    End Sub

    '数据集中的表
    Private Sub BindDataSet()
        ColumnNames = New ArrayList()
        Collections = New ArrayList()
        ' A DataTable is used as it is; of a DataSet, the member must name one of its tables, or
        ' table is Nothing.
        Dim table As DataTable = If(TypeOf m_DataSource Is DataTable, CType(m_DataSource, DataTable), CType(m_DataSource, DataSet).Tables(m_DataMember))
        For Each column As DataColumn In table.Columns
            CType(ColumnNames, ArrayList).Add(column.ColumnName)
        Next
        For Each row As DataRow In table.Rows
            Dim values As New Bindings.BoundList(Me, row)
            For i As Integer = 0 To CType(ColumnNames, ArrayList).Count - 1
                values.AddObject(row(i))
            Next
            CType(Collections, ArrayList).Add(values)
        Next
    End Sub

    '表格中的行
    Private Sub BindGrid()
        ColumnNames = New ArrayList()
        Collections = New ArrayList()
        Dim grid As co.GroupingGrid = CType(m_DataSource, co.GroupingGrid)
        For Each column As DataGridViewColumn In grid.Columns
            CType(ColumnNames, ArrayList).Add(column.Name)
        Next
        For Each row As App.Grid.CustomGridRow In grid.Rows
            ' Rows flagged Marked and the grid's placeholder row for new entries are left out, so
            ' Collections can hold fewer rows than the grid.
            If Not row.Marked AndAlso Not row.IsNewRow Then
                Dim values As New Bindings.BoundList(Me, row)
                For i As Integer = 0 To CType(ColumnNames, ArrayList).Count - 1
                    values.AddObject(row.Cells(i).Value)
                Next
                CType(Collections, ArrayList).Add(values)
            End If
        Next
    End Sub

    '对象列表
    Private Sub BindList()
        ColumnNames = New ArrayList()
        Collections = New ArrayList()
        Dim list As IList = CType(m_DataSource, IList)
        ' An empty list yields no columns as well as no rows, since columns come from the first
        ' item.
        If list.Count = 0 Then
            Return
        End If
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.GetProperty
        ' Every item is read with the first item's properties; for a list of two objects with Name
        ' and Age, ColumnNames is Name, Age and each BoundList holds that item's two values.
        Dim properties As PropertyInfo() = list(0).GetType().GetProperties()
        For Each prop As PropertyInfo In properties
            CType(ColumnNames, ArrayList).Add(prop.Name)
        Next
        For Each item As Object In list
            Dim values As New Bindings.BoundList(Me, item)
            For Each prop As PropertyInfo In properties
                ' The property is looked up by name on each item's own type, so items need only
                ' share property names with the first item.
                Dim value As Object = item.GetType().InvokeMember(prop.Name, flags, Nothing, item, Nothing)
                values.AddObject(value)
            Next
            CType(Collections, ArrayList).Add(values)
        Next
    End Sub

    ''' <summary>
    ''' Collections must hold rows, which needs a source matched by BindData.
    ''' </summary>
    Public Sub Sort(ByVal comparer As IComparer)
        CType(Collections, ArrayList).Sort(New cl.ComparerAdapter(comparer))
    End Sub

End Class
End Namespace
