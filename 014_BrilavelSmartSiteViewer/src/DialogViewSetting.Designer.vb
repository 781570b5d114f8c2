<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogViewSetting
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
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.gbViewSave = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.gbViewDelete = New System.Windows.Forms.GroupBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblDelete = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.LabelViewNote = New System.Windows.Forms.Label
        Me.gbViewSave.SuspendLayout()
        Me.gbViewDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(42, 112)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(190, 20)
        Me.ComboBox4.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "ビューの名前"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(108, 40)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(124, 19)
        Me.TextBox1.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "ビューの名前"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(23, 70)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(149, 16)
        Me.RadioButton2.TabIndex = 15
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "既存のビューに上書き保存"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(23, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(113, 16)
        Me.RadioButton1.TabIndex = 14
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "新しいビューに保存"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'gbViewSave
        '
        Me.gbViewSave.Controls.Add(Me.btnSave)
        Me.gbViewSave.Controls.Add(Me.RadioButton1)
        Me.gbViewSave.Controls.Add(Me.ComboBox4)
        Me.gbViewSave.Controls.Add(Me.RadioButton2)
        Me.gbViewSave.Controls.Add(Me.Label4)
        Me.gbViewSave.Controls.Add(Me.Label3)
        Me.gbViewSave.Controls.Add(Me.TextBox1)
        Me.gbViewSave.Location = New System.Drawing.Point(14, 55)
        Me.gbViewSave.Name = "gbViewSave"
        Me.gbViewSave.Size = New System.Drawing.Size(355, 142)
        Me.gbViewSave.TabIndex = 20
        Me.gbViewSave.TabStop = False
        Me.gbViewSave.Text = "ビューを保存"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(260, 108)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(89, 24)
        Me.btnSave.TabIndex = 20
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'gbViewDelete
        '
        Me.gbViewDelete.Controls.Add(Me.btnDelete)
        Me.gbViewDelete.Controls.Add(Me.lblDelete)
        Me.gbViewDelete.Controls.Add(Me.ComboBox1)
        Me.gbViewDelete.Location = New System.Drawing.Point(14, 211)
        Me.gbViewDelete.Name = "gbViewDelete"
        Me.gbViewDelete.Size = New System.Drawing.Size(354, 75)
        Me.gbViewDelete.TabIndex = 21
        Me.gbViewDelete.TabStop = False
        Me.gbViewDelete.Text = "ビューを削除"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(259, 39)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(89, 24)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.Text = "削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.Location = New System.Drawing.Point(21, 20)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(74, 12)
        Me.lblDelete.TabIndex = 21
        Me.lblDelete.Text = "削除するビュー"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(42, 42)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(190, 20)
        Me.ComboBox1.TabIndex = 20
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(274, 300)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 24)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'LabelViewNote
        '
        Me.LabelViewNote.Location = New System.Drawing.Point(14, 11)
        Me.LabelViewNote.Name = "LabelViewNote"
        Me.LabelViewNote.Size = New System.Drawing.Size(354, 41)
        Me.LabelViewNote.TabIndex = 24
        Me.LabelViewNote.Text = "表示する測定項目や、グラフの表示設定を［ビュー］として保存することができます。よく閲覧する測定項目は、ビュー保存しておくと便利です。"
        '
        'DialogViewSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(385, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelViewNote)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gbViewDelete)
        Me.Controls.Add(Me.gbViewSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogViewSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ビューの管理"
        Me.gbViewSave.ResumeLayout(False)
        Me.gbViewSave.PerformLayout()
        Me.gbViewDelete.ResumeLayout(False)
        Me.gbViewDelete.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbViewSave As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents gbViewDelete As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents LabelViewNote As System.Windows.Forms.Label

End Class
