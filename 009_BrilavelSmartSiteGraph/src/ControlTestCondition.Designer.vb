<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlTestCondition
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.GroupBoxTestCondition = New System.Windows.Forms.GroupBox
        Me.TextExamName = New System.Windows.Forms.TextBox
        Me.TextPost = New System.Windows.Forms.TextBox
        Me.TextKindName = New System.Windows.Forms.TextBox
        Me.TextCustom = New System.Windows.Forms.TextBox
        Me.TextExamTimeMinuteNum = New System.Windows.Forms.TextBox
        Me.TextExamTypeName = New System.Windows.Forms.TextBox
        Me.TextExamTimeNum = New System.Windows.Forms.TextBox
        Me.TextRoundSettingNum = New System.Windows.Forms.TextBox
        Me.TextProductName = New System.Windows.Forms.TextBox
        Me.TextAdminNoName = New System.Windows.Forms.TextBox
        Me.TextDeviceNoName = New System.Windows.Forms.TextBox
        Me.LabelAdminNo = New System.Windows.Forms.Label
        Me.LabelDeviceNo = New System.Windows.Forms.Label
        Me.LabelProduct = New System.Windows.Forms.Label
        Me.LabelKind = New System.Windows.Forms.Label
        Me.LabelRoundSetting = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LabelTestName = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.LabelExamTime = New System.Windows.Forms.Label
        Me.LabelExamType = New System.Windows.Forms.Label
        Me.LabelUser = New System.Windows.Forms.Label
        Me.LabelSection = New System.Windows.Forms.Label
        Me.LabelEndComment = New System.Windows.Forms.Label
        Me.LabelTurnOnOffTime = New System.Windows.Forms.Label
        Me.LabelExamTimeHour = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBoxTimeAxisScale = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnCompareDataSelect = New System.Windows.Forms.Button
        Me.chkCompareData = New System.Windows.Forms.CheckBox
        Me.TextEndCommentName = New System.Windows.Forms.TextBox
        Me.TextTurnOnOffTimeNum = New System.Windows.Forms.TextBox
        Me.TextTestTimeNum = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupData = New System.Windows.Forms.GroupBox
        Me.RadioRelativeTime = New System.Windows.Forms.RadioButton
        Me.RadioEffectiveTime = New System.Windows.Forms.RadioButton
        Me.GroupBoxTestCondition.SuspendLayout()
        Me.GroupBoxTimeAxisScale.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxTestCondition
        '
        Me.GroupBoxTestCondition.Controls.Add(Me.TextExamName)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextPost)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextKindName)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextCustom)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextExamTimeMinuteNum)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextExamTypeName)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextExamTimeNum)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextRoundSettingNum)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextProductName)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextAdminNoName)
        Me.GroupBoxTestCondition.Controls.Add(Me.TextDeviceNoName)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelAdminNo)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelDeviceNo)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelProduct)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelKind)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelRoundSetting)
        Me.GroupBoxTestCondition.Controls.Add(Me.Label8)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelTestName)
        Me.GroupBoxTestCondition.Controls.Add(Me.Label10)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelExamTime)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelExamType)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelUser)
        Me.GroupBoxTestCondition.Controls.Add(Me.LabelSection)
        Me.GroupBoxTestCondition.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxTestCondition.Name = "GroupBoxTestCondition"
        Me.GroupBoxTestCondition.Size = New System.Drawing.Size(222, 315)
        Me.GroupBoxTestCondition.TabIndex = 11
        Me.GroupBoxTestCondition.TabStop = False
        Me.GroupBoxTestCondition.Text = "試験条件"
        '
        'TextExamName
        '
        Me.TextExamName.Location = New System.Drawing.Point(99, 137)
        Me.TextExamName.Multiline = True
        Me.TextExamName.Name = "TextExamName"
        Me.TextExamName.ReadOnly = True
        Me.TextExamName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextExamName.Size = New System.Drawing.Size(111, 35)
        Me.TextExamName.TabIndex = 54
        Me.TextExamName.Text = "試験名称マルチライン表示"
        '
        'TextPost
        '
        Me.TextPost.Location = New System.Drawing.Point(99, 288)
        Me.TextPost.Name = "TextPost"
        Me.TextPost.ReadOnly = True
        Me.TextPost.Size = New System.Drawing.Size(117, 19)
        Me.TextPost.TabIndex = 24
        Me.TextPost.Text = "部署"
        '
        'TextKindName
        '
        Me.TextKindName.Location = New System.Drawing.Point(99, 71)
        Me.TextKindName.Multiline = True
        Me.TextKindName.Name = "TextKindName"
        Me.TextKindName.ReadOnly = True
        Me.TextKindName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextKindName.Size = New System.Drawing.Size(111, 35)
        Me.TextKindName.TabIndex = 53
        Me.TextKindName.Text = "機種名マルチライン表示"
        '
        'TextCustom
        '
        Me.TextCustom.Location = New System.Drawing.Point(99, 263)
        Me.TextCustom.Name = "TextCustom"
        Me.TextCustom.ReadOnly = True
        Me.TextCustom.Size = New System.Drawing.Size(117, 19)
        Me.TextCustom.TabIndex = 22
        Me.TextCustom.Text = "顧客"
        '
        'TextExamTimeMinuteNum
        '
        Me.TextExamTimeMinuteNum.Location = New System.Drawing.Point(150, 228)
        Me.TextExamTimeMinuteNum.Name = "TextExamTimeMinuteNum"
        Me.TextExamTimeMinuteNum.ReadOnly = True
        Me.TextExamTimeMinuteNum.Size = New System.Drawing.Size(44, 19)
        Me.TextExamTimeMinuteNum.TabIndex = 20
        Me.TextExamTimeMinuteNum.Text = "500"
        Me.TextExamTimeMinuteNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextExamTimeMinuteNum.Visible = False
        '
        'TextExamTypeName
        '
        Me.TextExamTypeName.Location = New System.Drawing.Point(99, 228)
        Me.TextExamTypeName.Name = "TextExamTypeName"
        Me.TextExamTypeName.ReadOnly = True
        Me.TextExamTypeName.Size = New System.Drawing.Size(44, 19)
        Me.TextExamTypeName.TabIndex = 19
        Me.TextExamTypeName.Text = "連続"
        '
        'TextExamTimeNum
        '
        Me.TextExamTimeNum.Location = New System.Drawing.Point(99, 203)
        Me.TextExamTimeNum.Name = "TextExamTimeNum"
        Me.TextExamTimeNum.ReadOnly = True
        Me.TextExamTimeNum.Size = New System.Drawing.Size(44, 19)
        Me.TextExamTimeNum.TabIndex = 18
        Me.TextExamTimeNum.Text = "500"
        Me.TextExamTimeNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextRoundSettingNum
        '
        Me.TextRoundSettingNum.Location = New System.Drawing.Point(99, 178)
        Me.TextRoundSettingNum.Name = "TextRoundSettingNum"
        Me.TextRoundSettingNum.ReadOnly = True
        Me.TextRoundSettingNum.Size = New System.Drawing.Size(111, 19)
        Me.TextRoundSettingNum.TabIndex = 17
        Me.TextRoundSettingNum.Text = "設定回転数"
        '
        'TextProductName
        '
        Me.TextProductName.Location = New System.Drawing.Point(99, 112)
        Me.TextProductName.Name = "TextProductName"
        Me.TextProductName.ReadOnly = True
        Me.TextProductName.Size = New System.Drawing.Size(111, 19)
        Me.TextProductName.TabIndex = 16
        Me.TextProductName.Text = "製番"
        '
        'TextAdminNoName
        '
        Me.TextAdminNoName.Location = New System.Drawing.Point(99, 46)
        Me.TextAdminNoName.Name = "TextAdminNoName"
        Me.TextAdminNoName.ReadOnly = True
        Me.TextAdminNoName.Size = New System.Drawing.Size(111, 19)
        Me.TextAdminNoName.TabIndex = 15
        Me.TextAdminNoName.Text = "管理No"
        '
        'TextDeviceNoName
        '
        Me.TextDeviceNoName.Location = New System.Drawing.Point(99, 19)
        Me.TextDeviceNoName.Name = "TextDeviceNoName"
        Me.TextDeviceNoName.ReadOnly = True
        Me.TextDeviceNoName.Size = New System.Drawing.Size(111, 19)
        Me.TextDeviceNoName.TabIndex = 14
        Me.TextDeviceNoName.Text = "装置No"
        '
        'LabelAdminNo
        '
        Me.LabelAdminNo.AutoSize = True
        Me.LabelAdminNo.Location = New System.Drawing.Point(14, 49)
        Me.LabelAdminNo.Name = "LabelAdminNo"
        Me.LabelAdminNo.Size = New System.Drawing.Size(45, 12)
        Me.LabelAdminNo.TabIndex = 46
        Me.LabelAdminNo.Text = "管理No."
        '
        'LabelDeviceNo
        '
        Me.LabelDeviceNo.AutoSize = True
        Me.LabelDeviceNo.Location = New System.Drawing.Point(14, 22)
        Me.LabelDeviceNo.Name = "LabelDeviceNo"
        Me.LabelDeviceNo.Size = New System.Drawing.Size(45, 12)
        Me.LabelDeviceNo.TabIndex = 44
        Me.LabelDeviceNo.Text = "装置No."
        '
        'LabelProduct
        '
        Me.LabelProduct.AutoSize = True
        Me.LabelProduct.Location = New System.Drawing.Point(14, 115)
        Me.LabelProduct.Name = "LabelProduct"
        Me.LabelProduct.Size = New System.Drawing.Size(29, 12)
        Me.LabelProduct.TabIndex = 32
        Me.LabelProduct.Text = "製番"
        '
        'LabelKind
        '
        Me.LabelKind.AutoSize = True
        Me.LabelKind.Location = New System.Drawing.Point(14, 74)
        Me.LabelKind.Name = "LabelKind"
        Me.LabelKind.Size = New System.Drawing.Size(41, 12)
        Me.LabelKind.TabIndex = 31
        Me.LabelKind.Text = "機種名"
        '
        'LabelRoundSetting
        '
        Me.LabelRoundSetting.AutoSize = True
        Me.LabelRoundSetting.Location = New System.Drawing.Point(14, 181)
        Me.LabelRoundSetting.Name = "LabelRoundSetting"
        Me.LabelRoundSetting.Size = New System.Drawing.Size(65, 12)
        Me.LabelRoundSetting.TabIndex = 34
        Me.LabelRoundSetting.Text = "設定回転数"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(199, 231)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "分"
        Me.Label8.Visible = False
        '
        'LabelTestName
        '
        Me.LabelTestName.AutoSize = True
        Me.LabelTestName.Location = New System.Drawing.Point(14, 140)
        Me.LabelTestName.Name = "LabelTestName"
        Me.LabelTestName.Size = New System.Drawing.Size(53, 12)
        Me.LabelTestName.TabIndex = 33
        Me.LabelTestName.Text = "試験名称"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(149, 206)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "時間"
        '
        'LabelExamTime
        '
        Me.LabelExamTime.AutoSize = True
        Me.LabelExamTime.Location = New System.Drawing.Point(14, 206)
        Me.LabelExamTime.Name = "LabelExamTime"
        Me.LabelExamTime.Size = New System.Drawing.Size(53, 12)
        Me.LabelExamTime.TabIndex = 35
        Me.LabelExamTime.Text = "試験時間"
        '
        'LabelExamType
        '
        Me.LabelExamType.AutoSize = True
        Me.LabelExamType.Location = New System.Drawing.Point(14, 231)
        Me.LabelExamType.Name = "LabelExamType"
        Me.LabelExamType.Size = New System.Drawing.Size(53, 12)
        Me.LabelExamType.TabIndex = 38
        Me.LabelExamType.Text = "試験種別"
        '
        'LabelUser
        '
        Me.LabelUser.AutoSize = True
        Me.LabelUser.Location = New System.Drawing.Point(14, 266)
        Me.LabelUser.Name = "LabelUser"
        Me.LabelUser.Size = New System.Drawing.Size(45, 12)
        Me.LabelUser.TabIndex = 40
        Me.LabelUser.Text = "顧客No."
        '
        'LabelSection
        '
        Me.LabelSection.AutoSize = True
        Me.LabelSection.Location = New System.Drawing.Point(14, 291)
        Me.LabelSection.Name = "LabelSection"
        Me.LabelSection.Size = New System.Drawing.Size(45, 12)
        Me.LabelSection.TabIndex = 42
        Me.LabelSection.Text = "部署No."
        '
        'LabelEndComment
        '
        Me.LabelEndComment.AutoSize = True
        Me.LabelEndComment.Location = New System.Drawing.Point(14, 69)
        Me.LabelEndComment.Name = "LabelEndComment"
        Me.LabelEndComment.Size = New System.Drawing.Size(38, 12)
        Me.LabelEndComment.TabIndex = 62
        Me.LabelEndComment.Text = "コメント"
        '
        'LabelTurnOnOffTime
        '
        Me.LabelTurnOnOffTime.AutoSize = True
        Me.LabelTurnOnOffTime.Location = New System.Drawing.Point(14, 44)
        Me.LabelTurnOnOffTime.Name = "LabelTurnOnOffTime"
        Me.LabelTurnOnOffTime.Size = New System.Drawing.Size(53, 12)
        Me.LabelTurnOnOffTime.TabIndex = 61
        Me.LabelTurnOnOffTime.Text = "断続回数"
        '
        'LabelExamTimeHour
        '
        Me.LabelExamTimeHour.AutoSize = True
        Me.LabelExamTimeHour.Location = New System.Drawing.Point(148, 19)
        Me.LabelExamTimeHour.Name = "LabelExamTimeHour"
        Me.LabelExamTimeHour.Size = New System.Drawing.Size(29, 12)
        Me.LabelExamTimeHour.TabIndex = 60
        Me.LabelExamTimeHour.Text = "時間"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "試験時間"
        '
        'GroupBoxTimeAxisScale
        '
        Me.GroupBoxTimeAxisScale.Controls.Add(Me.Button2)
        Me.GroupBoxTimeAxisScale.Controls.Add(Me.Button1)
        Me.GroupBoxTimeAxisScale.Location = New System.Drawing.Point(3, 494)
        Me.GroupBoxTimeAxisScale.Name = "GroupBoxTimeAxisScale"
        Me.GroupBoxTimeAxisScale.Size = New System.Drawing.Size(222, 51)
        Me.GroupBoxTimeAxisScale.TabIndex = 12
        Me.GroupBoxTimeAxisScale.TabStop = False
        Me.GroupBoxTimeAxisScale.Text = "時間軸スケール"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(137, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(73, 22)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "縮小"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "標準"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnCompareDataSelect)
        Me.GroupBox1.Controls.Add(Me.chkCompareData)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 609)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 102)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'BtnCompareDataSelect
        '
        Me.BtnCompareDataSelect.Location = New System.Drawing.Point(56, 50)
        Me.BtnCompareDataSelect.Name = "BtnCompareDataSelect"
        Me.BtnCompareDataSelect.Size = New System.Drawing.Size(120, 37)
        Me.BtnCompareDataSelect.TabIndex = 1
        Me.BtnCompareDataSelect.Text = "比較データ選択"
        Me.BtnCompareDataSelect.UseVisualStyleBackColor = True
        '
        'chkCompareData
        '
        Me.chkCompareData.AutoSize = True
        Me.chkCompareData.Location = New System.Drawing.Point(15, 18)
        Me.chkCompareData.Name = "chkCompareData"
        Me.chkCompareData.Size = New System.Drawing.Size(104, 16)
        Me.chkCompareData.TabIndex = 0
        Me.chkCompareData.Text = "データを比較する"
        Me.chkCompareData.UseVisualStyleBackColor = True
        '
        'TextEndCommentName
        '
        Me.TextEndCommentName.Location = New System.Drawing.Point(16, 84)
        Me.TextEndCommentName.Multiline = True
        Me.TextEndCommentName.Name = "TextEndCommentName"
        Me.TextEndCommentName.ReadOnly = True
        Me.TextEndCommentName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextEndCommentName.Size = New System.Drawing.Size(194, 65)
        Me.TextEndCommentName.TabIndex = 27
        Me.TextEndCommentName.Text = "１２３４５６７８９０１２３４５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４" & _
            "５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９" & _
            "０１２３４５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TextTurnOnOffTimeNum
        '
        Me.TextTurnOnOffTimeNum.Location = New System.Drawing.Point(99, 41)
        Me.TextTurnOnOffTimeNum.Name = "TextTurnOnOffTimeNum"
        Me.TextTurnOnOffTimeNum.ReadOnly = True
        Me.TextTurnOnOffTimeNum.Size = New System.Drawing.Size(67, 19)
        Me.TextTurnOnOffTimeNum.TabIndex = 26
        Me.TextTurnOnOffTimeNum.Text = "断続回数"
        Me.TextTurnOnOffTimeNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextTestTimeNum
        '
        Me.TextTestTimeNum.Location = New System.Drawing.Point(98, 16)
        Me.TextTestTimeNum.Name = "TextTestTimeNum"
        Me.TextTestTimeNum.ReadOnly = True
        Me.TextTestTimeNum.Size = New System.Drawing.Size(44, 19)
        Me.TextTestTimeNum.TabIndex = 25
        Me.TextTestTimeNum.Text = "500"
        Me.TextTestTimeNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextEndCommentName)
        Me.GroupBox2.Controls.Add(Me.TextTurnOnOffTimeNum)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.LabelExamTimeHour)
        Me.GroupBox2.Controls.Add(Me.LabelTurnOnOffTime)
        Me.GroupBox2.Controls.Add(Me.TextTestTimeNum)
        Me.GroupBox2.Controls.Add(Me.LabelEndComment)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 324)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(222, 164)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "終了コメント"
        '
        'GroupData
        '
        Me.GroupData.Controls.Add(Me.RadioRelativeTime)
        Me.GroupData.Controls.Add(Me.RadioEffectiveTime)
        Me.GroupData.Location = New System.Drawing.Point(3, 551)
        Me.GroupData.Name = "GroupData"
        Me.GroupData.Size = New System.Drawing.Size(222, 51)
        Me.GroupData.TabIndex = 15
        Me.GroupData.TabStop = False
        Me.GroupData.Text = "データ表示"
        '
        'RadioRelativeTime
        '
        Me.RadioRelativeTime.AutoSize = True
        Me.RadioRelativeTime.Location = New System.Drawing.Point(114, 18)
        Me.RadioRelativeTime.Name = "RadioRelativeTime"
        Me.RadioRelativeTime.Size = New System.Drawing.Size(95, 16)
        Me.RadioRelativeTime.TabIndex = 1
        Me.RadioRelativeTime.Text = "相対時間表示"
        Me.RadioRelativeTime.UseVisualStyleBackColor = True
        '
        'RadioEffectiveTime
        '
        Me.RadioEffectiveTime.AutoSize = True
        Me.RadioEffectiveTime.Checked = True
        Me.RadioEffectiveTime.Location = New System.Drawing.Point(16, 18)
        Me.RadioEffectiveTime.Name = "RadioEffectiveTime"
        Me.RadioEffectiveTime.Size = New System.Drawing.Size(83, 16)
        Me.RadioEffectiveTime.TabIndex = 0
        Me.RadioEffectiveTime.TabStop = True
        Me.RadioEffectiveTime.Text = "実時間表示"
        Me.RadioEffectiveTime.UseVisualStyleBackColor = True
        '
        'ControlTestCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupData)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxTimeAxisScale)
        Me.Controls.Add(Me.GroupBoxTestCondition)
        Me.Name = "ControlTestCondition"
        Me.Size = New System.Drawing.Size(227, 783)
        Me.GroupBoxTestCondition.ResumeLayout(False)
        Me.GroupBoxTestCondition.PerformLayout()
        Me.GroupBoxTimeAxisScale.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupData.ResumeLayout(False)
        Me.GroupData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxTestCondition As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAdminNo As System.Windows.Forms.Label
    Friend WithEvents LabelDeviceNo As System.Windows.Forms.Label
    Friend WithEvents LabelProduct As System.Windows.Forms.Label
    Friend WithEvents LabelKind As System.Windows.Forms.Label
    Friend WithEvents LabelRoundSetting As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelTestName As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelExamTime As System.Windows.Forms.Label
    Friend WithEvents LabelExamType As System.Windows.Forms.Label
    Friend WithEvents LabelUser As System.Windows.Forms.Label
    Friend WithEvents LabelSection As System.Windows.Forms.Label
    Friend WithEvents GroupBoxTimeAxisScale As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LabelEndComment As System.Windows.Forms.Label
    Friend WithEvents LabelTurnOnOffTime As System.Windows.Forms.Label
    Friend WithEvents LabelExamTimeHour As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCompareDataSelect As System.Windows.Forms.Button
    Friend WithEvents chkCompareData As System.Windows.Forms.CheckBox
    Friend WithEvents TextDeviceNoName As System.Windows.Forms.TextBox
    Friend WithEvents TextAdminNoName As System.Windows.Forms.TextBox
    Friend WithEvents TextProductName As System.Windows.Forms.TextBox
    Friend WithEvents TextRoundSettingNum As System.Windows.Forms.TextBox
    Friend WithEvents TextExamTimeNum As System.Windows.Forms.TextBox
    Friend WithEvents TextExamTypeName As System.Windows.Forms.TextBox
    Friend WithEvents TextExamTimeMinuteNum As System.Windows.Forms.TextBox
    Friend WithEvents TextEndCommentName As System.Windows.Forms.TextBox
    Friend WithEvents TextTurnOnOffTimeNum As System.Windows.Forms.TextBox
    Friend WithEvents TextTestTimeNum As System.Windows.Forms.TextBox
    Friend WithEvents TextPost As System.Windows.Forms.TextBox
    Friend WithEvents TextCustom As System.Windows.Forms.TextBox
    Friend WithEvents TextExamName As System.Windows.Forms.TextBox
    Friend WithEvents TextKindName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupData As System.Windows.Forms.GroupBox
    Friend WithEvents RadioRelativeTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioEffectiveTime As System.Windows.Forms.RadioButton

End Class
