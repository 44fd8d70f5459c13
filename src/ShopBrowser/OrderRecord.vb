Namespace ba
''' <summary>A renewal order: its number, the buyer's name and account, and its state.</summary>
Friend Class OrderRecord
    Public OrderNumber As String = ""
    Public DisplayName As String = ""
    Public AccountNumber As String = ""
    Public Status As String = ""
End Class
End Namespace
