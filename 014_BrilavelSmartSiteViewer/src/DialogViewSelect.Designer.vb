<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogViewSelect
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
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.GroupAttribute = New System.Windows.Forms.GroupBox()
        Me.ControlDispDate = New Brilavel.SmartSiteViewer.ControlDispDate()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboView = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupAttribute.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(324, 142)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(77, 22)
        Me.ButtonCancel.TabIndex = 18
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOpen
        '
        Me.ButtonOpen.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOpen.Location = New System.Drawing.Point(229, 142)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(77, 22)
        Me.ButtonOpen.TabIndex = 17
        Me.ButtonOpen.Text = "開く"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'GroupAttribute
        '
        Me.GroupAttribute.Controls.Add(Me.ControlDispDate)
        Me.GroupAttribute.Controls.Add(Me.Label4)
        Me.GroupAttribute.Controls.Add(Me.Label2)
        Me.GroupAttribute.Controls.Add(Me.ComboView)
        Me.GroupAttribute.Location = New System.Drawing.Point(24, 28)
        Me.GroupAttribute.Name = "GroupAttribute"
        Me.GroupAttribute.Size = New System.Drawing.Size(377, 99)
        Me.GroupAttribute.TabIndex = 20
        Me.GroupAttribute.TabStop = False
        '
        'ControlDispDate
        '
        Me.ControlDispDate.Location = New System.Drawing.Point(92, 55)
        Me.ControlDispDate.Name = "ControlDispDate"
        Me.ControlDispDate.Size = New System.Drawing.Size(279, 29)
        Me.ControlDispDate.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 12)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "表示範囲："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "ビュー："
        '
        'ComboView
        '
        Me.ComboView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboView.FormattingEnabled = True
        Me.ComboView.Location = New System.Drawing.Point(95, 23)
        Me.ComboView.Name = "ComboView"
        Me.ComboView.Size = New System.Drawing.Size(247, 20)
        Me.ComboView.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ビューおよび表示範囲を選択してください"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.Button1.Location = New System.Drawing.Point(24, 142)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 22)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "<< 詳細選択画面へ"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DialogViewSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupAttribute)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogViewSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ビュー選択画面"
        Me.GroupAttribute.ResumeLayout(False)
        Me.GroupAttribute.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ButtonCancel As System.Windows.Forms.Button
    Private WithEvents ButtonOpen As System.Windows.Forms.Button
    Private WithEvents GroupAttribute As System.Windows.Forms.GroupBox
    Private WithEvents ComboView As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Button1 As System.Windows.Forms.Button


    Friend WithEvents ControlDispDate As Brilavel.SmartSiteViewer.ControlDispDate
End Class
