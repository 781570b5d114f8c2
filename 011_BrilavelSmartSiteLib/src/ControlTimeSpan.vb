''' <summary>
''' Lets a caller read and write an optional time-of-day window made of a check box and two time
''' pickers; ticking the box enables or disables both pickers and the "to" label.
''' </summary>
Public Class ControlTimeSpan

    Public Sub GetTime(ByRef fUse As Boolean, ByRef tfrom As DateTime, ByRef tto As DateTime)
        fUse = Me.CheckUse.Checked
        tfrom = ModuleValue.ToHMS(Me.TimeFrom.Value)
        tto = ModuleValue.ToHMS(Me.TimeTo.Value)
    End Sub
    Public Sub SetTime(ByVal fUse As Boolean, ByVal tfrom As DateTime, ByVal tto As DateTime)
        Me.CheckUse.Checked = fUse
        ' Times are pinned to a fixed date with seconds zeroed, so only hour and minute of the
        ' passed values reach the pickers.
        Me.TimeFrom.Value = New DateTime(2000I, 1I, 1I, tfrom.Hour, tfrom.Minute, 0I)
        Me.TimeTo.Value = New DateTime(2000I, 1I, 1I, tto.Hour, tto.Minute, 0I)
    End Sub
    Private Sub CheckUse_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckUse.CheckedChanged
        Dim b As Boolean
        b = CheckUse.Checked
        Me.TimeFrom.Enabled = b
        Me.TimeTo.Enabled = b
        Me.LabelTo.Enabled = b
    End Sub
End Class
