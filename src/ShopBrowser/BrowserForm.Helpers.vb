' Apart from AreEqual and GetSharedService, each step forwards to one member of the form's
' browser, worker or controls, or of the database and licence objects, adding at most a Nothing
' check. The HTML steps pass Nothing on instead of throwing. So the chain GetWebDocument,
' GetHtmlForms, GetHtmlElementByKey, InvokeHtmlMember does nothing while no page is loaded.
' AreEqual carries logic of its own: it inserts the order that SetOrderNumber, SetDisplayName,
' SetAccountNumber and SetOrderStatus filled, then counts it back on the same connection.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports ba

Namespace ShopBrowser
    ' The small steps the purchase handlers call: the page, the worker, the account server, the
    ' licence and order values and the controls.
    Partial Friend Class BrowserForm

        Private Function GetBrowser(ByVal form As BrowserForm) As WebBrowser
            Return form.WebBrowser1
        End Function
        Private Function GetWebDocument(ByVal browser As WebBrowser) As HtmlDocument
            Return browser.Document
        End Function
        ''' <summary>The payment page: it is not in the sources, so the page stays empty.</summary>
        Private Function GetSharedService() As String
            Return ""
        End Function
        Private Sub WriteToHtmlDocument(ByVal document As HtmlDocument, ByVal html As String)
            ' Browser.Document is Nothing while the browser has no document, and the write is then
            ' skipped.
            If document IsNot Nothing Then document.Write(html)
        End Sub
        Private Function GetHtmlElementById(ByVal document As HtmlDocument, ByVal id As String) As HtmlElement
            ' Nothing comes back both for a missing document and for an id the page does not have,
            ' so callers test one case.
            Return If(document Is Nothing, Nothing, document.GetElementById(id))
        End Function
        Private Sub SetHtmlElementText(ByVal element As HtmlElement, ByVal text As String)
            ' This sets the value attribute, which is what an input field shows, rather than the
            ' element's inner text. A missing element is skipped.
            If element IsNot Nothing Then element.SetAttribute("value", text)
        End Sub
        Private Function GetHtmlForms(ByVal document As HtmlDocument) As HtmlElementCollection
            Return If(document Is Nothing, Nothing, document.Forms)
        End Function
        Private Function GetHtmlElementByKey(ByVal forms As HtmlElementCollection, ByVal name As String) As HtmlElement
            ' forms(name) looks the form up by its name or id. A missing collection or form gives
            ' Nothing, which InvokeHtmlMember then skips.
            Return If(forms Is Nothing, Nothing, forms(name))
        End Function
        Private Sub InvokeHtmlMember(ByVal element As HtmlElement, ByVal name As String)
            ' Calls the named DOM method on the element, for example submit on a form.
            If element IsNot Nothing Then element.InvokeMember(name)
        End Sub

        Private Function GetBackgroundWorker(ByVal form As BrowserForm) As BackgroundWorker
            Return form.BackgroundWorker1
        End Function
        ''' <summary>
        ''' Set this before the work starts. BackgroundWorker throws InvalidOperationException from
        ''' ReportProgress while WorkerReportsProgress is False.
        ''' </summary>
        Private Sub SetWorkerReportsProgress(ByVal worker As BackgroundWorker, ByVal value As Boolean)
            worker.WorkerReportsProgress = value
        End Sub
        ''' <summary>
        ''' Without this, CancelAsync throws InvalidOperationException.
        ''' </summary>
        Private Sub SetWorkerSupportsCancellation(ByVal worker As BackgroundWorker, ByVal value As Boolean)
            worker.WorkerSupportsCancellation = value
        End Sub
        Private Function IsWorkerBusy(ByVal worker As BackgroundWorker) As Boolean
            Return worker.IsBusy
        End Function
        ''' <summary>
        ''' RunWorkerAsync throws InvalidOperationException while the worker is already running, so
        ''' callers check IsWorkerBusy first.
        ''' </summary>
        Private Sub StartWorkerAsync(ByVal worker As BackgroundWorker)
            worker.RunWorkerAsync()
        End Sub

        Private Sub ProcessRequest(ByVal store As DataAccess.MySql.MySqlConnector, ByVal settings As App.Config.ConfigLoader)
            store.LoadConnectionSettings(settings)
        End Sub
        Private Function CanReadSource(ByVal connector As Data.DatabaseConnector) As Boolean
            Return connector.TryConnectSql()
        End Function
        Private Function ReadSourceValue(ByVal connector As Data.DatabaseConnector) As MySqlConnection
            Return connector.GetMySqlConnection()
        End Function
        Private Function CanAdvanceSource(ByVal connector As Data.DatabaseConnector) As Boolean
            Return connector.CheckConnectionState()
        End Function
        ''' <summary>The licence row of the account.</summary>
        Private Function EvaluateExpression(ByVal account As String, ByVal connection As MySqlConnection) As App.Licensing.LicenseRecord
            ' The record comes back typed, but GetAccountNumber and GetExpiryDate take it as
            ' Object and cast it back.
            Return ad.ConnectionConfig.LoadDataSet(account, connection)
        End Function
        ''' <summary>Writes the order row and reads it back: True when the server holds it as written.</summary>
        Private Function AreEqual(ByVal order As OrderRecord, ByVal connection As MySqlConnection) As Boolean
            ' The connection must already be open, because MySqlCommand throws rather than opening
            ' it. Fields the Set steps left alone go in as the empty strings OrderRecord starts
            ' with.
            Using insert As New MySqlCommand("insert into dingdan (dingdanhao, xingming, zhanghao, zhuangtai) values (@number, @name, @account, @status)", connection)
                insert.Parameters.AddWithValue("@number", order.OrderNumber)
                insert.Parameters.AddWithValue("@name", order.DisplayName)
                insert.Parameters.AddWithValue("@account", order.AccountNumber)
                insert.Parameters.AddWithValue("@status", order.Status)
                insert.ExecuteNonQuery()
            End Using
            Using check As New MySqlCommand("select count(*) from dingdan where dingdanhao = @number and zhanghao = @account", connection)
                check.Parameters.AddWithValue("@number", order.OrderNumber)
                check.Parameters.AddWithValue("@account", order.AccountNumber)
                ' True only for exactly one matching row. Suppose the table already held this
                ' number for this account and accepts a second row. The count is then 2 and the
                ' result False, even though the insert ran.
                Return CInt(check.ExecuteScalar()) = 1
            End Using
        End Function

        Private Function GetAccountNumber(ByVal licence As Object) As String
            ' DirectCast throws InvalidCastException for anything but a LicenseRecord. Nothing
            ' gets through the cast but throws NullReferenceException on the field read.
            Return DirectCast(licence, App.Licensing.LicenseRecord).ZhangHao
        End Function
        Private Function GetExpiryDate(ByVal licence As Object) As String
            Return DirectCast(licence, App.Licensing.LicenseRecord).ExpiryDate
        End Function
        Private Function CompareStrings(ByVal first As String, ByVal second As String, ByVal ignoreCase As Boolean) As Integer
            ' The result is below 0, 0 or above 0. With ignoreCase True, "abc" and "ABC" give 0.
            Return String.Compare(first, second, ignoreCase)
        End Function
        Private Function FormatValue(ByVal value As Object, ByVal pattern As String) As String
            ' VB's Format applies the pattern to the value, for example Format(5, "000") gives
            ' "005".
            Return Format(value, pattern)
        End Function
        Private Function ToDateTimeFromString(ByVal text As String) As DateTime
            ' CDate parses with the current culture and throws InvalidCastException on text it
            ' cannot read. Date and DateTime are the same type, so this and ToDateValue behave
            ' alike.
            Return CDate(text)
        End Function
        Private Function ToDateValue(ByVal text As String) As Date
            Return CDate(text)
        End Function
        Private Function CompareDates(ByVal first As Date, ByVal second As Date) As Integer
            ' Below 0 when first is earlier, 0 when equal, above 0 when later.
            Return Date.Compare(first, second)
        End Function
        Private Function ConcatThreeStrings(ByVal first As String, ByVal second As String, ByVal third As String) As String
            Return first & second & third
        End Function
        Private Sub SetOrderNumber(ByVal order As OrderRecord, ByVal value As String)
            order.OrderNumber = value
        End Sub
        Private Sub SetDisplayName(ByVal order As OrderRecord, ByVal value As String)
            order.DisplayName = value
        End Sub
        Private Sub SetAccountNumber(ByVal order As OrderRecord, ByVal value As String)
            order.AccountNumber = value
        End Sub
        Private Sub SetOrderStatus(ByVal order As OrderRecord, ByVal value As String)
            order.Status = value
        End Sub

        Private Sub SetLabelText(ByVal label As Label, ByVal text As String)
            label.Text = text
        End Sub
        Private Function GetLabelTwo(ByVal form As BrowserForm) As Label
            Return form.Label2
        End Function
        Private Function GetLabelSeven(ByVal form As BrowserForm) As Label
            Return form.Label7
        End Function
        Private Sub SetControlVisible(ByVal target As Control, ByVal visible As Boolean)
            target.Visible = visible
        End Sub
        Private Function GetLoadingCircleOne(ByVal form As BrowserForm) As cz.LoadingCircle
            Return form.LoadingCircle1
        End Function
        Private Function GetLoadingCircleTwo(ByVal form As BrowserForm) As cz.LoadingCircle
            Return form.LoadingCircle2
        End Function
        Private Sub SetCircleSpinning(ByVal circle As cz.LoadingCircle, ByVal spinning As Boolean)
            ' Active starts or stops the spinner's timer, so the circle turns only while it is
            ' True.
            circle.Active = spinning
        End Sub
        Private Function GetCustomPanel(ByVal form As BrowserForm) As Control
            Return form.MyPanel1
        End Function
        Private Sub RefreshControl(ByVal target As Control)
            ' Refresh repaints at once instead of waiting for the message loop, so the change
            ' shows even while this thread stays busy.
            target.Refresh()
        End Sub
        Private Sub ShowFormDialog(ByVal dialog As Form)
            ' ShowDialog blocks this call until the dialog closes.
            dialog.ShowDialog()
        End Sub
    End Class
End Namespace
