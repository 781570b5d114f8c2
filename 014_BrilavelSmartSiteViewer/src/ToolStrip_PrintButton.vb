' Places a ControlPrintButton on a ToolStrip or StatusStrip; none of the hosted control's events
' or members are forwarded.
Option Explicit On
Option Strict On

<System.Windows.Forms.Design.ToolStripItemDesignerAvailabilityAttribute( _
   System.Windows.Forms.Design.ToolStripItemDesignerAvailability.ToolStrip _
 Or System.Windows.Forms.Design.ToolStripItemDesignerAvailability.StatusStrip _
)> _
Public Class ToolStrip_PrintButton
    Inherits System.Windows.Forms.ToolStripControlHost

    Public Sub New()
        MyBase.New(New ControlPrintButton())
    End Sub

End Class
