''' <summary>
''' イベント通知原因の総称
''' </summary>
Public Interface IEventObject
    ''' <summary>
    ''' オブジェクトID
    ''' </summary>
    ReadOnly Property ObjectID() As Long
    ''' <summary>
    ''' オブジェクトIDを設定する
    ''' </summary>
    Sub SetAndSaveObjectID(ByVal id As Long)
    ''' <summary>
    ''' テキストファイルを送るオブジェクト？
    ''' </summary>
    ReadOnly Property IsTextFileSendObject() As Boolean
    ''' <summary>
    ''' 動作中か？
    ''' </summary>
    ReadOnly Property IsRunning() As Boolean
End Interface
