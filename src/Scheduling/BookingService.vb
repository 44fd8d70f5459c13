Imports MySql.Data.MySqlClient

Namespace Scheduling
''' <summary>
''' The sign-in codes on the account server, one row for each code the sign-in service sends:
''' the account's key, the code's MD5, the machine and the time it was sent.
''' </summary>
Friend NotInheritable Class BookingService
    Private Shared Function CountCodes(ByVal condition As String, ByVal connection As MySqlConnection, ByVal key As String, ByVal md5Code As String, ByVal mac As String, ByVal since As Date) As Integer
        Using command As New MySqlCommand("select count(*) from yanzhengma where zhanghao = @key and diannaoshibiema = @mac and " & condition, connection)
            command.Parameters.AddWithValue("@key", key)
            command.Parameters.AddWithValue("@code", md5Code)
            command.Parameters.AddWithValue("@mac", mac)
            command.Parameters.AddWithValue("@since", since)
            Return CInt(command.ExecuteScalar())
        End Using
    End Function

    ''' <summary>True when this code was sent for the account to this machine.</summary>
    Public Shared Function CheckAvailability(ByVal key As String, ByVal md5Code As String, ByVal mac As String, ByVal connection As MySqlConnection) As Boolean
        Return CountCodes("yanzhengma = @code", connection, key, md5Code, mac, Date.MinValue) > 0
    End Function

    ''' <summary>True when this code was sent at or after since, so it is still good.</summary>
    Public Shared Function IsWithinWindow(ByVal key As String, ByVal md5Code As String, ByVal mac As String, ByVal since As Date, ByVal connection As MySqlConnection) As Boolean
        Return CountCodes("yanzhengma = @code and fasongshijian >= @since", connection, key, md5Code, mac, since) > 0
    End Function

    ''' <summary>How many codes were sent for the account to this machine at or after since.</summary>
    Public Shared Function GetElapsedUnits(ByVal key As String, ByVal mac As String, ByVal since As Date, ByVal connection As MySqlConnection) As Integer
        Return CountCodes("fasongshijian >= @since", connection, key, "", mac, since)
    End Function
End Class
End Namespace
