' Hosts a ControlPushButton on a ToolStrip or StatusStrip. It forwards the control's
' CheckedChanged event and exposes its Checked state as a property of the item.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_OriginalPushButton
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlPushButton)
    End Sub

    ''' <summary>
    ''' The handler added here is removed in OnUnsubscribeControlEvents, which keeps subscriptions
    ''' balanced whenever the hosted control is swapped.
    ''' </summary>
    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        Dim ctrlButton As ControlPushButton = DirectCast(control, ControlPushButton)
        AddHandler ctrlButton.CheckedChanged, AddressOf Button_CheckedChanged
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlButton As ControlPushButton = DirectCast(control, ControlPushButton)
        RemoveHandler ctrlButton.CheckedChanged, AddressOf Button_CheckedChanged
    End Sub

    Public Event CheckedChanged(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Re-raises the event with Me as sender, so subscribers see the ToolStrip item rather than the
    ''' inner control; the original EventArgs is passed through unchanged.
    ''' </summary>
    Private Sub Button_CheckedChanged(sender As Object, e As EventArgs)
        RaiseEvent CheckedChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Reads and writes go straight to the hosted control, so the item keeps no checked state of
    ''' its own.
    ''' </summary>
    Public Property Checked As Boolean
        Get
            Return DirectCast(Me.Control, ControlPushButton).Checked
        End Get
        Set(value As Boolean)
            DirectCast(Me.Control, ControlPushButton).Checked = value
        End Set
    End Property

End Class
