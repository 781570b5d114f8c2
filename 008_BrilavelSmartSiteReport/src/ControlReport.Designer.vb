<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlReport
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
        Me.CheckExec = New System.Windows.Forms.CheckBox()
        Me.PanelD = New System.Windows.Forms.Panel()
        Me.LabelSheetD = New System.Windows.Forms.Label()
        Me.ButtonD = New System.Windows.Forms.Button()
        Me.ComboD = New System.Windows.Forms.ComboBox()
        Me.TextD = New System.Windows.Forms.TextBox()
        Me.CheckD = New System.Windows.Forms.CheckBox()
        Me.CheckM = New System.Windows.Forms.CheckBox()
        Me.PanelM = New System.Windows.Forms.Panel()
        Me.LabelSheetM = New System.Windows.Forms.Label()
        Me.ButtonM = New System.Windows.Forms.Button()
        Me.ComboM = New System.Windows.Forms.ComboBox()
        Me.TextM = New System.Windows.Forms.TextBox()
        Me.LabelXlsFile1 = New System.Windows.Forms.Label()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.LabelFolder = New System.Windows.Forms.Label()
        Me.TextHeader = New System.Windows.Forms.TextBox()
        Me.ButtonFolder = New System.Windows.Forms.Button()
        Me.TextFolder = New System.Windows.Forms.TextBox()
        Me.CheckUseMacro = New System.Windows.Forms.CheckBox()
        Me.CheckCellAutoWidth = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelYAll = New System.Windows.Forms.Panel()
        Me.CheckY = New System.Windows.Forms.CheckBox()
        Me.PanelY = New System.Windows.Forms.Panel()
        Me.LabelSheetY = New System.Windows.Forms.Label()
        Me.ButtonY = New System.Windows.Forms.Button()
        Me.ComboY = New System.Windows.Forms.ComboBox()
        Me.TextY = New System.Windows.Forms.TextBox()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.LabelYear = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextFooter = New System.Windows.Forms.TextBox()
        Me.ButtonCheck = New System.Windows.Forms.Button()
        Me.PanelD.SuspendLayout()
        Me.PanelM.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelYAll.SuspendLayout()
        Me.PanelY.SuspendLayout()
        Me.PanelFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckExec
        '
        Me.CheckExec.AutoSize = True
        Me.CheckExec.Location = New System.Drawing.Point(19, 12)
        Me.CheckExec.Name = "CheckExec"
        Me.CheckExec.Size = New System.Drawing.Size(104, 16)
        Me.CheckExec.TabIndex = 0
        Me.CheckExec.Text = "レポート出力する"
        Me.CheckExec.UseVisualStyleBackColor = True
        '
        'PanelD
        '
        Me.PanelD.Controls.Add(Me.LabelSheetD)
        Me.PanelD.Controls.Add(Me.ButtonD)
        Me.PanelD.Controls.Add(Me.ComboD)
        Me.PanelD.Controls.Add(Me.TextD)
        Me.PanelD.Enabled = False
        Me.PanelD.Location = New System.Drawing.Point(9, 25)
        Me.PanelD.Name = "PanelD"
        Me.PanelD.Size = New System.Drawing.Size(521, 56)
        Me.PanelD.TabIndex = 33
        '
        'LabelSheetD
        '
        Me.LabelSheetD.Location = New System.Drawing.Point(151, 33)
        Me.LabelSheetD.Name = "LabelSheetD"
        Me.LabelSheetD.Size = New System.Drawing.Size(232, 12)
        Me.LabelSheetD.TabIndex = 41
        Me.LabelSheetD.Text = "使用するエクセルシートの枚数"
        Me.LabelSheetD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonD
        '
        Me.ButtonD.AutoSize = True
        Me.ButtonD.Location = New System.Drawing.Point(437, 3)
        Me.ButtonD.Name = "ButtonD"
        Me.ButtonD.Size = New System.Drawing.Size(57, 23)
        Me.ButtonD.TabIndex = 9
        Me.ButtonD.Text = "参照..."
        Me.ButtonD.UseVisualStyleBackColor = True
        '
        'ComboD
        '
        Me.ComboD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboD.FormattingEnabled = True
        Me.ComboD.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboD.Location = New System.Drawing.Point(389, 30)
        Me.ComboD.Name = "ComboD"
        Me.ComboD.Size = New System.Drawing.Size(42, 20)
        Me.ComboD.TabIndex = 7
        '
        'TextD
        '
        Me.TextD.AllowDrop = True
        Me.TextD.BackColor = System.Drawing.SystemColors.Window
        Me.TextD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextD.Location = New System.Drawing.Point(5, 5)
        Me.TextD.Name = "TextD"
        Me.TextD.ReadOnly = True
        Me.TextD.Size = New System.Drawing.Size(426, 19)
        Me.TextD.TabIndex = 3
        '
        'CheckD
        '
        Me.CheckD.AutoSize = True
        Me.CheckD.Location = New System.Drawing.Point(14, 8)
        Me.CheckD.Name = "CheckD"
        Me.CheckD.Size = New System.Drawing.Size(132, 16)
        Me.CheckD.TabIndex = 32
        Me.CheckD.Text = "日報フォーマットファイル"
        Me.CheckD.UseVisualStyleBackColor = True
        '
        'CheckM
        '
        Me.CheckM.AutoSize = True
        Me.CheckM.Location = New System.Drawing.Point(14, 92)
        Me.CheckM.Name = "CheckM"
        Me.CheckM.Size = New System.Drawing.Size(132, 16)
        Me.CheckM.TabIndex = 35
        Me.CheckM.Text = "月報フォーマットファイル"
        Me.CheckM.UseVisualStyleBackColor = True
        '
        'PanelM
        '
        Me.PanelM.Controls.Add(Me.LabelSheetM)
        Me.PanelM.Controls.Add(Me.ButtonM)
        Me.PanelM.Controls.Add(Me.ComboM)
        Me.PanelM.Controls.Add(Me.TextM)
        Me.PanelM.Enabled = False
        Me.PanelM.Location = New System.Drawing.Point(9, 109)
        Me.PanelM.Name = "PanelM"
        Me.PanelM.Size = New System.Drawing.Size(521, 56)
        Me.PanelM.TabIndex = 34
        '
        'LabelSheetM
        '
        Me.LabelSheetM.Location = New System.Drawing.Point(151, 33)
        Me.LabelSheetM.Name = "LabelSheetM"
        Me.LabelSheetM.Size = New System.Drawing.Size(232, 12)
        Me.LabelSheetM.TabIndex = 42
        Me.LabelSheetM.Text = "使用するエクセルシートの枚数"
        Me.LabelSheetM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonM
        '
        Me.ButtonM.AutoSize = True
        Me.ButtonM.Location = New System.Drawing.Point(437, 3)
        Me.ButtonM.Name = "ButtonM"
        Me.ButtonM.Size = New System.Drawing.Size(57, 23)
        Me.ButtonM.TabIndex = 29
        Me.ButtonM.Text = "参照..."
        Me.ButtonM.UseVisualStyleBackColor = True
        '
        'ComboM
        '
        Me.ComboM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboM.FormattingEnabled = True
        Me.ComboM.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboM.Location = New System.Drawing.Point(389, 30)
        Me.ComboM.Name = "ComboM"
        Me.ComboM.Size = New System.Drawing.Size(42, 20)
        Me.ComboM.TabIndex = 27
        '
        'TextM
        '
        Me.TextM.AllowDrop = True
        Me.TextM.BackColor = System.Drawing.SystemColors.Window
        Me.TextM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextM.Location = New System.Drawing.Point(5, 5)
        Me.TextM.Name = "TextM"
        Me.TextM.ReadOnly = True
        Me.TextM.Size = New System.Drawing.Size(426, 19)
        Me.TextM.TabIndex = 26
        '
        'LabelXlsFile1
        '
        Me.LabelXlsFile1.Location = New System.Drawing.Point(163, 54)
        Me.LabelXlsFile1.Name = "LabelXlsFile1"
        Me.LabelXlsFile1.Size = New System.Drawing.Size(57, 27)
        Me.LabelXlsFile1.TabIndex = 41
        Me.LabelXlsFile1.Text = "Y20xxMxx" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y20xx"
        Me.LabelXlsFile1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFileName
        '
        Me.LabelFileName.AutoSize = True
        Me.LabelFileName.Location = New System.Drawing.Point(3, 61)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(75, 12)
        Me.LabelFileName.TabIndex = 40
        Me.LabelFileName.Text = "保存ファイル名"
        '
        'LabelFolder
        '
        Me.LabelFolder.AutoSize = True
        Me.LabelFolder.Location = New System.Drawing.Point(3, 3)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(76, 12)
        Me.LabelFolder.TabIndex = 39
        Me.LabelFolder.Text = "保存先フォルダ"
        '
        'TextHeader
        '
        Me.TextHeader.AllowDrop = True
        Me.TextHeader.Location = New System.Drawing.Point(102, 58)
        Me.TextHeader.MaxLength = 100
        Me.TextHeader.Name = "TextHeader"
        Me.TextHeader.Size = New System.Drawing.Size(60, 19)
        Me.TextHeader.TabIndex = 38
        Me.TextHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonFolder
        '
        Me.ButtonFolder.AutoSize = True
        Me.ButtonFolder.Location = New System.Drawing.Point(437, 20)
        Me.ButtonFolder.Name = "ButtonFolder"
        Me.ButtonFolder.Size = New System.Drawing.Size(57, 23)
        Me.ButtonFolder.TabIndex = 37
        Me.ButtonFolder.Text = "参照..."
        Me.ButtonFolder.UseVisualStyleBackColor = True
        '
        'TextFolder
        '
        Me.TextFolder.AllowDrop = True
        Me.TextFolder.BackColor = System.Drawing.SystemColors.Window
        Me.TextFolder.Location = New System.Drawing.Point(5, 22)
        Me.TextFolder.Name = "TextFolder"
        Me.TextFolder.ReadOnly = True
        Me.TextFolder.Size = New System.Drawing.Size(426, 19)
        Me.TextFolder.TabIndex = 36
        '
        'CheckUseMacro
        '
        Me.CheckUseMacro.AutoSize = True
        Me.CheckUseMacro.Location = New System.Drawing.Point(188, 110)
        Me.CheckUseMacro.Name = "CheckUseMacro"
        Me.CheckUseMacro.Size = New System.Drawing.Size(261, 16)
        Me.CheckUseMacro.TabIndex = 42
        Me.CheckUseMacro.Text = "フォーマットファイルのマクロ [UserFunc] を実行する"
        Me.CheckUseMacro.UseVisualStyleBackColor = True
        '
        'CheckCellAutoWidth
        '
        Me.CheckCellAutoWidth.AutoSize = True
        Me.CheckCellAutoWidth.Location = New System.Drawing.Point(188, 88)
        Me.CheckCellAutoWidth.Name = "CheckCellAutoWidth"
        Me.CheckCellAutoWidth.Size = New System.Drawing.Size(132, 16)
        Me.CheckCellAutoWidth.TabIndex = 43
        Me.CheckCellAutoWidth.Text = "セル幅を自動調整する"
        Me.CheckCellAutoWidth.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PanelYAll)
        Me.Panel1.Controls.Add(Me.PanelFile)
        Me.Panel1.Controls.Add(Me.CheckM)
        Me.Panel1.Controls.Add(Me.CheckD)
        Me.Panel1.Controls.Add(Me.PanelM)
        Me.Panel1.Controls.Add(Me.PanelD)
        Me.Panel1.Location = New System.Drawing.Point(5, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 391)
        Me.Panel1.TabIndex = 44
        Me.Panel1.Visible = False
        '
        'PanelYAll
        '
        Me.PanelYAll.Controls.Add(Me.CheckY)
        Me.PanelYAll.Controls.Add(Me.PanelY)
        Me.PanelYAll.Location = New System.Drawing.Point(9, 171)
        Me.PanelYAll.Name = "PanelYAll"
        Me.PanelYAll.Size = New System.Drawing.Size(521, 80)
        Me.PanelYAll.TabIndex = 50
        '
        'CheckY
        '
        Me.CheckY.AutoSize = True
        Me.CheckY.Location = New System.Drawing.Point(5, 7)
        Me.CheckY.Name = "CheckY"
        Me.CheckY.Size = New System.Drawing.Size(132, 16)
        Me.CheckY.TabIndex = 49
        Me.CheckY.Text = "年報フォーマットファイル"
        Me.CheckY.UseVisualStyleBackColor = True
        '
        'PanelY
        '
        Me.PanelY.Controls.Add(Me.LabelSheetY)
        Me.PanelY.Controls.Add(Me.ButtonY)
        Me.PanelY.Controls.Add(Me.ComboY)
        Me.PanelY.Controls.Add(Me.TextY)
        Me.PanelY.Enabled = False
        Me.PanelY.Location = New System.Drawing.Point(0, 24)
        Me.PanelY.Name = "PanelY"
        Me.PanelY.Size = New System.Drawing.Size(521, 56)
        Me.PanelY.TabIndex = 48
        '
        'LabelSheetY
        '
        Me.LabelSheetY.Location = New System.Drawing.Point(151, 33)
        Me.LabelSheetY.Name = "LabelSheetY"
        Me.LabelSheetY.Size = New System.Drawing.Size(232, 12)
        Me.LabelSheetY.TabIndex = 42
        Me.LabelSheetY.Text = "使用するエクセルシートの枚数"
        Me.LabelSheetY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonY
        '
        Me.ButtonY.AutoSize = True
        Me.ButtonY.Location = New System.Drawing.Point(437, 3)
        Me.ButtonY.Name = "ButtonY"
        Me.ButtonY.Size = New System.Drawing.Size(57, 23)
        Me.ButtonY.TabIndex = 29
        Me.ButtonY.Text = "参照..."
        Me.ButtonY.UseVisualStyleBackColor = True
        '
        'ComboY
        '
        Me.ComboY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboY.FormattingEnabled = True
        Me.ComboY.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboY.Location = New System.Drawing.Point(389, 30)
        Me.ComboY.Name = "ComboY"
        Me.ComboY.Size = New System.Drawing.Size(42, 20)
        Me.ComboY.TabIndex = 27
        '
        'TextY
        '
        Me.TextY.AllowDrop = True
        Me.TextY.BackColor = System.Drawing.SystemColors.Window
        Me.TextY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextY.Location = New System.Drawing.Point(5, 5)
        Me.TextY.Name = "TextY"
        Me.TextY.ReadOnly = True
        Me.TextY.Size = New System.Drawing.Size(426, 19)
        Me.TextY.TabIndex = 26
        '
        'PanelFile
        '
        Me.PanelFile.Controls.Add(Me.LabelYear)
        Me.PanelFile.Controls.Add(Me.Label1)
        Me.PanelFile.Controls.Add(Me.TextFooter)
        Me.PanelFile.Controls.Add(Me.ButtonCheck)
        Me.PanelFile.Controls.Add(Me.CheckCellAutoWidth)
        Me.PanelFile.Controls.Add(Me.CheckUseMacro)
        Me.PanelFile.Controls.Add(Me.LabelXlsFile1)
        Me.PanelFile.Controls.Add(Me.LabelFileName)
        Me.PanelFile.Controls.Add(Me.TextHeader)
        Me.PanelFile.Controls.Add(Me.ButtonFolder)
        Me.PanelFile.Controls.Add(Me.TextFolder)
        Me.PanelFile.Controls.Add(Me.LabelFolder)
        Me.PanelFile.Location = New System.Drawing.Point(9, 257)
        Me.PanelFile.Name = "PanelFile"
        Me.PanelFile.Size = New System.Drawing.Size(521, 131)
        Me.PanelFile.TabIndex = 47
        '
        'LabelYear
        '
        Me.LabelYear.AutoSize = True
        Me.LabelYear.Location = New System.Drawing.Point(322, 57)
        Me.LabelYear.Name = "LabelYear"
        Me.LabelYear.Size = New System.Drawing.Size(192, 24)
        Me.LabelYear.TabIndex = 43
        Me.LabelYear.Text = "※日報・月報       □Y20xxMxx□.xls" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   年報(別ファイル) □Y20x" & _
    "x□.xls"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(284, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 12)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = ".xls"
        '
        'TextFooter
        '
        Me.TextFooter.AllowDrop = True
        Me.TextFooter.Location = New System.Drawing.Point(222, 58)
        Me.TextFooter.MaxLength = 100
        Me.TextFooter.Name = "TextFooter"
        Me.TextFooter.Size = New System.Drawing.Size(60, 19)
        Me.TextFooter.TabIndex = 45
        '
        'ButtonCheck
        '
        Me.ButtonCheck.AutoSize = True
        Me.ButtonCheck.Location = New System.Drawing.Point(5, 97)
        Me.ButtonCheck.Name = "ButtonCheck"
        Me.ButtonCheck.Size = New System.Drawing.Size(104, 23)
        Me.ButtonCheck.TabIndex = 44
        Me.ButtonCheck.Text = "出力項目確認"
        Me.ButtonCheck.UseVisualStyleBackColor = True
        '
        'ControlReport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckExec)
        Me.Name = "ControlReport"
        Me.Size = New System.Drawing.Size(541, 430)
        Me.PanelD.ResumeLayout(False)
        Me.PanelD.PerformLayout()
        Me.PanelM.ResumeLayout(False)
        Me.PanelM.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelYAll.ResumeLayout(False)
        Me.PanelYAll.PerformLayout()
        Me.PanelY.ResumeLayout(False)
        Me.PanelY.PerformLayout()
        Me.PanelFile.ResumeLayout(False)
        Me.PanelFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Private WithEvents CheckExec As System.Windows.Forms.CheckBox
    Private WithEvents PanelD As System.Windows.Forms.Panel
    Private WithEvents ButtonD As System.Windows.Forms.Button
    Private WithEvents ComboD As System.Windows.Forms.ComboBox
    Private WithEvents TextD As System.Windows.Forms.TextBox
    Private WithEvents CheckD As System.Windows.Forms.CheckBox
    Private WithEvents CheckM As System.Windows.Forms.CheckBox
    Private WithEvents PanelM As System.Windows.Forms.Panel
    Private WithEvents ButtonM As System.Windows.Forms.Button
    Private WithEvents ComboM As System.Windows.Forms.ComboBox
    Private WithEvents TextM As System.Windows.Forms.TextBox
    Private WithEvents LabelXlsFile1 As System.Windows.Forms.Label
    Private WithEvents LabelFileName As System.Windows.Forms.Label
    Private WithEvents LabelFolder As System.Windows.Forms.Label
    Private WithEvents TextHeader As System.Windows.Forms.TextBox
    Private WithEvents ButtonFolder As System.Windows.Forms.Button
    Private WithEvents TextFolder As System.Windows.Forms.TextBox
    Private WithEvents CheckUseMacro As System.Windows.Forms.CheckBox
    Private WithEvents CheckCellAutoWidth As System.Windows.Forms.CheckBox
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents LabelSheetD As System.Windows.Forms.Label
    Private WithEvents LabelSheetM As System.Windows.Forms.Label
    Private WithEvents ButtonCheck As System.Windows.Forms.Button
    Private WithEvents TextFooter As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelFile As System.Windows.Forms.Panel
    Friend WithEvents PanelYAll As System.Windows.Forms.Panel
    Private WithEvents CheckY As System.Windows.Forms.CheckBox
    Private WithEvents PanelY As System.Windows.Forms.Panel
    Private WithEvents LabelSheetY As System.Windows.Forms.Label
    Private WithEvents ButtonY As System.Windows.Forms.Button
    Private WithEvents ComboY As System.Windows.Forms.ComboBox
    Private WithEvents TextY As System.Windows.Forms.TextBox
    Friend WithEvents LabelYear As System.Windows.Forms.Label

End Class
