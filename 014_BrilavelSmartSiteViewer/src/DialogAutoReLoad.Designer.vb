<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogAutoReLoad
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
        Me.CheckEnabled = New System.Windows.Forms.CheckBox
        Me.ComboH = New System.Windows.Forms.ComboBox
        Me.LabelH = New System.Windows.Forms.Label
        Me.LabelM = New System.Windows.Forms.Label
        Me.ComboM = New System.Windows.Forms.ComboBox
        Me.LabelS = New System.Windows.Forms.Label
        Me.ComboS = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelOpe = New System.Windows.Forms.Label
        Me.ComboOpe = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonMinus = New System.Windows.Forms.Button
        Me.ButtonPlus = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(216, 257)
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
        'CheckEnabled
        '
        Me.CheckEnabled.AutoSize = True
        Me.CheckEnabled.Location = New System.Drawing.Point(15, 21)
        Me.CheckEnabled.Name = "CheckEnabled"
        Me.CheckEnabled.Size = New System.Drawing.Size(149, 16)
        Me.CheckEnabled.TabIndex = 1
        Me.CheckEnabled.Text = "データを定期的に更新する"
        Me.CheckEnabled.UseVisualStyleBackColor = True
        '
        'ComboH
        '
        Me.ComboH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboH.FormattingEnabled = True
        Me.ComboH.Location = New System.Drawing.Point(83, 16)
        Me.ComboH.Name = "ComboH"
        Me.ComboH.Size = New System.Drawing.Size(47, 20)
        Me.ComboH.TabIndex = 2
        '
        'LabelH
        '
        Me.LabelH.AutoSize = True
        Me.LabelH.Location = New System.Drawing.Point(131, 19)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(29, 12)
        Me.LabelH.TabIndex = 3
        Me.LabelH.Text = "時間"
        '
        'LabelM
        '
        Me.LabelM.AutoSize = True
        Me.LabelM.Location = New System.Drawing.Point(229, 19)
        Me.LabelM.Name = "LabelM"
        Me.LabelM.Size = New System.Drawing.Size(17, 12)
        Me.LabelM.TabIndex = 5
        Me.LabelM.Text = "分"
        '
        'ComboM
        '
        Me.ComboM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboM.FormattingEnabled = True
        Me.ComboM.Location = New System.Drawing.Point(181, 16)
        Me.ComboM.Name = "ComboM"
        Me.ComboM.Size = New System.Drawing.Size(47, 20)
        Me.ComboM.TabIndex = 4
        '
        'LabelS
        '
        Me.LabelS.AutoSize = True
        Me.LabelS.Location = New System.Drawing.Point(315, 19)
        Me.LabelS.Name = "LabelS"
        Me.LabelS.Size = New System.Drawing.Size(17, 12)
        Me.LabelS.TabIndex = 7
        Me.LabelS.Text = "秒"
        '
        'ComboS
        '
        Me.ComboS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboS.FormattingEnabled = True
        Me.ComboS.Location = New System.Drawing.Point(267, 16)
        Me.ComboS.Name = "ComboS"
        Me.ComboS.Size = New System.Drawing.Size(47, 20)
        Me.ComboS.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LabelOpe)
        Me.Panel1.Controls.Add(Me.ComboOpe)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.LabelS)
        Me.Panel1.Controls.Add(Me.ComboS)
        Me.Panel1.Controls.Add(Me.LabelM)
        Me.Panel1.Controls.Add(Me.ComboM)
        Me.Panel1.Controls.Add(Me.LabelH)
        Me.Panel1.Controls.Add(Me.ComboH)
        Me.Panel1.Location = New System.Drawing.Point(5, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(367, 199)
        Me.Panel1.TabIndex = 8
        Me.Panel1.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "更新周期："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelOpe
        '
        Me.LabelOpe.Location = New System.Drawing.Point(133, 56)
        Me.LabelOpe.Name = "LabelOpe"
        Me.LabelOpe.Size = New System.Drawing.Size(221, 31)
        Me.LabelOpe.TabIndex = 10
        Me.LabelOpe.Text = "分以上操作が行われないときに更新"
        '
        'ComboOpe
        '
        Me.ComboOpe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOpe.FormattingEnabled = True
        Me.ComboOpe.Location = New System.Drawing.Point(83, 53)
        Me.ComboOpe.Name = "ComboOpe"
        Me.ComboOpe.Size = New System.Drawing.Size(47, 20)
        Me.ComboOpe.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 90)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 102)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "更新時のグラフ軸スケール"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(19, 65)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(273, 27)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "時間軸/Y軸とも自動設定を実行"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(19, 43)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(161, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "時間軸のみ自動設定を実行"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(19, 21)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(76, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "変更しない"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 274)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 9
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(12, 7)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(108, 19)
        Me.DateTimePicker1.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonMinus)
        Me.Panel2.Controls.Add(Me.ButtonPlus)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Location = New System.Drawing.Point(44, 241)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(145, 49)
        Me.Panel2.TabIndex = 11
        Me.Panel2.Visible = False
        '
        'ButtonMinus
        '
        Me.ButtonMinus.Location = New System.Drawing.Point(65, 28)
        Me.ButtonMinus.Name = "ButtonMinus"
        Me.ButtonMinus.Size = New System.Drawing.Size(26, 18)
        Me.ButtonMinus.TabIndex = 12
        Me.ButtonMinus.Text = "-"
        Me.ButtonMinus.UseVisualStyleBackColor = True
        '
        'ButtonPlus
        '
        Me.ButtonPlus.Location = New System.Drawing.Point(12, 28)
        Me.ButtonPlus.Name = "ButtonPlus"
        Me.ButtonPlus.Size = New System.Drawing.Size(26, 18)
        Me.ButtonPlus.TabIndex = 11
        Me.ButtonPlus.Text = "+"
        Me.ButtonPlus.UseVisualStyleBackColor = True
        '
        'DialogAutoReLoad
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(374, 295)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckEnabled)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogAutoReLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "定期データ更新"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents ComboH As System.Windows.Forms.ComboBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelM As System.Windows.Forms.Label
    Friend WithEvents ComboM As System.Windows.Forms.ComboBox
    Friend WithEvents LabelS As System.Windows.Forms.Label
    Friend WithEvents ComboS As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOpe As System.Windows.Forms.Label
    Friend WithEvents ComboOpe As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonMinus As System.Windows.Forms.Button
    Friend WithEvents ButtonPlus As System.Windows.Forms.Button

End Class
