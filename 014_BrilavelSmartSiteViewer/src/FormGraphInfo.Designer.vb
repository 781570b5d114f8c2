<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormGraphInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 次のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ControlGraphInfo1 = New Brilavel.SmartSite.Graph.ControlGraphInfo
        Me.SuspendLayout()
        '
        'ControlGraphInfo1
        '
        Me.ControlGraphInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlGraphInfo1.Location = New System.Drawing.Point(0, 0)
        Me.ControlGraphInfo1.Name = "ControlGraphInfo1"
        Me.ControlGraphInfo1.Size = New System.Drawing.Size(838, 169)
        Me.ControlGraphInfo1.TabIndex = 0
        '
        'FormGraphInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 169)
        Me.Controls.Add(Me.ControlGraphInfo1)
        Me.MaximizeBox = False
        Me.Name = "FormGraphInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "統計情報・項目設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ControlGraphInfo1 As Brilavel.SmartSite.Graph.ControlGraphInfo
End Class
