''' <summary>
''' Hosts the graph settings control, loaded from the graph's builder and data, and adds a display
''' tab that holds a ControlGraphDisplay built for the same graph. The optional saved display
''' settings are passed unchanged to that control, and the compare tab is disposed. When the display
''' control reports a change in Y-axis visibility, the axis check box and axis combo are enabled or
''' disabled to match. When the form is disposed, it unsubscribes from that event and raises
''' SettingFormClosed.
''' </summary>
Public Class FormGraphSetting

#Region "Field"

    Public Event SettingFormClosed(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Private controlDisplay As ControlGraphDisplay

#End Region

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="controlGraph"></param>
    ''' <param name="dispSetting"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal controlGraph As ControlGraph, Optional ByVal dispSetting As SaveGraphDisplay = Nothing)

        Me.InitializeComponent()

        Me.ControlGraphSetting1.LoadSetting(controlGraph.graphBuilder, controlGraph.graphData)
        Me.ControlGraphSetting1.Update_GraphSetting(controlGraph.graphData)

        ' controlDisplay must exist before InitDisplaySettingTab runs, because that method places
        ' it on the new tab and subscribes to its event.
        Me.controlDisplay = New ControlGraphDisplay(controlGraph)
        Me.InitDisplaySettingTab()
        Me.controlDisplay.RestoreSetting(dispSetting)

        Me.ControlGraphSetting1.CompareTab.Dispose()
    End Sub

#End Region

#Region "Method"

    Private Sub InitDisplaySettingTab()

        Dim tabPageDispSetting As New TabPage(My.Resources.Res_FormGraphSetting.Res_Display)
        Me.ControlGraphSetting1.TabGraphSetting.Controls.Add(tabPageDispSetting)
        tabPageDispSetting.Controls.Add(Me.controlDisplay)

        AddHandler Me.controlDisplay.AxisYVisibleChanged, AddressOf AxisYVisibleChanged

    End Sub

    Public Function SaveDisplaySetting() As SaveGraphDisplay
        Return Me.controlDisplay.SaveDisplaySetting()
    End Function

    Private Sub AxisYVisibleChanged(ByVal visible As Boolean)
        ControlGraphSetting1.CheckAllAxis.Enabled = visible
        ControlGraphSetting1.ComboAxis.Enabled = visible
    End Sub

    Private Sub FormGraphSetting_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        RemoveHandler Me.controlDisplay.AxisYVisibleChanged, AddressOf AxisYVisibleChanged

        ' The event is raised from Disposed, not from a closing event, so listeners see the sender
        ' and arguments of the Disposed notification.
        RaiseEvent SettingFormClosed(sender, e)
    End Sub

#End Region

End Class
