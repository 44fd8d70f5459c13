' Runs OleDb commands for reading and changing rows. Each method gets a connection from the same
' accessor, builds a command with positional ? parameters, runs it, and returns a DataTable, a
' Boolean or a Records.Record. HasRows, InsertRecord, UpdateRecord and RemoveRecord use table b002
' keyed by id, while ReadRecord reads 应收款记录 by 单号. No method calls Open or Close on the
' connection.
Imports System.Data.OleDb
Namespace DataAccess2
Class RecordGateway

    ''' <summary>
    ''' 用默认连接根据SQL取得数据表
    ''' </summary>
    ''' <param name="u_SQL">SQL语句</param>
    Public Overloads Shared Function ReadTable(ByVal u_SQL As Object) As DataTable

        Dim mycon As OleDbConnection = ad.ConnectionConfig.Connector.GetOleDbConnection()
        Dim mysql As String = CType(u_SQL, String)
        ' The name is only the key under which the DataSet stores the result, so it need not match
        ' a database table.
        Dim tableName As String = "XmlTable"
        Return RecordGateway.FillDataTable(mysql, tableName, mycon)

    End Function

    ''' <summary>
    ''' 根据SQL取得数据表
    ''' </summary>
    ''' <param name="u_SQL"></param>
    ''' <param name="u_FieldsName">表名</param>
    ''' <param name="u_CON">数据连接</param>
    ''' <returns>数据表</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function FillDataTable(ByVal u_SQL, ByVal u_FieldsName, ByVal u_CON) As DataTable

        '用数据集建立，Command.Fill(myds)用数据集填充
        Dim myadapter As OleDbDataAdapter
        Dim myds As DataSet
        Dim mytable As DataTable
        Dim mysql As String
        Dim mycommand As OleDbCommand
        myadapter = New OleDbDataAdapter
        myds = New DataSet
        mytable = New DataTable
        mysql = CType(u_SQL, String)
        mycommand = New OleDbCommand(mysql, CType(u_CON, OleDbConnection))
        Try
            myadapter.SelectCommand = mycommand
            ' Fill opens a closed connection and closes it again by itself, so this path does not
            ' need the connection to be open already.
            myadapter.Fill(myds, CType(u_FieldsName, String))
            mytable = myds.Tables(CType(u_FieldsName, String))
            Return mytable
        Catch connerr As Exception
            ' Any failure is shown in a message box and swallowed, and the caller gets the empty
            ' DataTable created above. An empty result can therefore mean either no rows or an
            ' error.
            MsgBox(connerr.ToString, MsgBoxStyle.OkOnly)
            Return mytable
        End Try

    End Function

    ''' <summary>
    ''' 根据条件值检查数据是否存在
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function HasRows(ByVal id As Object) As Boolean
        Dim mysql As String
        Dim mycon As OleDbConnection
        Dim mycommand As OleDbCommand
        Dim mydatareader As OleDbDataReader

        mycon = ad.ConnectionConfig.Connector.GetOleDbConnection()
        mysql = "select id from b002 where id = ?"
        '用来接收数据的：DataReader
        mycommand = New OleDbCommand(mysql, mycon)
        ' OleDb binds ? placeholders by position, so the parameter name is not used for matching.
        ' The id is passed as text, so 7 becomes "7".
        mycommand.Parameters.AddWithValue("id", CStr(id))
        ' ExecuteReader needs an open connection, and no Open call is made here.
        mydatareader = mycommand.ExecuteReader

        ' Only whether a first row exists matters. The reader is closed before either return.
        If mydatareader.Read() Then
            mydatareader.Close()
            Return True
        End If
        mydatareader.Close()

        Return False
    End Function

	''' <summary>
	''' 取得一行数据记录
	''' </summary>
	''' <param name="id"></param>
	''' <returns></returns>
	Shared Function ReadRecord(ByVal id As Object) As Records.Record

		Dim 记录 As Records.Record
        Dim 连接 As OleDbConnection
		Dim Sql As String
		Dim 命令 As OleDbCommand
        Dim 读取器 As OleDbDataReader
        记录 = New Records.Record
        连接 = ad.ConnectionConfig.Connector.GetOleDbConnection()
		Sql = "SELECT * FROM 应收款记录  where 单号=?"
        命令 = New OleDbCommand(Sql, 连接)
        命令.Parameters.AddWithValue("单号", CType(id & "", String))
        读取器 = 命令.ExecuteReader()


        ' A miss returns a fresh Records.Record rather than Nothing, so callers must inspect its
        ' fields to tell a miss from a hit.
        If 读取器.Read() = False Then
            读取器.Close()
            Return 记录
		End If

        记录.Id = CType(读取器.GetValue(0), Long)
		记录.Name = CType(读取器.GetValue(1) & "", String)
		记录.Title = CType(读取器.GetValue(2) & "", String)
		记录.Code = CType(读取器.GetValue(3) & "", String)
		记录.Note = CType(读取器.GetValue(4) & "", String)
        读取器.Close()

        Return 记录
	End Function

	''' <summary>
	''' 新增一行数据记录
	''' </summary>
	''' <param name="record"></param>
	''' <returns></returns>
	Public Shared Function InsertRecord(ByVal record As Object) As Boolean
		Dim mysql As String
		Dim myparams As OleDbParameter()
		Dim mycon As OleDbConnection
		Dim mycommand As OleDbCommand
		mysql = "insert into b002 (id, mc, xh, bz) values (?, ?, ?, ?)"
		' The values are set after AddRange, which works because the collection holds these same
		' parameter objects in the order of the ? marks.
		myparams = New OleDbParameter() {New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar)}
		mycon = ad.ConnectionConfig.Connector.GetOleDbConnection()
		mycommand = New OleDbCommand(mysql, mycon)
		If myparams IsNot Nothing Then
			mycommand.Parameters.AddRange(myparams)
		End If
		' Name goes into the id column, Title into mc, Code into xh and Note into bz.
		myparams(0).Value = CType(record, Records.Record).Name
		myparams(1).Value = CType(record, Records.Record).Title
		myparams(2).Value = CType(record, Records.Record).Code
		myparams(3).Value = CType(record, Records.Record).Note
		If mycommand.ExecuteNonQuery() > 0 Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' 修改一行数据记录
	''' </summary>
	''' <param name="record"></param>
	''' <returns></returns>
	Public Shared Function UpdateRecord(ByVal record As Object) As Boolean
		Dim mysql As String
		Dim myparams As OleDbParameter()
		Dim mycon As OleDbConnection
		Dim mycommand As OleDbCommand
		mysql = "update b002 set id = ?, mc = ?, xh = ?, bz = ? where id = ?"
		myparams = New OleDbParameter() {New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar), New OleDbParameter("", OleDbType.VarChar)}
		mycon = ad.ConnectionConfig.Connector.GetOleDbConnection()
		mycommand = New OleDbCommand(mysql, mycon)
		If myparams IsNot Nothing Then
			mycommand.Parameters.AddRange(myparams)
		End If
		' Name fills both the new id and the WHERE id, so for Name "A1" the statement sets id =
		' "A1" where id = "A1".
		myparams(0).Value = CType(record, Records.Record).Name
		myparams(1).Value = CType(record, Records.Record).Title
		myparams(2).Value = CType(record, Records.Record).Code
		myparams(3).Value = CType(record, Records.Record).Note
		myparams(4).Value = CType(record, Records.Record).Name
		If mycommand.ExecuteNonQuery() > 0 Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' 删除一行数据记录
	''' </summary>
	''' <param name="id"></param>
	''' <returns></returns>
	Public Shared Function RemoveRecord(ByVal id As Object) As Boolean
		Dim mysql As String
		Dim mycon As OleDbConnection
		Dim mycommand As OleDbCommand
		mysql = "delete from b002 where id = ?"
		mycon = ad.ConnectionConfig.Connector.GetOleDbConnection()
		mycommand = New OleDbCommand(mysql, mycon)
		' True means at least one b002 row with this id text was deleted.
		mycommand.Parameters.AddWithValue("id", CStr(id))
		If mycommand.ExecuteNonQuery() > 0 Then
			Return True
		End If
		Return False
	End Function

End Class
End Namespace
