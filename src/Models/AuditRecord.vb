' Holds one entry's id, creation time, amounts and text fields, all set to defaults at
' construction.
Namespace Models
 Class AuditRecord


	 Public Id As Long = 0
     ''' <summary>
     ''' Now is formatted to whole seconds and converted back, which drops sub-second precision.
     ''' </summary>
     Public CreatedOn As DateTime = (Format$(Now, "yyyy-MM-dd HH:mm:ss"))
     Public Name As Object = ""
     Public Code As Object = ""
     Public PreviousBalance As Double = 0
     Public Amount As Double = 0
     Public Balance As Double = 0
     Public Description As Object = ""
     Public Remark As Object = ""
     Public Status As Object = ""
     Sub New()

    End Sub

 End Class
End Namespace
