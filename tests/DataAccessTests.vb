''' <summary>
''' Checks the record gateway on a fresh data file: HasRows reports only an inserted b002 id, and
''' ReadRecord maps the customer to Title and a null note column to an empty Note.
''' </summary>
Public Class DataAccessTests
    <Fact>
    Public Sub ItemGatewayFindsItemsAndReadsARecordWithEmptyColumns()
        OpenNewDataFile()
        Execute("insert into b002 (id, mc, xh, bz) values (?, ?, ?, ?)", "0001", "办公", "1", "")
        Assert.True(DataAccess2.RecordGateway.HasRows("0001"))
        Assert.False(DataAccess2.RecordGateway.HasRows("0002"))
        Execute("create table 应收款记录 (序号 integer, 单号 text, 客户 text, 摘要 text, 备注 text)")
        Execute("insert into 应收款记录 values (?, ?, ?, null, null)", 1, "A1", "Li")
        Dim record As Records.Record = DataAccess2.RecordGateway.ReadRecord("A1")
        Assert.Equal("Li", record.Title)
        Assert.Equal("", record.Note)
    End Sub
End Class
