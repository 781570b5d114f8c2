Imports System.Net.Mail
Imports Brilavel.SmartSite.Lib

''' <summary>
''' メール送信（System.Net.Mail の SMTP クライアントで送る）
''' </summary>
Public Class ClassMailSend

    ''' <summary>
    ''' Mail server settings, read on each send for the sender address, SMTP host, port and
    ''' credentials.
    ''' </summary>
    Private SettingCommon As ClassMailSettingCommon
    ''' <summary>
    ''' May be Nothing; SendMail then attaches every file instead of putting its text in the body.
    ''' </summary>
    Private SettingIndividual As ClassMailSettingIndividual
    ''' <summary>
    ''' Cleared at the start of each SendMail, so it holds only the last call's failure and is empty
    ''' after a success.
    ''' </summary>
    Private ErrMessage As String = String.Empty

    Public Sub New(ByVal common As ClassMailSettingCommon, ByVal individual As ClassMailSettingIndividual)
        SettingCommon = common
        SettingIndividual = individual
    End Sub

    ''' <summary>最後に失敗した送信のエラーメッセージ</summary>
    Public ReadOnly Property SSUMailGetErrMessage() As String
        Get
            Return ErrMessage
        End Get
    End Property

    ''' <summary>メールを送信します</summary>
    ''' <param name="list">送付先アドレス</param>
    ''' <param name="FileList">作成ファイル。個別設定の DataAppendFile が True なら添付し、False ならテキストとして本文の後に記述する</param>
    ''' <returns>送信できたらTrue</returns>
    Public Function SendMail(ByVal list As List(Of String), ByVal subject As String, ByVal body As String, _
                             Optional ByVal FileList As List(Of String) = Nothing) As Boolean
        ' Reset here so that a success leaves no message from an earlier call.
        ErrMessage = String.Empty
        Try
            Using msg As New MailMessage()
                msg.From = New MailAddress(SettingCommon.MailMsgFrom)
                For Each address As String In list
                    ' A malformed address throws here; like any other exception in this block, it
                    ' ends in the Catch below and the call returns False.
                    msg.To.Add(address)
                Next
                msg.Subject = subject
                If FileList IsNot Nothing Then
                    For Each FileName As String In FileList
                        If SettingIndividual Is Nothing OrElse SettingIndividual.DataAppendFile Then
                            msg.Attachments.Add(New Attachment(FileName))
                        Else
                            ' For example, a file a.csv holding x adds CrLf, a.csv, CrLf, x to the
                            ' body, read with the application's encoding.
                            body &= ControlChars.CrLf & IO.Path.GetFileName(FileName) & ControlChars.CrLf _
                                    & IO.File.ReadAllText(FileName, GetEncodingThisApp())
                        End If
                    Next
                End If
                ' Assigned after the loop because the loop may have appended file text to body.
                msg.Body = body

                Using client As New SmtpClient(SettingCommon.SmtpServer, SettingCommon.SmtpPortNo)
                    ' ユーザ名があればSMTP認証
                    If Not IsNullOrEmpty(SettingCommon.UserName) Then
                        client.Credentials = New Net.NetworkCredential(SettingCommon.UserName, SettingCommon.Password)
                    End If
                    Try
                        client.Send(msg)
                    Finally
                        ' The attachments hold their files open until disposed, and Mono's MailMessage.Dispose leaves them.
                        msg.Attachments.Dispose()
                    End Try
                End Using
            End Using
        Catch ex As Exception
            ' The outer message comes first, then the inner exception's message on a new line,
            ' when there is one.
            ErrMessage = ex.Message
            If ex.InnerException IsNot Nothing Then ErrMessage &= ControlChars.CrLf & ex.InnerException.Message
            Return False
        End Try
        ' Reached only when Send returned without throwing.
        Return True
    End Function

End Class
