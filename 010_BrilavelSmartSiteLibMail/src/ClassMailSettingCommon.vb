''' <summary>
''' メール送信共通設定（メールサーバ設定。全機能で共通）
''' </summary>
<Serializable()> Public Class ClassMailSettingCommon
    ''' <summary>SMTPサーバ名</summary>
    Public SmtpServer As String = String.Empty
    ''' <summary>差出人アドレス</summary>
    Public MailMsgFrom As String = String.Empty
    ''' <summary>サーバポートNo.</summary>
    Public SmtpPortNo As Integer = 25
    ''' <summary>SMTP認証のユーザ名（空ならSMTP認証なし）</summary>
    Public UserName As String = String.Empty
    ''' <summary>SMTP認証のパスワード</summary>
    Public Password As String = String.Empty

    ''' <summary>
    ''' CType throws InvalidCastException if the helper returns an object of another type; the
    ''' class's Serializable attribute lets it pass through a serialization-based copy helper.
    ''' </summary>
    Public Function Clone() As ClassMailSettingCommon
        Return CType(Brilavel.SmartSite.Lib.CloneSerializableObject(Me), ClassMailSettingCommon)
    End Function
End Class
