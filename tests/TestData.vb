''' <summary>Points the program's data connector at a new data file in a folder of its own.</summary>
Friend Module TestData
    Public Function OpenNewDataFile() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ledger-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "schema.sql"), IO.Path.Combine(folder, "schema.sql"))
        Dim file As String = IO.Path.Combine(folder, "account.db")
        ad.ConnectionConfig.Connector.CheckConnectionState()
        Assert.True(ad.ConnectionConfig.Connector.TryConnectWith(file, "<DB_PASSWORD>"))
        Return file
    End Function
End Module
