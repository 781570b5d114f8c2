''' <summary>
''' Shows a titled dialog whose text box lists every string from the given list, each followed by a
''' newline (the last one too). A null list leaves the box as the designer built it, and OK closes
''' the dialog with DialogResult.OK.
''' </summary>
Public Class DialogMultiLineMessage
    Public Sub New(ByVal Title As String, ByVal MsgList As List(Of String))
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text = Title

        If Not MsgList Is Nothing Then
            Dim msg As System.Text.StringBuilder
            msg = New System.Text.StringBuilder
            For i As Integer = 0 To MsgList.Count - 1
                msg.Append(MsgList.Item(i))
                msg.Append(vbNewLine)
            Next i
            Me.TextBox1.Text = msg.ToString
        End If

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


End Class
