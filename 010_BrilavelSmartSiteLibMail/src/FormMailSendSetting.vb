' A dialog that edits two mail setting objects: shared SMTP server settings and per-object send
' settings. The constructor keeps a clone of the common settings and the individual settings taken
' from a clone of the send object, or new defaults where an input is Nothing. Load copies them
' into the controls. OK validates the controls and writes them back through SaveSettingCommon,
' then SaveSettingIndividual. Cancel writes nothing, and callers read the results through the two
' getters. The Test button sends one mail using a temporary common object built from the controls.
Imports Brilavel.SmartSite.Lib

Public Class FormMailSendSetting

#Region " メンバー宣言 "

    ''' <summary>
    ''' Common settings edited by this dialog, filled by SaveSettingCommon when OK is pressed.
    ''' </summary>
    Private SSUMailSettingCommon As ClassMailSettingCommon
    ''' <summary>
    ''' Individual settings. The Test button also sends with this object, so unsaved edits to
    ''' subject or recipients are not used in a test mail.
    ''' </summary>
    Private SSUMailSettingIndividual As ClassMailSettingIndividual
    ''' <summary>
    ''' Optional event object. It only decides whether Panel2 is shown.
    ''' </summary>
    Private SSUMailObject As IEventObject

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' Each Nothing argument becomes a fresh default object, so the later code never has to check
    ''' these fields for Nothing.
    ''' </summary>
    Public Sub New(ByVal iobject As IEventObject, ByVal t As ClassMailSettingCommon, ByVal s As ClassMailManager.ClassObjectMailSetting)
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        ' 初期化を InitializeComponent() 呼び出しの後で追加します。
        InitResources()

        Dim sset As ClassMailSettingCommon
        Dim sobj As ClassMailManager.ClassObjectMailSetting

        If t Is Nothing Then
            sset = New ClassMailSettingCommon()
        Else
            ' The dialog edits the object returned by Clone rather than t itself, so callers must
            ' take the results from GetSettingCommon.
            sset = t.Clone
        End If

        If s Is Nothing Then
            sobj = New ClassMailManager.ClassObjectMailSetting()
        Else
            sobj = s.Clone
        End If
        SSUMailObject = iobject
        SSUMailSettingCommon = sset
        ' A send object without individual settings gets a new default one, because
        ' DispMailSetting reads its members without checking for Nothing.
        If sobj.MailSettingIndividual Is Nothing Then
            SSUMailSettingIndividual = New ClassMailSettingIndividual()
        Else
            SSUMailSettingIndividual = sobj.MailSettingIndividual
        End If

    End Sub

    Public Sub New()
        ' With every argument Nothing, the dialog starts from default settings and Panel2 is
        ' hidden.
        Me.New(Nothing, Nothing, Nothing)
    End Sub

#End Region

#Region " パブリックメソッド "

    ''' <summary>メール送信共通設定を返します</summary>
    ''' <returns>メール送信共通設定データ</returns>
    Public Function GetSettingCommon() As ClassMailSettingCommon
        ' After OK this returns the values saved from the controls. After Cancel it returns the
        ' values the dialog started with.
        Return SSUMailSettingCommon

    End Function

    ''' <summary>メール送信個別設定を返します</summary>
    ''' <returns>メール送信個別設定データ</returns>
    Public Function GetSettingIndividual() As ClassMailSettingIndividual
        Return SSUMailSettingIndividual

    End Function

#End Region

