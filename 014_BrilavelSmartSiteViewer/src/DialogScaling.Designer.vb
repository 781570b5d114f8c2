<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogScaling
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogScaling))
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.ControlDateAndMember1 = New Brilavel.SmartSiteViewer.ControlDateAndMember
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupAB = New System.Windows.Forms.GroupBox
        Me.TabControlAB = New System.Windows.Forms.TabControl
        Me.TabPage2P = New System.Windows.Forms.TabPage
        Me.Text2PLoConv = New System.Windows.Forms.TextBox
        Me.Text2PHiConv = New System.Windows.Forms.TextBox
        Me.Label2PConv = New System.Windows.Forms.Label
        Me.Text2PLo = New System.Windows.Forms.TextBox
        Me.Text2PHi = New System.Windows.Forms.TextBox
        Me.LabelOrg1 = New System.Windows.Forms.Label
        Me.LabelUnitConv = New System.Windows.Forms.Label
        Me.LabelUnitOrg1 = New System.Windows.Forms.Label
        Me.LabelMigi2 = New System.Windows.Forms.Label
        Me.LabelMigi1 = New System.Windows.Forms.Label
        Me.TabPageAB = New System.Windows.Forms.TabPage
        Me.LabelUnitB = New System.Windows.Forms.Label
        Me.LabelMul = New System.Windows.Forms.Label
        Me.TextB = New System.Windows.Forms.TextBox
        Me.TextA = New System.Windows.Forms.TextBox
        Me.LabelB = New System.Windows.Forms.Label
        Me.LabelA = New System.Windows.Forms.Label
        Me.GroupUnit = New System.Windows.Forms.GroupBox
        Me.TextUnit = New System.Windows.Forms.TextBox
        Me.ComboExp = New System.Windows.Forms.ComboBox
        Me.LabelUnitString = New System.Windows.Forms.Label
        Me.LabelExp = New System.Windows.Forms.Label
        Me.GroupPoint = New System.Windows.Forms.GroupBox
        Me.PanelPoint = New System.Windows.Forms.Panel
        Me.LabelPoint2 = New System.Windows.Forms.Label
        Me.ComboPoint = New System.Windows.Forms.ComboBox
        Me.LabelPoint1 = New System.Windows.Forms.Label
        Me.CheckPointFix = New System.Windows.Forms.CheckBox
        Me.LabelEx3 = New System.Windows.Forms.Label
        Me.LabelEx2 = New System.Windows.Forms.Label
        Me.LabelEx1 = New System.Windows.Forms.Label
        Me.GroupCalc = New System.Windows.Forms.GroupBox
        Me.LabelResult = New System.Windows.Forms.Label
        Me.LabelResultStr = New System.Windows.Forms.Label
        Me.LabelMigi4 = New System.Windows.Forms.Label
        Me.ButtonCalc = New System.Windows.Forms.Button
        Me.LabelMigi3 = New System.Windows.Forms.Label
        Me.LabelUnitOrg2 = New System.Windows.Forms.Label
        Me.TextOrg = New System.Windows.Forms.TextBox
        Me.LabelOrg2 = New System.Windows.Forms.Label
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.LabelEx5 = New System.Windows.Forms.Label
        Me.LabelEx4 = New System.Windows.Forms.Label
        Me.LabelTitle3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupAB.SuspendLayout()
        Me.TabControlAB.SuspendLayout()
        Me.TabPage2P.SuspendLayout()
        Me.TabPageAB.SuspendLayout()
        Me.GroupUnit.SuspendLayout()
        Me.GroupPoint.SuspendLayout()
        Me.PanelPoint.SuspendLayout()
        Me.GroupCalc.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.PanelButton.Location = New System.Drawing.Point(338, 465)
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
        Me.LabelTitle1.Text = "スケーリング機能は、次の計算式でデータを加工します。"
        Me.LabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupMember
        '
        Me.GroupMember.Controls.Add(Me.ControlDateAndMember1)
        Me.GroupMember.Location = New System.Drawing.Point(12, 83)
        Me.GroupMember.Name = "GroupMember"
        Me.GroupMember.Size = New System.Drawing.Size(526, 117)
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
        Me.ControlDateAndMember1.Size = New System.Drawing.Size(513, 97)
        Me.ControlDateAndMember1.SpanABText = "計算する期間"
        Me.ControlDateAndMember1.SpanText = "計算する期間"
        Me.ControlDateAndMember1.TabIndex = 0
        Me.ControlDateAndMember1.VisibleAB = False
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
        'GroupAB
        '
        Me.GroupAB.Controls.Add(Me.TabControlAB)
        Me.GroupAB.Location = New System.Drawing.Point(23, 206)
        Me.GroupAB.Name = "GroupAB"
        Me.GroupAB.Size = New System.Drawing.Size(288, 163)
        Me.GroupAB.TabIndex = 6
        Me.GroupAB.TabStop = False
        Me.GroupAB.Text = "係数ABの設定"
        '
        'TabControlAB
        '
        Me.TabControlAB.Controls.Add(Me.TabPage2P)
        Me.TabControlAB.Controls.Add(Me.TabPageAB)
        Me.TabControlAB.Location = New System.Drawing.Point(18, 24)
        Me.TabControlAB.Name = "TabControlAB"
        Me.TabControlAB.SelectedIndex = 0
        Me.TabControlAB.Size = New System.Drawing.Size(252, 126)
        Me.TabControlAB.TabIndex = 0
        '
        'TabPage2P
        '
        Me.TabPage2P.Controls.Add(Me.Text2PLoConv)
        Me.TabPage2P.Controls.Add(Me.Text2PHiConv)
        Me.TabPage2P.Controls.Add(Me.Label2PConv)
        Me.TabPage2P.Controls.Add(Me.Text2PLo)
        Me.TabPage2P.Controls.Add(Me.Text2PHi)
        Me.TabPage2P.Controls.Add(Me.LabelOrg1)
        Me.TabPage2P.Controls.Add(Me.LabelUnitConv)
        Me.TabPage2P.Controls.Add(Me.LabelUnitOrg1)
        Me.TabPage2P.Controls.Add(Me.LabelMigi2)
        Me.TabPage2P.Controls.Add(Me.LabelMigi1)
        Me.TabPage2P.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2P.Name = "TabPage2P"
        Me.TabPage2P.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2P.Size = New System.Drawing.Size(244, 101)
        Me.TabPage2P.TabIndex = 0
        Me.TabPage2P.Text = "変換例で指定"
        Me.TabPage2P.UseVisualStyleBackColor = True
        '
        'Text2PLoConv
        '
        Me.Text2PLoConv.Location = New System.Drawing.Point(128, 58)
        Me.Text2PLoConv.MaxLength = 15
        Me.Text2PLoConv.Name = "Text2PLoConv"
        Me.Text2PLoConv.Size = New System.Drawing.Size(56, 19)
        Me.Text2PLoConv.TabIndex = 5
        Me.Text2PLoConv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text2PHiConv
        '
        Me.Text2PHiConv.Location = New System.Drawing.Point(128, 40)
        Me.Text2PHiConv.MaxLength = 15
        Me.Text2PHiConv.Name = "Text2PHiConv"
        Me.Text2PHiConv.Size = New System.Drawing.Size(56, 19)
        Me.Text2PHiConv.TabIndex = 3
        Me.Text2PHiConv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2PConv
        '
        Me.Label2PConv.Location = New System.Drawing.Point(126, 23)
        Me.Label2PConv.Name = "Label2PConv"
        Me.Label2PConv.Size = New System.Drawing.Size(115, 14)
        Me.Label2PConv.TabIndex = 1
        Me.Label2PConv.Text = "スケーリング結果"
        Me.Label2PConv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text2PLo
        '
        Me.Text2PLo.Location = New System.Drawing.Point(8, 58)
        Me.Text2PLo.MaxLength = 15
        Me.Text2PLo.Name = "Text2PLo"
        Me.Text2PLo.Size = New System.Drawing.Size(56, 19)
        Me.Text2PLo.TabIndex = 4
        Me.Text2PLo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text2PHi
        '
        Me.Text2PHi.Location = New System.Drawing.Point(8, 40)
        Me.Text2PHi.MaxLength = 15
        Me.Text2PHi.Name = "Text2PHi"
        Me.Text2PHi.Size = New System.Drawing.Size(56, 19)
        Me.Text2PHi.TabIndex = 2
        Me.Text2PHi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelOrg1
        '
        Me.LabelOrg1.Location = New System.Drawing.Point(6, 23)
        Me.LabelOrg1.Name = "LabelOrg1"
        Me.LabelOrg1.Size = New System.Drawing.Size(97, 14)
        Me.LabelOrg1.TabIndex = 0
        Me.LabelOrg1.Text = "元のデータ"
        Me.LabelOrg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelUnitConv
        '
        Me.LabelUnitConv.Location = New System.Drawing.Point(185, 40)
        Me.LabelUnitConv.Name = "LabelUnitConv"
        Me.LabelUnitConv.Size = New System.Drawing.Size(56, 37)
        Me.LabelUnitConv.TabIndex = 7
        Me.LabelUnitConv.Text = "kWh/ms"
        Me.LabelUnitConv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelUnitOrg1
        '
        Me.LabelUnitOrg1.Location = New System.Drawing.Point(65, 40)
        Me.LabelUnitOrg1.Name = "LabelUnitOrg1"
        Me.LabelUnitOrg1.Size = New System.Drawing.Size(38, 37)
        Me.LabelUnitOrg1.TabIndex = 6
        Me.LabelUnitOrg1.Text = "MWh"
        Me.LabelUnitOrg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMigi2
        '
        Me.LabelMigi2.Location = New System.Drawing.Point(102, 60)
        Me.LabelMigi2.Name = "LabelMigi2"
        Me.LabelMigi2.Size = New System.Drawing.Size(26, 14)
        Me.LabelMigi2.TabIndex = 9
        Me.LabelMigi2.Text = "→"
        Me.LabelMigi2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMigi1
        '
        Me.LabelMigi1.Location = New System.Drawing.Point(101, 42)
        Me.LabelMigi1.Name = "LabelMigi1"
        Me.LabelMigi1.Size = New System.Drawing.Size(26, 14)
        Me.LabelMigi1.TabIndex = 8
        Me.LabelMigi1.Text = "→"
        Me.LabelMigi1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageAB
        '
        Me.TabPageAB.Controls.Add(Me.LabelUnitB)
        Me.TabPageAB.Controls.Add(Me.LabelMul)
        Me.TabPageAB.Controls.Add(Me.TextB)
        Me.TabPageAB.Controls.Add(Me.TextA)
        Me.TabPageAB.Controls.Add(Me.LabelB)
        Me.TabPageAB.Controls.Add(Me.LabelA)
        Me.TabPageAB.Location = New System.Drawing.Point(4, 21)
        Me.TabPageAB.Name = "TabPageAB"
        Me.TabPageAB.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAB.Size = New System.Drawing.Size(244, 101)
        Me.TabPageAB.TabIndex = 1
        Me.TabPageAB.Text = "ABを直接指定"
        Me.TabPageAB.UseVisualStyleBackColor = True
        '
        'LabelUnitB
        '
        Me.LabelUnitB.Location = New System.Drawing.Point(157, 55)
        Me.LabelUnitB.Name = "LabelUnitB"
        Me.LabelUnitB.Size = New System.Drawing.Size(51, 14)
        Me.LabelUnitB.TabIndex = 5
        Me.LabelUnitB.Text = "kW"
        Me.LabelUnitB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMul
        '
        Me.LabelMul.Location = New System.Drawing.Point(157, 30)
        Me.LabelMul.Name = "LabelMul"
        Me.LabelMul.Size = New System.Drawing.Size(41, 14)
        Me.LabelMul.TabIndex = 4
        Me.LabelMul.Text = "倍"
        Me.LabelMul.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextB
        '
        Me.TextB.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextB.Location = New System.Drawing.Point(75, 53)
        Me.TextB.MaxLength = 15
        Me.TextB.Name = "TextB"
        Me.TextB.Size = New System.Drawing.Size(76, 19)
        Me.TextB.TabIndex = 3
        '
        'TextA
        '
        Me.TextA.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextA.Location = New System.Drawing.Point(75, 28)
        Me.TextA.MaxLength = 15
        Me.TextA.Name = "TextA"
        Me.TextA.Size = New System.Drawing.Size(76, 19)
        Me.TextA.TabIndex = 1
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(59, 55)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(10, 14)
        Me.LabelB.TabIndex = 2
        Me.LabelB.Text = "B"
        Me.LabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(59, 30)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(10, 14)
        Me.LabelA.TabIndex = 0
        Me.LabelA.Text = "A"
        Me.LabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupUnit
        '
        Me.GroupUnit.Controls.Add(Me.TextUnit)
        Me.GroupUnit.Controls.Add(Me.ComboExp)
        Me.GroupUnit.Controls.Add(Me.LabelUnitString)
        Me.GroupUnit.Controls.Add(Me.LabelExp)
        Me.GroupUnit.Location = New System.Drawing.Point(324, 206)
        Me.GroupUnit.Name = "GroupUnit"
        Me.GroupUnit.Size = New System.Drawing.Size(202, 75)
        Me.GroupUnit.TabIndex = 7
        Me.GroupUnit.TabStop = False
        Me.GroupUnit.Text = "単位の設定"
        '
        'TextUnit
        '
        Me.TextUnit.Location = New System.Drawing.Point(95, 41)
        Me.TextUnit.MaxLength = 10
        Me.TextUnit.Name = "TextUnit"
        Me.TextUnit.Size = New System.Drawing.Size(75, 19)
        Me.TextUnit.TabIndex = 3
        '
        'ComboExp
        '
        Me.ComboExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExp.FormattingEnabled = True
        Me.ComboExp.Location = New System.Drawing.Point(20, 40)
        Me.ComboExp.Name = "ComboExp"
        Me.ComboExp.Size = New System.Drawing.Size(48, 20)
        Me.ComboExp.TabIndex = 1
        '
        'LabelUnitString
        '
        Me.LabelUnitString.Location = New System.Drawing.Point(93, 24)
        Me.LabelUnitString.Name = "LabelUnitString"
        Me.LabelUnitString.Size = New System.Drawing.Size(77, 14)
        Me.LabelUnitString.TabIndex = 2
        Me.LabelUnitString.Text = "文字列"
        Me.LabelUnitString.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelExp
        '
        Me.LabelExp.Location = New System.Drawing.Point(18, 24)
        Me.LabelExp.Name = "LabelExp"
        Me.LabelExp.Size = New System.Drawing.Size(72, 14)
        Me.LabelExp.TabIndex = 0
        Me.LabelExp.Text = "補助単位"
        Me.LabelExp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupPoint
        '
        Me.GroupPoint.Controls.Add(Me.PanelPoint)
        Me.GroupPoint.Controls.Add(Me.CheckPointFix)
        Me.GroupPoint.Location = New System.Drawing.Point(324, 287)
        Me.GroupPoint.Name = "GroupPoint"
        Me.GroupPoint.Size = New System.Drawing.Size(203, 82)
        Me.GroupPoint.TabIndex = 8
        Me.GroupPoint.TabStop = False
        Me.GroupPoint.Text = "表示桁の設定"
        Me.GroupPoint.Visible = False
        '
        'PanelPoint
        '
        Me.PanelPoint.Controls.Add(Me.LabelPoint2)
        Me.PanelPoint.Controls.Add(Me.ComboPoint)
        Me.PanelPoint.Controls.Add(Me.LabelPoint1)
        Me.PanelPoint.Location = New System.Drawing.Point(18, 46)
        Me.PanelPoint.Name = "PanelPoint"
        Me.PanelPoint.Size = New System.Drawing.Size(182, 21)
        Me.PanelPoint.TabIndex = 1
        '
        'LabelPoint2
        '
        Me.LabelPoint2.Location = New System.Drawing.Point(139, 2)
        Me.LabelPoint2.Name = "LabelPoint2"
        Me.LabelPoint2.Size = New System.Drawing.Size(42, 14)
        Me.LabelPoint2.TabIndex = 2
        Me.LabelPoint2.Text = "桁"
        Me.LabelPoint2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPoint
        '
        Me.ComboPoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPoint.FormattingEnabled = True
        Me.ComboPoint.Location = New System.Drawing.Point(85, 0)
        Me.ComboPoint.Name = "ComboPoint"
        Me.ComboPoint.Size = New System.Drawing.Size(48, 20)
        Me.ComboPoint.TabIndex = 1
        '
        'LabelPoint1
        '
        Me.LabelPoint1.Location = New System.Drawing.Point(4, 2)
        Me.LabelPoint1.Name = "LabelPoint1"
        Me.LabelPoint1.Size = New System.Drawing.Size(77, 14)
        Me.LabelPoint1.TabIndex = 0
        Me.LabelPoint1.Text = "小数点以下"
        Me.LabelPoint1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckPointFix
        '
        Me.CheckPointFix.AutoSize = True
        Me.CheckPointFix.Checked = True
        Me.CheckPointFix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPointFix.Location = New System.Drawing.Point(18, 24)
        Me.CheckPointFix.Name = "CheckPointFix"
        Me.CheckPointFix.Size = New System.Drawing.Size(136, 16)
        Me.CheckPointFix.TabIndex = 0
        Me.CheckPointFix.Text = "小数点位置を固定する"
        Me.CheckPointFix.UseVisualStyleBackColor = True
        '
        'LabelEx3
        '
        Me.LabelEx3.Location = New System.Drawing.Point(53, 55)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(375, 14)
        Me.LabelEx3.TabIndex = 12
        Me.LabelEx3.Text = "補助単位 ""k""、文字列 ""W""、小数点以下 2桁 固定に設定します。"
        Me.LabelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx2
        '
        Me.LabelEx2.Location = New System.Drawing.Point(53, 37)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(375, 14)
        Me.LabelEx2.TabIndex = 11
        Me.LabelEx2.Text = "スケーリング後の表示を 「12.34kW」 にする場合は、"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx1
        '
        Me.LabelEx1.Location = New System.Drawing.Point(40, 18)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(278, 14)
        Me.LabelEx1.TabIndex = 10
        Me.LabelEx1.Text = "設定例"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupCalc
        '
        Me.GroupCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupCalc.Controls.Add(Me.LabelResult)
        Me.GroupCalc.Controls.Add(Me.LabelResultStr)
        Me.GroupCalc.Controls.Add(Me.LabelMigi4)
        Me.GroupCalc.Controls.Add(Me.ButtonCalc)
        Me.GroupCalc.Controls.Add(Me.LabelMigi3)
        Me.GroupCalc.Controls.Add(Me.LabelUnitOrg2)
        Me.GroupCalc.Controls.Add(Me.TextOrg)
        Me.GroupCalc.Controls.Add(Me.LabelOrg2)
        Me.GroupCalc.Location = New System.Drawing.Point(57, 382)
        Me.GroupCalc.Name = "GroupCalc"
        Me.GroupCalc.Size = New System.Drawing.Size(437, 69)
        Me.GroupCalc.TabIndex = 9
        Me.GroupCalc.TabStop = False
        Me.GroupCalc.Text = "設定の確認"
        '
        'LabelResult
        '
        Me.LabelResult.Location = New System.Drawing.Point(332, 30)
        Me.LabelResult.Name = "LabelResult"
        Me.LabelResult.Size = New System.Drawing.Size(102, 14)
        Me.LabelResult.TabIndex = 7
        Me.LabelResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelResultStr
        '
        Me.LabelResultStr.Location = New System.Drawing.Point(324, 13)
        Me.LabelResultStr.Name = "LabelResultStr"
        Me.LabelResultStr.Size = New System.Drawing.Size(110, 14)
        Me.LabelResultStr.TabIndex = 6
        Me.LabelResultStr.Text = "スケーリング結果"
        Me.LabelResultStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMigi4
        '
        Me.LabelMigi4.Location = New System.Drawing.Point(302, 30)
        Me.LabelMigi4.Name = "LabelMigi4"
        Me.LabelMigi4.Size = New System.Drawing.Size(24, 14)
        Me.LabelMigi4.TabIndex = 5
        Me.LabelMigi4.Text = "→"
        Me.LabelMigi4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCalc
        '
        Me.ButtonCalc.Location = New System.Drawing.Point(228, 21)
        Me.ButtonCalc.Name = "ButtonCalc"
        Me.ButtonCalc.Size = New System.Drawing.Size(68, 32)
        Me.ButtonCalc.TabIndex = 4
        Me.ButtonCalc.Text = "計算"
        Me.ButtonCalc.UseVisualStyleBackColor = True
        '
        'LabelMigi3
        '
        Me.LabelMigi3.Location = New System.Drawing.Point(201, 30)
        Me.LabelMigi3.Name = "LabelMigi3"
        Me.LabelMigi3.Size = New System.Drawing.Size(24, 14)
        Me.LabelMigi3.TabIndex = 3
        Me.LabelMigi3.Text = "→"
        Me.LabelMigi3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelUnitOrg2
        '
        Me.LabelUnitOrg2.Location = New System.Drawing.Point(161, 30)
        Me.LabelUnitOrg2.Name = "LabelUnitOrg2"
        Me.LabelUnitOrg2.Size = New System.Drawing.Size(36, 14)
        Me.LabelUnitOrg2.TabIndex = 2
        Me.LabelUnitOrg2.Text = "kWh"
        Me.LabelUnitOrg2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextOrg
        '
        Me.TextOrg.Location = New System.Drawing.Point(103, 28)
        Me.TextOrg.MaxLength = 15
        Me.TextOrg.Name = "TextOrg"
        Me.TextOrg.Size = New System.Drawing.Size(56, 19)
        Me.TextOrg.TabIndex = 1
        Me.TextOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelOrg2
        '
        Me.LabelOrg2.Location = New System.Drawing.Point(6, 30)
        Me.LabelOrg2.Name = "LabelOrg2"
        Me.LabelOrg2.Size = New System.Drawing.Size(91, 14)
        Me.LabelOrg2.TabIndex = 0
        Me.LabelOrg2.Text = "元のデータ"
        Me.LabelOrg2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTitle2
        '
        Me.LabelTitle2.Location = New System.Drawing.Point(12, 28)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "　　スケーリング結果 ＝ 元のデータ (測定値) × Ａ ＋ Ｂ × 補助単位"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx5
        '
        Me.LabelEx5.Location = New System.Drawing.Point(65, 102)
        Me.LabelEx5.Name = "LabelEx5"
        Me.LabelEx5.Size = New System.Drawing.Size(363, 14)
        Me.LabelEx5.TabIndex = 14
        Me.LabelEx5.Text = "スケーリング後の値に従って、小数点位置が移動します。"
        Me.LabelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelEx5.Visible = False
        '
        'LabelEx4
        '
        Me.LabelEx4.Location = New System.Drawing.Point(50, 84)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(378, 14)
        Me.LabelEx4.TabIndex = 13
        Me.LabelEx4.Text = "※小数点位置を固定しない場合"
        Me.LabelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelEx4.Visible = False
        '
        'LabelTitle3
        '
        Me.LabelTitle3.Location = New System.Drawing.Point(12, 46)
        Me.LabelTitle3.Name = "LabelTitle3"
        Me.LabelTitle3.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle3.TabIndex = 3
        Me.LabelTitle3.Text = "スケーリング結果は、新しい測定項目に保存されます。"
        Me.LabelTitle3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelEx5)
        Me.Panel1.Controls.Add(Me.LabelEx4)
        Me.Panel1.Controls.Add(Me.LabelEx3)
        Me.Panel1.Controls.Add(Me.LabelEx2)
        Me.Panel1.Controls.Add(Me.LabelEx1)
        Me.Panel1.Location = New System.Drawing.Point(531, 372)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(545, 129)
        Me.Panel1.TabIndex = 15
        Me.Panel1.Visible = False
        '
        'DialogScaling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 509)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupCalc)
        Me.Controls.Add(Me.GroupPoint)
        Me.Controls.Add(Me.GroupUnit)
        Me.Controls.Add(Me.GroupAB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupMember)
        Me.Controls.Add(Me.LabelTitle3)
        Me.Controls.Add(Me.LabelTitle2)
        Me.Controls.Add(Me.LabelTitle1)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogScaling"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "スケーリング"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupAB.ResumeLayout(False)
        Me.TabControlAB.ResumeLayout(False)
        Me.TabPage2P.ResumeLayout(False)
        Me.TabPage2P.PerformLayout()
        Me.TabPageAB.ResumeLayout(False)
        Me.TabPageAB.PerformLayout()
        Me.GroupUnit.ResumeLayout(False)
        Me.GroupUnit.PerformLayout()
        Me.GroupPoint.ResumeLayout(False)
        Me.GroupPoint.PerformLayout()
        Me.PanelPoint.ResumeLayout(False)
        Me.GroupCalc.ResumeLayout(False)
        Me.GroupCalc.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents LabelOrg1 As System.Windows.Forms.Label
    Private WithEvents Label2PConv As System.Windows.Forms.Label
    Private WithEvents LabelUnitConv As System.Windows.Forms.Label
    Private WithEvents LabelUnitOrg1 As System.Windows.Forms.Label
    Private WithEvents LabelMigi2 As System.Windows.Forms.Label
    Private WithEvents LabelMigi1 As System.Windows.Forms.Label
    Private WithEvents LabelExp As System.Windows.Forms.Label
    Private WithEvents LabelUnitString As System.Windows.Forms.Label
    Private WithEvents LabelPoint2 As System.Windows.Forms.Label
    Private WithEvents LabelPoint1 As System.Windows.Forms.Label
    Private WithEvents LabelEx3 As System.Windows.Forms.Label
    Private WithEvents LabelEx2 As System.Windows.Forms.Label
    Private WithEvents LabelEx1 As System.Windows.Forms.Label
    Private WithEvents LabelMigi3 As System.Windows.Forms.Label
    Private WithEvents LabelUnitOrg2 As System.Windows.Forms.Label
    Private WithEvents LabelOrg2 As System.Windows.Forms.Label
    Private WithEvents LabelResult As System.Windows.Forms.Label
    Private WithEvents LabelResultStr As System.Windows.Forms.Label
    Private WithEvents LabelMigi4 As System.Windows.Forms.Label
    Private WithEvents TextB As System.Windows.Forms.TextBox
    Private WithEvents TextA As System.Windows.Forms.TextBox
    Private WithEvents LabelB As System.Windows.Forms.Label
    Private WithEvents LabelA As System.Windows.Forms.Label
    Private WithEvents LabelTitle2 As System.Windows.Forms.Label
    Private WithEvents LabelEx5 As System.Windows.Forms.Label
    Private WithEvents LabelEx4 As System.Windows.Forms.Label
    Private WithEvents LabelTitle3 As System.Windows.Forms.Label
    Private WithEvents ButtonExecute As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupAB As System.Windows.Forms.GroupBox
    Private WithEvents TabControlAB As System.Windows.Forms.TabControl
    Private WithEvents TabPage2P As System.Windows.Forms.TabPage
    Private WithEvents Text2PHi As System.Windows.Forms.TextBox
    Private WithEvents TabPageAB As System.Windows.Forms.TabPage
    Private WithEvents Text2PLoConv As System.Windows.Forms.TextBox
    Private WithEvents Text2PHiConv As System.Windows.Forms.TextBox
    Private WithEvents Text2PLo As System.Windows.Forms.TextBox
    Private WithEvents GroupUnit As System.Windows.Forms.GroupBox
    Private WithEvents ComboExp As System.Windows.Forms.ComboBox
    Private WithEvents TextUnit As System.Windows.Forms.TextBox
    Private WithEvents GroupPoint As System.Windows.Forms.GroupBox
    Private WithEvents ComboPoint As System.Windows.Forms.ComboBox
    Private WithEvents CheckPointFix As System.Windows.Forms.CheckBox
    Private WithEvents PanelPoint As System.Windows.Forms.Panel
    Private WithEvents GroupCalc As System.Windows.Forms.GroupBox
    Private WithEvents TextOrg As System.Windows.Forms.TextBox
    Private WithEvents ButtonCalc As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents LabelUnitB As System.Windows.Forms.Label
    Private WithEvents LabelMul As System.Windows.Forms.Label

End Class
