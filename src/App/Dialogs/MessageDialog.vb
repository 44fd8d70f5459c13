' Shows a custom, borderless, slightly see-through message box in place of the standard one and
' returns the button the user picked as a DialogResult. Each public Show overload goes down one
' path: it measures the title and message, sizes the window from them, builds the header, icon and
' message controls, adds the buttons for the requested kind, picks the default button and then
' shows the form modally. All state is Shared, so one dialog is built at a time and each call
' replaces the previous form and controls. The header label serves as the drag handle, and both
' the form and the header paint their own gradient background and border.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace App.Dialogs
    Partial Friend Class MessageDialog

        ''' <summary>
        ''' Holds the MessageDialog for the current call; ShowMessage clears it and assigns a new
        ''' one before every dialog.
        ''' </summary>
        Private Shared Instance As Object
        ''' <summary>
        ''' WithEvents lets the Handles clauses below attach the Click, hover and focus handlers to
        ''' whichever Button each field holds; assigning a new button to a field moves the handlers
        ''' to it.
        ''' </summary>
        Private Shared WithEvents CmdOk As Button
        Private Shared WithEvents CmdYes As Button
        Private Shared WithEvents CmdNo As Button
        Private Shared WithEvents CmdCancel As Button
        Private Shared WithEvents CmdAbort As Button
        Private Shared WithEvents CmdRetry As Button
        Private Shared WithEvents CmdIgnore As Button
        ''' <summary>
        ''' Shared window that every helper reads back; Button_Click sets it to Nothing after
        ''' disposing it, and ShowMessage checks for that before disposing it again.
        ''' </summary>
        Private Shared WithEvents WinMsg As Form
        Private Shared WithEvents LblHeader As Label
        Private Shared WithEvents WinMessage As Label
        ''' <summary>
        ''' PictureBox for the icon image, typed Object and cast where it is used.
        ''' </summary>
        Private Shared InPicture As Object
        ''' <summary>
        ''' Upper bound for measured text width, set once in the shared constructor to 80 percent of
        ''' the working area width, e.g. 1536 for a 1920 wide area.
        ''' </summary>
        Private Shared MaxMsgWid As Integer
        ''' <summary>
        ''' Window size computed by ShowMessage before the form is configured; ConfigureForm and
        ''' CreateButtons both read it, so it must be set first.
        ''' </summary>
        Private Shared WndWid As Integer
        Private Shared WndHei As Integer
        ''' <summary>
        ''' Measured title width, widened by 35 in ShowMessage whenever the title or message has
        ''' text.
        ''' </summary>
        Private Shared TitleWid As Integer
        Private Shared MsgWid As Integer
        Private Shared MsgHei As Integer
        Private Shared YPos As Integer
        Private Shared DefaultFont As Object
        ''' <summary>
        ''' Mouse position inside the header at the last MouseDown, in header coordinates; used as
        ''' the anchor while dragging.
        ''' </summary>
        Private Shared DownPoint As Point
        Private Shared DefButSize As Size
        ''' <summary>
        ''' Measured message size, from which MsgWid and MsgHei are copied.
        ''' </summary>
        Private Shared MsgSize As Size
        Private Shared Style As MessageBoxButtons
        Private Shared defaultStyle As MessageBoxDefaultButton
        ''' <summary>
        ''' Last result returned by any Show overload.
        ''' </summary>
        Private Shared ultResult As DialogResult
        ''' <summary>
        ''' Set by Button_Click and returned by ShowMessage, which sets it to Cancel before each
        ''' dialog, so a dialog closed without a button returns Cancel.
        ''' </summary>
        Private Shared ButtonResult As DialogResult
        Private Shared Message As Object
        ''' <summary>
        ''' Title text; LblHeader_Paint draws it, because the header label's own text stays empty.
        ''' </summary>
        Private Shared Titre As Object

        ''' <summary>
        ''' Runs once before the type is first used: it sets the measuring limit and the font shared
        ''' by the form, the header, the message label and the painted title.
        ''' </summary>
        Shared Sub New()
            Dim area As Rectangle
            InitializeRuntime()
            area = GetWorkingArea()
            MaxMsgWid = CInt(area.Width * 0.8)
            WndWid = 0
            WndHei = 0
            TitleWid = 0
            MsgWid = 0
            MsgHei = 0
            YPos = 0
            ' The font name comes from the string table; 9 point regular.
            DefaultFont = New Font(eh.StringTable.pjp(6486), 9.0F, FontStyle.Regular)
            Message = String.Empty
            Titre = String.Empty
        End Sub

        ''' <summary>
        ''' Private, so instances come only from ShowMessage; each one gives the dialog a new Form
        ''' that the later steps read back through ReadWinMsg.
        ''' </summary>
        Private Sub New()
            InitializeRuntime()
            ddd(Me)
            AssignWinMsg(New Form())
        End Sub

        ''' <summary>
        ''' Reads WndWid and WndHei, so the sizing in ShowMessage must come first. With no border,
        ''' caption, control box, icon or taskbar entry, the Paint handlers supply the look and the
        ''' header is the only way to move the window; CenterParent places it over its owner when
        ''' shown modally.
        ''' </summary>
        Private Shared Sub ConfigureForm()
            Dim frm As Form
            frm = DirectCast(ReadWinMsg(), Form)
            SetFormText(frm, String.Empty)
            SetFormSize(frm, New Size(WndWid, WndHei))
            SetStartPosition(frm, FormStartPosition.CenterParent)
            SetFormBorderStyle(frm, FormBorderStyle.None)
            SetShowInTaskbar(frm, False)
            SetShowIcon(frm, False)
            SetControlBox(frm, False)
            SetOpacity(frm, 0.9)
            SetFont(frm, DefaultFont)
            RefreshControl(frm)
        End Sub

        ''' <summary>
        ''' Docked to the top at 24 pixels with empty text; LblHeader_Paint draws the title over its
        ''' gradient instead.
        ''' </summary>
        Private Shared Sub BuildHeader()
            Dim lbl As Label
            AssignLblHeader(New Label())
            lbl = DirectCast(ReadLblHeader(), Label)
            SetLabelText(lbl, String.Empty)
            SetLabelAutoSize(lbl, False)
            SetDock(lbl, DockStyle.Top)
            SetBackColor(lbl, GetTransparentColor())
            SetLabelTextAlign(lbl, ContentAlignment.MiddleLeft)
            SetHeight(lbl, 24)
            SetFont(lbl, DefaultFont)
            SendControlToBack(lbl)
            SetVisible(lbl, True)
            RefreshControl(lbl)
        End Sub

        ''' <summary>
        ''' A 35 by 35 box at (8, 32), just below the 24 pixel header; ShowMessage gives it the
        ''' chosen icon image or none.
        ''' </summary>
        Private Shared Sub BuildIcon()
            Dim pic As PictureBox
            InPicture = New PictureBox()
            pic = DirectCast(InPicture, PictureBox)
            SetSize(pic, New Size(35, 35))
            SetLocation(pic, New Point(8, 32))
            SetBackColor(pic, GetTransparentColor())
            SetPictureBorderStyle(pic, BorderStyle.None)
            SendControlToBack(pic)
            SetVisible(pic, True)
            RefreshControl(pic)
        End Sub

        ''' <summary>
        ''' Sized from MsgWid and MsgHei, which must already be measured, and placed at x 48, to the
        ''' right of the icon box. AutoSize is off so the measured size, not the text, sets the
        ''' label's bounds.
        ''' </summary>
        Private Shared Sub BuildMessage()
            Dim lbl As Label
            AssignWinMessage(New Label())
            lbl = DirectCast(ReadWinMessage(), Label)
            SetLabelText(lbl, String.Empty)
            SetSize(lbl, New Size(MsgWid - 30, MsgHei))
            SetLocation(lbl, New Point(48, 32))
            SetLabelAutoSize(lbl, False)
            SetFont(lbl, DefaultFont)
            SetLabelTextAlign(lbl, ContentAlignment.TopLeft)
            SetBackColor(lbl, GetTransparentColor())
            SendControlToBack(lbl)
            SetVisible(lbl, True)
            RefreshControl(lbl)
        End Sub

        ''' <summary>
        ''' Adds the controls stored by BuildHeader, BuildIcon and BuildMessage to the form, so
        ''' those must run first.
        ''' </summary>
        Private Shared Sub BuildLayout()
            Dim frm As Form
            frm = DirectCast(ReadWinMsg(), Form)
            AddControl(GetControls(frm), ReadLblHeader())
            AddControl(GetControls(frm), InPicture)
            AddControl(GetControls(frm), ReadWinMessage())
            RefreshControl(frm)
        End Sub

        ''' <summary>
        ''' Styles one button flat with no border, places it and adds it to the shared form. The
        ''' anchor keeps it at the bottom when the form resizes, with its left and right edges
        ''' following the form's sides.
        ''' </summary>
        Private Shared Sub SetupButton(ByVal button As Object, ByVal text As Object, ByVal btnSize As Size, ByVal btnLocation As Point)
            Dim btn As Button
            btn = DirectCast(button, Button)
            BringControlToFront(btn)
            SetSize(btn, btnSize)
            SetButtonText(btn, text)
            SetButtonBackColor(btn, GetTransparentColor())
            SetBorderSize(GetFlatAppearance(btn), 0)
            SetLocation(btn, btnLocation)
            SetAnchor(btn, AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
            SetButtonTextAlign(btn, ContentAlignment.MiddleCenter)
            ' Each button gets its own new Font from a separate table entry rather than the shared
            ' DefaultFont.
            SetFont(btn, New Font(eh.StringTable.pjp(6506), 9.0F, FontStyle.Regular))
            SetFlatStyle(btn, FlatStyle.Flat)
            SetVisible(btn, True)
            RefreshControl(btn)
            AddControl(GetControls(ReadWinMsg()), button)
        End Sub

        ''' <summary>
        ''' Measures text wrapped to the given width on a Graphics made from the shared form, so the
        ''' form must already exist; the Graphics is disposed right after. 100 is added to the
        ''' measured width while the height is kept, e.g. a measured width of 250 becomes 350.
        ''' </summary>
        Private Shared Function MeasureText(ByVal text As Object, ByVal width As Integer, ByVal fnt As Object) As Size
            Dim g As Graphics
            Dim measured As SizeF
            Dim result As Size
            g = DirectCast(CreateGraphicsContext(ReadWinMsg()), Graphics)
            measured = MeasureString(g, text, fnt, width)
            DisposeGraphics(g)
            result = New Size(ToShort(measured.Width + 100.0F), ToShort(measured.Height))
            Return result
        End Function

        ''' <summary>
        ''' Buttons are 56 by 24 with their top 65 pixels above the window's bottom, e.g. 95 for a
        ''' 160 high window. Two-button kinds start at half the width minus 56 and at half the
        ''' width, so the pair meets at the centre; three-button kinds sit at minus 84, minus 28 and
        ''' plus 28, which centres the middle one (3 times 56 is 168, half is 84). CInt rounds half
        ''' to even, e.g. width 301 gives 150.5 minus 56 = 94.5, which becomes 94.
        ''' </summary>
        Private Shared Sub CreateButtons(ByVal kind As MessageBoxButtons)
            Dim btnSize As Size
            Dim btnTop As Integer
            btnSize = New Size(56, 24)
            btnTop = WndHei - 65
            Select Case kind
                Case MessageBoxButtons.OKCancel
                    AssignCmdOk(New Button())
                    ' Each caption index here must match the one Button_Click compares against,
                    ' since the result is decided from the button's text.
                    ShowButtonAt(ReadCmdOk(), eh.StringTable.pjp(6574), btnSize, New Point(CInt(WndWid / 2 - 56), btnTop))
                    AssignCmdCancel(New Button())
                    ShowButtonAt(ReadCmdCancel(), eh.StringTable.pjp(6584), btnSize, New Point(CInt(WndWid / 2), btnTop))

                Case MessageBoxButtons.AbortRetryIgnore
                    AssignCmdAbort(New Button())
                    ShowButtonAt(ReadCmdAbort(), eh.StringTable.pjp(6524), btnSize, New Point(CInt(WndWid / 2 - 84), btnTop))
                    AssignCmdRetry(New Button())
                    ShowButtonAt(ReadCmdRetry(), eh.StringTable.pjp(6540), btnSize, New Point(CInt(WndWid / 2 - 28), btnTop))
                    AssignCmdIgnore(New Button())
                    ShowButtonAt(ReadCmdIgnore(), eh.StringTable.pjp(6556), btnSize, New Point(CInt(WndWid / 2 + 28), btnTop))

                Case MessageBoxButtons.YesNoCancel
                    AssignCmdYes(New Button())
                    ShowButtonAt(ReadCmdYes(), eh.StringTable.pjp(6602), btnSize, New Point(CInt(WndWid / 2 - 84), btnTop))
                    AssignCmdNo(New Button())
                    ShowButtonAt(ReadCmdNo(), eh.StringTable.pjp(6614), btnSize, New Point(CInt(WndWid / 2 - 28), btnTop))
                    AssignCmdCancel(New Button())
                    ShowButtonAt(ReadCmdCancel(), eh.StringTable.pjp(6584), btnSize, New Point(CInt(WndWid / 2 + 28), btnTop))

                Case MessageBoxButtons.YesNo
                    AssignCmdYes(New Button())
                    ShowButtonAt(ReadCmdYes(), eh.StringTable.pjp(6602), btnSize, New Point(CInt(WndWid / 2 - 56), btnTop))
                    AssignCmdNo(New Button())
                    ShowButtonAt(ReadCmdNo(), eh.StringTable.pjp(6614), btnSize, New Point(CInt(WndWid / 2), btnTop))
                Case MessageBoxButtons.RetryCancel
                    AssignCmdRetry(New Button())
                    ShowButtonAt(ReadCmdRetry(), eh.StringTable.pjp(6540), btnSize, New Point(CInt(WndWid / 2 - 56), btnTop))
                    AssignCmdCancel(New Button())
                    ShowButtonAt(ReadCmdCancel(), eh.StringTable.pjp(6584), btnSize, New Point(CInt(WndWid / 2), btnTop))
                Case MessageBoxButtons.OK
                    AssignCmdOk(New Button())
                    ' A single OK button has its left edge at half the window width minus 36.
                    ShowButtonAt(ReadCmdOk(), eh.StringTable.pjp(6574), btnSize, New Point(CInt(WndWid / 2 - 36), btnTop))
            End Select
        End Sub

        ''' <summary>
        ''' Fills the shared state, sizes the window, builds the form and blocks until it closes.
        ''' Both texts empty gives 300 by 135; a title alone gives the larger of its width plus 35
        ''' and 300, by 135; otherwise the message width plus 60 by its height plus 120, raised to
        ''' at least 300 and 135 and, with a title, to the title width plus 35. Example: a 400 by 40
        ''' message with a 200 wide title gives 460 by 160.
        ''' </summary>
        Private Shared Function ShowMessage(ByVal msg As Object, ByVal tit As Object, ByVal icon As MessageBoxIcon, ByVal kind As MessageBoxButtons, ByVal defBut As MessageBoxDefaultButton) As DialogResult
            Dim titleSize As Size
            Instance = Nothing
            Instance = New MessageDialog()
            Message = msg
            Titre = tit
            titleSize = MeasureTextSize(TrimText(Titre), MaxMsgWid, DefaultFont)
            TitleWid = titleSize.Width
            MsgSize = MeasureTextSize(TrimText(Message), MaxMsgWid, DefaultFont)
            MsgWid = MsgSize.Width
            MsgHei = MsgSize.Height
            ' And does not short-circuit in VB, so both length checks are always evaluated.
            If GetTextLength(TrimText(Message)) = 0 And GetTextLength(TrimText(Titre)) = 0 Then
                WndWid = 300
                WndHei = 135
            Else
                TitleWid = TitleWid + 35
                If GetTextLength(TrimText(Titre)) > 0 And GetTextLength(TrimText(Message)) = 0 Then
                    WndWid = MaxValue(TitleWid, 300)
                    WndHei = 135
                Else
                    WndWid = MsgWid + 60
                    WndHei = MsgHei + 120
                    If GetTextLength(TrimText(Titre)) = 0 And GetTextLength(TrimText(Message)) > 0 Then
                        WndWid = MaxValue(WndWid, 300)
                        WndHei = MaxValue(WndHei, 135)
                    ElseIf GetTextLength(TrimText(Titre)) > 0 And GetTextLength(TrimText(Message)) > 0 Then
                        WndWid = MaxValue(MaxValue(TitleWid, WndWid), 300)
                        WndHei = MaxValue(WndHei, 135)
                    End If
                End If
            End If

            RunConfigureForm()
            RunBuildHeader()
            RunBuildIcon()
            RunBuildMessage()
            RunBuildLayout()
            ' The message text is set only after the message label exists and has its measured
            ' size.
            SetLabelText(ReadWinMessage(), msg)

            ' Error and Stop share Hand's value, Warning shares Exclamation's and Information
            ' shares Asterisk's, so those members land on the same cases; any other value leaves
            ' the new picture box without an image.
            Select Case icon
                Case MessageBoxIcon.None
                    SetPictureImage(InPicture, Nothing)
                Case MessageBoxIcon.Hand
                    SetPictureImage(InPicture, IconToBitmap(GetErrorIcon()))
                Case MessageBoxIcon.Question
                    SetPictureImage(InPicture, IconToBitmap(GetQuestionIcon()))
                Case MessageBoxIcon.Exclamation
                    SetPictureImage(InPicture, IconToBitmap(GetExclamationIcon()))
                Case MessageBoxIcon.Asterisk
                    SetPictureImage(InPicture, IconToBitmap(GetAsteriskIcon()))
            End Select

            ApplyButtons(kind)

            ' Selects and focuses the default button. A request beyond the number of buttons falls
            ' back to the last one: every choice gives OK for OK, and Button3 gives Cancel, No or
            ' Cancel for the two-button kinds.
            Select Case kind
                Case MessageBoxButtons.OK
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdOk())
                            FocusControl(ReadCmdOk())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdOk())
                            FocusControl(ReadCmdOk())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdOk())
                            FocusControl(ReadCmdOk())
                    End Select
                Case MessageBoxButtons.OKCancel
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdOk())
                            FocusControl(ReadCmdOk())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdCancel())
                            FocusControl(ReadCmdCancel())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdCancel())
                            FocusControl(ReadCmdCancel())
                    End Select
                Case MessageBoxButtons.AbortRetryIgnore
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdAbort())
                            FocusControl(ReadCmdAbort())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdRetry())
                            FocusControl(ReadCmdRetry())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdIgnore())
                            FocusControl(ReadCmdIgnore())
                    End Select
                Case MessageBoxButtons.YesNoCancel
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdYes())
                            FocusControl(ReadCmdYes())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdNo())
                            FocusControl(ReadCmdNo())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdCancel())
                            FocusControl(ReadCmdCancel())
                    End Select
                Case MessageBoxButtons.YesNo
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdYes())
                            FocusControl(ReadCmdYes())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdNo())
                            FocusControl(ReadCmdNo())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdNo())
                            FocusControl(ReadCmdNo())
                    End Select
                Case MessageBoxButtons.RetryCancel
                    Select Case defBut
                        Case MessageBoxDefaultButton.Button1
                            SelectControl(ReadCmdRetry())
                            FocusControl(ReadCmdRetry())
                        Case MessageBoxDefaultButton.Button2
                            SelectControl(ReadCmdCancel())
                            FocusControl(ReadCmdCancel())
                        Case MessageBoxDefaultButton.Button3
                            SelectControl(ReadCmdCancel())
                            FocusControl(ReadCmdCancel())
                    End Select
            End Select

            RefreshControl(ReadWinMsg())
            ' Blocks until Button_Click disposes the form, or until the form is closed without a
            ' button, which leaves it to be disposed here. Its own return value is ignored; the
            ' clicked button comes from ButtonResult.
            ButtonResult = DialogResult.Cancel
            ShowFormDialog(ReadWinMsg())
            If ReadWinMsg() IsNot Nothing Then DisposeComponent(ReadWinMsg())
            ' A clicked button whose caption matches no case in Button_Click also leaves the
            ' Cancel set above.
            Return ButtonResult
        End Function

        ''' <summary>
        ''' Empty title, no icon and a single OK button; like every overload, it also stores the
        ''' result in ultResult.
        ''' </summary>
        Public Shared Function Show(ByVal msg As Object) As DialogResult
            ultResult = ShowMessageInternal(msg, String.Empty, MessageBoxIcon.None, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Return ultResult
        End Function

        ''' <summary>
        ''' Same as the one-argument overload, with a title drawn in the header.
        ''' </summary>
        Public Shared Function Show(ByVal msg As Object, ByVal tit As Object) As DialogResult
            ultResult = ShowMessageInternal(msg, tit, MessageBoxIcon.None, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Return ultResult
        End Function

        ''' <summary>
        ''' Adds an icon; still a single OK button.
        ''' </summary>
        Public Shared Function Show(ByVal msg As Object, ByVal tit As Object, ByVal icon As MessageBoxIcon) As DialogResult
            ultResult = ShowMessageInternal(msg, tit, icon, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Return ultResult
        End Function

        ''' <summary>
        ''' Adds the button kind; the first button is the default.
        ''' </summary>
        Public Shared Function Show(ByVal msg As Object, ByVal tit As Object, ByVal icon As MessageBoxIcon, ByVal kind As MessageBoxButtons) As DialogResult
            ultResult = ShowMessageInternal(msg, tit, icon, kind, MessageBoxDefaultButton.Button1)
            Return ultResult
        End Function

        ''' <summary>
        ''' Passes every choice through unchanged.
        ''' </summary>
        Public Shared Function Show(ByVal msg As Object, ByVal tit As Object, ByVal icon As MessageBoxIcon, ByVal kind As MessageBoxButtons, ByVal defBut As MessageBoxDefaultButton) As DialogResult
            ultResult = ShowMessageInternal(msg, tit, icon, kind, defBut)
            Return ultResult
        End Function

        ''' <summary>
        ''' Paints the whole form with a diagonal gradient and a 1 pixel border. The rectangle is
        ''' one pixel smaller than the client area because a GDI+ outline covers width plus one
        ''' pixels, so the right and bottom edges stay visible. The brush and pen are disposed here;
        ''' the Graphics belongs to the event and is not.
        ''' </summary>
        Private Shared Sub WinMsg_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles WinMsg.Paint
            Dim g As Graphics
            Dim borderPen As Pen
            Dim rect As Rectangle
            Dim backBrush As LinearGradientBrush
            g = DirectCast(GetPaintGraphics(e), Graphics)
            borderPen = New Pen(MakeColor(96, 155, 173), 1.0F)
            rect = New Rectangle(0, 0, GetControlWidth(ReadWinMsg()) - 1, GetControlHeight(ReadWinMsg()) - 1)
            backBrush = New LinearGradientBrush(rect, MakeColor(166, 197, 227), MakeColor(245, 251, 251), LinearGradientMode.BackwardDiagonal)
            ClearGraphics(g, GetTransparentColor())
            SetCompositingMode(g, CompositingMode.SourceOver)
            SetCompositingQuality(g, CompositingQuality.HighQuality)
            SetInterpolationMode(g, InterpolationMode.HighQualityBicubic)
            SetPixelOffsetMode(g, PixelOffsetMode.HighSpeed)
            SetSmoothingMode(g, SmoothingMode.HighQuality)
            SetTextRenderingHint(g, TextRenderingHint.ClearTypeGridFit)
            FillRectangleWith(g, backBrush, rect)
            DrawRectangleOutline(g, borderPen, rect)
            DisposeBrush(backBrush)
            DisposePen(borderPen)
        End Sub

        ''' <summary>
        ''' Records the grab point relative to the header for LblHeader_MouseMove.
        ''' </summary>
        Private Shared Sub LblHeader_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LblHeader.MouseDown
            DownPoint = GetMouseLocation(e)
        End Sub

        ''' <summary>
        ''' While the current mouse buttons, as text, compare equal to a table string, moves the
        ''' form by the pointer's distance from the grab point. The header moves with the form, so
        ''' the pointer is back at the grab point afterwards and each event applies only the new
        ''' movement; e.g. grabbed at (10, 5) and now at (14, 3), the form moves 4 right and 2 up.
        ''' </summary>
        Private Shared Sub LblHeader_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LblHeader.MouseMove
            Dim buttons As MouseButtons
            Dim offset As Size
            buttons = GetMouseButtons()
            If CompareStrings(buttons.ToString(), eh.StringTable.pjp(6624)) = 0 Then
                ' The value taken from DownPoint is overwritten by the next two lines.
                offset = New Size(DownPoint)
                offset.Width = GetMouseX(e) - DownPoint.X
                offset.Height = GetMouseY(e) - DownPoint.Y
                SetFormLocation(ReadWinMsg(), AddPoint(GetFormLocation(ReadWinMsg()), offset))
            End If
        End Sub

        ''' <summary>
        ''' Paints the header like the form, then draws the shared title at (2, 4) in black with the
        ''' default font. The second Graphics comes from the same event args and gets the same
        ''' quality settings before the text is drawn.
        ''' </summary>
        Private Shared Sub LblHeader_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles LblHeader.Paint
            Dim g As Graphics
            Dim borderPen As Pen
            Dim rect As Rectangle
            Dim backBrush As LinearGradientBrush
            Dim textBrush As SolidBrush
            Dim textPoint As PointF
            Dim gText As Graphics
            g = DirectCast(GetPaintGraphics(e), Graphics)
            borderPen = New Pen(MakeColor(96, 155, 173), 1.0F)
            rect = New Rectangle(0, 0, GetControlWidth(ReadLblHeader()) - 1, GetControlHeight(ReadLblHeader()) - 1)
            backBrush = New LinearGradientBrush(rect, MakeColor(166, 197, 227), MakeColor(245, 251, 251), LinearGradientMode.BackwardDiagonal)
            ClearGraphics(g, GetTransparentColor())
            SetCompositingMode(g, CompositingMode.SourceOver)
            SetCompositingQuality(g, CompositingQuality.HighQuality)
            SetInterpolationMode(g, InterpolationMode.HighQualityBicubic)
            SetPixelOffsetMode(g, PixelOffsetMode.HighSpeed)
            SetSmoothingMode(g, SmoothingMode.HighQuality)
            SetTextRenderingHint(g, TextRenderingHint.ClearTypeGridFit)
            FillRectangleWith(g, backBrush, rect)
            DrawRectangleOutline(g, borderPen, rect)
            textBrush = New SolidBrush(GetBlackColor())
            textPoint = New PointF(2.0F, 4.0F)
            gText = DirectCast(GetPaintGraphics(e), Graphics)
            SetCompositingMode(gText, CompositingMode.SourceOver)
            SetCompositingQuality(gText, CompositingQuality.HighQuality)
            SetInterpolationMode(gText, InterpolationMode.HighQualityBicubic)
            SetPixelOffsetMode(gText, PixelOffsetMode.HighSpeed)
            SetSmoothingMode(gText, SmoothingMode.HighQuality)
            SetTextRenderingHint(gText, TextRenderingHint.ClearTypeGridFit)
            DrawTextString(gText, ConvertToString(Titre), DefaultFont, textBrush, textPoint)
            DisposeBrush(textBrush)
            DisposeBrush(backBrush)
            DisposePen(borderPen)
        End Sub

        ''' <summary>
        ''' Turns the clicked button's caption back into a result using the same table entries as
        ''' CreateButtons. Disposing the form ends the modal call in ShowMessage, and clearing the
        ''' field keeps ShowMessage from disposing it a second time.
        ''' </summary>
        Private Shared Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOk.Click, CmdYes.Click, CmdNo.Click, CmdCancel.Click, CmdAbort.Click, CmdRetry.Click, CmdIgnore.Click
            Dim btn As Button
            btn = DirectCast(sender, Button)
            Select Case DirectCast(GetButtonText(btn), String)
                Case eh.StringTable.pjp(6574)
                    ButtonResult = DialogResult.OK
                Case eh.StringTable.pjp(6584)
                    ButtonResult = DialogResult.Cancel
                Case eh.StringTable.pjp(6524)
                    ButtonResult = DialogResult.Abort
                Case eh.StringTable.pjp(6540)
                    ButtonResult = DialogResult.Retry
                Case eh.StringTable.pjp(6556)
                    ButtonResult = DialogResult.Ignore
                Case eh.StringTable.pjp(6602)
                    ButtonResult = DialogResult.Yes
                Case eh.StringTable.pjp(6614)
                    ButtonResult = DialogResult.No
            End Select
            DisposeComponent(ReadWinMsg())
            AssignWinMsg(Nothing)
        End Sub

        ''' <summary>
        ''' Hover and focus give a button the standard look; MouseLeave and Leave make it flat
        ''' again, so a focused button turns flat once the mouse leaves it.
        ''' </summary>
        Private Shared Sub Button_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOk.MouseHover, CmdYes.MouseHover, CmdNo.MouseHover, CmdCancel.MouseHover, CmdAbort.MouseHover, CmdRetry.MouseHover, CmdIgnore.MouseHover
            Dim btn As Button = DirectCast(sender, Button)
            SetFlatStyle(btn, FlatStyle.Standard)
        End Sub

        ''' <summary>
        ''' Focus by keyboard or click shows the standard look, the same as hovering.
        ''' </summary>
        Private Shared Sub Button_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOk.Enter, CmdYes.Enter, CmdNo.Enter, CmdCancel.Enter, CmdAbort.Enter, CmdRetry.Enter, CmdIgnore.Enter
            Dim btn As Button = DirectCast(sender, Button)
            SetFlatStyle(btn, FlatStyle.Standard)
        End Sub

        ''' <summary>
        ''' Returns the button to the flat style set in SetupButton.
        ''' </summary>
        Private Shared Sub Button_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOk.MouseLeave, CmdYes.MouseLeave, CmdNo.MouseLeave, CmdCancel.MouseLeave, CmdAbort.MouseLeave, CmdRetry.MouseLeave, CmdIgnore.MouseLeave
            Dim btn As Button = DirectCast(sender, Button)
            SetFlatStyle(btn, FlatStyle.Flat)
        End Sub

        ''' <summary>
        ''' Losing focus also returns the button to the flat style.
        ''' </summary>
        Private Shared Sub Button_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOk.Leave, CmdYes.Leave, CmdNo.Leave, CmdCancel.Leave, CmdAbort.Leave, CmdRetry.Leave, CmdIgnore.Leave
            Dim btn As Button = DirectCast(sender, Button)
            SetFlatStyle(btn, FlatStyle.Flat)
        End Sub

    End Class
End Namespace
