' A Panel-based check box whose picture comes from the bxImage child and whose caption is the
' laInfo label. Checked keeps its own flag and pushes each new value into bxImage.InitialState.
Imports Brilavel.SmartSite.Graph
Imports System.Windows.Forms
Imports System.Drawing

Namespace Global.Brilavel.Everest
''' <summary>
''' チェックボックス
''' </summary>
Public Partial Class ClassCustomCheckBox
    Inherits System.Windows.Forms.Panel
#Region "定数宣言"
#End Region

#Region "イベント定義"

#End Region

#Region "メンバー変数"

    Private m_Checked As Boolean

#End Region

#Region "コンストラクタ"

    Public Sub New()
        InitializeComponent()

        m_Checked = False
    End Sub

    Public Sub initImage(ByVal onImage As Bitmap, ByVal offImage As Bitmap)
        ' Both bitmaps are assigned before bxImage.initImage runs, so that call sees them.
        bxImage.OnImage = onImage
        bxImage.OffImage = offImage
        bxImage.initImage()
    End Sub

#End Region

#Region "デリゲート呼び出し"

#End Region

#Region "メソッド"

    Public Sub SetInfoText(str As String)
        laInfo.Text = str
    End Sub
#End Region

#Region "Properties"

    Public Property [Checked] As Boolean
        Get
            ' Returns only the last value set through this property, not a state read back from
            ' bxImage.
            Return m_Checked
        End Get
        Set(ByVal value As Boolean)
            m_Checked = value

            bxImage.InitialState = m_Checked
        End Set
    End Property
#End Region

End Class
End Namespace
