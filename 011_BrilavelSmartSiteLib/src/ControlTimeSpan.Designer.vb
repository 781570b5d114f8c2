<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlTimeSpan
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

    'メモ: 以降のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckUse = New System.Windows.Forms.CheckBox()
        Me.TimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.TimeTo = New System.Windows.Forms.DateTimePicker()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CheckUse
        '
        Me.CheckUse.AutoSize = True
        Me.CheckUse.Location = New System.Drawing.Point(3, 3)
        Me.CheckUse.Name = "CheckUse"
        Me.CheckUse.Size = New System.Drawing.Size(15, 14)
        Me.CheckUse.TabIndex = 0
        Me.CheckUse.UseVisualStyleBackColor = True
        '
        'TimeFrom
        '
        Me.TimeFrom.CustomFormat = "HH:mm"
        Me.TimeFrom.Enabled = False
        Me.TimeFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TimeFrom.Location = New System.Drawing.Point(24, 0)
        Me.TimeFrom.Name = "TimeFrom"
        Me.TimeFrom.ShowUpDown = True
        Me.TimeFrom.Size = New System.Drawing.Size(59, 19)
        Me.TimeFrom.TabIndex = 1
        '
        'TimeTo
        '
        Me.TimeTo.CustomFormat = "HH:mm"
        Me.TimeTo.Enabled = False
        Me.TimeTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TimeTo.Location = New System.Drawing.Point(110, 0)
        Me.TimeTo.Name = "TimeTo"
        Me.TimeTo.ShowUpDown = True
        Me.TimeTo.Size = New System.Drawing.Size(59, 19)
        Me.TimeTo.TabIndex = 2
        '
        'LabelTo
        '
        Me.LabelTo.Enabled = False
        Me.LabelTo.Location = New System.Drawing.Point(89, 1)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(15, 16)
        Me.LabelTo.TabIndex = 3
        Me.LabelTo.Text = "-"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ControlTimeSpan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelTo)
        Me.Controls.Add(Me.TimeTo)
        Me.Controls.Add(Me.TimeFrom)
        Me.Controls.Add(Me.CheckUse)
        Me.Name = "ControlTimeSpan"
        Me.Size = New System.Drawing.Size(173, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents CheckUse As System.Windows.Forms.CheckBox
    Private WithEvents TimeFrom As System.Windows.Forms.DateTimePicker
    Private WithEvents TimeTo As System.Windows.Forms.DateTimePicker
    Private WithEvents LabelTo As System.Windows.Forms.Label

End Class
