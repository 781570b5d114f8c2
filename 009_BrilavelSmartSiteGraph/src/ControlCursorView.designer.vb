<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlCursorView
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Lab_CursorB = New System.Windows.Forms.Label()
        Me.Lab_CursorA = New System.Windows.Forms.Label()
        Me.CurDateA = New System.Windows.Forms.Label()
        Me.CurDateB = New System.Windows.Forms.Label()
        Me.CursorDataView = New System.Windows.Forms.DataGridView()
        Me.CurDateA2 = New System.Windows.Forms.Label()
        Me.CurDateB2 = New System.Windows.Forms.Label()
        Me.CheckCursorKind = New System.Windows.Forms.CheckBox()
        CType(Me.CursorDataView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lab_CursorB
        '
        Me.Lab_CursorB.AutoSize = True
        Me.Lab_CursorB.Location = New System.Drawing.Point(240, 7)
        Me.Lab_CursorB.Name = "Lab_CursorB"
        Me.Lab_CursorB.Size = New System.Drawing.Size(0, 12)
        Me.Lab_CursorB.TabIndex = 13
        '
        'Lab_CursorA
        '
        Me.Lab_CursorA.AutoSize = True
        Me.Lab_CursorA.Location = New System.Drawing.Point(40, 7)
        Me.Lab_CursorA.Name = "Lab_CursorA"
        Me.Lab_CursorA.Size = New System.Drawing.Size(0, 12)
        Me.Lab_CursorA.TabIndex = 12
        '
        'CurDateA
        '
        Me.CurDateA.AutoSize = True
        Me.CurDateA.Location = New System.Drawing.Point(100, 7)
        Me.CurDateA.Name = "CurDateA"
        Me.CurDateA.Size = New System.Drawing.Size(51, 12)
        Me.CurDateA.TabIndex = 14
        Me.CurDateA.Text = "カーソルA"
        '
        'CurDateB
        '
        Me.CurDateB.AutoSize = True
        Me.CurDateB.Location = New System.Drawing.Point(300, 7)
        Me.CurDateB.Name = "CurDateB"
        Me.CurDateB.Size = New System.Drawing.Size(51, 12)
        Me.CurDateB.TabIndex = 15
        Me.CurDateB.Text = "カーソルB"
        '
        'CursorDataView
        '
        Me.CursorDataView.AllowUserToAddRows = False
        Me.CursorDataView.AllowUserToDeleteRows = False
        Me.CursorDataView.AllowUserToResizeColumns = False
        Me.CursorDataView.AllowUserToResizeRows = False
        Me.CursorDataView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CursorDataView.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CursorDataView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.CursorDataView.ColumnHeadersHeight = 20
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CursorDataView.DefaultCellStyle = DataGridViewCellStyle2
        Me.CursorDataView.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.CursorDataView.Location = New System.Drawing.Point(0, 34)
        Me.CursorDataView.MultiSelect = False
        Me.CursorDataView.Name = "CursorDataView"
        Me.CursorDataView.RowHeadersVisible = False
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.CursorDataView.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.CursorDataView.RowTemplate.Height = 19
        Me.CursorDataView.Size = New System.Drawing.Size(833, 165)
        Me.CursorDataView.TabIndex = 16
        '
        'CurDateA2
        '
        Me.CurDateA2.AutoSize = True
        Me.CurDateA2.Location = New System.Drawing.Point(170, 7)
        Me.CurDateA2.Name = "CurDateA2"
        Me.CurDateA2.Size = New System.Drawing.Size(0, 12)
        Me.CurDateA2.TabIndex = 17
        '
        'CurDateB2
        '
        Me.CurDateB2.AutoSize = True
        Me.CurDateB2.Location = New System.Drawing.Point(370, 7)
        Me.CurDateB2.Name = "CurDateB2"
        Me.CurDateB2.Size = New System.Drawing.Size(0, 12)
        Me.CurDateB2.TabIndex = 18
        '
        'CheckCursorKind
        '
        Me.CheckCursorKind.AutoSize = True
        Me.CheckCursorKind.Location = New System.Drawing.Point(457, 4)
        Me.CheckCursorKind.Name = "CheckCursorKind"
        Me.CheckCursorKind.Size = New System.Drawing.Size(152, 16)
        Me.CheckCursorKind.TabIndex = 20
        Me.CheckCursorKind.Text = "A･Bカーソル間を統計演算"
        Me.CheckCursorKind.UseVisualStyleBackColor = True
        '
        'ControlCursorView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.Controls.Add(Me.CursorDataView)
        Me.Controls.Add(Me.CurDateB)
        Me.Controls.Add(Me.CurDateA)
        Me.Controls.Add(Me.Lab_CursorB)
        Me.Controls.Add(Me.Lab_CursorA)
        Me.Controls.Add(Me.CurDateA2)
        Me.Controls.Add(Me.CurDateB2)
        Me.Controls.Add(Me.CheckCursorKind)
        Me.Name = "ControlCursorView"
        Me.Size = New System.Drawing.Size(836, 206)
        CType(Me.CursorDataView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lab_CursorB As System.Windows.Forms.Label
    Friend WithEvents Lab_CursorA As System.Windows.Forms.Label
    Friend WithEvents CurDateA As System.Windows.Forms.Label
    Friend WithEvents CurDateB As System.Windows.Forms.Label
    Friend WithEvents CursorDataView As System.Windows.Forms.DataGridView
    Friend WithEvents CurDateA2 As System.Windows.Forms.Label
    Friend WithEvents CurDateB2 As System.Windows.Forms.Label
    Friend WithEvents CheckCursorKind As System.Windows.Forms.CheckBox
End Class
