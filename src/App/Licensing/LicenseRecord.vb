' Holds one license account as six properties, with shared label arrays set once per type. The
' constructor gives every property an empty default, and BuildSummary joins the values with
' fragments from StringTable into one string.
Namespace App.Licensing
Partial Friend Class LicenseRecord
    ''' <summary>
    ''' Each label array has six entries, in the same order as the properties from SerialNumber to
    ''' YouXiang.
    ''' </summary>
    Public Shared FormLabels As String()
    Public Shared HeaderLabels As String()
    Public Shared FooterLabels As String()
    ''' <summary>
    ''' 唯一
    ''' </summary>
    Property SerialNumber As Integer
    ''' <summary>
    ''' 注册日期
    ''' </summary>
    Property RegistrationDate As String
    ''' <summary>
    ''' 到期日期
    ''' </summary>
    Property ExpiryDate As String
    ''' <summary>
    ''' 账号
    ''' </summary>
    Property ZhangHao As String
    ''' <summary>
    ''' 密码
    ''' </summary>
    Property Password As String
    ''' <summary>
    ''' 邮箱
    ''' </summary>
    Property YouXiang As String
    Shared Sub New()
        FormLabels = {"XuHao", "ZhuCeRiQi", "DaoQiRiQi", "ZhangHao", "MiMa", "YouXiang"}
        HeaderLabels = {"序号", "注册日期", "到期日期", "账号", "密码", "邮箱"}
        ' Only the first footer entry has text; the other five are empty.
        FooterLabels = {StringTable.pjp(8688), "", "", "", "", ""}
    End Sub
    Public Sub New()
        InitializeRecord(Me)
        ' These run after InitializeRecord, so they replace any values it gave these six
        ' properties.
        SerialNumber = 0
        RegistrationDate = ""
        ExpiryDate = ""
        ZhangHao = ""
        Password = ""
        YouXiang = ""
    End Sub
    Public Function BuildSummary() As String
        ' Fragments and values alternate, starting and ending with a fragment.
        Return StringTable.pjp(8704) & SerialNumber.ToString() & StringTable.pjp(12096) & RegistrationDate.ToString() & StringTable.pjp(13268) & ExpiryDate.ToString() & StringTable.pjp(8714) & ZhangHao.ToString() & StringTable.pjp(13286) & Password.ToString() & StringTable.pjp(13300) & YouXiang.ToString() & StringTable.pjp(8808)
    End Function
End Class
End Namespace
