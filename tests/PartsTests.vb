' Tests the program's reusable controls and helpers one at a time, mostly on a bare host form: the
' message dialog, progress panel, draggable label, calendar and focus-highlight box, image
' alignment, input-filtering text and combo boxes, the grouping grid and the data binder's sort.
' Raise calls a control's protected On* method through reflection in place of real keyboard, mouse
' and focus input.
Imports System.ComponentModel

Public Class PartsTests
    ''' <summary>
    ''' The method is looked up on Control, so only On* methods declared there can be named;
    ''' overrides in the control still run because Invoke dispatches virtually.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    <Fact>
    Public Sub MessageDialogReturnsTheButtonClicked()
        ' MessageDialog.Show blocks until answered, so a timer polls the open forms and clicks the
        ' button captioned S6614, expecting No back.
        Dim clicker As New Timer With {.Interval = 50}
        AddHandler clicker.Tick, Sub()
                                     For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         Dim no = form.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "S6614")
                                         If no IsNot Nothing Then
                                             clicker.Stop()
                                             no.PerformClick()
                                         End If
                                     Next
                                 End Sub
        clicker.Start()
        Assert.Equal(DialogResult.No, App.Dialogs.MessageDialog.Show("message", "title", MessageBoxIcon.Question, MessageBoxButtons.YesNo))
        ' Closed as Alt+F4 closes it, with no button: Cancel, not the last answer, and the form goes.
        Dim closed As Form = Nothing, closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    closed = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Controls.OfType(Of Button)().Any(Function(b) b.Text = "S6602"))
                                    If closed IsNot Nothing Then closer.Stop() : closed.Close()
                                End Sub
        closer.Start()
        Assert.Equal(DialogResult.Cancel, App.Dialogs.MessageDialog.Show("message", "title", MessageBoxIcon.Question, MessageBoxButtons.YesNo))
        Assert.True(closed.IsDisposed)
    End Sub

    <Fact>
    Public Sub ProgressPanelShowsWhileRunningAndHidesAfterStopping()
        Dim host As New Form
        Dim panel As New ProgressDemo.ProgressPanel With {.Visible = False}
        host.Controls.Add(panel)
        host.Show()
        ' Starting shows the panel at once; stopping hides it only later, so it is still visible
        ' right after and WaitFor pumps messages until it goes.
        panel.Running = True
        Assert.True(panel.Visible)
        panel.Running = False
        Assert.True(panel.Visible)
        WaitFor(Function() Not panel.Visible)
        host.Close()
    End Sub

    <Fact>
    Public Sub DraggableLabelMovesAndResizesWithTheMouse()
        Dim host As New Form
        Dim label As New DragResize.DraggableLabel
        host.Controls.Add(label)
        host.Show()
        label.Location = New Point(50, 50)
        ' Mouse down at 10,10 then a move to 30,25 drags by 20,15, so the label moves from 50,50
        ' to 70,65.
        Raise(label, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(label, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 25, 0))
        Assert.Equal(New Point(70, 65), label.Location)
        Raise(label, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 25, 0))
        ' With no button held, a pointer at 128,23 lies in the bottom-right zone, which the next
        ' drag uses.
        Raise(label, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 128, 23, 0))
        Assert.Equal(DragResize.DraggableLabel.DragZone.BottomRight, label.Zone)
        Raise(label, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 128, 23, 0))
        ' The pointer moves 10 right and 5 down; the size must end at 140 by 30 while the location
        ' stays at 70,65, so this corner resizes without moving the label.
        Raise(label, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 138, 28, 0))
        Assert.Equal(New Size(140, 30), label.Size)
        Assert.Equal(New Point(70, 65), label.Location)
        host.Close()
    End Sub

    <Fact>
    Public Sub CalendarDrawsTodayAndFocusedBoxTurnsWhite()
        Dim host As New Form
        Dim calendar As New CalendarWidget.CalendarPanel
        Dim box As New App.Ui2.FocusHighlightTextBox With {.BackColor = Color.Gray}
        host.Controls.AddRange({calendar, box})
        host.Show()
        ' Only Panel2 is drawn and sampled; more than two distinct colours rules out a blank or
        ' two-tone panel.
        Using picture As New Bitmap(calendar.Width, calendar.Height)
            calendar.Panel2.DrawToBitmap(picture, New Rectangle(Point.Empty, calendar.Panel2.Size))
            Dim colours = From x In Enumerable.Range(0, calendar.Panel2.Width) From y In Enumerable.Range(0, calendar.Panel2.Height) Select picture.GetPixel(x, y).ToArgb()
            Assert.True(colours.Distinct().Count() > 2)
        End Using
        ' Focus turns the gray box white and losing focus restores gray, so the box must remember
        ' its own colour.
        Raise(box, "OnGotFocus", EventArgs.Empty)
        Assert.Equal(Color.White.ToArgb(), box.BackColor.ToArgb())
        Raise(box, "OnLostFocus", EventArgs.Empty)
        Assert.Equal(Color.Gray.ToArgb(), box.BackColor.ToArgb())
        host.Close()
    End Sub

    <Fact>
    Public Sub ImagesAlignRightCentreAndBottom()
        Dim bounds As New Rectangle(10, 20, 100, 50)
        ' In bounds 10,20,100,50 a 20 by 10 image aligned right starts at x 10 + 100 − 20 = 90,
        ' centred at 10 + (100 − 20) / 2 = 50; horizontal alignment keeps the full height.
        Assert.Equal(New Rectangle(90, 20, 20, 50), ImageLayout.ImageAlignmentHelper.AlignHorizontally(New Size(20, 10), bounds, ContentAlignment.MiddleRight))
        Assert.Equal(New Rectangle(50, 20, 20, 50), ImageLayout.ImageAlignmentHelper.AlignHorizontally(New Size(20, 10), bounds, ContentAlignment.TopCenter))
        ' Bottom alignment gives y 20 + 50 − 10 = 60 and keeps the full width.
        Assert.Equal(New Rectangle(10, 60, 100, 10), ImageLayout.ImageAlignmentHelper.AlignVertically(New Size(20, 10), bounds, ContentAlignment.BottomLeft))
    End Sub

    <Fact>
    Public Sub NumericTextBoxTakesDigitsOnly()
        Dim box As New CustomTextBox.ContextMenuTextBox With {.TextDataType = CustomTextBox.ContextMenuTextBox.TextKind.Number}
        ' The third character is neither a digit nor an ASCII letter, so the test shows that only
        ' digits pass, not merely that letters are blocked.
        Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("5"c), caseless As New KeyPressEventArgs("中"c)
        Raise(box, "OnKeyPress", letter)
        Raise(box, "OnKeyPress", digit)
        Raise(box, "OnKeyPress", caseless)
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
        Assert.True(caseless.Handled)
    End Sub

    <Fact>
    Public Sub TextBoxKeepsTypedAndPresetTextThroughFocus()
        Dim host As New Form
        Dim plain As New CustomTextBox.ContextMenuTextBox
        Dim editor As New PanelEditorUi.PanelEditorControl
        Dim prompted As New CustomTextBox.ContextMenuTextBox With {.PromptEnabled = True, .PromptText = "name"}
        ' The editor's text is preset and the prompted box gets real text before focus, so prompt
        ' handling on focus must not replace either.
        editor.SetEditorText("note")
        host.Controls.AddRange({plain, editor, prompted})
        host.Show()
        prompted.Text = "Ann"
        Raise(prompted, "OnGotFocus", EventArgs.Empty)
        Assert.Equal("Ann", prompted.Text)
        plain.Text = "12"
        Raise(plain, "OnGotFocus", EventArgs.Empty)
        Raise(plain, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("12", plain.GetInputText())
        Raise(editor.MyTextBox1, "OnGotFocus", EventArgs.Empty)
        Assert.Equal("note", editor.MyTextBox1.Text)
        Raise(editor.MyTextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("note", editor.GetEditorText())
        host.Close()
    End Sub

    <Fact>
    Public Sub ComboBoxOfDigitsRefusesLetters()
        Dim box As New CustomControls.CustomComboBox With {.DataType = CustomControls.CustomComboBox.TextDataType.数字}
        Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("5"c), caseless As New KeyPressEventArgs("中"c)
        Raise(box, "OnKeyPress", letter)
        Raise(box, "OnKeyPress", digit)
        Raise(box, "OnKeyPress", caseless)
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
        Assert.True(caseless.Handled)
    End Sub

    <Fact>
    Public Sub ComboBoxHintKeepsAPickedItemOnFocus()
        Dim host As New Form
        Dim box As New CustomControls.CustomComboBox With {.ShowHint = True, .HintText = "hint"}
        box.Items.Add("office")
        host.Controls.Add(box)
        host.Show()
        box.SelectedIndex = 0
        Raise(box, "OnGotFocus", EventArgs.Empty)
        Assert.Equal("office", box.Text)
        host.Close()
    End Sub

    <Fact>
    Public Sub GroupingGridFoldsGroupsAndSortsRows()
        Dim grid As New co.GroupingGrid
        grid.Columns.Add("name", "name")
        Dim group As New cp.RowItem("group")
        ' The True argument sets the first row apart: after collapsing, it stays visible while row
        ' 1 is hidden.
        grid.Rows.Add(New App.Grid.CustomGridRow(group, True))
        For Each name As String In {"b", "c", "a"}
            Dim row As New App.Grid.CustomGridRow(group)
            row.CreateCells(grid, name)
            grid.Rows.Add(row)
        Next
        Dim binder As New DataBinding.DataBinder(grid, "")
        binder.Sort(New App.Sorting.CellValueComparer(0, ListSortDirection.Descending))
        ' Exactly three values come back, c, b, a, so the row built with True is not among the
        ' sorted entries.
        Assert.Equal({"c", "b", "a"}, CType(binder.Collections, ArrayList).Cast(Of Bindings.BoundList)().Select(Function(values) CStr(values(0))))
        group.Collapsed = True
        Assert.False(grid.Rows(1).GetState(1).HasFlag(DataGridViewElementStates.Visible))
        Assert.True(grid.Rows(0).GetState(0).HasFlag(DataGridViewElementStates.Visible))
    End Sub

    <Fact>
    Public Sub DataBinderReadsATableAndSortsItsRows()
        Dim table As New DataTable
        table.Columns.Add("name")
        For Each name As String In {"b", "a"}
            table.Rows.Add(name)
        Next
        Dim binder As New DataBinding.DataBinder(table, "")
        ' Over a DataTable the binder sorts ascending on column 0, turning b, a into a, b.
        binder.Sort(New App.Data2.DataRowComparer(0, ListSortDirection.Ascending))
        Assert.Equal({"a", "b"}, CType(binder.Collections, ArrayList).Cast(Of Bindings.BoundList)().Select(Function(values) CStr(values(0))))
    End Sub
End Class
