' Runs MySQL reads and writes for user records, building each command from string-table fragments
' joined with caller values. One group of methods fetches its own connection from the shared
' connector; the other group works on a connection the caller passes in. Reads return a DataTable,
' a row-exists flag, a first integer, or a user record filled by position or by reflection. Writes
' bind record properties as typed parameters and count success as at least one affected row. The
' reflective methods need UserRecord's ColumnNames, ColumnTypes and PropertyNames to be parallel
' arrays in the same column order.
Namespace DataAccess
    Partial Friend Class DatabaseHelper
        ''' <summary>
        ''' Startup work runs first, and only then is this instance passed to AttachInstance.
        ''' </summary>
        Public Sub New()
            AppHost.StartupHelper.Run()
            AttachInstance(Me)
        End Sub

        ''' <summary>
        ''' Both arguments must be DateTimePicker controls, or the casts throw InvalidCastException.
        ''' Each picker's Value is formatted with the same string-table format and spliced between
        ''' fixed fragments to form the range. The query runs on a connection from the shared
        ''' connector, and its result comes back through FillDataTable.
        ''' </summary>
        Public Shared Function QueryTableBetweenDates(ByVal 开始时间 As Object, ByVal 截止时间 As Object) As DataTable
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令 As String
            Dim 命令2 As String
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令 = eh.StringTable.GetString(12114) & Format(CType(开始时间, DateTimePicker).Value, eh.StringTable.GetString(3940)) & eh.StringTable.GetString(8950) & Format(CType(截止时间, DateTimePicker).Value, eh.StringTable.GetString(3940)) & eh.StringTable.GetString(6766)
            命令2 = eh.StringTable.GetString(8968)
            Return FillDataTable(命令, 命令2, 连接)
        End Function

        ''' <summary>
        ''' Fills a DataSet table named 表名 through a data adapter and returns that table. Any
        ''' exception is caught, and the freshly created DataTable, with no columns or rows, is
        ''' returned instead, so callers get a table object rather than an error. 连接 must be a
        ''' MySqlConnection.
        ''' </summary>
        Public Shared Function FillDataTable(ByVal 命令文本 As Object, ByVal 表名 As Object, ByVal 连接 As Object) As DataTable
            Dim da As Global.MySql.Data.MySqlClient.MySqlDataAdapter
            Dim ds As DataSet
            Dim st As DataTable
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            da = New Global.MySql.Data.MySqlClient.MySqlDataAdapter
            ds = New DataSet
            st = New DataTable
            命令 = CStr(命令文本)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            Try
                da.SelectCommand = 命令组件
                da.Fill(ds, CStr(表名))
                ' Fill creates the table under the given name, so this lookup returns the table
                ' just filled.
                st = ds.Tables(CStr(表名))
                Return st
            Catch ex As Exception
                Return st
            End Try
        End Function

        ''' <summary>
        ''' Returns True when the query for the escaped identifier yields at least one row. The
        ''' reader is closed on both branches, but an exception from ExecuteReader reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function RecordExists(ByVal 识别码 As Object) As Boolean
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 读取器 As Global.MySql.Data.MySqlClient.MySqlDataReader
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令 = eh.StringTable.GetString(12224) & EscapeLiteral(识别码) & eh.StringTable.GetString(6766)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, 连接)
            读取器 = 命令组件.ExecuteReader()
            If 读取器.Read() Then
                读取器.Close()
                Return True
            Else
                读取器.Close()
                Return False
            End If
        End Function

        ''' <summary>
        ''' Copies columns 0 to 3 of the first row into XuHao, ZhuCeRiQi, ZhangHao and ShiBieMa by
        ''' position, so the command's select list must keep that order. With no row, the newly
        ''' constructed record is returned with its default values.
        ''' </summary>
        Public Shared Function LoadUserRecord(ByVal 识别码 As Object) As au.UserRecord
            Dim 结果 As au.UserRecord
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 读取器 As Global.MySql.Data.MySqlClient.MySqlDataReader
            结果 = New au.UserRecord
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令 = eh.StringTable.GetString(12294) & EscapeLiteral(识别码) & eh.StringTable.GetString(6766)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, 连接)
            读取器 = 命令组件.ExecuteReader()
            If 读取器.Read() Then
                结果.XuHao = CInt(读取器.GetValue(0))
                结果.ZhuCeRiQi = CDate(读取器.GetValue(1))
                结果.ZhangHao = CStr(读取器.GetValue(2))
                结果.ShiBieMa = CStr(读取器.GetValue(3))
                读取器.Close()
                Return 结果
            Else
                读取器.Close()
                Return 结果
            End If
        End Function

        ''' <summary>
        ''' The argument must be a UserRecord. Its ZhuCeRiQi, ZhangHao and ShiBieMa are bound, in
        ''' that order, to one DateTime and two VarChar parameters, and XuHao is not sent. True
        ''' means the insert affected at least one row.
        ''' </summary>
        Public Shared Function InsertUserRecord(ByVal 用户 As Object) As Boolean
            Dim 命令 As String
            Dim 参数数组 As Global.MySql.Data.MySqlClient.MySqlParameter()
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            命令 = eh.StringTable.GetString(12388)
            参数数组 = New Global.MySql.Data.MySqlClient.MySqlParameter(2) {New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(12502), Global.MySql.Data.MySqlClient.MySqlDbType.DateTime), New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9342), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar), New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(10964), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar)}
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, 连接)
            If 参数数组 IsNot Nothing Then
                命令组件.Parameters.AddRange(参数数组)
            End If
            参数数组(0).Value = CType(用户, au.UserRecord).ZhuCeRiQi
            参数数组(1).Value = CType(用户, au.UserRecord).ZhangHao
            参数数组(2).Value = CType(用户, au.UserRecord).ShiBieMa
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Binds the same three parameters as InsertUserRecord but runs a different command text.
        ''' No key argument is taken, so which rows change depends only on that text and the three
        ''' bound values.
        ''' </summary>
        Public Shared Function UpdateUserRecord(ByVal 用户 As Object) As Boolean
            Dim 命令 As String
            Dim 参数数组 As Global.MySql.Data.MySqlClient.MySqlParameter()
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            命令 = eh.StringTable.GetString(12516)
            参数数组 = New Global.MySql.Data.MySqlClient.MySqlParameter(2) {New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(12502), Global.MySql.Data.MySqlClient.MySqlDbType.DateTime), New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9342), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar), New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(10964), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar)}
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, 连接)
            If 参数数组 IsNot Nothing Then
                命令组件.Parameters.AddRange(参数数组)
            End If
            参数数组(0).Value = CType(用户, au.UserRecord).ZhuCeRiQi
            参数数组(1).Value = CType(用户, au.UserRecord).ZhangHao
            参数数组(2).Value = CType(用户, au.UserRecord).ShiBieMa
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Splices the escaped identifier between two fragments and returns False when no row was
        ''' affected.
        ''' </summary>
        Public Shared Function DeleteRecord(ByVal 识别码 As Object) As Boolean
            Dim 命令 As String
            Dim 连接 As Global.MySql.Data.MySqlClient.MySqlConnection
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            命令 = eh.StringTable.GetString(12638) & EscapeLiteral(识别码) & eh.StringTable.GetString(6766)
            连接 = ad.ConnectionConfig.Connector.GetMySqlConnection()
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, 连接)
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Runs the caller's condition, wrapped in two fragments, on the caller's connection and
        ''' returns column 0 of the first row as an Int32 widened to Long. The condition goes in
        ''' through CStr only, so it must already be in final SQL form. For example, a first row
        ''' holding 42 yields 42, while an empty result or any exception yields 0.
        ''' </summary>
        Public Shared Function ReadFirstInt(ByVal 条件 As Object, ByVal 连接 As Object) As Long
            Dim 读取器 As Global.MySql.Data.MySqlClient.MySqlDataReader = Nothing
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 结果 As Long = 0
            Try
                命令 = eh.StringTable.GetString(12702) & CStr(条件) & eh.StringTable.GetString(11296)
                命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
                读取器 = 命令组件.ExecuteReader()
                If 读取器.Read() Then
                    结果 = 读取器.GetInt32(0)
                    读取器.Close()
                    Return 结果
                End If
                读取器.Close()
                Return 结果
            Catch ex As Exception
                ' The reader is still Nothing if the failure came before ExecuteReader returned,
                ' and the inner Try absorbs the resulting NullReferenceException.
                Try
                    读取器.Close()
                Catch ex2 As Exception
                End Try
                Return 结果
            End Try
        End Function

        ''' <summary>
        ''' Builds a select list from ColumnNames entries 1 to the last, leaving out entry 0. With
        ''' four names the list is name1, name2 and name3 joined by the separator; with a single
        ''' name it is empty. The date range and table name are built as in QueryTableBetweenDates,
        ''' but on the caller's connection.
        ''' </summary>
        Public Shared Function SearchUserRecords(ByVal 开始时间 As Object, ByVal 截止时间 As Object, ByVal 连接 As Object) As DataTable
            Dim 结果 As DataTable
            Dim 表名 As String
            Dim 命令 As String
            Dim 字段 As String
            Dim 最大下标 As Integer
            表名 = ""
            命令 = ""
            字段 = ""
            最大下标 = au.UserRecord.ColumnNames.Length - 1
            For 序号 As Integer = 1 To 最大下标
                ' The separator follows every column except the last, so the list has no trailing
                ' separator.
                If 序号 <> 最大下标 Then
                    字段 = 字段 & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9654)
                Else
                    字段 = 字段 & au.UserRecord.ColumnNames(序号)
                End If
            Next
            命令 = eh.StringTable.GetString(9660) & 字段 & eh.StringTable.GetString(12802) & Format(CType(开始时间, DateTimePicker).Value, eh.StringTable.GetString(3940)) & eh.StringTable.GetString(8950) & Format(CType(截止时间, DateTimePicker).Value, eh.StringTable.GetString(3940)) & eh.StringTable.GetString(6766)
            表名 = eh.StringTable.GetString(8968)
            结果 = FillDataTable(命令, 表名, 连接)
            Return 结果
        End Function

        ''' <summary>
        ''' Performs the same existence test as RecordExists, with its own command prefix, on the
        ''' caller's MySqlConnection.
        ''' </summary>
        Public Shared Function RecordExistsInConnection(ByVal 识别码 As Object, ByVal 连接 As Object) As Boolean
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 读取器 As Global.MySql.Data.MySqlClient.MySqlDataReader
            命令 = eh.StringTable.GetString(12876) & EscapeLiteral(识别码) & eh.StringTable.GetString(6766)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            读取器 = 命令组件.ExecuteReader()
            If 读取器.Read() Then
                读取器.Close()
                Return True
            Else
                读取器.Close()
                Return False
            End If
        End Function

        ''' <summary>
        ''' Selects every column, entry 0 included, for the escaped condition and copies reader
        ''' column i of the first row into the property named PropertyNames(i). PropertyNames must
        ''' follow ColumnNames' order and have at least as many entries. With no row, the default
        ''' record is returned.
        ''' </summary>
        Public Shared Function MapUserRecord(ByVal 条件 As Object, ByVal 连接 As Object) As au.UserRecord
            Dim 结果 As au.UserRecord
            Dim 类型 As Type
            Dim 字段 As String
            Dim 最大下标 As Integer
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 读取器 As Global.MySql.Data.MySqlClient.MySqlDataReader
            结果 = New au.UserRecord
            类型 = GetType(au.UserRecord)
            字段 = ""
            最大下标 = au.UserRecord.ColumnNames.Length - 1
            For 序号 As Integer = 0 To 最大下标
                If 序号 <> 最大下标 Then
                    字段 = 字段 & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9654)
                Else
                    字段 = 字段 & au.UserRecord.ColumnNames(序号)
                End If
            Next
            命令 = eh.StringTable.GetString(9660) & 字段 & eh.StringTable.GetString(12946) & EscapeLiteral(条件) & eh.StringTable.GetString(6766)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            读取器 = 命令组件.ExecuteReader()
            If 读取器.Read() Then
                For 列 As Integer = 0 To 最大下标
                    类型.GetProperty(au.UserRecord.PropertyNames(列)).SetValue(结果, 读取器.GetValue(列), Nothing)
                Next
                读取器.Close()
                Return 结果
            Else
                读取器.Close()
                Return 结果
            End If
        End Function

        ''' <summary>
        ''' Inserts using every column except entry 0. Each column name, with the parameter prefix
        ''' added, becomes the matching placeholder in the values list. Values are read by
        ''' reflection, and True means at least one row was inserted.
        ''' </summary>
        Public Shared Function ExecuteInsertWithParameters(ByVal 用户 As Object, ByVal 连接 As Object) As Boolean
            Dim 字段 As String
            Dim 值 As String
            Dim 最大下标 As Integer
            Dim 命令 As String
            Dim 参数数组 As Global.MySql.Data.MySqlClient.MySqlParameter()
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 类型 As Type
            字段 = ""
            值 = ""
            最大下标 = au.UserRecord.ColumnNames.Length - 1
            For 序号 As Integer = 1 To 最大下标
                If 序号 <> 最大下标 Then
                    字段 = 字段 & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9654)
                    值 = 值 & eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9654)
                Else
                    字段 = 字段 & au.UserRecord.ColumnNames(序号)
                    值 = 值 & eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(序号)
                End If
            Next
            命令 = eh.StringTable.GetString(13004) & 字段 & eh.StringTable.GetString(9898) & 值 & eh.StringTable.GetString(9920)
            参数数组 = New Global.MySql.Data.MySqlClient.MySqlParameter(最大下标 - 1) {}
            For 列 As Integer = 1 To 最大下标
                ' Each ColumnTypes entry is matched against five type strings that map to
                ' DateTime, VarChar, Int32, Decimal and MediumBlob. An entry matching none leaves
                ' its slot Nothing, and binding to that slot later fails.
                If au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9926) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.DateTime)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(8696) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9934) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.Int32)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9944) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.Decimal)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9954) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.MediumBlob)
                End If
            Next
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            If 参数数组 IsNot Nothing Then
                命令组件.Parameters.AddRange(参数数组)
            End If
            类型 = GetType(au.UserRecord)
            ' 用户 must expose a readable property for each PropertyNames entry from 1 on; a missing
            ' name makes GetProperty return Nothing and this line throw.
            For 下标 As Integer = 1 To 最大下标
                参数数组(下标 - 1).Value = 类型.GetProperty(au.UserRecord.PropertyNames(下标)).GetValue(用户, Nothing)
            Next
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Each assignment pairs a column name with the same name again, which also ends its
        ''' parameter name, for columns 1 to the last. The escaped condition follows the list.
        ''' Parameters are typed and filled as in ExecuteInsertWithParameters.
        ''' </summary>
        Public Shared Function ExecuteUpdateWithParameters(ByVal 用户 As Object, ByVal 条件 As Object, ByVal 连接 As Object) As Boolean
            Dim 设置 As String
            Dim 最大下标 As Integer
            Dim 命令 As String
            Dim 参数数组 As Global.MySql.Data.MySqlClient.MySqlParameter()
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            Dim 类型 As Type
            设置 = ""
            最大下标 = au.UserRecord.ColumnNames.Length - 1
            For 序号 As Integer = 1 To 最大下标
                If 序号 <> 最大下标 Then
                    设置 = 设置 & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9962) & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9654)
                Else
                    设置 = 设置 & au.UserRecord.ColumnNames(序号) & eh.StringTable.GetString(9962) & au.UserRecord.ColumnNames(序号)
                End If
            Next
            命令 = eh.StringTable.GetString(13048) & 设置 & eh.StringTable.GetString(13096) & EscapeLiteral(条件) & eh.StringTable.GetString(6766)
            参数数组 = New Global.MySql.Data.MySqlClient.MySqlParameter(最大下标 - 1) {}
            ' This uses the same five-way type mapping as the insert, and an unmatched entry again
            ' leaves its slot Nothing.
            For 列 As Integer = 1 To 最大下标
                If au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9926) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.DateTime)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(8696) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.VarChar)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9934) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.Int32)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9944) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.Decimal)
                ElseIf au.UserRecord.ColumnTypes(列) = eh.StringTable.GetString(9954) Then
                    参数数组(列 - 1) = New Global.MySql.Data.MySqlClient.MySqlParameter(eh.StringTable.GetString(9854) & au.UserRecord.ColumnNames(列), Global.MySql.Data.MySqlClient.MySqlDbType.MediumBlob)
                End If
            Next
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            If 参数数组 IsNot Nothing Then
                命令组件.Parameters.AddRange(参数数组)
            End If
            类型 = GetType(au.UserRecord)
            For 下标 As Integer = 1 To 最大下标
                参数数组(下标 - 1).Value = 类型.GetProperty(au.UserRecord.PropertyNames(下标)).GetValue(用户, Nothing)
            Next
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Runs a fixed command with the escaped condition spliced in and returns True when any row
        ''' was affected.
        ''' </summary>
        Public Shared Function ExecuteCommandText(ByVal 条件 As Object, ByVal 连接 As Object) As Boolean
            Dim 命令 As String
            Dim 命令组件 As Global.MySql.Data.MySqlClient.MySqlCommand
            命令 = eh.StringTable.GetString(13126) & EscapeLiteral(条件) & eh.StringTable.GetString(6766)
            命令组件 = New Global.MySql.Data.MySqlClient.MySqlCommand(命令, CType(连接, Global.MySql.Data.MySqlClient.MySqlConnection))
            If 命令组件.ExecuteNonQuery() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Converts the value with CStr and escapes it with MySqlHelper.EscapeString for splicing
        ''' into command text. Nothing or an empty string yields an empty string without calling the
        ''' escaper.
        ''' </summary>
        Private Shared Function EscapeLiteral(ByVal 值 As Object) As String
            Dim 文本 As String = CStr(值)
            If String.IsNullOrEmpty(文本) Then
                Return ""
            End If
            Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(文本)
        End Function
    End Class
End Namespace
