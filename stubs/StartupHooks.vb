' Stand-in for the obfuscator's runtime hooks that the forms and classes call at construction.
' They do nothing: the program's own code needs no work from them.
Namespace AppHost
    Friend Class StartupHelper
        Public Shared Sub Initialize()
        End Sub
        Public Shared Sub Run()
        End Sub
        Public Shared Sub plz()
        End Sub
        Public Shared Sub OpenMainForm()
        End Sub
    End Class
End Namespace

Friend Module StartupHooks
    Public Sub RunStartup()
    End Sub
    Public Sub PrepareForm(ByVal target As Object)
    End Sub
    Public Sub Register(ByVal target As Object)
    End Sub
    Public Sub RegisterForm(ByVal target As Object)
    End Sub
    Public Sub InitializeRecord(ByVal target As Object)
    End Sub
    Public Sub InitializeInstance(ByVal target As Object)
    End Sub
    Public Sub AttachInstance(ByVal target As Object)
    End Sub
    Public Sub InitializePanel(ByVal target As Object)
    End Sub
    Public Sub InitializeControl(ByVal target As Object)
    End Sub
    Public Sub ddd(ByVal target As Object)
    End Sub
    Public Sub mvh(ByVal target As Object)
    End Sub
End Module
