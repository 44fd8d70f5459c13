Namespace ShopBrowser
Partial Class BrowserForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LoadingCircle1 As cz.LoadingCircle
    Friend WithEvents MtSplitter1 As di.SplitterControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MtSplitter2 As di.SplitterControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CommandLink2 As dw.CommandLink
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BsShop9 As App.Panels.SplitView
    Friend WithEvents BsShop16 As App.Panels.SplitView
    Friend WithEvents BsShop15 As App.Panels.SplitView
    Friend WithEvents BsShop14 As App.Panels.SplitView
    Friend WithEvents BsShop13 As App.Panels.SplitView
    Friend WithEvents BsShop12 As App.Panels.SplitView
    Friend WithEvents BsShop11 As App.Panels.SplitView
    Friend WithEvents BsShop10 As App.Panels.SplitView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MyPanel1 As App.Panels2.DoubleBufferedPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LoadingCircle2 As cz.LoadingCircle
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
End Namespace
