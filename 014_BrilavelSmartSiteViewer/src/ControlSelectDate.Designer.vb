<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlSelectDate
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Comb_year = New System.Windows.Forms.ComboBox()
        Me.Comb_month = New System.Windows.Forms.ComboBox()
        Me.Comb_minute = New System.Windows.Forms.ComboBox()
        Me.Comb_hour = New System.Windows.Forms.ComboBox()
        Me.Comb_day = New System.Windows.Forms.ComboBox()
        Me.Lab_year = New System.Windows.Forms.Label()
        Me.Lab_hour = New System.Windows.Forms.Label()
        Me.Lab_minute = New System.Windows.Forms.Label()
        Me.Lab_day = New System.Windows.Forms.Label()
        Me.Lab_month = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Comb_year
        '
        Me.Comb_year.FormattingEnabled = True
        Me.Comb_year.Location = New System.Drawing.Point(5, 5)
        Me.Comb_year.MaxLength = 4
        Me.Comb_year.Name = "Comb_year"
        Me.Comb_year.Size = New System.Drawing.Size(68, 20)
        Me.Comb_year.TabIndex = 0
        '
        'Comb_month
        '
        Me.Comb_month.FormattingEnabled = True
        Me.Comb_month.Location = New System.Drawing.Point(102, 5)
        Me.Comb_month.MaxLength = 2
        Me.Comb_month.Name = "Comb_month"
        Me.Comb_month.Size = New System.Drawing.Size(51, 20)
        Me.Comb_month.TabIndex = 1
        '
        'Comb_minute
        '
        Me.Comb_minute.FormattingEnabled = True
        Me.Comb_minute.Location = New System.Drawing.Point(182, 36)
        Me.Comb_minute.MaxLength = 2
        Me.Comb_minute.Name = "Comb_minute"
        Me.Comb_minute.Size = New System.Drawing.Size(51, 20)
        Me.Comb_minute.TabIndex = 2
        '
        'Comb_hour
        '
        Me.Comb_hour.FormattingEnabled = True
        Me.Comb_hour.Location = New System.Drawing.Point(102, 36)
        Me.Comb_hour.MaxLength = 2
        Me.Comb_hour.Name = "Comb_hour"
        Me.Comb_hour.Size = New System.Drawing.Size(51, 20)
        Me.Comb_hour.TabIndex = 3
        '
        'Comb_day
        '
        Me.Comb_day.FormattingEnabled = True
        Me.Comb_day.Location = New System.Drawing.Point(182, 5)
        Me.Comb_day.MaxLength = 2
        Me.Comb_day.Name = "Comb_day"
        Me.Comb_day.Size = New System.Drawing.Size(51, 20)
        Me.Comb_day.TabIndex = 4
        '
        'Lab_year
        '
        Me.Lab_year.AutoSize = True
        Me.Lab_year.Location = New System.Drawing.Point(79, 13)
        Me.Lab_year.Name = "Lab_year"
        Me.Lab_year.Size = New System.Drawing.Size(0, 12)
        Me.Lab_year.TabIndex = 5
        '
        'Lab_hour
        '
        Me.Lab_hour.AutoSize = True
        Me.Lab_hour.Location = New System.Drawing.Point(159, 44)
        Me.Lab_hour.Name = "Lab_hour"
        Me.Lab_hour.Size = New System.Drawing.Size(0, 12)
        Me.Lab_hour.TabIndex = 6
        '
        'Lab_minute
        '
        Me.Lab_minute.AutoSize = True
        Me.Lab_minute.Location = New System.Drawing.Point(239, 44)
        Me.Lab_minute.Name = "Lab_minute"
        Me.Lab_minute.Size = New System.Drawing.Size(0, 12)
        Me.Lab_minute.TabIndex = 7
        '
        'Lab_day
        '
        Me.Lab_day.AutoSize = True
        Me.Lab_day.Location = New System.Drawing.Point(239, 13)
        Me.Lab_day.Name = "Lab_day"
        Me.Lab_day.Size = New System.Drawing.Size(0, 12)
        Me.Lab_day.TabIndex = 8
        '
        'Lab_month
        '
        Me.Lab_month.AutoSize = True
        Me.Lab_month.Location = New System.Drawing.Point(159, 13)
        Me.Lab_month.Name = "Lab_month"
        Me.Lab_month.Size = New System.Drawing.Size(0, 12)
        Me.Lab_month.TabIndex = 9
        '
        'ControlSelectDate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Lab_month)
        Me.Controls.Add(Me.Lab_day)
        Me.Controls.Add(Me.Lab_minute)
        Me.Controls.Add(Me.Lab_hour)
        Me.Controls.Add(Me.Lab_year)
        Me.Controls.Add(Me.Comb_day)
        Me.Controls.Add(Me.Comb_hour)
        Me.Controls.Add(Me.Comb_minute)
        Me.Controls.Add(Me.Comb_month)
        Me.Controls.Add(Me.Comb_year)
        Me.Name = "ControlSelectDate"
        Me.Size = New System.Drawing.Size(260, 64)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Comb_year As System.Windows.Forms.ComboBox
    Friend WithEvents Comb_month As System.Windows.Forms.ComboBox
    Friend WithEvents Comb_minute As System.Windows.Forms.ComboBox
    Friend WithEvents Comb_hour As System.Windows.Forms.ComboBox
    Friend WithEvents Comb_day As System.Windows.Forms.ComboBox
    Friend WithEvents Lab_year As System.Windows.Forms.Label
    Friend WithEvents Lab_hour As System.Windows.Forms.Label
    Friend WithEvents Lab_minute As System.Windows.Forms.Label
    Friend WithEvents Lab_day As System.Windows.Forms.Label
    Friend WithEvents Lab_month As System.Windows.Forms.Label

End Class
