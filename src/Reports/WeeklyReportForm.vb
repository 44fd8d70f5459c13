' Lists the records between two date pickers in a read-only grid, and reloads it through
' ReportGateway on the form's Load and on each date change.
Imports DataAccess3

Namespace Reports
    ''' <summary>The main window's home tab: the income and expense records from Monday to today.</summary>
    Friend Class WeeklyReportForm
        Inherits Form

        Private ReadOnly StartPicker As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Private ReadOnly EndPicker As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend ReadOnly RecordGrid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New()
            Text = "本周收支"
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30}
            bar.Controls.AddRange({StartPicker, EndPicker})
            Controls.Add(RecordGrid)
            Controls.Add(bar)
            ' DayOfWeek counts Sunday as 0, so (d + 6) Mod 7 is the number of days since Monday. A
            ' Sunday steps back 6 days and a Wednesday (3) steps back 2.
            StartPicker.Value = Date.Today.AddDays(-((Date.Today.DayOfWeek + 6) Mod 7))
            EndPicker.Value = Date.Today
            ' The handlers are hooked after both values are set, so setting the values does not
            ' load records before Load does.
            AddHandler StartPicker.ValueChanged, AddressOf LoadRecords
            AddHandler EndPicker.ValueChanged, AddressOf LoadRecords
        End Sub

        Private Sub LoadRecords(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            RecordGrid.DataSource = ReportGateway.LoadTableByDateRange(StartPicker, EndPicker)
        End Sub
    End Class
End Namespace
