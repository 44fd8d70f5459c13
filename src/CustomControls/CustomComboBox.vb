' Extends a Windows Forms ComboBox with three optional behaviours configured through
' designer-visible properties: a grey hint text, a five-item context menu, and key filtering by
' DataType. The hint is driven by the HandleCreated, GotFocus and LostFocus handlers, which share
' hwText, hwFocuse and hasHanzie and act only when ShowHint is on. The menu items are built in the
' constructor, but their Click handlers and the strip are attached only when ShowCustomContextMenu
' becomes True. KeyPressInput suppresses keystrokes by setting Handled, and for the 网址或邮件 type it
' asks CheckInput to validate the text the key would produce.
#Region " Imports "
Imports Microsoft.VisualBasic
Imports System.ComponentModel
#End Region

Namespace CustomControls
    Partial Class CustomComboBox
        Inherits System.Windows.Forms.ComboBox

        ''' <summary>
        ''' hwEnable, hwText and hwFocuse back the hint feature. hasHanzie records that the user
        ''' left the box holding non-empty text, which stops GotFocus from clearing a value that
        ''' happens to equal the hint.
        ''' </summary>
        Private hwEnable As Boolean
        Private hwText As String
        Private hwFocuse As Boolean
        Private hasHanzie As Boolean
        ''' <summary>
        ''' These back ShowCustomContextMenu and ShowCustomAutoComplete, whose setters compare
        ''' against them before acting.
        ''' </summary>
        Private Zidingyiyouji As Boolean
        Private Zidingyichaxun As Boolean

        ''' <summary>
        ''' 是否显示自定义的查询下拉列表.
        ''' </summary>
        <Category("MyCustomize"), Description("是否显示自定义的查询下拉列表."), DefaultValue(False)> _
        Public Property ShowCustomAutoComplete() As Boolean
            Get
                Return Zidingyichaxun
            End Get
            Set(ByVal value As Boolean)
                ' Returning early when the value is unchanged means a repeated assignment does not
                ' reset AutoCompleteMode and AutoCompleteSource again.
                If Zidingyichaxun = value Then Exit Property
                Zidingyichaxun = value
                If Zidingyichaxun Then
                    ' Suggestions come from the combo's own Items, so they follow whatever list is
                    ' currently loaded.
                    Me.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
                    Me.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
                Else
                    Me.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
                    Me.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
                End If
            End Set
        End Property

        ''' <summary>
        ''' 是否显示自定义的右键菜单.
        ''' </summary>
        <Category("MyCustomize"), Description("是否显示自定义的右键菜单."), DefaultValue(False)> _
        Public Property ShowCustomContextMenu() As Boolean
            Get
                Return Zidingyiyouji
            End Get
            Set(ByVal value As Boolean)
                ' This guard matters: ZidingyiyoujiFunc runs AddHandler on every True call.
                ' Without the guard, setting True twice would attach each Click handler twice, and
                ' each click would send its keys twice.
                If Zidingyiyouji = value Then Exit Property
                Zidingyiyouji = value
                ZidingyiyoujiFunc(Zidingyiyouji)
            End Set
        End Property

        ''' <summary>
        ''' 提示文本.
        ''' </summary>
        <Category("MyCustomize"), Description("提示文本."), DefaultValue(0)> _
        Public Property HintText() As String
            Get
                Return hwText
            End Get
            Set(ByVal value As String)
                hwText = value
            End Set
        End Property

        ''' <summary>
        ''' 提示文本开关.
        ''' </summary>
        <Category("MyCustomize"), Description("提示文本开关."), DefaultValue(False)> _
        Public Property ShowHint() As Boolean
            Get
                Return hwEnable
            End Get
            Set(ByVal value As Boolean)
                hwEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Selects which branch of KeyPressInput filters keystrokes. 任意 has no branch there, so
        ''' every key passes.
        ''' </summary>
        Public Enum TextDataType
            任意 = 1
            数字 = 2
            数字含汉字 = 3
            网址或邮件 = 4
        End Enum
        ''' <summary>
        ''' The members start at 1, so this field's zero default is not a member; the constructor
        ''' sets it to 任意 explicitly.
        ''' </summary>
        Private szlx As TextDataType

        ''' <summary>
        ''' 文本数据类型
        ''' </summary>
        <Category("MyCustomize"), Description("文本数据类型."), DefaultValue(TextDataType.任意), Browsable(True)> _
        Public Property DataType() As TextDataType
            Get
                Return szlx
            End Get
            Set(ByVal value As TextDataType)
                szlx = value
            End Set
        End Property

        ''' <summary>
        ''' StartupHelper.plz and InitializeControl run first. The field values below are assigned
        ''' after them, so any values those calls gave these fields are replaced.
        ''' </summary>
        Sub New()
            AppHost.StartupHelper.plz()
            InitializeControl(Me)
            AddHandler Me.GotFocus, AddressOf textGotFocus
            AddHandler Me.LostFocus, AddressOf textLostFocus
            AddHandler Me.HandleCreated, AddressOf textCreated
            AddHandler Me.KeyPress, AddressOf KeyPressInput
            hwEnable = False
            hwText = ""
            hwFocuse = True
            hasHanzie = False
            szlx = TextDataType.任意
            ' The strip starts empty; ZidingyiyoujiFunc fills it when the custom menu is switched
            ' on.
            InputMenuStrip = New ContextMenuStrip
            Zidingyiyouji = False
            Zidingyichaxun = False

            ' Item names and captions are looked up from StringTable.pjp by index. The items exist
            ' from construction but are shown and wired only by ZidingyiyoujiFunc.
            MenuItem1 = New ToolStripMenuItem
            MenuItem1.Name = StringTable.pjp(28656)
            MenuItem1.Text = StringTable.pjp(28698)

            MenuItem2 = New ToolStripMenuItem
            MenuItem2.Name = StringTable.pjp(28706)
            MenuItem2.Text = StringTable.pjp(28748)

            MenuItem3 = New ToolStripMenuItem
            MenuItem3.Name = StringTable.pjp(28756)
            MenuItem3.Text = StringTable.pjp(28798)

            MenuItem4 = New ToolStripMenuItem
            MenuItem4.Name = StringTable.pjp(28806)
            MenuItem4.Text = StringTable.pjp(28848)

            MenuItem5 = New ToolStripMenuItem
            MenuItem5.Name = StringTable.pjp(28856)
            MenuItem5.Text = StringTable.pjp(28898)
        End Sub

        ''' <summary>
        ''' Removes the hint when focus arrives. If hasHanzie is False and the box shows exactly
        ''' hwText, the text is cleared and the colour goes back to black.
        ''' </summary>
        Private Sub textGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If Not hwEnable Then Exit Sub
            If hwFocuse Then
                If Not hasHanzie Then
                    ' Text set or picked while hasHanzie is still False is not the hint, so it stays.
                    If Me.Text = hwText Then Me.Text = ""
                    Me.ForeColor = Color.Black
                End If
            End If
        End Sub

        ''' <summary>
        ''' On leaving, empty text brings the hint back in silver and clears hasHanzie. Any text,
        ''' even text equal to hwText, sets hasHanzie so the next GotFocus leaves it alone. Example:
        ''' the user types nothing and tabs out, Len is 0, and Text becomes hwText again.
        ''' </summary>
        Private Sub textLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If Not hwEnable Then Exit Sub
            If hwFocuse Then
                If Len(Me.Text) > 0 Then
                    hasHanzie = True
                Else
                    hasHanzie = False
                    Me.Text = hwText
                    Me.ForeColor = Color.Silver
                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs when the window handle is created, so the initial hint appears only if ShowHint and
        ''' HintText were set before that point. With an empty hwText the current text is kept and
        ''' painted black.
        ''' </summary>
        Private Sub textCreated(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If Not hwEnable Then Exit Sub
            If Len(hwText) > 0 Then
                Me.Text = hwText
                Me.ForeColor = Color.Silver
                hwFocuse = True
            Else
                Me.Text = Me.Text
                Me.ForeColor = Color.Black
            End If
        End Sub

        ''' <summary>
        ''' True clears the strip, re-adds the five items and subscribes their Click handlers. False
        ''' only unsubscribes the handlers and detaches the strip, leaving the items in it for the
        ''' next True call to clear.
        ''' </summary>
        Private Sub ZidingyiyoujiFunc(ByVal isShow As Boolean)
            If isShow Then
                InputMenuStrip.Items.Clear()
                AddHandler MenuItem1.Click, AddressOf MenuItem1_Click
                InputMenuStrip.Items.Add(MenuItem1)
                AddHandler MenuItem2.Click, AddressOf MenuItem2_Click
                InputMenuStrip.Items.Add(MenuItem2)
                AddHandler MenuItem3.Click, AddressOf MenuItem3_Click
                InputMenuStrip.Items.Add(MenuItem3)
                AddHandler MenuItem4.Click, AddressOf MenuItem4_Click
                InputMenuStrip.Items.Add(MenuItem4)
                AddHandler MenuItem5.Click, AddressOf MenuItem5_Click
                InputMenuStrip.Items.Add(MenuItem5)
                Me.ContextMenuStrip = InputMenuStrip
            Else
                RemoveHandler MenuItem1.Click, AddressOf MenuItem1_Click
                RemoveHandler MenuItem2.Click, AddressOf MenuItem2_Click
                RemoveHandler MenuItem3.Click, AddressOf MenuItem3_Click
                RemoveHandler MenuItem4.Click, AddressOf MenuItem4_Click
                RemoveHandler MenuItem5.Click, AddressOf MenuItem5_Click
                Me.ContextMenuStrip = Nothing
            End If
        End Sub

        Private MenuItem1 As ToolStripMenuItem
        Private MenuItem2 As ToolStripMenuItem
        Private MenuItem3 As ToolStripMenuItem
        Private MenuItem4 As ToolStripMenuItem
        Private MenuItem5 As ToolStripMenuItem
        Private InputMenuStrip As ContextMenuStrip

        ''' <summary>
        ''' Each item replays a fixed keystroke string from StringTable through SendKeys, which
        ''' delivers it to whichever control has keyboard focus.
        ''' </summary>
        Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SendKeys.Send(StringTable.pjp(28906))
        End Sub

        Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SendKeys.Send(StringTable.pjp(28914))
        End Sub

        Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SendKeys.Send(StringTable.pjp(28922))
        End Sub

        Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SendKeys.Send(StringTable.pjp(28930))
        End Sub

        Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SendKeys.Send(StringTable.pjp(28938))
        End Sub

        ''' <summary>
        ''' Only characters in the listed categories are blocked. Control keys, and in 数字含汉字 letters
        ''' that have no case, are left unhandled and still reach the box.
        ''' </summary>
        Private Sub KeyPressInput(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            Dim str As String
            ' Setting e.Handled to True discards the typed character, while leaving it False lets
            ' the ComboBox insert it. Every check reads the whole Me.Text, not the caret position
            ' or the selection.
            Select Case Me.DataType
                Case TextDataType.数字
                    If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Or CStr(e.KeyChar) = StringTable.pjp(8442) Then
                        ' pjp(8442) is accepted only while the box is empty, so it can only be the
                        ' first character.
                        If CStr(e.KeyChar) = StringTable.pjp(8442) And Me.Text.Length > 0 Then
                            e.Handled = True
                        ElseIf CStr(e.KeyChar) = StringTable.pjp(28958) And InStr(Me.Text, StringTable.pjp(28958), CompareMethod.Binary) > 0 Then
                            e.Handled = True
                        ElseIf CStr(e.KeyChar) = StringTable.pjp(28958) Then
                            If Me.Text.Length > 0 Then
                                e.Handled = False
                            Else
                                e.Handled = True
                            End If
                        ElseIf (Me.Text = StringTable.pjp(6662) Or Me.Text = StringTable.pjp(28964)) And CStr(e.KeyChar) = StringTable.pjp(6662) Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    ElseIf Char.IsDigit(e.KeyChar) Or Char.IsLower(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Or Char.IsSeparator(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsUpper(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Or Char.IsLetter(e.KeyChar) Then
                        e.Handled = True
                    End If
                ' Follows the same rules as 数字, except that the blocking list omits IsLetter.
                ' Letters with no case (IsLetter but neither IsUpper nor IsLower) therefore get
                ' through.
                Case TextDataType.数字含汉字
                    If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Or CStr(e.KeyChar) = StringTable.pjp(28958) Or CStr(e.KeyChar) = StringTable.pjp(8442) Then
                        If CStr(e.KeyChar) = StringTable.pjp(8442) And Me.Text.Length > 0 Then
                            e.Handled = True
                        ElseIf CStr(e.KeyChar) = StringTable.pjp(28958) And InStr(Me.Text, StringTable.pjp(28958), CompareMethod.Binary) > 0 Then
                            e.Handled = True
                        ElseIf CStr(e.KeyChar) = StringTable.pjp(28958) Then
                            If Me.Text.Length > 0 Then
                                e.Handled = False
                            Else
                                e.Handled = True
                            End If
                        ElseIf (Me.Text = StringTable.pjp(6662) Or Me.Text = StringTable.pjp(28964)) And CStr(e.KeyChar) = StringTable.pjp(6662) Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    ElseIf Char.IsDigit(e.KeyChar) Or Char.IsLower(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Or Char.IsSeparator(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsUpper(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Then
                        e.Handled = True
                    End If
                Case TextDataType.网址或邮件
                    ' Validates the text as it would look with the key appended at the end.
                    ' Example: Text "10.25" plus "6" gives "10.256", whose last part exceeds 255,
                    ' so CheckInput fails and the "6" is blocked.
                    str = Me.Text
                    str = str & e.KeyChar.ToString()
                    If Not CheckInput(str) Then
                        If Char.IsDigit(e.KeyChar) Or Char.IsLower(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Or Char.IsSeparator(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsUpper(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Or Char.IsLetter(e.KeyChar) Then
                            e.Handled = True
                        End If
                    Else
                        ' When the result is valid, only digits, backspace and pjp(28958) survive.
                        ' pjp(28958) still cannot be first, but unlike the other types it may
                        ' repeat, with CheckInput limiting the parts.
                        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Or CStr(e.KeyChar) = StringTable.pjp(28958) Then
                            If CStr(e.KeyChar) = StringTable.pjp(28958) Then
                                If Me.Text.Length > 0 Then
                                    e.Handled = False
                                Else
                                    e.Handled = True
                                End If
                            ElseIf Me.Text = StringTable.pjp(6662) And CStr(e.KeyChar) = StringTable.pjp(6662) Then
                                e.Handled = True
                            Else
                                e.Handled = False
                            End If
                        ElseIf Char.IsDigit(e.KeyChar) Or Char.IsLower(e.KeyChar) Or Char.IsNumber(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Or Char.IsSeparator(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsUpper(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Or Char.IsLetter(e.KeyChar) Then
                            e.Handled = True
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' 检测输入是否为有效的点分数字格式
        ''' </summary>
        ''' <param name="str"></param>
        Private Function CheckInput(ByVal str As String) As Boolean
            ' Splits on "." into at most four parts. A part whose Val exceeds 255 fails, as does
            ' an empty first part or an empty part right after another empty one. Example:
            ' "192.168." splits into "192", "168", "" and passes, while "1.2.3.4.5" has five parts
            ' and fails.
            Dim ArrStr() As String
            Dim i As Integer = 0
            Dim maxI As Integer = 0
            If str = "" Then
                Return True
            End If
            ArrStr = str.Split(New Char() {"."c})
            If ArrStr.Length > 4 Then
                Return False
            End If
            maxI = ArrStr.Length - 1
            For i = 0 To maxI
                ' Val reads only a leading number, so a part such as "ab" counts as 0 and passes
                ' the range check. Only emptiness and size are tested here.
                If ArrStr(i) = "" Or Val(ArrStr(i)) > 255 Then
                    If Val(ArrStr(i)) > 255 Then
                        Return False
                    End If
                    ' An empty part is tolerated after a non-empty one, which lets a trailing "."
                    ' through before the next number is typed.
                    If i > 0 Then
                        If ArrStr(i - 1) = "" Then
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
