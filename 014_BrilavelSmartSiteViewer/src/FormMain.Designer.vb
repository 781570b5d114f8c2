Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSSVSelectWindow = New ToolStrip_SelectWindow
        Me.ToolStripLR5000Open = New ToolStrip_OriginalButton
        Me.ToolStripLR5000Select = New ToolStrip_OriginalButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLR5000Print = New ToolStrip_OriginalButton
        Me.ToolStripLR5000Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip_ViewRange1 = New ToolStrip_ViewRange
        Me.ToolStrip_OriginalButton1 = New ToolStrip_OriginalButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLR5000Info = New ToolStrip_OriginalButton
        Me.ToolStripLR5000Graph = New ToolStrip_OriginalButton
        Me.ToolStripSSVSelect = New ToolStrip_OriginalButton
        Me.ToolStripSSVSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSSVView = New ToolStrip_OriginalButton
        Me.ToolStripSSVViewSelect = New ToolStrip_SelectView
        Me.ToolStripSSVSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSSVGraph = New ToolStrip_OriginalPushButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileRecentOpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu2354FileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileBarSave = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileBarPrintGraph = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFilePrintGraph = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileBarReLoad = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFileReLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileBarExcelOut = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFileExcelOut = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileExcelAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileExcelAB = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileCsvAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFileCsvAB = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFile_Separator_Save = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFile_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalc = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcScaling = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcPower = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcBill = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcOperatingRatio = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcInteg = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcDewPoint = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcCHCalc = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCalcOverCorrect = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuReportFormatFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuReportAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuReportAutoOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuReportAutoMake = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuReportManual = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTool = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuToolOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Window = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_TileVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem_TileHorizontal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_ReportStatus = New System.Windows.Forms.ToolStripTextBox
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuHelp_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuHelp_Separator = New System.Windows.Forms.ToolStripSeparator
        Me.MenuHelp_VersionInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Label_Date = New System.Windows.Forms.Label
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLR5000SelectWindow = New ToolStrip_SelectWindow2
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7, Me.ToolStripSSVSelectWindow, Me.ToolStripLR5000Open, Me.ToolStripLR5000Select, Me.ToolStripSeparator1, Me.ToolStripLR5000Print, Me.ToolStripLR5000Separator1, Me.ToolStrip_ViewRange1, Me.ToolStrip_OriginalButton1, Me.ToolStripSeparator5, Me.ToolStripLR5000Info, Me.ToolStripLR5000Graph, Me.ToolStripSSVSelect, Me.ToolStripSSVSeparator1, Me.ToolStripSSVView, Me.ToolStripSSVViewSelect, Me.ToolStripSSVSeparator2, Me.ToolStripSSVGraph})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1284, 50)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStripSSVSelectWindow
        '
        Me.ToolStripSSVSelectWindow.Name = "ToolStripSSVSelectWindow"
        Me.ToolStripSSVSelectWindow.Size = New System.Drawing.Size(225, 47)
        Me.ToolStripSSVSelectWindow.Text = "ToolStrip_SelectWindow1"
        '
        'ToolStripLR5000Open
        '
        Me.ToolStripLR5000Open.Name = "ToolStripLR5000Open"
        Me.ToolStripLR5000Open.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripLR5000Open.Text = "開く"
        '
        'ToolStripLR5000Select
        '
        Me.ToolStripLR5000Select.Name = "ToolStripLR5000Select"
        Me.ToolStripLR5000Select.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripLR5000Select.Text = "表示項目選択"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStripLR5000Print
        '
        Me.ToolStripLR5000Print.Name = "ToolStripLR5000Print"
        Me.ToolStripLR5000Print.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripLR5000Print.Text = "印刷"
        '
        'ToolStripLR5000Separator1
        '
        Me.ToolStripLR5000Separator1.Name = "ToolStripLR5000Separator1"
        Me.ToolStripLR5000Separator1.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStrip_ViewRange1
        '
        Me.ToolStrip_ViewRange1.AutoSize = False
        Me.ToolStrip_ViewRange1.Margin = New System.Windows.Forms.Padding(10, 1, 10, 2)
        Me.ToolStrip_ViewRange1.Name = "ToolStrip_ViewRange1"
        Me.ToolStrip_ViewRange1.Size = New System.Drawing.Size(243, 47)
        Me.ToolStrip_ViewRange1.Text = "ToolStrip_ViewRange1"
        '
        'ToolStrip_OriginalButton1
        '
        Me.ToolStrip_OriginalButton1.Name = "ToolStrip_OriginalButton1"
        Me.ToolStrip_OriginalButton1.Size = New System.Drawing.Size(73, 47)
        Me.ToolStrip_OriginalButton1.Text = "データ更新"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStripLR5000Info
        '
        Me.ToolStripLR5000Info.Name = "ToolStripLR5000Info"
        Me.ToolStripLR5000Info.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripLR5000Info.Text = "統計情報項目設定"
        '
        'ToolStripLR5000Graph
        '
        Me.ToolStripLR5000Graph.Name = "ToolStripLR5000Graph"
        Me.ToolStripLR5000Graph.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripLR5000Graph.Text = "グラフ設定"
        '
        'ToolStripSSVSelect
        '
        Me.ToolStripSSVSelect.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripSSVSelect.Name = "ToolStripSSVSelect"
        Me.ToolStripSSVSelect.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripSSVSelect.Text = "項目選択"
        '
        'ToolStripSSVSeparator1
        '
        Me.ToolStripSSVSeparator1.Name = "ToolStripSSVSeparator1"
        Me.ToolStripSSVSeparator1.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStripSSVView
        '
        Me.ToolStripSSVView.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripSSVView.Name = "ToolStripSSVView"
        Me.ToolStripSSVView.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripSSVView.Text = "ビュー管理"
        '
        'ToolStripSSVViewSelect
        '
        Me.ToolStripSSVViewSelect.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.ToolStripSSVViewSelect.Name = "ToolStripSSVViewSelect"
        Me.ToolStripSSVViewSelect.Size = New System.Drawing.Size(149, 47)
        Me.ToolStripSSVViewSelect.Text = "ToolStrip_SelectView1"
        '
        'ToolStripSSVSeparator2
        '
        Me.ToolStripSSVSeparator2.Name = "ToolStripSSVSeparator2"
        Me.ToolStripSSVSeparator2.Size = New System.Drawing.Size(6, 50)
        '
        'ToolStripSSVGraph
        '
        Me.ToolStripSSVGraph.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSSVGraph.Checked = False
        Me.ToolStripSSVGraph.Name = "ToolStripSSVGraph"
        Me.ToolStripSSVGraph.Size = New System.Drawing.Size(73, 47)
        Me.ToolStripSSVGraph.Text = "グラフ設定"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(1038, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(246, 626)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuCalc, Me.MenuReport, Me.MenuTool, Me.ToolStripMenuItem_Window, Me.ToolStrip_ReportStatus, Me.MenuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1284, 26)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileOpen, Me.MenuFileRecentOpenFile, Me.Menu2354FileOpen, Me.MenuFileBarSave, Me.MenuFileSave, Me.MenuFileBarPrintGraph, Me.MenuFilePrintGraph, Me.MenuFileBarReLoad, Me.MenuFileReLoad, Me.MenuFileBarExcelOut, Me.MenuFileExcelOut, Me.MenuFileCSV, Me.MenuFile_Separator_Save, Me.MenuFile_Exit})
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(85, 22)
        Me.MenuFile.Text = "ファイル(&F)"
        '
        'MenuFileOpen
        '
        Me.MenuFileOpen.Name = "MenuFileOpen"
        Me.MenuFileOpen.ShortcutKeyDisplayString = "Ctrl+O"
        Me.MenuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuFileOpen.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileOpen.Tag = "1"
        Me.MenuFileOpen.Text = "記録ファイルを開く(O)..."
        '
        'MenuFileRecentOpenFile
        '
        Me.MenuFileRecentOpenFile.Name = "MenuFileRecentOpenFile"
        Me.MenuFileRecentOpenFile.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileRecentOpenFile.Tag = "1"
        Me.MenuFileRecentOpenFile.Text = "最近開いた記録ファイル"
        '
        'Menu2354FileOpen
        '
        Me.Menu2354FileOpen.Name = "Menu2354FileOpen"
        Me.Menu2354FileOpen.Size = New System.Drawing.Size(268, 22)
        Me.Menu2354FileOpen.Tag = ""
        Me.Menu2354FileOpen.Text = "2354の記録ファイルを開く..."
        '
        'MenuFileBarSave
        '
        Me.MenuFileBarSave.Name = "MenuFileBarSave"
        Me.MenuFileBarSave.Size = New System.Drawing.Size(265, 6)
        Me.MenuFileBarSave.Visible = False
        '
        'MenuFileSave
        '
        Me.MenuFileSave.Name = "MenuFileSave"
        Me.MenuFileSave.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileSave.Text = "名前を付けて記録ファイルを保存..."
        Me.MenuFileSave.Visible = False
        '
        'MenuFileBarPrintGraph
        '
        Me.MenuFileBarPrintGraph.Name = "MenuFileBarPrintGraph"
        Me.MenuFileBarPrintGraph.Size = New System.Drawing.Size(265, 6)
        Me.MenuFileBarPrintGraph.Tag = ""
        Me.MenuFileBarPrintGraph.Visible = False
        '
        'MenuFilePrintGraph
        '
        Me.MenuFilePrintGraph.Name = "MenuFilePrintGraph"
        Me.MenuFilePrintGraph.ShortcutKeyDisplayString = "Ctrl+P"
        Me.MenuFilePrintGraph.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuFilePrintGraph.Size = New System.Drawing.Size(268, 22)
        Me.MenuFilePrintGraph.Tag = "1"
        Me.MenuFilePrintGraph.Text = "グラフ印刷(P)..."
        Me.MenuFilePrintGraph.Visible = False
        '
        'MenuFileBarReLoad
        '
        Me.MenuFileBarReLoad.Name = "MenuFileBarReLoad"
        Me.MenuFileBarReLoad.Size = New System.Drawing.Size(265, 6)
        Me.MenuFileBarReLoad.Tag = "1"
        Me.MenuFileBarReLoad.Visible = False
        '
        'MenuFileReLoad
        '
        Me.MenuFileReLoad.Name = "MenuFileReLoad"
        Me.MenuFileReLoad.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MenuFileReLoad.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileReLoad.Text = "定期データ更新..."
        Me.MenuFileReLoad.Visible = False
        '
        'MenuFileBarExcelOut
        '
        Me.MenuFileBarExcelOut.Name = "MenuFileBarExcelOut"
        Me.MenuFileBarExcelOut.Size = New System.Drawing.Size(265, 6)
        Me.MenuFileBarExcelOut.Visible = False
        '
        'MenuFileExcelOut
        '
        Me.MenuFileExcelOut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileExcelAll, Me.MenuFileExcelAB})
        Me.MenuFileExcelOut.Name = "MenuFileExcelOut"
        Me.MenuFileExcelOut.ShortcutKeyDisplayString = ""
        Me.MenuFileExcelOut.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileExcelOut.Text = "Excelに貼り付け"
        Me.MenuFileExcelOut.Visible = False
        '
        'MenuFileExcelAll
        '
        Me.MenuFileExcelAll.Name = "MenuFileExcelAll"
        Me.MenuFileExcelAll.Size = New System.Drawing.Size(205, 22)
        Me.MenuFileExcelAll.Text = "全表示データを出力..."
        '
        'MenuFileExcelAB
        '
        Me.MenuFileExcelAB.Name = "MenuFileExcelAB"
        Me.MenuFileExcelAB.Size = New System.Drawing.Size(205, 22)
        Me.MenuFileExcelAB.Text = "A-Bカーソル間を出力..."
        '
        'MenuFileCSV
        '
        Me.MenuFileCSV.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileCsvAll, Me.MenuFileCsvAB})
        Me.MenuFileCSV.Name = "MenuFileCSV"
        Me.MenuFileCSV.ShortcutKeyDisplayString = ""
        Me.MenuFileCSV.Size = New System.Drawing.Size(268, 22)
        Me.MenuFileCSV.Text = "CSV出力"
        Me.MenuFileCSV.Visible = False
        '
        'MenuFileCsvAll
        '
        Me.MenuFileCsvAll.Name = "MenuFileCsvAll"
        Me.MenuFileCsvAll.Size = New System.Drawing.Size(205, 22)
        Me.MenuFileCsvAll.Text = "全表示データを出力..."
        '
        'MenuFileCsvAB
        '
        Me.MenuFileCsvAB.Name = "MenuFileCsvAB"
        Me.MenuFileCsvAB.Size = New System.Drawing.Size(205, 22)
        Me.MenuFileCsvAB.Text = "A-Bカーソル間を出力..."
        '
        'MenuFile_Separator_Save
        '
        Me.MenuFile_Separator_Save.Name = "MenuFile_Separator_Save"
        Me.MenuFile_Separator_Save.Size = New System.Drawing.Size(265, 6)
        Me.MenuFile_Separator_Save.Tag = "1"
        '
        'MenuFile_Exit
        '
        Me.MenuFile_Exit.Name = "MenuFile_Exit"
        Me.MenuFile_Exit.ShortcutKeyDisplayString = "Ctrl+X"
        Me.MenuFile_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MenuFile_Exit.Size = New System.Drawing.Size(268, 22)
        Me.MenuFile_Exit.Tag = "1"
        Me.MenuFile_Exit.Text = "終了"
        '
        'MenuCalc
        '
        Me.MenuCalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCalcScaling, Me.MenuCalcPower, Me.MenuCalcBill, Me.MenuCalcOperatingRatio, Me.MenuCalcInteg, Me.MenuCalcDewPoint, Me.MenuCalcCHCalc, Me.MenuCalcOverCorrect})
        Me.MenuCalc.Name = "MenuCalc"
        Me.MenuCalc.Size = New System.Drawing.Size(80, 22)
        Me.MenuCalc.Text = "データ加工"
        Me.MenuCalc.Visible = False
        '
        'MenuCalcScaling
        '
        Me.MenuCalcScaling.Name = "MenuCalcScaling"
        Me.MenuCalcScaling.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcScaling.Text = "スケーリング..."
        '
        'MenuCalcPower
        '
        Me.MenuCalcPower.Name = "MenuCalcPower"
        Me.MenuCalcPower.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcPower.Text = "電力演算..."
        '
        'MenuCalcBill
        '
        Me.MenuCalcBill.Name = "MenuCalcBill"
        Me.MenuCalcBill.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcBill.Text = "電気料金計算..."
        '
        'MenuCalcOperatingRatio
        '
        Me.MenuCalcOperatingRatio.Name = "MenuCalcOperatingRatio"
        Me.MenuCalcOperatingRatio.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcOperatingRatio.Text = "稼働率計算..."
        '
        'MenuCalcInteg
        '
        Me.MenuCalcInteg.Name = "MenuCalcInteg"
        Me.MenuCalcInteg.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcInteg.Text = "積算..."
        '
        'MenuCalcDewPoint
        '
        Me.MenuCalcDewPoint.Name = "MenuCalcDewPoint"
        Me.MenuCalcDewPoint.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcDewPoint.Text = "露点温度計算..."
        '
        'MenuCalcCHCalc
        '
        Me.MenuCalcCHCalc.Name = "MenuCalcCHCalc"
        Me.MenuCalcCHCalc.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcCHCalc.Text = "項目間演算..."
        '
        'MenuCalcOverCorrect
        '
        Me.MenuCalcOverCorrect.Name = "MenuCalcOverCorrect"
        Me.MenuCalcOverCorrect.Size = New System.Drawing.Size(180, 22)
        Me.MenuCalcOverCorrect.Text = "OVERデータ修正..."
        '
        'MenuReport
        '
        Me.MenuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuReportFormatFile, Me.ToolStripSeparator6, Me.MenuReportAuto, Me.MenuReportManual})
        Me.MenuReport.Name = "MenuReport"
        Me.MenuReport.Size = New System.Drawing.Size(86, 22)
        Me.MenuReport.Text = "レポート(&R)"
        Me.MenuReport.Visible = False
        '
        'MenuReportFormatFile
        '
        Me.MenuReportFormatFile.Name = "MenuReportFormatFile"
        Me.MenuReportFormatFile.Size = New System.Drawing.Size(292, 22)
        Me.MenuReportFormatFile.Text = "レポートフォーマットファイルの作成..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(289, 6)
        '
        'MenuReportAuto
        '
        Me.MenuReportAuto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuReportAutoOpen, Me.MenuReportAutoMake})
        Me.MenuReportAuto.Name = "MenuReportAuto"
        Me.MenuReportAuto.Size = New System.Drawing.Size(292, 22)
        Me.MenuReportAuto.Text = "自動レポート作成"
        '
        'MenuReportAutoOpen
        '
        Me.MenuReportAutoOpen.Name = "MenuReportAutoOpen"
        Me.MenuReportAutoOpen.Size = New System.Drawing.Size(256, 22)
        Me.MenuReportAutoOpen.Text = "自動レポート定期作成..."
        '
        'MenuReportAutoMake
        '
        Me.MenuReportAutoMake.Name = "MenuReportAutoMake"
        Me.MenuReportAutoMake.Size = New System.Drawing.Size(256, 22)
        Me.MenuReportAutoMake.Text = "今すぐ最新のレポートを作成する"
        '
        'MenuReportManual
        '
        Me.MenuReportManual.Name = "MenuReportManual"
        Me.MenuReportManual.Size = New System.Drawing.Size(292, 22)
        Me.MenuReportManual.Text = "手動レポート作成..."
        '
        'MenuTool
        '
        Me.MenuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolOption})
        Me.MenuTool.Name = "MenuTool"
        Me.MenuTool.Size = New System.Drawing.Size(74, 22)
        Me.MenuTool.Text = "ツール(&T)"
        Me.MenuTool.Visible = False
        '
        'MenuToolOption
        '
        Me.MenuToolOption.Name = "MenuToolOption"
        Me.MenuToolOption.Size = New System.Drawing.Size(148, 22)
        Me.MenuToolOption.Text = "オプション..."
        '
        'ToolStripMenuItem_Window
        '
        Me.ToolStripMenuItem_Window.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_TileVertical, Me.MenuItem_TileHorizontal})
        Me.ToolStripMenuItem_Window.Name = "ToolStripMenuItem_Window"
        Me.ToolStripMenuItem_Window.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem_Window.Text = "ウィンドウ"
        Me.ToolStripMenuItem_Window.Visible = False
        '
        'MenuItem_TileVertical
        '
        Me.MenuItem_TileVertical.Name = "MenuItem_TileVertical"
        Me.MenuItem_TileVertical.Size = New System.Drawing.Size(136, 22)
        Me.MenuItem_TileVertical.Text = "横に並べる"
        '
        'MenuItem_TileHorizontal
        '
        Me.MenuItem_TileHorizontal.Name = "MenuItem_TileHorizontal"
        Me.MenuItem_TileHorizontal.Size = New System.Drawing.Size(136, 22)
        Me.MenuItem_TileHorizontal.Text = "縦に並べる"
        '
        'ToolStrip_ReportStatus
        '
        Me.ToolStrip_ReportStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStrip_ReportStatus.AutoSize = False
        Me.ToolStrip_ReportStatus.BackColor = System.Drawing.Color.Blue
        Me.ToolStrip_ReportStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ToolStrip_ReportStatus.ForeColor = System.Drawing.Color.LightGray
        Me.ToolStrip_ReportStatus.Name = "ToolStrip_ReportStatus"
        Me.ToolStrip_ReportStatus.Size = New System.Drawing.Size(120, 20)
        Me.ToolStrip_ReportStatus.Text = "定期レポート作成中"
        Me.ToolStrip_ReportStatus.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStrip_ReportStatus.Visible = False
        '
        'MenuHelp
        '
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelp_Help, Me.MenuHelp_Separator, Me.MenuHelp_VersionInfo})
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Size = New System.Drawing.Size(75, 22)
        Me.MenuHelp.Text = "ヘルプ(&H)"
        '
        'MenuHelp_Help
        '
        Me.MenuHelp_Help.Name = "MenuHelp_Help"
        Me.MenuHelp_Help.Size = New System.Drawing.Size(172, 22)
        Me.MenuHelp_Help.Text = "ヘルプを開く"
        '
        'MenuHelp_Separator
        '
        Me.MenuHelp_Separator.Name = "MenuHelp_Separator"
        Me.MenuHelp_Separator.Size = New System.Drawing.Size(169, 6)
        '
        'MenuHelp_VersionInfo
        '
        Me.MenuHelp_VersionInfo.Name = "MenuHelp_VersionInfo"
        Me.MenuHelp_VersionInfo.Size = New System.Drawing.Size(172, 22)
        Me.MenuHelp_VersionInfo.Text = "バージョン情報..."
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label_Date
        '
        Me.Label_Date.AutoSize = True
        Me.Label_Date.Location = New System.Drawing.Point(354, 7)
        Me.Label_Date.Name = "Label_Date"
        Me.Label_Date.Size = New System.Drawing.Size(162, 12)
        Me.Label_Date.TabIndex = 3
        Me.Label_Date.Text = "複数日表示だとここに範囲が出る"
        Me.Label_Date.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLR5000SelectWindow})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 76)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(1038, 33)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLR5000SelectWindow
        '
        Me.ToolStripLR5000SelectWindow.Name = "ToolStripLR5000SelectWindow"
        Me.ToolStripLR5000SelectWindow.Size = New System.Drawing.Size(180, 30)
        Me.ToolStripLR5000SelectWindow.Text = "ToolStrip_SelectWindow21"
        '
        'FormMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 702)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label_Date)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Site Viewer"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
