' Shows a confirmation dialog with a given message and caption, and reports the choice through
' DialogResult. Clicking CommandLink1 gives OK. Every other way of closing gives No, because
' FormClosing rewrites any result that is not OK. Panel1 and Panel2 each paint a diagonal gradient
' with a one-pixel outline. Panel1 also draws the form's caption as title text and serves as a
' handle for dragging the window.
Namespace ExitDialogs
Friend Class ExitConfirmationForm
    Declare Function ReleaseCapture Lib "user32.dll" () As Boolean
    Declare Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' The message goes into Label1, and the caption becomes the form's Text, which Panel1_Paint
    ''' later draws as the title.
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal caption As String)
        InitializeComponent()
        Label1.Text = message
        Me.Text = caption
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim g As Graphics = e.Graphics
        Dim pen As Pen = New Pen(Color.FromArgb(96, 155, 173), 1)
        ' Only the width is reduced by one, which keeps the outline's right edge inside the panel.
        Dim rec As Rectangle = New Rectangle(0, 0, Panel1.Width - 1, Panel1.Height)
        Dim br As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rec, Color.FromArgb(166, 197, 227), Color.FromArgb(245, 251, 251), Drawing2D.LinearGradientMode.BackwardDiagonal)
        With g
            .Clear(Color.FromArgb(250, 250, 250))
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .FillRectangle(br, rec)
            .DrawRectangle(pen, rec)
        End With

        Dim br1 As SolidBrush = New SolidBrush(Color.Black)
        ' The title is drawn after the gradient fill so it sits on top, offset 2 pixels right and
        ' 8 pixels down from the panel's corner.
        Dim pt As PointF = New PointF(2, 8)
        With e.Graphics
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .DrawString(Me.Text, Me.Font, br1, pt)
        End With
        ' The pen and brushes are created on every paint, so they are disposed here to avoid
        ' piling up GDI+ objects on repeated repaints.
        br.Dispose()
        pen.Dispose()
        br1.Dispose()
    End Sub
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        Dim g As Graphics = e.Graphics
        Dim pen As Pen = New Pen(Color.FromArgb(96, 155, 173), 1)
        ' Both sizes are reduced by one so all four outline edges stay visible. For example, a
        ' 200x40 panel gets an outline spanning x 0 to 199 and y 0 to 39.
        Dim rec As Rectangle = New Rectangle(0, 0, Panel2.Width - 1, Panel2.Height - 1)
        Dim br As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rec, Color.FromArgb(166, 197, 227), Color.FromArgb(245, 251, 251), Drawing2D.LinearGradientMode.BackwardDiagonal)
        With g
            .Clear(Color.FromArgb(250, 250, 250))
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .FillRectangle(br, rec)
            .DrawRectangle(pen, rec)
        End With
        br.Dispose()
        pen.Dispose()
    End Sub

    Private Sub CommandLink1_Click(sender As Object, e As EventArgs) Handles CommandLink1.Click
        ' FormClosing leaves OK untouched, so this result survives the Close call.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CommandLink2_Click(sender As Object, e As EventArgs) Handles CommandLink2.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the window's close box and CommandLink2, and turns any result
    ''' other than OK into No, so callers only ever see OK or No.
    ''' </summary>
    Private Sub ExitConfirmationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub ExitConfirmationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts keyboard focus on the confirming link rather than the declining one.
        CommandLink1.Focus()
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        ' Dragging is skipped while the form is maximized, and only the left button starts it.
        If e.Button = System.Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            Call StartDrag()
        End If
    End Sub

    Private Sub StartDrag()
        ' The mouse capture the panel took on mouse-down is released first, so the message sent
        ' next to the form's own handle can take over the mouse and move the window.
        Call SkinControls.NativeMethods.ReleaseCapture()
        Call SkinControls.NativeMethods.SendMessage(Me.Handle, &HA1, 2, 0)
    End Sub
End Class
End Namespace
