Option Explicit On
Option Strict On

''' <summary>
''' The attribute combines two flags with Or, so the designer offers this item for ToolStrip and
''' StatusStrip containers.
''' </summary>
<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_SelectWindow2
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        ' The hosted control is created here, which is why the DirectCasts below expect a
        ' ControlSelectWindow2.
        MyBase.New(New ControlSelectWindow2)
    End Sub

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        Dim ctrlButton As ControlSelectWindow2 = DirectCast(control, ControlSelectWindow2)
        ' The base class calls this when the control is attached; pairing it with the
        ' RemoveHandler below keeps one subscription per hosted control.
        AddHandler ctrlButton.SelectedWindow, AddressOf SelectedWindowEvent
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlButton As ControlSelectWindow2 = DirectCast(control, ControlSelectWindow2)
        ' RemoveHandler must name the same AddressOf target as AddHandler, or the handler stays
        ' attached.
        RemoveHandler ctrlButton.SelectedWindow, AddressOf SelectedWindowEvent
    End Sub

    Public Sub GraphWindowEnabled(fEnabled As Boolean)
        ' Same guard as ToolStrip_SelectWindow: without a hosted control, setting GraphEnabled on
        ' Nothing would throw, so the call does nothing.
        If Me.Control Is Nothing Then
            Return
        End If
        DirectCast(Me.Control, ControlSelectWindow2).GraphEnabled = fEnabled
    End Sub

    ''' <summary>
    ''' Raised each time the hosted control raises SelectedWindow.
    ''' </summary>
    Public Event SelectedOneWindow(str As String)
    ''' <summary>
    ''' Passes ControlSelectWindow2's selection string on unchanged, matching
    ''' ToolStrip_SelectWindow's event shape.
    ''' </summary>
    Private Sub SelectedWindowEvent(str As String)
        RaiseEvent SelectedOneWindow(str)
    End Sub

End Class
