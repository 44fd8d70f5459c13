' A Windows Forms user control that stores display and paging settings and paints a horizontal
' gradient strip across its top panel. Most properties keep a value in a backing field. Some also
' push the value at once onto a child control: Label1's color, font and text, and the height and
' visibility of Panel1 and Panel2. The gradient color setters call Refresh only when the color
' really changes. Refresh repaints Panel1 through PaintGradientBar, which reads the current top
' colors. A block of paging fields holds page state, and a Friend event lets code in the assembly
' observe page changes.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace ProgressDashboard
Partial Friend Class DashboardControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ProgressIndicator1 As ProgressControls.ProgressIndicator
    Friend WithEvents Panel5 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Several setters below write to Label1, Panel1 and Panel2, so those children must be set up
    ''' by InitializeComponent before any of these setters runs.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

#Region "属性"
    Dim _tableName As String = ""

    <System.ComponentModel.Description("表格名称."), ComponentModel.Category("BSProperty")>
    Public Property TableName As String
        Get
            Return _tableName
        End Get
        Set(value As String)
            _tableName = value

        End Set
    End Property

    Dim _pagingEnabled As Boolean = True
    <System.ComponentModel.Description("是否开启分页."), ComponentModel.Category("BSProperty")>
    Public Property PagingEnabled As Boolean
        Get
            Return _pagingEnabled
        End Get
        Set(value As Boolean)
            _pagingEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' With four arguments, Color.FromArgb takes alpha first, so this default line color is partly
    ''' transparent.
    ''' </summary>
    Dim _bottomLineColor As Color = Color.FromArgb(&HC8, &H60, &H9B, &HAD) '底部线条颜色

    <System.ComponentModel.Description("底部线条颜色."), ComponentModel.Category("BSProperty")>
    Public Property BottomLineColor As Color
        Get
            Return _bottomLineColor
        End Get
        Set(value As Color)
            _bottomLineColor = value
        End Set
    End Property

    Dim _topLineColor As Color = Color.FromArgb(&HC8, &H60, &H9B, &HAD) '顶部线条颜色

    ''' <summary>
    ''' PaintGradientBar uses this color for the border pen. The setter does not repaint, so a new
    ''' value shows up only on the next repaint.
    ''' </summary>
    <System.ComponentModel.Description("顶部线条颜色."), ComponentModel.Category("BSProperty")>
    Public Property TopLineColor As Color
        Get
            Return _topLineColor
        End Get
        Set(value As Color)
            _topLineColor = value
        End Set
    End Property

    '分页数
    Dim _pageCount As Long = 60000
    ''' <summary>
    ''' The paging size is a Long here, but _pageSize copies it with CInt once, when the control is
    ''' built. Later changes to this property do not reach _pageSize.
    ''' </summary>
    <System.ComponentModel.Description("分页数."), ComponentModel.Category("BSProperty")>
    Public Property PageCount As Long
        Get
            Return _pageCount
        End Get
        Set(value As Long)
            _pageCount = value
        End Set
    End Property

    Dim mForeColor As Color = Color.FromArgb(0, 0, 0) '显示字体颜色
    ''' <summary>
    ''' The getter returns the stored field, not Label1.ForeColor, so the two differ if Label1 is
    ''' changed directly.
    ''' </summary>
    <System.ComponentModel.Description("显示字体颜色."), ComponentModel.Category("BSProperty")>
    Public Property DisplayColor As Color
        Get
            Return mForeColor
        End Get
        Set(value As Color)
            mForeColor = value
            Label1.ForeColor = mForeColor
        End Set
    End Property

    Dim _displayFont As Font = New Font("宋体", 9) '显示字体
    <System.ComponentModel.Description("显示字体."), ComponentModel.Category("BSProperty")>
    Public Property DisplayFont As Font
        Get
            Return _displayFont
        End Get
        Set(value As Font)
            _displayFont = value
            Label1.Font = _displayFont
        End Set
    End Property

    '顶部显示的文字
    Dim _headerText As String = ""

    <System.ComponentModel.Description("顶部显示的文字."), ComponentModel.Category("BSProperty")>
    Public Property HeaderText As String
        Get
            Return _headerText
        End Get
        Set(value As String)
            ' The label is written only when the text differs. Setting "" on a new control leaves
            ' Label1.Text as it was.
            If _headerText <> value Then
                _headerText = value
                Label1.Text = _headerText
            End If
        End Set
    End Property

    Dim _bottomGradientHeight As Integer = 40 '底部渐变条的高度

    <System.ComponentModel.Description("底部渐变条的高度."), ComponentModel.Category("BSProperty")>
    Public Property BottomGradientHeight As Integer
        Get
            Return _bottomGradientHeight
        End Get
        Set(value As Integer)
            ' The change check is taken before the assignment so that it compares against the old
            ' height. With the default of 40, Panel2 keeps its own height until some other value
            ' is set.
            Dim booChanged As Boolean = _bottomGradientHeight <> value
            _bottomGradientHeight = value
            If booChanged Then
                Panel2.Height = _bottomGradientHeight
            End If
        End Set
    End Property

    '顶部渐变条的高度
    Dim _topGradientHeight As Integer = 30
    <System.ComponentModel.Description("顶部渐变条的高度."), ComponentModel.Category("BSProperty")>
    Public Property TopGradientHeight As Integer
        Get
            Return _topGradientHeight
        End Get
        Set(value As Integer)
            Dim booChanged As Boolean = _topGradientHeight <> value
            _topGradientHeight = value
            If booChanged Then
                Panel1.Height = _topGradientHeight
            End If
        End Set
    End Property

    Dim _topGradientLeftColor As Color = Color.FromArgb(&HBF, &HC5, &HCA) '顶部渐变条左边颜色
    <System.ComponentModel.Description("顶部渐变条左边颜色."), ComponentModel.Category("BSProperty")>
    Public Property TopGradientLeftColor As Color
        Get
            Return _topGradientLeftColor
        End Get
        Set(value As Color)
            ' Returning early on an unchanged color avoids a needless repaint. Refresh repaints
            ' the control and its children, which raises Panel1.Paint again.
            Dim booChanged As Boolean = _topGradientLeftColor <> value
            _topGradientLeftColor = value
            If booChanged = False Then Return
            Refresh()
        End Set
    End Property

    Dim _topGradientRightColor As Color = Color.FromArgb(&HF5, &HFB, &HFB) '顶部渐变条右边颜色
    <System.ComponentModel.Description("顶部渐变条右边颜色."), ComponentModel.Category("BSProperty")>
    Public Property TopGradientRightColor As Color
        Get
            Return _topGradientRightColor
        End Get
        Set(value As Color)
            Dim booChanged As Boolean = _topGradientRightColor <> value
            _topGradientRightColor = value
            If booChanged = False Then Return
            Refresh()
        End Set
    End Property

    Dim _bottomGradientLeftColor As Color = Color.FromArgb(&HBF, &HC5, &HCA) '底部渐变条左边颜色
    <System.ComponentModel.Description("底部渐变条左边颜色."), ComponentModel.Category("BSProperty")>
    Public Property BottomGradientLeftColor As Color
        Get
            Return _bottomGradientLeftColor
        End Get
        Set(value As Color)
            ' These bottom colors follow the same change-then-Refresh rule as the top gradient
            ' colors.
            Dim booChanged As Boolean = _bottomGradientLeftColor <> value
            _bottomGradientLeftColor = value
            If booChanged Then
                Refresh()
            End If
        End Set
    End Property

    Dim _bottomGradientRightColor As Color = Color.FromArgb(&HF5, &HFB, &HFB) '底部渐变条右边颜色
    <System.ComponentModel.Description("底部渐变条右边颜色."), ComponentModel.Category("BSProperty")>
    Public Property BottomGradientRightColor As Color
        Get
            Return _bottomGradientRightColor
        End Get
        Set(value As Color)
            Dim booChanged As Boolean = _bottomGradientRightColor <> value
            _bottomGradientRightColor = value
            If booChanged Then
                Refresh()
            End If
        End Set
    End Property

    Dim _showTopGradient As Boolean = True '是否显示顶部渐变条
    <System.ComponentModel.Description("是否显示顶部渐变条."), ComponentModel.Category("BSProperty")>
    Public Property ShowTopGradient As Boolean
        Get
            Return _showTopGradient
        End Get
        Set(value As Boolean)
            Dim booChanged As Boolean = _showTopGradient <> value
            _showTopGradient = value
            ' As with the heights, visibility is pushed to the panel only on a real change.
            If booChanged Then Panel1.Visible = _showTopGradient
        End Set
    End Property

    Dim _showBottomGradient As Boolean = True '是否显示底部渐变条
    <System.ComponentModel.Description("是否显示底部渐变条."), ComponentModel.Category("BSProperty")>
    Public Property ShowBottomGradient As Boolean
        Get
            Return _showBottomGradient
        End Get
        Set(value As Boolean)
            Dim booChanged As Boolean = _showBottomGradient <> value
            _showBottomGradient = value
            If booChanged Then Panel2.Visible = _showBottomGradient
        End Set
    End Property
#End Region

#Region "方法"
    ''' <summary>
    ''' Runs on every Panel1 paint. A new brush and pen are built each time from the current top
    ''' colors, so color changes show up without any cached state.
    ''' </summary>
    Private Sub PaintGradientBar(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim pE = New Pen(_topLineColor, 1)
        ' Width is reduced by one so the border's right edge lands on the last visible column. For
        ' a 200x30 panel, r is (0,0,199,30). A panel 1 pixel wide gives zero width, and
        ' LinearGradientBrush throws on a zero-width rectangle.
        Dim r As Rectangle = New Rectangle(0, 0, Panel1.Width - 1, Panel1.Height)
        Dim lg As LinearGradientBrush = New LinearGradientBrush(r, TopGradientLeftColor, TopGradientRightColor, LinearGradientMode.Horizontal)

        Dim g As Drawing.Graphics = e.Graphics
        ' The near-white clear gives a fixed background before the gradient and border are drawn
        ' over it.
        g.Clear(Color.FromArgb(250, 250, 250))

        ' These quality settings affect only this Graphics, for this one paint call.
        g.CompositingMode = CompositingMode.SourceOver
        g.CompositingQuality = CompositingQuality.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.PixelOffsetMode = PixelOffsetMode.HighSpeed
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        g.FillRectangle(lg, r)
        g.DrawRectangle(pE, r)
        ' This only drops the local reference. The Graphics belongs to the paint event and is not
        ' disposed here.
        g = Nothing

        ' The brush and pen are created on every paint, so they are disposed here each time to
        ' release their GDI+ handles.
        lg.Dispose()
        pE.Dispose()
    End Sub

    Dim _itemCount As Integer = 0
    ''' <summary>
    ''' Page numbering starts at 1. _totalPages stays 0 until something computes it.
    ''' </summary>
    Dim _pageIndex As Integer = 1
    Dim _totalPages As Integer = 0
    ''' <summary>
    ''' Field initializers run in declaration order, so _pageCount already holds 60000 when this
    ''' line reads PageCount. A value above Integer.MaxValue would overflow CInt.
    ''' </summary>
    Dim _pageSize As Integer = CInt(PageCount)
    Dim _selectClause As String = ""
    Dim _displayColumns As String = ""
    Dim _whereClause As String = ""
    Dim _keyField As String = ""
    ''' <summary>
    ''' Sorting starts as ascending.
    ''' </summary>
    Dim _sortOrder As DisplayModel = DisplayModel.Ascending
    Dim _autoNumber As Boolean = False

#End Region

#Region "自动分页控件"

    ''' <summary>
    ''' Being Friend, this event can be handled only from code in the same assembly. Handlers must
    ''' match the DeferredAction delegate signature.
    ''' </summary>
    Friend Event pagevaluechanged As DeferredAction

#End Region
End Class
End Namespace
