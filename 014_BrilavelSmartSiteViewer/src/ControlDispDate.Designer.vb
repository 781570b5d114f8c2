<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlDispDate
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
        Me.ComboSpan = New System.Windows.Forms.ComboBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.ComboFromTo = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'ComboSpan
        '
        Me.ComboSpan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSpan.FormattingEnabled = True
        Me.ComboSpan.Location = New System.Drawing.Point(191, 3)
        Me.ComboSpan.Name = "ComboSpan"
        Me.ComboSpan.Size = New System.Drawing.Size(89, 20)
        Me.ComboSpan.TabIndex = 16
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(3, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(119, 19)
        Me.DateTimePicker1.TabIndex = 14
        '
        'ComboFromTo
        '
        Me.ComboFromTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFromTo.FormattingEnabled = True
        Me.ComboFromTo.Location = New System.Drawing.Point(128, 3)
        Me.ComboFromTo.Name = "ComboFromTo"
        Me.ComboFromTo.Size = New System.Drawing.Size(57, 20)
        Me.ComboFromTo.TabIndex = 15
        '
        'ControlDispDate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.ComboSpan)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.ComboFromTo)
        Me.Name = "ControlDispDate"
        Me.Size = New System.Drawing.Size(286, 26)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboSpan As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboFromTo As System.Windows.Forms.ComboBox

End Class
