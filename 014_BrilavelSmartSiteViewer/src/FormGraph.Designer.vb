<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGraph
    Inherits System.Windows.Forms.Form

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGraph))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelAlarmInfo = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabCHInfo = New System.Windows.Forms.TabPage
        Me.TabCHSet = New System.Windows.Forms.TabPage
        Me.AwGraph1 = New Brilavel.SmartSite.Graph.AwGraph
        Me.ControlCursorView1 = New Brilavel.SmartSite.Graph.ControlCursorView
        Me.ControlCHSettingTab1 = New Brilavel.SmartSite.Graph.ControlCHSettingTab
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabCHInfo.SuspendLayout()
        Me.TabCHSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.AwGraph1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(882, 565)
        Me.SplitContainer1.SplitterDistance = 450
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LabelAlarmInfo)
        Me.GroupBox1.Location = New System.Drawing.Point(455, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(187, 30)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'LabelAlarmInfo
        '
        Me.LabelAlarmInfo.AutoSize = True
        Me.LabelAlarmInfo.Location = New System.Drawing.Point(6, 11)
        Me.LabelAlarmInfo.Name = "LabelAlarmInfo"
        Me.LabelAlarmInfo.Size = New System.Drawing.Size(81, 12)
        Me.LabelAlarmInfo.TabIndex = 2
        Me.LabelAlarmInfo.Text = "LabelAlarmInfo"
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
        Me.TabControl1.Size = New System.Drawing.Size(878, 109)
        Me.TabControl1.TabIndex = 2
        '
        'TabCHInfo
        '
        Me.TabCHInfo.Controls.Add(Me.ControlCursorView1)
        Me.TabCHInfo.Location = New System.Drawing.Point(4, 4)
        Me.TabCHInfo.Name = "TabCHInfo"
        Me.TabCHInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCHInfo.Size = New System.Drawing.Size(870, 84)
        Me.TabCHInfo.TabIndex = 1
        Me.TabCHInfo.Text = "統計情報"
        Me.TabCHInfo.UseVisualStyleBackColor = True
        '
        'TabCHSet
        '
        Me.TabCHSet.Controls.Add(Me.ControlCHSettingTab1)
        Me.TabCHSet.Location = New System.Drawing.Point(4, 4)
        Me.TabCHSet.Name = "TabCHSet"
        Me.TabCHSet.Size = New System.Drawing.Size(870, 84)
        Me.TabCHSet.TabIndex = 2
        Me.TabCHSet.Text = "CH設定"
        Me.TabCHSet.UseVisualStyleBackColor = True
        '
        'AwGraph1
        '
        Me.AwGraph1.AutoSize = True
        Me.AwGraph1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AwGraph1.Location = New System.Drawing.Point(0, 0)
        Me.AwGraph1.Name = "AwGraph1"
        Me.AwGraph1.Size = New System.Drawing.Size(878, 446)
        Me.AwGraph1.TabIndex = 1
        '
        'ControlCursorView1
        '
        Me.ControlCursorView1.AutoSize = True
        Me.ControlCursorView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlCursorView1.Location = New System.Drawing.Point(3, 3)
        Me.ControlCursorView1.Name = "ControlCursorView1"
        Me.ControlCursorView1.Size = New System.Drawing.Size(864, 78)
        Me.ControlCursorView1.TabIndex = 0
        '
        'ControlCHSettingTab1
        '
        Me.ControlCHSettingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlCHSettingTab1.Location = New System.Drawing.Point(0, 0)
        Me.ControlCHSettingTab1.Name = "ControlCHSettingTab1"
        Me.ControlCHSettingTab1.Size = New System.Drawing.Size(870, 84)
        Me.ControlCHSettingTab1.TabIndex = 0
        '
        'FormGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 565)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FormGraph"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormMain"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabCHInfo.ResumeLayout(False)
        Me.TabCHInfo.PerformLayout()
        Me.TabCHSet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabCHInfo As System.Windows.Forms.TabPage
    Friend WithEvents ControlCursorView1 As Brilavel.SmartSite.Graph.ControlCursorView
    Friend WithEvents AwGraph1 As Brilavel.SmartSite.Graph.AwGraph
    Friend WithEvents TabCHSet As System.Windows.Forms.TabPage
    Friend WithEvents ControlCHSettingTab1 As Brilavel.SmartSite.Graph.ControlCHSettingTab
    Friend WithEvents LabelAlarmInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
