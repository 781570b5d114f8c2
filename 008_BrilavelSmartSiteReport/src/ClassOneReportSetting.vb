' Holds the serializable settings of one report entry: whether it runs, three template slots
' (daily, monthly, yearly), the output folder and file-name parts. ClassReport reads these entries
' from ClassReportSetting.ReportList and hands each enabled one to ClassMakeReport.
Option Strict On
Option Explicit On

<Serializable()> Public Class ClassOneReportSetting
    Public Enabled As Boolean    'Excel保存／印刷
    <Serializable()> Public Structure StructTemplete
        Public Enabled As Boolean
        Public FileName As String   'テンプレートファイル名
        Public SheetCount As Integer    '常に１
    End Structure
    Public Daily As StructTemplete
    Public Monthly As StructTemplete
    Public Yearly As StructTemplete

    Public SaveFolder As String '保存先ディレクトリ
    Public FileNameHeader As String '帳票ファイル名ヘッダ部
    Public FileNameFooter As String '帳票ファイル名フッタ部 帳票モードによる
    Public AutoCellWidth As Boolean '自動セル幅調整
    Public MacroEnabled As Boolean
    Public WriteDate As Date

    ' 2011/08/26 add start
    Public CSVOut As Boolean
    ' 2011/08/26 add end

    Public IsTopContainLastNotContain As Boolean

    ''' <summary>
    ''' Structure fields start at zero, so each template slot's SheetCount has to be set to 1 here.
    ''' </summary>
    Sub New()
        Daily.SheetCount = 1
        Monthly.SheetCount = 1
        Yearly.SheetCount = 1
    End Sub
End Class
