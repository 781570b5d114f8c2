' Hosts a ControlSelectView on a ToolStrip or StatusStrip. It relays the control's two events
' outward and passes DisplayViewName and UpdateViewList calls inward. The hosted control is stored
' in a field when its events are subscribed, and the inward calls go through that field.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_SelectView
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlSelectView)
    End Sub

    ''' <summary>
    ''' Assigned only in OnSubscribeControlEvents, so DisplayViewName and UpdateViewList depend on
    ''' that subscription having run first.
    ''' </summary>
    Private ctrlSelectView As ControlSelectView
    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As Control)
        MyBase.OnSubscribeControlEvents(control)

        ' This local variable shadows the field of the same name; the field is assigned from it at
        ' the end of the method.
        Dim ctrlSelectView As ControlSelectView = DirectCast(control, ControlSelectView)
        AddHandler ctrlSelectView.UpdateViewListEvent, AddressOf _updateViewListEvent
        AddHandler ctrlSelectView.SelectedIndexChangedEvent, AddressOf _selectedIndexChangedEvent

        Me.ctrlSelectView = ctrlSelectView
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        Dim ctrlSelectView As ControlSelectView = DirectCast(control, ControlSelectView)
        RemoveHandler ctrlSelectView.UpdateViewListEvent, AddressOf _updateViewListEvent
        RemoveHandler ctrlSelectView.SelectedIndexChangedEvent, AddressOf _selectedIndexChangedEvent
    End Sub

    Public Event UpdateViewListEvent()
    ''' <summary>
    ''' Raised with no arguments when the hosted control reports that the view list should be
    ''' updated.
    ''' </summary>
    Private Sub _updateViewListEvent()
        RaiseEvent UpdateViewListEvent()
    End Sub

    Public Event SelectedIndexChanged(ViewName As String)
    ''' <summary>
    ''' Passes the selected view name through unchanged.
    ''' </summary>
    Private Sub _selectedIndexChangedEvent(ViewName As String)
        RaiseEvent SelectedIndexChanged(ViewName)
    End Sub

    Public Sub DisplayViewName(ViewName As String)
        ctrlSelectView.DisplayViewName(ViewName)
    End Sub

    Public Sub UpdateViewList(ByVal l As List(Of String))
        ctrlSelectView.UpdateViewList(l)
    End Sub

End Class
