<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AwGraph
    Inherits System.Windows.Forms.UserControl

    'UserControl1 はコンポーネント一覧をオーバーライドしてコンポーネントをクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents HScrollBar_X As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar_Y As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar_A As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBar_B As System.Windows.Forms.HScrollBar

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pictureDisplayPanel = New System.Windows.Forms.PictureBox
        Me.HScrollBar_X = New System.Windows.Forms.HScrollBar
        Me.VScrollBar_Y = New System.Windows.Forms.VScrollBar
        Me.HScrollBar_A = New System.Windows.Forms.HScrollBar
        Me.HScrollBar_B = New System.Windows.Forms.HScrollBar
        Me.ContextMenu_Graph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Expansion_X = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_X100 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_X200 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_X400 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_X800 = New System.Windows.Forms.ToolStripMenuItem
        Me.Expansion_Y = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_Y100 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_Y200 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_Y400 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_Y800 = New System.Windows.Forms.ToolStripMenuItem
        Me.Expansion_Select = New System.Windows.Forms.ToolStripMenuItem
        Me.PrePicture = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ScaleMemory1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleMemory2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleMemory3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleMemory4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleMemory5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleMemory6 = New System.Windows.Forms.ToolStripMenuItem
        Me.Lab_Graph = New System.Windows.Forms.Label
        Me.Lab_A = New System.Windows.Forms.Label
        Me.Lab_B = New System.Windows.Forms.Label
        Me.Lab_Axis = New System.Windows.Forms.Label
        Me.Com_Axis = New System.Windows.Forms.ComboBox
        Me.LabelFontX = New System.Windows.Forms.Label
        Me.LabelFontY = New System.Windows.Forms.Label
        CType(Me.pictureDisplayPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu_Graph.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureDisplayPanel
        '
        Me.pictureDisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureDisplayPanel.Location = New System.Drawing.Point(0, 0)
        Me.pictureDisplayPanel.Name = "pictureDisplayPanel"
        Me.pictureDisplayPanel.Size = New System.Drawing.Size(637, 239)
        Me.pictureDisplayPanel.TabIndex = 3
        Me.pictureDisplayPanel.TabStop = False
        '
        'HScrollBar_X
        '
        Me.HScrollBar_X.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar_X.LargeChange = 1
        Me.HScrollBar_X.Location = New System.Drawing.Point(45, 188)
        Me.HScrollBar_X.Maximum = 0
        Me.HScrollBar_X.Name = "HScrollBar_X"
        Me.HScrollBar_X.Size = New System.Drawing.Size(540, 15)
        Me.HScrollBar_X.TabIndex = 4
        '
        'VScrollBar_Y
        '
        Me.VScrollBar_Y.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar_Y.LargeChange = 1
        Me.VScrollBar_Y.Location = New System.Drawing.Point(607, 28)
        Me.VScrollBar_Y.Maximum = 0
        Me.VScrollBar_Y.Name = "VScrollBar_Y"
        Me.VScrollBar_Y.Size = New System.Drawing.Size(15, 153)
        Me.VScrollBar_Y.TabIndex = 6
        '
        'HScrollBar_A
        '
        Me.HScrollBar_A.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar_A.LargeChange = 1
        Me.HScrollBar_A.Location = New System.Drawing.Point(45, 206)
        Me.HScrollBar_A.Maximum = 0
        Me.HScrollBar_A.Name = "HScrollBar_A"
        Me.HScrollBar_A.Size = New System.Drawing.Size(540, 10)
        Me.HScrollBar_A.TabIndex = 7
        '
        'HScrollBar_B
        '
        Me.HScrollBar_B.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar_B.LargeChange = 1
        Me.HScrollBar_B.Location = New System.Drawing.Point(45, 216)
        Me.HScrollBar_B.Maximum = 0
        Me.HScrollBar_B.Name = "HScrollBar_B"
        Me.HScrollBar_B.Size = New System.Drawing.Size(540, 10)
        Me.HScrollBar_B.TabIndex = 8
        '
        'ContextMenu_Graph
        '
        Me.ContextMenu_Graph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Expansion_X, Me.Expansion_Y, Me.Expansion_Select, Me.PrePicture, Me.ToolStripSeparator1, Me.ScaleMemory1, Me.ScaleMemory2, Me.ScaleMemory3, Me.ScaleMemory4, Me.ScaleMemory5, Me.ScaleMemory6})
        Me.ContextMenu_Graph.Name = "ContextMenuStrip1"
        Me.ContextMenu_Graph.ShowImageMargin = False
        Me.ContextMenu_Graph.ShowItemToolTips = False
        Me.ContextMenu_Graph.Size = New System.Drawing.Size(138, 230)
        '
        'Expansion_X
        '
        Me.Expansion_X.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_X100, Me.MenuItem_X200, Me.MenuItem_X400, Me.MenuItem_X800})
        Me.Expansion_X.Name = "Expansion_X"
        Me.Expansion_X.Size = New System.Drawing.Size(137, 22)
        Me.Expansion_X.Text = "時間軸拡大"
        Me.Expansion_X.Visible = False
        '
        'MenuItem_X100
        '
        Me.MenuItem_X100.Checked = True
        Me.MenuItem_X100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuItem_X100.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MenuItem_X100.MergeIndex = 0
        Me.MenuItem_X100.Name = "MenuItem_X100"
        Me.MenuItem_X100.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_X100.Tag = "0"
        Me.MenuItem_X100.Text = "100%"
        '
        'MenuItem_X200
        '
        Me.MenuItem_X200.MergeIndex = 1
        Me.MenuItem_X200.Name = "MenuItem_X200"
        Me.MenuItem_X200.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_X200.Tag = "1"
        Me.MenuItem_X200.Text = "200%"
        '
        'MenuItem_X400
        '
        Me.MenuItem_X400.MergeIndex = 2
        Me.MenuItem_X400.Name = "MenuItem_X400"
        Me.MenuItem_X400.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_X400.Tag = "2"
        Me.MenuItem_X400.Text = "400%"
        '
        'MenuItem_X800
        '
        Me.MenuItem_X800.MergeIndex = 3
        Me.MenuItem_X800.Name = "MenuItem_X800"
        Me.MenuItem_X800.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_X800.Tag = "3"
        Me.MenuItem_X800.Text = "800%"
        '
        'Expansion_Y
        '
        Me.Expansion_Y.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_Y100, Me.MenuItem_Y200, Me.MenuItem_Y400, Me.MenuItem_Y800})
        Me.Expansion_Y.Name = "Expansion_Y"
        Me.Expansion_Y.Size = New System.Drawing.Size(137, 22)
        Me.Expansion_Y.Text = "Y軸拡大"
        Me.Expansion_Y.Visible = False
        '
        'MenuItem_Y100
        '
        Me.MenuItem_Y100.Checked = True
        Me.MenuItem_Y100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuItem_Y100.MergeIndex = 0
        Me.MenuItem_Y100.Name = "MenuItem_Y100"
        Me.MenuItem_Y100.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_Y100.Tag = "0"
        Me.MenuItem_Y100.Text = "100%"
        '
        'MenuItem_Y200
        '
        Me.MenuItem_Y200.MergeIndex = 1
        Me.MenuItem_Y200.Name = "MenuItem_Y200"
        Me.MenuItem_Y200.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_Y200.Tag = "1"
        Me.MenuItem_Y200.Text = "200%"
        '
        'MenuItem_Y400
        '
        Me.MenuItem_Y400.MergeIndex = 2
        Me.MenuItem_Y400.Name = "MenuItem_Y400"
        Me.MenuItem_Y400.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_Y400.Tag = "2"
        Me.MenuItem_Y400.Text = "400%"
        '
        'MenuItem_Y800
        '
        Me.MenuItem_Y800.MergeIndex = 3
        Me.MenuItem_Y800.Name = "MenuItem_Y800"
        Me.MenuItem_Y800.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem_Y800.Tag = "3"
        Me.MenuItem_Y800.Text = "800%"
        '
        'Expansion_Select
        '
        Me.Expansion_Select.Enabled = False
        Me.Expansion_Select.Name = "Expansion_Select"
        Me.Expansion_Select.Size = New System.Drawing.Size(137, 22)
        Me.Expansion_Select.Text = "選択範囲拡大"
        '
        'PrePicture
        '
        Me.PrePicture.Name = "PrePicture"
        Me.PrePicture.Size = New System.Drawing.Size(137, 22)
        Me.PrePicture.Text = "元に戻す"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(134, 6)
        '
        'ScaleMemory1
        '
        Me.ScaleMemory1.MergeIndex = 5
        Me.ScaleMemory1.Name = "ScaleMemory1"
        Me.ScaleMemory1.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory1.Tag = "0"
        Me.ScaleMemory1.Text = "スケール保存(No.1)"
        '
        'ScaleMemory2
        '
        Me.ScaleMemory2.MergeIndex = 6
        Me.ScaleMemory2.Name = "ScaleMemory2"
        Me.ScaleMemory2.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory2.Tag = "1"
        Me.ScaleMemory2.Text = "スケール保存(No.2)"
        Me.ScaleMemory2.Visible = False
        '
        'ScaleMemory3
        '
        Me.ScaleMemory3.MergeIndex = 7
        Me.ScaleMemory3.Name = "ScaleMemory3"
        Me.ScaleMemory3.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory3.Tag = "2"
        Me.ScaleMemory3.Text = "スケール保存(No.3)"
        Me.ScaleMemory3.Visible = False
        '
        'ScaleMemory4
        '
        Me.ScaleMemory4.MergeIndex = 8
        Me.ScaleMemory4.Name = "ScaleMemory4"
        Me.ScaleMemory4.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory4.Tag = "3"
        Me.ScaleMemory4.Text = "スケール保存(No.4)"
        Me.ScaleMemory4.Visible = False
        '
        'ScaleMemory5
        '
        Me.ScaleMemory5.MergeIndex = 9
        Me.ScaleMemory5.Name = "ScaleMemory5"
        Me.ScaleMemory5.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory5.Tag = "4"
        Me.ScaleMemory5.Text = "スケール保存(No.5)"
        Me.ScaleMemory5.Visible = False
        '
        'ScaleMemory6
        '
        Me.ScaleMemory6.MergeIndex = 10
        Me.ScaleMemory6.Name = "ScaleMemory6"
        Me.ScaleMemory6.Size = New System.Drawing.Size(137, 22)
        Me.ScaleMemory6.Tag = "5"
        Me.ScaleMemory6.Text = "スケール保存(No.6)"
        Me.ScaleMemory6.Visible = False
        '
        'Lab_Graph
        '
        Me.Lab_Graph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_Graph.AutoSize = True
        Me.Lab_Graph.Location = New System.Drawing.Point(11, 190)
        Me.Lab_Graph.Name = "Lab_Graph"
        Me.Lab_Graph.Size = New System.Drawing.Size(30, 12)
        Me.Lab_Graph.TabIndex = 9
        Me.Lab_Graph.Text = "グラフ"
        '
        'Lab_A
        '
        Me.Lab_A.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_A.AutoSize = True
        Me.Lab_A.Location = New System.Drawing.Point(19, 204)
        Me.Lab_A.Name = "Lab_A"
        Me.Lab_A.Size = New System.Drawing.Size(13, 10)
        Me.Lab_A.TabIndex = 10
        Me.Lab_A.Text = "A"
        '
        'Lab_B
        '
        Me.Lab_B.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_B.AutoSize = True
        Me.Lab_B.Location = New System.Drawing.Point(19, 215)
        Me.Lab_B.Name = "Lab_B"
        Me.Lab_B.Size = New System.Drawing.Size(13, 12)
        Me.Lab_B.TabIndex = 11
        Me.Lab_B.Text = "B"
        '
        'Lab_Axis
        '
        Me.Lab_Axis.AutoSize = True
        Me.Lab_Axis.Location = New System.Drawing.Point(22, 5)
        Me.Lab_Axis.Name = "Lab_Axis"
        Me.Lab_Axis.Size = New System.Drawing.Size(53, 12)
        Me.Lab_Axis.TabIndex = 14
        Me.Lab_Axis.Text = "主軸設定"
        Me.Lab_Axis.Visible = False
        '
        'Com_Axis
        '
        Me.Com_Axis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_Axis.FormattingEnabled = True
        Me.Com_Axis.Location = New System.Drawing.Point(81, 2)
        Me.Com_Axis.Name = "Com_Axis"
        Me.Com_Axis.Size = New System.Drawing.Size(118, 20)
        Me.Com_Axis.TabIndex = 13
        Me.Com_Axis.Visible = False
        '
        'LabelFontX
        '
        Me.LabelFontX.AutoSize = True
        Me.LabelFontX.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontX.Location = New System.Drawing.Point(11, 152)
        Me.LabelFontX.Name = "LabelFontX"
        Me.LabelFontX.Size = New System.Drawing.Size(131, 11)
        Me.LabelFontX.TabIndex = 15
        Me.LabelFontX.Text = "時間軸「Font」設定用ラベル"
        Me.LabelFontX.Visible = False
        '
        'LabelFontY
        '
        Me.LabelFontY.AutoSize = True
        Me.LabelFontY.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontY.Location = New System.Drawing.Point(168, 132)
        Me.LabelFontY.Name = "LabelFontY"
        Me.LabelFontY.Size = New System.Drawing.Size(301, 48)
        Me.LabelFontY.TabIndex = 16
        Me.LabelFontY.Text = "Y軸「Font」設定用ラベル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fontプロパティを何かいじること(プロパティ" & _
            "で太字表示になること)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(全くのデフォだとダメ)"
        Me.LabelFontY.Visible = False
        '
        'AwGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.Controls.Add(Me.LabelFontY)
        Me.Controls.Add(Me.LabelFontX)
        Me.Controls.Add(Me.HScrollBar_A)
        Me.Controls.Add(Me.Lab_B)
        Me.Controls.Add(Me.Lab_Axis)
        Me.Controls.Add(Me.Lab_A)
        Me.Controls.Add(Me.Lab_Graph)
        Me.Controls.Add(Me.HScrollBar_B)
        Me.Controls.Add(Me.Com_Axis)
        Me.Controls.Add(Me.VScrollBar_Y)
        Me.Controls.Add(Me.HScrollBar_X)
        Me.Controls.Add(Me.pictureDisplayPanel)
        Me.Name = "AwGraph"
        Me.Size = New System.Drawing.Size(637, 239)
        CType(Me.pictureDisplayPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu_Graph.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ContextMenu_Graph As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Expansion_Select As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrePicture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScaleMemory1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lab_Graph As System.Windows.Forms.Label
    Friend WithEvents Lab_A As System.Windows.Forms.Label
    Friend WithEvents Lab_B As System.Windows.Forms.Label
    Friend WithEvents ScaleMemory2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleMemory3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleMemory4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleMemory5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleMemory6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Expansion_X As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_X100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_X200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_X400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_X800 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Expansion_Y As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Y100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Y200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Y400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Y800 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lab_Axis As System.Windows.Forms.Label
    Friend WithEvents Com_Axis As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFontX As System.Windows.Forms.Label
    Friend WithEvents LabelFontY As System.Windows.Forms.Label
    Private WithEvents pictureDisplayPanel As System.Windows.Forms.PictureBox

End Class
