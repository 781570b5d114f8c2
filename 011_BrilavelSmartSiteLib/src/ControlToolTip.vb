''' <summary>
''' Wraps one ToolTip so callers can give the same hint text to one control or to each direct child
''' in a ControlCollection, then dispose it.
''' </summary>
Public Class ControlToolTip

    Dim ToolTip1 As New ToolTip()


    Sub SetToolTips(ByVal Controls As System.Windows.Forms.Control.ControlCollection, ByVal ToolString As String)
        For Each c As Control In Controls
            ToolTip1.SetToolTip(c, ToolString)
        Next
    End Sub

    Sub SetToolTip(ByVal control As System.Windows.Forms.Control, ByVal ToolString As String)
        ToolTip1.SetToolTip(control, ToolString)
    End Sub


    Sub Dispose()
        ToolTip1.Dispose()
    End Sub

End Class
