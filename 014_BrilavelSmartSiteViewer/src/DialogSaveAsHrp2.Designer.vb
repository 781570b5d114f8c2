<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSaveAsHrp2
    Inherits System.Windows.Forms.Form

    'フォームは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogSaveAsHrp2))
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.RadioCustomSpan = New System.Windows.Forms.RadioButton
        Me.RadioDispSpan = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioAllMember = New System.Windows.Forms.RadioButton
        Me.RadioDispMember = New System.Windows.Forms.RadioButton
        Me.TextFileName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonRef = New System.Windows.Forms.Button
        Me.ControlSelectDateSpan1 = New Brilavel.SmartSiteViewer.ControlSelectDateSpan
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.PanelButton.Location = New System.Drawing.Point(338, 284)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(201, 32)
        Me.PanelButton.TabIndex = 0
        '
        'GroupMember
        '
        Me.GroupMember.Controls.Add(Me.RadioCustomSpan)
        Me.GroupMember.Controls.Add(Me.RadioDispSpan)
        Me.GroupMember.Controls.Add(Me.ControlSelectDateSpan1)
        Me.GroupMember.Location = New System.Drawing.Point(12, 12)
        Me.GroupMember.Name = "GroupMember"
        Me.GroupMember.Size = New System.Drawing.Size(526, 100)
        Me.GroupMember.TabIndex = 1
        Me.GroupMember.TabStop = False
        Me.GroupMember.Text = "保存する期間"
        '
        'RadioCustomSpan
        '
        Me.RadioCustomSpan.Location = New System.Drawing.Point(24, 46)
        Me.RadioCustomSpan.Name = "RadioCustomSpan"
        Me.RadioCustomSpan.Size = New System.Drawing.Size(92, 28)
        Me.RadioCustomSpan.TabIndex = 1
        Me.RadioCustomSpan.Text = "指定期間"
        Me.RadioCustomSpan.UseVisualStyleBackColor = True
        '
        'RadioDispSpan
        '
        Me.RadioDispSpan.AutoSize = True
        Me.RadioDispSpan.Checked = True
        Me.RadioDispSpan.Location = New System.Drawing.Point(24, 24)
        Me.RadioDispSpan.Name = "RadioDispSpan"
        Me.RadioDispSpan.Size = New System.Drawing.Size(132, 16)
        Me.RadioDispSpan.TabIndex = 0
        Me.RadioDispSpan.TabStop = True
        Me.RadioDispSpan.Text = "現在表示している期間"
        Me.RadioDispSpan.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioAllMember)
        Me.GroupBox1.Controls.Add(Me.RadioDispMember)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 82)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "保存する測定項目"
        '
        'RadioAllMember
        '
        Me.RadioAllMember.AutoSize = True
        Me.RadioAllMember.Location = New System.Drawing.Point(24, 50)
        Me.RadioAllMember.Name = "RadioAllMember"
        Me.RadioAllMember.Size = New System.Drawing.Size(186, 16)
        Me.RadioAllMember.TabIndex = 2
        Me.RadioAllMember.Text = "ファイルに含まれる全ての測定項目"
        Me.RadioAllMember.UseVisualStyleBackColor = True
        '
        'RadioDispMember
        '
        Me.RadioDispMember.AutoSize = True
        Me.RadioDispMember.Checked = True
        Me.RadioDispMember.Location = New System.Drawing.Point(24, 24)
        Me.RadioDispMember.Name = "RadioDispMember"
        Me.RadioDispMember.Size = New System.Drawing.Size(177, 16)
        Me.RadioDispMember.TabIndex = 1
        Me.RadioDispMember.TabStop = True
        Me.RadioDispMember.Text = "現在表示している測定項目のみ"
        Me.RadioDispMember.UseVisualStyleBackColor = True
        '
        'TextFileName
        '
        Me.TextFileName.Location = New System.Drawing.Point(15, 234)
        Me.TextFileName.Name = "TextFileName"
        Me.TextFileName.Size = New System.Drawing.Size(460, 19)
        Me.TextFileName.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 217)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "記録ファイル名"
        '
        'ButtonRef
        '
        Me.ButtonRef.Location = New System.Drawing.Point(481, 231)
        Me.ButtonRef.Name = "ButtonRef"
        Me.ButtonRef.Size = New System.Drawing.Size(57, 24)
        Me.ButtonRef.TabIndex = 5
        Me.ButtonRef.Text = "参照..."
        Me.ButtonRef.UseVisualStyleBackColor = True
        '
        'ControlSelectDateSpan1
        '
        Me.ControlSelectDateSpan1.Enabled = False
        Me.ControlSelectDateSpan1.Location = New System.Drawing.Point(3, 40)
        Me.ControlSelectDateSpan1.Name = "ControlSelectDateSpan1"
        Me.ControlSelectDateSpan1.Size = New System.Drawing.Size(507, 52)
        Me.ControlSelectDateSpan1.SpanText = ""
        Me.ControlSelectDateSpan1.TabIndex = 2
        '
        'DialogSaveAsHrp2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 328)
        Me.Controls.Add(Me.ButtonRef)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextFileName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupMember)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSaveAsHrp2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "名前をつけて記録ファイルを保存"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupMember.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ButtonExecute As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents RadioCustomSpan As System.Windows.Forms.RadioButton
    Private WithEvents RadioDispSpan As System.Windows.Forms.RadioButton
    Private WithEvents ControlSelectDateSpan1 As Brilavel.SmartSiteViewer.ControlSelectDateSpan
    Private WithEvents RadioAllMember As System.Windows.Forms.RadioButton
    Private WithEvents RadioDispMember As System.Windows.Forms.RadioButton
    Private WithEvents TextFileName As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents ButtonRef As System.Windows.Forms.Button
End Class
