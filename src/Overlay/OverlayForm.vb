' Draws a soft shadow around a skinned form by placing a borderless, layered window 5 pixels
' larger on each side behind it and painting that window from a bitmap through
' UpdateLayeredWindow. The constructor copies the target's position, size, topmost state and
' caption details, then subscribes to its LocationChanged, SizeChanged and VisibleChanged events
' so the overlay follows it. Resizing triggers a fresh render, while moving only shifts the
' window. For a form at (100, 200) sized 400 by 300, the overlay sits at (95, 195) and is 410 by
' 310.
Namespace Overlay
    Partial Friend Class OverlayForm

        Private shadowedForm As SkinControls.SkinnedForm

        Public Sub New(ByVal shadowedForm As SkinControls.SkinnedForm)
            Me.shadowedForm = shadowedForm
            InitializeComponent()
            Me.TopMost = shadowedForm.TopMost
            ' Brings the shadowed form to the front so it stays above its overlay.
            shadowedForm.BringToFront()
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Location = New System.Drawing.Point(shadowedForm.Location.X - 5, shadowedForm.Location.Y - 5)
            Me.Icon = shadowedForm.Icon
            Me.ShowIcon = shadowedForm.ShowIcon
            Me.Width = shadowedForm.Width + 10
            Me.Height = shadowedForm.Height + 10
            Me.Text = shadowedForm.Text
            ' These handlers keep the overlay tied to the shadowed form for its whole life, and
            ' nothing here removes them.
            AddHandler shadowedForm.LocationChanged, New EventHandler(AddressOf formLocationChanged)
            AddHandler shadowedForm.SizeChanged, New EventHandler(AddressOf formSizeChanged)
            AddHandler shadowedForm.VisibleChanged, New EventHandler(AddressOf formVisibleChanged)
            ' Reading Me.Handle here creates the window with the layered bit from CreateParams,
            ' which UpdateLayeredWindow needs.
            RenderShadow()
            makeClickThrough()
        End Sub

        Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
            Get
                Dim oCp As CreateParams
                oCp = MyBase.CreateParams
                ' The layered bit must be present when the window is created, before any render
                ' runs.
                oCp.ExStyle = oCp.ExStyle Or &H80000 '分层窗口
                Return oCp
            End Get
        End Property

        Private Sub formLocationChanged(sender As Object, e As EventArgs)
            Me.Location = New System.Drawing.Point(shadowedForm.Left - 5, shadowedForm.Top - 5)
        End Sub

        Private Sub formSizeChanged(sender As Object, e As EventArgs)
            ' The size is set before RenderShadow because that method reads Me.Width, Me.Height
            ' and ClientRectangle, which must match the new bitmap size.
            Me.Width = shadowedForm.Width + 10
            Me.Height = shadowedForm.Height + 10
            RenderShadow()
        End Sub

        Private Sub formVisibleChanged(sender As Object, e As EventArgs)
            Me.Visible = shadowedForm.Visible
        End Sub

        Private Sub makeClickThrough()
            Dim exstyle As Integer = y.NativeMethods.GetWindowLong(Me.Handle, -20)
            ' The value written is fixed, so the value just read has no effect and only these two
            ' bits remain in the extended style at index -20.
            y.NativeMethods.SetWindowLong(Me.Handle, -20, &H20 Or &H80000)
        End Sub

        Public Sub RenderShadow() '渲染窗体
            Dim bm As Bitmap
            Dim rt As Rectangle
            Dim g As Graphics
            Dim hdcBitmap, Bits, oldBits, screenDc As IntPtr
            Dim wrongFormat As Boolean
            Dim psize As y.NativeMethods.NativeSize
            Dim pblend As y.NativeMethods.BlendFunction
            Dim pptDest As y.NativeMethods.NativePoint

            ' The bitmap matches the overlay size: the shadowed form's size plus 10 in each
            ' dimension.
            bm = New Bitmap(shadowedForm.Width + 10, shadowedForm.Height + 10)
            rt = New Rectangle(20, 20, 20, 20)
            g = Graphics.FromImage(bm)
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
            g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
            Global.ImageLayout.ImageAlignmentHelper.DrawAlignedImage(g, Global.AppResources.ImageResources.LoadBitmap1764(), Me.ClientRectangle, Rectangle.FromLTRB(rt.X, rt.Y, rt.Width, rt.Height), 1, 1)
            ' The default Bitmap constructor produces 32-bit ARGB, so this check passes for the
            ' bitmap created above.
            wrongFormat = Not Image.IsCanonicalPixelFormat(bm.PixelFormat) Or Not Image.IsAlphaPixelFormat(bm.PixelFormat)
            If wrongFormat Then
                Throw New ApplicationException("The bitmap must be a 32-bit image with an alpha channel.")
            End If
            oldBits = IntPtr.Zero
            screenDc = y.NativeMethods.GetDC(IntPtr.Zero)
            Bits = IntPtr.Zero
            hdcBitmap = y.NativeMethods.CreateCompatibleDC(screenDc)
            Try
                Dim ppointSrc As New y.NativeMethods.NativePoint(Me.Left, Me.Top)
                psize = New y.NativeMethods.NativeSize(Me.Width, Me.Height)
                pblend = New y.NativeMethods.BlendFunction()
                pptDest = New y.NativeMethods.NativePoint(0, 0)
                ' The resulting GDI bitmap is owned here and is deleted in the Finally block.
                Bits = bm.GetHbitmap(Color.FromArgb(0))
                oldBits = y.NativeMethods.SelectObject(hdcBitmap, Bits)
                pblend.BlendOp = 0
                pblend.SourceConstantAlpha = Byte.Parse("255")
                ' With an AlphaFormat of 1, each pixel's own alpha is used, and a
                ' SourceConstantAlpha of 255 leaves those alphas unscaled.
                pblend.AlphaFormat = 1
                pblend.BlendFlags = 0
                y.NativeMethods.UpdateLayeredWindow(Me.Handle, screenDc, ppointSrc, psize, hdcBitmap, pptDest, 0, pblend, 2)
            Finally
                If Bits <> IntPtr.Zero Then
                    ' The previous object is selected back into the memory DC before the bitmap is
                    ' deleted, so the bitmap is never deleted while still selected.
                    y.NativeMethods.SelectObject(hdcBitmap, oldBits)
                    y.NativeMethods.DeleteObject(Bits)
                End If
                y.NativeMethods.ReleaseDC(IntPtr.Zero, screenDc)
                y.NativeMethods.DeleteDC(hdcBitmap)
                g.Dispose()
                bm.Dispose()
            End Try
        End Sub

        Private Sub OverlayForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        End Sub

        Friend Class WindowStyleHelper

            Public Shared Sub EnableSystemMenu(ByVal form As Object)
                ' ORs two bits into the style at index -16 and keeps the bits already set. The
                ' form must be a Control, or DirectCast throws.
                Dim style As Integer = y.NativeMethods.GetWindowLong(CType(New System.Runtime.InteropServices.HandleRef(form, DirectCast(form, Control).Handle), IntPtr), -16)
                y.NativeMethods.SetWindowLong(CType(New System.Runtime.InteropServices.HandleRef(form, DirectCast(form, Control).Handle), IntPtr), -16, style Or &H80000 Or &H20000)
            End Sub

        End Class

    End Class
End Namespace
