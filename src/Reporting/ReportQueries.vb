' Static OleDb helpers that build SQL text from numbered StringTable pieces, run it on a
' connection from ConnectionConfig.Connector, and return a total, a DataTable, one AuditRecord or
' a success flag. Date-range queries place both dates, formatted with the same StringTable
' pattern, between fixed pieces. Lookups by code place the quote-doubled code inside the text.
' Every table-returning method ends in ExecuteFill. Writes bind the nine AuditRecord fields to
' parameters in one fixed order. No method depends on another having run first, and each asks the
' connector for its connection itself.
Imports System.Data.OleDb
Imports ad
Imports eh
Imports Models

Namespace Reporting
    Friend Class ReportQueries

        ''' <summary>
        ''' Reads the first column of the first row as a Double. It returns 0 when there is no row
        ''' and also for any exception, including a DBNull total, because CDbl on DBNull throws and
        ''' lands in the Catch.
        ''' </summary>
        Public Shared Function SumBetweenDates(开始日期 As Date, 结束日期 As Date) As Double
            Dim 语句 As String, 命令 As OleDbCommand, 读取器 As OleDbDataReader, 总额 As Double = 0
            Try
                Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
                语句 = StringTable.GetString(19162) & Format(开始日期, StringTable.GetString(3940)) & StringTable.GetString(19294) & Format(结束日期, StringTable.GetString(3940)) & StringTable.GetString(19312)
                命令 = New OleDbCommand(语句, 当前连接)
                读取器 = 命令.ExecuteReader()
                If 读取器.Read() Then
                    总额 = CDbl(读取器.GetValue(0))
                    读取器.Close()
                    Return 总额
                Else
                    读取器.Close()
                    Return 总额
                End If
            Catch ex As Exception
                Return 总额
            End Try
        End Function

        ''' <summary>
        ''' Same shape as SumBetweenDates with a different leading piece. The absolute value is
        ''' taken only when a row comes back, so a total of -125.5 is returned as 125.5. The no-row
        ''' and exception paths return 0, which needs no change.
        ''' </summary>
        Public Shared Function AbsSumBetweenDates(开始日期 As Date, 结束日期 As Date) As Double
            Dim 语句 As String, 命令 As OleDbCommand, 读取器 As OleDbDataReader, 总额 As Double = 0
            Try
                Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
                语句 = StringTable.GetString(19320) & Format(开始日期, StringTable.GetString(3940)) & StringTable.GetString(19294) & Format(结束日期, StringTable.GetString(3940)) & StringTable.GetString(19312)
                命令 = New OleDbCommand(语句, 当前连接)
                读取器 = 命令.ExecuteReader()
                If 读取器.Read() Then
                    总额 = CDbl(读取器.GetValue(0))
                    读取器.Close()
                    Return Math.Abs(总额)
                Else
                    读取器.Close()
                    Return 总额
                End If
            Catch ex As Exception
                Return 总额
            End Try
        End Function

        ''' <summary>
        ''' The argument must hold a String at run time, or DirectCast throws before anything runs.
        ''' The result table gets the same name (piece 8968) as the picker-based reports.
        ''' </summary>
        Public Shared Function RunQuery(sql As Object) As DataTable
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim sqlstring As String = DirectCast(sql, String)
            Dim 表名 As String = StringTable.GetString(8968)
            Return ExecuteFill(sqlstring, 表名, 当前连接)
        End Function

        ''' <summary>
        ''' Both arguments must be DateTimePicker controls. The Format pattern decides how much of
        ''' each picker's Value reaches the query. The statement ends with piece 14576 rather than
        ''' the 19312 used by the sum queries.
        ''' </summary>
        Public Shared Function LoadReportByPickers(开始控件 As Object, 结束控件 As Object) As DataTable
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim sqlstring As String = StringTable.GetString(19452) & Format(DirectCast(开始控件, DateTimePicker).Value, StringTable.GetString(3940)) & StringTable.GetString(19294) & Format(DirectCast(结束控件, DateTimePicker).Value, StringTable.GetString(3940)) & StringTable.GetString(14576)
            Dim 表名 As String = StringTable.GetString(8968)
            Return ExecuteFill(sqlstring, 表名, 当前连接)
        End Function

        Public Shared Function LoadReportByPickersAndFilter(开始控件 As Object, 结束控件 As Object, 筛选条件 As Object) As DataTable
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            ' The filter is appended as raw text after the closing piece, so it must continue the
            ' statement. A Nothing filter concatenates as empty and gives the same query as
            ' LoadReportByPickers.
            Dim sqlstring As String = StringTable.GetString(19452) & Format(DirectCast(开始控件, DateTimePicker).Value, StringTable.GetString(3940)) & StringTable.GetString(19294) & Format(DirectCast(结束控件, DateTimePicker).Value, StringTable.GetString(3940)) & StringTable.GetString(14576) & DirectCast(筛选条件, String)
            Dim 表名 As String = StringTable.GetString(8968)
            Return ExecuteFill(sqlstring, 表名, 当前连接)
        End Function

        ''' <summary>
        ''' Errors during Fill are shown in a message box, and an empty new DataTable is returned,
        ''' so callers see a failure as "no rows". The casts and the command are created before the
        ''' Try, so a wrong argument type still throws to the caller.
        ''' </summary>
        Public Shared Function ExecuteFill(sql As Object, 表名 As Object, 连接 As Object) As DataTable
            Dim adapter As OleDbDataAdapter
            Dim listdataset As DataSet
            Dim datatable As DataTable
            Dim sqlstring As String
            Dim 命令 As OleDbCommand

            adapter = New OleDbDataAdapter()
            listdataset = New DataSet()
            datatable = New DataTable()
            sqlstring = DirectCast(sql, String)
            命令 = New OleDbCommand(sqlstring, DirectCast(连接, OleDbConnection))
            Try
                adapter.SelectCommand = 命令
                ' DbDataAdapter.Fill opens the connection if it is closed and closes it again
                ' afterwards. It creates the table under the given name, and the next line looks
                ' it up by that same name.
                adapter.Fill(listdataset, DirectCast(表名, String))
                datatable = listdataset.Tables(DirectCast(表名, String))
            Catch ex As Exception
                MsgBox(ex.ToString())
            End Try

            Return datatable
        End Function

        ''' <summary>
        ''' Single quotes in the code are doubled so it stays inside a quoted literal: O'Neil
        ''' becomes O''Neil. Any returned row means True. There is no Try, so database errors reach
        ''' the caller.
        ''' </summary>
        Public Shared Function RecordExists(设备码编号 As Object) As Boolean
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim 语句 As String = StringTable.GetString(19604) & Replace(DirectCast(设备码编号, String), "'", "''") & StringTable.GetString(6766)
            Dim 命令 As New OleDbCommand(语句, 当前连接)
            Dim 读取器 As OleDbDataReader = 命令.ExecuteReader()
            If 读取器.Read() Then
                读取器.Close()
                Return True
            Else
                读取器.Close()
                Return False
            End If
        End Function

        ''' <summary>
        ''' Columns 0 to 9 are read by position, so their order must match the select text. Text
        ''' columns use &amp; "" so DBNull becomes an empty string, while the date and numeric
        ''' columns throw on DBNull. With no matching row, a default AuditRecord is returned, so use
        ''' RecordExists to tell "missing" from "empty".
        ''' </summary>
        Public Shared Function ReadRecord(设备码编号 As Object) As AuditRecord
            Dim 记录 As New AuditRecord()
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim 语句 As String = StringTable.GetString(19668) & Replace(DirectCast(设备码编号, String), "'", "''") & StringTable.GetString(6766)
            Dim 命令 As New OleDbCommand(语句, 当前连接)
            Dim 读取器 As OleDbDataReader = 命令.ExecuteReader()
            If 读取器.Read() Then
                记录.Id = CLng(读取器.GetValue(0))
                记录.CreatedOn = CDate(读取器.GetValue(1))
                记录.Name = CStr(读取器.GetValue(2) & "")
                记录.Code = CStr(读取器.GetValue(3) & "")
                记录.PreviousBalance = CDbl(读取器.GetValue(4))
                记录.Amount = CDbl(读取器.GetValue(5))
                记录.Balance = CDbl(读取器.GetValue(6))
                记录.Description = CStr(读取器.GetValue(7) & "")
                记录.Remark = CStr(读取器.GetValue(8) & "")
                记录.Status = CStr(读取器.GetValue(9) & "")
                读取器.Close()
                Return 记录
            Else
                读取器.Close()
                Return 记录
            End If
        End Function

        ''' <summary>
        ''' Runs one fixed statement with no inputs and returns 0 when there is no row. Unlike
        ''' SumBetweenDates there is no Catch, so a DBNull or database error throws to the caller.
        ''' </summary>
        Public Shared Function GetScalarValue() As Double
            Dim 总额 As Double = 0
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim 语句 As String = StringTable.GetString(19804)
            Dim 命令 As New OleDbCommand(语句, 当前连接)
            Dim 读取器 As OleDbDataReader = 命令.ExecuteReader()
            If 读取器.Read() Then
                总额 = CDbl(读取器.GetValue(0))
                读取器.Close()
                Return 总额
            Else
                读取器.Close()
                Return 总额
            End If
        End Function

        Public Shared Function SaveRecord(记录 As Object) As Boolean
            ' OleDb binds text-command parameters by position, not name, so the array order must
            ' match the placeholders in piece 19960.
            Dim 创建语句 As String, 创建参数 As OleDbParameter(), 写入连接 As OleDbConnection, 创建命令 As OleDbCommand

            创建语句 = StringTable.GetString(19960)
            创建参数 = {New OleDbParameter(StringTable.GetString(20176), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18894), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18908), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(20186), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20200), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20210), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20224), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(20234), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18936), OleDbType.VarChar)
                        }
            写入连接 = ConnectionConfig.Connector.GetOleDbConnection()
            创建命令 = New OleDbCommand(创建语句, 写入连接)
            If 创建参数 IsNot Nothing Then
                创建命令.Parameters.AddRange(创建参数)
            End If

            ' Values are assigned after AddRange and still reach the command, because the
            ' collection holds these same parameter objects. The argument must be an AuditRecord
            ' or DirectCast throws.
            Dim 数据 As AuditRecord = DirectCast(记录, AuditRecord)
            创建参数(0).Value = 数据.CreatedOn
            创建参数(1).Value = 数据.Name
            创建参数(2).Value = 数据.Code
            创建参数(3).Value = 数据.PreviousBalance
            创建参数(4).Value = 数据.Amount
            创建参数(5).Value = 数据.Balance
            创建参数(6).Value = 数据.Description
            创建参数(7).Value = 数据.Remark
            创建参数(8).Value = 数据.Status

            ' Success means at least one row was affected. Provider errors are not caught here.
            If 创建命令.ExecuteNonQuery() > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Binds the same nine fields in the same order as SaveRecord, against statement 20246. Id
        ''' is not bound, so these nine values are the only inputs the statement receives. Returns
        ''' False when no row was changed.
        ''' </summary>
        Public Shared Function UpdateRecord(记录 As Object) As Boolean
            Dim 更新语句 As String, 更新参数 As OleDbParameter(), 写入连接 As OleDbConnection, 更新命令 As OleDbCommand

            更新语句 = StringTable.GetString(20246)
            更新参数 = {New OleDbParameter(StringTable.GetString(20176), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18894), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18908), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(20186), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20200), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20210), OleDbType.Decimal),
                        New OleDbParameter(StringTable.GetString(20224), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(20234), OleDbType.VarChar),
                        New OleDbParameter(StringTable.GetString(18936), OleDbType.VarChar)
                        }
            写入连接 = ConnectionConfig.Connector.GetOleDbConnection()
            更新命令 = New OleDbCommand(更新语句, 写入连接)
            If 更新参数 IsNot Nothing Then
                更新命令.Parameters.AddRange(更新参数)
            End If

            Dim 数据 As AuditRecord = DirectCast(记录, AuditRecord)
            更新参数(0).Value = 数据.CreatedOn
            更新参数(1).Value = 数据.Name
            更新参数(2).Value = 数据.Code
            更新参数(3).Value = 数据.PreviousBalance
            更新参数(4).Value = 数据.Amount
            更新参数(5).Value = 数据.Balance
            更新参数(6).Value = 数据.Description
            更新参数(7).Value = 数据.Remark
            更新参数(8).Value = 数据.Status

            If 更新命令.ExecuteNonQuery() > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Uses the same quote doubling as RecordExists. Returns True when one or more rows were
        ''' deleted and False when the code matched nothing. Exceptions propagate.
        ''' </summary>
        Public Shared Function DeleteRecord(设备码编号 As Object) As Boolean
            Dim 语句 As String = StringTable.GetString(20470) & Replace(DirectCast(设备码编号, String), "'", "''") & StringTable.GetString(6766)
            Dim 当前连接 As OleDbConnection = ConnectionConfig.Connector.GetOleDbConnection()
            Dim 命令 As New OleDbCommand(语句, 当前连接)
            If 命令.ExecuteNonQuery() > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
