' Stand-in for the obfuscator's hidden string table: it decodes nothing and returns only a
' placeholder made from the id, never the hidden text.
Namespace eh
    Friend Class StringTable
        Public Shared Function pjp(ByVal id As Integer) As String
            Return "S" & id
        End Function

        Public Shared Function GetString(ByVal id As Integer) As String
            Return pjp(id)
        End Function
    End Class
End Namespace
