' Stands in for the calendar of the DevExpress DateEdit drop-down: a month of days to click, with previous/next month.
Imports System.Globalization

Namespace DevExpress.XtraEditors.Popup

    Friend Class DateCalendar
        Inherits UserControl

        Private ReadOnly _title As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Private ReadOnly _days As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 7, .RowCount = 7}
        Private _month As DateTime
        Private ReadOnly _selected As DateTime?

        Friend Event DateSelected As EventHandler(Of DateRangeEventArgs)

        Friend Sub New(selected As DateTime?)
            _selected = selected
            Dim start = If(selected, DateTime.Today)
            _month = New DateTime(start.Year, start.Month, 1)
            Dim head As New TableLayoutPanel() With {.Dock = DockStyle.Top, .Height = 26, .ColumnCount = 3, .RowCount = 1}
            head.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 28))
            head.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            head.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 28))
            Dim prev As New Button() With {.Text = "<", .Dock = DockStyle.Fill, .FlatStyle = FlatStyle.Flat}
            Dim nxt As New Button() With {.Text = ">", .Dock = DockStyle.Fill, .FlatStyle = FlatStyle.Flat}
            AddHandler prev.Click, Sub(s, e) ShowMonth(_month.AddMonths(-1))
            AddHandler nxt.Click, Sub(s, e) ShowMonth(_month.AddMonths(1))
            head.Controls.Add(prev, 0, 0)
            head.Controls.Add(_title, 1, 0)
            head.Controls.Add(nxt, 2, 0)
            For i = 0 To 6
                _days.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F / 7))
                _days.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F / 7))
            Next
            Controls.Add(_days)
            Controls.Add(head)
            Size = New Size(7 * 30, 26 + 7 * 22)
            ShowMonth(_month)
        End Sub

        Private Sub ShowMonth(month As DateTime)
            _month = month
            _title.Text = month.ToString("MMMM yyyy", CultureInfo.CurrentCulture)
            _days.SuspendLayout()
            _days.Controls.Clear()
            Dim firstDay = CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek
            For i = 0 To 6
                Dim dow = CType((CInt(firstDay) + i) Mod 7, DayOfWeek)
                _days.Controls.Add(New Label() With {.Text = CultureInfo.CurrentCulture.DateTimeFormat.GetShortestDayName(dow), .Dock = DockStyle.Fill,
                                                     .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = SystemColors.GrayText}, i, 0)
            Next
            Dim offset = (CInt(month.DayOfWeek) - CInt(firstDay) + 7) Mod 7
            Dim day = month.AddDays(-offset)
            For r = 1 To 6
                For c = 0 To 6
                    Dim d = day
                    Dim b As New Label() With {.Text = d.Day.ToString(), .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Margin = Padding.Empty, .Cursor = Cursors.Hand}
                    b.ForeColor = If(d.Month <> month.Month, SystemColors.GrayText, SystemColors.ControlText)
                    If _selected.HasValue AndAlso d = _selected.Value.Date Then
                        b.BackColor = SystemColors.Highlight
                        b.ForeColor = SystemColors.HighlightText
                    ElseIf d = DateTime.Today Then
                        b.BorderStyle = BorderStyle.FixedSingle
                    End If
                    AddHandler b.Click, Sub(s, e) RaiseEvent DateSelected(Me, New DateRangeEventArgs(d, d))
                    _days.Controls.Add(b, c, r)
                    day = day.AddDays(1)
                Next
            Next
            _days.ResumeLayout()
        End Sub
    End Class

End Namespace
