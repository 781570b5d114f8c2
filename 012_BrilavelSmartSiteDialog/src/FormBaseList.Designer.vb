<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBaseList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ColumnCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColumnDispCH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnModel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnSerialNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnMemberID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnModelComment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnHardwareCH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnComment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnAttribute = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LabelNote = New System.Windows.Forms.Label
        Me.LabelSelctCount = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItemSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSelectAllSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectAllClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSelectInst = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectInteg = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectMax = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectMin = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectAve = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSelectLogic = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlign = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignModel = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignMemberID = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignModuleComment = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignAttribute = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignBarUp = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemAlignUp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignDown = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlignBarInit = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemAlignInit = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCondition = New System.Windows.Forms.GroupBox
        Me.GroupMemberID = New System.Windows.Forms.GroupBox
        Me.PanelMiddleID = New System.Windows.Forms.Panel
        Me.LabelMiddleID = New System.Windows.Forms.Label
        Me.LabelTo2 = New System.Windows.Forms.Label
        Me.ComboMidIDEnd = New System.Windows.Forms.ComboBox
        Me.ComboMidIDStart = New System.Windows.Forms.ComboBox
        Me.LabelTo1 = New System.Windows.Forms.Label
        Me.CmbComIDEnd = New System.Windows.Forms.ComboBox
        Me.CmbComIDStart = New System.Windows.Forms.ComboBox
        Me.SelectIdRadioButton = New System.Windows.Forms.RadioButton
        Me.AllIdRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupModel = New System.Windows.Forms.GroupBox
        Me.ComboModel = New System.Windows.Forms.ComboBox
        Me.GroupType = New System.Windows.Forms.GroupBox
        Me.LabelSelectItemNote1 = New System.Windows.Forms.Label
        Me.TextBoxKeyWord1 = New System.Windows.Forms.TextBox
        Me.GroupItem = New System.Windows.Forms.GroupBox
        Me.LabelSelectItemNote2 = New System.Windows.Forms.Label
        Me.TextBoxKeyWord2 = New System.Windows.Forms.TextBox
        Me.GroupSerialNo = New System.Windows.Forms.GroupBox
        Me.ComboSerialNo = New System.Windows.Forms.ComboBox
        Me.GroupAttribute = New System.Windows.Forms.GroupBox
        Me.ComboAttribute = New System.Windows.Forms.ComboBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemSelectAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemSelectAllSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectAllClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemSelectInst = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectInteg = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectMax = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectMin = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectAve = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectLogic = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupCondition.SuspendLayout()
        Me.GroupMemberID.SuspendLayout()
        Me.PanelMiddleID.SuspendLayout()
        Me.GroupModel.SuspendLayout()
        Me.GroupType.SuspendLayout()
        Me.GroupItem.SuspendLayout()
        Me.GroupSerialNo.SuspendLayout()
        Me.GroupAttribute.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnCheck, Me.ColumnDispCH, Me.ColumnModel, Me.ColumnSerialNo, Me.ColumnMemberID, Me.ColumnModelComment, Me.ColumnHardwareCH, Me.ColumnComment, Me.ColumnUnit, Me.ColumnAttribute, Me.ColumnStartDate})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 77)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(523, 357)
        Me.DataGridView1.TabIndex = 0
        '
        'ColumnCheck
        '
        Me.ColumnCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColumnCheck.HeaderText = ""
        Me.ColumnCheck.Name = "ColumnCheck"
        Me.ColumnCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColumnCheck.Width = 19
        '
        'ColumnDispCH
        '
        Me.ColumnDispCH.HeaderText = "項目"
        Me.ColumnDispCH.Name = "ColumnDispCH"
        Me.ColumnDispCH.ReadOnly = True
        Me.ColumnDispCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnDispCH.Visible = False
        Me.ColumnDispCH.Width = 35
        '
        'ColumnModel
        '
        Me.ColumnModel.HeaderText = "機種"
        Me.ColumnModel.Name = "ColumnModel"
        Me.ColumnModel.ReadOnly = True
        Me.ColumnModel.Visible = False
        Me.ColumnModel.Width = 54
        '
        'ColumnSerialNo
        '
        Me.ColumnSerialNo.HeaderText = "製造番号"
        Me.ColumnSerialNo.Name = "ColumnSerialNo"
        Me.ColumnSerialNo.ReadOnly = True
        Me.ColumnSerialNo.Visible = False
        Me.ColumnSerialNo.Width = 66
        '
        'ColumnMemberID
        '
        Me.ColumnMemberID.HeaderText = "メンバID"
        Me.ColumnMemberID.Name = "ColumnMemberID"
        Me.ColumnMemberID.ReadOnly = True
        Me.ColumnMemberID.Width = 80
        '
        'ColumnModelComment
        '
        Me.ColumnModelComment.HeaderText = "機種コメント"
        Me.ColumnModelComment.Name = "ColumnModelComment"
        Me.ColumnModelComment.ReadOnly = True
        Me.ColumnModelComment.Width = 190
        '
        'ColumnHardwareCH
        '
        Me.ColumnHardwareCH.HeaderText = "CH"
        Me.ColumnHardwareCH.Name = "ColumnHardwareCH"
        Me.ColumnHardwareCH.ReadOnly = True
        Me.ColumnHardwareCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnHardwareCH.Visible = False
        Me.ColumnHardwareCH.Width = 26
        '
        'ColumnComment
        '
        Me.ColumnComment.HeaderText = "測定項目"
        Me.ColumnComment.Name = "ColumnComment"
        Me.ColumnComment.ReadOnly = True
        Me.ColumnComment.Width = 130
        '
        'ColumnUnit
        '
        Me.ColumnUnit.HeaderText = "単位"
        Me.ColumnUnit.Name = "ColumnUnit"
        Me.ColumnUnit.ReadOnly = True
        Me.ColumnUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnUnit.Visible = False
        Me.ColumnUnit.Width = 36
        '
        'ColumnAttribute
        '
        Me.ColumnAttribute.HeaderText = "属性"
        Me.ColumnAttribute.Name = "ColumnAttribute"
        Me.ColumnAttribute.ReadOnly = True
        Me.ColumnAttribute.Width = 80
        '
        'ColumnStartDate
        '
        Me.ColumnStartDate.HeaderText = "記録開始日"
        Me.ColumnStartDate.Name = "ColumnStartDate"
        Me.ColumnStartDate.ReadOnly = True
        Me.ColumnStartDate.Visible = False
        '
        'LabelNote
        '
        Me.LabelNote.AutoSize = True
        Me.LabelNote.Location = New System.Drawing.Point(12, 33)
        Me.LabelNote.Name = "LabelNote"
        Me.LabelNote.Size = New System.Drawing.Size(137, 12)
        Me.LabelNote.TabIndex = 1
        Me.LabelNote.Text = "測定項目を選択してください"
        '
        'LabelSelctCount
        '
        Me.LabelSelctCount.AutoSize = True
        Me.LabelSelctCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSelctCount.Location = New System.Drawing.Point(12, 54)
        Me.LabelSelctCount.Name = "LabelSelctCount"
        Me.LabelSelctCount.Size = New System.Drawing.Size(96, 14)
        Me.LabelSelctCount.TabIndex = 2
        Me.LabelSelctCount.Text = "LabelSelectCount"
        Me.LabelSelctCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSelect, Me.MenuItemAlign})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(860, 24)
        Me.MenuStrip1.TabIndex = 3
        '
        'MenuItemSelect
        '
        Me.MenuItemSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSelectAdd, Me.MenuItemSelectClear, Me.ToolStripSeparator1, Me.MenuItemSelectAllSelect, Me.MenuItemSelectAllClear, Me.ToolStripSeparator3, Me.MenuItemSelectInst, Me.MenuItemSelectInteg, Me.MenuItemSelectMax, Me.MenuItemSelectMin, Me.MenuItemSelectAve, Me.MenuItemSelectLogic})
        Me.MenuItemSelect.Name = "MenuItemSelect"
        Me.MenuItemSelect.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemSelect.Size = New System.Drawing.Size(114, 20)
        Me.MenuItemSelect.Text = "測定項目の選択(&S)"
        '
        'MenuItemSelectAdd
        '
        Me.MenuItemSelectAdd.Name = "MenuItemSelectAdd"
        Me.MenuItemSelectAdd.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectAdd.Text = "選択範囲の項目にチェックを入れる"
        '
        'MenuItemSelectClear
        '
        Me.MenuItemSelectClear.Name = "MenuItemSelectClear"
        Me.MenuItemSelectClear.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectClear.Text = "選択項目のチェックを解除する"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'MenuItemSelectAllSelect
        '
        Me.MenuItemSelectAllSelect.Name = "MenuItemSelectAllSelect"
        Me.MenuItemSelectAllSelect.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectAllSelect.Text = "全項目にチェックを入れる"
        '
        'MenuItemSelectAllClear
        '
        Me.MenuItemSelectAllClear.Name = "MenuItemSelectAllClear"
        Me.MenuItemSelectAllClear.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectAllClear.Text = "全項目のチェックを解除する"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(230, 6)
        '
        'MenuItemSelectInst
        '
        Me.MenuItemSelectInst.Name = "MenuItemSelectInst"
        Me.MenuItemSelectInst.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectInst.Text = "瞬時値を全て選択"
        '
        'MenuItemSelectInteg
        '
        Me.MenuItemSelectInteg.Name = "MenuItemSelectInteg"
        Me.MenuItemSelectInteg.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectInteg.Text = "積算値を全て選択"
        '
        'MenuItemSelectMax
        '
        Me.MenuItemSelectMax.Name = "MenuItemSelectMax"
        Me.MenuItemSelectMax.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectMax.Text = "最大値を全て選択"
        '
        'MenuItemSelectMin
        '
        Me.MenuItemSelectMin.Name = "MenuItemSelectMin"
        Me.MenuItemSelectMin.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectMin.Text = "最小値を全て選択"
        '
        'MenuItemSelectAve
        '
        Me.MenuItemSelectAve.Name = "MenuItemSelectAve"
        Me.MenuItemSelectAve.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectAve.Text = "平均値を全て選択"
        '
        'MenuItemSelectLogic
        '
        Me.MenuItemSelectLogic.Name = "MenuItemSelectLogic"
        Me.MenuItemSelectLogic.Size = New System.Drawing.Size(233, 22)
        Me.MenuItemSelectLogic.Text = "論理値に全てチェックを入れる"
        '
        'MenuItemAlign
        '
        Me.MenuItemAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAlignModel, Me.MenuItemAlignSerial, Me.MenuItemAlignMemberID, Me.MenuItemAlignModuleComment, Me.MenuItemAlignItem, Me.MenuItemAlignAttribute, Me.MenuItemAlignBarUp, Me.MenuItemAlignUp, Me.MenuItemAlignDown, Me.MenuItemAlignBarInit, Me.MenuItemAlignInit})
        Me.MenuItemAlign.Name = "MenuItemAlign"
        Me.MenuItemAlign.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MenuItemAlign.Size = New System.Drawing.Size(115, 20)
        Me.MenuItemAlign.Text = "測定項目の整列(&A)"
        '
        'MenuItemAlignModel
        '
        Me.MenuItemAlignModel.Name = "MenuItemAlignModel"
        Me.MenuItemAlignModel.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignModel.Text = "機種で並び替える"
        Me.MenuItemAlignModel.Visible = False
        '
        'MenuItemAlignSerial
        '
        Me.MenuItemAlignSerial.Name = "MenuItemAlignSerial"
        Me.MenuItemAlignSerial.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignSerial.Text = "製造番号で並び替える"
        Me.MenuItemAlignSerial.Visible = False
        '
        'MenuItemAlignMemberID
        '
        Me.MenuItemAlignMemberID.Name = "MenuItemAlignMemberID"
        Me.MenuItemAlignMemberID.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignMemberID.Text = "メンバIDごとに整列"
        '
        'MenuItemAlignModuleComment
        '
        Me.MenuItemAlignModuleComment.Name = "MenuItemAlignModuleComment"
        Me.MenuItemAlignModuleComment.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignModuleComment.Text = "機種ごとに整列"
        '
        'MenuItemAlignItem
        '
        Me.MenuItemAlignItem.Name = "MenuItemAlignItem"
        Me.MenuItemAlignItem.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignItem.Text = "測定項目ごとに整列"
        '
        'MenuItemAlignAttribute
        '
        Me.MenuItemAlignAttribute.Name = "MenuItemAlignAttribute"
        Me.MenuItemAlignAttribute.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignAttribute.Text = "属性ごとに整列"
        '
        'MenuItemAlignBarUp
        '
        Me.MenuItemAlignBarUp.Name = "MenuItemAlignBarUp"
        Me.MenuItemAlignBarUp.Size = New System.Drawing.Size(200, 6)
        '
        'MenuItemAlignUp
        '
        Me.MenuItemAlignUp.Name = "MenuItemAlignUp"
        Me.MenuItemAlignUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.MenuItemAlignUp.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignUp.Text = "選択項目を上へ"
        '
        'MenuItemAlignDown
        '
        Me.MenuItemAlignDown.Name = "MenuItemAlignDown"
        Me.MenuItemAlignDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.MenuItemAlignDown.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignDown.Text = "選択項目を下へ"
        '
        'MenuItemAlignBarInit
        '
        Me.MenuItemAlignBarInit.Name = "MenuItemAlignBarInit"
        Me.MenuItemAlignBarInit.Size = New System.Drawing.Size(200, 6)
        Me.MenuItemAlignBarInit.Visible = False
        '
        'MenuItemAlignInit
        '
        Me.MenuItemAlignInit.Name = "MenuItemAlignInit"
        Me.MenuItemAlignInit.Size = New System.Drawing.Size(203, 22)
        Me.MenuItemAlignInit.Text = "初期化"
        Me.MenuItemAlignInit.Visible = False
        '
        'GroupCondition
        '
        Me.GroupCondition.Controls.Add(Me.GroupMemberID)
        Me.GroupCondition.Controls.Add(Me.GroupModel)
        Me.GroupCondition.Controls.Add(Me.GroupType)
        Me.GroupCondition.Controls.Add(Me.GroupItem)
        Me.GroupCondition.Controls.Add(Me.GroupSerialNo)
        Me.GroupCondition.Controls.Add(Me.GroupAttribute)
        Me.GroupCondition.Location = New System.Drawing.Point(540, 71)
        Me.GroupCondition.Name = "GroupCondition"
        Me.GroupCondition.Size = New System.Drawing.Size(317, 363)
        Me.GroupCondition.TabIndex = 0
        Me.GroupCondition.TabStop = False
        Me.GroupCondition.Text = "表示する測定項目の絞り込み条件"
        '
        'GroupMemberID
        '
        Me.GroupMemberID.Controls.Add(Me.PanelMiddleID)
        Me.GroupMemberID.Controls.Add(Me.LabelTo1)
        Me.GroupMemberID.Controls.Add(Me.CmbComIDEnd)
        Me.GroupMemberID.Controls.Add(Me.CmbComIDStart)
        Me.GroupMemberID.Controls.Add(Me.SelectIdRadioButton)
        Me.GroupMemberID.Controls.Add(Me.AllIdRadioButton)
        Me.GroupMemberID.Location = New System.Drawing.Point(10, 23)
        Me.GroupMemberID.Name = "GroupMemberID"
        Me.GroupMemberID.Size = New System.Drawing.Size(299, 111)
        Me.GroupMemberID.TabIndex = 0
        Me.GroupMemberID.TabStop = False
        Me.GroupMemberID.Text = "メンバID (xx-yy-zz) による絞り込み"
        '
        'PanelMiddleID
        '
        Me.PanelMiddleID.Controls.Add(Me.LabelMiddleID)
        Me.PanelMiddleID.Controls.Add(Me.LabelTo2)
        Me.PanelMiddleID.Controls.Add(Me.ComboMidIDEnd)
        Me.PanelMiddleID.Controls.Add(Me.ComboMidIDStart)
        Me.PanelMiddleID.Enabled = False
        Me.PanelMiddleID.Location = New System.Drawing.Point(13, 74)
        Me.PanelMiddleID.Name = "PanelMiddleID"
        Me.PanelMiddleID.Size = New System.Drawing.Size(283, 28)
        Me.PanelMiddleID.TabIndex = 11
        '
        'LabelMiddleID
        '
        Me.LabelMiddleID.AutoSize = True
        Me.LabelMiddleID.Location = New System.Drawing.Point(9, 6)
        Me.LabelMiddleID.Name = "LabelMiddleID"
        Me.LabelMiddleID.Size = New System.Drawing.Size(119, 12)
        Me.LabelMiddleID.TabIndex = 10
        Me.LabelMiddleID.Text = "中間桁(yy)の数値範囲"
        '
        'LabelTo2
        '
        Me.LabelTo2.AutoSize = True
        Me.LabelTo2.Location = New System.Drawing.Point(209, 6)
        Me.LabelTo2.Name = "LabelTo2"
        Me.LabelTo2.Size = New System.Drawing.Size(17, 12)
        Me.LabelTo2.TabIndex = 7
        Me.LabelTo2.Text = "～"
        '
        'ComboMidIDEnd
        '
        Me.ComboMidIDEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMidIDEnd.FormattingEnabled = True
        Me.ComboMidIDEnd.Items.AddRange(New Object() {"32"})
        Me.ComboMidIDEnd.Location = New System.Drawing.Point(231, 3)
        Me.ComboMidIDEnd.Name = "ComboMidIDEnd"
        Me.ComboMidIDEnd.Size = New System.Drawing.Size(40, 20)
        Me.ComboMidIDEnd.TabIndex = 8
        '
        'ComboMidIDStart
        '
        Me.ComboMidIDStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMidIDStart.FormattingEnabled = True
        Me.ComboMidIDStart.Items.AddRange(New Object() {"1"})
        Me.ComboMidIDStart.Location = New System.Drawing.Point(164, 3)
        Me.ComboMidIDStart.Name = "ComboMidIDStart"
        Me.ComboMidIDStart.Size = New System.Drawing.Size(40, 20)
        Me.ComboMidIDStart.TabIndex = 6
        '
        'LabelTo1
        '
        Me.LabelTo1.AutoSize = True
        Me.LabelTo1.Location = New System.Drawing.Point(222, 55)
        Me.LabelTo1.Name = "LabelTo1"
        Me.LabelTo1.Size = New System.Drawing.Size(17, 12)
        Me.LabelTo1.TabIndex = 3
        Me.LabelTo1.Text = "～"
        '
        'CmbComIDEnd
        '
        Me.CmbComIDEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbComIDEnd.FormattingEnabled = True
        Me.CmbComIDEnd.Location = New System.Drawing.Point(244, 52)
        Me.CmbComIDEnd.Name = "CmbComIDEnd"
        Me.CmbComIDEnd.Size = New System.Drawing.Size(40, 20)
        Me.CmbComIDEnd.TabIndex = 4
        '
        'CmbComIDStart
        '
        Me.CmbComIDStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbComIDStart.FormattingEnabled = True
        Me.CmbComIDStart.Location = New System.Drawing.Point(177, 52)
        Me.CmbComIDStart.Name = "CmbComIDStart"
        Me.CmbComIDStart.Size = New System.Drawing.Size(40, 20)
        Me.CmbComIDStart.TabIndex = 2
        '
        'SelectIdRadioButton
        '
        Me.SelectIdRadioButton.AutoSize = True
        Me.SelectIdRadioButton.Location = New System.Drawing.Point(6, 53)
        Me.SelectIdRadioButton.Name = "SelectIdRadioButton"
        Me.SelectIdRadioButton.Size = New System.Drawing.Size(137, 16)
        Me.SelectIdRadioButton.TabIndex = 1
        Me.SelectIdRadioButton.TabStop = True
        Me.SelectIdRadioButton.Text = "先頭桁(xx)の数値範囲"
        Me.SelectIdRadioButton.UseVisualStyleBackColor = True
        '
        'AllIdRadioButton
        '
        Me.AllIdRadioButton.AutoSize = True
        Me.AllIdRadioButton.Location = New System.Drawing.Point(6, 20)
        Me.AllIdRadioButton.Name = "AllIdRadioButton"
        Me.AllIdRadioButton.Size = New System.Drawing.Size(68, 16)
        Me.AllIdRadioButton.TabIndex = 0
        Me.AllIdRadioButton.TabStop = True
        Me.AllIdRadioButton.Text = "全て表示"
        Me.AllIdRadioButton.UseVisualStyleBackColor = True
        '
        'GroupModel
        '
        Me.GroupModel.Controls.Add(Me.ComboModel)
        Me.GroupModel.Location = New System.Drawing.Point(10, 23)
        Me.GroupModel.Name = "GroupModel"
        Me.GroupModel.Size = New System.Drawing.Size(299, 57)
        Me.GroupModel.TabIndex = 13
        Me.GroupModel.TabStop = False
        Me.GroupModel.Text = "機種による絞り込み"
        Me.GroupModel.Visible = False
        '
        'ComboModel
        '
        Me.ComboModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboModel.FormattingEnabled = True
        Me.ComboModel.Location = New System.Drawing.Point(15, 22)
        Me.ComboModel.Name = "ComboModel"
        Me.ComboModel.Size = New System.Drawing.Size(269, 20)
        Me.ComboModel.TabIndex = 0
        '
        'GroupType
        '
        Me.GroupType.Controls.Add(Me.LabelSelectItemNote1)
        Me.GroupType.Controls.Add(Me.TextBoxKeyWord1)
        Me.GroupType.Location = New System.Drawing.Point(10, 144)
        Me.GroupType.Name = "GroupType"
        Me.GroupType.Size = New System.Drawing.Size(299, 70)
        Me.GroupType.TabIndex = 8
        Me.GroupType.TabStop = False
        Me.GroupType.Text = "機種コメントによる絞り込み"
        '
        'LabelSelectItemNote1
        '
        Me.LabelSelectItemNote1.AutoSize = True
        Me.LabelSelectItemNote1.Location = New System.Drawing.Point(13, 19)
        Me.LabelSelectItemNote1.Name = "LabelSelectItemNote1"
        Me.LabelSelectItemNote1.Size = New System.Drawing.Size(202, 12)
        Me.LabelSelectItemNote1.TabIndex = 8
        Me.LabelSelectItemNote1.Text = "下の文字が含まれる測定項目を表示する"
        '
        'TextBoxKeyWord1
        '
        Me.TextBoxKeyWord1.Location = New System.Drawing.Point(15, 38)
        Me.TextBoxKeyWord1.Name = "TextBoxKeyWord1"
        Me.TextBoxKeyWord1.Size = New System.Drawing.Size(269, 19)
        Me.TextBoxKeyWord1.TabIndex = 7
        '
        'GroupItem
        '
        Me.GroupItem.Controls.Add(Me.LabelSelectItemNote2)
        Me.GroupItem.Controls.Add(Me.TextBoxKeyWord2)
        Me.GroupItem.Location = New System.Drawing.Point(10, 220)
        Me.GroupItem.Name = "GroupItem"
        Me.GroupItem.Size = New System.Drawing.Size(299, 70)
        Me.GroupItem.TabIndex = 5
        Me.GroupItem.TabStop = False
        Me.GroupItem.Text = "測定項目による絞り込み"
        '
        'LabelSelectItemNote2
        '
        Me.LabelSelectItemNote2.AutoSize = True
        Me.LabelSelectItemNote2.Location = New System.Drawing.Point(13, 19)
        Me.LabelSelectItemNote2.Name = "LabelSelectItemNote2"
        Me.LabelSelectItemNote2.Size = New System.Drawing.Size(202, 12)
        Me.LabelSelectItemNote2.TabIndex = 1
        Me.LabelSelectItemNote2.Text = "下の文字が含まれる測定項目を表示する"
        '
        'TextBoxKeyWord2
        '
        Me.TextBoxKeyWord2.Location = New System.Drawing.Point(15, 38)
        Me.TextBoxKeyWord2.Name = "TextBoxKeyWord2"
        Me.TextBoxKeyWord2.Size = New System.Drawing.Size(269, 19)
        Me.TextBoxKeyWord2.TabIndex = 6
        '
        'GroupSerialNo
        '
        Me.GroupSerialNo.Controls.Add(Me.ComboSerialNo)
        Me.GroupSerialNo.Location = New System.Drawing.Point(10, 85)
        Me.GroupSerialNo.Name = "GroupSerialNo"
        Me.GroupSerialNo.Size = New System.Drawing.Size(299, 57)
        Me.GroupSerialNo.TabIndex = 14
        Me.GroupSerialNo.TabStop = False
        Me.GroupSerialNo.Text = "製造番号による絞り込み"
        Me.GroupSerialNo.Visible = False
        '
        'ComboSerialNo
        '
        Me.ComboSerialNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSerialNo.FormattingEnabled = True
        Me.ComboSerialNo.Location = New System.Drawing.Point(15, 22)
        Me.ComboSerialNo.Name = "ComboSerialNo"
        Me.ComboSerialNo.Size = New System.Drawing.Size(269, 20)
        Me.ComboSerialNo.TabIndex = 1
        '
        'GroupAttribute
        '
        Me.GroupAttribute.Controls.Add(Me.ComboAttribute)
        Me.GroupAttribute.Location = New System.Drawing.Point(10, 296)
        Me.GroupAttribute.Name = "GroupAttribute"
        Me.GroupAttribute.Size = New System.Drawing.Size(299, 57)
        Me.GroupAttribute.TabIndex = 7
        Me.GroupAttribute.TabStop = False
        Me.GroupAttribute.Text = "属性による絞り込み"
        '
        'ComboAttribute
        '
        Me.ComboAttribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAttribute.FormattingEnabled = True
        Me.ComboAttribute.Location = New System.Drawing.Point(15, 22)
        Me.ComboAttribute.Name = "ComboAttribute"
        Me.ComboAttribute.Size = New System.Drawing.Size(269, 20)
        Me.ComboAttribute.TabIndex = 8
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(458, 456)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(77, 22)
        Me.ButtonCancel.TabIndex = 12
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(363, 456)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(77, 22)
        Me.ButtonOK.TabIndex = 11
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSelectAdd, Me.ToolStripMenuItemSelectClear, Me.ToolStripSeparator4, Me.ToolStripMenuItemSelectAllSelect, Me.ToolStripMenuItemSelectAllClear, Me.ToolStripSeparator5, Me.ToolStripMenuItemSelectInst, Me.ToolStripMenuItemSelectInteg, Me.ToolStripMenuItemSelectMax, Me.ToolStripMenuItemSelectMin, Me.ToolStripMenuItemSelectAve, Me.ToolStripMenuItemSelectLogic})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(209, 236)
        '
        'ToolStripMenuItemSelectAdd
        '
        Me.ToolStripMenuItemSelectAdd.Name = "ToolStripMenuItemSelectAdd"
        Me.ToolStripMenuItemSelectAdd.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectAdd.Text = "選択範囲の追加選択"
        '
        'ToolStripMenuItemSelectClear
        '
        Me.ToolStripMenuItemSelectClear.Name = "ToolStripMenuItemSelectClear"
        Me.ToolStripMenuItemSelectClear.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectClear.Text = "選択範囲の選択解除"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(205, 6)
        '
        'ToolStripMenuItemSelectAllSelect
        '
        Me.ToolStripMenuItemSelectAllSelect.Name = "ToolStripMenuItemSelectAllSelect"
        Me.ToolStripMenuItemSelectAllSelect.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectAllSelect.Text = "全て選択"
        '
        'ToolStripMenuItemSelectAllClear
        '
        Me.ToolStripMenuItemSelectAllClear.Name = "ToolStripMenuItemSelectAllClear"
        Me.ToolStripMenuItemSelectAllClear.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectAllClear.Text = "全て選択解除"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(205, 6)
        '
        'ToolStripMenuItemSelectInst
        '
        Me.ToolStripMenuItemSelectInst.Name = "ToolStripMenuItemSelectInst"
        Me.ToolStripMenuItemSelectInst.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectInst.Text = "瞬時値を全て選択"
        '
        'ToolStripMenuItemSelectInteg
        '
        Me.ToolStripMenuItemSelectInteg.Name = "ToolStripMenuItemSelectInteg"
        Me.ToolStripMenuItemSelectInteg.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectInteg.Text = "積算値を全て選択"
        '
        'ToolStripMenuItemSelectMax
        '
        Me.ToolStripMenuItemSelectMax.Name = "ToolStripMenuItemSelectMax"
        Me.ToolStripMenuItemSelectMax.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectMax.Text = "最大値を全て選択"
        '
        'ToolStripMenuItemSelectMin
        '
        Me.ToolStripMenuItemSelectMin.Name = "ToolStripMenuItemSelectMin"
        Me.ToolStripMenuItemSelectMin.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectMin.Text = "最小値を全て選択"
        '
        'ToolStripMenuItemSelectAve
        '
        Me.ToolStripMenuItemSelectAve.Name = "ToolStripMenuItemSelectAve"
        Me.ToolStripMenuItemSelectAve.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectAve.Text = "平均値を全て選択"
        '
        'ToolStripMenuItemSelectLogic
        '
        Me.ToolStripMenuItemSelectLogic.Name = "ToolStripMenuItemSelectLogic"
        Me.ToolStripMenuItemSelectLogic.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItemSelectLogic.Text = "論理値に全てチェックを入れる"
        '
        'FormBaseList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 494)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupCondition)
        Me.Controls.Add(Me.LabelSelctCount)
        Me.Controls.Add(Me.LabelNote)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBaseList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "測定項目の選択"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupCondition.ResumeLayout(False)
        Me.GroupMemberID.ResumeLayout(False)
        Me.GroupMemberID.PerformLayout()
        Me.PanelMiddleID.ResumeLayout(False)
        Me.PanelMiddleID.PerformLayout()
        Me.GroupModel.ResumeLayout(False)
        Me.GroupType.ResumeLayout(False)
        Me.GroupType.PerformLayout()
        Me.GroupItem.ResumeLayout(False)
        Me.GroupItem.PerformLayout()
        Me.GroupSerialNo.ResumeLayout(False)
        Me.GroupAttribute.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Protected WithEvents MenuItemAlign As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignMemberID As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignModuleComment As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignAttribute As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignUp As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignDown As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents GroupCondition As System.Windows.Forms.GroupBox
    Protected WithEvents GroupMemberID As System.Windows.Forms.GroupBox
    Protected WithEvents SelectIdRadioButton As System.Windows.Forms.RadioButton
    Protected WithEvents AllIdRadioButton As System.Windows.Forms.RadioButton
    Protected WithEvents GroupAttribute As System.Windows.Forms.GroupBox
    Protected WithEvents ComboAttribute As System.Windows.Forms.ComboBox
    Protected WithEvents LabelTo1 As System.Windows.Forms.Label
    Protected WithEvents CmbComIDEnd As System.Windows.Forms.ComboBox
    Protected WithEvents CmbComIDStart As System.Windows.Forms.ComboBox
    Protected WithEvents GroupItem As System.Windows.Forms.GroupBox
    Protected WithEvents TextBoxKeyWord2 As System.Windows.Forms.TextBox
    Protected WithEvents LabelSelectItemNote2 As System.Windows.Forms.Label
    Protected WithEvents LabelNote As System.Windows.Forms.Label
    Protected WithEvents LabelSelctCount As System.Windows.Forms.Label
    Protected WithEvents LabelTo2 As System.Windows.Forms.Label
    Protected WithEvents ComboMidIDEnd As System.Windows.Forms.ComboBox
    Protected WithEvents ComboMidIDStart As System.Windows.Forms.ComboBox
    Protected WithEvents TextBoxKeyWord1 As System.Windows.Forms.TextBox
    Protected WithEvents LabelSelectItemNote1 As System.Windows.Forms.Label
    Protected WithEvents ButtonCancel As System.Windows.Forms.Button
    Protected WithEvents ButtonOK As System.Windows.Forms.Button
    Protected WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents GroupType As System.Windows.Forms.GroupBox
    Protected WithEvents LabelMiddleID As System.Windows.Forms.Label
    Protected WithEvents PanelMiddleID As System.Windows.Forms.Panel
    Protected WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Protected WithEvents ColumnCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Protected WithEvents ColumnDispCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnModel As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnSerialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnMemberID As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnModelComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnHardwareCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnAttribute As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents ColumnStartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected WithEvents MenuItemAlignModel As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignSerial As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemAlignBarUp As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents MenuItemAlignBarInit As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents MenuItemAlignInit As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents GroupModel As System.Windows.Forms.GroupBox
    Protected WithEvents ComboModel As System.Windows.Forms.ComboBox
    Protected WithEvents GroupSerialNo As System.Windows.Forms.GroupBox
    Protected WithEvents ComboSerialNo As System.Windows.Forms.ComboBox
    Protected WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents MenuItemSelect As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectAllSelect As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectAllClear As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectAdd As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectClear As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectInst As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectInteg As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectMax As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectMin As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MenuItemSelectAve As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents MenuItemSelectLogic As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectAllSelect As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectAllClear As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectAdd As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectClear As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectInst As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectInteg As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectMax As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectMin As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripMenuItemSelectAve As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents ToolStripMenuItemSelectLogic As System.Windows.Forms.ToolStripMenuItem
End Class
