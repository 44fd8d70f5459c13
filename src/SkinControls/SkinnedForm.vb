' A form that paints itself with double buffering, clips its window to a rounded region, and calls
' AnimateWindow when it is shown, hidden or closed. The region is rebuilt when the control is
' created and on every resize, so it always matches the current size. On the first show outside
' design mode, the form creates an owned OverlayForm and shows it; a close that no handler cancels
' then closes the overlay.
Imports System.ComponentModel

Namespace SkinControls
Friend Class SkinnedForm

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the AutoScaleMode of None set here takes effect
        ' over any value set there.
        InitializeSkin()
    End Sub


#End Region

#Region "Methods"

    Private Sub InitializeSkin()

        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.OptimizedDoubleBuffer, True)
        ' The style flags set above apply only once UpdateStyles is called.
        UpdateStyles()
        AutoScaleMode = Windows.Forms.AutoScaleMode.None

    End Sub


    Private Sub SkinnedForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#End Region


#Region "Over Method"
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Each time the window parameters are read, one style bit is added by Or, so every
            ' other base style is kept.
            Dim myCp = MyBase.CreateParams
            myCp.Style = myCp.Style Or 131072 ' WS_MINIMIZEBOX
            Return myCp
        End Get

    End Property
#End Region


#Region "Properties"
    ''' <summary>
    ''' These attributes hide the property from the property grid, from the editor and from designer
    ''' serialization.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property BorderStyle As FormBorderStyle
        Get
            Return MyBase.FormBorderStyle
        End Get
        Set(ByVal value As FormBorderStyle)
            ' The assigned value is ignored, and setting the property always applies None.
            MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End Set
    End Property

    Private _movable As Boolean = True

    <Category("Skin"), DefaultValue(True), Description("窗体是否可以移动")>
    Public Property Movable As Boolean
        Get
            Return _movable
        End Get
        Set(ByVal value As Boolean)
            If _movable <> value Then
                _movable = value
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Created once, on the first visible show outside design mode; in design mode it stays
    ''' Nothing.
    ''' </summary>
    Private _overlay As Form

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        If Visible Then
            If Not DesignMode Then
                ' Show and hide both use a duration of 150 ms but pass different flags; on show,
                ' the animation runs before the base handlers.
                NativeMethods.AnimateWindow(Me.Handle, 150, 655360)
            End If
            If Not DesignMode And _overlay Is Nothing Then
                _overlay = New Overlay.OverlayForm(Me)
                _overlay.Show(Me)
            End If
            MyBase.OnVisibleChanged(e)
        Else
            ' On hide, the base handlers run first and the animation comes after them.
            MyBase.OnVisibleChanged(e)
            NativeMethods.AnimateWindow(Me.Handle, 150, 589824)
        End If
    End Sub


    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)

        ' FormClosing handlers run in the base call, after OnClosing, so a cancel is seen only here.
        MyBase.OnFormClosing(e)
        If e.Cancel Then Exit Sub
        If _overlay IsNot Nothing Then
            _overlay.Close()
        End If
        ' This is the same call as the hide branch, made only when no handler cancelled.
        NativeMethods.AnimateWindow(Me.Handle, 150, 589824)

    End Sub
    Protected Overloads Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The region depends on Size, so it is built here first and rebuilt in OnSizeChanged.
        SetRegions()
    End Sub

    Private Sub SetRegions()
        Dim _boundPath As Drawing2D.GraphicsPath
        _boundPath = q.PathHelper.RoundedRectangle(New Rectangle(Point.Empty, Me.Size), 6, 0, True)
        Dim oRegion = New Region(_boundPath)
        ' Widening the path with a one-pixel pen and taking the union adds the outline pixels to
        ' the filled region.
        _boundPath.Widen(System.Drawing.Pens.White)
        oRegion.Union(_boundPath)
        _boundPath.Dispose()
        Me.Region = oRegion
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        SetRegions()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

        ' When Movable is true, capture is released, a message is sent to this form's own handle
        ' and OnMouseUp runs, all before the base OnMouseDown; otherwise only the base call runs.
        If Me.Movable Then
            NativeMethods.ReleaseCapture()
            NativeMethods.SendMessage(Me.Handle, 274, 61457, 0)
            MyBase.OnMouseUp(e)
        End If
        MyBase.OnMouseDown(e)
    End Sub

End Class
End Namespace
