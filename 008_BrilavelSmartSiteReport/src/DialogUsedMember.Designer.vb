<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DialogUsedMember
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListMember = New System.Windows.Forms.ListView
        Me.ColumnID = New System.Windows.Forms.ColumnHeader
        Me.ColumnModuleComment = New System.Windows.Forms.ColumnHeader
        Me.ColumnComment = New System.Windows.Forms.ColumnHeader
        Me.ColumnAttribute = New System.Windows.Forms.ColumnHeader
        Me.ColumnUnit = New System.Windows.Forms.ColumnHeader
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListMember
        '
        Me.ListMember.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnID, Me.ColumnModuleComment, Me.ColumnComment, Me.ColumnAttribute, Me.ColumnUnit})
        Me.ListMember.FullRowSelect = True
        Me.ListMember.GridLines = True
        Me.ListMember.Location = New System.Drawing.Point(12, 12)
        Me.ListMember.Name = "ListMember"
        Me.ListMember.Size = New System.Drawing.Size(520, 300)
        Me.ListMember.TabIndex = 0
        Me.ListMember.UseCompatibleStateImageBehavior = False
        Me.ListMember.View = System.Windows.Forms.View.Details
        '
        'ColumnID
        '
        Me.ColumnID.Text = "ID"
        Me.ColumnID.Width = 80
        '
        'ColumnModuleComment
        '
        Me.ColumnModuleComment.Width = 130
        '
        'ColumnComment
        '
        Me.ColumnComment.Width = 150
        '
        'ColumnAttribute
        '
        Me.ColumnAttribute.Width = 70
        '
        'ColumnUnit
        '
        Me.ColumnUnit.Width = 60
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(442, 320)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 23)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'DialogUsedMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(544, 355)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ListMember)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogUsedMember"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListMember As System.Windows.Forms.ListView
    Friend WithEvents ColumnID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnModuleComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnAttribute As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
