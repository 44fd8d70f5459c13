' Gives a borderless form a custom look and lets the user drag it by its top panel. A left mouse
' press on Panel1 hands the drag to Windows through the native calls in StartDrag. The form's
' Paint handler fills everything below the panel with a diagonal gradient. The panel's own Paint
' handler draws the same gradient as a title bar and writes the form's Text on it. Clicking
' PngButton1 closes the form.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Namespace App.Ui
Partial Class GradientPanelForm

    Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Boolean
    Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hwnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Integer

    '使用无边框后，窗体无法移动，通过一下代码可以实现窗体移动
    Private Sub Panel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ' Dragging starts only for the left button and only when the form is not maximized, so a
        ' maximized form stays where it is.
        If e.Button = System.Windows.Forms.MouseButtons.Left And Not (Me.WindowState = FormWindowState.Maximized) Then
            Call StartDrag()
        End If
    End Sub
    Private Sub StartDrag()
        '调用系统的API组建使窗体可以移动
        SkinControls.NativeMethods.ReleaseCapture()
        ' ReleaseCapture first frees the mouse capture the panel took on mouse down. Sending
        ' WM_NCLBUTTONDOWN with the HTCAPTION hit test then makes Windows treat the press as a
        ' click on a caption and run its own move loop.
        SkinControls.NativeMethods.SendMessage(Me.Handle, &HA1, 2, 0)
    End Sub
    '以下为窗体的相关设置
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        '获取画布
        Dim g As Graphics = e.Graphics
        '创建画笔
        Dim p As New Pen(Color.FromArgb(96, 155, 173), 1)
        ' With a 400x300 form and a 30-pixel panel, the rectangle is (0, 30, 399, 269).
        ' DrawRectangle covers width+1 by height+1 pixels, so the border ends on the last column
        ' (399) and last row (299).
        Dim lrect As New Rectangle(0, Me.Panel1.Height, Me.Width - 1, Me.Height - Me.Panel1.Height - 1)
        '创建渐变图像
        '新建线性颜色渐变画刷，startColor为渐变起始颜色，endColor为终止颜色，linearGradientMode为颜色渐变方式
        Dim b As New Drawing2D.LinearGradientBrush(lrect, Color.FromArgb(166, 197, 227), Color.FromArgb(245, 251, 251), LinearGradientMode.BackwardDiagonal)
        With g
            ' Clearing first repaints the whole surface, including the area above the gradient
            ' rectangle.
            .Clear(Color.FromArgb(250, 250, 250))
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            '高品质
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            '消除锯齿
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            '指定填充的颜色渐变模式
            .FillRectangle(b, lrect)
            .DrawRectangle(p, lrect)
        End With
        ' The brush and pen are created on every paint, so they are disposed here to release their
        ' GDI+ handles.
        b.Dispose()
        p.Dispose()

    End Sub
    Private Sub Panel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim g As Graphics = e.Graphics
        '创建画笔
        Dim p As New Pen(Color.FromArgb(96, 155, 173), 1)
        ' The height is not reduced by one, so the bottom edge of the border falls just outside
        ' the panel and is clipped.
        Dim lrect As New Rectangle(0, 0, Me.Panel1.Width - 1, Me.Panel1.Height)
        '创建渐变图像
        '新建线性颜色渐变画刷，startColor为渐变起始颜色，endColor为终止颜色，linearGradientMode为颜色渐变方式
        Dim b As New Drawing2D.LinearGradientBrush(lrect, Color.FromArgb(166, 197, 227), Color.FromArgb(245, 251, 251), LinearGradientMode.BackwardDiagonal)
        With g
            .Clear(Color.FromArgb(250, 250, 250))
            '指定填充的颜色渐变模式
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .FillRectangle(b, lrect)
            .DrawRectangle(p, lrect)
        End With
        Dim bru As New SolidBrush(Color.Black)
        ' The title is drawn in black at a fixed 5,8 offset, using the form's Font rather than the
        ' panel's.
        Dim pointt As New PointF(5, 8)
        With e.Graphics
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .DrawString(Me.Text, Me.Font, bru, pointt)
        End With
        b.Dispose()
        p.Dispose()
        bru.Dispose()

    End Sub
    Private Sub PngButton1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PngButton1.MouseClick
        Me.Close()
    End Sub
    '当窗体加载时
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Movable = False
    End Sub
End Class
End Namespace
