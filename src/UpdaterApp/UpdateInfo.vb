Namespace ce
''' <summary>An update package row on the update server; UCname is "" when no row was read.</summary>
Friend Class UpdateInfo
    Public UCPid As Long
    Public UCname As String = ""
    Public UCSize As Long
    Public UCType As String = ""
    Public File As Object
    Public Timebase_FileVersion As String = ""
End Class
End Namespace

Namespace cf
Friend NotInheritable Class UpdateChecker
    ''' <summary>True when the server holds a package of that name whose version is not this program's.</summary>
    Public Shared Function kla(ByVal name As String, ByVal connection As MySql.Data.MySqlClient.MySqlConnection) As Boolean
        Using command As New MySql.Data.MySqlClient.MySqlCommand("select Timebase_FileVersion from UpdateInfo where UCname = @name", connection)
            command.Parameters.AddWithValue("@name", name)
            Dim version As Object = command.ExecuteScalar()
            Return version IsNot Nothing AndAlso Not IsDBNull(version) AndAlso CStr(version) <> Application.ProductVersion
        End Using
    End Function
End Class
End Namespace

Namespace UPDataStructure
''' <summary>The update form's import settings; it holds none yet.</summary>
Friend Class ImportData
End Class
End Namespace
