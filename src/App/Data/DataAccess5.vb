' Reads, inserts and updates rows of the MySQL table zhuce, mapping them to and from LicenseRecord
' objects or DataTable results. Some methods get their own connection from
' ConnectionConfig.Connector, while the ones taking a conn argument run on a connection the caller
' supplies. The generic methods build their column lists from LicenseRecord.FormLabels, pick
' property names from HeaderLabels and parameter types from FooterLabels, and take their SQL
' fragments from StringTable. Values bound as MySqlParameter go into the command separately, while
' values pasted into SQL text pass through EscapeValue and are wrapped in single quotes. Each
' reader is closed before returning, but no method here closes its connection.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports App.Licensing
Namespace App.Data
Friend Class DataAccess5
    ''' <summary>
    ''' Both arguments must be DateTimePicker controls, and any other object makes the CType cast
    ''' throw. Each picker's value is cut to its date part as yyyy-MM-dd, and the two dates are
    ''' placed in the text as the bounds of a BETWEEN on zhuceriqi.
    ''' </summary>
    Public Shared Function LoadReportTable(ByVal str1 As Object, ByVal str2 As Object) As DataTable
        Dim connection1 As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim sql2 As String = "select * from zhuce where zhuceriqi between '" + Format((CType(str1, DateTimePicker).Value), "yyyy-MM-dd") + "' and '" + Format((CType(str2, DateTimePicker).Value), "yyyy-MM-dd") + "'"
        Dim dt As DataTable = FillTable(sql2, "t1", connection1)
        Return dt
    End Function
    ''' <summary>
    ''' Returns the filled table when the query succeeds. If Fill throws, the exception is swallowed
    ''' and a new, empty DataTable with no columns is returned, so callers cannot tell a failed
    ''' query from an empty result.
    ''' </summary>
    Public Shared Function FillTable(ByVal sqlString As Object, ByVal sqlTableName As Object, ByVal conn As Object) As DataTable
        Dim dataAdapter As New MySqlDataAdapter
        Dim resultSet As New DataSet
        Dim dt As New DataTable
        Dim sql As String = CStr(sqlString)
        '填充SELECT命令
        Dim selectCommand As New MySqlCommand(sql, CType(conn, MySqlConnection))
        Try
            dataAdapter.SelectCommand = selectCommand
            '将DataAdapter的数据填充到DataSet中的sqlTableName表Fill函数的第二参数可以是string型,也可以是DataTable或DataSet.
            dataAdapter.Fill(resultSet, CStr(sqlTableName))
            ' The table is looked up by the same name used in Fill, so the two calls must be given
            ' the same sqlTableName.
            dt = resultSet.Tables(CStr(sqlTableName))
            Return dt
        Catch ex As Exception
            Return dt
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one row has zhanghao equal to str1. The value is sent as a
    ''' parameter, so quotes inside it need no escaping.
    ''' </summary>
    Public Shared Function HasRecord(ByVal str1 As Object) As Boolean
        Dim cnMysql As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim sql As String = "select zhanghao from zhuce where zhanghao=?1"
        Dim command As MySqlCommand = New MySqlCommand(sql, cnMysql)
        command.Parameters.AddWithValue("?1", str1)
        Dim dr As MySqlDataReader
        dr = command.ExecuteReader
        If dr.Read Then
            ' The reader is closed on both paths because a MySQL connection can have only one open
            ' reader, and later commands on this connection would fail otherwise.
            dr.Close()
            Return True
        Else
            dr.Close()
            Return False
        End If
    End Function
    ''' <summary>
    ''' If no row matches xuhao, the new LicenseRecord comes back with its fields left at their
    ''' defaults instead of Nothing, so callers must check its fields to detect a miss.
    ''' </summary>
    Public Shared Function LoadAccount(ByVal str1 As Object) As LicenseRecord
        Dim h As New LicenseRecord
        Dim cnMysql As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim sql As String = "select * from zhuce where xuhao=?1"
        Dim command As MySqlCommand = New MySqlCommand(sql, cnMysql)
        command.Parameters.AddWithValue("?1", str1)
        Dim dr As MySqlDataReader
        dr = command.ExecuteReader
        If dr.Read Then
            ' Columns are read by position from select *, so these six assignments depend on the
            ' table's column order: serial number, registration date, expiry date, account,
            ' password, then email.
            h.SerialNumber = dr.GetValue(0)
            h.RegistrationDate = dr.GetValue(1)
            h.ExpiryDate = dr.GetValue(2)
            h.ZhangHao = dr.GetValue(3)
            h.Password = dr.GetValue(4)
            h.YouXiang = dr.GetValue(5)
            dr.Close()
            Return h
        Else
            dr.Close()
            Return h
        End If
    End Function

    ''' <summary>
    ''' Inserts one row from a LicenseRecord and leaves xuhao for the database to fill. Returns True
    ''' when ExecuteNonQuery reports at least one affected row.
    ''' </summary>
    Public Shared Function InsertAccount(ByVal str1 As Object) As Boolean


        Dim MyMysqlConnection As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim sql As String
        Dim pmd() As MySqlParameter
        sql = "insert into zhuce (zhuceriqi,daoqiriqi,zhanghao,mima,youxiang) values(?1,?2,?3,?4,?5)"
        Dim mycommand As New MySqlCommand(sql, MyMysqlConnection)
        pmd = New MySqlParameter() {New MySqlParameter("?1", MySqlDbType.VarChar),
                                   New MySqlParameter("?2", MySqlDbType.VarChar),
                                   New MySqlParameter("?3", MySqlDbType.VarChar),
                                   New MySqlParameter("?4", MySqlDbType.VarChar),
                                   New MySqlParameter("?5", MySqlDbType.VarChar)
                                  }
        If Not pmd Is Nothing Then
            mycommand.Parameters.AddRange(pmd)
        End If
        ' The parameters were already added to the command, and their values are set afterwards.
        ' This works because the command holds the same MySqlParameter objects and reads their
        ' values only when it runs.
        pmd(0).Value = CType(str1, LicenseRecord).RegistrationDate
        pmd(1).Value = CType(str1, LicenseRecord).ExpiryDate
        pmd(2).Value = CType(str1, LicenseRecord).ZhangHao
        pmd(3).Value = CType(str1, LicenseRecord).Password
        pmd(4).Value = CType(str1, LicenseRecord).YouXiang

        Dim i As Integer = mycommand.ExecuteNonQuery()
        If i > 0 Then Return True
        Return False

    End Function
    Public Shared Function UpdateAccount(ByVal str1 As Object) As Boolean
        Dim MyMysqlConnection As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim pmd() As MySqlParameter
        Dim sql As String
        sql = "update zhuce set zhangHao=?1,mima=?2,youxiang=?3 where xuhao=?4"
        Dim command As New MySqlCommand(sql, MyMysqlConnection)
        pmd = New MySqlParameter() {New MySqlParameter("?1", MySqlDbType.VarChar),
                                    New MySqlParameter("?2", MySqlDbType.VarChar),
                                    New MySqlParameter("?3", MySqlDbType.VarChar),
                                    New MySqlParameter("?4", MySqlDbType.VarChar),
                                    New MySqlParameter("?5", MySqlDbType.VarChar)}
        If Not pmd Is Nothing Then
            command.Parameters.AddRange(pmd)
        End If
        pmd(0).Value = CType(str1, LicenseRecord).SerialNumber
        pmd(1).Value = CType(str1, LicenseRecord).RegistrationDate
        pmd(2).Value = CType(str1, LicenseRecord).ExpiryDate
        pmd(3).Value = CType(str1, LicenseRecord).ZhangHao
        pmd(4).Value = CType(str1, LicenseRecord).Password
        pmd(5).Value = CType(str1, LicenseRecord).YouXiang
        If command.ExecuteNonQuery > 0 Then Return True Else Return False

    End Function

    ''' <summary>
    ''' The prefix from string 13900 must end where a quoted value starts, because the escaped value
    ''' is appended and then closed with a single quote. A value of Nothing becomes an empty string
    ''' in the text.
    ''' </summary>
    Public Shared Function ExecuteChange(ByVal value As Object) As Boolean
        Dim sql As String = StringTable.GetString(13900) & EscapeValue(value) & "'"
        Dim connection As MySqlConnection = ConnectionConfig.Connector.GetMySqlConnection()
        Dim command As New MySqlCommand(sql, connection)
        If command.ExecuteNonQuery > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' conn must be a MySqlConnection. The rows come back through FillTable, so a failed query
    ''' gives an empty table, not an exception.
    ''' </summary>
    Public Shared Function SearchTable(ByVal startPicker As Object, ByVal endPicker As Object, ByVal conn As Object) As DataTable
        Dim tableName As String = ""
        Dim sql As String = ""
        Dim columns As String = ""
        Dim last As Integer = LicenseRecord.FormLabels.Length - 1
        ' The loop starts at index 1, so FormLabels(0) is left out of the column list. For
        ' example, if FormLabels has four entries, last is 3 and columns becomes label1,
        ' separator, label2, separator, label3, with no separator after the last one.
        For i As Integer = 1 To last
            If i <> last Then
                columns = columns & LicenseRecord.FormLabels(i) & StringTable.GetString(9654)
            Else
                columns = columns & LicenseRecord.FormLabels(i)
            End If
        Next
        sql = StringTable.GetString(9660) & columns & StringTable.GetString(13954) & Format(CType(startPicker, DateTimePicker).Value, "yyyy-MM-dd") & "' and '" & Format(CType(endPicker, DateTimePicker).Value, "yyyy-MM-dd") & "'"
        tableName = "t1"
        Return FillTable(sql, tableName, conn)
    End Function

    ''' <summary>
    ''' Does the same check as HasRecord, but on the caller's connection, and it selects every
    ''' column only to test whether a row exists.
    ''' </summary>
    Public Shared Function RecordExists(ByVal str1 As Object, ByVal conn As Object) As Boolean
        Dim command As MySqlCommand
        Dim dr As MySqlDataReader
        Dim sql As String = "select * from zhuce where zhanghao=?1"
        command = New MySqlCommand(sql, CType(conn, MySqlConnection))
        command.Parameters.AddWithValue("?1", str1)
        dr = command.ExecuteReader
        If dr.Read Then
            dr.Close()
            Return True
        Else
            dr.Close()
            Return False
        End If

    End Function

    ''' <summary>
    ''' Unlike the other builders, this one starts at index 0, so every FormLabels column is
    ''' selected and its value is copied by position into the property named by HeaderLabels at the
    ''' same index.
    ''' </summary>
    Public Shared Function MapAccount(ByVal value As Object, ByVal conn As Object) As LicenseRecord
        Dim record As New LicenseRecord
        Dim recordType As Type = GetType(LicenseRecord)
        Dim columns As String = ""
        Dim last As Integer = LicenseRecord.FormLabels.Length - 1
        For i As Integer = 0 To last
            If i <> last Then
                columns = columns & LicenseRecord.FormLabels(i) & StringTable.GetString(9654)
            Else
                columns = columns & LicenseRecord.FormLabels(i)
            End If
        Next
        Dim sql As String = StringTable.GetString(9660) & columns & StringTable.GetString(14074) & EscapeValue(value) & "'"
        Dim command As New MySqlCommand(sql, CType(conn, MySqlConnection))
        Dim dr As MySqlDataReader = command.ExecuteReader
        If dr.Read Then
            For j As Integer = 0 To last
                ' HeaderLabels must have at least as many entries as FormLabels, and each entry
                ' must name a public property of LicenseRecord. Otherwise GetProperty returns
                ' Nothing and SetValue throws. Each database value must also fit its property's
                ' type.
                recordType.GetProperty(LicenseRecord.HeaderLabels(j)).SetValue(record, dr.GetValue(j), Nothing)
            Next
            dr.Close()
            Return record
        Else
            dr.Close()
            Return record
        End If
    End Function

    ''' <summary>
    ''' Inserts a record using the FormLabels columns from index 1 onward, so column 0 is left for
    ''' the database to supply. Each placeholder is string 9854 followed by the column label, which
    ''' is the same name given to the parameter below.
    ''' </summary>
    Public Shared Function PrepareAccountParameters(ByVal record As Object, ByVal conn As Object) As Boolean
        Dim columns As String = ""
        Dim values As String = ""
        Dim last As Integer
        Dim sql As String
        Dim pmd() As MySqlParameter
        Dim command As MySqlCommand
        Dim recordType As Type
        last = LicenseRecord.FormLabels.Length - 1
        For i As Integer = 1 To last
            If i <> last Then
                columns = columns & LicenseRecord.FormLabels(i) & StringTable.GetString(9654)
                values = values & StringTable.GetString(9854) & LicenseRecord.FormLabels(i) & StringTable.GetString(9654)
            Else
                columns = columns & LicenseRecord.FormLabels(i)
                values = values & StringTable.GetString(9854) & LicenseRecord.FormLabels(i)
            End If
        Next
        sql = StringTable.GetString(14118) & columns & StringTable.GetString(9898) & values & StringTable.GetString(9920)
        ' The array has last slots, indexes 0 to last-1, because column j goes into slot j-1. For
        ' example, with last = 3, labels 1, 2 and 3 fill slots 0, 1 and 2.
        pmd = New MySqlParameter(last - 1) {}
        For j As Integer = 1 To last
            ' The database type of each parameter is chosen by comparing FooterLabels(j) with five
            ' string-table entries, which map to DateTime, VarChar, Int32, Decimal and MediumBlob.
            If LicenseRecord.FooterLabels(j) = StringTable.GetString(9926) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.DateTime)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(8696) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.VarChar)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9934) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.Int32)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9944) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.Decimal)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9954) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.MediumBlob)
            End If
        Next
        command = New MySqlCommand(sql, CType(conn, MySqlConnection))
        If Not pmd Is Nothing Then
            command.Parameters.AddRange(pmd)
        End If
        recordType = GetType(LicenseRecord)
        For k As Integer = 1 To last
            ' The value for column k is read by reflection from the LicenseRecord property named
            ' HeaderLabels(k). This relies on FormLabels, FooterLabels and HeaderLabels sharing
            ' the same index for the same field.
            pmd(k - 1).Value = recordType.GetProperty(LicenseRecord.HeaderLabels(k)).GetValue(record, Nothing)
        Next
        If command.ExecuteNonQuery > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Updates the row picked by key, which is escaped and quoted into the text, and binds the
    ''' other columns as parameters. The column list and type selection work the same way as in
    ''' PrepareAccountParameters.
    ''' </summary>
    Public Shared Function PrepareUpdateParameters(ByVal record As Object, ByVal key As Object, ByVal conn As Object) As Boolean
        Dim assignments As String = ""
        Dim last As Integer
        Dim sql As String
        Dim pmd() As MySqlParameter
        Dim command As MySqlCommand
        Dim recordType As Type
        last = LicenseRecord.FormLabels.Length - 1
        For i As Integer = 1 To last
            If i <> last Then
                ' Each assignment puts the label, then string 9962, then the label again. The
                ' parameter names built below are string 9854 plus that label, so the binding
                ' depends on the two fragments agreeing.
                assignments = assignments & LicenseRecord.FormLabels(i) & StringTable.GetString(9962) & LicenseRecord.FormLabels(i) & StringTable.GetString(9654)
            Else
                assignments = assignments & LicenseRecord.FormLabels(i) & StringTable.GetString(9962) & LicenseRecord.FormLabels(i)
            End If
        Next
        sql = StringTable.GetString(14152) & assignments & StringTable.GetString(10012) & EscapeValue(key) & "'"
        pmd = New MySqlParameter(last - 1) {}
        For j As Integer = 1 To last
            If LicenseRecord.FooterLabels(j) = StringTable.GetString(9926) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.DateTime)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(8696) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.VarChar)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9934) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.Int32)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9944) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.Decimal)
            ElseIf LicenseRecord.FooterLabels(j) = StringTable.GetString(9954) Then
                pmd(j - 1) = New MySqlParameter(StringTable.GetString(9854) & LicenseRecord.FormLabels(j), MySqlDbType.MediumBlob)
            End If
        Next
        command = New MySqlCommand(sql, CType(conn, MySqlConnection))
        If Not pmd Is Nothing Then
            command.Parameters.AddRange(pmd)
        End If
        recordType = GetType(LicenseRecord)
        For k As Integer = 1 To last
            pmd(k - 1).Value = recordType.GetProperty(LicenseRecord.HeaderLabels(k)).GetValue(record, Nothing)
        Next
        If command.ExecuteNonQuery > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Works like ExecuteChange but uses string 14190 as the prefix and runs on the caller's
    ''' connection. It returns True when any row was affected.
    ''' </summary>
    Public Shared Function ExecuteWithConnection(ByVal value As Object, ByVal conn As Object) As Boolean
        Dim sql As String = StringTable.GetString(14190) & EscapeValue(value) & "'"
        Dim command As New MySqlCommand(sql, CType(conn, MySqlConnection))
        If command.ExecuteNonQuery > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, and any other value is turned into a string with CStr.
    ''' MySqlHelper.EscapeString escapes quotes and backslashes, so the result can be placed inside
    ''' the single quotes the callers add.
    ''' </summary>
    Private Shared Function EscapeValue(ByVal value As Object) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(CStr(value))
    End Function

End Class
End Namespace
