<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOperatingRatio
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOperatingRatio))
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.ControlDateAndMember1 = New ControlDateAndMember
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupSetting = New System.Windows.Forms.GroupBox
        Me.LabelUnit = New System.Windows.Forms.Label
        Me.TextHi = New System.Windows.Forms.TextBox
        Me.LabelHi = New System.Windows.Forms.Label
        Me.GroupResult = New System.Windows.Forms.GroupBox
        Me.ButtonCalc = New System.Windows.Forms.Button
        Me.LabelPercent = New System.Windows.Forms.Label
        Me.TextRatio = New System.Windows.Forms.TextBox
        Me.LabelRatio = New System.Windows.Forms.Label
        Me.TextTime = New System.Windows.Forms.TextBox
        Me.LabelTime1 = New System.Windows.Forms.Label
        Me.LabelTime2 = New System.Windows.Forms.Label
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupSetting.SuspendLayout()
        Me.GroupResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(108, 0)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(92, 32)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "終了"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelButton
        '
        Me.PanelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelButton.Controls.Add(Me.ButtonClose)
        Me.PanelButton.Location = New System.Drawing.Point(338, 376)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(201, 32)
        Me.PanelButton.TabIndex = 0
        '
        'LabelTitle1
        '
        Me.LabelTitle1.Location = New System.Drawing.Point(12, 9)
        Me.LabelTitle1.Name = "LabelTitle1"
        Me.LabelTitle1.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle1.TabIndex = 1
        Me.LabelTitle1.Text = "簡易的に稼働率を計算します。"
        Me.LabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupMember
        '
        Me.GroupMember.Controls.Add(Me.ControlDateAndMember1)
        Me.GroupMember.Location = New System.Drawing.Point(12, 83)
        Me.GroupMember.Name = "GroupMember"
        Me.GroupMember.Size = New System.Drawing.Size(526, 153)
        Me.GroupMember.TabIndex = 5
        Me.GroupMember.TabStop = False
        Me.GroupMember.Text = "測定項目と範囲の設定"
        '
        'ControlDateAndMember1
        '
        Me.ControlDateAndMember1.EnableMember2 = True
        Me.ControlDateAndMember1.Location = New System.Drawing.Point(6, 18)
        Me.ControlDateAndMember1.Member1Text = "計算する測定項目"
        Me.ControlDateAndMember1.Member2Text = "計算する測定項目"
        Me.ControlDateAndMember1.Name = "ControlDateAndMember1"
        Me.ControlDateAndMember1.Size = New System.Drawing.Size(513, 129)
        Me.ControlDateAndMember1.SpanABText = "計算する期間"
        Me.ControlDateAndMember1.SpanText = ""
        Me.ControlDateAndMember1.TabIndex = 0
        Me.ControlDateAndMember1.VisibleAB = True
        Me.ControlDateAndMember1.VisibleMember2 = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 65)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(527, 10)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'GroupSetting
        '
        Me.GroupSetting.Controls.Add(Me.LabelUnit)
        Me.GroupSetting.Controls.Add(Me.TextHi)
        Me.GroupSetting.Controls.Add(Me.LabelHi)
        Me.GroupSetting.Location = New System.Drawing.Point(14, 242)
        Me.GroupSetting.Name = "GroupSetting"
        Me.GroupSetting.Size = New System.Drawing.Size(524, 57)
        Me.GroupSetting.TabIndex = 6
        Me.GroupSetting.TabStop = False
        Me.GroupSetting.Text = "設定"
        '
        'LabelUnit
        '
        Me.LabelUnit.Location = New System.Drawing.Point(141, 24)
        Me.LabelUnit.Name = "LabelUnit"
        Me.LabelUnit.Size = New System.Drawing.Size(55, 14)
        Me.LabelUnit.TabIndex = 2
        Me.LabelUnit.Text = "単位出す"
        Me.LabelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextHi
        '
        Me.TextHi.Location = New System.Drawing.Point(87, 22)
        Me.TextHi.MaxLength = 10
        Me.TextHi.Name = "TextHi"
        Me.TextHi.Size = New System.Drawing.Size(48, 19)
        Me.TextHi.TabIndex = 1
        Me.TextHi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelHi
        '
        Me.LabelHi.Location = New System.Drawing.Point(6, 12)
        Me.LabelHi.Name = "LabelHi"
        Me.LabelHi.Size = New System.Drawing.Size(75, 39)
        Me.LabelHi.TabIndex = 0
        Me.LabelHi.Text = "上限値"
        Me.LabelHi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupResult
        '
        Me.GroupResult.Controls.Add(Me.ButtonCalc)
        Me.GroupResult.Controls.Add(Me.LabelPercent)
        Me.GroupResult.Controls.Add(Me.TextRatio)
        Me.GroupResult.Controls.Add(Me.LabelRatio)
        Me.GroupResult.Controls.Add(Me.TextTime)
        Me.GroupResult.Controls.Add(Me.LabelTime1)
        Me.GroupResult.Controls.Add(Me.LabelTime2)
        Me.GroupResult.Location = New System.Drawing.Point(14, 305)
        Me.GroupResult.Name = "GroupResult"
        Me.GroupResult.Size = New System.Drawing.Size(524, 57)
        Me.GroupResult.TabIndex = 7
        Me.GroupResult.TabStop = False
        Me.GroupResult.Text = "計算結果"
        '
        'ButtonCalc
        '
        Me.ButtonCalc.Location = New System.Drawing.Point(364, 15)
        Me.ButtonCalc.Name = "ButtonCalc"
        Me.ButtonCalc.Size = New System.Drawing.Size(68, 32)
        Me.ButtonCalc.TabIndex = 6
        Me.ButtonCalc.Text = "計算"
        Me.ButtonCalc.UseVisualStyleBackColor = True
        '
        'LabelPercent
        '
        Me.LabelPercent.Location = New System.Drawing.Point(322, 24)
        Me.LabelPercent.Name = "LabelPercent"
        Me.LabelPercent.Size = New System.Drawing.Size(36, 14)
        Me.LabelPercent.TabIndex = 5
        Me.LabelPercent.Text = "%"
        Me.LabelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextRatio
        '
        Me.TextRatio.Location = New System.Drawing.Point(256, 22)
        Me.TextRatio.Name = "TextRatio"
        Me.TextRatio.ReadOnly = True
        Me.TextRatio.Size = New System.Drawing.Size(60, 19)
        Me.TextRatio.TabIndex = 4
        Me.TextRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelRatio
        '
        Me.LabelRatio.Location = New System.Drawing.Point(186, 15)
        Me.LabelRatio.Name = "LabelRatio"
        Me.LabelRatio.Size = New System.Drawing.Size(64, 32)
        Me.LabelRatio.TabIndex = 3
        Me.LabelRatio.Text = "稼働率"
        Me.LabelRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextTime
        '
        Me.TextTime.Location = New System.Drawing.Point(87, 22)
        Me.TextTime.Name = "TextTime"
        Me.TextTime.ReadOnly = True
        Me.TextTime.Size = New System.Drawing.Size(86, 19)
        Me.TextTime.TabIndex = 1
        Me.TextTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTime1
        '
        Me.LabelTime1.Location = New System.Drawing.Point(6, 15)
        Me.LabelTime1.Name = "LabelTime1"
        Me.LabelTime1.Size = New System.Drawing.Size(75, 32)
        Me.LabelTime1.TabIndex = 0
        Me.LabelTime1.Text = "稼働時間"
        Me.LabelTime1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTime2
        '
        Me.LabelTime2.Location = New System.Drawing.Point(165, 24)
        Me.LabelTime2.Name = "LabelTime2"
        Me.LabelTime2.Size = New System.Drawing.Size(39, 14)
        Me.LabelTime2.TabIndex = 2
        Me.LabelTime2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTitle2
        '
        Me.LabelTitle2.Location = New System.Drawing.Point(12, 28)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(527, 34)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "上限値を超えていた時間を稼働時間として計算します。"
        '
        'DialogOperatingRatio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 420)
        Me.Controls.Add(Me.LabelTitle2)
        Me.Controls.Add(Me.GroupResult)
        Me.Controls.Add(Me.GroupSetting)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupMember)
        Me.Controls.Add(Me.LabelTitle1)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogOperatingRatio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "稼働率計算"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupSetting.ResumeLayout(False)
        Me.GroupSetting.PerformLayout()
        Me.GroupResult.ResumeLayout(False)
        Me.GroupResult.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents LabelUnit As System.Windows.Forms.Label
    Private WithEvents LabelHi As System.Windows.Forms.Label
    Private WithEvents LabelPercent As System.Windows.Forms.Label
    Private WithEvents LabelRatio As System.Windows.Forms.Label
    Private WithEvents LabelTime2 As System.Windows.Forms.Label
    Private WithEvents LabelTime1 As System.Windows.Forms.Label
    Private WithEvents TextHi As System.Windows.Forms.TextBox
    Private WithEvents GroupResult As System.Windows.Forms.GroupBox
    Private WithEvents TextRatio As System.Windows.Forms.TextBox
    Private WithEvents TextTime As System.Windows.Forms.TextBox
    Private WithEvents ButtonCalc As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupSetting As System.Windows.Forms.GroupBox
    Private WithEvents LabelTitle2 As System.Windows.Forms.Label
End Class
