' Replaces the application's database file with a file the user picks, all from one button click.
' When CheckBox2 is checked, the current data file is first copied to a dated name in the backup
' folder. When it is unchecked, the file's bytes are held in memory so they can be written back if
' the copy fails. Both paths connect with TryConnectWith before touching files, disable the button
' while working, and at the end re-enable it and connect again to the data path.
Namespace ExportApp
Partial Class ExportForm

    ''' <summary>
    ''' OpenMainForm and RegisterForm(Me) run before InitializeComponent, so the form's controls do
    ''' not exist yet when these calls receive it.
    ''' </summary>
    Public Sub New()
        AppHost.StartupHelper.OpenMainForm()
        RegisterForm(Me)
        InitializeComponent()
    End Sub

    Private Sub CrystalButton1_MouseClick(sender As Object, e As MouseEventArgs) Handles CrystalButton1.MouseClick
        Dim dbPassword As String = "<DB_PASSWORD>"
        Dim iniValue As String = Interop.IniInterop.ReadValue(Application.StartupPath & "\xml\index.jpg", "系统设置", "数据路径", "")
        Dim dataPath As String = Application.StartupPath & "\data\account.db"
        Dim backupPath As String = ""
        Dim serial As Long = 0

        ''当天时间
        backupPath = Application.StartupPath & "\backup\资金流水" & Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & ".xls"
        ' The counter is appended straight after the day digits with no separator, so if the plain
        ' stamp name exists, serial = 1 tries stamp & "1.xls", then stamp & "2.xls", until a free name
        ' is found.
        Do While ad.ConnectionConfig.FileExists(backupPath)
            serial += 1
            backupPath = Application.StartupPath & "\backup\资金流水" & Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & serial.ToString & ".xls"
        Loop

        ' CheckBox2 chooses between the backup-first path and the in-memory path; apart from that,
        ' the two branches follow the same steps.
        If CheckBox2.Checked Then
            ' A failed connection stops here, before the button is disabled or any file is copied
            ' or deleted, so the form stays usable.
            If Not ad.ConnectionConfig.Connector.TryConnectWith(dataPath, dbPassword) Then
                Dim connectFailed As New Messages.WelcomeDialog("数据库连接失败!", "信息提示")
                connectFailed.ShowDialog()
                Exit Sub
            End If
            ad.ConnectionConfig.Connector.CheckConnectionState()
            CrystalButton1.Enabled = False
            CrystalButton1.Text = "导出到Excel"
            Try
                ' If the backup copy throws, the button text and state are restored and a
                ' reconnect is tried before leaving, which puts the form back as it was before the
                ' click.
                ad.ConnectionConfig.CopyFile(dataPath, backupPath)
            Catch ex As Exception
                Dim backupFailed As New Messages.WelcomeDialog("保存到Excel失败!", "信息提示")
                backupFailed.ShowDialog()
                CrystalButton1.Enabled = True
                CrystalButton1.Text = "保存到Excel"
                ad.ConnectionConfig.Connector.TryConnectWith(dataPath, dbPassword)
                Exit Sub
            End Try
            CrystalButton1.Text = "正在导入..."
            Dim ofd As New OpenFileDialog()
            ofd.Filter = "资金流水Excel文件(*.xls)|*.xls|所有文件(*.*)|*.*"
            ofd.FilterIndex = 2
            ofd.RestoreDirectory = True
            ofd.InitialDirectory = Application.StartupPath & "\backup"
            ' Cancelling the dialog skips the delete and the copy and goes straight to the closing
            ' steps that re-enable the button and reconnect.
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    Kill(dataPath)
                Catch ex As Exception
                    ' After the first delete fails, up to 100 more tries follow. Each try calls
                    ' CheckConnectionState and DoEvents so pending messages can run, and the loop
                    ' ends on the first delete that succeeds. After 100 failures the code goes on
                    ' to the copy anyway.
                    Dim retry As Long = 0
                    Do While retry < 100
                        ad.ConnectionConfig.Connector.CheckConnectionState()
                        Application.DoEvents()
                        Try
                            Kill(dataPath)
                            Exit Do
                        Catch ex2 As Exception
                            retry += 1
                        End Try
                    Loop
                End Try
                Try
                    ' Copies the chosen file onto dataPath; on success the form takes focus again
                    ' before the confirmation dialog opens.
                    ad.ConnectionConfig.CopyFile(ofd.FileName, dataPath)
                    Me.Focus()
                    Dim doneDialog As New Messages.WelcomeDialog("资金流水已经成功存到Excel文件中", "信息提示")
                    doneDialog.ShowDialog()
                Catch ex As Exception
                    Me.Focus()
                    Dim failedDialog As New Messages.WelcomeDialog("导入失败!", "信息提示")
                    failedDialog.ShowDialog()
                End Try
            End If
            ' Reached after either OK or Cancel. The reconnect opens whatever now sits at
            ' dataPath, which is the chosen file if the copy succeeded.
            CrystalButton1.Enabled = True
            CrystalButton1.Text = "保存到Excel"
            ad.ConnectionConfig.Connector.TryConnectWith(dataPath, dbPassword)
        Else
            If Not ad.ConnectionConfig.Connector.TryConnectWith(dataPath, dbPassword) Then
                Dim connectFailed As New Messages.WelcomeDialog("数据库连接失败!", "信息提示")
                connectFailed.ShowDialog()
                Exit Sub
            End If
            ad.ConnectionConfig.Connector.CheckConnectionState()
            CrystalButton1.Enabled = False
            CrystalButton1.Text = "正在导入..."
            Dim ofd As New OpenFileDialog()
            ofd.Filter = "资金流水Excel文件(*.xls)|*.xls|所有文件(*.*)|*.*"
            ofd.FilterIndex = 2
            ofd.RestoreDirectory = True
            ofd.InitialDirectory = Application.StartupPath & "\backup"
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' No backup is made in this branch, so the data file is kept in memory until the
                ' copy has succeeded.
                Dim kept() As Byte = IO.File.ReadAllBytes(dataPath)
                ' A failed delete is ignored here; the copy below decides whether the import
                ' succeeds.
                Try
                    Kill(dataPath)
                Catch ex As Exception
                End Try
                Try
                    ad.ConnectionConfig.CopyFile(ofd.FileName, dataPath)
                    Me.Focus()
                    Dim doneDialog As New Messages.WelcomeDialog("资金流水已经成功存到Excel文件中", "信息提示")
                    doneDialog.ShowDialog()
                Catch ex As Exception
                    ' The saved bytes are written back only when dataPath no longer exists, so a
                    ' file still in place is left untouched.
                    If Not ad.ConnectionConfig.FileExists(dataPath) Then IO.File.WriteAllBytes(dataPath, kept)
                    Me.Focus()
                    Dim failedDialog As New Messages.WelcomeDialog("导入失败!", "信息提示")
                    failedDialog.ShowDialog()
                End Try
            End If
            ' The same closing steps as the backup branch: re-enable the button, reset its text,
            ' and reconnect.
            CrystalButton1.Enabled = True
            CrystalButton1.Text = "保存到Excel"
            ad.ConnectionConfig.Connector.TryConnectWith(dataPath, dbPassword)
        End If
    End Sub

    Private Sub ExportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
End Namespace
