' Backs up and repairs a database file from a form button. The click handler builds a dated backup
' name, optionally passes the database and that name to BackupFile when CheckBox2 is ticked, then
' calls RepairDatabase, which compacts the file to a temporary path and copies the result back
' over the original. Each branch first requires TryConnectWith to succeed on the database file and
' password, and calls it again after the file has been replaced. The button is disabled with
' changing text while work runs and restored afterwards, and failures are shown in WelcomeDialog
' boxes.
Namespace App.Repair
Class RepairForm

    ''' <summary>
    ''' One Repairer instance is kept for the form's life, and RepairDatabase uses it for the
    ''' compact step.
    ''' </summary>
    Private Repairer As New WC_DatabaseRepair.WC_DatabaseRepair

    Public Sub New()
        ' These two calls run before InitializeComponent, so they happen before the
        ' designer-created controls exist.
        AppHost.StartupHelper.Run()
        InitializeInstance(Me)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 备份数据库
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CrystalButton1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CrystalButton1.MouseClick
        ' The password is read once here and passed unchanged to every connect attempt and to the
        ' compact step.
        Dim dbPassword As String = eh.StringTable.GetString(26540)
        Dim iniValue As String = Interop.IniInterop.ReadValue(Application.StartupPath & eh.StringTable.GetString(3710), eh.StringTable.GetString(26556), eh.StringTable.GetString(26572), "")
        Dim databaseFile As String = Application.StartupPath & eh.StringTable.GetString(3810)
        Dim backupFile As String = ""
        Dim serial As Long = 0

        '备份文件名
        backupFile = Application.StartupPath & eh.StringTable.GetString(26590) & Format(Now.Year, eh.StringTable.GetString(26624)) & Format(Now.Month, eh.StringTable.GetString(26636)) & Format(Now.Day, eh.StringTable.GetString(26636)) & eh.StringTable.GetString(3798)
        ' Each pass rebuilds the name with a counter placed between the day and the suffix. If the
        ' plain dated name is reported present, serial becomes 1; if that name is present too, it
        ' becomes 2, and so on until a free name is found.
        While ad.ConnectionConfig.FileExists(backupFile)
            serial += 1
            backupFile = Application.StartupPath & eh.StringTable.GetString(26590) & Format(Now.Year, eh.StringTable.GetString(26624)) & Format(Now.Month, eh.StringTable.GetString(26636)) & Format(Now.Day, eh.StringTable.GetString(26636)) & serial.ToString & eh.StringTable.GetString(3798)
        End While

        ' With CheckBox2 ticked, the backup must succeed before any repair runs.
        If CheckBox2.Checked Then
            If ad.ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword) Then
                ad.ConnectionConfig.Database.CheckConnectionState()
                CrystalButton1.Enabled = False
                CrystalButton1.Text = eh.StringTable.GetString(26644)
                Try
                    Kill(backupFile)
                Catch ex As Exception
                End Try
                Try
                    ad.ConnectionConfig.BackupFile(databaseFile, backupFile)
                Catch ex As Exception
                    ' A failed backup ends the handler here: the button is restored, the connect
                    ' call is repeated and no repair takes place.
                    Dim backupFailed As New Messages.WelcomeDialog(eh.StringTable.GetString(26656), eh.StringTable.GetString(4044))
                    backupFailed.ShowDialog()
                    CrystalButton1.Enabled = True
                    CrystalButton1.Text = eh.StringTable.GetString(26324)
                    ad.ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword)
                    Exit Sub
                End Try
                CrystalButton1.Text = eh.StringTable.GetString(26670)
                ad.ConnectionConfig.Database.CheckConnectionState()
                ' Passing False for keepBackup means RepairDatabase makes no copy of its own, so
                ' the backup above is the only copy.
                RepairDatabase(databaseFile, False, dbPassword)
                CrystalButton1.Enabled = True
                CrystalButton1.Text = eh.StringTable.GetString(26324)
                ' By this point RepairDatabase may have replaced the database file. This call also
                ' runs after a failed repair, because RepairDatabase shows its own dialogs and
                ' returns normally.
                ad.ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword)
            Else
                Dim connectFailed As New Messages.WelcomeDialog(eh.StringTable.GetString(26682), eh.StringTable.GetString(4044))
                connectFailed.ShowDialog()
            End If
        Else
            ' Without the checkbox, the same connect, repair and reconnect sequence runs with no
            ' backup.
            If ad.ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword) Then
                ad.ConnectionConfig.Database.CheckConnectionState()
                CrystalButton1.Enabled = False
                CrystalButton1.Text = eh.StringTable.GetString(26670)
                RepairDatabase(databaseFile, False, dbPassword)
                CrystalButton1.Enabled = True
                CrystalButton1.Text = eh.StringTable.GetString(26324)
                ad.ConnectionConfig.Database.TryConnectWith(databaseFile, dbPassword)
            Else
                Dim connectFailed As New Messages.WelcomeDialog(eh.StringTable.GetString(26682), eh.StringTable.GetString(4044))
                connectFailed.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' 数据库修复
    ''' </summary>
    ''' <param name="sourceFile">数据库文件</param>
    ''' <param name="keepBackup">修复前是否复制一份</param>
    ''' <param name="password">数据库密码</param>
    ''' <remarks></remarks>
    Public Sub RepairDatabase(ByVal sourceFile As String, ByVal keepBackup As Boolean, ByVal password As String)
        Try
            ad.ConnectionConfig.Database.CheckConnectionState()
            ' Dir returns an empty string for a missing file, so a missing source skips all steps
            ' and is reported as a failed repair.
            If Len(Dir(sourceFile, FileAttribute.Normal)) <> 0 Then
                ' The copy path is fixed, so each run with keepBackup set overwrites the previous
                ' copy.
                If keepBackup Then
                    Dim copyFile As String = Application.StartupPath & eh.StringTable.GetString(26718)
                    If Len(Dir(copyFile, FileAttribute.Normal)) <> 0 Then
                        Kill(copyFile)
                    End If
                    FileCopy(sourceFile, copyFile)
                End If
                ' Any leftover temporary file from an earlier run is deleted first, so the compact
                ' step starts with a fresh target path.
                Dim tempFile As String = Application.StartupPath & eh.StringTable.GetString(26744)
                If Len(Dir(tempFile, FileAttribute.Normal)) <> 0 Then
                    Kill(tempFile)
                End If
                ' On False, the original file is left untouched and nothing is copied back.
                If Repairer.CompactJetDatabase(sourceFile, tempFile, password) = False Then
                    Dim repairFailed As New Messages.WelcomeDialog(eh.StringTable.GetString(26766), eh.StringTable.GetString(4044))
                    repairFailed.ShowDialog()
                    Exit Sub
                Else
                    ' If FileCopy throws after the Kill, the original is already gone and the
                    ' compacted data stays at tempFile, because the final Kill is skipped. The
                    ' Catch below then reports the exception.
                    Kill(sourceFile)
                    FileCopy(tempFile, sourceFile)
                    Kill(tempFile)
                End If
            Else
                Dim repairFailed As New Messages.WelcomeDialog(eh.StringTable.GetString(26766), eh.StringTable.GetString(4044))
                repairFailed.ShowDialog()
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from the steps above, including file deletes and copies, lands here
            ' with its full text appended to the message, and the success dialog is skipped.
            Dim errorDialog As New Messages.WelcomeDialog(eh.StringTable.GetString(26780) & ex.ToString, eh.StringTable.GetString(4044))
            errorDialog.ShowDialog()
            Exit Sub
        End Try

        ' This is reached only when the compact step and the file replacement have all completed.
        Dim doneDialog As New Messages.WelcomeDialog(eh.StringTable.GetString(26800), eh.StringTable.GetString(4044))
        doneDialog.ShowDialog()
    End Sub

    Private Sub RepairForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
