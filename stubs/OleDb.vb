' Replacement for System.Data.OleDb and the Jet provider where they are missing (Mono): the calls
' the program makes, doing the work on an SQLite file through Mono.Data.Sqlite. The file is the
' connection string's Data Source; a new file gets schema.sql from beside it. Of Access SQL it
' takes what SQLite reads otherwise: #date# literals and Access's Len(); ? parameters bind by
' position, as in OleDb.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb
    Friend Enum OleDbType
        [Decimal] = 14
        VarChar = 200
    End Enum

    Friend Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection
        Private Shared _lenRegistered As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property

        ''' <summary>The Data Source file; it must exist unless its folder holds schema.sql.</summary>
        Public Sub Open()
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            If Not builder.ContainsKey("Data Source") Then Throw New InvalidOperationException("No Data Source in the connection string.")
            Dim file As String = Path.GetFullPath(CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar))
            Dim schema As String = Path.Combine(Path.GetDirectoryName(file), "schema.sql")
            Dim isNew As Boolean = Not System.IO.File.Exists(file)
            If isNew AndAlso Not System.IO.File.Exists(schema) Then Throw New FileNotFoundException("Could not find file.", file)
            If Not _lenRegistered Then SqliteFunction.RegisterFunction(GetType(AccessLen))
            _lenRegistered = True
            Sqlite = New SqliteConnection("Data Source=" & file)
            Sqlite.Open()
            If isNew Then
                Using create As New SqliteCommand(System.IO.File.ReadAllText(schema), Sqlite)
                    create.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
        End Sub
    End Class

    ''' <summary>Access's Len(text), which SQLite calls length().</summary>
    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccessLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Return If(IsDBNull(args(0)), DBNull.Value, CObj(CStr(args(0)).Length))
        End Function
    End Class

    Friend Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType = OleDbType.VarChar
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal type As OleDbType)
            ParameterName = name
            OleDbType = type
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = name, .Value = value}
            Add(parameter)
            Return parameter
        End Function
    End Class

    Friend Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, Optional ByVal connection As OleDbConnection = Nothing)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ''' <summary>Access date literals #yyyy-M-d# or #yyyy/M/d# (with a time or not) as the text dates are stored as.</summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            Return Regex.Replace(sql, "#(\d{4}[-/]\d{1,2}[-/]\d{1,2}(?: \d{1,2}:\d{1,2}(?::\d{1,2})?)?)#",
                Function(m) "'" & Date.Parse(m.Groups(1).Value.Replace("/"c, "-"c), Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss") & "'")
        End Function

        Friend Function CreateSqliteCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim command As New SqliteCommand(Translate(CommandText), Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters
                Dim value As Object = parameter.Value
                If value Is Nothing OrElse IsDBNull(value) Then
                    value = DBNull.Value
                ElseIf parameter.OleDbType = OleDbType.Decimal Then
                    ' A Decimal-typed parameter is bound as a Double here, so digits beyond double
                    ' precision are lost, where OleDb passes a decimal.
                    value = CDbl(value)
                ElseIf TypeOf value Is Date Then
                    ' Dates are bound as yyyy-MM-dd HH:mm:ss text, the same form Translate writes
                    ' date literals in, where OleDb passes a date type.
                    value = CDate(value).ToString("yyyy-MM-dd HH:mm:ss")
                ElseIf Not TypeOf value Is String AndAlso Not IsNumeric(value) Then
                    value = value.ToString()
                End If
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(CreateSqliteCommand())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = CreateSqliteCommand()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using command As SqliteCommand = CreateSqliteCommand()
                Return command.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Dispose does nothing here, unlike OleDbCommand. Each Execute call creates and disposes
        ''' its own SQLite command, and a reader's command is freed when that reader closes.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly _command As SqliteCommand
        Private ReadOnly _reader As SqliteDataReader

        Friend Sub New(ByVal command As SqliteCommand)
            _command = command
            _reader = command.ExecuteReader()
        End Sub

        Public Function Read() As Boolean
            Return _reader.Read()
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return _reader.GetValue(ordinal)
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return _reader.GetString(ordinal)
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _reader(name)
            End Get
        End Property

        Public Sub Close()
            _reader.Close()
            ' Closing the reader also disposes the command it came from, which the OleDbDataReader
            ' in .NET does not do.
            _command.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Friend Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ''' <summary>
        ''' DbDataAdapter.Fill opens a closed connection and closes it again afterwards. This Fill
        ''' instead throws InvalidOperationException through CreateSqliteCommand unless the
        ''' connection is already open.
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal tableName As String) As Integer
            Using command As SqliteCommand = SelectCommand.CreateSqliteCommand(), adapter As New SqliteDataAdapter(command)
                Return adapter.Fill(dataSet, tableName)
            End Using
        End Function

        Public Function Fill(ByVal table As DataTable) As Integer
            Using command As SqliteCommand = SelectCommand.CreateSqliteCommand(), adapter As New SqliteDataAdapter(command)
                Return adapter.Fill(table)
            End Using
        End Function
    End Class
End Namespace
