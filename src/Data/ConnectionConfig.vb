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

        ''' <summary>The account server's connector.</summary>
        Public Shared ReadOnly djo As New DatabaseConnector(ConnectionKind.MySql)

        ''' <summary>The local data file's connector; Connector and Database are this one instance.</summary>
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

        ''' <summary>Inverse of dkj. An empty text, or one that dkj did not make with this key, gives "".</summary>
        Public Shared Function Decrypt(ByVal cipher As String, ByVal key As String) As String
            If String.IsNullOrEmpty(cipher) Then Return ""
            Try
                Return New Crypto.CryptoHelper(key).Decrypt(cipher)
            Catch ex As FormatException
                Return ""
            Catch ex As System.Security.Cryptography.CryptographicException
                Return ""
            End Try
        End Function

        ''' <summary>Encrypts text with key; the same text and key always give the same result.</summary>
        Public Shared Function dkj(ByVal text As String, ByVal key As String) As String
            Return New Crypto.CryptoHelper(key).Encrypt(text)
        End Function

        Public Shared Function BuildKey(ByVal text As String, ByVal key As String) As String
            Return dkj(text, key)
        End Function

        Public Shared Function signDate(ByVal text As String, ByVal key As String) As String
            Return dkj(text, key)
        End Function

        ''' <summary>The one-way form of an account or password: MD5 in lower-case hex.</summary>
        Public Shared Function EncodeValue(ByVal text As String) As String
            Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
                Return BitConverter.ToString(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text))).Replace("-", "").ToLowerInvariant()
            End Using
        End Function

        Public Shared Function dkr(ByVal text As String) As String
            Return EncodeValue(text)
        End Function

        ''' <summary>Keeps the lock state the lock screen sets when the right password is given.</summary>
        Public Shared Sub dkw(ByVal value As String)
            LockState = value
        End Sub

        Public Shared LockState As String = ""

        ' Session values of the signed-in account; the sign-in sets them.
        Public Shared BSCode As String = "", UserCode As String = "", openmysql As String = "", djj As String = "", dji As String = ""

        ''' <summary>The account's name: the key of its licence row; djh is the same.</summary>
        Public Shared Property djh As String
            Get
                Return DatabaseName
            End Get
            Set(ByVal value As String)
                DatabaseName = value
            End Set
        End Property

        Public Shared Property djk As DateTime
            Get
                Return ServerTime
            End Get
            Set(ByVal value As DateTime)
                ServerTime = value
            End Set
        End Property

        ''' <summary>This machine's network address, the device's identity; dje is the same.</summary>
        Public Shared ReadOnly Property MAC As String
            Get
                Dim card = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().FirstOrDefault(Function(n) n.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso n.GetPhysicalAddress().GetAddressBytes().Length > 0)
                Return If(card Is Nothing, "", card.GetPhysicalAddress().ToString())
            End Get
        End Property

        Public Shared ReadOnly Property dje As String
            Get
                Return MAC
            End Get
        End Property

        Private Shared _settings, _loader As App.Config.ConfigLoader

        ''' <summary>The server settings; djq is the same. Made on first use.</summary>
        Public Shared ReadOnly Property Settings As App.Config.ConfigLoader
            Get
                If _settings Is Nothing Then _settings = New App.Config.ConfigLoader
                Return _settings
            End Get
        End Property

        Public Shared ReadOnly Property djq As App.Config.ConfigLoader
            Get
                Return Settings
            End Get
        End Property

        ''' <summary>The signed-in account's settings; djr is the same. Made on first use.</summary>
        Public Shared ReadOnly Property Loader As App.Config.ConfigLoader
            Get
                If _loader Is Nothing Then _loader = New App.Config.ConfigLoader
                Return _loader
            End Get
        End Property

        Public Shared ReadOnly Property djr As App.Config.ConfigLoader
            Get
                Return Loader
            End Get
        End Property
    End Class
End Namespace
