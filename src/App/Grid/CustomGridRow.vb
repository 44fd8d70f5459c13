' Defines a DataGridView row that either shows an ordinary data row or acts as a group header in a
' co.GroupingGrid, and links both kinds to a cp.RowItem. Header rows (Marked) draw their own
' background, caption, underline and expand/collapse icon, and skip cell painting. An ordinary row
' whose item reports collapsed hides itself by stripping its state flags. IsCheckBoxHit lets the
' grid's mouse handling test a click against the same icon area that Paint draws.
Namespace App.Grid
Friend Class CustomGridRow
    Inherits DataGridViewRow

    ''' <summary>
    ''' True for a group header row; GetState, Paint, PaintCells and IsCheckBoxHit all branch on it.
    ''' </summary>
    Private isMarked As Boolean
    ''' <summary>
    ''' Held as Object and cast back in Source; may be Nothing, which GetState checks before calling
    ''' IsCollapsed.
    ''' </summary>
    Private rowSource As Object

    ''' <summary> 绑定数据 </summary>
    <System.ComponentModel.DesignerSerializationVisibility _
    (System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Source() As cp.RowItem
        Get
            Return CType(rowSource, cp.RowItem)
        End Get
        Set(ByVal value As cp.RowItem)
            rowSource = value
        End Set
    End Property

    ''' <summary> 是否是分组标题行 </summary>
    <System.ComponentModel.DesignerSerializationVisibility _
    (System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Marked() As Boolean
        Get
            Return isMarked
        End Get
        Set(ByVal value As Boolean)
            isMarked = value
        End Set
    End Property

    ''' <summary>
    ''' Every constructor funnels into the three-argument one, so a parameterless row has no source
    ''' and is not a header.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing, False)
    End Sub
    Public Sub New(ByVal group As cp.RowItem)
        Me.New(group, False)
    End Sub
    Public Sub New(ByVal group As cp.RowItem, ByVal marked As Boolean)
        MyBase.New()
        rowSource = group
        isMarked = marked
    End Sub

    Public Overrides Function GetState(ByVal rowIndex As Integer) As DataGridViewElementStates
        ' For an ordinary row whose item is collapsed, ANDing with Selected keeps at most that one
        ' flag and clears Visible, Displayed and the rest. The grid then lays the row out as
        ' hidden while its selection survives. Header rows are never hidden this way.
        If Not Marked AndAlso rowSource IsNot Nothing AndAlso Source.IsCollapsed() Then
            Return MyBase.GetState(rowIndex) And DataGridViewElementStates.Selected
        End If
        Return MyBase.GetState(rowIndex)
    End Function

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, _
        ByVal rowState As DataGridViewElementStates, _
        ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)

        If isMarked Then
            ' Header painting requires the owning grid to be a co.GroupingGrid. headX skips the
            ' row header column when it is shown, and each x position subtracts
            ' HorizontalScrollingOffset so the header scrolls with the columns.
            Dim grid As co.GroupingGrid = CType(Me.DataGridView, co.GroupingGrid)
            Dim headX As Integer = If(grid.RowHeadersVisible, grid.RowHeadersWidth, 0)

            Dim backGroundBrush As Brush = New SolidBrush(grid.DefaultCellStyle.BackColor)
            Dim lineBrush As Brush = New SolidBrush(Color.FromKnownColor(KnownColor.GradientActiveCaption))

            ' Counts only displayed columns, so the fill and underline span what is on screen;
            ' e.g. three displayed columns of 100 px give 300.
            Dim totalWidth As Integer = grid.Columns.GetColumnsWidth(DataGridViewElementStates.Displayed)

            ' Height - 1 leaves the bottom pixel row unfilled.
            graphics.FillRectangle(backGroundBrush, rowBounds.Left + headX - grid.HorizontalScrollingOffset, rowBounds.Top,
                                   totalWidth, rowBounds.Height - 1)

            ' The caption sits 23 px right of the header start, clear of the 11 px icon at offset
            ' 4, and 18 px above the bottom edge, level with the icon.
            graphics.DrawString(Source.Text, grid.Font, Brushes.Black,
                                headX - grid.HorizontalScrollingOffset + 23, rowBounds.Bottom - 18)

            ' Draws a 2 px accent line along the bottom of the header.
            graphics.FillRectangle(lineBrush, rowBounds.Left + headX - grid.HorizontalScrollingOffset,
                                   rowBounds.Bottom - 2, totalWidth - 1, 2)

            ' With vertical cell borders, draws a 1 px closing line at the right end of the
            ' displayed columns.
            If grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical OrElse grid.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                graphics.FillRectangle(lineBrush, rowBounds.Left + headX - grid.HorizontalScrollingOffset + totalWidth - 1, rowBounds.Top, 1, rowBounds.Height)
            End If

            ' The icon follows the item's collapsed state; a missing image is simply not drawn.
            If Source.IsCollapsed() Then
                If grid.CollapsedImage IsNot Nothing Then
                    graphics.DrawImage(grid.CollapsedImage, rowBounds.Left + headX - grid.HorizontalScrollingOffset + 4,
                                       rowBounds.Bottom - 18, 11, 11)
                End If
            Else
                If grid.ExpandedImage IsNot Nothing Then
                    graphics.DrawImage(grid.ExpandedImage, rowBounds.Left + headX - grid.HorizontalScrollingOffset + 4,
                                       rowBounds.Bottom - 18, 11, 11)
                End If
            End If

            ' The brushes are created on each paint and released here.
            backGroundBrush.Dispose()
            lineBrush.Dispose()
        End If

        ' Base painting still runs for header rows; PaintCells below keeps their cells from being
        ' drawn over the custom header.
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)

    End Sub

    Protected Overrides Sub PaintCells(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, _
                                       ByVal rowState As DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean, _
                                       ByVal paintParts As DataGridViewPaintParts)

        ' Header rows paint no cells at all.
        If Not isMarked Then
            MyBase.PaintCells(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow, paintParts)
        End If

    End Sub

    Friend Function IsCheckBoxHit(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) As Boolean

        ' Clicks on the row header (column index -1) never count.
        If e.ColumnIndex < 0 Then Return False

        Dim grid As co.GroupingGrid = CType(Me.DataGridView, co.GroupingGrid)
        Dim rowBounds As System.Drawing.Rectangle = grid.GetRowDisplayRectangle(Me.Index, False)

        Dim mouseX As Integer = e.X
        Dim column As DataGridViewColumn = grid.Columns(e.ColumnIndex)

        ' The hit area matches the icon from Paint: x between Left+4 and Left+16 and y between
        ' Height-18 and Height-7, both exclusive. For example, a 25 px row accepts 7 < Y < 18.
        ' Only header rows, and only the column displayed first, qualify.
        If isMarked AndAlso column.DisplayIndex = 0 AndAlso mouseX > rowBounds.Left + 4 AndAlso mouseX < rowBounds.Left + 16 _
            AndAlso e.Y > rowBounds.Height - 18 AndAlso e.Y < rowBounds.Height - 7 Then
            Return True
        End If
        Return False

    End Function

End Class
End Namespace
