<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMeasItemList2
    Inherits FormMeasItemList

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 次のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupDispPeriod.SuspendLayout()
        Me.GroupCondition.SuspendLayout()
        Me.GroupMemberID.SuspendLayout()
        Me.GroupAttribute.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.GroupType.SuspendLayout()
        Me.PanelMiddleID.SuspendLayout()
        Me.GroupModel.SuspendLayout()
        Me.GroupSerialNo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonViewScreen
        '
        Me.ButtonViewScreen.Visible = False
        '
        'GroupMemberID
        '
        Me.GroupMemberID.Visible = False
        '
        'GroupAttribute
        '
        Me.GroupAttribute.Location = New System.Drawing.Point(10, 300)
        '
        'GroupItem
        '
        Me.GroupItem.Location = New System.Drawing.Point(10, 224)
        Me.GroupItem.Text = "CHコメントによる絞り込み"
        '
        'GroupType
        '
        Me.GroupType.Location = New System.Drawing.Point(10, 148)
        '
        'GroupModel
        '
        Me.GroupModel.Visible = True
        '
        'GroupSerialNo
        '
        Me.GroupSerialNo.Visible = True
        '
        'FormMeasItemList2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 498)
        Me.Name = "FormMeasItemList2"
        Me.Text = "表示項目選択"
        Me.Controls.SetChildIndex(Me.GroupDispPeriod, 0)
        Me.Controls.SetChildIndex(Me.ButtonViewScreen, 0)
        Me.Controls.SetChildIndex(Me.LabelNote, 0)
        Me.Controls.SetChildIndex(Me.LabelSelctCount, 0)
        Me.Controls.SetChildIndex(Me.GroupCondition, 0)
        Me.Controls.SetChildIndex(Me.ButtonOK, 0)
        Me.Controls.SetChildIndex(Me.ButtonCancel, 0)
        Me.GroupDispPeriod.ResumeLayout(False)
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
        Me.GroupModel.ResumeLayout(False)
        Me.GroupSerialNo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
