' A waiting panel that shows a progress indicator with optional percentage and a status line.
' Setting Running to True starts the indicator and shows the panel at once. Setting it to False
' starts a 500 ms timer instead, and the timer's tick stops the indicator and hides the panel, so
' hiding is delayed. A LoopCount of exactly 1 disables that timer and cancels a pending hide.
' CenterOnParent uses the object passed to SetBoundObject, so that call has to come first.
Imports System.Drawing.Drawing2D
Namespace ProgressDemo
''' <summary>
''' 等待窗体
''' </summary>
''' <remarks></remarks>
Friend Class ProgressPanel

    Private _titleText As String = "欢迎"
    Private _statusText As String
    Private _loopCount As Long
    Private _boundObject As Object
    Private mstop As Boolean

    ''' <summary>
    ''' 标题文字
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property TitleText As String
        Get
            Return Me._titleText
        End Get
        Set(value As String)
            Me._titleText = value
        End Set
    End Property
    ''' <summary>
    ''' 显示的文字
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property StatusText As String
        Get
            Return Me._statusText
        End Get
        Set(value As String)
            Me._statusText = value
            ' The new text goes to Label2 as soon as it is set. The getter returns the stored
            ' field, which is Nothing until the first assignment.
            Me.Label2.Text = Me._statusText
        End Set
    End Property
    ''' <summary>
    ''' 次数。为 1 时停止计时器
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property LoopCount As Long
        Get
            Return Me._loopCount
        End Get
        Set(value As Long)
            Me._loopCount = value
            ' Only the value 1 acts here: it disables Timer1, so a hide queued by Running = False
            ' never happens and the panel stays visible. Any other value is only stored.
            If Me._loopCount = 1 Then
                Me.Timer1.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' 显示百分比
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property ShowPercentage As Boolean
        Get
            Return Me.ProgressIndicator1.ShowPercentage
        End Get
        Set(value As Boolean)
            Me.ProgressIndicator1.ShowPercentage = value
        End Set
    End Property
    ''' <summary>
    ''' 百分比的值
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Percentage As Single
        Get
            Return Me.ProgressIndicator1.Percentage
        End Get
        Set(value As Single)
            Me.ProgressIndicator1.Percentage = value
        End Set
    End Property
    ''' <summary>
    ''' 设置是否运行动画
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overridable WriteOnly Property Running As Boolean
        Set(ByVal value As Boolean)
            If (value) Then
                Me.ProgressIndicator1.Start()
                Me.Visible = True
                ' This also cancels a delayed hide left pending by an earlier False.
                Me.Timer1.Enabled = False
            Else
                ' Hiding waits 500 ms. If Running is set to True within that window, the panel
                ' stays on screen.
                Me.Timer1.Interval = 500
                Me.Timer1.Enabled = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' 设置用于居中的对象
    ''' </summary>
    Public Sub SetBoundObject(ByVal obj As Object)
        Me._boundObject = obj
    End Sub

    ''' <summary>
    ''' 停止动画
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so that each False produces exactly one tick.
        Me.Timer1.Enabled = False
        Me.ProgressIndicator1.Stop()
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' 居中显示
    ''' </summary>
    Public Sub CenterOnParent()
        Try
            ' Width and Height are read late-bound from the bound object. For a bound width of 800
            ' and a panel width of 300, Left is 250. If no object was bound, or it lacks these
            ' members, the exception is swallowed and the position stays unchanged.
            Me.Left = CInt((Me._boundObject.Width - Me.Width) / 2)
            Me.Top = CInt((Me._boundObject.Height - Me.Height) / 2)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ProgressPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ProgressIndicator1.CircleColor = Color.FromArgb(255, 179, 47)
    End Sub

    ''' <summary>
    ''' 初始化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' 此调用是设计器所必需的。
        Me.InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.ProgressIndicator1.Stop()

    End Sub
    Private Sub ProgressPanel_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        Dim mypen As New Pen(Color.FromArgb(96, 155, 173), 1)
        ' One is subtracted from each size so the 1-pixel border's right and bottom edges fall
        ' inside the client area.
        Dim thisRect As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim lgBrush As New LinearGradientBrush(thisRect, Color.FromArgb(166, 197, 227), Color.FromArgb(245, 251, 251), LinearGradientMode.BackwardDiagonal)
        '方式一：简约纯色
        g.Clear(Color.FromArgb(250, 250, 250))
        g.CompositingMode = CompositingMode.SourceOver
        g.CompositingQuality = CompositingQuality.HighQuality

        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.PixelOffsetMode = PixelOffsetMode.HighSpeed
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        '方式二：浓淡渐变
        g.FillRectangle(lgBrush, thisRect)
        '画边框
        g.DrawRectangle(mypen, thisRect)

        g = Nothing
        ' The brush and pen are created on every paint, so they are disposed here. The Graphics
        ' object belongs to the event and is not disposed.
        lgBrush.Dispose()
        mypen.Dispose()

    End Sub

End Class
End Namespace
