' Hooks Application.Idle for the lifetime of the instance and re-raises every idle notification as
' the private onIdleAction event, while also holding a write-only array of target controls.
' Application.Idle is static and keeps a reference to the handler, so Dispose must be called to
' detach it and release this instance.
Imports Brilavel.SmartSite.Graph
Imports System.Windows.Forms

Namespace Global.Brilavel.Everest

    Public Class ClassCheckKeyInputer
        Implements IDisposable

#Region "メンバー変数"
        Private m_TargetControls As Control()
        Private disposedValue As Boolean ' 重複する呼び出しを検出するには
#End Region

#Region "コンストラクタ　デストラクタ"
        Public Sub New()
            m_TargetControls = Nothing
            AddHandler Application.Idle, AddressOf OnIdleHandler
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' disposedValue makes every Dispose call after the first do nothing, so the handler is
            ' removed only once.
            If Not disposedValue Then
                RemoveHandler Application.Idle, AddressOf OnIdleHandler
                m_TargetControls = Nothing
                disposedValue = True
            End If
        End Sub
#End Region

#Region "デリゲート"
        Private Event onIdleAction()
#End Region

#Region "Properties"
        Public WriteOnly Property TargetControls As Control()
            Set(value As Control())
                m_TargetControls = value
            End Set
        End Property
#End Region

#Region "イベントハンドラー"
        Private Sub OnIdleHandler(sender As Object, e As EventArgs)
            RaiseEvent onIdleAction()
        End Sub
#End Region

    End Class

End Namespace