#Region " イベント "

    Private Sub FormMailSendSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DispMailSetting()

    End Sub

    Private Sub ButtonTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTest.Click
        Dim sendaddress As String
        Dim list As List(Of String)
        Dim ret As Boolean
        Dim SSUMailSend As ClassMailSend

        Dim InputMessage As String = String.Empty
        If Me.TextMailMsgto.Text <> "" Then
            InputMessage = Me.TextMailMsgto.Text
        End If
        sendaddress = InputBox(CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message1 & ControlChars.CrLf _
                               & CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message2, , InputMessage)
        ' Leaving the input box empty or cancelling it returns "", which aborts the test.
        If sendaddress = "" Then
            Exit Sub
        End If

        ' A throwaway object lets the test use the current server fields without changing
        ' SSUMailSettingCommon. On invalid input SaveSettingCommon has already shown its message.
        Dim SettingCommon As New ClassMailSettingCommon
        If SaveSettingCommon(SettingCommon) = False Then
            Exit Sub
        End If

        list = New List(Of String)
        list.Add(sendaddress)

        SSUMailSend = New ClassMailSend(SettingCommon, SSUMailSettingIndividual)
        ret = SSUMailSend.SendMail(list, CommonResource.My.Resources.Res_FormMailSendSetting.Res_TestMail, CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message3)
        If ret = True Then
            MsgBox(CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message4)
        Else
            ' Adds the sender's error text below the failure message.
            MsgBox(CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message5 & ControlChars.CrLf _
                    & ControlChars.CrLf & SSUMailSend.SSUMailGetErrMessage, MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' Common settings are saved first. If SaveSettingIndividual then fails,
        ' SSUMailSettingCommon already holds the new values while the dialog stays open.
        If SaveSettingCommon(Me.SSUMailSettingCommon) = False Then
            Exit Sub
        End If
        If SaveSettingIndividual() = False Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' メールサーバ設定のSMTP認証チェックボックス変更イベント
    ''' </summary>
    Private Sub CheckAuthSMTP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAuthSMTP.CheckedChanged
        ' The user name and password checks in SaveSettingCommon also depend on this same
        ' checkbox.
        Me.Panel1.Enabled = Me.CheckAuthSMTP.Checked

    End Sub

#End Region

#Region " プライベート関数 "

    Private Sub DispMailSetting()
        Dim mailCommon As ClassMailSettingCommon
        Dim mailIndividual As ClassMailSettingIndividual
        ' Panel2 is shown only when an event object exists and reports IsTextFileSendObject.
        If SSUMailObject Is Nothing Then
            Panel2.Visible = False
        Else
            Panel2.Visible = SSUMailObject.IsTextFileSendObject
        End If

        '共通設定
        mailCommon = SSUMailSettingCommon
        With mailCommon
            Me.TextSMTPServer.Text = .SmtpServer
            Me.TextMailMsgFrom.Text = .MailMsgFrom
            ' Setting a NumericUpDown value outside its Minimum and Maximum throws, so a stored
            ' port out of range falls back to 25.
            Try
                Me.NumPortNo.Value = .SmtpPortNo
            Catch ex As Exception
                Me.NumPortNo.Value = 25
            End Try
            Me.TextUserName.Text = .UserName
            Me.TextPassword.Text = .Password
            ' Authentication shows as on when either the user name or the password is non-empty.
            ' SaveSettingCommon clears both when it is off, so the state survives a save and
            ' reload.
            Me.CheckAuthSMTP.Checked = Not (ModuleString.IsNullOrEmpty(.UserName) _
                                         AndAlso ModuleString.IsNullOrEmpty(.Password))
        End With
        mailCommon = Nothing

        '個別設定
        mailIndividual = SSUMailSettingIndividual
        With mailIndividual
            Me.TextMailSubject.Text = .MailSubject
            ' Recipients are shown comma-separated. SaveSettingIndividual splits them again on
            ' commas or semicolons.
            Me.TextMailMsgto.Text = Join(.MailMsgToList.ToArray, ", ")
            ' The body is stored as Base64. It is decoded here and re-encoded on save.
            Me.Texttxtbody.Text = ModuleString.FromBase64(mailIndividual.txtbody)
            If (.DataAppendFile = True) Then
                Me.RBAttach.Checked = True
            Else
                Me.RBAddSubject.Checked = True
            End If
        End With
        mailIndividual = Nothing

    End Sub

    ''' <summary>
    ''' Checks subject, sender and recipients, then writes the individual settings. It returns False
    ''' after the first error, with the message shown and focus moved.
    ''' </summary>
    Private Function SaveSettingIndividual() As Boolean
        ' ctrls and msgs are parallel arrays, so msgs(i) is the "required" message for ctrls(i).
        Dim ctrls As TextBox() = {Me.TextMailSubject, Me.TextMailMsgFrom, Me.TextMailMsgto}
        Dim msgs As String() = {CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message6, CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message7, CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message8}
        Dim i As Integer
        Dim val As String
        Dim mailAddr As System.Net.Mail.MailAddress
        For i = 0 To ctrls.GetUpperBound(0)
            val = Trim(ctrls(i).Text)
            If val = "" Then
                MsgBox(msgs(i), MsgBoxStyle.Exclamation)
                ctrls(i).Focus()
                Return False
            Else
                ' Trimmed text is written back, so the saved values carry no outer spaces.
                ctrls(i).Text = val
            End If
        Next
        Try
            ' The sender is checked here, although its value is stored by SaveSettingCommon.
            ' MailAddress throws on a malformed address.
            mailAddr = New System.Net.Mail.MailAddress(Me.TextMailMsgFrom.Text)
        Catch ex As Exception
            MsgBox(CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message9)
            Return False
        End Try

        Dim mailList As String() = Split(Me.TextMailMsgto.Text.Replace(";", ","), ",")
        For i = 0 To mailList.GetUpperBound(0)
            mailList(i) = Trim(mailList(i))
            Try
                mailAddr = New System.Net.Mail.MailAddress(mailList(i))
            Catch ex As Exception
                MsgBox(CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message10 & ControlChars.CrLf & ControlChars.CrLf & mailList(i))
                Return False
            End Try
        Next
        With Me.SSUMailSettingIndividual
            ' Every successful save marks mail sending as enabled.
            .MailSend = True
            .MailSubject = Me.TextMailSubject.Text
            .MailMsgToList = New List(Of String)(mailList)
            .txtbody = ModuleString.ToBase64(Me.Texttxtbody.Text)
            .DataAppendFile = Me.RBAttach.Checked
        End With
        Return True

    End Function

    ''' <summary>
    ''' Writes server fields into the object passed in. Both OK (the stored object) and Test (a
    ''' temporary one) use it.
    ''' </summary>
    Private Function SaveSettingCommon(ByVal SettingCommon As ClassMailSettingCommon) As Boolean
        Dim ctrls As TextBox() = {Me.TextSMTPServer, Me.TextUserName, Me.TextPassword}
        Dim msgs As String() = {CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message11, CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message12, CommonResource.My.Resources.Res_FormMailSendSetting.Res_Message13}
        Dim i As Integer
        Dim val As String
        For i = 0 To ctrls.GetUpperBound(0)
            val = Trim(ctrls(i).Text)
            If val = "" Then
                MsgBox(msgs(i), MsgBoxStyle.Exclamation)
                ctrls(i).Focus()
                Return False
            Else
                ctrls(i).Text = val
            End If
            ' Without authentication the loop stops after the first control, so only the server
            ' name is required. User name and password become required only when authentication is
            ' checked.
            If Me.CheckAuthSMTP.Checked = False Then
                Exit For
            End If

        Next
        With SettingCommon
            .SmtpServer = Me.TextSMTPServer.Text
            ' The sender is only trimmed here. From OK it is validated afterwards by
            ' SaveSettingIndividual, but the Test path never validates it.
            .MailMsgFrom = Trim(Me.TextMailMsgFrom.Text)
            .SmtpPortNo = CInt(Me.NumPortNo.Value)
            If Me.CheckAuthSMTP.Checked = True Then
                .UserName = Me.TextUserName.Text
                .Password = Me.TextPassword.Text
            Else
                ' Credentials are cleared rather than kept, which is how DispMailSetting later
                ' derives the checkbox state.
                .UserName = ""
                .Password = ""
            End If
        End With
        Return True

    End Function

    ''' <summary>
    ''' Loads localized captions. Recipient and sender labels share the same resource text.
    ''' </summary>
    Private Sub InitResources()
        Me.GroupBox2.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_MailSendSetting
        Me.GroupBox1.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_MailServer

        Me.LabelMailMsgto.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_SendAddress
        Me.LabelMailSubject.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_Subject
        Me.Labeltxtbody.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_MailBody

        Me.Label3.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_SendFile
        Me.RBAttach.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_FileAttach
        Me.RBAddSubject.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_AddSubject
        Me.Label1.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_Note

        Me.LabelSMTPServer.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_MailServerName
        Me.LabelMailMsgFrom.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_SendAddress
        Me.LabelPortNo.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_PortNo
        Me.CheckAuthSMTP.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_AuthSMTP
        Me.LabelUserName.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_UserName
        Me.LabelPassword.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_Password
        Me.ButtonTest.Text = CommonResource.My.Resources.Res_FormMailSendSetting.Res_MailSendTest

    End Sub


#End Region


End Class
