Namespace Models
 Class AuditRecord


	 Public Id As Long = 0
     Public CreatedOn As DateTime = (Format$(Now, "yyyy-MM-dd HH:mm:ss"))
     Public Name As Object = ""
     Public Code As Object = ""
     Public Width As Double = 0
     Public Height As Double = 0
     Public Weight As Double = 0
     Public Description As Object = ""
     Public Remark As Object = ""
     Public Status As Object = ""
     Sub New()

    End Sub

 End Class
End Namespace
