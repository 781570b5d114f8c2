<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOption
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.CheckNotUse = New System.Windows.Forms.CheckBox
        Me.LabelExp1 = New System.Windows.Forms.Label
        Me.GroupExp = New System.Windows.Forms.GroupBox
        Me.LabelExp2 = New System.Windows.Forms.Label
        Me.LabelExp3 = New System.Windows.Forms.Label
        Me.GroupInteg = New System.Windows.Forms.GroupBox
        Me.LabelInteg = New System.Windows.Forms.Label
        Me.CheckInteg = New System.Windows.Forms.CheckBox
        Me.LabelExp4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupExp.SuspendLayout()
        Me.GroupInteg.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(368, 267)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'CheckNotUse
        '
        Me.CheckNotUse.Location = New System.Drawing.Point(21, 18)
        Me.CheckNotUse.Name = "CheckNotUse"
        Me.CheckNotUse.Size = New System.Drawing.Size(472, 28)
        Me.CheckNotUse.TabIndex = 1
        Me.CheckNotUse.Text = "補助単位・表示桁数の設定を使用せず、記録ファイルの値をそのまま表示する"
        Me.CheckNotUse.UseVisualStyleBackColor = True
        '
        'LabelExp1
        '
        Me.LabelExp1.AutoSize = True
        Me.LabelExp1.ForeColor = System.Drawing.Color.Blue
        Me.LabelExp1.Location = New System.Drawing.Point(38, 49)
        Me.LabelExp1.Name = "LabelExp1"
        Me.LabelExp1.Size = New System.Drawing.Size(350, 12)
        Me.LabelExp1.TabIndex = 2
        Me.LabelExp1.Text = "チェックすると、Smart Site Viewer Ver4.56以下と互換の表示になります。"
        '
        'GroupExp
        '
        Me.GroupExp.Controls.Add(Me.LabelExp4)
        Me.GroupExp.Controls.Add(Me.LabelExp2)
        Me.GroupExp.Controls.Add(Me.LabelExp3)
        Me.GroupExp.Controls.Add(Me.CheckNotUse)
        Me.GroupExp.Controls.Add(Me.LabelExp1)
        Me.GroupExp.Location = New System.Drawing.Point(12, 12)
        Me.GroupExp.Name = "GroupExp"
        Me.GroupExp.Size = New System.Drawing.Size(499, 138)
        Me.GroupExp.TabIndex = 5
        Me.GroupExp.TabStop = False
        Me.GroupExp.Text = "補助単位・表示桁数"
        '
        'LabelExp2
        '
        Me.LabelExp2.AutoSize = True
        Me.LabelExp2.ForeColor = System.Drawing.Color.Blue
        Me.LabelExp2.Location = New System.Drawing.Point(38, 66)
        Me.LabelExp2.Name = "LabelExp2"
        Me.LabelExp2.Size = New System.Drawing.Size(315, 12)
        Me.LabelExp2.TabIndex = 6
        Me.LabelExp2.Text = "kやmなどの補助単位は、数値に含めて扱うため、表示されません。"
        '
        'LabelExp3
        '
        Me.LabelExp3.AutoSize = True
        Me.LabelExp3.ForeColor = System.Drawing.Color.Blue
        Me.LabelExp3.Location = New System.Drawing.Point(71, 83)
        Me.LabelExp3.Name = "LabelExp3"
        Me.LabelExp3.Size = New System.Drawing.Size(256, 12)
        Me.LabelExp3.TabIndex = 5
        Me.LabelExp3.Text = "例) 1.234kWh → 1234Wh、  12.34mA → 0.01234A"
        '
        'GroupInteg
        '
        Me.GroupInteg.Controls.Add(Me.Label1)
        Me.GroupInteg.Controls.Add(Me.LabelInteg)
        Me.GroupInteg.Controls.Add(Me.CheckInteg)
        Me.GroupInteg.Location = New System.Drawing.Point(12, 162)
        Me.GroupInteg.Name = "GroupInteg"
        Me.GroupInteg.Size = New System.Drawing.Size(499, 99)
        Me.GroupInteg.TabIndex = 6
        Me.GroupInteg.TabStop = False
        Me.GroupInteg.Text = "積算値の表示"
        '
        'LabelInteg
        '
        Me.LabelInteg.ForeColor = System.Drawing.Color.Blue
        Me.LabelInteg.Location = New System.Drawing.Point(38, 45)
        Me.LabelInteg.Name = "LabelInteg"
        Me.LabelInteg.Size = New System.Drawing.Size(455, 30)
        Me.LabelInteg.TabIndex = 5
        Me.LabelInteg.Text = "チェックすると、記録間隔ごとの積算値ではなく、表示範囲内で累積加算した値を表示します" & _
            ""
        '
        'CheckInteg
        '
        Me.CheckInteg.AutoSize = True
        Me.CheckInteg.Location = New System.Drawing.Point(21, 22)
        Me.CheckInteg.Name = "CheckInteg"
        Me.CheckInteg.Size = New System.Drawing.Size(270, 16)
        Me.CheckInteg.TabIndex = 0
        Me.CheckInteg.Text = "属性が「積算値」のデータを、累積加算して表示する"
        Me.CheckInteg.UseVisualStyleBackColor = True
        '
        'LabelExp4
        '
        Me.LabelExp4.AutoSize = True
        Me.LabelExp4.ForeColor = System.Drawing.Color.Blue
        Me.LabelExp4.Location = New System.Drawing.Point(38, 114)
        Me.LabelExp4.Name = "LabelExp4"
        Me.LabelExp4.Size = New System.Drawing.Size(305, 12)
        Me.LabelExp4.TabIndex = 7
        Me.LabelExp4.Text = "※レポート機能では、常に記録ファイルの値をそのまま使用します"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(38, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(299, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "※レポート機能では、常に記録間隔ごとの積算値を使用します"
        '
        'DialogOption
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(526, 305)
        Me.Controls.Add(Me.GroupInteg)
        Me.Controls.Add(Me.GroupExp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupExp.ResumeLayout(False)
        Me.GroupExp.PerformLayout()
        Me.GroupInteg.ResumeLayout(False)
        Me.GroupInteg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckNotUse As System.Windows.Forms.CheckBox
    Friend WithEvents LabelExp1 As System.Windows.Forms.Label
    Friend WithEvents GroupExp As System.Windows.Forms.GroupBox
    Friend WithEvents LabelExp3 As System.Windows.Forms.Label
    Friend WithEvents LabelExp2 As System.Windows.Forms.Label
    Friend WithEvents GroupInteg As System.Windows.Forms.GroupBox
    Friend WithEvents CheckInteg As System.Windows.Forms.CheckBox
    Friend WithEvents LabelInteg As System.Windows.Forms.Label
    Friend WithEvents LabelExp4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
