<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlSelectWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlSelectWindow))
        Me.btnGraph = New System.Windows.Forms.Button
        Me.btnTable = New System.Windows.Forms.Button
        Me.btnAlarm = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnGraph
        '
        Me.btnGraph.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGraph.Image = CType(resources.GetObject("btnGraph.Image"), System.Drawing.Image)
        Me.btnGraph.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGraph.Location = New System.Drawing.Point(76, 3)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(70, 41)
        Me.btnGraph.TabIndex = 1
        Me.btnGraph.Text = "グラフ"
        Me.btnGraph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGraph.UseVisualStyleBackColor = True
        '
        'btnTable
        '
        Me.btnTable.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTable.Image = CType(resources.GetObject("btnTable.Image"), System.Drawing.Image)
        Me.btnTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTable.Location = New System.Drawing.Point(0, 3)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.Size = New System.Drawing.Size(70, 41)
        Me.btnTable.TabIndex = 2
        Me.btnTable.Text = "表"
        Me.btnTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTable.UseVisualStyleBackColor = True
        '
        'btnAlarm
        '
        Me.btnAlarm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAlarm.Image = CType(resources.GetObject("btnAlarm.Image"), System.Drawing.Image)
        Me.btnAlarm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlarm.Location = New System.Drawing.Point(152, 3)
        Me.btnAlarm.Name = "btnAlarm"
        Me.btnAlarm.Size = New System.Drawing.Size(70, 41)
        Me.btnAlarm.TabIndex = 3
        Me.btnAlarm.Text = "アラーム"
        Me.btnAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAlarm.UseVisualStyleBackColor = True
        '
        'ControlSelectWindow
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.btnAlarm)
        Me.Controls.Add(Me.btnTable)
        Me.Controls.Add(Me.btnGraph)
        Me.Name = "ControlSelectWindow"
        Me.Size = New System.Drawing.Size(225, 44)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents btnTable As System.Windows.Forms.Button
    Friend WithEvents btnAlarm As System.Windows.Forms.Button

End Class
