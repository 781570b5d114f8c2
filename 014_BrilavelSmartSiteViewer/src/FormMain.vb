' Declares the designer-side half of the main viewer form: the Dispose override, the menu items
' and tool strip buttons that raise events through WithEvents, and the private fields the rest of
' the class works with. Those fields hold the graph, table and alarm child windows, the member
' list, builder and data used to build graphs, the histogram base time and unit, a report object,
' a print document, a shared help object, and the state for timed automatic reloading. Dispose
' releases what the designer created together with the form.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Graph
Imports Brilavel.SmartSite.CommonForm
Imports Brilavel.SmartSite.ToolStripButton
Imports Brilavel.SmartSite.ToolStripStatusLabel

Imports ModuleSpan.EnumSpan
Imports ModuleView
Imports ModuleCalcPower
Imports ModulePrint
Imports Brilavel.SmartSite.Report

Imports Brilavel.SmartSite.GraphAxisInfo
Imports Brilavel.SmartSite.Dialog
Imports Brilavel.SmartSite.View
Imports ModuleSmpInfo.ModuleSmpInfoMain
Imports Brilavel.SmartSite.Lib
Imports Brilavel.LR5000.Lib
Imports System.Drawing.Printing

Imports ModuleGraphSetting
Imports ModuleReportFormatFile
Imports Brilavel.SmartSite.Common.ModuleFileCheck
Imports Brilavel.LR5000.Lib.ClassLrHelp
Imports Brilavel.SmartSite.Option
Imports Brilavel.SmartSite.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization, and only
        ' if a container exists; the base call runs in every case so the form's own controls and
        ' handle are freed too.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント設計ツールで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these items through Handles clauses, so turning any of them
    ''' into a plain field would silently detach those handlers.
    ''' </summary>
    Friend WithEvents MenuCalcScaling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcPower As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcBill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcOperatingRatio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcInteg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcDewPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcCHCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCalcOverCorrect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileBarSave As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These buttons use the custom ToolStrip_OriginalButton type, not the standard button, so any
    ''' code that creates or casts them must use that type.
    ''' </summary>
    Friend WithEvents ToolStripLR5000Open As ToolStrip_OriginalButton
    Friend WithEvents ToolStripLR5000Select As ToolStrip_OriginalButton
    Friend WithEvents ToolStripLR5000Print As ToolStrip_OriginalButton
    Friend WithEvents ToolStripLR5000Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLR5000Info As ToolStrip_OriginalButton
    Friend WithEvents ToolStripLR5000Graph As ToolStrip_OriginalButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLR5000SelectWindow As ToolStrip_SelectWindow2
    Friend WithEvents MenuTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuToolOption As System.Windows.Forms.ToolStripMenuItem

    '//----------------------------------------------------------------------------------
    '// Data
    Private Const Res_Dot3 As String = "..."

    ''' <summary>
    ''' Each field holds one reference per child window type, so at most one window of each kind is
    ''' reachable through these fields at a time.
    ''' </summary>
    Private FormGraph As FormGraph
    Private FormTable As FormTable
    Private FormAlarm As FormAlarm

    Private ToolWindowGraph As Brilavel.SmartSite.Graph.ControlGraphSetting

    Private DispMember As List(Of Brilavel.SmartSite.Data.ClassRecMember)
    Private Builder As Brilavel.SmartSite.Graph.AwGraphBuilder
    Private Graph As Brilavel.SmartSite.Data.ClassGraphData
    Private View As ClassView

    '//----------------------------------------------------------------------------------

    Private StandardDate As Date  'ヒストグラムだったときの基準時刻
    Private DispSpan As ModuleSpan.EnumSpan 'ヒストグラムの単位

    Private DispFrom As Boolean 'レコード表示色を黄色にするかのフラグ

    '//------------------------------------------------------------
    'SSWv関連
    Private SSWv As List(Of ClassControlSSSWv)

    '//----------------------------------------------------------------------------------
    '// Bit Data

    Private Const BIT0 As Integer = 1
    ''' <summary>
    ''' Each constant is a single bit, doubling from 1 up to &amp;H80 (128), so they combine with Or
    ''' and are tested with And; for example BIT1 Or BIT3 gives 10, and 10 And BIT3 gives 8, which
    ''' is nonzero, so bit 3 is set.
    ''' </summary>
    Private Const BIT1 As Integer = 2
    Private Const BIT2 As Integer = 4
    Private Const BIT3 As Integer = 8
    Private Const BIT4 As Integer = 16
    Private Const BIT5 As Integer = 32
    Private Const BIT6 As Integer = 64
    Private Const BIT7 As Integer = &H80

    Private ExcelReport As Brilavel.SmartSite.Report.ClassReport

    ''' <summary>
    ''' Declared WithEvents so print events such as PrintPage can be handled through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents printDoc As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Shared, so one help object belongs to the FormMain type and is seen by every instance rather
    ''' than one per form.
    ''' </summary>
    Private Shared LR5000Help As Brilavel.LR5000.Lib.LR5000Help

    '//----------------------------------------------------------------------------------
    '// Member

#Region "自動リロードに関する変数"

    ''' <summary>
    ''' Together with the three fields below, this holds the automatic reload state: the timer, the
    ''' time of the last operation, an interval count, and a flag for whether a reload has been
    ''' requested.
    ''' </summary>
    Private ReLoadTimer As Brilavel.SmartSite.Lib.ClassConstTimer2
    Private LastOperationDate As Date
    Private IntervalCount As Integer
    Private fRequestingReLoad As Boolean
#End Region

    'グラフ情報表示用フォーム
    Private GraphInfo As FormGraphInfo

    ''' <summary>
    ''' Held as a field, like GraphInfo, so the window's reference outlives the handler call that
    ''' opens it.
    ''' </summary>
    Private GraphSetting As FormGraphSetting2
End Class
