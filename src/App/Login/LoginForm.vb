Namespace App.Login
Partial Friend Class LoginForm
    ''' <summary>
    ''' Shared, so every open instance of this form reads and overwrites one captcha value. It is
    ''' held as Object, so the comparison below converts it with CStr.
    ''' </summary>
    Public Shared CaptchaText As Object = ""

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        CaptchaText = randomString(4)
        createExamination(CaptchaText)
    End Sub

    ''' <summary>
    ''' The loop count is fixed at 4, so the result always has four characters.
    ''' </summary>
    Private Function randomString(ByVal length As Integer) As String
        Dim constant As String = "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z,a,b,c,d,e,f,g,h,i,j,k,l,m,n,o,p,q,r,s,t,u,v,w,x,y,z,0,1,2,3,4,5,6,7,8,9"
        Dim conArr() As String = constant.Split(","c)
        Dim generator As String = ""
        Dim lastIndex As Integer = -1
        Dim randomGen As Random = New Random()
        Dim index As Integer
        Dim seed As Integer
        Dim nowTime As DateTime

        Dim tick As Integer = 0
        While (tick < 4)
            If Not lastIndex = -1 Then
                nowTime = DateTime.Now
                ' The Mod keeps Ticks inside Integer range so CInt cannot overflow. Calls close
                ' together can get the same seed and draw the same index again, which the repeat
                ' check below then retries.
                seed = CInt(nowTime.Ticks Mod Integer.MaxValue)
                randomGen = New Random(seed)
            End If
            ' Next(61) returns 0..60, so index is 1..61. With 62 entries, "A" at index 0 is never
            ' drawn.
            index = randomGen.Next(61) + 1
            If index > conArr.Length - 1 Then
                index = conArr.Length - 1
            End If
            ' When a character repeats the previous one, this round is undone. For example, "ab"
            ' followed by "b" stays "ab" with tick still 2, so no two adjacent characters match.
            If lastIndex = index Then
                tick -= 1
                generator = Strings.Left(generator, tick)
            End If
            lastIndex = index
            generator = generator & conArr(index)
            tick += 1
        End While
        Return generator
    End Function

    Private Sub createExamination(ByVal str As String)
        Dim wid As Integer
        Dim len As Integer
        Dim tt As Integer
        Dim bn As Bitmap
        Dim gr As Graphics
        Dim atr As Font
        Dim br1, br2 As Brush
        Dim cha() As Char
        Dim ms As IO.MemoryStream
        ' Four characters give a 56x21 bitmap. Glyphs step 12 px from x=3, so the last one starts
        ' at x=39.
        wid = str.Length * 14
        bn = New Bitmap(wid, 21)
        gr = Graphics.FromImage(bn)
        atr = New Font("Arial", 10)
        br2 = New SolidBrush(Color.Black)
        br1 = New SolidBrush(Color.FromArgb(166, 8, 8)) '红色 
        gr.Clear(ColorTranslator.FromHtml("#F8F8F8")) '清除画面，填充背景 
        cha = str.ToCharArray()
        len = cha.Length - 1

        tt = 0
        While (tt <= len)
            If (cha(tt) >= "0"c AndAlso cha(tt) <= "9"c) Then
                gr.DrawString(cha(tt).ToString(), atr, br1, 3 + tt * 12, 3) '分别填充数字，字母，符号 
            Else
                gr.DrawString(cha(tt).ToString(), atr, br2, 3 + tt * 12, 3)
            End If
            tt += 1
        End While
        ms = New IO.MemoryStream()
        bn.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        ms.Dispose()
        gr.Dispose()
        atr.Dispose()
        br1.Dispose()
        br2.Dispose()
        If pictureBox2.Image IsNot Nothing Then pictureBox2.Image.Dispose()
        pictureBox2.Image = bn
    End Sub

    Private Sub pictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureBox2.Click
        CaptchaText = randomString(4)
        createExamination(CaptchaText)
    End Sub

    Private Sub commandLink1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandLink1.Click
        If Me.validator1.Validate() Then
            ' The match ignores case and surrounding spaces.
            If CStr(CaptchaText).ToLower() = MyTextBox5.Text.Trim().ToLower() Then
                Dim str2 As String = ""
                Try
                    str2 = Servicephp.BSService.Module1.ws.add(Global.ad.ConnectionConfig.BSCode & Global.eh.StringTable.GetString(14576) & Global.ad.ConnectionConfig.UserCode & Global.eh.StringTable.GetString(14576) & Me.MyTextBox1.Text.Trim() & Global.eh.StringTable.GetString(14576) & Me.MyTextBox3.Text.Trim() & Global.eh.StringTable.GetString(14576) & Global.ad.ConnectionConfig.signDate(Me.MyTextBox1.Text.Trim(), Me.MyTextBox1.Text.Trim()) & Global.eh.StringTable.GetString(14576) & Global.ad.ConnectionConfig.signDate(Me.MyTextBox3.Text.Trim(), Me.MyTextBox3.Text.Trim()) & Global.eh.StringTable.GetString(38954) & Global.ad.ConnectionConfig.openmysql, Global.eh.StringTable.GetString(38976))
                Catch ex As Exception
                    str2 = "1000,提交失败,请重试"
                End Try
                Dim md As New Global.Messages.WelcomeDialog(str2, "信息")
                md.ShowDialog()
                ' MyTextBox3 is stored locally only when the reply equals this exact string.
                If str2 = Global.eh.StringTable.GetString(39016) Then
                    Global.ad.ConnectionConfig.Loader.BuildSegments(Global.ad.ConnectionConfig.EncodeValue(Global.ad.ConnectionConfig.BSCode), Global.ad.ConnectionConfig.EncodeValue(Me.MyTextBox3.Text.Trim()))
                    Me.Close()
                End If
                ' This also runs after Close, so each captcha is good for one attempt.
                CaptchaText = randomString(4)
                createExamination(CaptchaText)
            Else
                Dim mdc As New Global.Messages.WelcomeDialog(Global.eh.StringTable.GetString(39028), "信息")
                mdc.ShowDialog()
                CaptchaText = randomString(4)
                createExamination(CaptchaText)
            End If
        Else
            Dim mdd As New Global.Messages.WelcomeDialog(Global.eh.StringTable.GetString(39042), "信息")
            mdd.ShowDialog()
            CaptchaText = randomString(4)
            createExamination(CaptchaText)
        End If
    End Sub
End Class
End Namespace
