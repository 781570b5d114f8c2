' Hosts a ControlSelectWindow on a ToolStrip or StatusStrip. It relays the control's
' SelectedWindow event as SelectedOneWindow and lets callers switch the control's GraphEnabled
' setting.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_SelectWindow
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlSelectWindow)
    End Sub

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        Dim ctrlButton As ControlSelectWindow = DirectCast(control, ControlSelectWindow)
        AddHandler ctrlButton.SelectedWindow, AddressOf SelectedWindowEvent
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlButton As ControlSelectWindow = DirectCast(control, ControlSelectWindow)
        RemoveHandler ctrlButton.SelectedWindow, AddressOf SelectedWindowEvent
    End Sub

    ''' <summary>
    ''' Does nothing when no control is hosted; otherwise it writes the flag straight to
    ''' GraphEnabled.
    ''' </summary>
    Public Sub GraphWindowEnabled(fEnabled As Boolean)
        If Me.Control Is Nothing Then
            Return
        End If

        DirectCast(Me.Control, ControlSelectWindow).GraphEnabled = fEnabled
    End Sub

    Public Event SelectedOneWindow(str As String)
    ''' <summary>
    ''' The event gets a new name on the way out, but its string argument is passed unchanged.
    ''' </summary>
    Private Sub SelectedWindowEvent(str As String)
        RaiseEvent SelectedOneWindow(str)
    End Sub

End Class
