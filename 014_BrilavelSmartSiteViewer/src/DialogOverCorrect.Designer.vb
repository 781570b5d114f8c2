<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOverCorrect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOverCorrect))
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.LabelTitle1 = New System.Windows.Forms.Label
        Me.GroupMember = New System.Windows.Forms.GroupBox
        Me.ControlDateAndMember1 = New Brilavel.SmartSiteViewer.ControlDateAndMember
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LabelUnit2 = New System.Windows.Forms.Label
        Me.LabelUnit1 = New System.Windows.Forms.Label
        Me.LabelMigi2 = New System.Windows.Forms.Label
        Me.TextLoConv = New System.Windows.Forms.TextBox
        Me.LabelLo = New System.Windows.Forms.Label
        Me.LabelLoConv = New System.Windows.Forms.Label
        Me.TextLo = New System.Windows.Forms.TextBox
        Me.LabelMigi1 = New System.Windows.Forms.Label
        Me.TextHiConv = New System.Windows.Forms.TextBox
        Me.LabelHi = New System.Windows.Forms.Label
        Me.LabelHiConv = New System.Windows.Forms.Label
        Me.TextHi = New System.Windows.Forms.TextBox
        Me.LabelTitle2 = New System.Windows.Forms.Label
        Me.LabelTitle3 = New System.Windows.Forms.Label
        Me.PanelButton.SuspendLayout()
        Me.GroupMember.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.PanelButton.Location = New System.Drawing.Point(338, 305)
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
        Me.LabelTitle1.Text = "上限値より大きい値と、下限値より小さい値を、指定の値に変換します。"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LabelUnit2)
        Me.GroupBox3.Controls.Add(Me.LabelUnit1)
        Me.GroupBox3.Controls.Add(Me.LabelMigi2)
        Me.GroupBox3.Controls.Add(Me.TextLoConv)
        Me.GroupBox3.Controls.Add(Me.LabelLo)
        Me.GroupBox3.Controls.Add(Me.LabelLoConv)
        Me.GroupBox3.Controls.Add(Me.TextLo)
        Me.GroupBox3.Controls.Add(Me.LabelMigi1)
        Me.GroupBox3.Controls.Add(Me.TextHiConv)
        Me.GroupBox3.Controls.Add(Me.LabelHi)
        Me.GroupBox3.Controls.Add(Me.LabelHiConv)
        Me.GroupBox3.Controls.Add(Me.TextHi)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 206)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(526, 84)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "上下限値と変換値の設定"
        '
        'LabelUnit2
        '
        Me.LabelUnit2.Location = New System.Drawing.Point(351, 27)
        Me.LabelUnit2.Name = "LabelUnit2"
        Me.LabelUnit2.Size = New System.Drawing.Size(38, 37)
        Me.LabelUnit2.TabIndex = 11
        Me.LabelUnit2.Text = "MWh"
        Me.LabelUnit2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelUnit1
        '
        Me.LabelUnit1.Location = New System.Drawing.Point(157, 27)
        Me.LabelUnit1.Name = "LabelUnit1"
        Me.LabelUnit1.Size = New System.Drawing.Size(38, 37)
        Me.LabelUnit1.TabIndex = 10
        Me.LabelUnit1.Text = "MWh"
        Me.LabelUnit1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMigi2
        '
        Me.LabelMigi2.Location = New System.Drawing.Point(198, 50)
        Me.LabelMigi2.Name = "LabelMigi2"
        Me.LabelMigi2.Size = New System.Drawing.Size(19, 14)
        Me.LabelMigi2.TabIndex = 7
        Me.LabelMigi2.Text = "→"
        Me.LabelMigi2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextLoConv
        '
        Me.TextLoConv.Location = New System.Drawing.Point(293, 48)
        Me.TextLoConv.Name = "TextLoConv"
        Me.TextLoConv.Size = New System.Drawing.Size(56, 19)
        Me.TextLoConv.TabIndex = 9
        '
        'LabelLo
        '
        Me.LabelLo.Location = New System.Drawing.Point(6, 44)
        Me.LabelLo.Name = "LabelLo"
        Me.LabelLo.Size = New System.Drawing.Size(87, 26)
        Me.LabelLo.TabIndex = 5
        Me.LabelLo.Text = "下限値"
        Me.LabelLo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLoConv
        '
        Me.LabelLoConv.Location = New System.Drawing.Point(223, 42)
        Me.LabelLoConv.Name = "LabelLoConv"
        Me.LabelLoConv.Size = New System.Drawing.Size(64, 31)
        Me.LabelLoConv.TabIndex = 8
        Me.LabelLoConv.Text = "変換値"
        Me.LabelLoConv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextLo
        '
        Me.TextLo.Location = New System.Drawing.Point(99, 48)
        Me.TextLo.Name = "TextLo"
        Me.TextLo.Size = New System.Drawing.Size(56, 19)
        Me.TextLo.TabIndex = 6
        '
        'LabelMigi1
        '
        Me.LabelMigi1.Location = New System.Drawing.Point(198, 24)
        Me.LabelMigi1.Name = "LabelMigi1"
        Me.LabelMigi1.Size = New System.Drawing.Size(19, 14)
        Me.LabelMigi1.TabIndex = 2
        Me.LabelMigi1.Text = "→"
        Me.LabelMigi1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextHiConv
        '
        Me.TextHiConv.Location = New System.Drawing.Point(293, 22)
        Me.TextHiConv.Name = "TextHiConv"
        Me.TextHiConv.Size = New System.Drawing.Size(56, 19)
        Me.TextHiConv.TabIndex = 4
        '
        'LabelHi
        '
        Me.LabelHi.Location = New System.Drawing.Point(8, 20)
        Me.LabelHi.Name = "LabelHi"
        Me.LabelHi.Size = New System.Drawing.Size(85, 23)
        Me.LabelHi.TabIndex = 0
        Me.LabelHi.Text = "上限値"
        Me.LabelHi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHiConv
        '
        Me.LabelHiConv.Location = New System.Drawing.Point(223, 14)
        Me.LabelHiConv.Name = "LabelHiConv"
        Me.LabelHiConv.Size = New System.Drawing.Size(64, 35)
        Me.LabelHiConv.TabIndex = 3
        Me.LabelHiConv.Text = "変換値"
        Me.LabelHiConv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextHi
        '
        Me.TextHi.Location = New System.Drawing.Point(99, 22)
        Me.TextHi.Name = "TextHi"
        Me.TextHi.Size = New System.Drawing.Size(56, 19)
        Me.TextHi.TabIndex = 1
        '
        'LabelTitle2
        '
        Me.LabelTitle2.Location = New System.Drawing.Point(12, 28)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle2.TabIndex = 2
        Me.LabelTitle2.Text = "変換したデータは、新しい測定項目に保存されます。"
        Me.LabelTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTitle3
        '
        Me.LabelTitle3.Location = New System.Drawing.Point(12, 46)
        Me.LabelTitle3.Name = "LabelTitle3"
        Me.LabelTitle3.Size = New System.Drawing.Size(527, 14)
        Me.LabelTitle3.TabIndex = 3
        Me.LabelTitle3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DialogOverCorrect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 349)
        Me.Controls.Add(Me.GroupBox3)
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
        Me.Name = "DialogOverCorrect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OVERデータ修正"
        Me.PanelButton.ResumeLayout(False)
        Me.GroupMember.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelTitle1 As System.Windows.Forms.Label
    Private WithEvents LabelHi As System.Windows.Forms.Label
    Private WithEvents LabelHiConv As System.Windows.Forms.Label
    Private WithEvents LabelTitle2 As System.Windows.Forms.Label
    Private WithEvents LabelTitle3 As System.Windows.Forms.Label
    Private WithEvents ButtonExecute As System.Windows.Forms.Button
    Private WithEvents ButtonClose As System.Windows.Forms.Button
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    Private WithEvents ControlDateAndMember1 As Brilavel.SmartSiteViewer.ControlDateAndMember
    Private WithEvents GroupMember As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents TextHi As System.Windows.Forms.TextBox
    Private WithEvents TextHiConv As System.Windows.Forms.TextBox
    Private WithEvents LabelMigi1 As System.Windows.Forms.Label
    Private WithEvents LabelMigi2 As System.Windows.Forms.Label
    Private WithEvents TextLoConv As System.Windows.Forms.TextBox
    Private WithEvents LabelLo As System.Windows.Forms.Label
    Private WithEvents LabelLoConv As System.Windows.Forms.Label
    Private WithEvents TextLo As System.Windows.Forms.TextBox
    Private WithEvents LabelUnit1 As System.Windows.Forms.Label
    Private WithEvents LabelUnit2 As System.Windows.Forms.Label

End Class
