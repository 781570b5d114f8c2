Option Strict On
Option Explicit On

''' <summary>
''' 記録ファイルごとのレポート設定。ClassReport が ReportSettings\名前_MD5.xml に保存する。
''' </summary>
<Serializable()> Public Class ClassReportSetting
    Public RecFile As String                        '記録ファイル
    Public IsRunning As Boolean                     '自動作成中
    ''' <summary>
    ''' One entry per report tab of DialogReport. Empty until the dialog fills it, because the
    ''' XML reader adds the saved entries to this list.
    ''' </summary>
    Public ReportList As New List(Of ClassOneReportSetting)
    Public ObjectID As Long                         'メール設定のID (LibMail.IEventObject)
    Public MailSend As Boolean                      '自動作成したファイルをメール送信する
    Public fConstTime As Boolean                    'True:指定時刻に作成　False:定期間隔で作成
    Public Interval As Date = New Date(1, 1, 1, 1, 0, 0)  '定期間隔 (時分秒)
    Public TimeList As New List(Of Date)            '指定時刻
    Public IsReportDgt As Boolean                   '有効けた数で書き込む
    Public CSVOut As Boolean                        'CSVで出力する
End Class
