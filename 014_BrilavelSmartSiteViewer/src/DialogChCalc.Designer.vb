<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogChCalc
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogChCalc))
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.ControlDateAndMember1 = New Brilavel.SmartSiteViewer.ControlDateAndMember
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupCalc = New System.Windows.Forms.GroupBox
        Me.ComboExpression = New System.Windows.Forms.ComboBox
        Me.LabelMember2 = New System.Windows.Forms.Label
        Me.LabelMember1 = New System.Windows.Forms.Label
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupCalc.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonExecute
        '
        Me.ButtonExecute.Location = New System.Drawing.Point(0, 0)
        Me.ButtonExecute.Name = "ButtonExecute"
        Me.ButtonExecute.Size = New System.Drawing.Size(92, 32)
        Me.ButtonExecute.TabIndex = 1
        Me.ButtonExecute.Text = "実行"
        Me.ButtonExecute.UseVisualStyleBackColor = True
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
        Me.PanelButton.Controls.Add(Me.ButtonExecute)
        Me.PanelButton.Controls.Add(Me.ButtonClose)
        Me.PanelButton.Location = New System.Drawing.Point(338, 321)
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
        Me.LabelTitle1.Text = "2つの測定項目を使用して演算を行います。"
        Me.LabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupMember
        '
        Me.GroupMember.Controls.Add(Me.ControlDateAndMember1)
        Me.GroupMember.Location = New System.Drawing.Point(12, 83)
        Me.GroupMember.Name = "GroupMember"
        Me.GroupMember.Size = New System.Drawing.Size(526, 154)
        Me.GroupMember.TabIndex = 5
        Me.GroupMember.TabStop = False
        Me.GroupMember.Text = "測定項目と範囲の設定"
        '
        'ControlDateAndMember1
        '
        Me.ControlDateAndMember1.EnableMember2 = True
        Me.ControlDateAndMember1.Location = New System.Drawing.Point(6, 18)
        Me.ControlDateAndMember1.Member1Text = "項目1"
        Me.ControlDateAndMember1.Member2Text = "項目2"
        Me.ControlDateAndMember1.Name = "ControlDateAndMember1"
        Me.ControlDateAndMember1.Size = New System.Drawing.Size(513, 127)
        Me.ControlDateAndMember1.SpanABText = "計算する期間"
        Me.ControlDateAndMember1.SpanText = "演算する期間"
        Me.ControlDateAndMember1.TabIndex = 1001
        Me.ControlDateAndMember1.VisibleAB = False
        Me.ControlDateAndMember1.VisibleMember2 = True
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
        'GroupCalc
        '
        Me.GroupCalc.Controls.Add(Me.ComboExpression)
        Me.GroupCalc.Controls.Add(Me.LabelMember2)
        Me.GroupCalc.Controls.Add(Me.LabelMember1)
        Me.GroupCalc.Location = New System.Drawing.Point(12, 243)
        Me.GroupCalc.Name = "GroupCalc"
        Me.GroupCalc.Size = New System.Drawing.Size(527, 63)
        Me.GroupCalc.TabIndex = 7
        Me.GroupCalc.TabStop = False
        Me.GroupCalc.Text = "演算の設定"
        '
        'ComboExpression
        '
        Me.ComboExpression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpression.FormattingEnabled = True
        Me.ComboExpression.Location = New System.Drawing.Point(128, 24)
        Me.ComboExpression.Name = "ComboExpression"
        Me.ComboExpression.Size = New System.Drawing.Size(48, 20)
        Me.ComboExpression.TabIndex = 7
        '
        'LabelMember2
        '
        Me.LabelMember2.Location = New System.Drawing.Point(182, 26)
        Me.LabelMember2.Name = "LabelMember2"
        Me.LabelMember2.Size = New System.Drawing.Size(50, 14)
        Me.LabelMember2.TabIndex = 1
        Me.LabelMember2.Text = "項目2"
        Me.LabelMember2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMember1
        '
        Me.LabelMember1.Location = New System.Drawing.Point(72, 26)
        Me.LabelMember1.Name = "LabelMember1"
        Me.LabelMember1.Size = New System.Drawing.Size(50, 14)
        Me.LabelMember1.TabIndex = 0
        Me.LabelMember1.Text = "項目1"
        Me.LabelMember1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTitle2
        '
        Me.LabelTitle2.Location = New System.Drawing.Point(12, 28)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "演算結果は、新しい測定項目に保存されます。"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DialogChCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 365)
        Me.Controls.Add(Me.GroupCalc)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupMember)
        Me.Controls.Add(Me.LabelTitle2)
        Me.Controls.Add(Me.LabelTitle1)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogChCalc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "項目間演算"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupCalc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents LabelMember1 As System.Windows.Forms.Label
    Private WithEvents LabelMember2 As System.Windows.Forms.Label
    Private WithEvents LabelTitle2 As System.Windows.Forms.Label
    Private WithEvents ButtonExecute As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As Brilavel.SmartSiteViewer.ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupCalc As System.Windows.Forms.GroupBox
    Private WithEvents ComboExpression As System.Windows.Forms.ComboBox
End Class
