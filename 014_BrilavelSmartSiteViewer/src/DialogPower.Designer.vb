<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogPower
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogPower))
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupUnit = New System.Windows.Forms.GroupBox
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.LabelRegistered = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ButtonEntry = New System.Windows.Forms.Button
        Me.TextPf = New System.Windows.Forms.TextBox
        Me.LabelPf = New System.Windows.Forms.Label
        Me.TextVolt1 = New System.Windows.Forms.TextBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.LabelUnit = New System.Windows.Forms.Label
        Me.TextVolt2 = New System.Windows.Forms.TextBox
        Me.LabelVolt2 = New System.Windows.Forms.Label
        Me.LabelVolt1 = New System.Windows.Forms.Label
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.GroupFormula = New System.Windows.Forms.GroupBox
        Me.LabelCalc = New System.Windows.Forms.Label
        Me.ComboWiring = New System.Windows.Forms.ComboBox
        Me.LabelWiring = New System.Windows.Forms.Label
        Me.ControlDateAndMember1 = New Brilavel.SmartSiteViewer.ControlDateAndMember
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupUnit.SuspendLayout()
        Me.GroupFormula.SuspendLayout()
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
        Me.PanelButton.Location = New System.Drawing.Point(338, 477)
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
        Me.LabelTitle1.Text = "簡易的に電力の演算を行います。"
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
        'GroupUnit
        '
        Me.GroupUnit.Controls.Add(Me.ButtonDelete)
        Me.GroupUnit.Controls.Add(Me.LabelRegistered)
        Me.GroupUnit.Controls.Add(Me.ListBox1)
        Me.GroupUnit.Controls.Add(Me.ButtonEntry)
        Me.GroupUnit.Controls.Add(Me.TextPf)
        Me.GroupUnit.Controls.Add(Me.LabelPf)
        Me.GroupUnit.Controls.Add(Me.TextVolt1)
        Me.GroupUnit.Controls.Add(Me.ComboUnit)
        Me.GroupUnit.Controls.Add(Me.LabelUnit)
        Me.GroupUnit.Controls.Add(Me.TextVolt2)
        Me.GroupUnit.Controls.Add(Me.LabelVolt2)
        Me.GroupUnit.Controls.Add(Me.LabelVolt1)
        Me.GroupUnit.Location = New System.Drawing.Point(12, 325)
        Me.GroupUnit.Name = "GroupUnit"
        Me.GroupUnit.Size = New System.Drawing.Size(527, 139)
        Me.GroupUnit.TabIndex = 7
        Me.GroupUnit.TabStop = False
        Me.GroupUnit.Text = "電圧・力率・単位の設定"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(420, 90)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(68, 32)
        Me.ButtonDelete.TabIndex = 11
        Me.ButtonDelete.Text = "削除"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'LabelRegistered
        '
        Me.LabelRegistered.AutoSize = True
        Me.LabelRegistered.Location = New System.Drawing.Point(190, 17)
        Me.LabelRegistered.Name = "LabelRegistered"
        Me.LabelRegistered.Size = New System.Drawing.Size(86, 12)
        Me.LabelRegistered.TabIndex = 8
        Me.LabelRegistered.Text = "登録済みの設定"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(190, 34)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(142, 88)
        Me.ListBox1.TabIndex = 9
        '
        'ButtonEntry
        '
        Me.ButtonEntry.Location = New System.Drawing.Point(342, 90)
        Me.ButtonEntry.Name = "ButtonEntry"
        Me.ButtonEntry.Size = New System.Drawing.Size(68, 32)
        Me.ButtonEntry.TabIndex = 10
        Me.ButtonEntry.Text = "登録"
        Me.ButtonEntry.UseVisualStyleBackColor = True
        '
        'TextPf
        '
        Me.TextPf.Location = New System.Drawing.Point(20, 93)
        Me.TextPf.MaxLength = 15
        Me.TextPf.Name = "TextPf"
        Me.TextPf.Size = New System.Drawing.Size(48, 19)
        Me.TextPf.TabIndex = 6
        Me.TextPf.Text = "0.80"
        '
        'LabelPf
        '
        Me.LabelPf.Location = New System.Drawing.Point(18, 65)
        Me.LabelPf.Name = "LabelPf"
        Me.LabelPf.Size = New System.Drawing.Size(69, 25)
        Me.LabelPf.TabIndex = 4
        Me.LabelPf.Text = "力率"
        Me.LabelPf.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextVolt1
        '
        Me.TextVolt1.Location = New System.Drawing.Point(20, 43)
        Me.TextVolt1.MaxLength = 15
        Me.TextVolt1.Name = "TextVolt1"
        Me.TextVolt1.Size = New System.Drawing.Size(48, 19)
        Me.TextVolt1.TabIndex = 2
        Me.TextVolt1.Text = "100.0"
        '
        'ComboUnit
        '
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(95, 92)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(48, 20)
        Me.ComboUnit.TabIndex = 7
        '
        'LabelUnit
        '
        Me.LabelUnit.Location = New System.Drawing.Point(93, 76)
        Me.LabelUnit.Name = "LabelUnit"
        Me.LabelUnit.Size = New System.Drawing.Size(58, 14)
        Me.LabelUnit.TabIndex = 5
        Me.LabelUnit.Text = "単位"
        Me.LabelUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextVolt2
        '
        Me.TextVolt2.Enabled = False
        Me.TextVolt2.Location = New System.Drawing.Point(95, 43)
        Me.TextVolt2.MaxLength = 15
        Me.TextVolt2.Name = "TextVolt2"
        Me.TextVolt2.Size = New System.Drawing.Size(48, 19)
        Me.TextVolt2.TabIndex = 3
        Me.TextVolt2.Text = "100.0"
        '
        'LabelVolt2
        '
        Me.LabelVolt2.Enabled = False
        Me.LabelVolt2.Location = New System.Drawing.Point(93, 26)
        Me.LabelVolt2.Name = "LabelVolt2"
        Me.LabelVolt2.Size = New System.Drawing.Size(58, 14)
        Me.LabelVolt2.TabIndex = 1
        Me.LabelVolt2.Text = "電圧2"
        Me.LabelVolt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVolt1
        '
        Me.LabelVolt1.Location = New System.Drawing.Point(18, 26)
        Me.LabelVolt1.Name = "LabelVolt1"
        Me.LabelVolt1.Size = New System.Drawing.Size(58, 14)
        Me.LabelVolt1.TabIndex = 0
        Me.LabelVolt1.Text = "電圧1"
        Me.LabelVolt1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTitle2
        '
        Me.LabelTitle2.Location = New System.Drawing.Point(12, 28)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "演算した電力値は、新しい測定項目に保存されます。"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupFormula
        '
        Me.GroupFormula.Controls.Add(Me.LabelCalc)
        Me.GroupFormula.Controls.Add(Me.ComboWiring)
        Me.GroupFormula.Controls.Add(Me.LabelWiring)
        Me.GroupFormula.Location = New System.Drawing.Point(12, 243)
        Me.GroupFormula.Name = "GroupFormula"
        Me.GroupFormula.Size = New System.Drawing.Size(527, 76)
        Me.GroupFormula.TabIndex = 6
        Me.GroupFormula.TabStop = False
        Me.GroupFormula.Text = "使用する演算式"
        '
        'LabelCalc
        '
        Me.LabelCalc.Location = New System.Drawing.Point(129, 48)
        Me.LabelCalc.Name = "LabelCalc"
        Me.LabelCalc.Size = New System.Drawing.Size(390, 14)
        Me.LabelCalc.TabIndex = 2
        Me.LabelCalc.Text = "(ルート3) ／ 2 × (電流1 × 電圧1 × 力率 ＋ 電流2 × 電圧2 × 力率)"
        Me.LabelCalc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboWiring
        '
        Me.ComboWiring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWiring.FormattingEnabled = True
        Me.ComboWiring.Location = New System.Drawing.Point(129, 22)
        Me.ComboWiring.Name = "ComboWiring"
        Me.ComboWiring.Size = New System.Drawing.Size(122, 20)
        Me.ComboWiring.TabIndex = 1
        '
        'LabelWiring
        '
        Me.LabelWiring.Location = New System.Drawing.Point(2, 18)
        Me.LabelWiring.Name = "LabelWiring"
        Me.LabelWiring.Size = New System.Drawing.Size(111, 26)
        Me.LabelWiring.TabIndex = 0
        Me.LabelWiring.Text = "電力の種類"
        Me.LabelWiring.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ControlDateAndMember1
        '
        Me.ControlDateAndMember1.EnableMember2 = True
        Me.ControlDateAndMember1.Location = New System.Drawing.Point(6, 18)
        Me.ControlDateAndMember1.Member1Text = "電流1"
        Me.ControlDateAndMember1.Member2Text = "電流2"
        Me.ControlDateAndMember1.Name = "ControlDateAndMember1"
        Me.ControlDateAndMember1.Size = New System.Drawing.Size(513, 127)
        Me.ControlDateAndMember1.SpanABText = ""
        Me.ControlDateAndMember1.SpanText = "演算する期間"
        Me.ControlDateAndMember1.TabIndex = 0
        Me.ControlDateAndMember1.VisibleAB = False
        Me.ControlDateAndMember1.VisibleMember2 = True
        '
        'DialogPower
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 521)
        Me.Controls.Add(Me.GroupFormula)
        Me.Controls.Add(Me.GroupUnit)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupMember)
        Me.Controls.Add(Me.LabelTitle2)
        Me.Controls.Add(Me.LabelTitle1)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogPower"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電力演算"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupUnit.ResumeLayout(False)
        Me.GroupUnit.PerformLayout()
        Me.GroupFormula.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents LabelVolt1 As System.Windows.Forms.Label
    Private WithEvents LabelVolt2 As System.Windows.Forms.Label
    Private WithEvents LabelTitle2 As System.Windows.Forms.Label
    Private WithEvents LabelWiring As System.Windows.Forms.Label
    Private WithEvents LabelCalc As System.Windows.Forms.Label
    Private WithEvents LabelPf As System.Windows.Forms.Label
    Private WithEvents LabelUnit As System.Windows.Forms.Label
    Private WithEvents ButtonExecute As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As Brilavel.SmartSiteViewer.ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupUnit As System.Windows.Forms.GroupBox
    Private WithEvents TextVolt2 As System.Windows.Forms.TextBox
    Private WithEvents GroupFormula As System.Windows.Forms.GroupBox
    Private WithEvents ComboWiring As System.Windows.Forms.ComboBox
    Private WithEvents TextPf As System.Windows.Forms.TextBox
    Private WithEvents TextVolt1 As System.Windows.Forms.TextBox
    Private WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Private WithEvents ButtonDelete As System.Windows.Forms.Button
    Private WithEvents LabelRegistered As System.Windows.Forms.Label
    Private WithEvents ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents ButtonEntry As System.Windows.Forms.Button
End Class
