<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogElectricBill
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogElectricBill))
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.ControlDateAndMember1 = New Brilavel.SmartSiteViewer.ControlDateAndMember
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupSetting = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextPf = New System.Windows.Forms.TextBox
        Me.TextVolt = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextRate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupResult = New System.Windows.Forms.GroupBox
        Me.ButtonCalc = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBill = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextkWh = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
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
        Me.LabelTitle1.Text = "簡易的に電気料金を計算します。"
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
        Me.GroupSetting.Controls.Add(Me.Label2)
        Me.GroupSetting.Controls.Add(Me.Label4)
        Me.GroupSetting.Controls.Add(Me.TextPf)
        Me.GroupSetting.Controls.Add(Me.TextVolt)
        Me.GroupSetting.Controls.Add(Me.Label10)
        Me.GroupSetting.Controls.Add(Me.TextRate)
        Me.GroupSetting.Controls.Add(Me.Label3)
        Me.GroupSetting.Location = New System.Drawing.Point(14, 242)
        Me.GroupSetting.Name = "GroupSetting"
        Me.GroupSetting.Size = New System.Drawing.Size(524, 57)
        Me.GroupSetting.TabIndex = 6
        Me.GroupSetting.TabStop = False
        Me.GroupSetting.Text = "設定"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(141, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "円／kWh"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(310, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 39)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "力率"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPf
        '
        Me.TextPf.Location = New System.Drawing.Point(364, 22)
        Me.TextPf.MaxLength = 15
        Me.TextPf.Name = "TextPf"
        Me.TextPf.Size = New System.Drawing.Size(48, 19)
        Me.TextPf.TabIndex = 6
        Me.TextPf.Text = "0.8"
        '
        'TextVolt
        '
        Me.TextVolt.Location = New System.Drawing.Point(256, 22)
        Me.TextVolt.MaxLength = 15
        Me.TextVolt.Name = "TextVolt"
        Me.TextVolt.Size = New System.Drawing.Size(48, 19)
        Me.TextVolt.TabIndex = 4
        Me.TextVolt.Text = "100.0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(202, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 36)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "電圧"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextRate
        '
        Me.TextRate.Location = New System.Drawing.Point(87, 22)
        Me.TextRate.MaxLength = 5
        Me.TextRate.Name = "TextRate"
        Me.TextRate.Size = New System.Drawing.Size(48, 19)
        Me.TextRate.TabIndex = 1
        Me.TextRate.Text = "23"
        Me.TextRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "電気料金"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupResult
        '
        Me.GroupResult.Controls.Add(Me.ButtonCalc)
        Me.GroupResult.Controls.Add(Me.Label5)
        Me.GroupResult.Controls.Add(Me.TextBill)
        Me.GroupResult.Controls.Add(Me.Label6)
        Me.GroupResult.Controls.Add(Me.Label7)
        Me.GroupResult.Controls.Add(Me.TextkWh)
        Me.GroupResult.Controls.Add(Me.Label8)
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
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(322, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 14)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "円"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBill
        '
        Me.TextBill.Location = New System.Drawing.Point(256, 22)
        Me.TextBill.Name = "TextBill"
        Me.TextBill.ReadOnly = True
        Me.TextBill.Size = New System.Drawing.Size(60, 19)
        Me.TextBill.TabIndex = 4
        Me.TextBill.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(174, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 32)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "電気料金"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(141, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 14)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "kWh"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextkWh
        '
        Me.TextkWh.Location = New System.Drawing.Point(87, 22)
        Me.TextkWh.Name = "TextkWh"
        Me.TextkWh.ReadOnly = True
        Me.TextkWh.Size = New System.Drawing.Size(48, 19)
        Me.TextkWh.TabIndex = 1
        Me.TextkWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 32)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "電力量"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DialogElectricBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 420)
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
        Me.Name = "DialogElectricBill"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電気料金計算"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupSetting.ResumeLayout(False)
        Me.GroupSetting.PerformLayout()
        Me.GroupResult.ResumeLayout(False)
        Me.GroupResult.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents TextRate As System.Windows.Forms.TextBox
    Private WithEvents TextPf As System.Windows.Forms.TextBox
    Private WithEvents TextVolt As System.Windows.Forms.TextBox
    Private WithEvents GroupResult As System.Windows.Forms.GroupBox
    Private WithEvents TextBill As System.Windows.Forms.TextBox
    Private WithEvents TextkWh As System.Windows.Forms.TextBox
    Private WithEvents ButtonCalc As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As Brilavel.SmartSiteViewer.ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupSetting As System.Windows.Forms.GroupBox
End Class
