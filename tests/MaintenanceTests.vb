''' <summary>
''' Exercises the database maintenance window and its tabs: the forms it hosts, backup to a file,
''' restore from a backup or from the live data file itself, a setting that survives reopening,
''' repair, and the settings confirmation. Buttons here are pressed with MouseClick, which raises
''' MouseClick rather than Click. Backup and restore tests use the program's own data file beside
''' it, made anew each time.
''' </summary>
Public Class MaintenanceTests
    <Fact>
    Public Sub MaintenanceWindowOpensWithItsFourTabs()
        OpenNewDataFile()
        Dim main As Ledger.MainForm = NewMainWindow()
        Dim hosted As New List(Of Type)
        ' The assertion after the menu click needs the click to return only once the window
        ' closes, so a timer ticking during that wait records the hosted form types once the
        ' window is visible and then closes it.
        Dim watcher As New Timer With {.Interval = 50}
        AddHandler watcher.Tick, Sub()
                                     Dim window = Application.OpenForms.OfType(Of Ui2.MainForm)().FirstOrDefault()
                                     If window Is Nothing OrElse Not window.Visible Then Return
                                     watcher.Stop()
                                     hosted.AddRange(window.TabControl1.TabPages.Cast(Of k.PageDescriptor)().Select(Function(p) p.Form.GetType()))
                                     window.Close()
                                 End Sub
        watcher.Start()
        main.DatabaseMaintenanceMenu.PerformClick()
        ' The types must come back in exactly this tab order.
        Assert.Equal({GetType(Dashboard.MainForm), GetType(App.Repair.RepairForm), GetType(ExportApp.ExportForm), GetType(ExportDialogs.ExportForm)}, hosted)
    End Sub

    Private Shared Function MakeBackup() As String
        ' A GUID in the name keeps each backup apart in the shared temp folder.
        Dim backup As String = IO.Path.Combine(IO.Path.GetTempPath(), "ledger-backup-" & Guid.NewGuid().ToString("N") & ".bk")
        Dim tab As New ExportDialogs.ExportForm
        tab.Show()
        Using answers As New DialogAnswers(DialogResult.OK) With {.FileName = backup}
            MouseClick(tab.CrystalButton1)
            Assert.Equal({"备份完成"}, answers.Shown)
        End Using
        tab.Close()
        Return backup
    End Function

    <Fact>
    Public Sub BackupCopiesTheDataAndRestorePutsItBack()
        OpenProgramDataFile()
        Execute("insert into b002 (id, mc) values ('0001', '办公')")
        Dim backup As String = MakeBackup()
        ' The backup is counted through a separate connection, proving the row was really copied
        ' into the file.
        Assert.Equal(1L, CountRows(backup, "b002"))
        Execute("delete from b002")
        Dim restore As New ExportApp.ExportForm
        restore.Show()
        restore.CheckBox2.Checked = False
        Using answers As New DialogAnswers(DialogResult.OK) With {.FileName = backup}
            MouseClick(restore.CrystalButton1)
            Assert.Equal({"资金流水已经成功存到Excel文件中"}, answers.Shown)
        End Using
        ' After restoring, the program's own gateway sees the deleted row again.
        Assert.Equal(1, DataAccess2.RecordGateway.ReadTable("select * from b002").Rows.Count)
        restore.Close()
    End Sub

    <Fact>
    Public Sub RestoreWithoutBackupThatFailsKeepsTheData()
        OpenProgramDataFile()
        Execute("insert into b002 (id, mc) values ('0001', '办公')")
        Dim restore As New ExportApp.ExportForm
        restore.Show()
        restore.CheckBox2.Checked = False
        ' Choosing the live data file as the backup makes restore fail, and its one row must still
        ' be there afterwards.
        Using answers As New DialogAnswers(DialogResult.OK) With {.FileName = DataFile}
            MouseClick(restore.CrystalButton1)
            Assert.Equal({"导入失败!"}, answers.Shown)
        End Using
        Assert.Equal(1L, CountRows(DataFile, "b002"))
        restore.Close()
    End Sub

    <Fact>
    Public Sub BackupSettingIsKeptInTheSettingsFile()
        Dim tab As New ExportDialogs.ExportForm
        tab.Show()
        ' Inverting whatever state is stored makes the test hold from either starting value; a new
        ' instance must load the flipped value.
        tab.CheckBox2.Checked = Not tab.CheckBox2.Checked
        Dim chosen As Boolean = tab.CheckBox2.Checked
        tab.Close()
        tab = New ExportDialogs.ExportForm
        tab.Show()
        Assert.Equal(chosen, tab.CheckBox2.Checked)
        tab.Close()
    End Sub

    <Fact>
    Public Sub RepairCompactsTheDataFileAndKeepsTheData()
        OpenProgramDataFile()
        Execute("insert into b002 (id, mc) values ('0001', '办公')")
        Dim repair As New App.Repair.RepairForm
        Using answers As New DialogAnswers(DialogResult.OK)
            repair.RepairDatabase(DataFile, False, "<DB_PASSWORD>")
            Assert.Equal({"S26800"}, answers.Shown)
        End Using
        Assert.Equal(1L, CountRows(DataFile, "b002"))
    End Sub

    <Fact>
    Public Sub SettingsButtonAsksForConfirmation()
        Dim settings As New Dashboard.MainForm
        settings.Show()
        Using answers As New DialogAnswers(DialogResult.OK)
            MouseClick(settings.CrystalButton1)
            Assert.Equal({"输入设置信息"}, answers.Shown)
        End Using
    End Sub
End Class
