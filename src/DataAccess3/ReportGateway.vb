' Reads and writes rows of a single table through OleDb. Each shared function gets its own
' connection from ConnectionConfig.Connector and builds its own command, so no state is kept
' between calls. The three Load functions build SELECT text and pass it to FillDataTable, which
' fills a DataSet and returns the named table. The other functions run readers or non-queries
' directly. ReadRecord, InsertRecord and UpdateRecord map a row to and from an AuditRecord by
' position, so the table's column order and the order of the SQL placeholders must stay aligned
' with the AuditRecord fields.
Imports System.Data.OleDb
Imports ad
Imports Models

Namespace DataAccess3
Friend Class ReportGateway
    ''' <summary>
    ''' Has no body; every other member is Shared, so an instance carries nothing.
    ''' </summary>
    Public Sub New()


    End Sub
    ''' <summary>
    ''' Runs the caller's SQL text unchanged. The table name only labels the DataTable inside the
    ''' DataSet and does not choose which table is queried.
    ''' </summary>
    Public Shared Function LoadTable(ByVal sqlText As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim tableName As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        ' DirectCast throws InvalidCastException when sqlText holds anything other than a String.
        sql = DirectCast(sqlText, String)
        tableName = "收支明细"
        LoadTable = FillDataTable(sql, tableName, con)
    End Function
    Public Shared Function LoadTableByDateRange(ByVal startPicker As Object, ByVal endPicker As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim tableName As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        ' Each picker value is formatted as yyyy-MM-dd between # delimiters, so the time of day is
        ' dropped and both bounds compare against midnight of the chosen day.
        sql = "SELECT * FROM 收支明细 WHERE Time>=#" & Format(DirectCast(startPicker, DateTimePicker).Value, "yyyy-MM-dd") & "# and Time<=#" & Format(DirectCast(endPicker, DateTimePicker).Value, "yyyy-MM-dd") & "# "
        tableName = "收支明细"
        LoadTableByDateRange = FillDataTable(sql, tableName, con)
    End Function
    Public Shared Function LoadFilteredTable(ByVal startPicker As Object, ByVal endPicker As Object, ByVal filter As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim tableName As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        ' The filter text is appended verbatim after the trailing space, so it must begin with a
        ' connector such as "and ...". An empty filter leaves just the date range.
        sql = "SELECT * FROM 收支明细 WHERE Time>=#" & Format(DirectCast(startPicker, DateTimePicker).Value, "yyyy-MM-dd") & "# and Time<=#" & Format(DirectCast(endPicker, DateTimePicker).Value, "yyyy-MM-dd") & "# " & DirectCast(filter, String)
        tableName = "收支明细"
        LoadFilteredTable = FillDataTable(sql, tableName, con)
    End Function
#Region "增删改"
    ''' <summary>
    ''' Shared by the three Load functions. It wires the command to an adapter, fills a new DataSet
    ''' under tableName, and then reads the table back out by that same name.
    ''' </summary>
    Public Shared Function FillDataTable(ByVal sql As Object, ByVal tableName As Object, ByVal connection As Object) As DataTable
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim comm As OleDbCommand
        Dim query As String
        Dim dt As DataTable
        da = New OleDbDataAdapter
        ds = New DataSet
        dt = New DataTable
        query = DirectCast(sql, String)
        comm = New OleDbCommand(query, DirectCast(connection, OleDbConnection))
        Try
            da.SelectCommand = comm
            ' When the connection is closed, Fill opens it and closes it again afterwards. The
            ' table it creates carries tableName.
            da.Fill(ds, DirectCast(tableName, String))
            dt = ds.Tables(DirectCast(tableName, String))
        Catch ex As Exception
            MsgBox(ex.ToString)
            FillDataTable = dt
            Exit Function
        End Try
        FillDataTable = dt
    End Function
    ''' <summary>
    ''' Looks up one row by ID and copies columns 0 through 9 into an AuditRecord by position. When
    ''' no row matches, a new AuditRecord with default field values is returned.
    ''' </summary>
    Public Shared Function ReadRecord(ByVal recordId As Object) As AuditRecord

        Dim reader As OleDbDataReader

        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim record As AuditRecord

        record = New AuditRecord
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "select * from 收支明细  where ID=?;"
        comm = New OleDbCommand(sql, con)
        ' OleDb binds the ? marker by position, so the name "ID" only labels the parameter.
        comm.Parameters.AddWithValue("ID", DirectCast(recordId, String))
        reader = comm.ExecuteReader()
        If reader.Read() = False Then
            reader.Close()
            Return record
        End If
        record.Id = CLng(reader.GetValue(0))
        record.CreatedOn = CDate(reader.GetValue(1))
        ' Appending "" turns a DBNull into an empty string before CStr. The text fields therefore
        ' read as "" when null, while the CLng, CDate and CDbl conversions have no such guard and
        ' throw on DBNull.
        record.Name = CStr(reader.GetValue(2) & "")
        record.Code = CStr(reader.GetValue(3) & "")
        record.PreviousBalance = CDbl(reader.GetValue(4))
        record.Amount = CDbl(reader.GetValue(5))
        record.Balance = CDbl(reader.GetValue(6))
        record.Description = CStr(reader.GetValue(7) & "")
        record.Remark = CStr(reader.GetValue(8) & "")
        record.Status = CStr(reader.GetValue(9) & "")
        reader.Close()

        Return record

    End Function
    ''' <summary>
    ''' Returns the SUM over the column named in the query, or 0.0 when there is nothing to add.
    ''' </summary>
    Public Shared Function ReadTotal() As Double
        Dim total As Double
        Dim reader As OleDbDataReader

        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        total = 0.0
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "select sum(入账金额) from 收支明细  ;"
        comm = New OleDbCommand(sql, con)
        reader = comm.ExecuteReader()
        If reader.Read() = False Then
            reader.Close()
            Return total
        End If
        ' On an empty table SUM still yields one row, but its value is DBNull, so total keeps its
        ' starting 0.0. With rows holding 10 and 25.5, the result is 35.5.
        If Not IsDBNull(reader.GetValue(0)) Then
            total = CDbl(reader.GetValue(0))
        End If
        reader.Close()

        Return total
    End Function
    ''' <summary>
    ''' Inserts nine values in the column order of the statement and returns True when at least one
    ''' row was affected. ID is not among the inserted columns.
    ''' </summary>
    Public Shared Function InsertRecord(ByVal record As Object) As Boolean
        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sql = "insert into 收支明细 ([Time],[Project],[Items],[收入],[支出],[收入合计],[支出合计],[标准收入描述],[标准支出描述]) values (?,?,?,?,?,?,?,?,?);"
        paras = New OleDbParameter() {New OleDbParameter("Time", OleDbType.VarChar), New OleDbParameter("Project", OleDbType.VarChar), New OleDbParameter("Items", OleDbType.VarChar), New OleDbParameter("收入", OleDbType.Decimal), New OleDbParameter("支出", OleDbType.Decimal), New OleDbParameter("收入合计", OleDbType.Decimal), New OleDbParameter("支出合计", OleDbType.VarChar), New OleDbParameter("标准收入描述", OleDbType.VarChar), New OleDbParameter("标准支出描述", OleDbType.VarChar)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sql, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        ' The values are set after AddRange. The array holds the same parameter objects that were
        ' added to the command, so these assignments reach it. The order must match the ? order in
        ' the column list, because binding is by position.
        paras(0).Value = DirectCast(record, AuditRecord).CreatedOn
        paras(1).Value = DirectCast(record, AuditRecord).Name
        paras(2).Value = DirectCast(record, AuditRecord).Code
        paras(3).Value = DirectCast(record, AuditRecord).PreviousBalance
        paras(4).Value = DirectCast(record, AuditRecord).Amount
        paras(5).Value = DirectCast(record, AuditRecord).Balance
        paras(6).Value = DirectCast(record, AuditRecord).Description
        paras(7).Value = DirectCast(record, AuditRecord).Remark
        paras(8).Value = DirectCast(record, AuditRecord).Status
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Writes the same nine columns as InsertRecord and matches the row by ID. Returns False when
    ''' no row has that ID.
    ''' </summary>
    Public Shared Function UpdateRecord(ByVal record As Object) As Boolean
        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sql = "update 收支明细 set [Time] = ?,[Project]=?,[Items] =?,[收入] = ?,[支出]=?,[收入合计]=?,[支出合计]=?,[标准收入描述]=?,[标准支出描述]=? where [ID]=? "
        paras = New OleDbParameter() {New OleDbParameter("Time", OleDbType.VarChar), New OleDbParameter("Project", OleDbType.VarChar), New OleDbParameter("Items", OleDbType.VarChar), New OleDbParameter("收入", OleDbType.Decimal), New OleDbParameter("支出", OleDbType.Decimal), New OleDbParameter("收入合计", OleDbType.Decimal), New OleDbParameter("支出合计", OleDbType.VarChar), New OleDbParameter("标准收入描述", OleDbType.VarChar), New OleDbParameter("标准支出描述", OleDbType.VarChar), New OleDbParameter("ID", OleDbType.VarChar)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sql, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        paras(0).Value = DirectCast(record, AuditRecord).CreatedOn
        paras(1).Value = DirectCast(record, AuditRecord).Name
        paras(2).Value = DirectCast(record, AuditRecord).Code
        paras(3).Value = DirectCast(record, AuditRecord).PreviousBalance
        paras(4).Value = DirectCast(record, AuditRecord).Amount
        paras(5).Value = DirectCast(record, AuditRecord).Balance
        paras(6).Value = DirectCast(record, AuditRecord).Description
        paras(7).Value = DirectCast(record, AuditRecord).Remark
        paras(8).Value = DirectCast(record, AuditRecord).Status
        ' ID is the tenth parameter, so it binds to the ? in the WHERE clause, which comes last in
        ' the statement.
        paras(9).Value = DirectCast(record, AuditRecord).Id
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Overwrites only the column that InsertRecord and UpdateRecord fill from Amount. The Long
    ''' recordId is written into the SQL text, while amount travels as a parameter.
    ''' </summary>
    Public Shared Function SaveAmount(ByVal amount As Double, ByVal recordId As Long) As Boolean
        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sql = "update 收支明细 set [支出]=? where [ID]=" & recordId.ToString()
        paras = New OleDbParameter() {New OleDbParameter("支出", OleDbType.Decimal)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sql, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        paras(0).Value = amount
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Deletes the row whose ID matches. Returns True when at least one row was removed and False
    ''' when none matched.
    ''' </summary>
    Public Shared Function ExecuteCommandText(ByVal recordId As Object) As Boolean
        Dim sql As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection

        sql = "DELETE   FROM 收支明细 WHERE ID=?"
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sql, con)
        comm.Parameters.AddWithValue("ID", DirectCast(recordId, String))
        If comm.ExecuteNonQuery() > 0 Then
            ExecuteCommandText = True
        Else
            ExecuteCommandText = False
        End If

    End Function
    ''' <summary>
    ''' Returns True as soon as the first Read finds a row, and False otherwise. The reader is
    ''' closed on both paths before the function exits.
    ''' </summary>
    Public Shared Function RecordExists(ByVal ID As Object) As Boolean
        Dim comm As OleDbCommand
        Dim sql As String
        Dim con As OleDbConnection
        Dim reader As OleDbDataReader

        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "SELECT * FROM 收支明细 WHERE ID=?;"
        comm = New OleDbCommand(sql, con)
        comm.Parameters.AddWithValue("ID", DirectCast(ID, String))
        reader = comm.ExecuteReader


        If Not reader.Read() Then
            reader.Close()
            RecordExists = False
            Exit Function
        End If

        reader.Close()
        RecordExists = True

    End Function
#End Region
End Class
End Namespace
