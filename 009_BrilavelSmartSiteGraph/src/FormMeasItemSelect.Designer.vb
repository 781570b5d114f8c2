Partial Class FormMeasItemSelect
    Inherits Brilavel.SmartSite.Dialog.FormBaseList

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupCondition.SuspendLayout()
        Me.GroupMemberID.SuspendLayout()
        Me.GroupAttribute.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.GroupType.SuspendLayout()
        Me.PanelMiddleID.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormMeasItemSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 494)
        Me.Name = "FormMeasItemSelect"
        Me.Text = "表示項目選択"
        Me.Controls.SetChildIndex(Me.LabelNote, 0)
        Me.Controls.SetChildIndex(Me.LabelSelctCount, 0)
        Me.Controls.SetChildIndex(Me.GroupCondition, 0)
        Me.Controls.SetChildIndex(Me.ButtonOK, 0)
        Me.Controls.SetChildIndex(Me.ButtonCancel, 0)
        Me.GroupCondition.ResumeLayout(False)
        Me.GroupMemberID.ResumeLayout(False)
        Me.GroupMemberID.PerformLayout()
        Me.GroupAttribute.ResumeLayout(False)
        Me.GroupItem.ResumeLayout(False)
        Me.GroupItem.PerformLayout()
        Me.GroupType.ResumeLayout(False)
        Me.GroupType.PerformLayout()
        Me.PanelMiddleID.ResumeLayout(False)
        Me.PanelMiddleID.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
