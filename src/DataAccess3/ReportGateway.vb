Imports System.Data.OleDb
Imports ad
Imports Models

Namespace DataAccess3
Friend Class ReportGateway
    Public Sub New()


    End Sub
    Public Shared Function LoadTable(ByVal sqlText As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim t As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = DirectCast(sqlText, String)
        t = "收支明细"
        LoadTable = FillDataTable(sql, t, con)
    End Function
    Public Shared Function LoadTableByDateRange(ByVal d As Object, ByVal g As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim t As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "SELECT * FROM 收支明细 WHERE Time>=#" & Format(DirectCast(d, DateTimePicker).Value, "yyyy-MM-dd") & "# and Time<=#" & Format(DirectCast(g, DateTimePicker).Value, "yyyy-MM-dd") & "# "
        t = "收支明细"
        LoadTableByDateRange = FillDataTable(sql, t, con)
    End Function
    Public Shared Function LoadFilteredTable(ByVal d As Object, ByVal g As Object, ByVal p As Object) As DataTable
        Dim con As OleDbConnection
        Dim sql As String
        Dim t As String
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "SELECT * FROM 收支明细 WHERE Time>=#" & Format(DirectCast(d, DateTimePicker).Value, "yyyy-MM-dd") & "# and Time<=#" & Format(DirectCast(g, DateTimePicker).Value, "yyyy-MM-dd") & "# " & DirectCast(p, String)
        t = "收支明细"
        LoadFilteredTable = FillDataTable(sql, t, con)
    End Function
#Region "增删改"
    Public Shared Function FillDataTable(ByVal sql As Object, ByVal t As Object, ByVal com As Object) As DataTable
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim comm As OleDbCommand
        Dim query As String
        Dim dt As DataTable
        da = New OleDbDataAdapter
        ds = New DataSet
        dt = New DataTable
        query = DirectCast(sql, String)
        comm = New OleDbCommand(query, DirectCast(com, OleDbConnection))
        Try
            da.SelectCommand = comm
            da.Fill(ds, DirectCast(t, String))
            dt = ds.Tables(DirectCast(t, String))
        Catch ex As Exception
            MsgBox(ex.ToString)
            FillDataTable = dt
            Exit Function
        End Try
        FillDataTable = dt
    End Function
    Public Shared Function ReadRecord(ByVal tid As Object) As AuditRecord

        Dim reader As OleDbDataReader

        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim rect As AuditRecord
        Dim rt As Boolean

        rect = New AuditRecord
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sq = "select * from 收支明细  where ID=?;"
        comm = New OleDbCommand(sq, con)
        comm.Parameters.AddWithValue("ID", DirectCast(tid, String))
        reader = comm.ExecuteReader()
        rt = reader.Read()
        If rt = False Then
            reader.Close()
            Return rect
        End If
        rect.Id = CLng(reader.GetValue(0))
        rect.CreatedOn = CDate(reader.GetValue(1))
        rect.Name = CStr(reader.GetValue(2) & "")
        rect.Code = CStr(reader.GetValue(3) & "")
        rect.Width = CDbl(reader.GetValue(4))
        rect.Height = CDbl(reader.GetValue(5))
        rect.Weight = CDbl(reader.GetValue(6))
        rect.Description = CStr(reader.GetValue(7) & "")
        rect.Remark = CStr(reader.GetValue(8) & "")
        rect.Status = CStr(reader.GetValue(9) & "")
        reader.Close()

        Return rect

    End Function
    Public Shared Function ReadTotal() As Double
        Dim r As Double
        Dim reader As OleDbDataReader

        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim rt As Boolean
        r = 0.0
        con = ConnectionConfig.Connector.GetOleDbConnection()
        sq = "select sum(入账金额) from 收支明细  ;"
        comm = New OleDbCommand(sq, con)
        reader = comm.ExecuteReader()
        rt = reader.Read()
        If rt = False Then
            reader.Close()
            Return r
        End If
        If Not IsDBNull(reader.GetValue(0)) Then
            r = CDbl(reader.GetValue(0))
        End If
        reader.Close()

        Return r
    End Function
    Public Shared Function InsertRecord(ByVal tit As Object) As Boolean
        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sq = "insert into 收支明细 ([Time],[Project],[Items],[收入],[支出],[收入合计],[支出合计],[标准收入描述],[标准支出描述]) values (?,?,?,?,?,?,?,?,?);"
        paras = New OleDbParameter() {New OleDbParameter("Time", OleDbType.VarChar), New OleDbParameter("Project", OleDbType.VarChar), New OleDbParameter("Items", OleDbType.VarChar), New OleDbParameter("收入", OleDbType.Decimal), New OleDbParameter("支出", OleDbType.Decimal), New OleDbParameter("收入合计", OleDbType.Decimal), New OleDbParameter("支出合计", OleDbType.VarChar), New OleDbParameter("标准收入描述", OleDbType.VarChar), New OleDbParameter("标准支出描述", OleDbType.VarChar)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sq, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        paras(0).Value = DirectCast(tit, AuditRecord).CreatedOn
        paras(1).Value = DirectCast(tit, AuditRecord).Name
        paras(2).Value = DirectCast(tit, AuditRecord).Code
        paras(3).Value = DirectCast(tit, AuditRecord).Width
        paras(4).Value = DirectCast(tit, AuditRecord).Height
        paras(5).Value = DirectCast(tit, AuditRecord).Weight
        paras(6).Value = DirectCast(tit, AuditRecord).Description
        paras(7).Value = DirectCast(tit, AuditRecord).Remark
        paras(8).Value = DirectCast(tit, AuditRecord).Status
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    Public Shared Function UpdateRecord(ByVal m As Object) As Boolean
        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sq = "update 收支明细 set [Time] = ?,[Project]=?,[Items] =?,[收入] = ?,[支出]=?,[收入合计]=?,[支出合计]=?,[标准收入描述]=?,[标准支出描述]=? where [ID]=? "
        paras = New OleDbParameter() {New OleDbParameter("Time", OleDbType.VarChar), New OleDbParameter("Project", OleDbType.VarChar), New OleDbParameter("Items", OleDbType.VarChar), New OleDbParameter("收入", OleDbType.Decimal), New OleDbParameter("支出", OleDbType.Decimal), New OleDbParameter("收入合计", OleDbType.Decimal), New OleDbParameter("支出合计", OleDbType.VarChar), New OleDbParameter("标准收入描述", OleDbType.VarChar), New OleDbParameter("标准支出描述", OleDbType.VarChar), New OleDbParameter("ID", OleDbType.VarChar)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sq, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        paras(0).Value = DirectCast(m, AuditRecord).CreatedOn
        paras(1).Value = DirectCast(m, AuditRecord).Name
        paras(2).Value = DirectCast(m, AuditRecord).Code
        paras(3).Value = DirectCast(m, AuditRecord).Width
        paras(4).Value = DirectCast(m, AuditRecord).Height
        paras(5).Value = DirectCast(m, AuditRecord).Weight
        paras(6).Value = DirectCast(m, AuditRecord).Description
        paras(7).Value = DirectCast(m, AuditRecord).Remark
        paras(8).Value = DirectCast(m, AuditRecord).Status
        paras(9).Value = DirectCast(m, AuditRecord).Id
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    Public Shared Function SaveAmount(ByVal amount As Double, ByVal recordId As Long) As Boolean
        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection
        Dim paras() As OleDbParameter

        sq = "update 收支明细 set [支出]=? where [ID]=" & recordId.ToString()
        paras = New OleDbParameter() {New OleDbParameter("支出", OleDbType.Decimal)}
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sq, con)
        If paras IsNot Nothing Then
            comm.Parameters.AddRange(paras)
        End If
        paras(0).Value = amount
        If comm.ExecuteNonQuery() > 0 Then
            Return True
        End If

        Return False
    End Function
    Public Shared Function ExecuteCommandText(ByVal recordId As Object) As Boolean
        Dim sq As String
        Dim comm As OleDbCommand
        Dim con As OleDbConnection

        sq = "DELETE   FROM 收支明细 WHERE ID=?"
        con = ConnectionConfig.Connector.GetOleDbConnection()
        comm = New OleDbCommand(sq, con)
        comm.Parameters.AddWithValue("ID", DirectCast(recordId, String))
        If comm.ExecuteNonQuery() > 0 Then
            ExecuteCommandText = True
        Else
            ExecuteCommandText = False
        End If

    End Function
    Public Shared Function RecordExists(ByVal ID As Object) As Boolean
        Dim comm As OleDbCommand
        Dim sql As String
        Dim con As OleDbConnection
        Dim reader As OleDbDataReader
        Dim load As Boolean

        con = ConnectionConfig.Connector.GetOleDbConnection()
        sql = "SELECT * FROM 收支明细 WHERE ID=?;"
        comm = New OleDbCommand(sql, con)
        comm.Parameters.AddWithValue("ID", DirectCast(ID, String))
        reader = comm.ExecuteReader
        load = reader.Read()


        If Not load Then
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
