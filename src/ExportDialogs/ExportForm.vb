' Keeps one INI setting in step with CheckBox2 and lets the user save a copy of the local account
' database to a chosen .bk file. On load the stored value sets the box, and each toggle writes it
' back as "1" or "0". The backup click asks for a target path, connects to the database, deletes
' any file already at that path, exports to it, shows a result dialog and then connects again.
Imports Interop
Imports Messages

Namespace ExportDialogs
Class ExportForm
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Sub ExportForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim s As String = ""
        s = IniInterop.ReadIni(Application.StartupPath & "\xml\index.jpg", "系统设置", "备份数据库结构", "")
        ' Val turns an empty or non-numeric string into 0, so a missing key leaves the box
        ' unchecked.
        If Val(s) = 0 Then
            CheckBox2.Checked = False
        Else
            CheckBox2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked to True during Load also raises this handler, which writes back the same
    ''' "1".
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            IniInterop.WriteIni(Application.StartupPath & "\xml\index.jpg", "系统设置", "备份数据库结构", "1")
        Else
            IniInterop.WriteIni(Application.StartupPath & "\xml\index.jpg", "系统设置", "备份数据库结构", "0")
        End If
    End Sub

    Private Sub CrystalButton1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CrystalButton1.MouseClick
        Dim dbPassword As String = "<DB_PASSWORD>"
        Dim iniValue As String = IniInterop.ReadIni(Application.StartupPath & "\xml\index.jpg", "系统设置", "备份数据库结构", "")
        Dim databaseFile As String = Application.StartupPath & "\data\account.db"
        Dim backupFile As String = ""

        With SaveFileDialog1
            .RestoreDirectory = True
            .AddExtension = True
            .DefaultExt = ".bk"
            .Filter = "百思简单收支 (*.bk)|*.bk"
            .Title = "手动备份"
            ' Format pads month and day to two digits and keeps the literal suffix characters, so
            ' month 3 becomes "03月".
            .FileName = "百思简单收支" & Format(Now.Year, "0000年") & Format(Now.Month, "00月") & Format(Now.Day, "00日") & ".bk"
            .InitialDirectory = Application.StartupPath & ""

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                backupFile = .FileName
                ' Export runs only if connecting with this file and password succeeds; otherwise
                ' only a dialog is shown.
                If ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword) Then
                    ConnectionConfig.Database.CheckConnectionState()
                    ' The button stays disabled until export ends, so a second click cannot start
                    ' another backup meanwhile.
                    CrystalButton1.Enabled = False
                    CrystalButton1.Text = ""
                    Try
                        ' Any error from deleting the target, such as the file not existing, is
                        ' swallowed.
                        Kill(.FileName)
                    Catch ex As Exception
                    End Try
                    ' Export exceptions become a dialog instead of propagating, so the button is
                    ' re-enabled on either outcome.
                    Try
                        ConnectionConfig.ExportDatabase(databaseFile, .FileName)
                        Dim doneDialog As New WelcomeDialog("备份完成", "")
                        doneDialog.ShowDialog()
                        doneDialog.Dispose()
                    Catch ex As Exception
                        Dim failedDialog As New WelcomeDialog("", "")
                        failedDialog.ShowDialog()
                        failedDialog.Dispose()
                    End Try
                    CrystalButton1.Enabled = True
                    CrystalButton1.Text = "手动备份"
                    ' The result of reconnecting here is ignored.
                    ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword)
                Else
                    Dim connectFailed As New WelcomeDialog("", "")
                    connectFailed.ShowDialog()
                    connectFailed.Dispose()
                End If
            End If
        End With
    End Sub
End Class
End Namespace
