Namespace ShopBrowser
Partial Class BrowserForm
    Inherits System.Windows.Forms.Form

    ' The licence panel on the left (account, expiry, refresh link), the renewal tiles in the
    ' middle over the payment page, the order button on the right and a busy panel over all.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LoadingCircle1 = New cz.LoadingCircle()
        Me.MtSplitter1 = New di.SplitterControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MtSplitter2 = New di.SplitterControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CommandLink2 = New dw.CommandLink()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.MyPanel1 = New App.Panels2.DoubleBufferedPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LoadingCircle2 = New cz.LoadingCircle()
        Me.BsShop9 = New App.Panels.SplitView()
        Me.BsShop10 = New App.Panels.SplitView()
        Me.BsShop11 = New App.Panels.SplitView()
        Me.BsShop12 = New App.Panels.SplitView()
        Me.BsShop13 = New App.Panels.SplitView()
        Me.BsShop14 = New App.Panels.SplitView()
        Me.BsShop15 = New App.Panels.SplitView()
        Me.BsShop16 = New App.Panels.SplitView()
        Me.SuspendLayout()
        Me.Label1.SetBounds(10, 10, 180, 24)
        Me.Label2.SetBounds(10, 40, 180, 24)
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.SetBounds(10, 70, 180, 24)
        Me.Label7.Visible = False
        Me.LinkLabel1.SetBounds(10, 100, 180, 24)
        Me.LinkLabel1.Text = "刷新"
        Me.LoadingCircle1.SetBounds(10, 130, 40, 40)
        Me.LoadingCircle1.Visible = False
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label7, Me.LinkLabel1, Me.LoadingCircle1})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Width = 200
        Me.MtSplitter1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CommandLink2.SetBounds(10, 10, 160, 40)
        Me.Panel3.Controls.Add(Me.CommandLink2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Width = 180
        Me.MtSplitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.SetBounds(10, 5, 150, 20)
        Me.Label4.SetBounds(170, 5, 150, 20)
        Me.Label5.SetBounds(330, 5, 150, 20)
        Me.Label8.SetBounds(490, 5, 150, 20)
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label4, Me.Label5, Me.Label8})
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Height = 30
        Dim tiles As App.Panels.SplitView() = {Me.BsShop9, Me.BsShop10, Me.BsShop11, Me.BsShop12, Me.BsShop13, Me.BsShop14, Me.BsShop15, Me.BsShop16}
        For index As Integer = 0 To tiles.Length - 1
            tiles(index).SetBounds(10 + (index Mod 4) * 130, 10 + (index \ 4) * 90, 120, 80)
            Me.Panel2.Controls.Add(tiles(index))
        Next
        Me.BsShop9.Title = "31天"
        Me.BsShop10.Title = "62天"
        Me.BsShop11.Title = "93天"
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WebBrowser1.Height = 150
        Me.Panel2.Controls.Add(Me.WebBrowser1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoadingCircle2.SetBounds(80, 20, 40, 40)
        Me.Label6.SetBounds(10, 70, 180, 24)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MyPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.LoadingCircle2, Me.Label6})
        Me.MyPanel1.SetBounds(300, 180, 200, 100)
        Me.MyPanel1.Visible = False
        Me.ClientSize = New System.Drawing.Size(940, 520)
        Me.Controls.Add(Me.MyPanel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.MtSplitter2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
