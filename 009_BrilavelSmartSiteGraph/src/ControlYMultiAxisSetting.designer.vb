<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlYMultiAxisSetting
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbDispCH = New System.Windows.Forms.GroupBox()
        Me.chkCH16 = New System.Windows.Forms.CheckBox()
        Me.chkCH15 = New System.Windows.Forms.CheckBox()
        Me.chkCH14 = New System.Windows.Forms.CheckBox()
        Me.chkCH13 = New System.Windows.Forms.CheckBox()
        Me.chkCH12 = New System.Windows.Forms.CheckBox()
        Me.chkCH11 = New System.Windows.Forms.CheckBox()
        Me.chkCH10 = New System.Windows.Forms.CheckBox()
        Me.chkCH9 = New System.Windows.Forms.CheckBox()
        Me.chkCH8 = New System.Windows.Forms.CheckBox()
        Me.chkCH7 = New System.Windows.Forms.CheckBox()
        Me.chkCH6 = New System.Windows.Forms.CheckBox()
        Me.chkCH5 = New System.Windows.Forms.CheckBox()
        Me.chkCH4 = New System.Windows.Forms.CheckBox()
        Me.chkCH3 = New System.Windows.Forms.CheckBox()
        Me.chkCH2 = New System.Windows.Forms.CheckBox()
        Me.chkCH1 = New System.Windows.Forms.CheckBox()
        Me.gbYScale = New System.Windows.Forms.GroupBox()
        Me.chkIntegrate = New System.Windows.Forms.CheckBox()
        Me.gbComment = New System.Windows.Forms.GroupBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.chkLogic = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.gbLimit = New System.Windows.Forms.GroupBox()
        Me.chkDispLimit = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonLine = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextLineHi = New System.Windows.Forms.TextBox()
        Me.TextLineLo = New System.Windows.Forms.TextBox()
        Me.lblLo = New System.Windows.Forms.Label()
        Me.lblHi = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ButtonRange = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextHi = New System.Windows.Forms.TextBox()
        Me.TextLo = New System.Windows.Forms.TextBox()
        Me.ControlGridSetting2 = New Brilavel.SmartSite.Graph.ControlGridSetting()
        Me.ControlYScale1 = New Brilavel.SmartSite.Graph.ControlYScale()
        Me.gbDispCH.SuspendLayout()
        Me.gbYScale.SuspendLayout()
        Me.gbComment.SuspendLayout()
        Me.gbLimit.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDispCH
        '
        Me.gbDispCH.Controls.Add(Me.chkCH16)
        Me.gbDispCH.Controls.Add(Me.chkCH15)
        Me.gbDispCH.Controls.Add(Me.chkCH14)
        Me.gbDispCH.Controls.Add(Me.chkCH13)
        Me.gbDispCH.Controls.Add(Me.chkCH12)
        Me.gbDispCH.Controls.Add(Me.chkCH11)
        Me.gbDispCH.Controls.Add(Me.chkCH10)
        Me.gbDispCH.Controls.Add(Me.chkCH9)
        Me.gbDispCH.Controls.Add(Me.chkCH8)
        Me.gbDispCH.Controls.Add(Me.chkCH7)
        Me.gbDispCH.Controls.Add(Me.chkCH6)
        Me.gbDispCH.Controls.Add(Me.chkCH5)
        Me.gbDispCH.Controls.Add(Me.chkCH4)
        Me.gbDispCH.Controls.Add(Me.chkCH3)
        Me.gbDispCH.Controls.Add(Me.chkCH2)
        Me.gbDispCH.Controls.Add(Me.chkCH1)
        Me.gbDispCH.Location = New System.Drawing.Point(0, 49)
        Me.gbDispCH.Name = "gbDispCH"
        Me.gbDispCH.Size = New System.Drawing.Size(223, 94)
        Me.gbDispCH.TabIndex = 1
        Me.gbDispCH.TabStop = False
        Me.gbDispCH.Text = "表示CH"
        '
        'chkCH16
        '
        Me.chkCH16.AutoSize = True
        Me.chkCH16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH16.Location = New System.Drawing.Point(164, 72)
        Me.chkCH16.Name = "chkCH16"
        Me.chkCH16.Size = New System.Drawing.Size(50, 15)
        Me.chkCH16.TabIndex = 15
        Me.chkCH16.Tag = "15"
        Me.chkCH16.Text = "CH16"
        Me.chkCH16.UseVisualStyleBackColor = True
        '
        'chkCH15
        '
        Me.chkCH15.AutoSize = True
        Me.chkCH15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH15.Location = New System.Drawing.Point(114, 72)
        Me.chkCH15.Name = "chkCH15"
        Me.chkCH15.Size = New System.Drawing.Size(50, 15)
        Me.chkCH15.TabIndex = 14
        Me.chkCH15.Tag = "14"
        Me.chkCH15.Text = "CH15"
        Me.chkCH15.UseVisualStyleBackColor = True
        '
        'chkCH14
        '
        Me.chkCH14.AutoSize = True
        Me.chkCH14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH14.Location = New System.Drawing.Point(64, 72)
        Me.chkCH14.Name = "chkCH14"
        Me.chkCH14.Size = New System.Drawing.Size(50, 15)
        Me.chkCH14.TabIndex = 13
        Me.chkCH14.Tag = "13"
        Me.chkCH14.Text = "CH14"
        Me.chkCH14.UseVisualStyleBackColor = True
        '
        'chkCH13
        '
        Me.chkCH13.AutoSize = True
        Me.chkCH13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH13.Location = New System.Drawing.Point(14, 72)
        Me.chkCH13.Name = "chkCH13"
        Me.chkCH13.Size = New System.Drawing.Size(50, 15)
        Me.chkCH13.TabIndex = 12
        Me.chkCH13.Tag = "12"
        Me.chkCH13.Text = "CH13"
        Me.chkCH13.UseVisualStyleBackColor = True
        '
        'chkCH12
        '
        Me.chkCH12.AutoSize = True
        Me.chkCH12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH12.Location = New System.Drawing.Point(164, 54)
        Me.chkCH12.Name = "chkCH12"
        Me.chkCH12.Size = New System.Drawing.Size(50, 15)
        Me.chkCH12.TabIndex = 11
        Me.chkCH12.Tag = "11"
        Me.chkCH12.Text = "CH12"
        Me.chkCH12.UseVisualStyleBackColor = True
        '
        'chkCH11
        '
        Me.chkCH11.AutoSize = True
        Me.chkCH11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH11.Location = New System.Drawing.Point(114, 54)
        Me.chkCH11.Name = "chkCH11"
        Me.chkCH11.Size = New System.Drawing.Size(50, 15)
        Me.chkCH11.TabIndex = 10
        Me.chkCH11.Tag = "10"
        Me.chkCH11.Text = "CH11"
        Me.chkCH11.UseVisualStyleBackColor = True
        '
        'chkCH10
        '
        Me.chkCH10.AutoSize = True
        Me.chkCH10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH10.Location = New System.Drawing.Point(64, 54)
        Me.chkCH10.Name = "chkCH10"
        Me.chkCH10.Size = New System.Drawing.Size(50, 15)
        Me.chkCH10.TabIndex = 9
        Me.chkCH10.Tag = "9"
        Me.chkCH10.Text = "CH10"
        Me.chkCH10.UseVisualStyleBackColor = True
        '
        'chkCH9
        '
        Me.chkCH9.AutoSize = True
        Me.chkCH9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH9.Location = New System.Drawing.Point(14, 54)
        Me.chkCH9.Name = "chkCH9"
        Me.chkCH9.Size = New System.Drawing.Size(44, 15)
        Me.chkCH9.TabIndex = 8
        Me.chkCH9.Tag = "8"
        Me.chkCH9.Text = "CH9"
        Me.chkCH9.UseVisualStyleBackColor = True
        '
        'chkCH8
        '
        Me.chkCH8.AutoSize = True
        Me.chkCH8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH8.Location = New System.Drawing.Point(164, 36)
        Me.chkCH8.Name = "chkCH8"
        Me.chkCH8.Size = New System.Drawing.Size(44, 15)
        Me.chkCH8.TabIndex = 7
        Me.chkCH8.Tag = "7"
        Me.chkCH8.Text = "CH8"
        Me.chkCH8.UseVisualStyleBackColor = True
        '
        'chkCH7
        '
        Me.chkCH7.AutoSize = True
        Me.chkCH7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH7.Location = New System.Drawing.Point(114, 36)
        Me.chkCH7.Name = "chkCH7"
        Me.chkCH7.Size = New System.Drawing.Size(44, 15)
        Me.chkCH7.TabIndex = 6
        Me.chkCH7.Tag = "6"
        Me.chkCH7.Text = "CH7"
        Me.chkCH7.UseVisualStyleBackColor = True
        '
        'chkCH6
        '
        Me.chkCH6.AutoSize = True
        Me.chkCH6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH6.Location = New System.Drawing.Point(64, 36)
        Me.chkCH6.Name = "chkCH6"
        Me.chkCH6.Size = New System.Drawing.Size(44, 15)
        Me.chkCH6.TabIndex = 5
        Me.chkCH6.Tag = "5"
        Me.chkCH6.Text = "CH6"
        Me.chkCH6.UseVisualStyleBackColor = True
        '
        'chkCH5
        '
        Me.chkCH5.AutoSize = True
        Me.chkCH5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH5.Location = New System.Drawing.Point(14, 36)
        Me.chkCH5.Name = "chkCH5"
        Me.chkCH5.Size = New System.Drawing.Size(44, 15)
        Me.chkCH5.TabIndex = 4
        Me.chkCH5.Tag = "4"
        Me.chkCH5.Text = "CH5"
        Me.chkCH5.UseVisualStyleBackColor = True
        '
        'chkCH4
        '
        Me.chkCH4.AutoSize = True
        Me.chkCH4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH4.Location = New System.Drawing.Point(164, 18)
        Me.chkCH4.Name = "chkCH4"
        Me.chkCH4.Size = New System.Drawing.Size(44, 15)
        Me.chkCH4.TabIndex = 3
        Me.chkCH4.Tag = "3"
        Me.chkCH4.Text = "CH4"
        Me.chkCH4.UseVisualStyleBackColor = True
        '
        'chkCH3
        '
        Me.chkCH3.AutoSize = True
        Me.chkCH3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH3.Location = New System.Drawing.Point(114, 18)
        Me.chkCH3.Name = "chkCH3"
        Me.chkCH3.Size = New System.Drawing.Size(44, 15)
        Me.chkCH3.TabIndex = 2
        Me.chkCH3.Tag = "2"
        Me.chkCH3.Text = "CH3"
        Me.chkCH3.UseVisualStyleBackColor = True
        '
        'chkCH2
        '
        Me.chkCH2.AutoSize = True
        Me.chkCH2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH2.Location = New System.Drawing.Point(64, 18)
        Me.chkCH2.Name = "chkCH2"
        Me.chkCH2.Size = New System.Drawing.Size(44, 15)
        Me.chkCH2.TabIndex = 1
        Me.chkCH2.Tag = "1"
        Me.chkCH2.Text = "CH2"
        Me.chkCH2.UseVisualStyleBackColor = True
        '
        'chkCH1
        '
        Me.chkCH1.AutoSize = True
        Me.chkCH1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCH1.Location = New System.Drawing.Point(14, 18)
        Me.chkCH1.Name = "chkCH1"
        Me.chkCH1.Size = New System.Drawing.Size(44, 15)
        Me.chkCH1.TabIndex = 0
        Me.chkCH1.Tag = "0"
        Me.chkCH1.Text = "CH1"
        Me.chkCH1.UseVisualStyleBackColor = True
        '
        'gbYScale
        '
        Me.gbYScale.Controls.Add(Me.ControlYScale1)
        Me.gbYScale.Location = New System.Drawing.Point(0, 149)
        Me.gbYScale.Name = "gbYScale"
        Me.gbYScale.Size = New System.Drawing.Size(223, 42)
        Me.gbYScale.TabIndex = 2
        Me.gbYScale.TabStop = False
        Me.gbYScale.Text = "Y軸スケール"
        '
        'chkIntegrate
        '
        Me.chkIntegrate.AutoSize = True
        Me.chkIntegrate.Location = New System.Drawing.Point(14, 324)
        Me.chkIntegrate.Name = "chkIntegrate"
        Me.chkIntegrate.Size = New System.Drawing.Size(118, 16)
        Me.chkIntegrate.TabIndex = 6
        Me.chkIntegrate.Text = "積み上げグラフ表示"
        Me.chkIntegrate.UseVisualStyleBackColor = True
        Me.chkIntegrate.Visible = False
        '
        'gbComment
        '
        Me.gbComment.Controls.Add(Me.txtComment)
        Me.gbComment.Location = New System.Drawing.Point(0, 3)
        Me.gbComment.Name = "gbComment"
        Me.gbComment.Size = New System.Drawing.Size(223, 40)
        Me.gbComment.TabIndex = 0
        Me.gbComment.TabStop = False
        Me.gbComment.Text = "軸コメント"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(14, 15)
        Me.txtComment.MaxLength = 30
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(182, 19)
        Me.txtComment.TabIndex = 0
        '
        'chkLogic
        '
        Me.chkLogic.AutoSize = True
        Me.chkLogic.Location = New System.Drawing.Point(14, 344)
        Me.chkLogic.Name = "chkLogic"
        Me.chkLogic.Size = New System.Drawing.Size(82, 16)
        Me.chkLogic.TabIndex = 7
        Me.chkLogic.Text = "ロジック表示"
        Me.chkLogic.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.Location = New System.Drawing.Point(54, 197)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 22)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Y軸 自動設定実行"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'gbLimit
        '
        Me.gbLimit.Controls.Add(Me.chkDispLimit)
        Me.gbLimit.Controls.Add(Me.Panel1)
        Me.gbLimit.Location = New System.Drawing.Point(0, 363)
        Me.gbLimit.Name = "gbLimit"
        Me.gbLimit.Size = New System.Drawing.Size(223, 130)
        Me.gbLimit.TabIndex = 9
        Me.gbLimit.TabStop = False
        Me.gbLimit.Text = "上下限表示"
        '
        'chkDispLimit
        '
        Me.chkDispLimit.AutoSize = True
        Me.chkDispLimit.Location = New System.Drawing.Point(14, 16)
        Me.chkDispLimit.Name = "chkDispLimit"
        Me.chkDispLimit.Size = New System.Drawing.Size(158, 16)
        Me.chkDispLimit.TabIndex = 0
        Me.chkDispLimit.Text = "上下限の境界線を表示する"
        Me.chkDispLimit.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonLine)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.TextLineHi)
        Me.Panel1.Controls.Add(Me.TextLineLo)
        Me.Panel1.Controls.Add(Me.lblLo)
        Me.Panel1.Controls.Add(Me.lblHi)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(7, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 93)
        Me.Panel1.TabIndex = 13
        '
        'ButtonLine
        '
        Me.ButtonLine.AutoSize = True
        Me.ButtonLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonLine.Location = New System.Drawing.Point(141, 14)
        Me.ButtonLine.Name = "ButtonLine"
        Me.ButtonLine.Size = New System.Drawing.Size(39, 22)
        Me.ButtonLine.TabIndex = 3
        Me.ButtonLine.Text = "実行"
        Me.ButtonLine.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(7, 72)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(138, 16)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.Text = "上下限値を実線で表示"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(7, 50)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(174, 16)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "範囲外エリアを塗りつぶして表示"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextLineHi
        '
        Me.TextLineHi.Location = New System.Drawing.Point(71, 5)
        Me.TextLineHi.MaxLength = 10
        Me.TextLineHi.Name = "TextLineHi"
        Me.TextLineHi.Size = New System.Drawing.Size(60, 19)
        Me.TextLineHi.TabIndex = 1
        '
        'TextLineLo
        '
        Me.TextLineLo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextLineLo.Location = New System.Drawing.Point(71, 27)
        Me.TextLineLo.MaxLength = 10
        Me.TextLineLo.Name = "TextLineLo"
        Me.TextLineLo.Size = New System.Drawing.Size(60, 19)
        Me.TextLineLo.TabIndex = 2
        '
        'lblLo
        '
        Me.lblLo.Location = New System.Drawing.Point(5, 30)
        Me.lblLo.Name = "lblLo"
        Me.lblLo.Size = New System.Drawing.Size(60, 12)
        Me.lblLo.TabIndex = 7
        Me.lblLo.Text = "下限値"
        Me.lblLo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHi
        '
        Me.lblHi.Location = New System.Drawing.Point(3, 8)
        Me.lblHi.Name = "lblHi"
        Me.lblHi.Size = New System.Drawing.Size(62, 12)
        Me.lblHi.TabIndex = 6
        Me.lblHi.Text = "上限値"
        Me.lblHi.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ControlGridSetting2)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 271)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(223, 47)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Y軸グリッド"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ButtonRange)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.TextHi)
        Me.GroupBox4.Controls.Add(Me.TextLo)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 226)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(223, 42)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "表示範囲指定"
        '
        'ButtonRange
        '
        Me.ButtonRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRange.AutoSize = True
        Me.ButtonRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonRange.Location = New System.Drawing.Point(179, 15)
        Me.ButtonRange.Name = "ButtonRange"
        Me.ButtonRange.Size = New System.Drawing.Size(39, 22)
        Me.ButtonRange.TabIndex = 2
        Me.ButtonRange.Text = "実行"
        Me.ButtonRange.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(77, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "～"
        '
        'TextHi
        '
        Me.TextHi.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextHi.Location = New System.Drawing.Point(95, 17)
        Me.TextHi.MaxLength = 10
        Me.TextHi.Name = "TextHi"
        Me.TextHi.Size = New System.Drawing.Size(60, 19)
        Me.TextHi.TabIndex = 1
        '
        'TextLo
        '
        Me.TextLo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextLo.Location = New System.Drawing.Point(14, 17)
        Me.TextLo.MaxLength = 10
        Me.TextLo.Name = "TextLo"
        Me.TextLo.Size = New System.Drawing.Size(60, 19)
        Me.TextLo.TabIndex = 0
        '
        'ControlGridSetting2
        '
        Me.ControlGridSetting2.AutoSize = True
        Me.ControlGridSetting2.Location = New System.Drawing.Point(12, 12)
        Me.ControlGridSetting2.Name = "ControlGridSetting2"
        Me.ControlGridSetting2.Size = New System.Drawing.Size(208, 31)
        Me.ControlGridSetting2.TabIndex = 2
        '
        'ControlYScale1
        '
        Me.ControlYScale1.Location = New System.Drawing.Point(37, 16)
        Me.ControlYScale1.Name = "ControlYScale1"
        Me.ControlYScale1.Size = New System.Drawing.Size(148, 22)
        Me.ControlYScale1.TabIndex = 2
        '
        'ControlYMultiAxisSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gbLimit)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkLogic)
        Me.Controls.Add(Me.gbComment)
        Me.Controls.Add(Me.chkIntegrate)
        Me.Controls.Add(Me.gbYScale)
        Me.Controls.Add(Me.gbDispCH)
        Me.Name = "ControlYMultiAxisSetting"
        Me.Size = New System.Drawing.Size(225, 495)
        Me.gbDispCH.ResumeLayout(False)
        Me.gbDispCH.PerformLayout()
        Me.gbYScale.ResumeLayout(False)
        Me.gbComment.ResumeLayout(False)
        Me.gbComment.PerformLayout()
        Me.gbLimit.ResumeLayout(False)
        Me.gbLimit.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents gbDispCH As System.Windows.Forms.GroupBox
    Private WithEvents ControlYScale1 As Brilavel.SmartSite.Graph.ControlYScale
    Private WithEvents gbYScale As System.Windows.Forms.GroupBox
    Private WithEvents chkIntegrate As System.Windows.Forms.CheckBox
    Private WithEvents gbComment As System.Windows.Forms.GroupBox
    Private WithEvents txtComment As System.Windows.Forms.TextBox
    Private WithEvents chkCH12 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH11 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH10 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH9 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH8 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH7 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH6 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH5 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH4 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH3 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH2 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH1 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH16 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH15 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH14 As System.Windows.Forms.CheckBox
    Private WithEvents chkCH13 As System.Windows.Forms.CheckBox
    Private WithEvents chkLogic As System.Windows.Forms.CheckBox
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents gbLimit As System.Windows.Forms.GroupBox
    Private WithEvents chkDispLimit As System.Windows.Forms.CheckBox
    Private WithEvents TextLineHi As System.Windows.Forms.TextBox
    Private WithEvents TextLineLo As System.Windows.Forms.TextBox
    Private WithEvents lblLo As System.Windows.Forms.Label
    Private WithEvents lblHi As System.Windows.Forms.Label
    Private WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Private WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents ControlGridSetting2 As Brilavel.SmartSite.Graph.ControlGridSetting
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents ButtonRange As System.Windows.Forms.Button
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents TextHi As System.Windows.Forms.TextBox
    Private WithEvents TextLo As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents ButtonLine As System.Windows.Forms.Button
End Class
