' Stand-in for the outside Jet compaction component: compacts the SQLite data file that replaces
' the Access file, writing the compacted copy to the target.
Imports Mono.Data.Sqlite

Namespace WC_DatabaseRepair
    Friend Class WC_DatabaseRepair
        ''' <summary>False when the source is missing, the target exists or the copy fails.</summary>
        Public Function CompactJetDatabase(ByVal source As String, ByVal target As String, ByVal password As String) As Boolean
            source = IO.Path.GetFullPath(source.Replace("\"c, IO.Path.DirectorySeparatorChar))
            target = IO.Path.GetFullPath(target.Replace("\"c, IO.Path.DirectorySeparatorChar))
            If Not IO.File.Exists(source) OrElse IO.File.Exists(target) Then Return False
            Try
                Using connection As New SqliteConnection("Data Source=" & source), command As New SqliteCommand("VACUUM INTO ?", connection)
                    connection.Open()
                    command.Parameters.Add(New SqliteParameter With {.Value = target})
                    command.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
