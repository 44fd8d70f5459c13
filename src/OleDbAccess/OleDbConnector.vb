' Builds Jet OLEDB 4.0 connection strings from a file path and password, then opens, closes and
' reports on the one public Connection. ConfigureSource stores the string that TryOpen uses, while
' TryOpenWith builds its own from its arguments; each open assigns a new object to Connection, so
' TryClose and IsOpen see only the latest.
Namespace OleDbAccess
Friend Class OleDbConnector
    Public Connection As System.Data.OleDb.OleDbConnection
    Private sourcePath As String
    Private sourcePassword As String
    Private connectionString As String

    Public Sub ConfigureSource(ByVal path As String, ByVal password As String)
        sourcePath = path
        sourcePassword = password
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sourcePath & ";Jet OLEDB:Database Password=" & sourcePassword
    End Sub

    Public Function TryOpen() As Boolean
        Connection = New System.Data.OleDb.OleDbConnection(connectionString)

        Try
            Connection.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The object is created inside Try, so any failure, whether building or opening, yields False
    ''' instead of an exception.
    ''' </summary>
    Public Function TryOpenWith(ByVal path As String, ByVal password As String) As Boolean
        Dim connectText As String = ""
        connectText = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Jet OLEDB:Database Password=" & password

        Try
            Connection = New System.Data.OleDb.OleDbConnection(connectText)
            Connection.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when an open connection was closed; False when none was ever created or it was
    ''' already closed.
    ''' </summary>
    Public Function TryClose() As Boolean
        If Connection IsNot Nothing Then
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
                Return True
            End If
            Return False
        End If
        Return False
    End Function

    Public Function IsOpen() As Boolean
        If Connection IsNot Nothing Then
            If Connection.State = ConnectionState.Open Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

End Class
End Namespace
