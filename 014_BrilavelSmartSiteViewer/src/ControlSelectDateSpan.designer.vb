<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlSelectDateSpan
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Date2 = New System.Windows.Forms.DateTimePicker
        Me.Date1 = New System.Windows.Forms.DateTimePicker
        Me.LabelTo = New System.Windows.Forms.Label
        Me.LabelSpan = New System.Windows.Forms.Label
        Me.LabelFile = New System.Windows.Forms.Label
        Me.LabelFileSpan = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(414, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 32)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "全区間を選択"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Date2
        '
        Me.Date2.Location = New System.Drawing.Point(281, 9)
        Me.Date2.Name = "Date2"
        Me.Date2.Size = New System.Drawing.Size(122, 19)
        Me.Date2.TabIndex = 10
        '
        'Date1
        '
        Me.Date1.Location = New System.Drawing.Point(123, 9)
        Me.Date1.Name = "Date1"
        Me.Date1.Size = New System.Drawing.Size(122, 19)
        Me.Date1.TabIndex = 8
        '
        'LabelTo
        '
        Me.LabelTo.Location = New System.Drawing.Point(248, 10)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(32, 16)
        Me.LabelTo.TabIndex = 9
        Me.LabelTo.Text = "～"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSpan
        '
        Me.LabelSpan.Location = New System.Drawing.Point(0, 2)
        Me.LabelSpan.Name = "LabelSpan"
        Me.LabelSpan.Size = New System.Drawing.Size(107, 32)
        Me.LabelSpan.TabIndex = 7
        Me.LabelSpan.Text = "計算する期間"
        Me.LabelSpan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFile
        '
        Me.LabelFile.Location = New System.Drawing.Point(0, 37)
        Me.LabelFile.Name = "LabelFile"
        Me.LabelFile.Size = New System.Drawing.Size(247, 14)
        Me.LabelFile.TabIndex = 12
        Me.LabelFile.Text = "※ファイルに保存されている期間"
        Me.LabelFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFileSpan
        '
        Me.LabelFileSpan.Location = New System.Drawing.Point(262, 37)
        Me.LabelFileSpan.Name = "LabelFileSpan"
        Me.LabelFileSpan.Size = New System.Drawing.Size(229, 14)
        Me.LabelFileSpan.TabIndex = 13
        Me.LabelFileSpan.Text = "2000-12-22 ～ 2000-12-22"
        Me.LabelFileSpan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ControlSelectDateSpan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Date2)
        Me.Controls.Add(Me.Date1)
        Me.Controls.Add(Me.LabelTo)
        Me.Controls.Add(Me.LabelSpan)
        Me.Controls.Add(Me.LabelFile)
        Me.Controls.Add(Me.LabelFileSpan)
        Me.Name = "ControlSelectDateSpan"
        Me.Size = New System.Drawing.Size(507, 52)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents Date2 As System.Windows.Forms.DateTimePicker
    Private WithEvents Date1 As System.Windows.Forms.DateTimePicker
    Private WithEvents LabelTo As System.Windows.Forms.Label
    Private WithEvents LabelSpan As System.Windows.Forms.Label
    Private WithEvents LabelFile As System.Windows.Forms.Label
    Private WithEvents LabelFileSpan As System.Windows.Forms.Label

End Class
