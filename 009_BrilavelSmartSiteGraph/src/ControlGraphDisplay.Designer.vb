<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlGraphDisplay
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
    Me.CheckStatistics = New System.Windows.Forms.CheckBox()
    Me.CheckCursor = New System.Windows.Forms.CheckBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.CheckScrollBar = New System.Windows.Forms.CheckBox()
    Me.CheckAxisY = New System.Windows.Forms.CheckBox()
    Me.CheckAxisTime = New System.Windows.Forms.CheckBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'CheckStatistics
    '
    Me.CheckStatistics.AutoSize = True
    Me.CheckStatistics.Checked = True
    Me.CheckStatistics.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckStatistics.Location = New System.Drawing.Point(33, 57)
    Me.CheckStatistics.Name = "CheckStatistics"
    Me.CheckStatistics.Size = New System.Drawing.Size(72, 16)
    Me.CheckStatistics.TabIndex = 0
    Me.CheckStatistics.Text = "統計情報"
    Me.CheckStatistics.UseVisualStyleBackColor = True
    '
    'CheckCursor
    '
    Me.CheckCursor.AutoSize = True
    Me.CheckCursor.Checked = True
    Me.CheckCursor.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckCursor.Location = New System.Drawing.Point(33, 84)
    Me.CheckCursor.Name = "CheckCursor"
    Me.CheckCursor.Size = New System.Drawing.Size(82, 16)
    Me.CheckCursor.TabIndex = 1
    Me.CheckCursor.Text = "AB カーソル"
    Me.CheckCursor.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.Location = New System.Drawing.Point(23, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(196, 27)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "グラフ上に表示する項目にはチェックを入れてください"
    '
    'CheckScrollBar
    '
    Me.CheckScrollBar.AutoSize = True
    Me.CheckScrollBar.Checked = True
    Me.CheckScrollBar.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckScrollBar.Location = New System.Drawing.Point(33, 111)
    Me.CheckScrollBar.Name = "CheckScrollBar"
    Me.CheckScrollBar.Size = New System.Drawing.Size(159, 16)
    Me.CheckScrollBar.TabIndex = 3
    Me.CheckScrollBar.Text = "スクロールバー（Y軸,時間軸）"
    Me.CheckScrollBar.UseVisualStyleBackColor = True
    '
    'CheckAxisY
    '
    Me.CheckAxisY.AutoSize = True
    Me.CheckAxisY.Checked = True
    Me.CheckAxisY.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckAxisY.Location = New System.Drawing.Point(33, 139)
    Me.CheckAxisY.Name = "CheckAxisY"
    Me.CheckAxisY.Size = New System.Drawing.Size(43, 16)
    Me.CheckAxisY.TabIndex = 4
    Me.CheckAxisY.Text = "Y軸"
    Me.CheckAxisY.UseVisualStyleBackColor = True
    '
    'CheckAxisTime
    '
    Me.CheckAxisTime.AutoSize = True
    Me.CheckAxisTime.Checked = True
    Me.CheckAxisTime.CheckState = System.Windows.Forms.CheckState.Checked
    Me.CheckAxisTime.Location = New System.Drawing.Point(33, 166)
    Me.CheckAxisTime.Name = "CheckAxisTime"
    Me.CheckAxisTime.Size = New System.Drawing.Size(60, 16)
    Me.CheckAxisTime.TabIndex = 5
    Me.CheckAxisTime.Text = "時間軸"
    Me.CheckAxisTime.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.ForeColor = System.Drawing.Color.Blue
    Me.Label2.Location = New System.Drawing.Point(23, 215)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(124, 12)
    Me.Label2.TabIndex = 6
    Me.Label2.Text = "※自動スクロールについて"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.ForeColor = System.Drawing.Color.Blue
    Me.Label3.Location = New System.Drawing.Point(23, 237)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(153, 12)
    Me.Label3.TabIndex = 7
    Me.Label3.Text = "ON : スクロールバーの表示OFF"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.ForeColor = System.Drawing.Color.Blue
    Me.Label4.Location = New System.Drawing.Point(23, 260)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(153, 12)
    Me.Label4.TabIndex = 8
    Me.Label4.Text = "OFF : スクロールバーの表示ON"
    '
    'ControlGraphDisplay
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.CheckAxisTime)
    Me.Controls.Add(Me.CheckAxisY)
    Me.Controls.Add(Me.CheckScrollBar)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.CheckCursor)
    Me.Controls.Add(Me.CheckStatistics)
    Me.Name = "ControlGraphDisplay"
    Me.Size = New System.Drawing.Size(242, 546)
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub

Friend WithEvents CheckStatistics As System.Windows.Forms.CheckBox
Friend WithEvents CheckCursor As System.Windows.Forms.CheckBox
Friend WithEvents Label1 As System.Windows.Forms.Label
Friend WithEvents CheckScrollBar As System.Windows.Forms.CheckBox
Friend WithEvents CheckAxisY As System.Windows.Forms.CheckBox
Friend WithEvents CheckAxisTime As System.Windows.Forms.CheckBox
Friend WithEvents Label2 As System.Windows.Forms.Label
Friend WithEvents Label3 As System.Windows.Forms.Label
Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
