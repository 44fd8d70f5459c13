' A transparent Windows Forms control draws a small glyph centred in its bounds, in ForeColor.
' When the stored state is Hover it draws a two-pixel bar with a downward triangle below it;
' otherwise it draws a filled X shape. SetState only stores the state, while SetRenderMode also
' invalidates. Mouse enter and leave toggle a hover flag and request a repaint. Three colours
' follow the ShouldSerialize/Reset pattern, and the constructor sets each to its system-colour
' default.
Imports System.Drawing.Drawing2D

Namespace Controls
Friend Class ThemedPanel
Inherits Control
Private _isHovering As Boolean = False
Private _highlightColor As Color
Private _shadowColor As Color
Private _darkShadowColor As Color
Private _state As ThemeState
Private _renderMode As ToolStripRenderMode
''' <summary>
''' These defaults are what the constructor's reset calls assign and what the ShouldSerialize
''' methods compare against, so only changed colours count as needing to be saved.
''' </summary>
Private ReadOnly _defaultHighlightColor As Color = System.Drawing.SystemColors.ControlLightLight
Private ReadOnly _defaultShadowColor As Color = System.Drawing.SystemColors.ControlDark
Private ReadOnly _defaultDarkShadowColor As Color = System.Drawing.SystemColors.ControlDarkDark

Public Sub New()
MyBase.New()
Me.InitializeComponent()
Me.SuspendLayout()
' SupportsTransparentBackColor must be enabled before Color.Transparent is assigned, because
' Control rejects a transparent BackColor without that style.
Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
Me.BackColor = Color.Transparent
Me.ResetHighlightColor()
Me.ResetShadowColor()
Me.ResetDarkShadowColor()
Me.ResumeLayout()
End Sub

Friend Function GetRenderMode() As ToolStripRenderMode
    Return Me._renderMode
End Function

Friend Sub SetRenderMode(ByVal value As ToolStripRenderMode)
    Me._renderMode = value
    Me.Invalidate()
End Sub

Public Function GetState() As ThemeState
    Return Me._state
End Function

''' <summary>
''' Only stores the value and does not invalidate, so the new glyph appears at the next paint.
''' </summary>
Public Sub SetState(ByVal value As ThemeState)
    Me._state = value
End Sub

<System.ComponentModel.Category("Appearance")> _
<System.ComponentModel.Browsable(True)> _
Public Property HighlightColor As Color
  Get
    Return Me._highlightColor
  End Get
  Set(ByVal value As Color)
    Me._highlightColor = value
  End Set
End Property

Public Function ShouldSerializeHighlightColor() As Boolean
Return Me._highlightColor <> Me._defaultHighlightColor
End Function

Public Sub ResetHighlightColor()
Me._highlightColor = Me._defaultHighlightColor
End Sub

<System.ComponentModel.Category("Appearance")> _
<System.ComponentModel.Browsable(True)> _
Public Property ShadowColor As Color
  Get
    Return Me._shadowColor
  End Get
  Set(ByVal value As Color)
    Me._shadowColor = value
  End Set
End Property

Public Function ShouldSerializeShadowColor() As Boolean
Return Me._shadowColor <> Me._defaultShadowColor
End Function

Public Sub ResetShadowColor()
Me._shadowColor = Me._defaultShadowColor
End Sub

<System.ComponentModel.Category("Appearance")> _
<System.ComponentModel.Browsable(True)> _
Public Property DarkShadowColor As Color
  Get
    Return Me._darkShadowColor
  End Get
  Set(ByVal value As Color)
    Me._darkShadowColor = value
  End Set
End Property

Public Function ShouldSerializeDarkShadowColor() As Boolean
Return Me._darkShadowColor <> Me._defaultDarkShadowColor
End Function

Public Sub ResetDarkShadowColor()
Me._darkShadowColor = Me._defaultDarkShadowColor
End Sub

<System.Diagnostics.DebuggerStepThrough()> _
Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
Dim path As GraphicsPath, matrix As Matrix, x As Integer, y As Integer, showBar As Boolean, pts() As Point, crossPts() As Point, w As Rectangle
pts = {New Point(0, 0), New Point(11, 0),
	New Point(5, 6)}
crossPts = {New Point(0, 0), New Point(2, 0),
	New Point(5, 3), New Point(8, 0),
	New Point(10, 0), New Point(6, 4),
	New Point(10, 8), New Point(8, 8),
	New Point(5, 5), New Point(2, 8),
	New Point(0, 8), New Point(4, 4)}
w = New Rectangle()
w.Size = New Size(Me.Width - 1, Me.Height - 1)
If Me._isHovering Then
	e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
	e.Graphics.SmoothingMode = SmoothingMode.Default
End If
path = New GraphicsPath()
matrix = New Matrix()
' Centres an 11-pixel glyph, with y pushed down one pixel. CInt rounds halves to even: Width 21
' gives x = 5, Width 22 gives 5.5, which becomes 6, and Width 20 gives 4.5, which becomes 4.
x = CInt((Me.Width - 11) / 2)
y = CInt((Me.Height - 11) / 2 + 1)
' The bar fills rows y and y+1. The triangle (0,0), (11,0), (5,6) is then moved to y+3, leaving a
' one-pixel gap.
showBar = (Me._state = ThemeState.Hover)
If showBar Then
	e.Graphics.FillRectangle(New SolidBrush(Me.ForeColor), x, y, 11, 2)
	path.AddPolygon(pts)
	matrix.Translate(x, y + 3)
	path.Transform(matrix)
	e.Graphics.FillPolygon(New SolidBrush(Me.ForeColor), path.PathPoints)
Else
	' These twelve points trace an X about 10 by 8 pixels. It is outlined and then filled, so the
	' pen's edge pixels are added to the fill.
	path.AddPolygon(crossPts)
	matrix.Translate(x, y)
	path.Transform(matrix)
	e.Graphics.DrawPolygon(New Pen(Me.ForeColor), path.PathPoints)
	e.Graphics.FillPolygon(New SolidBrush(Me.ForeColor), path.PathPoints)
End If
path.Dispose()
matrix.Dispose()
End Sub

Private Sub ThemedPanel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
' Invalidate forces OnPaint to run again with the updated flag.
Me._isHovering = True
Me.Invalidate()
End Sub

Private Sub ThemedPanel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
Me._isHovering = False
Me.Invalidate()
End Sub

'''<summary>
''' Enum defining an item's state.
'''</summary>
Public Enum ThemeState
    ''' <summary>
    ''' Only Hover changes the drawing; Normal and Press both produce the X.
    ''' </summary>
    Normal = 0
    Hover = 1
    Press = 2
End Enum

End Class
End Namespace
