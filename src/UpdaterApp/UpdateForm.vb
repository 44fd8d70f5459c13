' Checks a MySQL server for a newer build of the program, downloads that build as 100 numbered
' chunks and launches it. On load, BackgroundWorker3 connects and compares versions; if an update
' exists, the server's version is shown and CommandLink1 is enabled. Clicking it reruns the check
' on BackgroundWorker2, whose completion starts a chain from Timer3 to Timer1 to BackgroundWorker1
' that fetches one chunk per pass and re-arms Timer1 until CurrentPackNo passes 100. The chunks
' are then joined into one file on disk, and Timer2 runs that file and ends this process.
' ConnectSuccess and IsLatestVersion are written in the workers' DoWork handlers and read in their
' RunWorkerCompleted handlers on the UI thread.
Imports System.IO
Namespace UpdaterApp
Friend Class UpdateForm
    '用于拖动无窗体边框窗体
    Public Declare Function ReleaseCapture Lib "user32.dll" () As Boolean
    ''' <summary>
    ''' Used with message &amp;HA1 (WM_NCLBUTTONDOWN) and wParam 2 (HTCAPTION), so Windows treats a
    ''' press on the panel as a press on the title bar.
    ''' </summary>
    Shadows Public Declare Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Only the MySQL kind is built here; its connection settings are loaded in UpdateForm_Load
    ''' before any worker uses it.
    ''' </summary>
    Private sqlc As Data.DatabaseConnector = New Data.DatabaseConnector(ea.lj.ConnectionKind.MySql)
    Private IsLatestVersion As Boolean = False
    ''' <summary>
    ''' The number of the next chunk to fetch. It runs from 1 to 101; the value 101 signals that all
    ''' chunks are in.
    ''' </summary>
    Private CurrentPackNo As Long = 1
    Private ConnectSuccess As Boolean = False
    ''' <summary>
    ''' Has 101 slots, 0 to 100; only slots 1 to 100 are filled and later concatenated, each from
    ''' the query for that chunk number.
    ''' </summary>
    Private PackageChunks(100) As FileChunk
    ''' <summary>
    ''' The running sum of chunk lengths, which sets the size of the joined file buffer.
    ''' </summary>
    Private TotalLen As Long = 0
    Private m_uploadfile As FileSet
    Private importSettings As UPDataStructure.ImportData = New UPDataStructure.ImportData()
    Private MyPack As ce.UpdateInfo
#Region "上传"
    Friend Structure FileRecord
        Public ByteCount As Long
        Public Title As String
        Public Path As String
        Public Content As Byte()
    End Structure
    Friend Structure FileSet
        Public Folder As String
        Public Files As FileRecord()
    End Structure
    Friend Structure FileChunk
        Public Data As Byte()
    End Structure
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MyPanel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A left-button press on a maximized window does not start a drag, since a maximized form
        ' cannot be moved.
        Dim blnMoveForm As Boolean = (e.Button = System.Windows.Forms.MouseButtons.Left) And Not (Me.WindowState = FormWindowState.Maximized)
        If Not blnMoveForm Then Exit Sub
        MoveForm()
    End Sub

    Private Sub MoveForm()
        ' The mouse capture is released first, so that the synthetic caption press starts the
        ' system's move loop.
        ReleaseCapture()
        SendMessage(Me.Handle, &HA1, 2, 0)
    End Sub

    Private Sub PngButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PngButton1.Click
        Me.Close()
    End Sub

    Private Sub CommandLink1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandLink1.Click
        BackgroundWorker2.WorkerReportsProgress = True
        BackgroundWorker2.WorkerSupportsCancellation = True
        ' The IsBusy guard keeps a second click from throwing while a check is still running.
        If Not BackgroundWorker2.IsBusy Then
            BackgroundWorker2.RunWorkerAsync()
        End If
        Me.Label1.Text = eh.StringTable.pjp(27600)
        ' The button stays disabled during the check, so only one download chain can start.
        CommandLink1.Enabled = False
    End Sub

    Private Sub UpdateForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' All timers are stopped on close, so no pending tick can start a chunk fetch, a download
        ' step or a launch after the form is gone.
        Timer3.Enabled = False
        Timer1.Enabled = False
        Timer2.Enabled = False
    End Sub

    Private Sub UpdateForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Gives the upload file set a one-element record array before anything reads it.
        m_uploadfile.Files = New FileRecord(0) {}
        sqlc.MySqlStore.LoadConnectionSettings(ad.ConnectionConfig.djq)
        BackgroundWorker3.WorkerReportsProgress = True
        BackgroundWorker3.WorkerSupportsCancellation = True
        If Not BackgroundWorker3.IsBusy Then
            BackgroundWorker3.RunWorkerAsync()
        End If
        Me.Label1.Text = eh.StringTable.pjp(27600)
        CommandLink1.Enabled = False
    End Sub

    ''' <summary>
    ''' Each tick fetches exactly one chunk: the timer turns itself off, and
    ''' BackgroundWorker1_RunWorkerCompleted turns it back on for the next number.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    '从数据库下载文件
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        MyPack = New ce.UpdateInfo
        ' The chunk number is passed as text; the result is stored in MyPack for the completion
        ' handler to read on the UI thread.
        MyPack = QueryRecord(eh.StringTable.pjp(27624), CStr(CurrentPackNo))
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Dim fileBytes As Byte()
        Dim offset As Long
        Dim index As Integer
        Dim mess As Messages.WelcomeDialog
        ' An empty UCname counts as a failed fetch. A message is shown and Timer1 is not re-armed,
        ' so the download stops at this chunk.
        If MyPack.UCname <> "" Then
            PackageChunks(CInt(CurrentPackNo)).Data = CType(MyPack.File, Byte())
            TotalLen += PackageChunks(CInt(CurrentPackNo)).Data.Length
            Me.Label1.Text = eh.StringTable.pjp(27636) & CurrentPackNo.ToString() & eh.StringTable.pjp(27650)
            Me.ProgressBar1.Value = CInt(CurrentPackNo)
            CurrentPackNo += 1
            ' After chunk 100 is stored, CurrentPackNo is 101 and the chunks are joined. For
            ' example, 100 chunks of 10,000 bytes give TotalLen 1,000,000 and a buffer with
            ' indices 0 to 999,999.
            If CurrentPackNo > 100 Then
                Me.Label1.Text = eh.StringTable.pjp(27658)
                fileBytes = New Byte(CInt(TotalLen - 1)) {}
                offset = 0
                For index = 1 To 100
                    ' Chunks are copied in number order and offset advances by each chunk's
                    ' length, so the file bytes match the server's chunk sequence.
                    Array.Copy(PackageChunks(index).Data, 0L, fileBytes, offset, PackageChunks(index).Data.Length)
                    offset += PackageChunks(index).Data.Length
                Next
                Try
                    Dim Fileuri As String = Application.StartupPath & eh.StringTable.pjp(27670) & eh.StringTable.pjp(27624) & eh.StringTable.pjp(27690)
                    Dim File1 As FileStream
                    Try
                        ' Any old copy is deleted first. A missing file makes Kill throw, and that
                        ' error is ignored.
                        Kill(Fileuri)
                    Catch delEx As Exception
                    End Try
                    TestCreateDirectory(Fileuri)
                    File1 = File.Create(Fileuri, fileBytes.Length - 1)
                    Try
                        File1.Write(fileBytes, 0, fileBytes.Length)
                    Finally
                        File1.Close()
                    End Try
                    Me.Label1.Text = eh.StringTable.pjp(27702)
                    ' The launch is deferred by one second through Timer2 rather than run inside
                    ' this handler.
                    Timer2.Enabled = True
                    Timer2.Interval = 1000
                Catch ex As Exception
                    Dim failMess As New Messages.WelcomeDialog(eh.StringTable.pjp(27724), eh.StringTable.pjp(4044))
                    Me.Focus()
                    failMess.ShowDialog()
                End Try
            Else
                Timer1.Enabled = True
            End If
        Else
            mess = New Messages.WelcomeDialog(eh.StringTable.pjp(27742), eh.StringTable.pjp(4044))
            Me.Focus()
            mess.ShowDialog()
        End If
    End Sub

    Public Function QueryRecord(ByVal PackageTypeName As String, ByVal Packageno As String) As ce.UpdateInfo
        Dim connection As MySql.Data.MySqlClient.MySqlConnection
        Dim readString As String
        Dim Myresult As ce.UpdateInfo
        Dim command As MySql.Data.MySqlClient.MySqlCommand
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        Myresult = New ce.UpdateInfo
        ' Without an open connection no query runs, and a new, unfilled UpdateInfo is returned,
        ' which callers see as an empty result.
        If sqlc.HasOpenConnection() Then
            connection = sqlc.GetMySqlConnection()
            ' The query is built by concatenating string table entries with the package type name
            ' and number; the row must return six columns in the order read below.
            readString = eh.StringTable.pjp(27760) & PackageTypeName & eh.StringTable.pjp(27862) & Packageno & eh.StringTable.pjp(6766)
            command = New MySql.Data.MySqlClient.MySqlCommand(readString, connection)
            reader = command.ExecuteReader()
            Try
                If reader.Read() Then
                    Myresult.UCPid = CLng(reader.GetValue(0))
                    Myresult.UCname = CStr(reader.GetValue(1))
                    Myresult.UCSize = CLng(reader.GetValue(2))
                    Myresult.UCType = CStr(reader.GetValue(3))
                    Myresult.File = CType(reader.GetValue(4), Byte())
                    Myresult.Timebase_FileVersion = CStr(reader.GetValue(5))
                End If
            Finally
                ' The reader and command are released here, but the connection is left open
                ' because sqlc owns it and later calls reuse it.
                reader.Close()
                command.Dispose()
            End Try
        End If
        Return Myresult
    End Function

    ''' <summary>
    ''' Returns True only for an existing file longer than zero bytes. Only ApplicationException is
    ''' caught; any other exception reaches the caller.
    ''' </summary>
    Private Function CheckFile(ByVal Path As String) As Boolean
        Dim result As Boolean
        Try
            If IO.File.Exists(Path) Then
                Dim Fileinfo As IO.FileInfo = New IO.FileInfo(Path)
                If Fileinfo.Length <= 0 Then
                    result = False
                Else
                    result = True
                End If
                Fileinfo = Nothing
            Else
                result = False
            End If
        Catch axe As ApplicationException
            result = False
        End Try
        GC.Collect()
        Return result
    End Function

    ''' <summary>
    ''' Creates every missing folder on the path to FilePath, and does nothing if the file already
    ''' exists. For C:\a\b\f.exe the parts are C:, a, b and f.exe; the loop runs for indexes 0 to 2,
    ''' so the final file-name part is never created as a folder. Each prefix is joined with the
    ''' string from entry 6778, and all errors are ignored.
    ''' </summary>
    Private Sub TestCreateDirectory(ByVal FilePath As String)
        Dim urlarr As String()
        Dim urlfullpath As String
        Try
            If Not (IO.File.Exists(FilePath)) Then
                urlarr = FilePath.Split(New Char() {"\"c})
                urlfullpath = String.Empty
                Dim count As Integer
                For count = 0 To urlarr.Length - 2
                    urlfullpath = urlfullpath & urlarr(count).Trim() & eh.StringTable.pjp(6778)
                    If Not IO.Directory.Exists(urlfullpath) Then
                        IO.Directory.CreateDirectory(urlfullpath)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Turned off first so the launch happens once.
        Timer2.Enabled = False
        sqlc.CheckConnectionState()
        Try
            ' Wait is False, so Shell returns at once and End then terminates this process,
            ' releasing the file so the started program can use it.
            Shell(Application.StartupPath & eh.StringTable.pjp(27886) & eh.StringTable.pjp(27624) & eh.StringTable.pjp(27690), AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
        End Try
        End
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim info As ce.UpdateInfo
        Timer3.Enabled = False
        info = New ce.UpdateInfo
        ' Fetches the record whose number comes from entry 27914 only to show its version text,
        ' then starts the chunk loop after 100 ms.
        info = QueryRecord(eh.StringTable.pjp(27624), eh.StringTable.pjp(27914))
        MyTextBox1.Text = info.Timebase_FileVersion
        Timer1.Enabled = True
        Timer1.Interval = 100
    End Sub

    '检验服务器软件是否有新版本
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim connected As Boolean
        Dim checkResult As Boolean
        ' A failed connection leaves both flags unchanged; an exception from the version check
        ' clears ConnectSuccess, so completion reports the connection message.
        connected = sqlc.TryConnectSql()
        If connected Then
            ConnectSuccess = True
            Try
                checkResult = cf.UpdateChecker.kla(eh.StringTable.pjp(27624), sqlc.GetMySqlConnection())
                ' The flag is inverted: kla returning False means no newer version, so nothing is
                ' downloaded.
                If Not checkResult Then
                    IsLatestVersion = True
                Else
                    IsLatestVersion = False
                End If
            Catch ex As Exception
                ConnectSuccess = False
            End Try
        End If
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        If ConnectSuccess Then
            If IsLatestVersion Then
                Me.Label1.Text = eh.StringTable.pjp(27924)
            Else
                ' A newer version starts the download through Timer3 instead of calling
                ' QueryRecord here.
                Timer3.Enabled = True
                Timer3.Interval = 100
            End If
        Else
            Me.Label1.Text = eh.StringTable.pjp(27942)
        End If
    End Sub

    ''' <summary>
    ''' Same check as BackgroundWorker2_DoWork; only the completion handler differs, because this
    ''' run comes from loading the form, not from a click.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        Dim connected As Boolean
        Dim checkResult As Boolean
        connected = sqlc.TryConnectSql()
        If connected Then
            ConnectSuccess = True
            Try
                checkResult = cf.UpdateChecker.kla(eh.StringTable.pjp(27624), sqlc.GetMySqlConnection())
                If Not checkResult Then
                    IsLatestVersion = True
                Else
                    IsLatestVersion = False
                End If
            Catch ex As Exception
                ConnectSuccess = False
            End Try
        End If
    End Sub

    Private Sub BackgroundWorker3_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        Dim info As ce.UpdateInfo
        If ConnectSuccess Then
            If IsLatestVersion Then
                Me.Label1.Text = eh.StringTable.pjp(27924)
            Else
                Me.Label1.Text = eh.StringTable.pjp(27964)
                info = New ce.UpdateInfo
                ' This runs on the UI thread, so the form waits while the version record is read.
                info = QueryRecord(eh.StringTable.pjp(27624), eh.StringTable.pjp(27914))
                MyTextBox1.Text = info.Timebase_FileVersion
                ' The download button is enabled only after an update has been confirmed and its
                ' version shown.
                CommandLink1.Enabled = True
                sqlc.CheckConnectionState()
            End If
        Else
            Me.Label1.Text = eh.StringTable.pjp(27942)
        End If
    End Sub
End Class
End Namespace
