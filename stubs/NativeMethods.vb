' Stand-ins for the Windows calls behind the borderless forms (user32/gdi32 can't be had here).
' What a job needs is done with WinForms: dragging the window and the rounded outline; the
' shadow form is kept hidden; the rest does nothing.
Imports System.Drawing.Drawing2D

Namespace SkinControls
    Friend NotInheritable Class NativeMethods
        ''' <summary>AnimateWindow: shows or hides without animation.</summary>
        Public Shared Sub AnimateWindow(ByVal handle As IntPtr, ByVal time As Integer, ByVal flags As Integer)
        End Sub

        ''' <summary>ReleaseCapture.</summary>
        Public Shared Sub ReleaseCapture()
        End Sub

        ''' <summary>
        ''' SendMessage(WM_SYSCOMMAND, SC_MOVE + HTCAPTION) or (WM_NCLBUTTONDOWN, HTCAPTION): moves the
        ''' window with the mouse until the button is let go.
        ''' </summary>
        Public Shared Sub SendMessage(ByVal handle As IntPtr, ByVal message As Integer, ByVal command As Integer, ByVal parameter As Integer)
            Dim form As Control = Control.FromHandle(handle)
            If form Is Nothing OrElse Not ((message = 274 AndAlso command = 61457) OrElse (message = &HA1 AndAlso command = 2)) Then Return
            Dim start As Point = Control.MousePosition, origin As Point = form.Location
            While Control.MouseButtons = MouseButtons.Left
                form.Location = New Point(origin.X + Control.MousePosition.X - start.X, origin.Y + Control.MousePosition.Y - start.Y)
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End Sub
    End Class
End Namespace

Namespace q
    Friend NotInheritable Class PathHelper
        ''' <summary>A rectangle with corners rounded by radius; the third and fourth arguments are not used.</summary>
        Public Shared Function RoundedRectangle(ByVal bounds As Rectangle, ByVal radius As Integer, ByVal unused As Integer, ByVal closed As Boolean) As GraphicsPath
            Dim path As New GraphicsPath
            Dim d As Integer = radius * 2
            path.AddArc(bounds.X, bounds.Y, d, d, 180, 90)
            path.AddArc(bounds.Right - d, bounds.Y, d, d, 270, 90)
            path.AddArc(bounds.Right - d, bounds.Bottom - d, d, d, 0, 90)
            path.AddArc(bounds.X, bounds.Bottom - d, d, d, 90, 90)
            path.CloseFigure()
            Return path
        End Function
    End Class
End Namespace

Namespace y
    Friend NotInheritable Class NativeMethods
        Public Structure NativePoint
            Public X, Y As Integer
            Public Sub New(ByVal x As Integer, ByVal y As Integer)
                Me.X = x
                Me.Y = y
            End Sub
        End Structure

        Public Structure NativeSize
            Public Width, Height As Integer
            Public Sub New(ByVal cx As Integer, ByVal cy As Integer)
                Width = cx
                Height = cy
            End Sub
        End Structure

        Public Structure BlendFunction
            Public BlendOp, BlendFlags, SourceConstantAlpha, AlphaFormat As Byte
        End Structure

        Public Shared Function GetWindowLong(ByVal handle As IntPtr, ByVal index As Integer) As Integer
            Return 0
        End Function

        Public Shared Function SetWindowLong(ByVal handle As IntPtr, ByVal index As Integer, ByVal value As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetDC(ByVal handle As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function ReleaseDC(ByVal handle As IntPtr, ByVal dc As IntPtr) As Integer
            Return 1
        End Function

        Public Shared Function CreateCompatibleDC(ByVal dc As IntPtr) As IntPtr
            Return New IntPtr(1)
        End Function

        Public Shared Function DeleteDC(ByVal dc As IntPtr) As Boolean
            Return True
        End Function

        Public Shared Function SelectObject(ByVal dc As IntPtr, ByVal item As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function DeleteObject(ByVal item As IntPtr) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Per-pixel alpha and window shapes can't be had here, so the shadow form would only
        ''' cover the form it shadows: it is kept hidden.
        ''' </summary>
        Public Shared Function UpdateLayeredWindow(ByVal handle As IntPtr, ByVal screenDc As IntPtr, ByRef destination As NativePoint, ByRef size As NativeSize, ByVal sourceDc As IntPtr, ByRef source As NativePoint, ByVal key As Integer, ByRef blend As BlendFunction, ByVal flags As Integer) As Boolean
            Dim form As Control = Control.FromHandle(handle)
            If form Is Nothing Then Return False
            RemoveHandler form.VisibleChanged, AddressOf KeepHidden
            AddHandler form.VisibleChanged, AddressOf KeepHidden
            Return True
        End Function

        Private Shared Sub KeepHidden(ByVal sender As Object, ByVal e As EventArgs)
            Dim form As Control = DirectCast(sender, Control)
            If form.Visible Then form.BeginInvoke(New MethodInvoker(AddressOf form.Hide))
        End Sub
    End Class
End Namespace
