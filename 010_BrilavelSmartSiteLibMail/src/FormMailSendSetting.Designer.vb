<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMailSendSetting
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
        Me.LabelMailSubject = New System.Windows.Forms.Label
        Me.TextMailSubject = New System.Windows.Forms.TextBox
        Me.LabelMailMsgto = New System.Windows.Forms.Label
        Me.TextMailMsgto = New System.Windows.Forms.TextBox
        Me.Labeltxtbody = New System.Windows.Forms.Label
        Me.Texttxtbody = New System.Windows.Forms.TextBox
        Me.ButtonTest = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ButOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextMailMsgFrom = New System.Windows.Forms.TextBox
        Me.LabelMailMsgFrom = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextPassword = New System.Windows.Forms.TextBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.TextUserName = New System.Windows.Forms.TextBox
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.CheckAuthSMTP = New System.Windows.Forms.CheckBox
        Me.TextSMTPServer = New System.Windows.Forms.TextBox
        Me.LabelSMTPServer = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.RBAddSubject = New System.Windows.Forms.RadioButton
        Me.RBAttach = New System.Windows.Forms.RadioButton
        Me.NumPortNo = New System.Windows.Forms.NumericUpDown
        Me.LabelPortNo = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NumPortNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelMailSubject
        '
        Me.LabelMailSubject.Location = New System.Drawing.Point(15, 54)
        Me.LabelMailSubject.Name = "LabelMailSubject"
        Me.LabelMailSubject.Size = New System.Drawing.Size(115, 12)
        Me.LabelMailSubject.TabIndex = 2
        Me.LabelMailSubject.Text = "件名"
        '
        'TextMailSubject
        '
        Me.TextMailSubject.Location = New System.Drawing.Point(149, 51)
        Me.TextMailSubject.MaxLength = 100
        Me.TextMailSubject.Name = "TextMailSubject"
        Me.TextMailSubject.Size = New System.Drawing.Size(373, 19)
        Me.TextMailSubject.TabIndex = 3
        '
        'LabelMailMsgto
        '
        Me.LabelMailMsgto.Location = New System.Drawing.Point(15, 20)
        Me.LabelMailMsgto.Name = "LabelMailMsgto"
        Me.LabelMailMsgto.Size = New System.Drawing.Size(120, 25)
        Me.LabelMailMsgto.TabIndex = 0
        Me.LabelMailMsgto.Text = "送付先アドレス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(複数は , で区切る)"
        '
        'TextMailMsgto
        '
        Me.TextMailMsgto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextMailMsgto.Location = New System.Drawing.Point(149, 23)
        Me.TextMailMsgto.MaxLength = 500
        Me.TextMailMsgto.Name = "TextMailMsgto"
        Me.TextMailMsgto.Size = New System.Drawing.Size(373, 19)
        Me.TextMailMsgto.TabIndex = 1
        '
        'Labeltxtbody
        '
        Me.Labeltxtbody.Location = New System.Drawing.Point(15, 84)
        Me.Labeltxtbody.Name = "Labeltxtbody"
        Me.Labeltxtbody.Size = New System.Drawing.Size(115, 29)
        Me.Labeltxtbody.TabIndex = 4
        Me.Labeltxtbody.Text = "メール本文" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(任意に記述可能)"
        '
        'Texttxtbody
        '
        Me.Texttxtbody.Location = New System.Drawing.Point(149, 81)
        Me.Texttxtbody.MaxLength = 1000
        Me.Texttxtbody.Multiline = True
        Me.Texttxtbody.Name = "Texttxtbody"
        Me.Texttxtbody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Texttxtbody.Size = New System.Drawing.Size(373, 74)
        Me.Texttxtbody.TabIndex = 5
        '
        'ButtonTest
        '
        Me.ButtonTest.Location = New System.Drawing.Point(401, 171)
        Me.ButtonTest.Name = "ButtonTest"
        Me.ButtonTest.Size = New System.Drawing.Size(120, 22)
        Me.ButtonTest.TabIndex = 6
        Me.ButtonTest.Text = "メール送信のテスト"
        Me.ButtonTest.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButCancel.Location = New System.Drawing.Point(477, 441)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(76, 22)
        Me.ButCancel.TabIndex = 6
        Me.ButCancel.Text = "キャンセル"
        '
        'ButOK
        '
        Me.ButOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButOK.Location = New System.Drawing.Point(366, 441)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(76, 22)
        Me.ButOK.TabIndex = 5
        Me.ButOK.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelPortNo)
        Me.GroupBox1.Controls.Add(Me.NumPortNo)
        Me.GroupBox1.Controls.Add(Me.TextMailMsgFrom)
        Me.GroupBox1.Controls.Add(Me.LabelMailMsgFrom)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.CheckAuthSMTP)
        Me.GroupBox1.Controls.Add(Me.TextSMTPServer)
        Me.GroupBox1.Controls.Add(Me.LabelSMTPServer)
        Me.GroupBox1.Controls.Add(Me.ButtonTest)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 221)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 206)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "メールサーバ設定 (全機能で共通設定)"
        '
        'TextMailMsgFrom
        '
        Me.TextMailMsgFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextMailMsgFrom.Location = New System.Drawing.Point(148, 55)
        Me.TextMailMsgFrom.MaxLength = 500
        Me.TextMailMsgFrom.Name = "TextMailMsgFrom"
        Me.TextMailMsgFrom.Size = New System.Drawing.Size(373, 19)
        Me.TextMailMsgFrom.TabIndex = 3
        '
        'LabelMailMsgFrom
        '
        Me.LabelMailMsgFrom.Location = New System.Drawing.Point(16, 58)
        Me.LabelMailMsgFrom.Name = "LabelMailMsgFrom"
        Me.LabelMailMsgFrom.Size = New System.Drawing.Size(115, 12)
        Me.LabelMailMsgFrom.TabIndex = 2
        Me.LabelMailMsgFrom.Text = "差出人アドレス"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextPassword)
        Me.Panel1.Controls.Add(Me.LabelPassword)
        Me.Panel1.Controls.Add(Me.TextUserName)
        Me.Panel1.Controls.Add(Me.LabelUserName)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(10, 129)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(384, 53)
        Me.Panel1.TabIndex = 5
        '
        'TextPassword
        '
        Me.TextPassword.BackColor = System.Drawing.SystemColors.Window
        Me.TextPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextPassword.Location = New System.Drawing.Point(138, 29)
        Me.TextPassword.MaxLength = 50
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(235, 19)
        Me.TextPassword.TabIndex = 3
        '
        'LabelPassword
        '
        Me.LabelPassword.Location = New System.Drawing.Point(22, 32)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(99, 12)
        Me.LabelPassword.TabIndex = 2
        Me.LabelPassword.Text = "認証パスワード"
        '
        'TextUserName
        '
        Me.TextUserName.BackColor = System.Drawing.SystemColors.Window
        Me.TextUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextUserName.Location = New System.Drawing.Point(138, 4)
        Me.TextUserName.MaxLength = 50
        Me.TextUserName.Name = "TextUserName"
        Me.TextUserName.Size = New System.Drawing.Size(235, 19)
        Me.TextUserName.TabIndex = 1
        '
        'LabelUserName
        '
        Me.LabelUserName.Location = New System.Drawing.Point(22, 7)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(99, 12)
        Me.LabelUserName.TabIndex = 0
        Me.LabelUserName.Text = "認証ユーザ名"
        '
        'CheckAuthSMTP
        '
        Me.CheckAuthSMTP.AutoSize = True
        Me.CheckAuthSMTP.Location = New System.Drawing.Point(18, 110)
        Me.CheckAuthSMTP.Name = "CheckAuthSMTP"
        Me.CheckAuthSMTP.Size = New System.Drawing.Size(258, 16)
        Me.CheckAuthSMTP.TabIndex = 4
        Me.CheckAuthSMTP.Text = "メール送信にはSMTP認証(SMTP-AUTH)が必要"
        Me.CheckAuthSMTP.UseVisualStyleBackColor = True
        '
        'TextSMTPServer
        '
        Me.TextSMTPServer.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextSMTPServer.Location = New System.Drawing.Point(148, 27)
        Me.TextSMTPServer.MaxLength = 100
        Me.TextSMTPServer.Name = "TextSMTPServer"
        Me.TextSMTPServer.Size = New System.Drawing.Size(373, 19)
        Me.TextSMTPServer.TabIndex = 1
        '
        'LabelSMTPServer
        '
        Me.LabelSMTPServer.Location = New System.Drawing.Point(16, 30)
        Me.LabelSMTPServer.Name = "LabelSMTPServer"
        Me.LabelSMTPServer.Size = New System.Drawing.Size(115, 16)
        Me.LabelSMTPServer.TabIndex = 0
        Me.LabelSMTPServer.Text = "メールサーバ名"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.TextMailMsgto)
        Me.GroupBox2.Controls.Add(Me.LabelMailMsgto)
        Me.GroupBox2.Controls.Add(Me.TextMailSubject)
        Me.GroupBox2.Controls.Add(Me.LabelMailSubject)
        Me.GroupBox2.Controls.Add(Me.Texttxtbody)
        Me.GroupBox2.Controls.Add(Me.Labeltxtbody)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(540, 200)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "メール送信設定 (固有設定)"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.RBAddSubject)
        Me.Panel2.Controls.Add(Me.RBAttach)
        Me.Panel2.Location = New System.Drawing.Point(6, 161)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(521, 31)
        Me.Panel2.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "※作成ファイルの送信方法を選択します"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "送信ファイル指定"
        '
        'RBAddSubject
        '
        Me.RBAddSubject.AutoSize = True
        Me.RBAddSubject.Location = New System.Drawing.Point(232, 7)
        Me.RBAddSubject.Name = "RBAddSubject"
        Me.RBAddSubject.Size = New System.Drawing.Size(80, 16)
        Me.RBAddSubject.TabIndex = 12
        Me.RBAddSubject.TabStop = True
        Me.RBAddSubject.Text = "本文に記述"
        Me.RBAddSubject.UseVisualStyleBackColor = True
        '
        'RBAttach
        '
        Me.RBAttach.AutoSize = True
        Me.RBAttach.Location = New System.Drawing.Point(143, 7)
        Me.RBAttach.Name = "RBAttach"
        Me.RBAttach.Size = New System.Drawing.Size(81, 16)
        Me.RBAttach.TabIndex = 11
        Me.RBAttach.TabStop = True
        Me.RBAttach.Text = "ファイル添付"
        Me.RBAttach.UseVisualStyleBackColor = True
        '
        'NumPortNo
        '
        Me.NumPortNo.Location = New System.Drawing.Point(148, 82)
        Me.NumPortNo.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumPortNo.Name = "NumPortNo"
        Me.NumPortNo.Size = New System.Drawing.Size(57, 19)
        Me.NumPortNo.TabIndex = 7
        Me.NumPortNo.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'LabelPortNo
        '
        Me.LabelPortNo.Location = New System.Drawing.Point(14, 84)
        Me.LabelPortNo.Name = "LabelPortNo"
        Me.LabelPortNo.Size = New System.Drawing.Size(115, 12)
        Me.LabelPortNo.TabIndex = 8
        Me.LabelPortNo.Text = "サーバポートNo."
        '
        'FormMailSendSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 475)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ButCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMailSendSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " - メール送信設定 -"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumPortNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelMailSubject As System.Windows.Forms.Label
    Friend WithEvents TextMailSubject As System.Windows.Forms.TextBox
    Friend WithEvents LabelMailMsgto As System.Windows.Forms.Label
    Friend WithEvents TextMailMsgto As System.Windows.Forms.TextBox
    Friend WithEvents Labeltxtbody As System.Windows.Forms.Label
    Friend WithEvents Texttxtbody As System.Windows.Forms.TextBox
    Friend WithEvents ButtonTest As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextMailMsgFrom As System.Windows.Forms.TextBox
    Friend WithEvents LabelMailMsgFrom As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents TextUserName As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents CheckAuthSMTP As System.Windows.Forms.CheckBox
    Friend WithEvents TextSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents LabelSMTPServer As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RBAddSubject As System.Windows.Forms.RadioButton
    Friend WithEvents RBAttach As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPortNo As System.Windows.Forms.Label
    Friend WithEvents NumPortNo As System.Windows.Forms.NumericUpDown
End Class
