Imports DataAccess.MySql, DataAccess.SqlServer, Interop, OleDbAccess

Namespace Data
Friend Class DatabaseConnector

    Private parameter1 As String
    Private parameter2 As String
    Private parameter3 As String
    Private parameter4 As String
    Private parameter5 As String
    Private reserved As String
    Private serverType As Long
    Public SqlStore As SqlServerConnector
    Public MySqlStore As MySqlConnector
    Public OleDbStore As OleDbConnector

    ''' <summary>
    ''' serverType is assigned only here, so one instance serves a single backend for its whole
    ''' life.
    ''' </summary>
    Public Sub New(Optional ByVal kind As ConnectionKind = 1)
        parameter1 = ""
        parameter2 = ""
        parameter3 = ""
        parameter4 = ""
        parameter5 = ""
        SqlStore = New SqlServerConnector
        MySqlStore = New MySqlConnector
        OleDbStore = New OleDbConnector
        serverType = kind
    End Sub

    ''' <summary>
    ''' Whatever serverType is, only MySqlStore receives these values.
    ''' </summary>
    Public Sub LoadSettings()
        parameter1 = ""
        parameter2 = ""
        parameter3 = ""
        parameter4 = ""
        parameter5 = ""

        parameter1 = ConnectionConfig.Decrypt(parameter1, "")
        parameter2 = ConnectionConfig.Decrypt(parameter2, "")
        parameter3 = ConnectionConfig.Decrypt(parameter3, "")
        parameter5 = ConnectionConfig.Decrypt(parameter5, "")
        parameter4 = ConnectionConfig.Decrypt(parameter4, "")

        ' Arguments are passed as parameter1 to parameter5 in that order, whatever order the
        ' fields were filled in above.
        MySqlStore.SetConnectionParameters(parameter1, parameter2, parameter3, parameter4, parameter5)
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
                parameter1 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter2 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter3 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter5 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter4 = ConnectionConfig.Decrypt(IniInterop.ReadValue(CStr(settingsPath), "", "", ""), "")
                SqlStore.SetConnectionParameters(parameter1, parameter2, parameter3, parameter4, parameter5)

            Case ConnectionKind.MySql
                parameter1 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter2 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter3 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter5 = IniInterop.ReadValue(CStr(settingsPath), "", "", "")
                parameter4 = ConnectionConfig.Decrypt(IniInterop.ReadValue(CStr(settingsPath), "", "", ""), "")
                MySqlStore.SetConnectionParameters(parameter1, parameter2, parameter3, parameter4, parameter5)

            Case ConnectionKind.Acess
                ' This branch ignores settingsPath and uses the startup folder instead.
                OleDbStore.ConfigureSource(System.Windows.Forms.Application.StartupPath & "", "")

            Case Else
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' path and sheetname affect only the Acess branch. The other backends open with their
    ''' previously stored parameters.
    ''' </summary>
    Public Function TryConnectWith(ByVal path As String, ByVal sheetname As String) As Boolean
        Select Case serverType
            Case ConnectionKind.SQLServer
                Return SqlStore.TryOpen()

            Case ConnectionKind.MySql
                Return MySqlStore.TryOpen()

            Case ConnectionKind.Acess
                Return OleDbStore.TryOpenWith(path, sheetname)
        End Select
        Return False
    End Function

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
    ''' This closes the active store's connection rather than only checking it. False covers "not
    ''' open" as well as an unmatched serverType.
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

    Public Function GetSqlConnection() As System.Data.SqlClient.SqlConnection
        Dim flag = False


        ' Any other serverType gives Nothing. When it matches, the field is returned as is and may
        ' be Nothing or closed.
        If serverType = 1 Then
            flag = True
        End If


        If flag Then
            Return SqlStore.Connection
        Else
            Return Nothing

        End If

    End Function

    Public Function GetMySqlConnection() As MySql.Data.MySqlClient.MySqlConnection
        Dim flag = False


        If serverType = 2 Then
            flag = True

        End If


        If flag Then
            Return MySqlStore.Connection

        Else
            Return Nothing

        End If

    End Function

    Public Function GetOleDbConnection() As System.Data.OleDb.OleDbConnection
        Dim flag = False


        If serverType = 3 Then
            flag = True
        End If


        If flag Then
            Return OleDbStore.Connection
        Else
            Return Nothing

        End If

    End Function

#End Region

End Class
End Namespace
