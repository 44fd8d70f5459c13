Imports Data

Namespace ad
    ''' <summary>
    ''' The program's shared configuration and session values, its connectors and file helpers.
    ''' Several members stand under more than one name; each alias returns the same value.
    ''' </summary>
    Friend NotInheritable Class ConnectionConfig
        ''' <summary>Server time: starts at the local time; the main window's clock advances it.</summary>
        Public Shared ServerTime As DateTime = DateTime.Now
        Public Shared ConnectionString As String = ""
        Public Shared DatabaseName As String = ""

        ''' <summary>The local data file's connector; Connector, Database and djp are this one instance.</summary>
        Public Shared ReadOnly Connector As New DatabaseConnector(ConnectionKind.Acess)

        ''' <summary>Opens the local data file (the path and password ExportApp.ExportForm names).</summary>
        Shared Sub New()
            Connector.TryConnectWith(Application.StartupPath & "\data\account.db", "<DB_PASSWORD>")
        End Sub

        Public Shared ReadOnly Property Database As DatabaseConnector
            Get
                Return Connector
            End Get
        End Property

        Public Shared ReadOnly Property djp As DatabaseConnector
            Get
                Return Connector
            End Get
        End Property

        ''' <summary>Loads the licence row of an account.</summary>
        Public Shared Function LoadDataSet(ByVal key As String, ByVal connection As Object) As App.Licensing.LicenseRecord
            Return App.Data.DataAccess5.MapAccount(key, connection)
        End Function

        Public Shared Function ReadIniValue(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Return Interop.IniInterop.ReadValue(file, section, key, defaultValue)
        End Function

        ''' <summary>True when the file exists.</summary>
        Public Shared Function FileExists(ByVal path As String) As Boolean
            Return System.IO.File.Exists(path)
        End Function

        ''' <summary>Named the other way round by its caller: True when the file exists.</summary>
        Public Shared Function IsBlank(ByVal path As String) As Boolean
            Return FileExists(path)
        End Function

        ''' <summary>Copies the data file; BackupFile, CopyFile and ExportDatabase are the same.</summary>
        Public Shared Sub BackupDatabase(ByVal source As String, ByVal target As String)
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(target)))
            System.IO.File.Copy(source, target, True)
        End Sub

        Public Shared Sub BackupFile(ByVal source As String, ByVal target As String)
            BackupDatabase(source, target)
        End Sub

        Public Shared Sub CopyFile(ByVal source As String, ByVal target As String)
            BackupDatabase(source, target)
        End Sub

        Public Shared Sub ExportDatabase(ByVal source As String, ByVal target As String)
            BackupDatabase(source, target)
        End Sub

        ''' <summary>Decrypt under the name its caller uses; the second argument is the key.</summary>
        Public Shared Function AppendText(ByVal cipher As String, ByVal key As String) As String
            Return Decrypt(cipher, key)
        End Function

        ''' <summary>Inverse of dkj. An empty text stays empty.</summary>
        Public Shared Function Decrypt(ByVal cipher As String, ByVal key As String) As String
            If String.IsNullOrEmpty(cipher) Then Return ""
            Return New Crypto.CryptoHelper(key).DecryptFromHex(cipher, key)
        End Function
    End Class
End Namespace
