' Stand-in for the outside sign-in web service proxy (its address is not in the sources): it
' reaches no network, and every call fails as an unreachable service does.
Namespace Servicephp.BSService
    Friend Class SignInService
        Public Function add(ByVal payload As String, ByVal key As String) As String
            Throw New System.Net.WebException("The sign-in service can't be reached.", System.Net.WebExceptionStatus.ConnectFailure)
        End Function
    End Class

    Friend Module Module1
        Public ReadOnly ws As New SignInService
    End Module
End Namespace
