' Holds MySQL connection details, builds a connection string from them, and opens, closes and
' checks one MySqlConnection kept in the public Connection field. Callers first set the string
' through SetConnectionParameters, LoadConnectionSettings or the ConnectionString setter, then
' call TryOpen. TryClose and IsOpen act on whatever connection TryOpen last created. A failed Open
' and the connection state both come back as Booleans.
Imports App.Config
Imports MySql.Data.MySqlClient

Namespace DataAccess.MySql

    ''' <summary>
    ''' Connection is typed Object, so the Open, Close and State calls below are bound late at run
    ''' time. It stays Nothing until the first TryOpen.
    ''' </summary>
    Friend Class MySqlConnector


#Region "公共属性 & Builder模式属性"

#Region "公共属性"

        ''' <summary>
        ''' 数据库连接实例
        ''' </summary>
        Public Connection As Object

        ''' <summary>
        ''' 远程地址
        ''' </summary>
        Dim Host As Object = ""

        ''' <summary>
        ''' 端口号
        ''' </summary>
        Dim Port As Object = ""

        ''' <summary>
        ''' 登录用户名
        ''' </summary>
        Dim User As Object = ""

        ''' <summary>
        ''' 登录密码
        ''' </summary>
        Dim Pwd As Object = ""


        ''' <summary>
        ''' 数据库名称
        ''' </summary>
        Dim Database As Object = ""


        ''' <summary>
        ''' 数据库链接字符串
        ''' </summary>
        Dim ConnectText As Object = ""

        ''' <summary>
        ''' 数据库链接字符串（TryOpen 使用）
        ''' </summary>
        Public Property ConnectionString As String
            Get
                ' Returns the text last built by either setup method or assigned through this
                ' property; TryOpen uses the same text.
                Return CStr(ConnectText)
            End Get
            Set(ByVal value As String)
                ' Assigning here replaces the built string but leaves the Host, Port and other
                ' fields unchanged, and a later setup call overwrites it again.
                ConnectText = value
            End Set
        End Property

#End Region

#End Region


#Region "自定义Builder模式"

        ''' <summary>
        ''' 使用Builder模式设置数据库连接信息
        ''' </summary>
        ''' <param name="hostAddress">远程地址</param>
        ''' <param name="portNumber">端口</param>
        ''' <param name="userName">登录用户名</param>
        ''' <param name="password">登录密码</param>
        ''' <param name="databaseName">数据库名称</param>
        Public Sub SetConnectionParameters(ByVal hostAddress As String, ByVal portNumber As String, ByVal userName As String, ByVal password As String, ByVal databaseName As String)
            ' These five fields are read only when the string below is assembled, so changing them
            ' later has no effect until a setup method runs again.
            Me.Host = hostAddress
            Me.Port = portNumber
            Me.User = userName
            Me.Pwd = password
            Me.Database = databaseName

            ' Joins host, database, port, user and password, in that order, with fixed fragments
            ' from StringTable.pjp into one connection string.
            Me.ConnectText = String.Format(StringTable.pjp(37280) & Me.Host & StringTable.pjp(37378) & Me.Database & StringTable.pjp(38680) & Me.Port & StringTable.pjp(37306) & Me.User & StringTable.pjp(38696) & (StringTable.pjp(38702) & Me.Pwd))
        End Sub

        ''' <summary>
        ''' 使用配置中的服务器信息设置数据库连接信息
        ''' </summary>
        ''' <param name="settings">服务器配置</param>
        Public Sub LoadConnectionSettings(ByVal settings As ConfigLoader)
            ' Maps settings members onto the fields: PrimaryKeyName to host, StartupKeyName to
            ' port, BuiltPath to user, TertiaryKeyName to password and QuaternaryKeyName to
            ' database.
            Me.Host = settings.PrimaryKeyName
            Me.Port = settings.StartupKeyName
            Me.User = settings.BuiltPath
            Me.Pwd = settings.TertiaryKeyName
            Me.Database = settings.QuaternaryKeyName

            ' Same layout as SetConnectionParameters, so both setup paths yield the same string
            ' for the same values.
            Me.ConnectText = String.Format(StringTable.pjp(37280) & Me.Host & StringTable.pjp(37378) & Me.Database & StringTable.pjp(38680) & Me.Port & StringTable.pjp(37306) & Me.User & StringTable.pjp(38696) & (StringTable.pjp(38702) & Me.Pwd))
        End Sub
#End Region


#Region "自定义函数"

        ''' <summary>
        ''' 连接数据库
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function TryOpen() As Boolean
            ' Each call creates a new MySqlConnection and replaces the reference that TryClose and
            ' IsOpen read. Creation sits outside the Try, so only an exception from Open is turned
            ' into False.
            Me.Connection = New MySqlConnection(Me.ConnectText)
            Try
                Me.Connection.Open()
                Return True
            Catch ex As Exception
                ' The exception is discarded, so callers learn only that the open failed, not why.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 断开数据库
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function TryClose() As Boolean
            Dim IfOpen As Boolean
            Dim IsExist As Boolean

            ' Nothing here means TryOpen was never called, so there is nothing to close.
            If Me.Connection IsNot Nothing Then
                IfOpen = (Me.Connection.State = ConnectionState.Open)
            Else
                Return False
            End If
            IsExist = (Me.Connection IsNot Nothing)

            ' A connection in any state other than Open, such as Closed or Broken, is left as it
            ' is and reported as False.
            If IfOpen = False Then
                Return False
            End If

            If IsExist = True Then
                ' The Connection reference is kept after Close, so a later IsOpen call sees the
                ' closed state rather than Nothing.
                Me.Connection.Close()

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判断数据库连接状态
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsOpen() As Boolean
            ' Guards the late-bound State access against a connection TryOpen has not yet created.
            If Me.Connection Is Nothing Then
                Return False
            End If

            ' Only the Open state counts; states such as Connecting or Broken return False.
            If Me.Connection.State = ConnectionState.Open Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

    End Class

End Namespace
