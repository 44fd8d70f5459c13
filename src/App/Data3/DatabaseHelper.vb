' Writes values to a SQL Server database whose server, credentials and database name are read from
' an INI file in the application's startup folder. Both public functions read the database name
' from the same INI section and key, open a connection built by GetConnectionString, run their
' commands, close the connection and return True or False. SaveLogEntry runs two stored procedures
' and then a text statement, in that order, on one connection. InsertRecord runs a single
' formatted statement.
Imports System.Data.SqlClient
Imports eh
Imports ad
Imports Interop
Imports AppHost

Namespace App.Data3
Partial Friend Class DatabaseHelper

    Public Sub New()
        StartupHelper.Initialize()
        Register(Me)
    End Sub


    Public Shared Function SaveLogEntry(ByVal entry As Object) As Boolean

        Dim conn As SqlConnection
        Dim command1, command2, command3 As SqlCommand
        Dim parameter As SqlParameter

        Dim databaseName, stamp, procedureName, sqlText As String
        Dim affected As Integer

        ' An empty string is returned when the INI key is missing, so the commands would then
        ' carry an empty database name.
        databaseName = IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(36478), "")
        stamp = databaseName & DateTime.Now.ToString(StringTable.GetString(18170))

        conn = New SqlConnection(GetConnectionString())
        conn.Open()

        procedureName = StringTable.GetString(36498)
        command1 = New SqlCommand(procedureName, conn)
        command1.CommandType = CommandType.StoredProcedure

        parameter = command1.Parameters.Add(StringTable.GetString(36528), SqlDbType.VarChar, 20)
        parameter.Direction = ParameterDirection.Input
        parameter.Value = databaseName

        ' Errors from this first procedure are swallowed, so the second procedure still runs
        ' whether or not this one succeeded.
        Try
            command1.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        procedureName = StringTable.GetString(36556)
        command2 = New SqlCommand(procedureName, conn)
        command2.CommandType = CommandType.StoredProcedure

        parameter = command2.Parameters.Add(StringTable.GetString(36590), SqlDbType.VarChar, 20)
        parameter.Direction = ParameterDirection.Input
        parameter.Value = StringTable.GetString(36610)

        parameter = command2.Parameters.Add(StringTable.GetString(36528), SqlDbType.VarChar, 20)
        parameter.Direction = ParameterDirection.Input
        parameter.Value = databaseName

        parameter = command2.Parameters.Add(StringTable.GetString(36622), SqlDbType.NVarChar, 260)
        parameter.Direction = ParameterDirection.Input
        ' entry is passed unconverted into a parameter declared as NVarChar with size 260.
        parameter.Value = entry

        Try
            affected = command2.ExecuteNonQuery()
        Catch ex As Exception
            ' On failure the connection is closed before returning False, and the text statement
            ' below never runs.
            conn.Close()
            Return False
        End Try

        sqlText = StringTable.GetString(36652) & databaseName & StringTable.GetString(36688) & databaseName & StringTable.GetString(36700)

        command3 = New SqlCommand(sqlText, conn)
        command3.CommandType = CommandType.Text

        Try
            command3.ExecuteNonQuery()
        Catch ex As Exception
            conn.Close()
            Return False
        End Try

        conn.Close()
        Return True

    End Function


    Public Shared Function InsertRecord(ByVal value As Object) As Boolean

        Dim conn As SqlConnection
        Dim cmd As SqlCommand

        Dim databaseName, sqlText As String

        databaseName = IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(36478), "")

        conn = New SqlConnection(GetConnectionString())

        ' Single quotes in value are doubled, so O'Neil becomes O''Neil. databaseName fills
        ' placeholders 0 and 1 unchanged.
        sqlText = String.Format(StringTable.GetString(36724), databaseName, databaseName, Replace(CStr(value), "'", "''"))

        cmd = New SqlCommand(sqlText, conn)
        cmd.CommandType = CommandType.Text

        ' Open sits outside the Try, so a connection failure propagates to the caller instead of
        ' returning False.
        conn.Open()

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            conn.Close()
            Return False
        End Try

        conn.Close()
        Return True

    End Function


    Private Shared Function GetConnectionString() As String

        ' Joins table separators with four values from one INI section: two plain values, one
        ' value decrypted with its own table key, and finally the same database-name key the
        ' callers read.
        Return StringTable.GetString(37280) _
            & IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(37298), "") _
            & StringTable.GetString(37306) _
            & IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(37320), "") _
            & StringTable.GetString(37340) _
            & ConnectionConfig.Decrypt(IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(37354), ""), StringTable.GetString(37366)) _
            & StringTable.GetString(37378) _
            & IniInterop.ReadValue(Application.StartupPath & StringTable.GetString(36452), StringTable.GetString(26556), StringTable.GetString(36478), "")

    End Function


End Class
End Namespace
