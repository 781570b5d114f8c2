''' <summary>
''' A month calendar; clicking a day closes it with OK.
''' </summary>
Public Class DialogMonthCalendar
    Inherits Form

    Private WithEvents MonthCalendar1 As MonthCalendar

    Public Sub New(ByVal selected As Date, ByVal min As Date, ByVal max As Date)
        MonthCalendar1 = New MonthCalendar()
        ' Only one day can be selected at a time.
        MonthCalendar1.MaxSelectionCount = 1
        MonthCalendar1.MinDate = min.Date
        MonthCalendar1.MaxDate = max.Date
        ' selected is not clamped, so it is expected to lie between min and max.
        MonthCalendar1.SetDate(selected.Date)
        Me.Controls.Add(MonthCalendar1)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        ' The window is sized to fit the calendar exactly.
        Me.ClientSize = MonthCalendar1.Size
    End Sub

    Public ReadOnly Property SelectedDate() As Date
        Get
            ' With a one-day selection, SelectionStart is the clicked day.
            Return MonthCalendar1.SelectionStart
        End Get
    End Property

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' Setting DialogResult closes a form shown with ShowDialog, so one click both picks the
        ' day and ends the dialog.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
