Namespace ap
''' <summary>A row of the device table that App.Database.DatabaseHelper reads and writes.</summary>
Friend Class DeviceInfo
    ''' <summary>SQL column names, in property order.</summary>
    Public Shared emy As String()
    ''' <summary>Property names, in the same order.</summary>
    Public Shared emz As String()
    ''' <summary>Type tags that choose each parameter's MySqlDbType, in the same order.</summary>
    Public Shared ena As String()
    Property XuHao As Integer
    Property ZhangHao As String
    Property DianNaoShiBieMa As String
    Property DianNaoRiQi As String
    Property APPShiBieMa As String
    Property APPRiQi As String
    Shared Sub New()
        emy = {"XuHao", "ZhangHao", "DianNaoShiBieMa", "DianNaoRiQi", "APPShiBieMa", "APPRiQi"}
        emz = {"XuHao", "ZhangHao", "DianNaoShiBieMa", "DianNaoRiQi", "APPShiBieMa", "APPRiQi"}
        ena = {StringTable.pjp(9934), StringTable.pjp(8696), StringTable.pjp(8696), StringTable.pjp(8696), StringTable.pjp(8696), StringTable.pjp(8696)}
    End Sub
    Public Sub New()
        ZhangHao = ""
        DianNaoShiBieMa = ""
        DianNaoRiQi = ""
        APPShiBieMa = ""
        APPRiQi = ""
    End Sub
End Class
End Namespace
