''' <summary>
''' Grid spacing of a Y axis: TrackBar1 positions 0 to 4 (fine to coarse) and a button for the
''' standard spacing.
''' </summary>
Public Class ControlGridSetting
    Inherits UserControl

    ''' <summary>
    ''' Friend so the owning assembly can read and set the position directly: 0 is finest, 4
    ''' coarsest.
    ''' </summary>
    Friend WithEvents TrackBar1 As TrackBar
    Private WithEvents ButtonStandard As Button
    Private LabelFine As Label
    Private LabelCoarse As Label

    Public Event StandardSetting(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The sender is TrackBar1.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        LabelFine = New Label()
        LabelFine.AutoSize = True
        ' Controls sit left to right at fixed x positions: fine label at 0, track bar from 30 to
        ' 120, coarse label at 120, button from 150 to 206, all inside the 208-pixel width.
        LabelFine.Location = New Point(0, 8)
        LabelFine.Text = CommonResource.My.Resources.Res_ControlGridSetting.Res_Fine
        TrackBar1 = New TrackBar()
        TrackBar1.AutoSize = False
        TrackBar1.Minimum = 0
        TrackBar1.Maximum = 4
        ' The bar starts at 2, the middle of the five positions.
        TrackBar1.Value = 2
        TrackBar1.Location = New Point(30, 0)
        TrackBar1.Size = New Size(90, 30)
        LabelCoarse = New Label()
        LabelCoarse.AutoSize = True
        LabelCoarse.Location = New Point(120, 8)
        LabelCoarse.Text = CommonResource.My.Resources.Res_ControlGridSetting.Res_Coarse
        ButtonStandard = New Button()
        ButtonStandard.Location = New Point(150, 4)
        ButtonStandard.Size = New Size(56, 22)
        ButtonStandard.Text = CommonResource.My.Resources.Res_ControlGridSetting.Res_Standard
        Me.Controls.AddRange(New Control() {LabelFine, TrackBar1, LabelCoarse, ButtonStandard})
        Me.Size = New Size(208, 31)
    End Sub

    Private Sub ButtonStandard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStandard.Click
        ' The sender is this control, not the button, so handlers can tell which axis's setting
        ' asked for the standard spacing.
        RaiseEvent StandardSetting(Me, e)
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrackBar1.ValueChanged
        ' TrackBar1 is passed on as sender so handlers can read its Value; this also fires when
        ' code sets Value.
        RaiseEvent ValueChanged(sender, e)
    End Sub

End Class
