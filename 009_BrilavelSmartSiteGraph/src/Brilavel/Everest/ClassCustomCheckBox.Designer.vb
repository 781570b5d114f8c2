Imports Brilavel.SmartSite.Graph
Namespace Global.Brilavel.Everest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ClassCustomCheckBox
    Inherits System.Windows.Forms.Panel

    'UserControl はコンポーネント コンポジションをクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.laInfo = New System.Windows.Forms.Label()
        Me.bxImage = New Brilavel.Everest.ClassCustomPictureBox()
        Me.SuspendLayout()
        '
        'laInfo
        '
        Me.laInfo.AutoSize = True
        Me.laInfo.Location = New System.Drawing.Point(38, 5)
        Me.laInfo.Name = "laInfo"
        Me.laInfo.Size = New System.Drawing.Size(0, 12)
        Me.laInfo.TabIndex = 3
        '
        'bxImage
        '
        Me.bxImage.Location = New System.Drawing.Point(2, 3)
        Me.bxImage.Name = "bxImage"
        Me.bxImage.ReadOnly = False
        Me.bxImage.Size = New System.Drawing.Size(32, 32)
        Me.bxImage.TabIndex = 2
        '
        'ClassCustomCheckBox
        '
        Me.Controls.Add(Me.laInfo)
        Me.Controls.Add(Me.bxImage)
        Me.Name = "ClassCustomCheckBox"
        Me.Size = New System.Drawing.Size(168, 38)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bxImage As ClassCustomPictureBox
    Friend WithEvents laInfo As Label
End Class
End Namespace
