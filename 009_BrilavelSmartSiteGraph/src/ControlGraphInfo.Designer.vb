<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlGraphInfo
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabCHInfo = New System.Windows.Forms.TabPage()
        Me.ControlCursorView1 = New Brilavel.SmartSite.Graph.ControlCursorView()
        Me.TabCHSet = New System.Windows.Forms.TabPage()
        Me.ControlCHSettingTab1 = New Brilavel.SmartSite.Graph.ControlCHSettingTab()
        Me.TabControl1.SuspendLayout()
        Me.TabCHInfo.SuspendLayout()
        Me.TabCHSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TabCHInfo)
        Me.TabControl1.Controls.Add(Me.TabCHSet)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(882, 177)
        Me.TabControl1.TabIndex = 3
        '
        'TabCHInfo
        '
        Me.TabCHInfo.Controls.Add(Me.ControlCursorView1)
        Me.TabCHInfo.Location = New System.Drawing.Point(4, 4)
        Me.TabCHInfo.Name = "TabCHInfo"
        Me.TabCHInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCHInfo.Size = New System.Drawing.Size(874, 152)
        Me.TabCHInfo.TabIndex = 1
        Me.TabCHInfo.Text = "統計情報"
        Me.TabCHInfo.UseVisualStyleBackColor = True
        '
        'ControlCursorView1
        '
        Me.ControlCursorView1.AutoSize = True
        Me.ControlCursorView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlCursorView1.Location = New System.Drawing.Point(3, 3)
        Me.ControlCursorView1.Name = "ControlCursorView1"
        Me.ControlCursorView1.Size = New System.Drawing.Size(868, 146)
        Me.ControlCursorView1.TabIndex = 1
        '
        'TabCHSet
        '
        Me.TabCHSet.Controls.Add(Me.ControlCHSettingTab1)
        Me.TabCHSet.Location = New System.Drawing.Point(4, 4)
        Me.TabCHSet.Name = "TabCHSet"
        Me.TabCHSet.Size = New System.Drawing.Size(874, 152)
        Me.TabCHSet.TabIndex = 2
        Me.TabCHSet.Text = "CH設定"
        Me.TabCHSet.UseVisualStyleBackColor = True
        '
        'ControlCHSettingTab1
        '
        Me.ControlCHSettingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlCHSettingTab1.Location = New System.Drawing.Point(0, 0)
        Me.ControlCHSettingTab1.Name = "ControlCHSettingTab1"
        Me.ControlCHSettingTab1.Size = New System.Drawing.Size(874, 152)
        Me.ControlCHSettingTab1.TabIndex = 0
        '
        'ControlGraphInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ControlGraphInfo"
        Me.Size = New System.Drawing.Size(882, 177)
        Me.TabControl1.ResumeLayout(False)
        Me.TabCHInfo.ResumeLayout(False)
        Me.TabCHInfo.PerformLayout()
        Me.TabCHSet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabCHInfo As System.Windows.Forms.TabPage
    Friend WithEvents ControlCursorView1 As Brilavel.SmartSite.Graph.ControlCursorView
    Friend WithEvents TabCHSet As System.Windows.Forms.TabPage
    Friend WithEvents ControlCHSettingTab1 As Brilavel.SmartSite.Graph.ControlCHSettingTab

End Class
