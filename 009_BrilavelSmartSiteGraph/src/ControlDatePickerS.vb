''' <summary>
''' Picks one day between InitDate's limits.
''' </summary>
Public Class ControlDatePickerS
    Inherits UserControl

    Private WithEvents DateTimePicker1 As DateTimePicker

    Public Event ChangeDate(ByVal new_date As Date)

    Public Sub New()
        DateTimePicker1 = New DateTimePicker()
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        ' The display format comes from the shared ModuleString.getDateFormat helper rather than
        ' the system short-date pattern, so this picker shows dates the same way that helper
        ' builds them.
        DateTimePicker1.CustomFormat = Brilavel.SmartSite.Lib.ModuleString.getDateFormat(True, True, True, False, "/", False)
        DateTimePicker1.Dock = DockStyle.Fill
        Me.Controls.Add(DateTimePicker1)
        Me.Size = New Size(120, 21)
    End Sub

    ''' <summary>
    ''' A day outside the limits is moved to the nearest limit.
    ''' </summary>
    Public Property SelectedDate() As Date
        Get
            ' Only the date part is returned, so callers always get midnight of the chosen day and
            ' never a time of day.
            Return DateTimePicker1.Value.Date
        End Get
        Set(ByVal value As Date)
            ' Clamping comes first because DateTimePicker throws ArgumentOutOfRangeException when
            ' Value is set outside MinDate..MaxDate; with limits 1 Mar to 31 Mar, setting 5 Apr
            ' gives 31 Mar.
            If value < DateTimePicker1.MinDate Then value = DateTimePicker1.MinDate
            If value > DateTimePicker1.MaxDate Then value = DateTimePicker1.MaxDate
            DateTimePicker1.Value = value.Date
        End Set
    End Property

    Public Sub InitDate(ByVal min As Date, ByVal max As Date, ByVal selected As Date)
        ' Reversed limits collapse to a single day: min 10th and max 5th become 10th to 10th.
        If max < min Then max = min
        With DateTimePicker1
            ' Widening to the full range first lets the new pair be set in any order, because
            ' setting MinDate above the current MaxDate, or MaxDate below MinDate, would throw.
            .MinDate = DateTimePicker.MinimumDateTime
            .MaxDate = DateTimePicker.MaximumDateTime
            .MinDate = min.Date
            .MaxDate = max.Date
        End With
        ' Going through the property clamps selected into the new limits.
        SelectedDate = selected
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' This also fires when code sets SelectedDate to a different day, not only on user edits.
        RaiseEvent ChangeDate(SelectedDate)
    End Sub

End Class
