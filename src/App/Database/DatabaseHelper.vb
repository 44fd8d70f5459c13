' Static helpers that run MySQL reads and writes for DeviceInfo records and return DataTables,
' DeviceInfo objects or success flags. SQL text is assembled from StringTable.pjp fragments.
' Caller-supplied condition strings are escaped with MySqlHelper.EscapeString and spliced into
' that text, while record fields travel as MySqlParameter values. The first six methods get their
' connection from ConnectionConfig.djo.GetMySqlConnection; the rest use a connection passed in by
' the caller. The column-driven methods walk DeviceInfo.emy, emz and ena index by index, so those
' arrays must stay aligned, and only FillDataTable catches exceptions.
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports ad
Imports ap
Imports eh


Namespace App.Database
''' <summary>
''' Every member is Shared and no state is kept between calls; each method builds its own command,
''' so calls can come in any order.
''' </summary>
Friend Class DatabaseHelper


    '功能：按日期范围查询数据表
    Public Shared Function GetTableByDateRange(ByVal beginDate As Object, ByVal endDate As Object) As DataTable

        Dim dbConnection As MySqlConnection
        Dim sqlString As String
        Dim tableName As String
        Dim result As DataTable

        ' Uses the shared connection provider, unlike QueryTableByColumns, which builds a similar
        ' range query on a caller-supplied connection.
        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        ' Both arguments must be DateTimePicker controls or DirectCast throws
        ' InvalidCastException. Both picker values go through the same format string pjp(3940) and
        ' sit between fixed fragments, so the range bounds reach the server as literal text rather
        ' than as parameters.
        sqlString = StringTable.pjp(8816) & Format(DirectCast(beginDate, DateTimePicker).Value, StringTable.pjp(3940)) & StringTable.pjp(8950) & Format(DirectCast(endDate, DateTimePicker).Value, StringTable.pjp(3940)) & StringTable.pjp(6766)

        ' FillDataTable uses this name both to fill the DataSet and to pick the table back out;
        ' QueryTableByColumns uses the same name.
        tableName = StringTable.pjp(8968)

        result = FillDataTable(sqlString, tableName, dbConnection)

        Return result

    End Function


    '功能：执行查询并返回指定名称的数据表
    Public Shared Function FillDataTable(ByVal sql As Object, ByVal tableName As Object, ByVal connection As Object) As DataTable

        Dim dataAdapter As MySqlDataAdapter
        Dim dataSet As DataSet
        Dim table As DataTable
        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim result As DataTable

        dataAdapter = New MySqlDataAdapter()
        dataSet = New DataSet()
        ' Starting with an empty DataTable gives the Catch branch something to return.
        table = New DataTable()

        sqlString = CStr(sql)

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        Try
            dataAdapter.SelectCommand = sqlCommand
            ' Fill opens a closed connection and closes it again afterwards, and it names the
            ' filled table after tableName so that Tables(name) on the next line finds it.
            dataAdapter.Fill(dataSet, CStr(tableName))
            table = dataSet.Tables(CStr(tableName))
            result = table
        Catch ex As Exception
            result = table
        End Try

        Return result

    End Function


    '功能：查询记录是否存在
    Public Shared Function RecordExists(ByVal condition As Object) As Boolean

        Dim dbConnection As MySqlConnection
        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim result As Boolean

        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        ' The escaped condition is spliced between two fixed fragments; only whether a first row
        ' exists matters, and none of its columns are read.
        sqlString = StringTable.pjp(8988) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        sqlCommand = New MySqlCommand(sqlString, dbConnection)

        ' ExecuteReader requires an open connection, so this relies on GetMySqlConnection
        ' returning one already opened.
        reader = sqlCommand.ExecuteReader()

        ' The reader is closed on both branches because a MySqlConnection allows only one open
        ' reader at a time, and a later command on the same connection would fail otherwise.
        If reader.Read() Then
            reader.Close()
            result = True
        Else
            reader.Close()
            result = False
        End If

        Return result

    End Function


    '功能：读取一条设备记录
    Public Shared Function LoadRecord(ByVal condition As Object) As DeviceInfo

        Dim info As DeviceInfo
        Dim dbConnection As MySqlConnection
        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim result As DeviceInfo

        ' This fresh instance is returned even when no row matches, so callers get default field
        ' values rather than Nothing.
        info = New DeviceInfo()

        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        sqlString = StringTable.pjp(9052) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        sqlCommand = New MySqlCommand(sqlString, dbConnection)

        reader = sqlCommand.ExecuteReader()

        If reader.Read() Then
            ' Columns are read by position: column 0 goes to XuHao as Integer and columns 1 to 5
            ' go to the five string fields. The SELECT text pjp(9052) must return them in exactly
            ' that order.
            info.XuHao = CInt(reader.GetValue(0))
            info.ZhangHao = CStr(reader.GetValue(1))
            info.DianNaoShiBieMa = CStr(reader.GetValue(2))
            info.DianNaoRiQi = CStr(reader.GetValue(3))
            info.APPShiBieMa = CStr(reader.GetValue(4))
            info.APPRiQi = CStr(reader.GetValue(5))
            reader.Close()
            result = info
        Else
            reader.Close()
            result = info
        End If

        Return result

    End Function


    '功能：向数据库添加一条设备记录
    Public Shared Function InsertRecord(ByVal record As Object) As Boolean

        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim dbConnection As MySqlConnection
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        sqlString = StringTable.pjp(9170)

        ' Five VarChar parameters whose string-table names must match the placeholders in
        ' pjp(9170); XuHao is not among them.
        parameters = New MySqlParameter() {New MySqlParameter(StringTable.pjp(9342), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9352), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9368), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9382), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9400), MySqlDbType.VarChar)}

        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        sqlCommand = New MySqlCommand(sqlString, dbConnection)

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        ' Values are set after AddRange, which works because the array and the command's
        ' collection hold the same parameter objects; record must be a DeviceInfo or DirectCast
        ' throws.
        parameters(0).Value = DirectCast(record, DeviceInfo).ZhangHao
        parameters(1).Value = DirectCast(record, DeviceInfo).DianNaoShiBieMa
        parameters(2).Value = DirectCast(record, DeviceInfo).DianNaoRiQi
        parameters(3).Value = DirectCast(record, DeviceInfo).APPShiBieMa
        parameters(4).Value = DirectCast(record, DeviceInfo).APPRiQi

        ' True when at least one row is affected, False for zero rows; database errors are not
        ' caught and reach the caller.
        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：向数据库修改一条设备记录
    Public Shared Function UpdateRecord(ByVal record As Object) As Boolean

        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim dbConnection As MySqlConnection
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        sqlString = StringTable.pjp(9416)

        ' Uses the same five parameter names, types and value order as InsertRecord, so pjp(9416)
        ' must use the same placeholders. No separate condition argument exists, so the statement
        ' text alone decides which rows change.
        parameters = New MySqlParameter() {New MySqlParameter(StringTable.pjp(9342), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9352), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9368), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9382), MySqlDbType.VarChar), New MySqlParameter(StringTable.pjp(9400), MySqlDbType.VarChar)}

        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        sqlCommand = New MySqlCommand(sqlString, dbConnection)

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        parameters(0).Value = DirectCast(record, DeviceInfo).ZhangHao
        parameters(1).Value = DirectCast(record, DeviceInfo).DianNaoShiBieMa
        parameters(2).Value = DirectCast(record, DeviceInfo).DianNaoRiQi
        parameters(3).Value = DirectCast(record, DeviceInfo).APPShiBieMa
        parameters(4).Value = DirectCast(record, DeviceInfo).APPRiQi

        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：执行一条命令
    Public Shared Function ExecuteCommand(ByVal condition As Object) As Boolean

        Dim sqlString As String
        Dim dbConnection As MySqlConnection
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        ' The whole statement is text, with the escaped condition spliced in and no parameters.
        sqlString = StringTable.pjp(9596) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        dbConnection = ConnectionConfig.djo.GetMySqlConnection()

        sqlCommand = New MySqlCommand(sqlString, dbConnection)

        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：按日期范围查询指定列
    Public Shared Function QueryTableByColumns(ByVal beginDate As Object, ByVal endDate As Object, ByVal connection As Object) As DataTable

        Dim result As DataTable
        Dim tableName As String
        Dim sqlString As String
        Dim columns As String
        Dim lastIndex As Integer

        tableName = ""
        sqlString = ""
        columns = ""

        ' lastIndex is the highest index of emy; with four names it is 3.
        lastIndex = DeviceInfo.emy.Length - 1

        ' Starting at 1 leaves emy(0) out. With names a, b, c and d, the loop gives b, sep, c,
        ' sep, d, where sep is pjp(9654).
        For i As Integer = 1 To lastIndex
            If i <> lastIndex Then
                columns = columns & DeviceInfo.emy(i) & StringTable.pjp(9654)
            Else
                columns = columns & DeviceInfo.emy(i)
            End If
        Next

        ' Uses the same date format and closing fragment as GetTableByDateRange, with the
        ' generated column list placed between pjp(9660) and pjp(9678).
        sqlString = StringTable.pjp(9660) & columns & StringTable.pjp(9678) & Format(DirectCast(beginDate, DateTimePicker).Value, StringTable.pjp(3940)) & StringTable.pjp(8950) & Format(DirectCast(endDate, DateTimePicker).Value, StringTable.pjp(3940)) & StringTable.pjp(6766)

        tableName = StringTable.pjp(8968)

        ' Runs on the caller's connection and inherits FillDataTable's empty-table result on any
        ' error.
        result = FillDataTable(sqlString, tableName, connection)

        Return result

    End Function


    '功能：在指定连接上查询记录是否存在
    Public Shared Function CheckExists(ByVal condition As Object, ByVal connection As Object) As Boolean

        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim result As Boolean

        ' Same shape as RecordExists, but the caller's connection must already be open and must
        ' have no other reader open.
        sqlString = StringTable.pjp(9742) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        reader = sqlCommand.ExecuteReader()

        If reader.Read() Then
            reader.Close()
            result = True
        Else
            reader.Close()
            result = False
        End If

        Return result

    End Function


    '功能：在指定连接上读取一条设备记录
    Public Shared Function ReadRecord(ByVal condition As Object, ByVal connection As Object) As DeviceInfo

        Dim result As DeviceInfo
        Dim info As DeviceInfo
        Dim infoType As Type
        Dim columns As String
        Dim lastIndex As Integer
        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim reader As MySqlDataReader

        info = New DeviceInfo()

        infoType = GetType(DeviceInfo)

        columns = ""

        lastIndex = DeviceInfo.emy.Length - 1

        ' This loop starts at 0, unlike QueryTableByColumns, so every emy column is selected and
        ' reader column j lines up with emy(j).
        For i As Integer = 0 To lastIndex
            If i <> lastIndex Then
                columns = columns & DeviceInfo.emy(i) & StringTable.pjp(9654)
            Else
                columns = columns & DeviceInfo.emy(i)
            End If
        Next

        sqlString = StringTable.pjp(9660) & columns & StringTable.pjp(9806) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        reader = sqlCommand.ExecuteReader()

        If reader.Read() Then
            ' Each value is written by reflection to the property named emz(j), so emz needs a
            ' writable DeviceInfo property for every index up to lastIndex. The column's runtime
            ' type must also be assignable to that property, or SetValue throws.
            For j As Integer = 0 To lastIndex
                infoType.GetProperty(CStr(DeviceInfo.emz(j))).SetValue(info, reader.GetValue(j), Nothing)
            Next
            reader.Close()
            result = info
        Else
            reader.Close()
            ' As in LoadRecord, a miss returns a default DeviceInfo rather than Nothing.
            result = info
        End If

        Return result

    End Function


    '功能：按字段信息生成参数并执行写入
    Public Shared Function ExecuteParameterizedUpdate(ByVal record As Object, ByVal connection As Object) As Boolean

        Dim columns As String
        Dim values As String
        Dim lastIndex As Integer
        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim sqlCommand As MySqlCommand
        Dim infoType As Type
        Dim result As Boolean

        columns = ""
        values = ""

        lastIndex = DeviceInfo.emy.Length - 1

        ' Index 0 is skipped again. Each column adds its name to the column list and pjp(9854)
        ' plus its name to the values list; that is exactly the name given to the matching
        ' parameter below, so placeholders and parameters pair up by name.
        For i As Integer = 1 To lastIndex
            If i <> lastIndex Then
                columns = columns & DeviceInfo.emy(i) & StringTable.pjp(9654)
                values = values & StringTable.pjp(9854) & DeviceInfo.emy(i) & StringTable.pjp(9654)
            Else
                columns = columns & DeviceInfo.emy(i)
                values = values & StringTable.pjp(9854) & DeviceInfo.emy(i)
            End If
        Next

        ' The statement is the two generated lists wrapped in the fixed fragments pjp(9860),
        ' pjp(9898) and pjp(9920), with no caller text spliced in.
        sqlString = StringTable.pjp(9860) & columns & StringTable.pjp(9898) & values & StringTable.pjp(9920)

        ' The array has lastIndex slots because column k is stored at slot k-1; with four emy
        ' names there are three parameters, for columns 1 to 3.
        parameters = New MySqlParameter(lastIndex - 1) {}

        ' ena(k) chooses the MySqlDbType for column k, with five string-table values mapping in
        ' turn to DateTime, VarChar, Int32, Decimal and MediumBlob.
        For k As Integer = 1 To lastIndex
            If DeviceInfo.ena(k) = StringTable.pjp(9926) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.DateTime)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(8696) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.VarChar)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9934) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.Int32)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9944) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.Decimal)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9954) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.MediumBlob)
            End If
        Next

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        infoType = GetType(DeviceInfo)

        ' Values are read by reflection from property emz(m) of record, which must therefore be a
        ' DeviceInfo instance or PropertyInfo.GetValue throws.
        For m As Integer = 1 To lastIndex
            parameters(m - 1).Value = infoType.GetProperty(CStr(DeviceInfo.emz(m))).GetValue(record, Nothing)
        Next

        ' True only when at least one row is affected; exceptions propagate.
        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：按字段信息生成参数并按条件修改
    Public Shared Function ExecuteParameterizedInsert(ByVal record As Object, ByVal condition As Object, ByVal connection As Object) As Boolean

        Dim assignments As String
        Dim lastIndex As Integer
        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim sqlCommand As MySqlCommand
        Dim infoType As Type
        Dim result As Boolean

        assignments = ""

        lastIndex = DeviceInfo.emy.Length - 1

        ' Builds one assignment per column from index 1 on: the name, pjp(9962), then the name
        ' again, with the separator after every entry but the last. For columns b and c this gives
        ' b, pjp(9962), b, sep, c, pjp(9962), c.
        For i As Integer = 1 To lastIndex
            If i <> lastIndex Then
                assignments = assignments & DeviceInfo.emy(i) & StringTable.pjp(9962) & DeviceInfo.emy(i) & StringTable.pjp(9654)
            Else
                assignments = assignments & DeviceInfo.emy(i) & StringTable.pjp(9962) & DeviceInfo.emy(i)
            End If
        Next

        ' The escaped caller condition follows pjp(10012), so it alone decides which rows the
        ' generated assignments touch.
        sqlString = StringTable.pjp(9970) & assignments & StringTable.pjp(10012) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        parameters = New MySqlParameter(lastIndex - 1) {}

        ' Parameter creation and value binding repeat ExecuteParameterizedUpdate step for step, so
        ' both methods depend on the same alignment of emy, emz and ena.
        For k As Integer = 1 To lastIndex
            If DeviceInfo.ena(k) = StringTable.pjp(9926) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.DateTime)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(8696) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.VarChar)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9934) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.Int32)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9944) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.Decimal)
            ElseIf DeviceInfo.ena(k) = StringTable.pjp(9954) Then
                parameters(k - 1) = New MySqlParameter(StringTable.pjp(9854) & DeviceInfo.emy(k), MySqlDbType.MediumBlob)
            End If
        Next

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        infoType = GetType(DeviceInfo)

        For m As Integer = 1 To lastIndex
            parameters(m - 1).Value = infoType.GetProperty(CStr(DeviceInfo.emz(m))).GetValue(record, Nothing)
        Next

        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：按日期删除记录
    Public Shared Function DeleteByDate(ByVal condition As Object, ByVal dateValue As DateTime, ByVal connection As Object) As Boolean

        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        ' The condition goes into the text, while the date travels as the single parameter named
        ' pjp(9368), declared as DateTime.
        sqlString = StringTable.pjp(10038) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        parameters = New MySqlParameter() {New MySqlParameter(StringTable.pjp(9368), MySqlDbType.DateTime)}

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        ' The date is sent as a string formatted with pjp(3940), the same format the range queries
        ' use.
        parameters(0).Value = Format(dateValue, StringTable.pjp(3940))

        ' True when at least one row is deleted or affected, False when none is; errors propagate.
        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：按日期修改记录
    Public Shared Function UpdateByDate(ByVal condition As Object, ByVal value As Object, ByVal dateValue As DateTime, ByVal connection As Object) As Boolean

        Dim sqlString As String
        Dim parameters() As MySqlParameter
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        sqlString = StringTable.pjp(10122) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        ' Two parameters: the formatted date under pjp(9368) and the caller's value as VarChar
        ' under pjp(9352). InsertRecord and UpdateRecord use these same names.
        parameters = New MySqlParameter() {New MySqlParameter(StringTable.pjp(9368), MySqlDbType.DateTime), New MySqlParameter(StringTable.pjp(9352), MySqlDbType.VarChar)}

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        If parameters IsNot Nothing Then
            sqlCommand.Parameters.AddRange(parameters)
        End If

        parameters(0).Value = Format(dateValue, StringTable.pjp(3940))
        ' The value is assigned exactly as passed, with no conversion here.
        parameters(1).Value = value

        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function


    '功能：在指定连接上执行命令
    Public Shared Function ExecuteNonQueryCheck(ByVal condition As Object, ByVal connection As Object) As Boolean

        Dim sqlString As String
        Dim sqlCommand As MySqlCommand
        Dim result As Boolean

        ' Same as ExecuteCommand, but with its own leading fragment pjp(10232) and the caller's
        ' open connection; True means at least one row was affected.
        sqlString = StringTable.pjp(10232) & MySqlHelper.EscapeString(CStr(condition)) & StringTable.pjp(6766)

        sqlCommand = New MySqlCommand(sqlString, DirectCast(connection, MySqlConnection))

        If sqlCommand.ExecuteNonQuery > 0 Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function
End Class
End Namespace
