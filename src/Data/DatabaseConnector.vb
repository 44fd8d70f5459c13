' Routes connection work to one of three backend stores, chosen by the serverType fixed at
' construction, and all three stores are created up front. Settings come from an INI file through
' ApplySqlSettings into the selected store, or through LoadSettings into the MySQL store only. A
' caller then opens with TryConnectSql or TryConnectWith, checks with HasOpenConnection, takes the
' live connection from the matching Get method, and closes through CheckConnectionState. Every
' dispatcher returns False when serverType matches no ConnectionKind case.
Imports DataAccess.MySql, DataAccess.SqlServer, Interop, OleDbAccess

Namespace Data
Friend Class DatabaseConnector

    Private Host As String
    Private Port As String
    Private User As String
    Private Pwd As String
    Private Database As String
    Private reserved As String
    ''' <summary>
    ''' Holds the ConnectionKind given to the constructor; every Select Case below compares against
    ''' it, and nothing in this class changes it afterwards.
    ''' </summary>
    Private serverType As Long
    Public SqlStore As SqlServerConnector
    Public MySqlStore As MySqlConnector
    Public OleDbStore As OleDbConnector

    ''' <summary>
    ''' Fields start as empty strings rather than Nothing, and all three stores exist whatever kind
    ''' is chosen, so no dispatcher meets a null store; with no argument the SQL Server branch is
    ''' selected.
    ''' </summary>
    Public Sub New(Optional ByVal kind As ConnectionKind = ConnectionKind.SQLServer)
        Host = ""
        Port = ""
        User = ""
        Pwd = ""
        Database = ""
        SqlStore = New SqlServerConnector
        MySqlStore = New MySqlConnector
        OleDbStore = New OleDbConnector
        serverType = kind
    End Sub

    ''' <summary>
    ''' Only MySqlStore receives these values, even when serverType selects another backend; the
    ''' fields are cleared first, so nothing left from an earlier ApplySqlSettings call feeds in.
    ''' </summary>
    Public Sub LoadSettings()
        Host = ""
        Port = ""
        User = ""
        Pwd = ""
        Database = ""

        Host = ConnectionConfig.Decrypt(Host, "")
        Port = ConnectionConfig.Decrypt(Port, "")
        User = ConnectionConfig.Decrypt(User, "")
        Database = ConnectionConfig.Decrypt(Database, "")
        Pwd = ConnectionConfig.Decrypt(Pwd, "")

        ' Arguments are passed as Host, Port, User, Pwd, Database in that order, whatever order the
        ' fields were filled in above.
        MySqlStore.SetConnectionParameters(Host, Port, User, Pwd, Database)
    End Sub

#Region "数据库连接、关闭方法集"

    ''' <summary>
    ''' Returns False early when the settings file does not exist, and also for an unmatched
    ''' serverType. True means only that settings were stored. Nothing is opened here.
    ''' </summary>
    Public Function ApplySqlSettings(ByVal settingsPath As Object) As Boolean
        If Not ConnectionConfig.FileExists(CStr(settingsPath)) Then
            Return False
        End If

        Select Case serverType

            Case ConnectionKind.SQLServer
                ' Only the password goes through ConnectionConfig.Decrypt; host, port, user and
                ' database are stored as read.
                Host = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Port = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                User = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Database = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Pwd = ConnectionConfig.Decrypt(IniInterop.ReadValue(CStr(settingsPath), "", "", ""), "")
                SqlStore.SetConnectionParameters(Host, Port, User, Pwd, Database)

            Case ConnectionKind.MySql
                Host = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Port = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                User = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Database = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                Pwd = ConnectionConfig.Decrypt(IniInterop.ReadValue(CStr(settingsPath), "", "", ""), "")
                MySqlStore.SetConnectionParameters(Host, Port, User, Pwd, Database)

            Case ConnectionKind.Acess
                ' This branch reads nothing from the settings file; the data source path starts
                ' from the application's startup folder, and OleDbStore keeps the resulting
                ' connection string for TryConnectSql.
                OleDbStore.ConfigureSource(System.Windows.Forms.Application.StartupPath & "", "")

            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' path and password affect only the Acess branch. The other backends open with their
    ''' previously stored parameters.
    ''' </summary>
    Public Function TryConnectWith(ByVal path As String, ByVal password As String) As Boolean
        Select Case serverType
            Case ConnectionKind.SQLServer
                Return SqlStore.TryOpen()

            Case ConnectionKind.MySql
                Return MySqlStore.TryOpen()

            Case ConnectionKind.Acess
                Return OleDbStore.TryOpenWith(path, password)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Uses whatever each store already holds, so ApplySqlSettings must run first for the stored
    ''' parameters to be in place.
    ''' </summary>
    Public Function TryConnectSql() As Boolean
        Select Case serverType
            Case ConnectionKind.SQLServer
                Return SqlStore.TryOpen()

            Case ConnectionKind.MySql
                Return MySqlStore.TryOpen()

            Case ConnectionKind.Acess
                Return OleDbStore.TryOpen()
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Despite its name, this closes the active backend's connection; for Acess it returns True
    ''' only when an open connection was actually closed.
    ''' </summary>
    Public Function CheckConnectionState() As Boolean
        Select Case serverType
            Case ConnectionKind.SQLServer
                Return SqlStore.TryClose()

            Case ConnectionKind.MySql
                Return MySqlStore.TryClose()

            Case ConnectionKind.Acess
                Return OleDbStore.TryClose()
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Reports the open state of the selected backend only; a connection open on another store is
    ''' not seen here.
    ''' </summary>
    Public Function HasOpenConnection() As Boolean
        Select Case serverType
            Case ConnectionKind.SQLServer
                Return SqlStore.IsOpen()

            Case ConnectionKind.MySql
                Return MySqlStore.IsOpen()

            Case ConnectionKind.Acess
                Return OleDbStore.IsOpen()
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing whenever the kind is not SQL Server, so callers must check before use; the
    ''' MySQL and OleDb getters below follow the same pattern.
    ''' </summary>
    Public Function GetSqlConnection() As System.Data.SqlClient.SqlConnection
        If serverType = ConnectionKind.SQLServer Then
            Return SqlStore.Connection
        Else
            Return Nothing

        End If

    End Function

    Public Function GetMySqlConnection() As MySql.Data.MySqlClient.MySqlConnection
        If serverType = ConnectionKind.MySql Then
            Return MySqlStore.Connection

        Else
            Return Nothing

        End If

    End Function

    Public Function GetOleDbConnection() As System.Data.OleDb.OleDbConnection
        If serverType = ConnectionKind.Acess Then
            Return OleDbStore.Connection
        Else
            Return Nothing

        End If

    End Function

#End Region

End Class
End Namespace
