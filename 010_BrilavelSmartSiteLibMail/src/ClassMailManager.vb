Imports System.IO
Imports Brilavel.SmartSite.Lib

''' <summary>
''' メール設定の保存と、イベント通知オブジェクトごとのメール送信
''' 共通設定と個別設定（オブジェクトIDごと）を SettingPath\MailSetting.xml に保存する。
''' </summary>
Public Class ClassMailManager

    ''' <summary>オブジェクトごとのメール設定</summary>
    <Serializable()> Public Class ClassObjectMailSetting
        ''' <summary>IEventObject.ObjectID（1から）</summary>
        Public ObjectID As Long
        ''' <summary>
        ''' This stays Nothing until SaveSetting stores an individual setting for the object.
        ''' </summary>
        Public MailSettingIndividual As ClassMailSettingIndividual

        Public Function Clone() As ClassObjectMailSetting
            ' The copy is a deep copy made by serialization, so editing the clone leaves the
            ' stored list untouched.
            Return CType(CloneSerializableObject(Me), ClassObjectMailSetting)
        End Function
    End Class

    ''' <summary>保存ファイルの内容</summary>
    <Serializable()> Public Class ClassMailSetting
        ''' <summary>
        ''' The initializers give a fresh setting an empty list and a default common setting.
        ''' </summary>
        Public SettingCommon As New ClassMailSettingCommon
        Public ObjectList As New List(Of ClassObjectMailSetting)
    End Class

    ''' <summary>
    ''' The whole file is held in memory, and each SaveSetting writes all of it back.
    ''' </summary>
    Private Setting As ClassMailSetting

    Public Sub New()
        ' When the read yields Nothing or another type, TryCast gives Nothing and an empty setting
        ' is used instead.
        Setting = TryCast(ObjectDeserialize(SettingFileName, GetType(ClassMailSetting)), ClassMailSetting)
        If Setting Is Nothing Then Setting = New ClassMailSetting
    End Sub

    Private Shared ReadOnly Property SettingFileName() As String
        Get
            Return Path.Combine(SettingPath, "MailSetting.xml")
        End Get
    End Property

    ''' <summary>メール送信共通設定</summary>
    Public ReadOnly Property SettingCommon() As ClassMailSettingCommon
        Get
            Return Setting.SettingCommon
        End Get
    End Property

    ''' <summary>オブジェクトのメール設定を返します。なければNothing</summary>
    Public Function GetObjectSetting(ByVal obj As IEventObject) As ClassObjectMailSetting
        For Each s As ClassObjectMailSetting In Setting.ObjectList
            ' The first entry with a matching ObjectID wins.
            If s.ObjectID = obj.ObjectID Then Return s
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 共通設定とオブジェクトの個別設定を保存します。
    ''' 設定のないオブジェクトには新しいIDを振り、SetAndSaveObjectIDで知らせる。
    ''' </summary>
    Public Function SaveSetting(ByVal obj As IEventObject, ByVal common As ClassMailSettingCommon, ByVal individual As ClassMailSettingIndividual) As Boolean
        Dim s As ClassObjectMailSetting = GetObjectSetting(obj)
        If s Is Nothing Then
            s = New ClassObjectMailSetting
            ' The new ID is the highest existing ID plus one: with IDs 1, 4 and 2 it is 5, and
            ' with an empty list it is 1.
            For Each o As ClassObjectMailSetting In Setting.ObjectList
                If s.ObjectID < o.ObjectID Then s.ObjectID = o.ObjectID
            Next
            s.ObjectID += 1
            Setting.ObjectList.Add(s)
            ' The object is told its new ID so that later GetObjectSetting calls find this entry.
            obj.SetAndSaveObjectID(s.ObjectID)
        End If
        s.MailSettingIndividual = individual
        ' The common setting is replaced for every object, not only this one.
        Setting.SettingCommon = common
        ' The in-memory setting is already changed, even when writing the file returns False.
        Return ObjectSerialize(SettingFileName, Setting)
    End Function

    ''' <summary>
    ''' オブジェクトの個別設定で、作成ファイルをメール送信します。
    ''' </summary>
    ''' <returns>送信できたらTrue。設定がない時、送信しない設定の時もFalse</returns>
    Public Function Send(ByVal obj As IEventObject, ByVal FileList As List(Of String)) As Boolean
        Dim s As ClassObjectMailSetting = GetObjectSetting(obj)
        ' With no entry, or no individual part, nothing is sent.
        If s Is Nothing OrElse s.MailSettingIndividual Is Nothing Then Return False
        Dim individual As ClassMailSettingIndividual = s.MailSettingIndividual
        If Not individual.MailSend Then Return False

        ' 本文に記述できるのはテキストファイルだけ
        If Not obj.IsTextFileSendObject AndAlso Not individual.DataAppendFile Then
            ' Working on a clone means forcing the attachment never changes the stored or saved
            ' setting.
            individual = CType(CloneSerializableObject(individual), ClassMailSettingIndividual)
            individual.DataAppendFile = True
        End If

        Dim MailSend As New ClassMailSend(Setting.SettingCommon, individual)
        ' The body is stored as Base64 and decoded just before sending.
        If MailSend.SendMail(individual.MailMsgToList, individual.MailSubject, FromBase64(individual.txtbody), FileList) Then
            Return True
        End If
        ' On failure the mailer's own error message is logged with code 900.
        ClassLog.OutLog("SendMail: " & MailSend.SSUMailGetErrMessage, 900)
        Return False
    End Function

End Class
