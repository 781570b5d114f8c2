' Hosts a ControlDatePicker on a ToolStrip or StatusStrip for choosing a viewing range. InitDate
' configures the picker, and the picker's ChangeDate notifications are relayed outward as
' ChangeDateEvent. That event carries the new date, the from flag and the EnumSpan in the same
' order they arrive.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_ViewRange
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlDatePicker)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Public Sub InitDate( _
      start_date As DateTime, _
      end_date As DateTime, _
      selected_date As DateTime, _
      disp_from As Boolean, _
      disp_span As ModuleSpan.EnumSpan _
    )
        ' The span part is made visible before the start, end and selected dates, the from flag
        ' and the span are passed in, so the picker is always initialized with span selection
        ' shown.
        With DirectCast(Me.Control, ControlDatePicker)
            .SpanControlVisible = True
            .InitDate(start_date, end_date, selected_date, disp_from, disp_span)
        End With
    End Sub

    ''' <summary>
    ''' The ChangeDate handler is attached here and detached in the matching unsubscribe override.
    ''' </summary>
    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        Dim ctrlDate As ControlDatePicker = DirectCast(control, ControlDatePicker)
        AddHandler ctrlDate.ChangeDate, AddressOf _changeDateEvent
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlDate As ControlDatePicker = DirectCast(control, ControlDatePicker)
        RemoveHandler ctrlDate.ChangeDate, AddressOf _changeDateEvent
    End Sub

    Public Event ChangeDateEvent( _
      new_date As DateTime, _
      new_from As Boolean, _
      new_span As ModuleSpan.EnumSpan _
    )
    ''' <summary>
    ''' Forwards all three values unchanged and in the same order.
    ''' </summary>
    Private Sub _changeDateEvent( _
      new_date As DateTime, _
      new_from As Boolean, _
      new_span As ModuleSpan.EnumSpan _
    )
        RaiseEvent ChangeDateEvent(new_date, new_from, new_span)
    End Sub

End Class
