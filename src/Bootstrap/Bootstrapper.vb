' Holds a Long total and four text fields, each defaulting to zero or empty.
Imports System.Data.OleDb
Namespace Bootstrap
Class Bootstrapper
	Public Total As Long = 0
	Public Label As Object = ""
	Public Title As Object = ""
	Public Note As Object = ""
	Public Comment As Object = ""
    Sub New()

    End Sub


End Class

End Namespace
