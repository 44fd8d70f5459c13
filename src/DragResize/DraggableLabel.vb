' Provides a label that the user can drag around its container with the left mouse button, resize
' from its bottom-right corner, or remove through its context menu. Two MouseMove handlers share
' state: UpdateZone_MouseMove picks the border zone under the pointer, and the Zone setter shows
' the matching cursor. DraggableLabel_MouseMove then moves or resizes the label using that zone,
' the stored pointer position and the clicked/resizing flags. MouseDown starts a gesture by
' resetting the flags and storing the pointer position, and MouseUp ends it by clearing the zone.
' Each press also notifies Host through a late-bound call.
Namespace DragResize
    ''' <summary>
    ''' 自定义Label,用于中间拖动条
    ''' </summary>
    ''' <remarks></remarks>
    Partial Class DraggableLabel
        Inherits Label

        Public Enum DragZone
            None = 0
            Left = 1
            TopLeft = 2
            Top = 3
            TopRight = 4
            Right = 5
            BottomRight = 6
            Bottom = 7
            BottomLeft = 8
        End Enum

        ''' <summary>
        ''' clicked marks a move gesture and resizing marks a resize gesture. Each one blocks the
        ''' other branch until the next press or release, so a single drag either moves or resizes
        ''' the label.
        ''' </summary>
        Private clicked, resizing As Boolean
        ''' <summary>
        ''' Pointer position in label coordinates, taken at the press for moves or at the last step
        ''' for resizes. CShort raises an overflow for coordinates outside the Short range.
        ''' </summary>
        Private lastX, lastY As Short
        Private removeItem As ToolStripMenuItem
        Private lbl_menu As ContextMenuStrip
        ''' <summary>
        ''' Late-bound and expected to expose tab_control_location_DoubleClick taking the label.
        ''' </summary>
        Public Host As Object
        Private lbl_zone As DragZone

        Private Sub DraggableLabel_MouseDown(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs)

            If e.Button = Windows.Forms.MouseButtons.Left Then
                lastX = CShort(e.X)
                lastY = CShort(e.Y)
                clicked = False
                resizing = False
            End If

            Try
                Me.Focus()
                ' Any exception here, including Host being Nothing, is swallowed, so the press
                ' still takes effect.
                Host.tab_control_location_DoubleClick(Me)
            Catch ex As Exception
            End Try

        End Sub

        Private Sub DraggableLabel_MouseMove(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs)

            If Me.Zone = DragZone.None Then
                clicked = True
                Dim newLocation As New System.Drawing.Point()
                ' lastX/lastY are not updated while moving, because the label follows the pointer.
                ' For example, a press at (20,10) followed by a move event at (25,12) shifts
                ' Location by (5,2), which puts the pointer back at (20,10) in label coordinates.
                If e.Button = Windows.Forms.MouseButtons.Left And clicked And Not resizing Then
                    ' Offset by how far the mouse has been moved.
                    newLocation.X = CType(sender, Control).Location.X + (e.X - lastX)
                    newLocation.Y = CType(sender, Control).Location.Y + (e.Y - lastY)
                    CType(sender, Control).Location = newLocation
                End If
            Else
                ' Resizing runs only if no move has begun during this press, meaning clicked is
                ' still False.
                resizing = True
                If e.Button = Windows.Forms.MouseButtons.Left And Not clicked And resizing Then
                    Dim newSize As System.Drawing.Size
                    ' Each dimension changes only if the result exceeds 10 pixels; otherwise it
                    ' keeps its current size. For example, width 130 with lastX 127 and e.X 137
                    ' gives width 140. lastX then becomes 137, because the label does not move
                    ' under the pointer and the next step is measured from there.
                    If CType(sender, Control).Size.Width + (e.X - lastX) > 10 Then
                        newSize.Width = CType(sender, Control).Size.Width + (e.X - lastX)
                    Else
                        newSize.Width = CType(sender, Control).Size.Width
                    End If

                    If CType(sender, Control).Size.Height + (e.Y - lastY) > 10 Then
                        newSize.Height = CType(sender, Control).Size.Height + (e.Y - lastY)
                    Else
                        newSize.Height = CType(sender, Control).Size.Height
                    End If

                    CType(sender, Control).Size = newSize
                    lastX = CShort(e.X)
                    lastY = CShort(e.Y)
                End If
            End If

        End Sub

        Private Sub DraggableLabel_MouseUp(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs)

            If e.Button = Windows.Forms.MouseButtons.Left Then
                clicked = False
                resizing = False
                ' Clearing the zone also restores the SizeAll cursor through the Zone setter.
                Me.Zone = DragZone.None
            End If

        End Sub

        Public Sub New()
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.

            AddHandler Me.MouseDown, AddressOf Me.DraggableLabel_MouseDown
            AddHandler Me.MouseMove, AddressOf Me.DraggableLabel_MouseMove
            AddHandler Me.MouseUp, AddressOf Me.DraggableLabel_MouseUp
            ' Registered after DraggableLabel_MouseMove, so each move is handled with the zone found
            ' on the previous event.
            AddHandler Me.MouseMove, AddressOf Me.UpdateZone_MouseMove

            lbl_menu = New ContextMenuStrip

            lbl_zone = DragZone.None

            Me.BackColor = Color.Tomato
            Me.Cursor = Cursors.SizeAll

            '设置大小
            Me.Size = New System.Drawing.Size(130, 25)
            Me.TextAlign = ContentAlignment.MiddleLeft

            removeItem = New ToolStripMenuItem
            removeItem.Name = "move_lbl"
            removeItem.Text = "移除Lable"
            lbl_menu.Items.Clear()
            AddHandler removeItem.Click, AddressOf Me.removeItem_Click
            lbl_menu.Items.Add(removeItem)
            Me.ContextMenuStrip = lbl_menu

            Me.AutoSize = False

        End Sub

        ''' <summary>
        ''' Disposing the label also removes it from its parent's controls.
        ''' </summary>
        Private Sub removeItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            Me.Text = "" '将文本清空
            Me.Dispose()
        End Sub

        ''' <summary>
        ''' Setting the zone updates the cursor. Opposite corners share the same diagonal cursor,
        ''' and None gives SizeAll.
        ''' </summary>
        Public Property Zone() As DragZone
            Get
                Return lbl_zone
            End Get
            Set(ByVal value As DragZone)
                lbl_zone = value

                Select Case value
                    Case DragZone.Left
                        Me.Cursor = Cursors.SizeWE
                    Case DragZone.TopLeft
                        Me.Cursor = Cursors.SizeNWSE
                    Case DragZone.Top
                        Me.Cursor = Cursors.SizeNS
                    Case DragZone.TopRight
                        Me.Cursor = Cursors.SizeNESW
                    Case DragZone.Right
                        Me.Cursor = Cursors.SizeWE
                    Case DragZone.BottomRight
                        Me.Cursor = Cursors.SizeNWSE
                    Case DragZone.Bottom
                        Me.Cursor = Cursors.SizeNS
                    Case DragZone.BottomLeft
                        Me.Cursor = Cursors.SizeNESW
                    Case Else
                        Me.Cursor = Cursors.SizeAll
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Tests a 6-pixel band inside each border, checking corners before edges. Only the
        ''' bottom-right corner sets a zone and only the interior sets None; the other border
        ''' branches leave Zone unchanged. For example, on a 130x25 label, X above 124 with Y above
        ''' 19 is the bottom-right corner.
        ''' </summary>
        Private Sub UpdateZone_MouseMove(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs)

            ' 仅右下角可调整大小
            If e.Location.X < 6 And e.Location.Y < 6 Then
                '左上角
            ElseIf e.Location.X < 6 And e.Location.Y > Me.Height - 6 Then
                '左下角
            ElseIf e.Location.X > Me.Width - 6 And e.Location.Y > Me.Height - 6 Then
                '右下角
                Me.Zone = DragZone.BottomRight
            ElseIf e.Location.X > Me.Width - 6 And e.Location.Y < 6 Then
                '右上角
            ElseIf e.Location.X < 6 Then
                '左边
            ElseIf e.Location.X > Me.Width - 6 Then
                '右边
            ElseIf e.Location.Y < 6 Then
                '上边
            ElseIf e.Location.Y > Me.Height - 6 Then
                '下边
            Else
                Me.Zone = DragZone.None
            End If

        End Sub

    End Class

End Namespace
