Namespace au
''' <summary>A row of the user table that DataAccess.DatabaseHelper reads and writes.</summary>
Friend Class UserRecord
    ''' <summary>SQL column names, in property order.</summary>
    Public Shared ColumnNames As String()
    ''' <summary>Property names, in the same order.</summary>
    Public Shared PropertyNames As String()
    ''' <summary>Type tags that choose each parameter's MySqlDbType, in the same order.</summary>
    Public Shared ColumnTypes As String()
    Property XuHao As Integer
    Property ZhuCeRiQi As Date
    Property ZhangHao As String
    Property ShiBieMa As String
    Shared Sub New()
        ColumnNames = {"XuHao", "ZhuCeRiQi", "ZhangHao", "ShiBieMa"}
        PropertyNames = {"XuHao", "ZhuCeRiQi", "ZhangHao", "ShiBieMa"}
        ColumnTypes = {StringTable.pjp(9934), StringTable.pjp(9926), StringTable.pjp(8696), StringTable.pjp(8696)}
    End Sub
    Public Sub New()
        ZhangHao = ""
        ShiBieMa = ""
    End Sub
End Class
End Namespace
