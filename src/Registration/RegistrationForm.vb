' Provides a registration window with a locally drawn four-character captcha, a database pre-check
' and a background web-service call. Load draws the first captcha, hides the calling form and
' fills in the user name. Clicking CommandLink1 validates the input and compares the captcha, then
' checks a registration count and existing records over MySQL before starting BackgroundWorker1.
' DoWork stores the service reply in _registerResult, and RunWorkerCompleted reads it to decide
' whether the form closes. Each failed step draws a fresh captcha, so a code can be tried only
' once.
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Imaging
Namespace Registration
Partial Friend Class RegistrationForm

    Private _registerResult As Object
    ''' <summary>
    ''' Shared, so every instance reads and overwrites one value; each Load, refresh or failed
    ''' attempt replaces it.
    ''' </summary>
    Public Shared _captchaText As Object = ""
    Private _userName As Object
    Private _extraInfo As Object
    ''' <summary>
    ''' Held as Object and cast to Control on Load, so the constructor's Form argument must not be
    ''' Nothing.
    ''' </summary>
    Private _callerForm As Object

    Public Sub New(ByVal userName As String, ByVal extraInfo As String, ByVal callerForm As Form)
        InitializeComponent()
        _userName = userName
        _extraInfo = extraInfo
        _callerForm = callerForm
    End Sub

    Private Sub RegistrationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        _captchaText = GenerateCaptcha(4)
        DrawCaptcha(CStr(_captchaText))
        CType(_callerForm, Control).Hide()
        MyTextBox1.Text = CStr(_userName)
    End Sub

    Private Sub CommandLink1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandLink1.Click
        If validator1.Validate() = True Then
            ' The comparison ignores case and surrounding spaces in the typed text, so "ab3K"
            ' matches " AB3k ".
            If CStr(_captchaText).ToLower() = MyTextBox5.Text.Trim().ToLower() Then
                Dim connector As New Data.DatabaseConnector(ea.lj.ConnectionKind.MySql)
                connector.MySqlStore.LoadConnectionSettings(ad.ConnectionConfig.djq)
                If connector.TryConnectSql() Then
                    Dim registerCount As Long = 0
                    registerCount = DataAccess.DatabaseHelper.ReadFirstInt(ad.ConnectionConfig.dje, connector.GetMySqlConnection())
                    ' Three or more from the dje count query blocks the attempt before the
                    ' per-user check runs.
                    If registerCount >= 3 Then
                        Dim limitDialog As New Messages.WelcomeDialog(eh.StringTable.pjp(14902), eh.StringTable.pjp(4044))
                        limitDialog.TopMost = True
                        limitDialog.ShowDialog()
                        _captchaText = GenerateCaptcha(4)
                        DrawCaptcha(CStr(_captchaText))
                    ElseIf DataAccess.DatabaseHelper.RecordExistsInConnection(ad.ConnectionConfig.dkj(MyTextBox1.Text.Trim(), MyTextBox1.Text.Trim()), connector.GetMySqlConnection()) Then
                        Dim existsDialog As New Messages.WelcomeDialog(eh.StringTable.pjp(14926), eh.StringTable.pjp(4044))
                        existsDialog.TopMost = True
                        existsDialog.ShowDialog()
                        _captchaText = GenerateCaptcha(4)
                        DrawCaptcha(CStr(_captchaText))
                    Else
                        BackgroundWorker1.WorkerReportsProgress = True
                        BackgroundWorker1.WorkerSupportsCancellation = True
                        ' IsBusy guards against a second click while a request is in flight; the
                        ' controls are disabled until RunWorkerCompleted re-enables them.
                        If BackgroundWorker1.IsBusy <> True Then
                            LoadingCircle1.Visible = True
                            LoadingCircle1.Active = True
                            CommandLink1.Enabled = False
                            MyTextBox3.Enabled = False
                            MyTextBox4.Enabled = False
                            MyTextBox5.Enabled = False
                            CommandLink1.Caption = eh.StringTable.pjp(14946)
                            ' Only the user name and MyTextBox3 reach the worker, as a two-element
                            ' array in that order.
                            BackgroundWorker1.RunWorkerAsync(New String() {MyTextBox1.Text, MyTextBox3.Text})
                        End If
                    End If
                Else
                    Dim connectDialog As New Messages.WelcomeDialog(eh.StringTable.pjp(14970), eh.StringTable.pjp(4044))
                    connectDialog.TopMost = True
                    connectDialog.ShowDialog()
                    _captchaText = GenerateCaptcha(4)
                    DrawCaptcha(CStr(_captchaText))
                End If
                ' Runs after both the connected and the failed branch.
                connector.CheckConnectionState()
            Else
                Dim captchaDialog As New Messages.WelcomeDialog(eh.StringTable.pjp(8260), eh.StringTable.pjp(4044))
                captchaDialog.TopMost = True
                captchaDialog.ShowDialog()
                _captchaText = GenerateCaptcha(4)
                DrawCaptcha(CStr(_captchaText))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The loop is bounded by the literal 4, and the characters come from the comma-separated list
    ''' in pjp(8100).
    ''' </summary>
    Private Function GenerateCaptcha(ByVal length As Integer) As String
        Dim allChars As String = eh.StringTable.pjp(8100)
        Dim charArray As String() = allChars.Split(New Char() {","c})
        Dim checkCode As String = ""
        Dim lastIndex As Integer = -1
        Dim rand As New Random()
        Dim t As Integer = 0
        While t < 4
            If lastIndex <> -1 Then
                Dim currentTime As DateTime
                currentTime = DateTime.Now
                ' Re-seeded from the clock's ticks, reduced modulo Integer.MaxValue to fit an
                ' Integer.
                Dim seed As Integer = CInt(currentTime.Ticks Mod Integer.MaxValue)
                rand = New Random(seed)
            End If
            ' Yields 1 to 61; anything past the last array index is clamped to it.
            Dim number As Integer = rand.Next(61) + 1
            If number > charArray.Length - 1 Then
                number = charArray.Length - 1
            End If
            ' A repeat of the previous pick does not advance the count: with "ab" and t = 2,
            ' drawing "b" again sets t to 1, trims to "a", appends "b" and restores t = 2, so that
            ' position is drawn again.
            If lastIndex = number Then
                t = t - 1
                checkCode = Strings.Left(checkCode, t)
            End If
            lastIndex = number
            checkCode = checkCode & charArray(number)
            t = t + 1
        End While

        Return checkCode
    End Function

    Private Sub DrawCaptcha(ByVal code As String)
        ' For four characters this gives 56 pixels by 21, with glyphs drawn at x = 3, 15, 27 and
        ' 39.
        Dim imageWidth As Integer = code.Length * 14
        Dim image As New Bitmap(imageWidth, 21)
        Dim g As Graphics = Graphics.FromImage(image)
        Dim codeFont As New Font(eh.StringTable.pjp(8226), 10.0!)
        Dim blackBrush As Brush = New SolidBrush(Color.Black)
        Dim redBrush As Brush = New SolidBrush(Color.FromArgb(166, 8, 8))
        g.Clear(ColorTranslator.FromHtml(eh.StringTable.pjp(8242)))
        Dim chars As Char() = code.ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            ' Digits are painted in dark red and every other character in black.
            If chars(i) >= "0"c AndAlso chars(i) <= "9"c Then
                g.DrawString(chars(i).ToString(), codeFont, redBrush, 3 + i * 12, 3.0!)
            Else
                g.DrawString(chars(i).ToString(), codeFont, blackBrush, 3 + i * 12, 3.0!)
            End If
        Next
        Dim ms As New MemoryStream()
        image.Save(ms, ImageFormat.Jpeg)
        ms.Dispose()
        g.Dispose()
        codeFont.Dispose()
        blackBrush.Dispose()
        redBrush.Dispose()
        ' The previous bitmap is disposed before replacement so repeated refreshes do not keep old
        ' images alive.
        If pictureBox2.Image IsNot Nothing Then pictureBox2.Image.Dispose()
        pictureBox2.Image = image
    End Sub

    ''' <summary>
    ''' Clicking the image gives the user a new code.
    ''' </summary>
    Private Sub pictureBox2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictureBox2.Click
        _captchaText = GenerateCaptcha(4)
        DrawCaptcha(CStr(_captchaText))
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and touches no controls, passing its outcome back only through
    ''' _registerResult.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim theResult As String
        Dim texts As String() = CType(e.Argument, String())
        Try
            Dim decodedName As String = CStr(ai.TextDecoder.dsi(texts(0)))
            decodedName = decodedName.Replace(eh.StringTable.pjp(8442), "")

            ' Sends one string of eight fields joined by pjp(14576): name, cleaned decoded name,
            ' dkj of the name, _extraInfo, trimmed second field, dkj of that field, dje, and dkj
            ' of the name with pjp(14982).
            theResult = Servicephp.BSService.Module1.ws.add(texts(0) & eh.StringTable.pjp(14576) & decodedName & eh.StringTable.pjp(14576) & CStr(ad.ConnectionConfig.dkj(texts(0), texts(0))) & eh.StringTable.pjp(14576) & CStr(_extraInfo) & eh.StringTable.pjp(14576) & texts(1).Trim() & eh.StringTable.pjp(14576) & CStr(ad.ConnectionConfig.dkj(texts(1), texts(1))) & eh.StringTable.pjp(14576) & CStr(ad.ConnectionConfig.dje) & eh.StringTable.pjp(14576) & CStr(ad.ConnectionConfig.dkj(texts(0), eh.StringTable.pjp(14982))), eh.StringTable.pjp(15016))
            _registerResult = theResult

        Catch ex As Exception
            ' Any failure stores the same string that RunWorkerCompleted compares against, so it
            ' is treated as a fatal error.
            _registerResult = eh.StringTable.pjp(15044)

        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        LoadingCircle1.Visible = False
        LoadingCircle1.Active = False
        CommandLink1.Enabled = True
        MyTextBox3.Enabled = True
        MyTextBox4.Enabled = True
        MyTextBox5.Enabled = True
        CommandLink1.Caption = "立刻注册"
        ' An error result closes the form after the dialog; the captcha is not redrawn in that
        ' case.
        If CStr(_registerResult) = eh.StringTable.pjp(15044) Then
            Dim errorDialog As New Messages.WelcomeDialog(eh.StringTable.pjp(15044), eh.StringTable.pjp(4044))
            errorDialog.TopMost = True
            errorDialog.ShowDialog()
            Me.Close()
            Return
        End If

        Dim resultDialog As New Messages.WelcomeDialog(CStr(_registerResult), eh.StringTable.pjp(4044))
        resultDialog.TopMost = True
        resultDialog.ShowDialog()
        _captchaText = GenerateCaptcha(4)
        DrawCaptcha(CStr(_captchaText))
        ' Only the pjp(15056) reply ends the registration; any other reply leaves the form open
        ' with a new captcha.
        If CStr(_registerResult) = eh.StringTable.pjp(15056) Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
