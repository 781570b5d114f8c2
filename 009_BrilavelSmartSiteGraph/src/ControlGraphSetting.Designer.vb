<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlGraphSetting
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabCommon = New System.Windows.Forms.TabPage
        Me.lblBackColor = New System.Windows.Forms.Label
        Me.ControlColorSelect1 = New Brilavel.SmartSite.Graph.ControlColorSelect
        Me.btnClipboad = New System.Windows.Forms.Button
        Me.chkGridEnable = New System.Windows.Forms.CheckBox
        Me.btnXY_AutoSet = New System.Windows.Forms.Button
        Me.TabXAxis = New System.Windows.Forms.TabPage
        Me.gbX_Jump = New System.Windows.Forms.GroupBox
        Me.Radio_X_Jump_B = New System.Windows.Forms.RadioButton
        Me.Radio_X_Jump_A = New System.Windows.Forms.RadioButton
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Radio_X_Jump_Time = New System.Windows.Forms.RadioButton
        Me.btnX_Jump = New System.Windows.Forms.Button
        Me.gbX_Scale = New System.Windows.Forms.GroupBox
        Me.ControXScale1 = New Brilavel.SmartSite.Graph.ControlYScale
        Me.gbX_Range = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.DateTimePicker_XUpper = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.DateTimePicker_XLower = New System.Windows.Forms.DateTimePicker
        Me.btnAB_Spread = New System.Windows.Forms.Button
        Me.btnX_AutoSet = New System.Windows.Forms.Button
        Me.bgABCursor = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker_A = New System.Windows.Forms.DateTimePicker
        Me.lblA = New System.Windows.Forms.Label
        Me.lblB = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Check_AllAxis = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnY_AllAxisAutoSet = New System.Windows.Forms.Button
        Me.TabYMultiAxis = New System.Windows.Forms.TabControl
        Me.TabDiff = New System.Windows.Forms.TabPage
        Me.lblDiffMessage = New System.Windows.Forms.Label
        Me.GroupBox_DiffMethod = New System.Windows.Forms.GroupBox
        Me.cboDiffMethod = New System.Windows.Forms.ComboBox
        Me.ControlDatePicker_DiffDate = New Brilavel.SmartSite.Graph.ControlDatePickerS
        Me.chkDiffView = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabCommon.SuspendLayout()
        Me.TabXAxis.SuspendLayout()
        Me.gbX_Jump.SuspendLayout()
        Me.gbX_Scale.SuspendLayout()
        Me.gbX_Range.SuspendLayout()
        Me.bgABCursor.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabDiff.SuspendLayout()
        Me.GroupBox_DiffMethod.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabCommon)
        Me.TabControl1.Controls.Add(Me.TabXAxis)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabDiff)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(250, 618)
        Me.TabControl1.TabIndex = 2
        '
        'TabCommon
        '
        Me.TabCommon.Controls.Add(Me.lblBackColor)
        Me.TabCommon.Controls.Add(Me.ControlColorSelect1)
        Me.TabCommon.Controls.Add(Me.btnClipboad)
        Me.TabCommon.Controls.Add(Me.chkGridEnable)
        Me.TabCommon.Controls.Add(Me.btnXY_AutoSet)
        Me.TabCommon.Location = New System.Drawing.Point(4, 21)
        Me.TabCommon.Name = "TabCommon"
        Me.TabCommon.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCommon.Size = New System.Drawing.Size(242, 593)
        Me.TabCommon.TabIndex = 0
        Me.TabCommon.Text = " 共通 "
        Me.TabCommon.UseVisualStyleBackColor = True
        '
        'lblBackColor
        '
        Me.lblBackColor.AutoSize = True
        Me.lblBackColor.Location = New System.Drawing.Point(11, 76)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(66, 12)
        Me.lblBackColor.TabIndex = 2
        Me.lblBackColor.Text = "グラフ背景色"
        '
        'ControlColorSelect1
        '
        Me.ControlColorSelect1.BackColor = System.Drawing.Color.White
        Me.ControlColorSelect1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ControlColorSelect1.color = System.Drawing.Color.White
        Me.ControlColorSelect1.ForeColor = System.Drawing.Color.LightGray
        Me.ControlColorSelect1.Location = New System.Drawing.Point(90, 76)
        Me.ControlColorSelect1.Name = "ControlColorSelect1"
        Me.ControlColorSelect1.Size = New System.Drawing.Size(27, 12)
        Me.ControlColorSelect1.TabIndex = 1
        '
        'btnClipboad
        '
        Me.btnClipboad.AutoSize = True
        Me.btnClipboad.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClipboad.Location = New System.Drawing.Point(8, 103)
        Me.btnClipboad.Name = "btnClipboad"
        Me.btnClipboad.Size = New System.Drawing.Size(145, 22)
        Me.btnClipboad.TabIndex = 9
        Me.btnClipboad.Text = "グラフをクリップボードにコピー"
        Me.btnClipboad.UseVisualStyleBackColor = True
        '
        'chkGridEnable
        '
        Me.chkGridEnable.AutoSize = True
        Me.chkGridEnable.Checked = True
        Me.chkGridEnable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGridEnable.Location = New System.Drawing.Point(10, 48)
        Me.chkGridEnable.Name = "chkGridEnable"
        Me.chkGridEnable.Size = New System.Drawing.Size(108, 16)
        Me.chkGridEnable.TabIndex = 0
        Me.chkGridEnable.Text = "グリッドを表示する"
        Me.chkGridEnable.UseVisualStyleBackColor = True
        '
        'btnXY_AutoSet
        '
        Me.btnXY_AutoSet.AutoSize = True
        Me.btnXY_AutoSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnXY_AutoSet.Location = New System.Drawing.Point(10, 14)
        Me.btnXY_AutoSet.Name = "btnXY_AutoSet"
        Me.btnXY_AutoSet.Size = New System.Drawing.Size(87, 22)
        Me.btnXY_AutoSet.TabIndex = 6
        Me.btnXY_AutoSet.Text = "自動設定実行"
        Me.btnXY_AutoSet.UseVisualStyleBackColor = True
        '
        'TabXAxis
        '
        Me.TabXAxis.Controls.Add(Me.gbX_Jump)
        Me.TabXAxis.Controls.Add(Me.gbX_Scale)
        Me.TabXAxis.Controls.Add(Me.gbX_Range)
        Me.TabXAxis.Controls.Add(Me.btnAB_Spread)
        Me.TabXAxis.Controls.Add(Me.btnX_AutoSet)
        Me.TabXAxis.Controls.Add(Me.bgABCursor)
        Me.TabXAxis.Location = New System.Drawing.Point(4, 21)
        Me.TabXAxis.Name = "TabXAxis"
        Me.TabXAxis.Padding = New System.Windows.Forms.Padding(3)
        Me.TabXAxis.Size = New System.Drawing.Size(242, 593)
        Me.TabXAxis.TabIndex = 1
        Me.TabXAxis.Text = "時間軸"
        Me.TabXAxis.UseVisualStyleBackColor = True
        '
        'gbX_Jump
        '
        Me.gbX_Jump.Controls.Add(Me.Radio_X_Jump_B)
        Me.gbX_Jump.Controls.Add(Me.Radio_X_Jump_A)
        Me.gbX_Jump.Controls.Add(Me.DateTimePicker2)
        Me.gbX_Jump.Controls.Add(Me.Radio_X_Jump_Time)
        Me.gbX_Jump.Controls.Add(Me.btnX_Jump)
        Me.gbX_Jump.Location = New System.Drawing.Point(13, 322)
        Me.gbX_Jump.Name = "gbX_Jump"
        Me.gbX_Jump.Size = New System.Drawing.Size(215, 117)
        Me.gbX_Jump.TabIndex = 12
        Me.gbX_Jump.TabStop = False
        Me.gbX_Jump.Text = "グラフ表示位置移動"
        '
        'Radio_X_Jump_B
        '
        Me.Radio_X_Jump_B.AutoSize = True
        Me.Radio_X_Jump_B.Location = New System.Drawing.Point(24, 89)
        Me.Radio_X_Jump_B.Name = "Radio_X_Jump_B"
        Me.Radio_X_Jump_B.Size = New System.Drawing.Size(102, 16)
        Me.Radio_X_Jump_B.TabIndex = 12
        Me.Radio_X_Jump_B.Text = "カーソルBに移動"
        Me.Radio_X_Jump_B.UseVisualStyleBackColor = True
        '
        'Radio_X_Jump_A
        '
        Me.Radio_X_Jump_A.AutoSize = True
        Me.Radio_X_Jump_A.Location = New System.Drawing.Point(24, 67)
        Me.Radio_X_Jump_A.Name = "Radio_X_Jump_A"
        Me.Radio_X_Jump_A.Size = New System.Drawing.Size(102, 16)
        Me.Radio_X_Jump_A.TabIndex = 11
        Me.Radio_X_Jump_A.Text = "カーソルAに移動"
        Me.Radio_X_Jump_A.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(49, 42)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker2.TabIndex = 10
        '
        'Radio_X_Jump_Time
        '
        Me.Radio_X_Jump_Time.AutoSize = True
        Me.Radio_X_Jump_Time.Checked = True
        Me.Radio_X_Jump_Time.Location = New System.Drawing.Point(24, 20)
        Me.Radio_X_Jump_Time.Name = "Radio_X_Jump_Time"
        Me.Radio_X_Jump_Time.Size = New System.Drawing.Size(104, 16)
        Me.Radio_X_Jump_Time.TabIndex = 9
        Me.Radio_X_Jump_Time.TabStop = True
        Me.Radio_X_Jump_Time.Text = "指定時刻に移動"
        Me.Radio_X_Jump_Time.UseVisualStyleBackColor = True
        '
        'btnX_Jump
        '
        Me.btnX_Jump.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnX_Jump.AutoSize = True
        Me.btnX_Jump.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnX_Jump.Location = New System.Drawing.Point(169, 89)
        Me.btnX_Jump.Name = "btnX_Jump"
        Me.btnX_Jump.Size = New System.Drawing.Size(39, 22)
        Me.btnX_Jump.TabIndex = 8
        Me.btnX_Jump.Text = "実行"
        Me.btnX_Jump.UseVisualStyleBackColor = True
        '
        'gbX_Scale
        '
        Me.gbX_Scale.Controls.Add(Me.ControXScale1)
        Me.gbX_Scale.Location = New System.Drawing.Point(10, 64)
        Me.gbX_Scale.Name = "gbX_Scale"
        Me.gbX_Scale.Size = New System.Drawing.Size(218, 47)
        Me.gbX_Scale.TabIndex = 11
        Me.gbX_Scale.TabStop = False
        Me.gbX_Scale.Text = "時間軸スケール"
        '
        'ControXScale1
        '
        Me.ControXScale1.Location = New System.Drawing.Point(38, 18)
        Me.ControXScale1.Name = "ControXScale1"
        Me.ControXScale1.Size = New System.Drawing.Size(146, 23)
        Me.ControXScale1.TabIndex = 7
        '
        'gbX_Range
        '
        Me.gbX_Range.Controls.Add(Me.Button2)
        Me.gbX_Range.Controls.Add(Me.DateTimePicker_XUpper)
        Me.gbX_Range.Controls.Add(Me.Label1)
        Me.gbX_Range.Controls.Add(Me.DateTimePicker_XLower)
        Me.gbX_Range.Location = New System.Drawing.Point(10, 117)
        Me.gbX_Range.Name = "gbX_Range"
        Me.gbX_Range.Size = New System.Drawing.Size(218, 96)
        Me.gbX_Range.TabIndex = 10
        Me.gbX_Range.TabStop = False
        Me.gbX_Range.Text = "表示範囲指定"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.AutoSize = True
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.Location = New System.Drawing.Point(172, 68)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(39, 22)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "実行"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DateTimePicker_XUpper
        '
        Me.DateTimePicker_XUpper.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker_XUpper.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_XUpper.Location = New System.Drawing.Point(50, 43)
        Me.DateTimePicker_XUpper.Name = "DateTimePicker_XUpper"
        Me.DateTimePicker_XUpper.ShowUpDown = True
        Me.DateTimePicker_XUpper.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker_XUpper.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "～"
        '
        'DateTimePicker_XLower
        '
        Me.DateTimePicker_XLower.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker_XLower.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_XLower.Location = New System.Drawing.Point(24, 18)
        Me.DateTimePicker_XLower.Name = "DateTimePicker_XLower"
        Me.DateTimePicker_XLower.ShowUpDown = True
        Me.DateTimePicker_XLower.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker_XLower.TabIndex = 3
        '
        'btnAB_Spread
        '
        Me.btnAB_Spread.AutoSize = True
        Me.btnAB_Spread.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAB_Spread.Location = New System.Drawing.Point(10, 36)
        Me.btnAB_Spread.Name = "btnAB_Spread"
        Me.btnAB_Spread.Size = New System.Drawing.Size(82, 22)
        Me.btnAB_Spread.TabIndex = 7
        Me.btnAB_Spread.Text = "A-B間を拡大"
        Me.btnAB_Spread.UseVisualStyleBackColor = True
        '
        'btnX_AutoSet
        '
        Me.btnX_AutoSet.AutoSize = True
        Me.btnX_AutoSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnX_AutoSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnX_AutoSet.Location = New System.Drawing.Point(10, 8)
        Me.btnX_AutoSet.Name = "btnX_AutoSet"
        Me.btnX_AutoSet.Size = New System.Drawing.Size(127, 22)
        Me.btnX_AutoSet.TabIndex = 6
        Me.btnX_AutoSet.Text = "時間軸 自動設定実行"
        Me.btnX_AutoSet.UseVisualStyleBackColor = True
        '
        'bgABCursor
        '
        Me.bgABCursor.Controls.Add(Me.Button3)
        Me.bgABCursor.Controls.Add(Me.DateTimePicker1)
        Me.bgABCursor.Controls.Add(Me.DateTimePicker_A)
        Me.bgABCursor.Controls.Add(Me.lblA)
        Me.bgABCursor.Controls.Add(Me.lblB)
        Me.bgABCursor.Location = New System.Drawing.Point(10, 219)
        Me.bgABCursor.Name = "bgABCursor"
        Me.bgABCursor.Size = New System.Drawing.Size(218, 97)
        Me.bgABCursor.TabIndex = 9
        Me.bgABCursor.TabStop = False
        Me.bgABCursor.Text = "ABカーソル位置指定"
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.AutoSize = True
        Me.Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button3.Location = New System.Drawing.Point(172, 69)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(39, 22)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "実行"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(52, 41)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker1.TabIndex = 10
        '
        'DateTimePicker_A
        '
        Me.DateTimePicker_A.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker_A.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_A.Location = New System.Drawing.Point(52, 18)
        Me.DateTimePicker_A.Name = "DateTimePicker_A"
        Me.DateTimePicker_A.ShowUpDown = True
        Me.DateTimePicker_A.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker_A.TabIndex = 2
        '
        'lblA
        '
        Me.lblA.AutoSize = True
        Me.lblA.Location = New System.Drawing.Point(22, 21)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(13, 12)
        Me.lblA.TabIndex = 0
        Me.lblA.Text = "A"
        '
        'lblB
        '
        Me.lblB.AutoSize = True
        Me.lblB.Location = New System.Drawing.Point(22, 44)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(13, 12)
        Me.lblB.TabIndex = 1
        Me.lblB.Text = "B"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Check_AllAxis)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.btnY_AllAxisAutoSet)
        Me.TabPage1.Controls.Add(Me.TabYMultiAxis)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(242, 593)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Y軸"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Check_AllAxis
        '
        Me.Check_AllAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Check_AllAxis.Location = New System.Drawing.Point(161, 41)
        Me.Check_AllAxis.Name = "Check_AllAxis"
        Me.Check_AllAxis.Size = New System.Drawing.Size(78, 26)
        Me.Check_AllAxis.TabIndex = 4
        Me.Check_AllAxis.Text = "全軸表示"
        Me.Check_AllAxis.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "軸の数"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboBox1.Location = New System.Drawing.Point(52, 44)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(61, 20)
        Me.ComboBox1.TabIndex = 2
        '
        'btnY_AllAxisAutoSet
        '
        Me.btnY_AllAxisAutoSet.AutoSize = True
        Me.btnY_AllAxisAutoSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnY_AllAxisAutoSet.Location = New System.Drawing.Point(12, 11)
        Me.btnY_AllAxisAutoSet.Name = "btnY_AllAxisAutoSet"
        Me.btnY_AllAxisAutoSet.Size = New System.Drawing.Size(122, 22)
        Me.btnY_AllAxisAutoSet.TabIndex = 1
        Me.btnY_AllAxisAutoSet.Text = "全Y軸 自動設定実行"
        Me.btnY_AllAxisAutoSet.UseVisualStyleBackColor = True
        '
        'TabYMultiAxis
        '
        Me.TabYMultiAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TabYMultiAxis.Location = New System.Drawing.Point(5, 70)
        Me.TabYMultiAxis.Name = "TabYMultiAxis"
        Me.TabYMultiAxis.SelectedIndex = 0
        Me.TabYMultiAxis.Size = New System.Drawing.Size(235, 520)
        Me.TabYMultiAxis.TabIndex = 0
        '
        'TabDiff
        '
        Me.TabDiff.Controls.Add(Me.lblDiffMessage)
        Me.TabDiff.Controls.Add(Me.GroupBox_DiffMethod)
        Me.TabDiff.Controls.Add(Me.chkDiffView)
        Me.TabDiff.Location = New System.Drawing.Point(4, 21)
        Me.TabDiff.Name = "TabDiff"
        Me.TabDiff.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDiff.Size = New System.Drawing.Size(242, 593)
        Me.TabDiff.TabIndex = 4
        Me.TabDiff.Text = "比較"
        Me.TabDiff.UseVisualStyleBackColor = True
        '
        'lblDiffMessage
        '
        Me.lblDiffMessage.AutoSize = True
        Me.lblDiffMessage.ForeColor = System.Drawing.Color.Blue
        Me.lblDiffMessage.Location = New System.Drawing.Point(14, 127)
        Me.lblDiffMessage.Name = "lblDiffMessage"
        Me.lblDiffMessage.Size = New System.Drawing.Size(0, 12)
        Me.lblDiffMessage.TabIndex = 5
        Me.lblDiffMessage.Visible = False
        '
        'GroupBox_DiffMethod
        '
        Me.GroupBox_DiffMethod.Controls.Add(Me.cboDiffMethod)
        Me.GroupBox_DiffMethod.Controls.Add(Me.ControlDatePicker_DiffDate)
        Me.GroupBox_DiffMethod.Location = New System.Drawing.Point(3, 30)
        Me.GroupBox_DiffMethod.Name = "GroupBox_DiffMethod"
        Me.GroupBox_DiffMethod.Size = New System.Drawing.Size(232, 75)
        Me.GroupBox_DiffMethod.TabIndex = 4
        Me.GroupBox_DiffMethod.TabStop = False
        Me.GroupBox_DiffMethod.Text = "比較するデータ"
        '
        'cboDiffMethod
        '
        Me.cboDiffMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiffMethod.FormattingEnabled = True
        Me.cboDiffMethod.Location = New System.Drawing.Point(6, 18)
        Me.cboDiffMethod.Name = "cboDiffMethod"
        Me.cboDiffMethod.Size = New System.Drawing.Size(130, 20)
        Me.cboDiffMethod.TabIndex = 2
        '
        'ControlDatePicker_DiffDate
        '
        Me.ControlDatePicker_DiffDate.Location = New System.Drawing.Point(2, 44)
        Me.ControlDatePicker_DiffDate.Name = "ControlDatePicker_DiffDate"
        Me.ControlDatePicker_DiffDate.SelectedDate = New Date(CType(0, Long))
        Me.ControlDatePicker_DiffDate.Size = New System.Drawing.Size(224, 23)
        Me.ControlDatePicker_DiffDate.TabIndex = 3
        '
        'chkDiffView
        '
        Me.chkDiffView.AutoSize = True
        Me.chkDiffView.Location = New System.Drawing.Point(8, 8)
        Me.chkDiffView.Name = "chkDiffView"
        Me.chkDiffView.Size = New System.Drawing.Size(104, 16)
        Me.chkDiffView.TabIndex = 0
        Me.chkDiffView.Text = "データを比較する"
        Me.chkDiffView.UseVisualStyleBackColor = True
        '
        'ControlGraphSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ControlGraphSetting"
        Me.Size = New System.Drawing.Size(250, 618)
        Me.TabControl1.ResumeLayout(False)
        Me.TabCommon.ResumeLayout(False)
        Me.TabCommon.PerformLayout()
        Me.TabXAxis.ResumeLayout(False)
        Me.TabXAxis.PerformLayout()
        Me.gbX_Jump.ResumeLayout(False)
        Me.gbX_Jump.PerformLayout()
        Me.gbX_Scale.ResumeLayout(False)
        Me.gbX_Range.ResumeLayout(False)
        Me.gbX_Range.PerformLayout()
        Me.bgABCursor.ResumeLayout(False)
        Me.bgABCursor.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabDiff.ResumeLayout(False)
        Me.TabDiff.PerformLayout()
        Me.GroupBox_DiffMethod.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Private WithEvents TabCommon As System.Windows.Forms.TabPage
    Private WithEvents lblBackColor As System.Windows.Forms.Label
    Private WithEvents ControlColorSelect1 As Brilavel.SmartSite.Graph.ControlColorSelect
    Private WithEvents btnClipboad As System.Windows.Forms.Button
    Private WithEvents chkGridEnable As System.Windows.Forms.CheckBox
    Private WithEvents btnXY_AutoSet As System.Windows.Forms.Button
    Private WithEvents TabXAxis As System.Windows.Forms.TabPage
    Private WithEvents gbX_Jump As System.Windows.Forms.GroupBox
    Private WithEvents Radio_X_Jump_B As System.Windows.Forms.RadioButton
    Private WithEvents Radio_X_Jump_A As System.Windows.Forms.RadioButton
    Private WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Private WithEvents Radio_X_Jump_Time As System.Windows.Forms.RadioButton
    Private WithEvents btnX_Jump As System.Windows.Forms.Button
    Private WithEvents gbX_Scale As System.Windows.Forms.GroupBox
    Private WithEvents ControXScale1 As Brilavel.SmartSite.Graph.ControlYScale
    Private WithEvents gbX_Range As System.Windows.Forms.GroupBox
    Private WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents DateTimePicker_XUpper As System.Windows.Forms.DateTimePicker
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents DateTimePicker_XLower As System.Windows.Forms.DateTimePicker
    Private WithEvents btnAB_Spread As System.Windows.Forms.Button
    Private WithEvents btnX_AutoSet As System.Windows.Forms.Button
    Private WithEvents bgABCursor As System.Windows.Forms.GroupBox
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Private WithEvents DateTimePicker_A As System.Windows.Forms.DateTimePicker
    Private WithEvents lblA As System.Windows.Forms.Label
    Private WithEvents lblB As System.Windows.Forms.Label
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents btnY_AllAxisAutoSet As System.Windows.Forms.Button
    Private WithEvents TabYMultiAxis As System.Windows.Forms.TabControl
    Private WithEvents TabDiff As System.Windows.Forms.TabPage
    Private WithEvents GroupBox_DiffMethod As System.Windows.Forms.GroupBox
    Private WithEvents cboDiffMethod As System.Windows.Forms.ComboBox
    Private WithEvents ControlDatePicker_DiffDate As Brilavel.SmartSite.Graph.ControlDatePickerS
    Private WithEvents chkDiffView As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiffMessage As System.Windows.Forms.Label
    Friend WithEvents Check_AllAxis As System.Windows.Forms.CheckBox

End Class
