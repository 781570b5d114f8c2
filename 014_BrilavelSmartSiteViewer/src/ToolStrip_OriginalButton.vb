' Hosts a ControlButton on a ToolStrip or StatusStrip and re-raises its ClickButton event as
' ClickButtonEvent, so toolbar code can subscribe to the item instead of the inner control. The
' handler is attached in the subscribe override and detached in the matching unsubscribe override,
' so the two always stay paired.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_OriginalButton
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlButton)
    End Sub

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        Dim ctrlButton As ControlButton = DirectCast(control, ControlButton)
        AddHandler ctrlButton.ClickButton, AddressOf ClickButton
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlButton As ControlButton = DirectCast(control, ControlButton)
        RemoveHandler ctrlButton.ClickButton, AddressOf ClickButton
    End Sub

    Public Event ClickButtonEvent()
    ''' <summary>
    ''' Relays the click with no arguments.
    ''' </summary>
    Private Sub ClickButton()
        RaiseEvent ClickButtonEvent()
    End Sub
End Class
