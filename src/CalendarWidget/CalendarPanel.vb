' Draws a date card control. Panel1 is filled with the accent color and outlined in it. Panel2
' shows a month caption, today's day number and weekday name, each centered using its own measured
' size. Panel3 shows whatever image is assigned through BackPicture. The properties feed the
' label, the image and the color that Panel1 reads when it paints, and resizing Panel2 repaints
' the control so the centered text follows the new size.
Namespace CalendarWidget
Partial Class CalendarPanel
    ''' <summary>
    ''' Default accent color, used for both the fill and the outline of Panel1.
    ''' </summary>
    Dim OwendColor As Color = Color.FromArgb(80, 200, 200)
    Dim ownedimg As Object

    Sub New()
        InitializeComponent()
    End Sub

    <System.ComponentModel.Description("图标.")> <System.ComponentModel.Category("BSProperty")> Public Property BackPicture() As Image
        Get
            Return ownedimg
        End Get
        Set(ByVal value As Image)
            ownedimg = value
            ' Setting Nothing clears the panel's background image.
            Panel3.BackgroundImage = ownedimg
        End Set
    End Property
    <System.ComponentModel.Category("BSProperty"), _
        System.ComponentModel.Description("文本说明.")> Public Property AccentColor() As Color
        Get
            Return OwendColor
        End Get
        Set(ByVal value As Color)
            ' Only stores the color, so the new color shows at Panel1's next paint.
            OwendColor = value
        End Set
    End Property
    <System.ComponentModel.Category("BSProperty"), _
        System.ComponentModel.Description("文本说明.")> Public Property HeaderText() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            ' The label itself holds the text, so no separate field is kept.
            Label1.Text = value
        End Set
    End Property
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim g As Graphics
        g = e.Graphics

        Dim oPen As Pen
        oPen = New Pen(OwendColor, 1)

        Dim rec As Rectangle
        ' Width and height are one less than the panel so the outline's right and bottom edges
        ' fall on the last visible pixels, e.g. a 100x40 panel gives a 99x39 rectangle.
        rec = New Rectangle(0, 0, Panel1.Width - 1, Panel1.Height - 1)

        Dim br As System.Drawing.Drawing2D.LinearGradientBrush
        ' Both stops use the same color, so the brush paints a uniform fill whatever the gradient
        ' mode.
        br = New System.Drawing.Drawing2D.LinearGradientBrush(rec, OwendColor, OwendColor, System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal)

        With g
            ' Clearing first removes whatever was drawn earlier, because the fill alone covers
            ' only the shrunken rectangle.
            .Clear(Color.FromArgb(250, 250, 250))
            .CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .FillRectangle(br, rec)
            .DrawRectangle(oPen, rec)
        End With

        ' The brush and pen are created on every paint, so they are disposed here.
        br.Dispose()
        oPen.Dispose()
    End Sub
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        Dim gfx = e.Graphics

        Try
            ' Each text block has its own Try with an empty Catch, so an error in one block skips
            ' only that text. The caption is centered across Panel2's width, 5 px from the top,
            ' e.g. width 200 and text 120 wide gives x = 40.
            Dim LirunSize = gfx.MeasureString(MonthCaption(), New Font("微软雅黑", 18, FontStyle.Bold))
            Dim xlirun As Single = Panel2.Width / 2.0F - LirunSize.Width / 2.0F
            Dim ylirun As Single = 5
            Dim InfoFormat1 As StringFormat = New StringFormat
            InfoFormat1.Alignment = StringAlignment.Center
            InfoFormat1.LineAlignment = StringAlignment.Center
            Dim rc As RectangleF = New RectangleF(xlirun, ylirun, LirunSize.Width, LirunSize.Height)
            Using textBrush As SolidBrush = New SolidBrush(Color.Black)
                gfx.DrawString(MonthCaption(), New Font("微软雅黑", 18, FontStyle.Bold), textBrush, rc, InfoFormat1)
            End Using
        Catch ex As Exception
        End Try

        Try
            Dim d = gfx.MeasureString(Now.Day.ToString(), New Font("微软雅黑", 40, FontStyle.Bold))
            ' Horizontal centering uses the whole control's Width, not Panel2's, while vertical
            ' centering uses Panel2's height.
            Dim x As Single = Width / 2.0F - d.Width / 2.0F
            Dim y As Single = Panel2.Height / 2.0F - d.Height / 2.0F
            Dim InfoFormat1 As StringFormat = New StringFormat
            InfoFormat1.Alignment = StringAlignment.Center
            InfoFormat1.LineAlignment = StringAlignment.Center
            Dim rc As RectangleF = New RectangleF(x, y, d.Width, d.Height)
            Using textBrush As SolidBrush = New SolidBrush(Color.Black)
                gfx.DrawString(Now.Day.ToString(), New Font("微软雅黑", 40, FontStyle.Bold), textBrush, rc, InfoFormat1)
            End Using
        Catch ex As Exception
        End Try

        Try
            ' DayOfWeek.ToString yields the enum name, such as "Monday".
            Dim LirunSize = gfx.MeasureString(Now.DayOfWeek.ToString(), New Font("微软雅黑", 15, FontStyle.Bold))
            Dim xlirun As Single = Width / 2.0F - LirunSize.Width / 2.0F
            ' Places the weekday 10 px above Panel2's bottom edge.
            Dim ylirun As Single = Panel2.Height - LirunSize.Height - 10
            Dim InfoFormat1 As StringFormat = New StringFormat
            InfoFormat1.Alignment = StringAlignment.Center
            InfoFormat1.LineAlignment = StringAlignment.Center
            Dim rc As RectangleF = New RectangleF(xlirun, ylirun, LirunSize.Width, LirunSize.Height)
            Using textBrush As SolidBrush = New SolidBrush(Color.Black)
                gfx.DrawString(Now.DayOfWeek.ToString(), New Font("微软雅黑", 15, FontStyle.Bold), textBrush, rc, InfoFormat1)
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Private Function MonthCaption() As String
        Dim s As String
        Dim x = Now
        ' Picks a fixed caption for the current month. Case Else repeats the January text as a
        ' fallback.
        Select Case x.Month
            Case 1
                s = "新的一月"
            Case 2
                s = "二月乍暖"
            Case 3
                s = "三春气象"
            Case 4
                s = "四月芳菲"
            Case 5
                s = "五月榴花照眼明"
            Case 6
                s = "六月荷花分外香"
            Case 7
                s = "七月凉意渐起"
            Case 8
                s = "八月斩人斑白"
            Case 9
                s = "九月菊花佳"
            Case 10
                s = "十月金风玉露相逢"
            Case 11
                s = "十一月一场雪啦"
            Case 12
                s = "迎春花下冰雪筑"
            Case Else
                s = "新的一月"
        End Select
        Return s

    End Function
    Private Sub Panel2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.Resize
        ' Refresh repaints the whole control at once, because every text position depends on
        ' Panel2's size.
        Refresh()
    End Sub
End Class
End Namespace
