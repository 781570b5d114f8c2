<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReportTemplete
    Inherits Brilavel.SmartSite.Dialog.FormBaseList

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonM = New System.Windows.Forms.Button
        Me.ButtonD = New System.Windows.Forms.Button
        Me.TextM = New System.Windows.Forms.TextBox
        Me.TextD = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckM = New System.Windows.Forms.CheckBox
        Me.PanelD = New System.Windows.Forms.Panel
        Me.LabelFileD = New System.Windows.Forms.Label
        Me.LabelInterval = New System.Windows.Forms.Label
        Me.ComboInterval = New System.Windows.Forms.ComboBox
        Me.PanelM = New System.Windows.Forms.Panel
        Me.LabelFileM = New System.Windows.Forms.Label
        Me.CheckD = New System.Windows.Forms.CheckBox
        Me.GroupCondition.SuspendLayout()
        Me.GroupMemberID.SuspendLayout()
        Me.GroupAttribute.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.GroupType.SuspendLayout()
        Me.PanelMiddleID.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelD.SuspendLayout()
        Me.PanelM.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(759, 535)
        Me.ButtonCancel.Text = "閉じる"
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonOK.Location = New System.Drawing.Point(562, 535)
        Me.ButtonOK.Size = New System.Drawing.Size(137, 22)
        Me.ButtonOK.Text = "フォーマットファイル作成"
        '
        'ButtonM
        '
        Me.ButtonM.Location = New System.Drawing.Point(453, 1)
        Me.ButtonM.Name = "ButtonM"
        Me.ButtonM.Size = New System.Drawing.Size(57, 22)
        Me.ButtonM.TabIndex = 38
        Me.ButtonM.Text = "設定..."
        Me.ButtonM.UseVisualStyleBackColor = True
        '
        'ButtonD
        '
        Me.ButtonD.Location = New System.Drawing.Point(453, 1)
        Me.ButtonD.Name = "ButtonD"
        Me.ButtonD.Size = New System.Drawing.Size(57, 22)
        Me.ButtonD.TabIndex = 37
        Me.ButtonD.Text = "設定..."
        Me.ButtonD.UseVisualStyleBackColor = True
        '
        'TextM
        '
        Me.TextM.AllowDrop = True
        Me.TextM.BackColor = System.Drawing.SystemColors.Window
        Me.TextM.Location = New System.Drawing.Point(62, 3)
        Me.TextM.Name = "TextM"
        Me.TextM.ReadOnly = True
        Me.TextM.Size = New System.Drawing.Size(385, 19)
        Me.TextM.TabIndex = 36
        '
        'TextD
        '
        Me.TextD.AllowDrop = True
        Me.TextD.BackColor = System.Drawing.SystemColors.Window
        Me.TextD.Location = New System.Drawing.Point(62, 3)
        Me.TextD.Name = "TextD"
        Me.TextD.ReadOnly = True
        Me.TextD.Size = New System.Drawing.Size(385, 19)
        Me.TextD.TabIndex = 35
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckM)
        Me.GroupBox1.Controls.Add(Me.PanelD)
        Me.GroupBox1.Controls.Add(Me.PanelM)
        Me.GroupBox1.Controls.Add(Me.CheckD)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 440)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 130)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'CheckM
        '
        Me.CheckM.AutoSize = True
        Me.CheckM.Location = New System.Drawing.Point(10, 78)
        Me.CheckM.Name = "CheckM"
        Me.CheckM.Size = New System.Drawing.Size(184, 16)
        Me.CheckM.TabIndex = 44
        Me.CheckM.Text = "月報フォーマットファイルを作成する"
        Me.CheckM.UseVisualStyleBackColor = True
        '
        'PanelD
        '
        Me.PanelD.Controls.Add(Me.LabelFileD)
        Me.PanelD.Controls.Add(Me.LabelInterval)
        Me.PanelD.Controls.Add(Me.ComboInterval)
        Me.PanelD.Controls.Add(Me.ButtonD)
        Me.PanelD.Controls.Add(Me.TextD)
        Me.PanelD.Location = New System.Drawing.Point(3, 30)
        Me.PanelD.Name = "PanelD"
        Me.PanelD.Size = New System.Drawing.Size(511, 50)
        Me.PanelD.TabIndex = 46
        '
        'LabelFileD
        '
        Me.LabelFileD.AutoSize = True
        Me.LabelFileD.Location = New System.Drawing.Point(5, 6)
        Me.LabelFileD.Name = "LabelFileD"
        Me.LabelFileD.Size = New System.Drawing.Size(51, 12)
        Me.LabelFileD.TabIndex = 42
        Me.LabelFileD.Text = "ファイル名"
        '
        'LabelInterval
        '
        Me.LabelInterval.Location = New System.Drawing.Point(229, 30)
        Me.LabelInterval.Name = "LabelInterval"
        Me.LabelInterval.Size = New System.Drawing.Size(137, 12)
        Me.LabelInterval.TabIndex = 42
        Me.LabelInterval.Text = "インターバル"
        Me.LabelInterval.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboInterval
        '
        Me.ComboInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInterval.FormattingEnabled = True
        Me.ComboInterval.Location = New System.Drawing.Point(372, 27)
        Me.ComboInterval.Name = "ComboInterval"
        Me.ComboInterval.Size = New System.Drawing.Size(75, 20)
        Me.ComboInterval.TabIndex = 41
        '
        'PanelM
        '
        Me.PanelM.Controls.Add(Me.LabelFileM)
        Me.PanelM.Controls.Add(Me.ButtonM)
        Me.PanelM.Controls.Add(Me.TextM)
        Me.PanelM.Enabled = False
        Me.PanelM.Location = New System.Drawing.Point(3, 98)
        Me.PanelM.Name = "PanelM"
        Me.PanelM.Size = New System.Drawing.Size(512, 25)
        Me.PanelM.TabIndex = 45
        '
        'LabelFileM
        '
        Me.LabelFileM.AutoSize = True
        Me.LabelFileM.Location = New System.Drawing.Point(5, 6)
        Me.LabelFileM.Name = "LabelFileM"
        Me.LabelFileM.Size = New System.Drawing.Size(51, 12)
        Me.LabelFileM.TabIndex = 43
        Me.LabelFileM.Text = "ファイル名"
        '
        'CheckD
        '
        Me.CheckD.AutoSize = True
        Me.CheckD.Checked = True
        Me.CheckD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckD.Location = New System.Drawing.Point(10, 14)
        Me.CheckD.Name = "CheckD"
        Me.CheckD.Size = New System.Drawing.Size(184, 16)
        Me.CheckD.TabIndex = 43
        Me.CheckD.Text = "日報フォーマットファイルを作成する"
        Me.CheckD.UseVisualStyleBackColor = True
        '
        'FormReportTemplete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 578)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FormReportTemplete"
        Me.Controls.SetChildIndex(Me.LabelNote, 0)
        Me.Controls.SetChildIndex(Me.LabelSelctCount, 0)
        Me.Controls.SetChildIndex(Me.GroupCondition, 0)
        Me.Controls.SetChildIndex(Me.ButtonOK, 0)
        Me.Controls.SetChildIndex(Me.ButtonCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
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
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelD.ResumeLayout(False)
        Me.PanelD.PerformLayout()
        Me.PanelM.ResumeLayout(False)
        Me.PanelM.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ButtonM As System.Windows.Forms.Button
    Private WithEvents ButtonD As System.Windows.Forms.Button
    Friend WithEvents TextM As System.Windows.Forms.TextBox
    Friend WithEvents TextD As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelInterval As System.Windows.Forms.Label
    Friend WithEvents ComboInterval As System.Windows.Forms.ComboBox
    Friend WithEvents CheckD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckM As System.Windows.Forms.CheckBox
    Friend WithEvents PanelD As System.Windows.Forms.Panel
    Friend WithEvents PanelM As System.Windows.Forms.Panel
    Friend WithEvents LabelFileD As System.Windows.Forms.Label
    Friend WithEvents LabelFileM As System.Windows.Forms.Label
End Class
