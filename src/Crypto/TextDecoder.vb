Namespace ai
    ''' <summary>
    ''' Turns an account name into a text of hex digits for a database name or a service payload:
    ''' the bytes of its UTF-8 form, in pairs joined by "-", which the callers then take out.
    ''' </summary>
    Friend NotInheritable Class TextDecoder
        Public Shared Function Decode(ByVal source As String) As String
            Return BitConverter.ToString(System.Text.Encoding.UTF8.GetBytes(source))
        End Function

        Public Shared Function dsi(ByVal source As String) As String
            Return Decode(source)
        End Function
    End Class
End Namespace
