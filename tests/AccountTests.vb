''' <summary>
''' xUnit tests that drive the program's forms directly. Each test builds a form, shows it, sets
''' text boxes or presses buttons, and then checks visibility, label text or the dialog texts
''' collected by DialogAnswers. The expected texts take the form "S" followed by an id, which is
''' what eh.StringTable.pjp returns, so each assertion pins which string id a case shows rather than
''' its wording.
''' </summary>
Public Class AccountTests
    <Fact>
    Public Sub ChangePasswordChecksFieldsAndCaptchaThenReachesTheService()
        Dim login As New App.Login.LoginForm
        login.Show()
        ' The captcha box is found by name through all nested controls, and Single fails the test
        ' if no control or more than one control matches.
        Dim captcha = DirectCast(login.Controls.Find("pictureBox2", True).Single(), PictureBox)
        Dim firstImage = captcha.Image
        Assert.NotNull(firstImage)
        Click(captcha)
        Assert.NotSame(firstImage, captcha.Image)
        Using answers As New DialogAnswers(DialogResult.OK)
            ' The three clicks match the three expected dialogs in order: first with every field
            ' empty, then with the fields filled but the captcha "#", then with the form's current
            ' CaptchaText.
            login.CommandLink1.PerformClick()
            login.MyTextBox1.Text = "old@pw"
            login.MyTextBox3.Text = "new@pw"
            login.MyTextBox4.Text = "new@pw"
            login.MyTextBox5.Text = "#"
            login.CommandLink1.PerformClick()
            login.MyTextBox5.Text = CStr(App.Login.LoginForm.CaptchaText)
            login.CommandLink1.PerformClick()
            Assert.Equal({"S39042", "S39028", "1000,提交失败,请重试"}, answers.Shown)
        End Using
        login.Close()
    End Sub

    <Fact>
    Public Sub CaptchaHasFourCharactersWithNoRepeatNeighbours()
        Dim login As New App.Login.LoginForm
        login.Show()
        ' Each click draws a new code. Twenty rounds check the length and that the characters at
        ' positions 0 and 1, 1 and 2, and 2 and 3 each differ.
        For attempt As Integer = 1 To 20
            Click(login.Controls.Find("pictureBox2", True).Single())
            Dim code As String = CStr(App.Login.LoginForm.CaptchaText)
            Assert.Equal(4, code.Length)
            Assert.All(Enumerable.Range(1, 3), Sub(index) Assert.NotEqual(code(index - 1), code(index)))
        Next
        login.Close()
    End Sub

    <Fact>
    Public Sub LockScreenStaysUntilTheRightPassword()
        ' The stored value is built from "secret" through dkr and dkj, and the test then expects
        ' "secret" to unlock the screen.
        ad.ConnectionConfig.dji = ad.ConnectionConfig.dkj(ad.ConnectionConfig.dkr("secret"), ad.ConnectionConfig.dkr("secret"))
        Dim lockScreen As New Views.InfoForm
        lockScreen.Show()
        ' Close is expected to leave the form shown while it is locked, and to leave its owned
        ' overlay undisposed.
        lockScreen.Close()
        Assert.True(lockScreen.Visible)
        Assert.False(lockScreen.OwnedForms.OfType(Of Overlay.OverlayForm)().Single().IsDisposed)
        lockScreen.MyTextBox1.Text = "wrong"
        PressEnter(lockScreen.MyTextBox1)
        Assert.Equal("S39108", lockScreen.Label3.Text)
        Assert.True(lockScreen.Visible)
        lockScreen.MyTextBox1.Text = "secret"
        PressEnter(lockScreen.MyTextBox1)
        Assert.False(lockScreen.Visible)
    End Sub

    <Fact>
    Public Sub EncryptionRoundTripsAndDependsOnTheKey()
        Dim cipher As String = ad.ConnectionConfig.dkj("账号 account", "key")
        Assert.Equal("账号 account", ad.ConnectionConfig.Decrypt(cipher, "key"))
        Assert.NotEqual(cipher, ad.ConnectionConfig.dkj("账号 account", "other"))
        ' Text that does not decrypt with the key must give an empty string rather than throw.
        Assert.Equal("", ad.ConnectionConfig.Decrypt("S35348", "key"))
    End Sub

    <Fact>
    Public Sub PurchaseReportsTheMissingLicenceWhenTheServerCantBeReached()
        Using answers As New DialogAnswers(DialogResult.OK)
            Dim shop As New ShopBrowser.BrowserForm
            shop.Show()
            ' The dialog arrives after Show returns, so the test waits until exactly one dialog is
            ' recorded before checking it.
            WaitFor(Function() answers.Shown.Count = 1)
            Assert.Equal({"S17876"}, answers.Shown)
            Assert.False(shop.LoadingCircle1.Visible)
            shop.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UpdateReportsThatTheServerCantBeReached()
        Dim updater As New UpdaterApp.UpdateForm
        updater.Show()
        WaitFor(Function() updater.Label1.Text = "S27942")
        updater.Close()
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloses()
        Dim about As New Dialogs.AboutForm
        about.Show()
        about.CommandLink1.PerformClick()
        Assert.False(about.Visible)
    End Sub

    <Fact>
    Public Sub SignInChecksTheFieldsAndTheCodeLength()
        Dim signIn As New Scheduling.BookingForm
        signIn.Show()
        Using answers As New DialogAnswers(DialogResult.OK)
            signIn.MyTextBox1.Text = "user"
            signIn.MyTextBox2.Text = "123"
            signIn.CommandLink2.PerformClick()
            ' With only these two fields filled and a three-character code, exactly one dialog is
            ' expected, and its text is empty.
            Assert.Equal({""}, answers.Shown)
        End Using
        signIn.Close()
    End Sub
End Class
