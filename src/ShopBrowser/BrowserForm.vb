' Drives a shop window that hosts a web browser. On load it fills the page and starts a background
' worker that looks up the current account; when the worker finishes, the account's expiry date is
' shown, or a dialog appears if no account number came back. Three menu handlers share one flow on
' the UI thread: reload the account into _dataHost, refuse if its expiry plus that handler's 31,
' 62 or 93 days lands after five years past ConnectionConfig.djk, create and verify an order
' number, then write it and fixed values into the page and invoke a member on a page form.
' _dataHost is the state all these paths share, and each handler calls CanAdvanceSource on its
' connector before it exits.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports ad
Imports ba
Imports Data
Imports ea.lj
Imports eh
Imports Messages

Namespace ShopBrowser
    Partial Friend Class BrowserForm
        Inherits Form

        ''' <summary>
        ''' Writes the shared service content into the browser document first, then enables progress
        ''' reporting and cancellation on the worker before starting it.
        ''' </summary>
        Private Sub RunStartupSequence(sender As Object, e As EventArgs) Handles Me.Load
            WriteToHtmlDocument(GetWebDocument(GetBrowser(Me)), GetSharedService())
            SetWorkerReportsProgress(GetBackgroundWorker(Me), True)
            SetWorkerSupportsCancellation(GetBackgroundWorker(Me), True)
            ' The IsBusy guard means a start is only issued when no run is in progress.
            If Not IsWorkerBusy(GetBackgroundWorker(Me)) Then
                StartWorkerAsync(GetBackgroundWorker(Me))
            End If
        End Sub

        ''' <summary>
        ''' Runs on the worker thread, so it touches no controls; it only stores the looked-up
        ''' account in _dataHost for HandleLoginCompleted to read. If CanReadSource is false,
        ''' _dataHost keeps whatever value it had before.
        ''' </summary>
        Private Sub DoBackgroundLogin(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
            Dim connector As New DatabaseConnector(ConnectionKind.MySql)
            ProcessRequest(connector.MySqlStore, ConnectionConfig.djr)
            If CanReadSource(connector) Then
                _dataHost = EvaluateExpression(ConnectionConfig.djh, ReadSourceValue(connector))
            End If
            ' CanAdvanceSource is called whether or not the read succeeded, and its result is
            ' discarded.
            CanAdvanceSource(connector)
        End Sub

        ''' <summary>
        ''' Runs on the UI thread after DoBackgroundLogin. A non-empty account number leads to the
        ''' expiry display; an empty one shows the welcome dialog instead of any dates.
        ''' </summary>
        Private Sub HandleLoginCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
            If CompareStrings(GetAccountNumber(_dataHost), "", False) <> 0 Then
                SetLabelText(GetLabelTwo(Me), FormatValue(ToDateTimeFromString(GetExpiryDate(_dataHost)), StringTable.pjp(17850)))
                Dim expiry As DateTime = Nothing
                ' The expiry is formatted with the pjp(3940) pattern and parsed back, so only what
                ' that pattern keeps takes part in the comparison; the three menu handlers repeat
                ' the same step.
                expiry = ToDateValue(FormatValue(ToDateTimeFromString(GetExpiryDate(_dataHost)), StringTable.pjp(3940)))
                ' LabelSeven is shown only when CompareDates returns a positive value for
                ' ConnectionConfig.djk against the expiry, and is hidden otherwise.
                If CompareDates(ConnectionConfig.djk, expiry) > 0 Then
                    SetControlVisible(GetLabelSeven(Me), True)
                Else
                    SetControlVisible(GetLabelSeven(Me), False)
                End If
            Else
                Dim dialog As New WelcomeDialog(StringTable.pjp(17876), StringTable.pjp(4044))
                ShowFormDialog(dialog)
            End If
            ' The spinner is hidden on both branches, ending the wait that HandleLinkClicked
            ' starts.
            SetControlVisible(GetLoadingCircleOne(Me), False)
            SetCircleSpinning(GetLoadingCircleOne(Me), False)
        End Sub

        ''' <summary>
        ''' Retries the account lookup. The spinner is started only when a new run actually begins,
        ''' so clicks during a run leave the current spinner alone.
        ''' </summary>
        Private Sub HandleLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
            SetWorkerReportsProgress(GetBackgroundWorker(Me), True)
            SetWorkerSupportsCancellation(GetBackgroundWorker(Me), True)
            If Not IsWorkerBusy(GetBackgroundWorker(Me)) Then
                SetControlVisible(GetLoadingCircleOne(Me), True)
                SetCircleSpinning(GetLoadingCircleOne(Me), True)
                StartWorkerAsync(GetBackgroundWorker(Me))
            End If
        End Sub

        ''' <summary>
        ''' Everything here runs on the UI thread, so the overlay panel and spinner are shown and
        ''' RefreshControl paints them before the blocking database calls.
        ''' </summary>
        Private Sub ShowStartPage(sender As Object, e As EventArgs) Handles BsShop9.Activated
            SetControlVisible(GetCustomPanel(Me), True)
            SetCircleSpinning(GetLoadingCircleTwo(Me), True)
            RefreshControl(Me)
            Dim connector As New DatabaseConnector(ConnectionKind.MySql)
            ProcessRequest(connector.MySqlStore, ConnectionConfig.djr)
            If CanReadSource(connector) Then
                _dataHost = EvaluateExpression(ConnectionConfig.djh, ReadSourceValue(connector))
                Dim expiry As DateTime = Nothing
                expiry = ToDateValue(FormatValue(ToDateTimeFromString(GetExpiryDate(_dataHost)), StringTable.pjp(3940)))
                ' Refuses when expiry plus 31 days would land after five years past djk. Example
                ' with the expiry 70 days short of that mark: 31 days passes here, 62 passes in
                ' OnRefreshClicked (8 days short), and 93 in OnSubmitClicked exceeds it by 23 and
                ' is refused.
                If CompareDates(expiry.AddDays(31), ConnectionConfig.djk.AddYears(5)) > 0 Then
                    Dim limitDialog As New WelcomeDialog(StringTable.pjp(17894), StringTable.pjp(4044))
                    ShowFormDialog(limitDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    ' Each early exit repeats the cleanup from the end of the method; a new exit
                    ' path must do the same or the overlay panel stays visible.
                    Exit Sub
                End If
                Dim token As String = ""
                token = CreateRandomToken()
                ' An empty token is CreateRandomToken's only failure signal, covering both an
                ' unreadable source and a record that does not match.
                If CompareStrings(token, "", False) = 0 Then
                    Dim failDialog As New WelcomeDialog(StringTable.pjp(17928), StringTable.pjp(4044))
                    ShowFormDialog(failDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    Exit Sub
                End If
                ' The token and three fixed values are written into page elements by id, then a
                ' member is invoked on the named form. Only the values for the pjp(18036) and
                ' pjp(18078) elements differ between the three menu handlers.
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17958)), token)
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17992)), StringTable.pjp(18016))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18036)), StringTable.pjp(18064))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18078)), StringTable.pjp(18096))
                Dim payForm As HtmlElement = CType(GetHtmlElementByKey(GetHtmlForms(GetWebDocument(GetBrowser(Me))), StringTable.pjp(18118)), HtmlElement)
                InvokeHtmlMember(payForm, StringTable.pjp(18142))
            End If
            CanAdvanceSource(connector)
            SetControlVisible(GetCustomPanel(Me), False)
            SetCircleSpinning(GetLoadingCircleTwo(Me), False)
            RefreshControl(Me)
        End Sub

        ''' <summary>
        ''' Runs its own query (djq rather than djr) on a fresh connector. The order number joins
        ''' the pjp(18158) prefix, djk formatted with pjp(18170), and a three-digit suffix from
        ''' NextOrderSuffix.
        ''' </summary>
        Private Function CreateRandomToken() As String
            Dim token As String
            Dim connector As New DatabaseConnector(ConnectionKind.MySql)
            ProcessRequest(connector.MySqlStore, ConnectionConfig.djq)
            If CanReadSource(connector) Then
                Dim orderNumber As String = CStr(ConcatThreeStrings(StringTable.pjp(18158), FormatValue(ConnectionConfig.djk, StringTable.pjp(18170)), NextOrderSuffix(100, 999).ToString()))
                Dim order As New OrderRecord()
                SetOrderNumber(order, orderNumber)
                SetDisplayName(order, ConnectionConfig.djj)
                SetAccountNumber(order, ConnectionConfig.djh)
                SetOrderStatus(order, StringTable.pjp(18202))
                ' The order number becomes the token only when AreEqual matches the built record
                ' against the value read from the source; every other outcome returns "".
                If AreEqual(order, ReadSourceValue(connector)) Then
                    token = orderNumber
                Else
                    token = ""
                End If
            Else
                token = ""
            End If
            Return token
        End Function

        ''' <summary>
        ''' Returns a value from minValue up to but not including maxValue, so (100, 999) yields 100
        ''' to 998. minValue must be below maxValue, since equal values make range zero and the Mod
        ''' throws.
        ''' </summary>
        Private Shared Function NextOrderSuffix(minValue As Integer, maxValue As Integer) As Integer
            Dim range As UInteger = CUInt(maxValue - minValue)
            ' limit is the largest multiple of range that fits in a UInteger; draws at or above it
            ' are repeated so every remainder is equally likely. With range 899, a draw of 5000
            ' gives 5000 Mod 899 = 505, returned as 605.
            Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod range)
            Dim bytes(3) As Byte
            Dim value As UInteger
            Using rng As New RNGCryptoServiceProvider()
                Do
                    rng.GetBytes(bytes)
                    value = BitConverter.ToUInt32(bytes, 0)
                Loop While value >= limit
            End Using
            Return CInt(minValue + (value Mod range))
        End Function

        ''' <summary>
        ''' Same flow as ShowStartPage, with a 62-day offset and different values for two page
        ''' elements.
        ''' </summary>
        Private Sub OnRefreshClicked(sender As Object, e As EventArgs) Handles BsShop10.Activated
            SetControlVisible(GetCustomPanel(Me), True)
            SetCircleSpinning(GetLoadingCircleTwo(Me), True)
            RefreshControl(Me)
            Dim connector As New DatabaseConnector(ConnectionKind.MySql)
            ProcessRequest(connector.MySqlStore, ConnectionConfig.djr)
            If CanReadSource(connector) Then
                _dataHost = EvaluateExpression(ConnectionConfig.djh, ReadSourceValue(connector))
                Dim expiry As DateTime = Nothing
                expiry = ToDateValue(FormatValue(ToDateTimeFromString(GetExpiryDate(_dataHost)), StringTable.pjp(3940)))
                ' Any expiry later than 62 days before the five-year mark after djk is refused.
                If CompareDates(expiry.AddDays(62), ConnectionConfig.djk.AddYears(5)) > 0 Then
                    Dim limitDialog As New WelcomeDialog(StringTable.pjp(17894), StringTable.pjp(4044))
                    ShowFormDialog(limitDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    Exit Sub
                End If
                Dim token As String = ""
                token = CreateRandomToken()
                If CompareStrings(token, "", False) = 0 Then
                    Dim failDialog As New WelcomeDialog(StringTable.pjp(17928), StringTable.pjp(4044))
                    ShowFormDialog(failDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    Exit Sub
                End If
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17958)), token)
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17992)), StringTable.pjp(18016))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18036)), StringTable.pjp(18212))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18078)), StringTable.pjp(18226))
                Dim payForm As HtmlElement = CType(GetHtmlElementByKey(GetHtmlForms(GetWebDocument(GetBrowser(Me))), StringTable.pjp(18118)), HtmlElement)
                InvokeHtmlMember(payForm, StringTable.pjp(18142))
            End If
            CanAdvanceSource(connector)
            SetControlVisible(GetCustomPanel(Me), False)
            SetCircleSpinning(GetLoadingCircleTwo(Me), False)
            RefreshControl(Me)
        End Sub

        ''' <summary>
        ''' Same flow as ShowStartPage, with a 93-day offset and different values for two page
        ''' elements.
        ''' </summary>
        Private Sub OnSubmitClicked(sender As Object, e As EventArgs) Handles BsShop11.Activated
            SetControlVisible(GetCustomPanel(Me), True)
            SetCircleSpinning(GetLoadingCircleTwo(Me), True)
            RefreshControl(Me)
            Dim connector As New DatabaseConnector(ConnectionKind.MySql)
            ProcessRequest(connector.MySqlStore, ConnectionConfig.djr)
            If CanReadSource(connector) Then
                _dataHost = EvaluateExpression(ConnectionConfig.djh, ReadSourceValue(connector))
                Dim expiry As DateTime = Nothing
                expiry = ToDateValue(FormatValue(ToDateTimeFromString(GetExpiryDate(_dataHost)), StringTable.pjp(3940)))
                ' Any expiry later than 93 days before the five-year mark is refused, the tightest
                ' limit of the three handlers.
                If CompareDates(expiry.AddDays(93), ConnectionConfig.djk.AddYears(5)) > 0 Then
                    Dim limitDialog As New WelcomeDialog(StringTable.pjp(17894), StringTable.pjp(4044))
                    ShowFormDialog(limitDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    Exit Sub
                End If
                Dim token As String = ""
                token = CreateRandomToken()
                If CompareStrings(token, "", False) = 0 Then
                    Dim failDialog As New WelcomeDialog(StringTable.pjp(17928), StringTable.pjp(4044))
                    ShowFormDialog(failDialog)
                    CanAdvanceSource(connector)
                    SetControlVisible(GetCustomPanel(Me), False)
                    SetCircleSpinning(GetLoadingCircleTwo(Me), False)
                    RefreshControl(Me)
                    Exit Sub
                End If
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17958)), token)
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(17992)), StringTable.pjp(18016))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18036)), StringTable.pjp(18248))
                SetHtmlElementText(GetHtmlElementById(GetWebDocument(GetBrowser(Me)), StringTable.pjp(18078)), StringTable.pjp(18262))
                Dim payForm As HtmlElement = CType(GetHtmlElementByKey(GetHtmlForms(GetWebDocument(GetBrowser(Me))), StringTable.pjp(18118)), HtmlElement)
                InvokeHtmlMember(payForm, StringTable.pjp(18142))
            End If
            ' Reached both when the read fails and after the form member is invoked, so the
            ' overlay is cleared on both of these paths.
            CanAdvanceSource(connector)
            SetControlVisible(GetCustomPanel(Me), False)
            SetCircleSpinning(GetLoadingCircleTwo(Me), False)
            RefreshControl(Me)
        End Sub

    End Class
End Namespace
