<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMeasItemList
    Inherits Brilavel.SmartSite.Dialog.FormBaseList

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

    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupDispPeriod = New System.Windows.Forms.GroupBox
        Me.ControlDispDate = New Brilavel.SmartSiteViewer.ControlDispDate
        Me.ButtonViewScreen = New System.Windows.Forms.Button
        Me.GroupCondition.SuspendLayout()
        Me.GroupMemberID.SuspendLayout()
        Me.GroupAttribute.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.GroupType.SuspendLayout()
        Me.PanelMiddleID.SuspendLayout()
        Me.GroupModel.SuspendLayout()
        Me.GroupSerialNo.SuspendLayout()
        Me.GroupDispPeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(327, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupDispPeriod
        '
        Me.GroupDispPeriod.Controls.Add(Me.ControlDispDate)
        Me.GroupDispPeriod.Location = New System.Drawing.Point(12, 440)
        Me.GroupDispPeriod.Name = "GroupDispPeriod"
        Me.GroupDispPeriod.Size = New System.Drawing.Size(329, 48)
        Me.GroupDispPeriod.TabIndex = 16
        Me.GroupDispPeriod.TabStop = False
        Me.GroupDispPeriod.Text = "表示範囲"
        '
        'ControlDispDate
        '
        Me.ControlDispDate.Location = New System.Drawing.Point(23, 15)
        Me.ControlDispDate.Name = "ControlDispDate"
        Me.ControlDispDate.Size = New System.Drawing.Size(291, 23)
        Me.ControlDispDate.TabIndex = 18
        '
        'ButtonViewScreen
        '
        Me.ButtonViewScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonViewScreen.AutoSize = True
        Me.ButtonViewScreen.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.ButtonViewScreen.Location = New System.Drawing.Point(715, 456)
        Me.ButtonViewScreen.Name = "ButtonViewScreen"
        Me.ButtonViewScreen.Size = New System.Drawing.Size(133, 22)
        Me.ButtonViewScreen.TabIndex = 17
        Me.ButtonViewScreen.Text = "ビュー選択画面へ >>"
        Me.ButtonViewScreen.UseVisualStyleBackColor = True
        '
        'FormMeasItemList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 498)
        Me.Controls.Add(Me.ButtonViewScreen)
        Me.Controls.Add(Me.GroupDispPeriod)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormMeasItemList"
        Me.Text = "FormMeasItemList1"
        Me.Controls.SetChildIndex(Me.LabelNote, 0)
        Me.Controls.SetChildIndex(Me.LabelSelctCount, 0)
        Me.Controls.SetChildIndex(Me.GroupCondition, 0)
        Me.Controls.SetChildIndex(Me.ButtonOK, 0)
        Me.Controls.SetChildIndex(Me.ButtonCancel, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.GroupDispPeriod, 0)
        Me.Controls.SetChildIndex(Me.ButtonViewScreen, 0)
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
        Me.GroupDispPeriod.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents GroupDispPeriod As System.Windows.Forms.GroupBox
    Protected WithEvents ButtonViewScreen As System.Windows.Forms.Button
    Protected WithEvents ControlDispDate As Brilavel.SmartSiteViewer.ControlDispDate

End Class
