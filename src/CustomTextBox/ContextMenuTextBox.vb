' Extends the standard text box with three optional behaviours that all run from the control's own
' events: a silver prompt shown while the box is empty and unfocused, key filtering chosen by
' TextDataType, and a replacement right-click menu whose items send keystrokes. The constructor
' wires GotFocus, LostFocus, HandleCreated and KeyPress to private handlers, and it builds the
' menu strip and its five items, which ShowCustomMenu later attaches or detaches. Prompt state
' lives in shared flags: handle creation shows the prompt and activates it, the focus handlers
' swap prompt and real text and record whether input was left behind, and GetInputText reads the
' same flags to hide the prompt from callers. The shared Friend helpers at the end wrap each
' framework call behind Object parameters and cast back inside.
Namespace CustomTextBox
Partial Friend Class ContextMenuTextBox
    Inherits TextBox

    ''' <summary>
    ''' What the box accepts; 1, any text, is the default. The designers also use Number for
    ''' Numeric and Decimal or 小数 for DecimalNumber.
    ''' </summary>
    Public Enum TextKind
        Text = 1
        Numeric = 2
        ''' <summary>
        ''' Number, Decimal and 小数 are aliases with the same values as Numeric and DecimalNumber, so
        ''' the Select Case in OnTextKeyPress treats them identically and no alias has a branch of
        ''' its own.
        ''' </summary>
        Number = 2
        DecimalNumber = 3
        [Decimal] = 3
        小数 = 3
        IPAddress = 4
    End Enum

    ''' <summary>
    ''' When False, the focus and handle-created handlers return at once and GetInputText returns
    ''' Text unchanged.
    ''' </summary>
    Private m_promptEnabled As Boolean
    ''' <summary>
    ''' Held as Object and cast to String by PromptText; the constructor starts it as an empty
    ''' string.
    ''' </summary>
    Private m_promptText As Object
    ''' <summary>
    ''' Gates both focus handlers: while it is False they change neither text nor colour.
    ''' </summary>
    Private m_promptActive As Boolean
    ''' <summary>
    ''' Recorded on LostFocus: True when the box was left holding text, False when it was left empty
    ''' and the prompt was put back.
    ''' </summary>
    Private m_hasInput As Boolean
    Private m_textDataType As TextKind
    ''' <summary>
    ''' The ContextMenuStrip built once in the constructor; setMyContextMenu refills it each time
    ''' ShowCustomMenu turns on.
    ''' </summary>
    Private m_contextMenu As Object
    Private m_showCustomMenu As Boolean '是否使用自定义的右键菜单
    Private m_undoItem As Object
    Private m_clearItem As Object
    Private m_deleteItem As Object
    Private m_selectAllItem As Object
    Private m_negativeItem As Object
    ''' <summary>
    ''' GetInputText needs this to tell whether the prompt could be on screen; both focus handlers
    ''' set it before their early return, so it stays correct even with prompts off.
    ''' </summary>
    Private m_isFocused As Boolean '存放焦点状态

    <System.ComponentModel.Description("是否显示自定义的右键菜单.")>
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Category("MyCustomize")>
    Public Property ShowCustomMenu As Boolean
        Get
            Return m_showCustomMenu
        End Get
        Set(value As Boolean)
            ' Acting only on a change keeps setMyContextMenu from running twice in a row with
            ' True, which would hook each Click handler a second time and run each item's action
            ' twice per click.
            If m_showCustomMenu <> value Then
                m_showCustomMenu = value
                setMyContextMenu(m_showCustomMenu)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("提示文本.")>
    <System.ComponentModel.DefaultValue(0)>
    <System.ComponentModel.Category("MyCustomize")>
    Public Property PromptText As String
        Get
            ' The cast succeeds because only strings are stored in m_promptText, by the
            ' constructor and by the setter.
            Return DirectCast(m_promptText, String)
        End Get
        Set(value As String)
            ' Only stored: the text on screen is not touched here, because OnTextHandleCreated and
            ' OnTextLostFocus are what copy the prompt into the box.
            m_promptText = value
        End Set
    End Property

    <System.ComponentModel.Description("提示文本开关.")>
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Category("MyCustomize")>
    Public Property PromptEnabled As Boolean
        Get
            Return m_promptEnabled
        End Get
        Set(value As Boolean)
            ' Takes effect at the next focus or handle-created event; turning it off while the
            ' prompt is showing leaves the prompt in the box, and GetInputText then returns it as
            ' Text.
            m_promptEnabled = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(1)>
    <System.ComponentModel.Description("文本数据类型.")>
    <System.ComponentModel.Category("MyCustomize")>
    <System.ComponentModel.Browsable(True)>
    Public Property TextDataType As TextKind
        Get
            Return m_textDataType
        End Get
        Set(value As TextKind)
            ' OnTextKeyPress reads this on each keystroke, so a change applies from the next key
            ' and text already in the box is not rechecked. A value outside 1 to 4, such as 0,
            ' matches no Case and lets every key through.
            m_textDataType = value
        End Set
    End Property

    ''' <summary>
    ''' When a prompt is shown, nothing has been entered and the box is unfocused, Text holds the
    ''' prompt, so an empty string is returned instead. Otherwise Text is returned as it stands.
    ''' </summary>
    Public Function GetInputText() As String
        Dim result As String
        ' And does not short-circuit, so all four flags are read. For example, with a prompt set
        ' at handle creation, a box that has never received focus returns an empty string rather
        ' than the prompt.
        Dim showingPrompt As Boolean = m_promptEnabled And m_promptActive And Not m_hasInput And Not m_isFocused
        If showingPrompt Then
            result = ""
        Else
            result = DirectCast(GetText(Me), String)
        End If
        Return result
    End Function

    '获得焦点
    Private Sub OnTextGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Set before the early return so GetInputText sees the real focus state even when prompts
        ' are disabled.
        m_isFocused = True
        If Not m_promptEnabled Then
            Return
        End If
        If m_promptActive Then
            ' Text left behind that happens to equal the prompt survives, because m_hasInput was
            ' set True when the box lost focus. The comparison is case-sensitive, so a prompt of
            ' "Name" does not match "name".
            Dim showingPrompt As Boolean = Not m_hasInput And CompareText(GetText(Me), m_promptText, False) = 0
            If showingPrompt Then
                ' The text is cleared only when no input has been recorded and it is the prompt, so
                ' text typed earlier, or set before the box first loses focus, is left untouched.
                SetText(Me, "")
                ' Black restores the normal input colour before the user starts typing.
                SetForeColor(Me, GetActiveColor())
            End If
        End If
    End Sub

    '失去焦点
    Private Sub OnTextLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        m_isFocused = False
        If Not m_promptEnabled Then
            Return
        End If
        If m_promptActive Then
            ' Len returns 0 for an empty or Nothing string, so an empty box takes the prompt
            ' branch.
            Dim hasText As Boolean = GetLength(GetText(Me)) > 0
            If hasText Then
                m_hasInput = True
            Else
                m_hasInput = False
                ' From here until the next GotFocus, Text holds the prompt, so callers must read
                ' the real value through GetInputText.
                SetText(Me, m_promptText)
                SetForeColor(Me, GetInactiveColor())
            End If
        End If
    End Sub

    ''' <summary>
    ''' This runs whenever the window handle is created. PromptEnabled and PromptText must be set
    ''' before then to show the prompt at all; a later change to PromptText first appears when the
    ''' box next loses focus.
    ''' </summary>
    Private Sub OnTextHandleCreated(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_promptEnabled Then
            Return
        End If
        ' A non-empty prompt replaces whatever Text was set earlier, so an initial value assigned
        ' before the handle exists is overwritten by the prompt.
        Dim hasPrompt As Boolean = GetLength(m_promptText) > 0
        If hasPrompt Then
            '显示提示文本
            SetText(Me, m_promptText)
            SetForeColor(Me, GetInactiveColor())
            m_promptActive = True
        Else
            ' With an empty prompt the text is written back to itself and painted black, and
            ' m_promptActive is not set, so the focus handlers leave the text alone.
            SetText(Me, GetTextValue(Me))
            SetForeColor(Me, GetActiveColor())
        End If
    End Sub

    ''' <summary>
    ''' Enabling clears the strip, then adds the five items in the order of their fields, hooking
    ''' each Click handler just before the item is added, and finally attaches the strip to the box.
    ''' Disabling unhooks the same handlers and detaches the strip but leaves the items in it.
    ''' </summary>
    Private Sub setMyContextMenu(ByVal enable As Boolean)
        If enable Then
            ' Clearing first keeps a later enable from listing each item twice; the items
            ' themselves are the ones built once in the constructor.
            ClearItems(GetItems(m_contextMenu))

            AddClickHandler(m_undoItem, New EventHandler(AddressOf UndoItem_Click))
            AddItem(GetItems(m_contextMenu), m_undoItem)

            AddClickHandler(m_clearItem, New EventHandler(AddressOf ClearItem_Click))
            AddItem(GetItems(m_contextMenu), m_clearItem)

            AddClickHandler(m_deleteItem, New EventHandler(AddressOf DeleteItem_Click))
            AddItem(GetItems(m_contextMenu), m_deleteItem)

            AddClickHandler(m_selectAllItem, New EventHandler(AddressOf SelectAllItem_Click))
            AddItem(GetItems(m_contextMenu), m_selectAllItem)

            AddClickHandler(m_negativeItem, New EventHandler(AddressOf NegativeItem_Click))
            AddItem(GetItems(m_contextMenu), m_negativeItem)

            SetContextMenu(Me, m_contextMenu)
        Else
            '注销相关菜单项事件
            RemoveClickHandler(m_undoItem, New EventHandler(AddressOf UndoItem_Click))
            ' A fresh delegate can remove the earlier one because delegates to the same method on
            ' the same instance compare equal; removing a handler that was never added does
            ' nothing.
            RemoveClickHandler(m_clearItem, New EventHandler(AddressOf ClearItem_Click))
            RemoveClickHandler(m_deleteItem, New EventHandler(AddressOf DeleteItem_Click))
            RemoveClickHandler(m_selectAllItem, New EventHandler(AddressOf SelectAllItem_Click))
            RemoveClickHandler(m_negativeItem, New EventHandler(AddressOf NegativeItem_Click))

            ' With no ContextMenuStrip set, right-click falls back to the TextBox's standard menu.
            SetContextMenu(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New()
        InitializeRuntime()
        mvh(Me)

        ' Wiring in the constructor means the handlers exist before the handle is created, so
        ' OnTextHandleCreated sees the first creation.
        AddGotFocusHandler(Me, New EventHandler(AddressOf OnTextGotFocus))
        AddLostFocusHandler(Me, New EventHandler(AddressOf OnTextLostFocus))
        AddHandleCreatedHandler(Me, New EventHandler(AddressOf OnTextHandleCreated))
        AddKeyPressHandler(Me, New KeyPressEventHandler(AddressOf OnTextKeyPress))

        '初始化参数
        m_promptEnabled = False
        m_promptText = ""
        ' Set only when a prompt is shown at handle creation.
        m_promptActive = False
        m_hasInput = False
        m_textDataType = TextKind.Text
        ' Created once per box and kept for its lifetime; setMyContextMenu only refills it and
        ' attaches or detaches it.
        m_contextMenu = New System.Windows.Forms.ContextMenuStrip()
        m_showCustomMenu = False
        m_isFocused = False

        ' Each item's Name and Text come from StringTable by index; no item is added to the strip
        ' or hooked up until ShowCustomMenu is set True.
        m_undoItem = New System.Windows.Forms.ToolStripMenuItem()
        SetItemName(m_undoItem, StringTable.pjp(28656))
        SetItemText(m_undoItem, StringTable.pjp(28698))

        m_clearItem = New System.Windows.Forms.ToolStripMenuItem()
        SetItemName(m_clearItem, StringTable.pjp(28706))
        SetItemText(m_clearItem, StringTable.pjp(28748))

        m_deleteItem = New System.Windows.Forms.ToolStripMenuItem()
        SetItemName(m_deleteItem, StringTable.pjp(28756))
        SetItemText(m_deleteItem, StringTable.pjp(28798))

        m_selectAllItem = New System.Windows.Forms.ToolStripMenuItem()
        SetItemName(m_selectAllItem, StringTable.pjp(28806))
        SetItemText(m_selectAllItem, StringTable.pjp(28848))

        m_negativeItem = New System.Windows.Forms.ToolStripMenuItem()
        SetItemName(m_negativeItem, StringTable.pjp(28856))
        SetItemText(m_negativeItem, StringTable.pjp(28898))
    End Sub

    ''' <summary>
    ''' Each item acts by sending a keystroke string from StringTable through SendKeys.Send, so the
    ''' keys act on whichever control holds focus when they are processed.
    ''' </summary>
    Private Sub UndoItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SendKeys(StringTable.pjp(28906))
    End Sub
    Private Sub ClearItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SendKeys(StringTable.pjp(28914))
    End Sub
    Private Sub DeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SendKeys(StringTable.pjp(28922))
    End Sub
    Private Sub SelectAllItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SendKeys(StringTable.pjp(28930))
    End Sub
    Private Sub NegativeItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        SendKeys(StringTable.pjp(28938))
    End Sub

    ''' <summary>
    ''' Filters each typed character by TextDataType. A key is refused by setting Handled True,
    ''' which keeps it out of the box; otherwise Handled is left or set False and the TextBox
    ''' inserts it. Keys outside the allowed set are refused only if they fall in one of the
    ''' printable categories tested, so control characters such as Ctrl+C or Ctrl+V pass through.
    ''' </summary>
    Private Sub OnTextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case TextDataType
            ' Text mode filters nothing.
            Case TextKind.Text

            Case TextKind.Numeric
                ' The allowed set here is digits, Backspace and the character held in StringTable
                ' entry 8442.
                Dim allowed As Boolean = IsDigitChar(GetKeyChar(e)) Or GetKeyChar(e) = ChrW(Keys.Back) Or CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(8442), False) = 0
                If allowed Then
                    ' That character is refused once the box holds any text, so it can only go
                    ' into an empty box as the first character. The check uses the whole text
                    ' length, not the caret position.
                    Dim misplacedSign As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(8442), False) = 0 And GetStringLength(GetText(Me)) > 0
                    If misplacedSign Then
                        SetHandled(e, True)
                    Else
                        ' FindText returns a 1-based position or 0, so > 0 means the character
                        ' from entry 28958 is already in the box and another one is refused.
                        Dim secondPoint As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0 And FindText(GetText(Me), StringTable.pjp(28958), CompareMethod.Binary) > 0
                        If secondPoint Then
                            SetHandled(e, True)
                        Else
                            Dim isPoint As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0
                            If isPoint Then
                                ' That character is refused in an empty box, so it cannot be the
                                ' first character.
                                Dim hasText As Boolean = GetStringLength(GetText(Me)) > 0
                                If hasText Then
                                    SetHandled(e, False)
                                Else
                                    SetHandled(e, True)
                                End If
                            Else
                                ' A key equal to entry 6662 is refused only when the whole text
                                ' equals entry 6662 or entry 28964; any other content accepts it.
                                Dim leadingZero As Boolean = (CompareText(GetText(Me), StringTable.pjp(6662), False) = 0 Or CompareText(GetText(Me), StringTable.pjp(28964), False) = 0) And CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(6662), False) = 0
                                If leadingZero Then
                                    SetHandled(e, True)
                                Else
                                    SetHandled(e, False)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Enter arrives as a carriage return, which counts as white space, so it is
                    ' swallowed here too, while Escape is a control character and passes.
                    Dim printable As Boolean = IsDigitChar(GetKeyChar(e)) Or IsLowerChar(GetKeyChar(e)) Or IsNumberChar(GetKeyChar(e)) Or IsPunctuationChar(GetKeyChar(e)) Or IsSeparatorChar(GetKeyChar(e)) Or IsSymbolChar(GetKeyChar(e)) Or IsUpperChar(GetKeyChar(e)) Or IsWhiteSpaceChar(GetKeyChar(e)) Or Char.IsLetter(GetKeyChar(e))
                    If printable Then
                        SetHandled(e, True)
                    End If
                End If

            Case TextKind.DecimalNumber
                ' Same checks as the Numeric branch, but entry 28958 is also in the allowed set,
                ' so the second-occurrence and empty-box checks below decide whether it is
                ' accepted.
                Dim allowed As Boolean = IsDigitChar(GetKeyChar(e)) Or GetKeyChar(e) = ChrW(Keys.Back) Or CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0 Or CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(8442), False) = 0
                If allowed Then
                    Dim misplacedSign As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(8442), False) = 0 And GetStringLength(GetText(Me)) > 0
                    If misplacedSign Then
                        SetHandled(e, True)
                    Else
                        Dim secondPoint As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0 And FindText(GetText(Me), StringTable.pjp(28958), CompareMethod.Binary) > 0
                        If secondPoint Then
                            SetHandled(e, True)
                        Else
                            Dim isPoint As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0
                            If isPoint Then
                                Dim hasText As Boolean = GetStringLength(GetText(Me)) > 0
                                If hasText Then
                                    SetHandled(e, False)
                                Else
                                    SetHandled(e, True)
                                End If
                            Else
                                Dim leadingZero As Boolean = (CompareText(GetText(Me), StringTable.pjp(6662), False) = 0 Or CompareText(GetText(Me), StringTable.pjp(28964), False) = 0) And CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(6662), False) = 0
                                If leadingZero Then
                                    SetHandled(e, True)
                                Else
                                    SetHandled(e, False)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' As in Numeric, only printable keys outside the allowed set are swallowed.
                    Dim printable As Boolean = IsDigitChar(GetKeyChar(e)) Or IsLowerChar(GetKeyChar(e)) Or IsNumberChar(GetKeyChar(e)) Or IsPunctuationChar(GetKeyChar(e)) Or IsSeparatorChar(GetKeyChar(e)) Or IsSymbolChar(GetKeyChar(e)) Or IsUpperChar(GetKeyChar(e)) Or IsWhiteSpaceChar(GetKeyChar(e)) Or Char.IsLetter(GetKeyChar(e))
                    If printable Then
                        SetHandled(e, True)
                    End If
                End If

            Case TextKind.IPAddress
                ' The key is tested by appending it to the end of the current text, whatever the
                ' caret position or selection. For example, with "25" in the box, typing "6" gives
                ' "256", which Val reads as 256 > 255, so the key is refused.
                Dim candidate As String = DirectCast(GetText(Me), String)
                candidate = DirectCast(ConcatText(candidate, GetKeyChar(e).ToString()), String)
                Dim invalid As Boolean = Not IsValidAddress(candidate)
                If invalid Then
                    Dim printable As Boolean = IsDigitChar(GetKeyChar(e)) Or IsLowerChar(GetKeyChar(e)) Or IsNumberChar(GetKeyChar(e)) Or IsPunctuationChar(GetKeyChar(e)) Or IsSeparatorChar(GetKeyChar(e)) Or IsSymbolChar(GetKeyChar(e)) Or IsUpperChar(GetKeyChar(e)) Or IsWhiteSpaceChar(GetKeyChar(e)) Or Char.IsLetter(GetKeyChar(e))
                    If printable Then
                        SetHandled(e, True)
                    End If
                Else
                    ' When the candidate passes, only digits, Backspace and entry 28958 are
                    ' accepted.
                    Dim allowed As Boolean = IsDigitChar(GetKeyChar(e)) Or GetKeyChar(e) = ChrW(Keys.Back) Or CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0
                    If allowed Then
                        Dim isPoint As Boolean = CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(28958), False) = 0
                        If isPoint Then
                            Dim hasText As Boolean = GetStringLength(GetText(Me)) > 0
                            If hasText Then
                                SetHandled(e, False)
                            Else
                                SetHandled(e, True)
                            End If
                        Else
                            ' A key equal to entry 6662 is refused only when the entire text is
                            ' exactly that entry; the check looks at the whole box, not the
                            ' current segment.
                            Dim doubleZero As Boolean = CompareText(GetText(Me), StringTable.pjp(6662), False) = 0 And CompareText(ToStringValue(GetKeyChar(e)), StringTable.pjp(6662), False) = 0
                            If doubleZero Then
                                SetHandled(e, True)
                            Else
                                SetHandled(e, False)
                            End If
                        End If
                    Else
                        Dim printable As Boolean = IsDigitChar(GetKeyChar(e)) Or IsLowerChar(GetKeyChar(e)) Or IsNumberChar(GetKeyChar(e)) Or IsPunctuationChar(GetKeyChar(e)) Or IsSeparatorChar(GetKeyChar(e)) Or IsSymbolChar(GetKeyChar(e)) Or IsUpperChar(GetKeyChar(e)) Or IsWhiteSpaceChar(GetKeyChar(e)) Or Char.IsLetter(GetKeyChar(e))
                        If printable Then
                            SetHandled(e, True)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Judges an address while it is being typed, not a finished one: it allows at most four
    ''' dot-separated parts, each at most 255 by Val, and allows an empty part only after a
    ''' non-empty one. For example, "192." passes; "1.." fails at its third part because the part
    ''' before is empty; ".5" fails on its empty first part; and "1.2.3.4." fails with five parts.
    ''' </summary>
    Private Function IsValidAddress(ByVal text As String) As Boolean
        If CompareText(text, "", False) = 0 Then
            Return True
        End If

        ' String.Split keeps empty entries, so a leading, trailing or doubled dot shows up as an
        ' empty part for the loop to inspect.
        Dim parts As String() = DirectCast(SplitText(text, New Char() {"."c}), String())
        If parts.Length > 4 Then
            Return False
        End If

        For i As Integer = 0 To parts.Length - 1
            ' Val gives 0 for an empty part or for letters, so only digit runs above 255 trip the
            ' size test.
            Dim suspect As Boolean = CompareText(parts(i), "", False) = 0 Or ParseNumber(parts(i)) > 255
            If suspect Then
                Dim tooLarge As Boolean = ParseNumber(parts(i)) > 255
                If tooLarge Then
                    Return False
                End If
                Dim notFirst As Boolean = i > 0
                If Not notFirst Then
                    Return False
                End If
                ' Reached only for an empty part with i > 0, because oversized parts have already
                ' returned False.
                Dim previousEmpty As Boolean = CompareText(parts(i - 1), "", False) = 0
                If previousEmpty Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Each helper takes and returns Object and casts inside, so a wrong argument type shows up as
    ''' an InvalidCastException at run time rather than at compile time.
    ''' </summary>
    Friend Shared Function GetText(ByVal target As Object) As Object
        Return DirectCast(target, TextBox).Text
    End Function

    Friend Shared Sub SetText(ByVal target As Object,
        ByVal value As Object)
        DirectCast(target, TextBox).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Black marks real input, and GetInactiveColor's Silver marks the prompt.
    ''' </summary>
    Friend Shared Function GetActiveColor() As Color
        Return Color.Black
    End Function
    Friend Shared Sub SetForeColor(ByVal target As Object,
        ByVal value As Color)
        DirectCast(target, TextBoxBase).ForeColor = value
    End Sub
    ''' <summary>
    ''' Len gives 0 for Nothing, while GetStringLength reads String.Length directly.
    ''' </summary>
    Friend Shared Function GetLength(ByVal value As Object) As Integer
        Return Len(DirectCast(value, String))
    End Function
    Friend Shared Function GetInactiveColor() As Color
        Return Color.Silver
    End Function
    ''' <summary>
    ''' Returns the same value as GetText; OnTextHandleCreated uses it to write the text back
    ''' unchanged.
    ''' </summary>
    Friend Shared Function GetTextValue(ByVal target As Object) As Object
        Return DirectCast(target, TextBox).Text
    End Function

    ''' <summary>
    ''' The cast works for the ContextMenuStrip because it derives from ToolStrip.
    ''' </summary>
    Friend Shared Function GetItems(ByVal target As Object) As Object
        Return DirectCast(target, ToolStrip).Items
    End Function
    Friend Shared Sub ClearItems(ByVal target As Object)
        DirectCast(target, ToolStripItemCollection).Clear()
    End Sub
    Friend Shared Sub AddClickHandler(ByVal target As Object,
        ByVal handler As Object)
        AddHandler DirectCast(target, ToolStripItem).Click,
            DirectCast(handler, EventHandler)
    End Sub
    ''' <summary>
    ''' Returns the new item's index, which setMyContextMenu ignores.
    ''' </summary>
    Friend Shared Function AddItem(ByVal target As Object,
        ByVal item As Object) As Integer
        Return DirectCast(target, ToolStripItemCollection).Add(DirectCast(item, ToolStripItem))
    End Function

    ''' <summary>
    ''' Passing Nothing detaches the strip, and DirectCast of Nothing to ContextMenuStrip is
    ''' allowed.
    ''' </summary>
    Friend Shared Sub SetContextMenu(ByVal target As Object, ByVal menu As Object)
        DirectCast(target, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub
    Friend Shared Sub RemoveClickHandler(ByVal target As Object,
        ByVal handler As Object)
        RemoveHandler DirectCast(target, ToolStripItem).Click,
            DirectCast(handler, EventHandler)
    End Sub
    Friend Shared Sub InitializeRuntime()
        AppHost.StartupHelper.plz()
    End Sub
    Friend Shared Sub AddGotFocusHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, Control).GotFocus, DirectCast(handler, EventHandler)
    End Sub
    Friend Shared Sub AddLostFocusHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, Control).LostFocus, DirectCast(handler, EventHandler)
    End Sub
    Friend Shared Sub AddHandleCreatedHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, Control).HandleCreated, DirectCast(handler, EventHandler)
    End Sub
    Friend Shared Sub AddKeyPressHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, Control).KeyPress, DirectCast(handler, KeyPressEventHandler)
    End Sub
    Friend Shared Sub SetItemName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Name = DirectCast(value, String)
    End Sub
    Friend Shared Sub SetItemText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = DirectCast(value, String)
    End Sub
    ''' <summary>
    ''' SendKeys.Send queues the keys for the active application and returns without waiting for
    ''' them to be processed.
    ''' </summary>
    Friend Shared Sub SendKeys(ByVal keys As Object)
        System.Windows.Forms.SendKeys.Send(DirectCast(keys, String))
    End Sub
    Friend Shared Function GetKeyChar(ByVal args As Object) As Char
        Return DirectCast(args, KeyPressEventArgs).KeyChar
    End Function
    Friend Shared Function IsDigitChar(ByVal c As Char) As Boolean
        Return Char.IsDigit(c)
    End Function
    ''' <summary>
    ''' CStr turns the Char into a one-character string so it can be compared with StringTable
    ''' entries.
    ''' </summary>
    Friend Shared Function ToStringValue(ByVal c As Char) As Object
        Return CStr(c)
    End Function
    Friend Shared Function CompareText(ByVal first As Object,
        ByVal second As Object, ByVal ignoreCase As Boolean) As Integer
        ' When ignoreCase is False the comparison is binary, so it is case-sensitive; 0 means equal.
        Return StrComp(DirectCast(first, String), DirectCast(second, String), If(ignoreCase, CompareMethod.Text, CompareMethod.Binary))
    End Function
    Friend Shared Function GetStringLength(ByVal value As Object) As Integer
        Return DirectCast(value, String).Length
    End Function
    Friend Shared Sub SetHandled(ByVal args As Object,
        ByVal value As Boolean)
        DirectCast(args, KeyPressEventArgs).Handled = value
    End Sub
    Friend Shared Function FindText(ByVal text As Object, ByVal search As Object, ByVal compare As CompareMethod) As Integer
        Return InStr(DirectCast(text, String), DirectCast(search, String), compare)
    End Function
    Friend Shared Function IsLowerChar(ByVal c As Char) As Boolean
        Return Char.IsLower(c)
    End Function
    Friend Shared Function IsNumberChar(ByVal c As Char) As Boolean
        Return Char.IsNumber(c)
    End Function
    Friend Shared Function IsPunctuationChar(ByVal c As Char) As Boolean
        Return Char.IsPunctuation(c)
    End Function
    Friend Shared Function IsSeparatorChar(ByVal c As Char) As Boolean
        Return Char.IsSeparator(c)
    End Function
    Friend Shared Function IsSymbolChar(ByVal c As Char) As Boolean
        Return Char.IsSymbol(c)
    End Function
    Friend Shared Function IsUpperChar(ByVal c As Char) As Boolean
        Return Char.IsUpper(c)
    End Function
    Friend Shared Function IsWhiteSpaceChar(ByVal c As Char) As Boolean
        Return Char.IsWhiteSpace(c)
    End Function
    ''' <summary>
    ''' String.Concat treats a Nothing argument as empty.
    ''' </summary>
    Friend Shared Function ConcatText(ByVal first As Object, ByVal second As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String))
    End Function
    Friend Shared Function SplitText(ByVal text As Object,
        ByVal separators As Object) As Object
        Return DirectCast(text, String).Split(DirectCast(separators, Char()))
    End Function
    ''' <summary>
    ''' Val never throws on non-numeric text: it reads leading digits, skipping spaces, and stops at
    ''' the first other character, so "12a" gives 12 and "" gives 0.
    ''' </summary>
    Friend Shared Function ParseNumber(ByVal value As Object) As Double
        Return Val(DirectCast(value, String))
    End Function
End Class
End Namespace
