Imports Brilavel.SmartSite.Data

''' <summary>
''' A graph above its statistics and channel settings, bound to graphData.
''' </summary>
Public Class ControlGraph
    Inherits UserControl

    Private _splitContainer As SplitContainer
    Private _graph As AwGraph
    Private _graphInfo As ControlGraphInfo
    Private _graphData As ClassGraphData

    Public Sub New()
        _splitContainer = New SplitContainer()
        _splitContainer.Dock = DockStyle.Fill
        ' Horizontal orientation stacks Panel1 above Panel2, so the graph sits on top and the info
        ' panel below.
        _splitContainer.Orientation = Orientation.Horizontal
        _graph = New AwGraph()
        _graph.Dock = DockStyle.Fill
        _graphInfo = New ControlGraphInfo()
        _graphInfo.Dock = DockStyle.Fill
        _splitContainer.Panel1.Controls.Add(_graph)
        _splitContainer.Panel2.Controls.Add(_graphInfo)
        Me.Controls.Add(_splitContainer)
    End Sub

    Public ReadOnly Property Graph() As AwGraph
        Get
            Return _graph
        End Get
    End Property

    Public ReadOnly Property graphBuilder() As AwGraphBuilder
        Get
            ' The builder belongs to the AwGraph and is not stored here, so it always matches
            ' _graph.
            Return _graph.GraphBuilder
        End Get
    End Property

    ''' <summary>
    ''' The container is exposed so the owner can set the splitter position between graph and info.
    ''' </summary>
    Public ReadOnly Property GraphSplitContainer() As SplitContainer
        Get
            Return _splitContainer
        End Get
    End Property

    Public Property graphData() As ClassGraphData
        Get
            Return _graphData
        End Get
        Set(ByVal value As ClassGraphData)
            ' The field is set before binding, so the getter already returns value while the
            ' builder and info panel load.
            _graphData = value
            graphBuilder.BindGraphData(value)
            ' Binding comes before Initialize, and LoadSetting runs last, so the info panel is
            ' loaded from a builder that already holds value.
            graphBuilder.Initialize(Nothing, False)
            _graphInfo.LoadSetting(graphBuilder, value)
        End Set
    End Property

End Class
