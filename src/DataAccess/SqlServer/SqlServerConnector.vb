' Provides the SQL Server counterpart of the MySQL connector. SetConnectionParameters builds a
' connection string, TryOpen creates a SqlConnection from it, and TryClose and IsOpen inspect that
' connection through the late-bound Connection field.
Namespace DataAccess.SqlServer
Class SqlServerConnector
    Public Connection As Object
    Dim Host As Object = ""
    Dim Port As Object = ""
    Dim User As Object = ""
    Dim Pwd As Object = ""
    Dim Database As Object = ""
    Dim ConnectText As Object = ""
    Public Sub SetConnectionParameters(ByVal hostAddress As String, ByVal portNumber As String, ByVal userName As String, ByVal password As String, ByVal databaseName As String)
        Me.Host = hostAddress
        Me.Port = portNumber
        Me.User = userName
        Me.Pwd = password
        Me.Database = databaseName
        ' The port follows the host directly, and a trailing fragment from StringTable.pjp ends
        ' the string. With no ConnectionString property in this class, this method is the only way
        ' to set the text TryOpen uses.
        Me.ConnectText = StringTable.pjp(38714) & Me.Host & StringTable.pjp(9654) & Me.Port & StringTable.pjp(38742) & Me.Database & StringTable.pjp(38780) & Me.User & StringTable.pjp(38802) & Me.Pwd & StringTable.pjp(38826)
    End Sub
    Public Function TryOpen() As Boolean
        ' Each call replaces Connection with a new SqlConnection. Only an exception from Open, not
        ' from construction, becomes False.
        Me.Connection = New System.Data.SqlClient.SqlConnection(Me.ConnectText)
        Try
            Me.Connection.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function TryClose() As Boolean
        Dim IfOpen As Boolean
        Dim IsExist As Boolean
        ' Returns False when no connection exists or its State is not Open; otherwise it closes
        ' the connection and returns True.
        If (Me.Connection IsNot Nothing) Then
            IfOpen = (Me.Connection.State = ConnectionState.Open)
        Else
            Return False
        End If
        IsExist = (Me.Connection IsNot Nothing)
        If (IfOpen = False) Then
            Return False
        End If
        If (IsExist = True) Then
            Me.Connection.Close()
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsOpen() As Boolean
        If (Me.Connection Is Nothing) Then
            Return False
        End If
        ' Only ConnectionState.Open yields True; Nothing was already handled above.
        If (Me.Connection.State = ConnectionState.Open) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
