<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormGraphSetting2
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
        Me.ControlGraphSetting1 = New Brilavel.SmartSite.Graph.ControlGraphSetting
        Me.SuspendLayout()
        '
        'ControlGraphSetting1
        '
        Me.ControlGraphSetting1.Location = New System.Drawing.Point(6, 1)
        Me.ControlGraphSetting1.Name = "ControlGraphSetting1"
        Me.ControlGraphSetting1.Size = New System.Drawing.Size(250, 618)
        Me.ControlGraphSetting1.TabIndex = 0
        Me.ControlGraphSetting1.TabSelectedIndex = 0
        '
        'FormGraphSetting2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(260, 620)
        Me.Controls.Add(Me.ControlGraphSetting1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGraphSetting2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "グラフ設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ControlGraphSetting1 As Brilavel.SmartSite.Graph.ControlGraphSetting
End Class
