''' <summary>
''' メール送信個別設定（送信するオブジェクトごと）
''' </summary>
<Serializable()> Public Class ClassMailSettingIndividual
    ''' <summary>メール送信する</summary>
    Public MailSend As Boolean
    ''' <summary>件名</summary>
    Public MailSubject As String = String.Empty
    ''' <summary>送付先アドレス</summary>
    Public MailMsgToList As New List(Of String)
    ''' <summary>メール本文（ModuleString.ToBase64 で保存）</summary>
    Public txtbody As String = String.Empty
    ''' <summary>True:作成ファイルを添付する　False:作成ファイル（テキスト）を本文に記述する</summary>
    Public DataAppendFile As Boolean = True
End Class
