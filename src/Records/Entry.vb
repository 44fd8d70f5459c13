' Runs database reads and writes for one kind of record over OleDb and maps result rows onto
' Record objects. Each RecordRepository method gets a connection from ConnectionConfig.Connector
' and builds its SQL from fixed fragments in StringTable. Lookups splice a quote-escaped user
' value between two fragments, while inserts and updates also bind Record fields as parameters.
' LoadTable hands off to FillTable, which returns a DataTable.
Imports System.Data.OleDb
Imports Records

Namespace Records
''' <summary>
''' Holds one row: an Int64 Id plus four text fields declared without a type, so they are Object and
''' start as "".
''' </summary>
Friend Class Record
    Public Id As Int64 = 0
    Public Name = ""
    Public Title = ""
    Public Code = ""
    Public Note = ""
End Class
End Namespace

Namespace DataAccess4
Friend Class RecordRepository
    ''' <summary>
    ''' Pairs the caller's query with a fixed table name from StringTable and a connection from
    ''' ConnectionConfig.
    ''' </summary>
    Public Shared Function LoadTable(sql) As DataTable
        Dim connection = ConnectionConfig.Connector.GetOleDbConnection()
        Dim sqlText = DirectCast(sql, String)
        Return FillTable(sqlText,
                       StringTable.GetString(8968),
                       connection)
    End Function

    ''' <summary>
    ''' The table starts empty and is replaced only after Fill succeeds, so on an exception the
    ''' caller gets that empty table after the message box, not Nothing.
    ''' </summary>
    Public Shared Function FillTable(sql As Object, table As Object, conn As Object) As DataTable
        Dim oleDbDataAdapter = New OleDbDataAdapter()
        Dim dataSet = New DataSet()
        Dim datatable = New DataTable()
        Dim oleDbCommand = New OleDbCommand(DirectCast(sql, String),
            DirectCast(conn, OleDbConnection))

        Try
            oleDbDataAdapter.SelectCommand = oleDbCommand
            oleDbDataAdapter.Fill(dataSet, DirectCast(table, String))

            ' Fill named the table with this same string, so the lookup finds what it just loaded.
            datatable = dataSet.Tables(DirectCast(table, String))

            '返回一个DataTable！
            Return datatable
        Catch obj As Exception

            '客户端出现异常就退出函数！
            '错误处理！
            MsgBox(obj.ToString())
            Return datatable
        End Try

    End Function

    Public Shared Function HasRecord(user As Object) As Boolean
        Dim connection = ConnectionConfig.Connector.GetOleDbConnection()

        ' Single quotes are doubled so the value stays inside the quoted literal between the two
        ' fragments: for example, O'Brien becomes O''Brien.
        Dim oleDbCommand = New OleDbCommand(StringTable.GetString(20790) & Replace(DirectCast(user, String), "'", "''") & StringTable.GetString(6766),
            connection)
        Dim oleDbDataReader = oleDbCommand.ExecuteReader()
        ' Any returned row means True, and the reader is closed on both branches before returning.
        If oleDbDataReader.Read() Then
            oleDbDataReader.Close()
            Return True
        Else
            oleDbDataReader.Close()
            Return False
        End If
    End Function

    Public Shared Function ReadRecord(user As Object) As Record
        Dim 新增用户表model As New Record

        Dim connection = ConnectionConfig.Connector.GetOleDbConnection()

        ' Columns are read by position 0 to 4, so the query's select list must match Id, Name,
        ' Title, Code, Note in that order.
        Dim oleDbCommand = New OleDbCommand(StringTable.GetString(20858) & Replace(DirectCast(user, String), "'", "''") & StringTable.GetString(6766),
            connection)

        Dim oleDbDataReader = oleDbCommand.ExecuteReader()
        ' When no row matches, the caller gets a Record with Id 0 and empty strings.
        If oleDbDataReader.Read() Then

            新增用户表model.Id = CType(oleDbDataReader.GetValue(0), Int64)
            新增用户表model.Name = CType(oleDbDataReader.GetValue(1) & "", String)
            新增用户表model.Title = CType(oleDbDataReader.GetValue(2) & "", String)
            新增用户表model.Code = CType(oleDbDataReader.GetValue(3) & "", String)
            新增用户表model.Note = CType(oleDbDataReader.GetValue(4) & "", String)
        End If
        oleDbDataReader.Close()

        '返回用户表model！
        Return 新增用户表model
    End Function

    Public Shared Function InsertRecord(新增用户表model As Object) As Boolean
        Dim sql As String = StringTable.GetString(20962)
        ' OleDb binds parameters by position, not by name, so this array's order must match the
        ' placeholder order in the SQL.
        Dim oleDbParameterArray As OleDbParameter() = {
            New OleDbParameter(StringTable.GetString(18894), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18908), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18922), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18936), OleDbType.VarChar)}

        Dim connection = ConnectionConfig.Connector.GetOleDbConnection()

        Dim oleDbCommand = New OleDbCommand(sql, connection)
        If oleDbParameterArray IsNot Nothing Then
            oleDbCommand.Parameters.AddRange(oleDbParameterArray)
        End If

        ' Values are set after AddRange, which works because the command holds these same
        ' parameter objects.
        oleDbParameterArray(0).Value = DirectCast(新增用户表model, Record).Name
        oleDbParameterArray(1).Value = DirectCast(新增用户表model, Record).Title
        oleDbParameterArray(2).Value = DirectCast(新增用户表model, Record).Code
        oleDbParameterArray(3).Value = DirectCast(新增用户表model, Record).Note

        ' True only when at least one row is affected.
        If oleDbCommand.ExecuteNonQuery() > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function UpdateRecord(新增用户表model As Object) As Boolean
        ' The target row is chosen by Name embedded in the SQL text, and the same Name is also
        ' bound as the first parameter.
        Dim sql As String = StringTable.GetString(21100) & Replace(DirectCast(DirectCast(新增用户表model, Record).Name, String), "'", "''") & StringTable.GetString(6766)
        Dim oleDbParameterArray As OleDbParameter() = {
            New OleDbParameter(StringTable.GetString(18894), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18908), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18922), OleDbType.VarChar),
            New OleDbParameter(StringTable.GetString(18936), OleDbType.VarChar)}

        Dim connection As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()

        Dim oleDbCommand = New OleDbCommand(sql,
            connection)
        If oleDbParameterArray IsNot Nothing Then
            oleDbCommand.Parameters.AddRange(oleDbParameterArray)
        End If

        oleDbParameterArray(0).Value = DirectCast(新增用户表model, Record).Name
        oleDbParameterArray(1).Value = DirectCast(新增用户表model, Record).Title
        oleDbParameterArray(2).Value = DirectCast(新增用户表model, Record).Code
        oleDbParameterArray(3).Value = DirectCast(新增用户表model, Record).Note

        If oleDbCommand.ExecuteNonQuery() > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function DeleteRecord(user As Object) As Boolean
        ' Uses the same quoting as the lookups and returns False when no row is deleted.
        Dim sql As String = StringTable.GetString(21250) & Replace(DirectCast(user, String), "'", "''") & StringTable.GetString(6766)
        Dim connection = ConnectionConfig.Connector.GetOleDbConnection()
        Dim oleDbCommand = New OleDbCommand(sql, connection)

        If oleDbCommand.ExecuteNonQuery() > 0 Then
            Return True
        End If
        Return False
    End Function
End Class
End Namespace
