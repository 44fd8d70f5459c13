' Gives the message dialog a set of small shared helpers. Most of them take Object arguments, cast
' them with DirectCast to a WinForms or GDI+ type, and then do one thing: set a property, call a
' method or return a value. The dialog's parts live in shared fields (WinMsg, LblHeader,
' WinMessage and the Cmd buttons), so only one set exists at a time: each Assign call replaces
' that set's member, and each Read call returns whatever was assigned last. Calls that make a
' disposable object are used in pairs: CreateGraphicsContext with DisposeGraphics, and a brush or
' pen with DisposeBrush or DisposePen after drawing. ShowFormDialog blocks until the dialog
' closes.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace App.Dialogs
    Partial Class MessageDialog

        ''' <summary>
        ''' Called by both constructors, so it runs when the type is first used and again for each
        ''' new dialog.
        ''' </summary>
        Friend Shared Sub InitializeRuntime()
            ' Forwards to AppHost.StartupHelper.plz with no arguments. Because both constructors
            ' call this, that call runs again for every new dialog.
            AppHost.StartupHelper.plz()
        End Sub

        ''' <summary>
        ''' Working area of the primary display, which excludes taskbars. Only its width is used.
        ''' </summary>
        Friend Shared Function GetWorkingArea() As Rectangle
            ' WorkingArea is read again on each call, so a taskbar that moves between two dialogs
            ' is reflected in the next one.
            Return SystemInformation.WorkingArea
        End Function

        ''' <summary>
        ''' Assigning the shared WithEvents field hooks the new form's events and unhooks the old
        ''' one's. Nothing only unhooks.
        ''' </summary>
        Friend Shared Sub AssignWinMsg(ByVal value As Object)
            ' A value that is not a Form throws InvalidCastException before the field changes, so
            ' the old form stays hooked.
            WinMsg = DirectCast(value, Form)
        End Sub

        ''' <summary>
        ''' Returns Nothing until AssignWinMsg has run. The result is typed Object, so callers pass
        ''' it on to the other wrappers rather than using it directly.
        ''' </summary>
        Friend Shared Function ReadWinMsg() As Object
            Return WinMsg
        End Function

        ''' <summary>
        ''' DirectCast accepts only a String or Nothing; any other type throws InvalidCastException.
        ''' The same holds for the other text setters.
        ''' </summary>
        Friend Shared Sub SetFormText(ByVal target As Object, ByVal value As Object)
            DirectCast(target, Form).Text = DirectCast(value, String)
        End Sub

        ''' <summary>
        ''' Form.Size is the outer size, including borders and title bar. Windows may adjust it to
        ''' the system's minimum window size.
        ''' </summary>
        Friend Shared Sub SetFormSize(ByVal target As Object, ByVal value As Size)
            DirectCast(target, Form).Size = value
        End Sub

        ''' <summary>
        ''' StartPosition only takes effect when set before the form is first shown, which means
        ''' before ShowFormDialog.
        ''' </summary>
        Friend Shared Sub SetStartPosition(ByVal target As Object, ByVal value As FormStartPosition)
            DirectCast(target, Form).StartPosition = value
        End Sub

        ''' <summary>
        ''' If the window handle already exists, changing the border style makes WinForms recreate
        ''' the window.
        ''' </summary>
        Friend Shared Sub SetFormBorderStyle(ByVal target As Object, ByVal value As FormBorderStyle)
            DirectCast(target, Form).FormBorderStyle = value
        End Sub

        Friend Shared Sub SetShowInTaskbar(ByVal target As Object, ByVal value As Boolean)
            DirectCast(target, Form).ShowInTaskbar = value
        End Sub

        Friend Shared Sub SetShowIcon(ByVal target As Object, ByVal value As Boolean)
            DirectCast(target, Form).ShowIcon = value
        End Sub

        Friend Shared Sub SetControlBox(ByVal target As Object, ByVal value As Boolean)
            DirectCast(target, Form).ControlBox = value
        End Sub

        ''' <summary>
        ''' Opacity runs from 0.0 to 1.0, and out-of-range values are clamped. Any value below 1.0
        ''' makes the form a layered window.
        ''' </summary>
        Friend Shared Sub SetOpacity(ByVal target As Object, ByVal value As Double)
            DirectCast(target, Form).Opacity = value
        End Sub

        ''' <summary>
        ''' Child controls that do not set their own Font take the form's font, so setting it on the
        ''' form changes every label and button that has none of its own.
        ''' </summary>
        Friend Shared Sub SetFont(ByVal target As Object, ByVal value As Object)
            DirectCast(target, Control).Font = DirectCast(value, Font)
        End Sub

        ''' <summary>
        ''' Refresh invalidates and repaints at once, so Paint runs synchronously while the control
        ''' is visible.
        ''' </summary>
        Friend Shared Sub RefreshControl(ByVal target As Object)
            DirectCast(target, Control).Refresh()
        End Sub

        Friend Shared Sub AssignLblHeader(ByVal value As Object)
            ' Follows the same cast rule as AssignWinMsg: a value that is not a Label throws and
            ' leaves the field unchanged.
            LblHeader = DirectCast(value, Label)
        End Sub

        Friend Shared Function ReadLblHeader() As Object
            Return LblHeader
        End Function

        Friend Shared Sub SetLabelText(ByVal target As Object, ByVal value As Object)
            DirectCast(target, Label).Text = DirectCast(value, String)
        End Sub

        Friend Shared Sub SetLabelAutoSize(ByVal target As Object, ByVal value As Boolean)
            ' While AutoSize is True, the label sizes itself to its text, and SetSize or SetHeight
            ' on it will not hold.
            DirectCast(target, Label).AutoSize = value
        End Sub

        Friend Shared Sub SetDock(ByVal target As Object, ByVal value As DockStyle)
            ' WinForms docks controls in reverse z-order. That is why SendControlToBack and
            ' BringControlToFront decide which docked control claims an edge first.
            DirectCast(target, Control).Dock = value
        End Sub

        Friend Shared Function GetTransparentColor() As Color
            ' A Transparent back colour on a child control is emulated by painting the parent
            ' behind it, so the child shows the parent's background, not the controls beneath it.
            Return Color.Transparent
        End Function

        Friend Shared Sub SetBackColor(ByVal target As Object, ByVal value As Color)
            DirectCast(target, Control).BackColor = value
        End Sub

        Friend Shared Sub SetLabelTextAlign(ByVal target As Object, ByVal value As ContentAlignment)
            DirectCast(target, Label).TextAlign = value
        End Sub

        Friend Shared Sub SetHeight(ByVal target As Object, ByVal value As Integer)
            DirectCast(target, Control).Height = value
        End Sub

        Friend Shared Sub SendControlToBack(ByVal target As Object)
            ' SendToBack moves the control to the end of its parent's Controls collection. It is
            ' then drawn beneath its siblings and docked before them.
            DirectCast(target, Control).SendToBack()
        End Sub

        Friend Shared Sub SetVisible(ByVal target As Object, ByVal value As Boolean)
            DirectCast(target, Control).Visible = value
        End Sub

        Friend Shared Sub SetSize(ByVal target As Object, ByVal value As Size)
            DirectCast(target, Control).Size = value
        End Sub

        Friend Shared Sub SetLocation(ByVal target As Object, ByVal value As Point)
            ' For a child control this point is relative to the parent's client area.
            ' SetFormLocation uses screen coordinates instead.
            DirectCast(target, Control).Location = value
        End Sub

        Friend Shared Sub SetPictureBorderStyle(ByVal target As Object, ByVal value As BorderStyle)
            DirectCast(target, PictureBox).BorderStyle = value
        End Sub

        Friend Shared Sub AssignWinMessage(ByVal value As Object)
            WinMessage = DirectCast(value, Label)
        End Sub

        Friend Shared Function ReadWinMessage() As Object
            Return WinMessage
        End Function

        Friend Shared Function GetControls(ByVal target As Object) As Object
            ' Returns the live collection, not a copy. AddControl expects exactly this object as
            ' its target.
            Return DirectCast(target, Control).Controls
        End Function

        ''' <summary>
        ''' Adding to the collection makes the form the control's parent, so the form disposes it
        ''' along with itself.
        ''' </summary>
        Friend Shared Sub AddControl(ByVal target As Object, ByVal value As Object)
            DirectCast(target, Control.ControlCollection).Add(DirectCast(value, Control))
        End Sub

        Friend Shared Sub BringControlToFront(ByVal target As Object)
            ' BringToFront moves the control to the start of its parent's collection. It is then
            ' drawn above its siblings and docked after them, so a Fill control takes whatever
            ' space is left.
            DirectCast(target, Control).BringToFront()
        End Sub

        Friend Shared Sub SetButtonText(ByVal target As Object, ByVal value As Object)
            DirectCast(target, ButtonBase).Text = DirectCast(value, String)
        End Sub

        Friend Shared Sub SetButtonBackColor(ByVal target As Object, ByVal value As Color)
            DirectCast(target, ButtonBase).BackColor = value
        End Sub

        Friend Shared Function GetFlatAppearance(ByVal target As Object) As Object
            ' The result is typed Object and is meant as the target of SetBorderSize.
            Return DirectCast(target, ButtonBase).FlatAppearance
        End Function

        ''' <summary>
        ''' BorderSize only affects buttons whose FlatStyle is Flat.
        ''' </summary>
        Friend Shared Sub SetBorderSize(ByVal target As Object, ByVal value As Integer)
            DirectCast(target, FlatButtonAppearance).BorderSize = value
        End Sub

        Friend Shared Sub SetAnchor(ByVal target As Object, ByVal value As AnchorStyles)
            ' Setting Anchor resets Dock to None, so a control should get only one of SetAnchor
            ' and SetDock.
            DirectCast(target, Control).Anchor = value
        End Sub

        Friend Shared Sub SetButtonTextAlign(ByVal target As Object, ByVal value As ContentAlignment)
            DirectCast(target, ButtonBase).TextAlign = value
        End Sub

        Friend Shared Sub SetFlatStyle(ByVal target As Object, ByVal value As FlatStyle)
            DirectCast(target, ButtonBase).FlatStyle = value
        End Sub

        ''' <summary>
        ''' The caller must dispose the returned Graphics, as MeasureText does.
        ''' </summary>
        Friend Shared Function CreateGraphicsContext(ByVal target As Object) As Object
            ' CreateGraphics forces the control's window handle to be created if it does not exist
            ' yet.
            Return DirectCast(target, Control).CreateGraphics()
        End Function

        ''' <summary>
        ''' width is the maximum layout width in pixels. Longer text wraps, and the height grows
        ''' with the number of lines.
        ''' </summary>
        Friend Shared Function MeasureString(ByVal target As Object, ByVal text As Object, ByVal fnt As Object, ByVal width As Integer) As SizeF
            ' Returns fractional sizes that include GDI+ padding. ToShort converts them to whole
            ' pixels.
            Return DirectCast(target, Graphics).MeasureString(DirectCast(text, String), DirectCast(fnt, Font), width)
        End Function

        Friend Shared Sub DisposeGraphics(ByVal target As Object)
            DirectCast(target, Graphics).Dispose()
        End Sub

        ''' <summary>
        ''' Rounds to nearest with halves to even, so 350.5 gives 350 and 351.5 gives 352. Values
        ''' outside -32768 to 32767 throw OverflowException.
        ''' </summary>
        Friend Shared Function ToShort(ByVal value As Single) As Short
            Return Convert.ToInt16(value)
        End Function

        Friend Shared Sub AssignCmdAbort(ByVal value As Object)
            CmdAbort = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdAbort() As Object
            Return CmdAbort
        End Function

        Friend Shared Sub ShowButtonAt(ByVal button As Object, ByVal text As Object, ByVal btnSize As Size, ByVal btnLocation As Point)
            ' Passes all four arguments unchanged to SetupButton.
            SetupButton(button, text, btnSize, btnLocation)
        End Sub

        Friend Shared Sub AssignCmdRetry(ByVal value As Object)
            CmdRetry = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdRetry() As Object
            Return CmdRetry
        End Function

        Friend Shared Sub AssignCmdIgnore(ByVal value As Object)
            CmdIgnore = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdIgnore() As Object
            Return CmdIgnore
        End Function

        Friend Shared Sub AssignCmdOk(ByVal value As Object)
            CmdOk = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdOk() As Object
            Return CmdOk
        End Function

        Friend Shared Sub AssignCmdCancel(ByVal value As Object)
            CmdCancel = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdCancel() As Object
            Return CmdCancel
        End Function

        Friend Shared Sub AssignCmdYes(ByVal value As Object)
            CmdYes = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdYes() As Object
            Return CmdYes
        End Function

        Friend Shared Sub AssignCmdNo(ByVal value As Object)
            CmdNo = DirectCast(value, Button)
        End Sub

        Friend Shared Function ReadCmdNo() As Object
            Return CmdNo
        End Function

        ''' <summary>
        ''' Nothing throws NullReferenceException; a non-String throws InvalidCastException.
        ''' </summary>
        Friend Shared Function TrimText(ByVal value As Object) As Object
            ' Removes leading and trailing white space, so "  " becomes "" and GetTextLength then
            ' returns 0.
            Return DirectCast(value, String).Trim()
        End Function

        Friend Shared Function MeasureTextSize(ByVal text As Object, ByVal width As Integer, ByVal fnt As Object) As Size
            ' Unlike MeasureString, this returns a whole-pixel Size and needs no Graphics from the
            ' caller.
            Return MeasureText(text, width, fnt)
        End Function

        ''' <summary>
        ''' Same casting rule as TrimText; Nothing throws.
        ''' </summary>
        Friend Shared Function GetTextLength(ByVal value As Object) As Integer
            Return DirectCast(value, String).Length
        End Function

        Friend Shared Function MaxValue(ByVal first As Integer, ByVal second As Integer) As Integer
            ' For example, MaxValue(200, 350) returns 350, and equal arguments return that value.
            Return Math.Max(first, second)
        End Function

        Friend Shared Sub RunConfigureForm()
            ' Each Run wrapper forwards to the named builder with no arguments. The builders work
            ' through the class's shared fields, not through anything passed in.
            ConfigureForm()
        End Sub

        Friend Shared Sub RunBuildHeader()
            BuildHeader()
        End Sub

        Friend Shared Sub RunBuildIcon()
            BuildIcon()
        End Sub

        Friend Shared Sub RunBuildMessage()
            BuildMessage()
        End Sub

        Friend Shared Sub RunBuildLayout()
            BuildLayout()
        End Sub

        Friend Shared Function GetAsteriskIcon() As Object
            ' SystemIcons gives the process-wide icons. IconToBitmap turns one into a separate
            ' Bitmap that a PictureBox can hold.
            Return SystemIcons.Asterisk
        End Function

        ''' <summary>
        ''' Makes a new Bitmap on each call, and the PictureBox keeps it as its Image.
        ''' </summary>
        Friend Shared Function IconToBitmap(ByVal value As Object) As Object
            Return DirectCast(value, Icon).ToBitmap()
        End Function

        Friend Shared Sub SetPictureImage(ByVal target As Object, ByVal value As Object)
            DirectCast(target, PictureBox).Image = DirectCast(value, Image)
        End Sub

        Friend Shared Function GetErrorIcon() As Object
            Return SystemIcons.Error
        End Function

        Friend Shared Function GetExclamationIcon() As Object
            Return SystemIcons.Exclamation
        End Function

        Friend Shared Function GetQuestionIcon() As Object
            Return SystemIcons.Question
        End Function

        Friend Shared Sub ApplyButtons(ByVal kind As MessageBoxButtons)
            ' Forwards the button set, for example MessageBoxButtons.YesNoCancel, to
            ' CreateButtons.
            CreateButtons(kind)
        End Sub

        Friend Shared Sub SelectControl(ByVal target As Object)
            ' Select works before the form is shown: it marks the control that receives focus when
            ' the form activates. Focus only succeeds on a visible control.
            DirectCast(target, Control).Select()
        End Sub

        ''' <summary>
        ''' Returns False when the control cannot take focus. Callers ignore the result.
        ''' </summary>
        Friend Shared Function FocusControl(ByVal target As Object) As Boolean
            Return DirectCast(target, Control).Focus()
        End Function

        ''' <summary>
        ''' Modal: returns only after the form is closed or disposed.
        ''' </summary>
        Friend Shared Function ShowFormDialog(ByVal target As Object) As DialogResult
            ' With no owner argument, ShowDialog uses the currently active window as owner.
            ' Closing with the title bar's close box returns DialogResult.Cancel.
            Return DirectCast(target, Form).ShowDialog()
        End Function

        Friend Shared Function ShowMessageInternal(ByVal msg As Object, ByVal tit As Object, ByVal icon As MessageBoxIcon, ByVal kind As MessageBoxButtons, ByVal defBut As MessageBoxDefaultButton) As DialogResult
            ' Passes message, title, icon, button set and default button to ShowMessage in the
            ' same order.
            Return ShowMessage(msg, tit, icon, kind, defBut)
        End Function

        Friend Shared Function GetPaintGraphics(ByVal args As Object) As Object
            ' This Graphics belongs to the paint event. It is valid only inside the Paint handler
            ' and must not be kept or disposed.
            Return DirectCast(args, PaintEventArgs).Graphics
        End Function

        ''' <summary>
        ''' Alpha is always 255. Each component must be 0 to 255, or ArgumentException is thrown.
        ''' </summary>
        Friend Shared Function MakeColor(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer) As Color
            Return Color.FromArgb(red, green, blue)
        End Function

        Friend Shared Function GetControlWidth(ByVal target As Object) As Integer
            ' Width and height are the control's outer size. For the form this includes borders
            ' and title bar, which is larger than its client area.
            Return DirectCast(target, Control).Width
        End Function

        Friend Shared Function GetControlHeight(ByVal target As Object) As Integer
            Return DirectCast(target, Control).Height
        End Function

        Friend Shared Sub ClearGraphics(ByVal target As Object, ByVal value As Color)
            ' Clear fills the whole clipping region with the colour, replacing anything drawn
            ' before it in this paint.
            DirectCast(target, Graphics).Clear(value)
        End Sub

        Friend Shared Sub SetCompositingMode(ByVal target As Object, ByVal value As CompositingMode)
            DirectCast(target, Graphics).CompositingMode = value
        End Sub

        Friend Shared Sub SetCompositingQuality(ByVal target As Object, ByVal value As CompositingQuality)
            DirectCast(target, Graphics).CompositingQuality = value
        End Sub

        Friend Shared Sub SetInterpolationMode(ByVal target As Object, ByVal value As InterpolationMode)
            DirectCast(target, Graphics).InterpolationMode = value
        End Sub

        Friend Shared Sub SetPixelOffsetMode(ByVal target As Object, ByVal value As PixelOffsetMode)
            DirectCast(target, Graphics).PixelOffsetMode = value
        End Sub

        Friend Shared Sub SetSmoothingMode(ByVal target As Object, ByVal value As SmoothingMode)
            ' SmoothingMode affects lines, curves and fill edges but not text, which
            ' SetTextRenderingHint controls.
            DirectCast(target, Graphics).SmoothingMode = value
        End Sub

        Friend Shared Sub SetTextRenderingHint(ByVal target As Object, ByVal value As TextRenderingHint)
            DirectCast(target, Graphics).TextRenderingHint = value
        End Sub

        Friend Shared Sub FillRectangleWith(ByVal target As Object, ByVal brush As Object, ByVal rect As Rectangle)
            ' FillRectangle covers exactly Width by Height pixels. A rectangle the size of the
            ' control fills it completely.
            DirectCast(target, Graphics).FillRectangle(DirectCast(brush, Brush), rect)
        End Sub

        Friend Shared Sub DrawRectangleOutline(ByVal target As Object, ByVal pen As Object, ByVal rect As Rectangle)
            ' DrawRectangle covers one more pixel in each direction than FillRectangle. A (0, 0,
            ' 100, 50) outline reaches x = 100, just outside a 100-pixel-wide control, so a full
            ' border needs Width - 1 and Height - 1.
            DirectCast(target, Graphics).DrawRectangle(DirectCast(pen, Pen), rect)
        End Sub

        Friend Shared Sub DisposeBrush(ByVal target As Object)
            ' Brushes and pens made for one paint are released here once the fill or outline that
            ' used them is done.
            DirectCast(target, Brush).Dispose()
        End Sub

        Friend Shared Sub DisposePen(ByVal target As Object)
            DirectCast(target, Pen).Dispose()
        End Sub

        Friend Shared Function GetMouseLocation(ByVal args As Object) As Point
            ' Location is in the client coordinates of the control that raised the event, not in
            ' screen coordinates.
            Return DirectCast(args, MouseEventArgs).Location
        End Function

        ''' <summary>
        ''' State of the mouse buttons at call time, not taken from the event arguments.
        ''' </summary>
        Friend Shared Function GetMouseButtons() As MouseButtons
            Return Control.MouseButtons
        End Function

        ''' <summary>
        ''' Culture-sensitive and case-sensitive; 0 means equal, and Nothing sorts before any
        ''' string.
        ''' </summary>
        Friend Shared Function CompareStrings(ByVal first As Object, ByVal second As Object) As Integer
            ' Under culture rules "a" sorts before "B", giving -1, whereas an ordinal comparison
            ' would put "B" first.
            Return String.Compare(DirectCast(first, String), DirectCast(second, String))
        End Function

        Friend Shared Function GetMouseX(ByVal args As Object) As Integer
            ' Same value as the X of GetMouseLocation, and also in client coordinates.
            Return DirectCast(args, MouseEventArgs).X
        End Function

        Friend Shared Function GetMouseY(ByVal args As Object) As Integer
            ' Same value as the Y of GetMouseLocation, and also in client coordinates.
            Return DirectCast(args, MouseEventArgs).Y
        End Function

        Friend Shared Function GetFormLocation(ByVal target As Object) As Point
            ' A top-level form's Location is in screen coordinates.
            Return DirectCast(target, Form).Location
        End Function

        ''' <summary>
        ''' Adds the width to X and the height to Y.
        ''' </summary>
        Friend Shared Function AddPoint(ByVal pt As Point, ByVal offset As Size) As Point
            ' For example, (100, 200) plus Size(5, -3) gives (105, 197). Negative offsets move
            ' left or up.
            Return Point.Add(pt, offset)
        End Function

        Friend Shared Sub SetFormLocation(ByVal target As Object, ByVal value As Point)
            ' Moving a form this way needs the offset from AddPoint in screen pixels. Mouse deltas
            ' from MouseEventArgs qualify because the form moves the same distance the pointer
            ' does.
            DirectCast(target, Form).Location = value
        End Sub

        Friend Shared Function GetBlackColor() As Color
            Return Color.Black
        End Function

        ''' <summary>
        ''' Throws on Nothing, so Titre must be a String.
        ''' </summary>
        Friend Shared Function ConvertToString(ByVal value As Object) As Object
            ' String.ToString returns the same string instance, so this cast only checks that the
            ' value is a String.
            Return DirectCast(value, String).ToString()
        End Function

        ''' <summary>
        ''' Drawn from a single point with no layout box, so the text never wraps; line breaks still
        ''' start new lines.
        ''' </summary>
        Friend Shared Sub DrawTextString(ByVal target As Object, ByVal text As Object, ByVal fnt As Object, ByVal brush As Object, ByVal location As PointF)
            ' The text's smoothing follows whatever SetTextRenderingHint last set on this
            ' Graphics.
            DirectCast(target, Graphics).DrawString(DirectCast(text, String), DirectCast(fnt, Font), DirectCast(brush, Brush), location)
        End Sub

        Friend Shared Function GetButtonText(ByVal target As Object) As Object
            ' Returns the button's current caption as Object, for CompareStrings or the other text
            ' helpers.
            Return DirectCast(target, ButtonBase).Text
        End Function

        ''' <summary>
        ''' Disposing a control also disposes its child controls, so the buttons, labels and picture
        ''' box go with the form.
        ''' </summary>
        Friend Shared Sub DisposeComponent(ByVal target As Object)
            ' After Dispose the window handle is released and the form cannot be shown again. A
            ' new dialog needs new controls.
            DirectCast(target, Component).Dispose()
        End Sub

    End Class
End Namespace
