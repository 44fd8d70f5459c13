' Dashboard form that runs a startup step when it is constructed and asks for confirmation through
' a modal dialog when its button is clicked.
Imports System.Windows.Forms

Namespace Dashboard
Partial Friend Class MainForm
    Public Sub New()
        ' Runs before InitializeComponent, so the startup step happens before any designer
        ' controls exist.
        RunStartupTask()
        PrepareForm(Me)

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub 设置窗体_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub CrystalButton1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CrystalButton1.MouseClick
        Dim f As New ExitDialogs.ExitConfirmationForm("输入设置信息", "是否确定输入设置信息？")
        ' The result is read before Dispose, which frees the dialog whichever way it closed.
        Dim confirmed As Boolean = (f.ShowDialog = System.Windows.Forms.DialogResult.OK)
        f.Dispose()
        If Not confirmed Then Exit Sub
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      
    End Sub

    Friend Shared Sub RunStartupTask()
        AppHost.StartupHelper.Initialize()
    End Sub

End Class
End Namespace
