Imports System.ComponentModel
Imports System.Text
Imports System.Security.Cryptography
Imports Data
Imports DataAccess
Imports Messages
Imports Registration

Namespace Scheduling
Friend Class BookingForm
    Dim 断线时间 As Long
    Dim 验证码时间 As Long
    Dim str3 As Object
    Dim loginsname As String

    Private Sub BookingForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '初始化登录页面
        Me.BorderStyle = FormBorderStyle.FixedSingle
        ComboBox1.Text = "启用"
        ComboBox2.Text = "无密码"
    End Sub

    Public Shared Function ComputeMd5Hex(ByVal str3 As Object) As String
        '定义密码加密函数
        Dim bytes() As Byte = Encoding.Default.GetBytes(CStr(str3))
        Try
            Dim x As MD5 = New MD5CryptoServiceProvider
            Dim hash() As Byte = x.ComputeHash(bytes)
            Dim res As String = ""
            Dim ii As Integer = 0
            While ii < hash.Length
                Dim t As Byte = hash(ii)
                If t < 16 Then
                    res = res & "0" & t.ToString("X")
                Else
                    res = res & t.ToString("X")
                End If
                ii = ii + 1
            End While
            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        验证码时间 = 验证码时间 - 1
        CommandLink2.LinkText = "" & 验证码时间.ToString() & ")"
        If 验证码时间 = 0 Then
            Timer2.Enabled = False
            CommandLink2.Enabled = True
            CommandLink2.LinkText = "开始记账"
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        断线时间 = 断线时间 - 1
        CommandLink1.LinkText = "断线待重连(" & 断线时间.ToString() & ")"
        If 断线时间 = 0 Then
            Timer1.Enabled = False
            CommandLink1.Enabled = True
            CommandLink1.LinkText = "快速登录!"
        End If
    End Sub

    Private Sub CommandLink2_Click(ByVal e As Object, ByVal o As EventArgs) Handles CommandLink2.Click
        '开始新录入事件
        If validator1.Validate() Then
            If MyTextBox2.Text.Trim <> "" And MyTextBox2.Text.Trim.Length = 6 Then
                If Trim(loginsname) <> MyTextBox1.Text.Trim Then
                    loginsname = MyTextBox1.Text.Trim
                    str3 = ConnectionConfig.BuildKey(MyTextBox1.Text.Trim, MyTextBox1.Text.Trim)
                End If
                Timer2.Enabled = True
                CommandLink2.Enabled = False
                验证码时间 = 5
                Dim conn As New DatabaseConnector(ConnectionKind.MySql)
                conn.MySqlStore.LoadConnectionSettings(ConnectionConfig.Settings)
                If conn.TryConnectSql() Then
                    If BookingService.CheckAvailability(str3, ComputeMd5Hex(MyTextBox2.Text.Trim), ConnectionConfig.MAC, conn.GetMySqlConnection()) Then
                        If DatabaseHelper.RecordExistsInConnection(ConnectionConfig.BuildKey(MyTextBox1.Text.Trim, MyTextBox1.Text.Trim), conn.GetMySqlConnection()) Then
                            Dim existsTip As New WelcomeDialog("", "")
                            existsTip.TopMost = True
                            existsTip.ShowDialog()
                            conn.CheckConnectionState()
                            Return
                        Else
                            Dim RegDate As Date
                            RegDate = ConnectionConfig.ServerTime.AddMinutes(-15)
                            If Not BookingService.IsWithinWindow(str3, ComputeMd5Hex(MyTextBox2.Text.Trim), ConnectionConfig.MAC, RegDate, conn.GetMySqlConnection()) Then
                                Dim windowTip As New WelcomeDialog("", "")
                                windowTip.TopMost = True
                                windowTip.ShowDialog()
                                conn.CheckConnectionState()
                                Return
                            End If
                            conn.CheckConnectionState()
                            Timer1.Enabled = False
                            Timer2.Enabled = False
                            Dim reg As New RegistrationForm(loginsname, ComputeMd5Hex(MyTextBox2.Text.Trim), Me)
                            reg.TopMost = True
                            reg.ShowDialog()
                            Me.Close()
                        End If
                    Else
                        Dim checkTip As New WelcomeDialog("", "")
                        checkTip.TopMost = True
                        checkTip.ShowDialog()
                    End If
                End If
                conn.CheckConnectionState()
            Else
                Dim codeTip As New WelcomeDialog("", "")
                codeTip.TopMost = True
                codeTip.ShowDialog()
            End If
        End If
    End Sub

    Private Sub CommandLink1_Click(ByVal e As Object, ByVal o As EventArgs) Handles CommandLink1.Click
        '快速登录事件
        If validator1.Validate() Then
            Dim conn As New DatabaseConnector(ConnectionKind.MySql)
            conn.MySqlStore.LoadConnectionSettings(ConnectionConfig.Settings)
            If conn.TryConnectSql() Then
                Timer1.Enabled = True
                CommandLink1.Enabled = False
                断线时间 = 60
                If DatabaseHelper.RecordExistsInConnection(ConnectionConfig.BuildKey(MyTextBox1.Text.Trim, MyTextBox1.Text.Trim), conn.GetMySqlConnection()) Then
                    Dim existsTip As New WelcomeDialog("", "")
                    existsTip.TopMost = True
                    existsTip.ShowDialog()
                    conn.CheckConnectionState()
                    Return
                Else
                    Dim RegDate As Date
                    RegDate = ConnectionConfig.ServerTime.AddDays(-5)
                    If BookingService.GetElapsedUnits(ConnectionConfig.BuildKey(MyTextBox1.Text.Trim, MyTextBox1.Text.Trim), ConnectionConfig.MAC, RegDate, conn.GetMySqlConnection()) >= 5 Then
                        Dim dayTip As New WelcomeDialog("", "")
                        dayTip.TopMost = True
                        dayTip.ShowDialog()
                        conn.CheckConnectionState()
                        Return
                    Else
                        RegDate = ConnectionConfig.ServerTime.AddMinutes(-15)
                    End If
                    If BookingService.GetElapsedUnits(ConnectionConfig.BuildKey(MyTextBox1.Text.Trim, MyTextBox1.Text.Trim), ConnectionConfig.MAC, RegDate, conn.GetMySqlConnection()) >= 1 Then
                        Dim minuteTip As New WelcomeDialog("", "")
                        minuteTip.TopMost = True
                        minuteTip.ShowDialog()
                        conn.CheckConnectionState()
                        Return
                    End If
                    BackgroundWorker1.WorkerReportsProgress = True
                    BackgroundWorker1.WorkerSupportsCancellation = True
                    If Not BackgroundWorker1.IsBusy Then
                        LoadingCircle1.Visible = True
                        LoadingCircle1.Active = True
                        BackgroundWorker1.RunWorkerAsync(MyTextBox1.Text.Trim)
                    End If
                End If
            End If
            conn.CheckConnectionState()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal e As Object, ByVal o As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim rs As String
        Dim account As String = CStr(o.Argument)
        rs = Servicephp.BSService.Module1.ws.add(account & "×" & ConnectionConfig.BuildKey(account, account) & "×" & ConnectionConfig.MAC, "YOUR_SERVICE_KEY")
        o.Result = account
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal e As Object, ByVal o As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        LoadingCircle1.Visible = False
        LoadingCircle1.Active = False
        If o.Error IsNot Nothing Then
            Dim failTip As New WelcomeDialog(o.Error.Message, "")
            failTip.TopMost = True
            failTip.ShowDialog()
            Return
        End If
        str3 = ConnectionConfig.BuildKey(CStr(o.Result), CStr(o.Result))
        loginsname = CStr(o.Result)
    End Sub

End Class
End Namespace
