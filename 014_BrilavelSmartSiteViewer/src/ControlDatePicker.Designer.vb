<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlDatePicker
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlDatePicker))
        Me.btnBack1 = New System.Windows.Forms.Button
        Me.btnForward1 = New System.Windows.Forms.Button
        Me.btnForward2 = New System.Windows.Forms.Button
        Me.btnBack2 = New System.Windows.Forms.Button
        Me.cboEnd = New System.Windows.Forms.ComboBox
        Me.cboBegin = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.LabelDate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnBack1
        '
        Me.btnBack1.AutoSize = True
        Me.btnBack1.Image = CType(resources.GetObject("btnBack1.Image"), System.Drawing.Image)
        Me.btnBack1.Location = New System.Drawing.Point(24, 0)
        Me.btnBack1.Name = "btnBack1"
        Me.btnBack1.Size = New System.Drawing.Size(18, 22)
        Me.btnBack1.TabIndex = 5
        Me.btnBack1.UseVisualStyleBackColor = True
        '
        'btnForward1
        '
        Me.btnForward1.AutoSize = True
        Me.btnForward1.Image = CType(resources.GetObject("btnForward1.Image"), System.Drawing.Image)
        Me.btnForward1.Location = New System.Drawing.Point(200, 0)
        Me.btnForward1.Name = "btnForward1"
        Me.btnForward1.Size = New System.Drawing.Size(18, 22)
        Me.btnForward1.TabIndex = 4
        Me.btnForward1.UseVisualStyleBackColor = True
        '
        'btnForward2
        '
        Me.btnForward2.Location = New System.Drawing.Point(218, 0)
        Me.btnForward2.Name = "btnForward2"
        Me.btnForward2.Size = New System.Drawing.Size(25, 22)
        Me.btnForward2.TabIndex = 6
        Me.btnForward2.Text = ">>"
        Me.btnForward2.UseVisualStyleBackColor = True
        Me.btnForward2.Visible = False
        '
        'btnBack2
        '
        Me.btnBack2.Location = New System.Drawing.Point(0, 0)
        Me.btnBack2.Name = "btnBack2"
        Me.btnBack2.Size = New System.Drawing.Size(25, 22)
        Me.btnBack2.TabIndex = 7
        Me.btnBack2.Text = "<<"
        Me.btnBack2.UseVisualStyleBackColor = True
        Me.btnBack2.Visible = False
        '
        'cboEnd
        '
        Me.cboEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboEnd.FormattingEnabled = True
        Me.cboEnd.Location = New System.Drawing.Point(107, 25)
        Me.cboEnd.Name = "cboEnd"
        Me.cboEnd.Size = New System.Drawing.Size(89, 20)
        Me.cboEnd.TabIndex = 13
        Me.cboEnd.Visible = False
        '
        'cboBegin
        '
        Me.cboBegin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBegin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboBegin.FormattingEnabled = True
        Me.cboBegin.Location = New System.Drawing.Point(47, 25)
        Me.cboBegin.Name = "cboBegin"
        Me.cboBegin.Size = New System.Drawing.Size(54, 20)
        Me.cboBegin.TabIndex = 12
        Me.cboBegin.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(178, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(18, 22)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LabelDate
        '
        Me.LabelDate.BackColor = System.Drawing.SystemColors.Window
        Me.LabelDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDate.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelDate.Location = New System.Drawing.Point(47, 0)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Size = New System.Drawing.Size(131, 22)
        Me.LabelDate.TabIndex = 16
        Me.LabelDate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ControlDatePicker
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.LabelDate)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cboEnd)
        Me.Controls.Add(Me.cboBegin)
        Me.Controls.Add(Me.btnBack2)
        Me.Controls.Add(Me.btnForward2)
        Me.Controls.Add(Me.btnBack1)
        Me.Controls.Add(Me.btnForward1)
        Me.Name = "ControlDatePicker"
        Me.Size = New System.Drawing.Size(243, 48)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cboEnd As System.Windows.Forms.ComboBox
    Private WithEvents cboBegin As System.Windows.Forms.ComboBox
    Private WithEvents btnBack1 As System.Windows.Forms.Button
    Private WithEvents btnForward1 As System.Windows.Forms.Button
    Private WithEvents btnBack2 As System.Windows.Forms.Button
    Private WithEvents btnForward2 As System.Windows.Forms.Button
    Private WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LabelDate As System.Windows.Forms.Label

End Class
