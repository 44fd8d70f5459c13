<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestData
    Public DataFile As String

    ''' <summary>Points the program's data connector at a new data file in a folder of its own.</summary>
    Public Function OpenNewDataFile() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ledger-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "schema.sql"), IO.Path.Combine(folder, "schema.sql"))
        DataFile = IO.Path.Combine(folder, "account.db")
        ad.ConnectionConfig.Connector.CheckConnectionState()
        Assert.True(ad.ConnectionConfig.Connector.TryConnectWith(DataFile, "<DB_PASSWORD>"))
        Return DataFile
    End Function

    ''' <summary>
    ''' Points the program's data connector at its own data file beside it, made anew. The backup
    ''' folder is made too, so the restore dialog opens there and not in whatever folder a file
    ''' dialog last used on this machine.
    ''' </summary>
    Public Sub OpenProgramDataFile()
        DataFile = IO.Path.Combine(Application.StartupPath, "data", "account.db")
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "backup"))
        ad.ConnectionConfig.Connector.CheckConnectionState()
        IO.File.Delete(DataFile)
        Assert.True(ad.ConnectionConfig.Connector.TryConnectWith(DataFile, "<DB_PASSWORD>"))
    End Sub

    ''' <summary>Types Enter into a control.</summary>
    Public Sub PressEnter(ByVal target As Control)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New KeyPressEventArgs(ChrW(Keys.Enter))})
    End Sub

    ''' <summary>Raises a control's Click event.</summary>
    Public Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a control the way a mouse does, raising MouseClick.</summary>
    Public Sub MouseClick(ByVal target As Control)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    Public Function CountRows(ByVal file As String, ByVal table As String) As Long
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file), command As New Mono.Data.Sqlite.SqliteCommand("select count(*) from " & table, connection)
            connection.Open()
            Return CLng(command.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' The main window's default instance, made anew on this test's thread: window messages go to
    ''' the thread that made a window, and tests may run on different threads.
    ''' </summary>
    Public Function NewMainWindow() As Ledger.MainForm
        Global.My.MyProject.Forms.Ledger_MainForm = Nothing
        Dim main As Ledger.MainForm = Global.My.MyProject.Forms.Ledger_MainForm
        main.Show()
        Return main
    End Function

    ''' <summary>Runs SQL on the data file through a connection of the test's own.</summary>
    Public Sub Execute(ByVal sql As String, ParamArray values As Object())
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataFile), command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
            connection.Open()
            For Each value As Object In values
                command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
            Next
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs the message loop until the condition holds, failing after five seconds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(5)
        While Not condition()
            Assert.True(Date.Now < deadline, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module

''' <summary>Answers the program's message and confirmation dialogs while a test waits on them.</summary>
Friend Class DialogAnswers
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>The file a file dialog is given, when set.</summary>
    Public FileName As String
    Private WithEvents _timer As New Timer With {.Interval = 20}
    Private ReadOnly _confirm As DialogResult

    Public Sub New(ByVal confirm As DialogResult)
        _confirm = confirm
        _timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf form Is Messages.WelcomeDialog Then
                Shown.Add(DirectCast(form, Messages.WelcomeDialog).Label1.Text)
                form.DialogResult = DialogResult.OK
            ElseIf TypeOf form Is ExitDialogs.ExitConfirmationForm Then
                Shown.Add(DirectCast(form, ExitDialogs.ExitConfirmationForm).Label1.Text)
                form.DialogResult = _confirm
            ElseIf form.GetType().Name = "DialogForm" AndAlso FileName IsNot Nothing Then
                ' Mono's file dialog: types the file name and presses its open or save button.
                Dim dialog As Object = form.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
                Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                DirectCast(field("fileNameComboBox"), ComboBox).Text = FileName
                DirectCast(field("openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
