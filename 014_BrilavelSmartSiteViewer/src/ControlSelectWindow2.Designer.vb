<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlSelectWindow2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlSelectWindow2))
        Me.ButtonTable = New System.Windows.Forms.Button
        Me.ButtonGraph = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ButtonTable
        '
        Me.ButtonTable.Image = CType(resources.GetObject("ButtonTable.Image"), System.Drawing.Image)
        Me.ButtonTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonTable.Location = New System.Drawing.Point(93, 3)
        Me.ButtonTable.Name = "ButtonTable"
        Me.ButtonTable.Size = New System.Drawing.Size(84, 24)
        Me.ButtonTable.TabIndex = 1
        Me.ButtonTable.Text = "表"
        Me.ButtonTable.UseVisualStyleBackColor = True
        '
        'ButtonGraph
        '
        Me.ButtonGraph.Image = CType(resources.GetObject("ButtonGraph.Image"), System.Drawing.Image)
        Me.ButtonGraph.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGraph.Location = New System.Drawing.Point(3, 3)
        Me.ButtonGraph.Name = "ButtonGraph"
        Me.ButtonGraph.Size = New System.Drawing.Size(84, 24)
        Me.ButtonGraph.TabIndex = 0
        Me.ButtonGraph.Text = "グラフ"
        Me.ButtonGraph.UseVisualStyleBackColor = True
        '
        'ControlSelectWindow2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.ButtonGraph)
        Me.Controls.Add(Me.ButtonTable)
        Me.Name = "ControlSelectWindow2"
        Me.Size = New System.Drawing.Size(181, 28)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonTable As System.Windows.Forms.Button
    Friend WithEvents ButtonGraph As System.Windows.Forms.Button

End Class
