Namespace ShopBrowser
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowserForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _pendingResource IsNot Nothing Then
                _pendingResource.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _pendingResource As System.ComponentModel.IContainer
    Friend WithEvents _browser As System.Windows.Forms.WebBrowser
    Friend WithEvents _worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _leftPanel As System.Windows.Forms.Panel
    Friend WithEvents _infoLabel As System.Windows.Forms.Label
    Friend WithEvents _urlLabel As System.Windows.Forms.Label
    Friend WithEvents _linkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _loadingCircle As cz.LoadingCircle
    Friend WithEvents _leftSplitter As di.SplitterControl
    Friend WithEvents _middlePanel As System.Windows.Forms.Panel
    Friend WithEvents _rightSplitter As di.SplitterControl
    Friend WithEvents _rightPanel As System.Windows.Forms.Panel
    Friend WithEvents _commandLink As dw.CommandLink
    Friend WithEvents _bottomPanel As System.Windows.Forms.Panel
    Friend WithEvents _captionLabel As System.Windows.Forms.Label
    Friend WithEvents _detailLabel As System.Windows.Forms.Label
    Friend WithEvents _footerLabel As System.Windows.Forms.Label
    Friend WithEvents _shopNine As App.Panels.SplitView
    Friend WithEvents _shopSixteen As App.Panels.SplitView
    Friend WithEvents _shopFifteen As App.Panels.SplitView
    Friend WithEvents _shopFourteen As App.Panels.SplitView
    Friend WithEvents _shopThirteen As App.Panels.SplitView
    Friend WithEvents _shopTwelve As App.Panels.SplitView
    Friend WithEvents _shopEleven As App.Panels.SplitView
    Friend WithEvents _shopTen As App.Panels.SplitView
    Friend WithEvents _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _contentPanel As App.Panels2.DoubleBufferedPanel
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _secondLoadingCircle As cz.LoadingCircle
    Friend WithEvents _messageLabel As System.Windows.Forms.Label
    Friend WithEvents _errorLabel As System.Windows.Forms.Label
    Private _dataHost As Object = New App.Licensing.LicenseRecord()
End Class
End Namespace
