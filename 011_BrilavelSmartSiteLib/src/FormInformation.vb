''' <summary>
''' Shows one shared, topmost outline/detail list window. The first ShowForm call builds the form
''' and places it at (20,20); later calls only append rows to the form already open. The shared
''' field is cleared when the form is disposed, so the next ShowForm builds a fresh window.
''' </summary>
Public Class FormInformation

#Region "MainteMember"
    Public Property WindowTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Title As String)
            Me.Text = Title
        End Set
    End Property
    Public Property MainTitle() As String
        Get
            Return Me.Label1.Text
        End Get
        Set(ByVal Title As String)
            Me.Label1.Text = Title
        End Set
    End Property
    Public Property OutlineTitle() As String
        Get
            Return Me.ColumnHeader1.Text
        End Get
        Set(ByVal Title As String)
            Me.ColumnHeader1.Text = Title
        End Set
    End Property
    Public Property DetailTitle() As String
        Get
            Return Me.ColumnHeader2.Text
        End Get
        Set(ByVal Title As String)
            Me.ColumnHeader2.Text = Title
        End Set
    End Property
#End Region

#Region "MainteInterface"
    Public Class ClassInfo
        Public Outline As String
        Public Detail As String
    End Class

    Private Shared Instance As FormInformation

    ''' <summary>
    ''' Wraps the single entry in a one-item list so both overloads share one path.
    ''' </summary>
    Public Shared Sub ShowForm(ByVal InfoList As ClassInfo, Optional ByVal MainTitle As String = Nothing)
        Dim List As New List(Of ClassInfo)
        List.Add(InfoList)
        FormInformation.ShowForm(List, MainTitle)
    End Sub
    Public Shared Sub ShowForm(ByVal InfoList As List(Of ClassInfo), Optional ByVal MainTitle As String = Nothing)
        ' Only the first call creates the form; while it is open, further entries are appended and
        ' MainTitle is ignored.
        If Instance Is Nothing Then
            Instance = New FormInformation(InfoList)
            With Instance
                ' Disposal clears the shared field whether the form was closed by CloseForm, by
                ' Button1 or by the user.
                AddHandler .Disposed, AddressOf Instance_Disposed
                .MainTitle = MainTitle
                .StartPosition = FormStartPosition.Manual
                .Location = New Point(20, 20)
                .TopMost = True
                .Show()
            End With
            ' Processes pending window messages so the new form can paint before the caller goes
            ' on with other work.
            Application.DoEvents()
        Else
            Instance.AddInfo(InfoList)
        End If
    End Sub
    Private Shared Sub Instance_Disposed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Detaches before clearing the field, because the next instance attaches its own handler.
        RemoveHandler Instance.Disposed, AddressOf Instance_Disposed
        Instance = Nothing
    End Sub
    Public Shared Function IsInstance() As Boolean
        Return Not (Instance Is Nothing)
    End Function
    Public Shared Sub CloseForm()
        If Instance IsNot Nothing Then
            Instance.Close()
        End If
    End Sub
#End Region

#Region "MainteNonPublic"
    ''' <summary>
    ''' AutoScaleMode is set before InitializeComponent so the designer layout is scaled by DPI, and
    ''' fonts are converted afterward, once the designer has assigned them.
    ''' </summary>
    Public Sub New(ByVal InfoList As List(Of ClassInfo))
        MyBase.New()

        'すべてのフォームにおいて必要なメソッドで、いずれも削除しないでください。
        'AutoScaleModeをFontに設定するとWindows7OSでフォントが13pxに反映されるので、Dpiと固定設定
        ModuleFormTool.AutoScaleModeSetting(Me)

        'この呼び出しは、Windowsフォーム デザイナで必要です。
        InitializeComponent()

        'すべてのフォームにおいて必要なメソッドで、いずれも削除しないでください。
        'フォームの全コントロールフォントを設定する。
        ModuleFormTool.DefaultFontSetting(Me)

        'リソースを初期設定
        InitResources()

        AddInfo(InfoList)
    End Sub
    Private Sub AddInfo(ByVal InfoList As List(Of ClassInfo))
        ' A null list adds nothing and also skips the column resize.
        If InfoList Is Nothing Then Exit Sub
        For Each Info As ClassInfo In InfoList
            ' Items.Add returns the new row, so the detail lands in the second column of that same
            ' row.
            With Me.ListView1.Items.Add(Info.Outline)
                .SubItems.Add(Info.Detail)
            End With
        Next
        For Each Column As ColumnHeader In Me.ListView1.Columns
            ' Width -2 makes each column autosize to its heading, and this runs again after every
            ' append.
            Column.Width = -2
        Next
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region "ResourceMember"
    Private Sub InitResources()
    End Sub
#End Region

End Class
