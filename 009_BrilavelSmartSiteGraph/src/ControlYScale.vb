''' <summary>
''' A scale list (time axis or Y axis scales); the list is passed to Initialize_Data.
''' </summary>
Public Class ControlYScale
    Inherits UserControl

    Friend WithEvents cboYScale As ComboBox

    Public Event SelectDataChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        cboYScale = New ComboBox()
        cboYScale.Name = "cboYScale"
        cboYScale.DropDownStyle = ComboBoxStyle.DropDownList
        cboYScale.Dock = DockStyle.Fill
        Me.Controls.Add(cboYScale)
        Me.Size = New Size(148, 22)
    End Sub

    Public Sub Initialize_Data(ByVal items() As String)
        cboYScale.Items.Clear()
        cboYScale.Items.AddRange(items)
    End Sub

    Private Sub cboYScale_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboYScale.SelectedIndexChanged
        RaiseEvent SelectDataChanged(sender, e)
    End Sub

End Class
