' A dialog that edits a comment string. The constructor stores the starting text, turning Nothing
' into an empty string, and Load fills the labels in English or Japanese and puts the starting
' text in the text box. OK accepts the text only when CheckCommentString finds no forbidden
' element; otherwise it lists the offending characters and keeps the form open. Cancel restores
' the starting text before closing, so Comment then returns it.
Imports System.Windows.Forms
Imports System.Globalization
Imports System.Text

Public Class FormEditComment

#Region "メンバー変数"
    Private original_comment As String

    Private SJIS_Encording As Encoding = Encoding.GetEncoding("Shift_JIS")

#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal strComment As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If strComment Is Nothing Then
            strComment = ""
        End If
        original_comment = strComment

    End Sub
#End Region

#Region "イベントハンドラー"

    Private Sub FormEditComment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call initText()
    End Sub

#End Region

#Region "メソッド"

    Private Sub initText()
        If Brilavel.SmartSite.Lib.ModuleString.IsLanguageEnglish() Then
            Me.Text = "Edit Comment"
            lblInfo.Text = "Please input CH comment."
            lblOriginalComment.Text = "Original comment:"
            lblOriginalComment.Text = lblOriginalComment.Text + original_comment
            txtComment.Text = original_comment
            btnOK.Text = "OK"
            btnCancel.Text = "Cancel"
        Else
            Me.Text = "コメント編集"
            lblInfo.Text = "新しいコメントを入力してください。"
            lblOriginalComment.Text = "変更前のコメント："
            lblOriginalComment.Text = lblOriginalComment.Text + original_comment
            txtComment.Text = original_comment
            btnOK.Text = "O K"
            btnCancel.Text = "キャンセル"
        End If
    End Sub

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Reading returns whatever is in the text box. Setting replaces the starting comment and
    ''' reruns initText, which overwrites both the label and any text the user has typed.
    ''' </summary>
    Public Property Comment As String
        Get
            Return txtComment.Text
        End Get
        Set(str As String)
            original_comment = str
            Call initText()
        End Set
    End Property

#End Region

#Region "フォームクリックイベント"
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim notSJISString As String = ""

        If Not CheckCommentString(txtComment.Text, notSJISString) Then
            If Brilavel.SmartSite.Lib.ModuleString.IsLanguageEnglish() Then
                notSJISString = "The following characters are not allowed:" & vbNewLine & notSJISString
            Else
                notSJISString = "コメントには " & notSJISString & " は使用できません。"
            End If
            MessageBox.Show(notSJISString, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning without calling Close leaves the dialog open so the user can correct the
            ' text.
            Exit Sub
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Walks the string one text element at a time, so a surrogate pair or a combining sequence is
    ''' tested as a single unit. Each rejected element is added once to strNotSJISString, wrapped in
    ''' 「」. For example, "a:b:" yields 「:」 and returns False. Nothing or an empty string returns
    ''' True with an empty list.
    ''' </summary>
    Public Function CheckCommentString(str As String, ByRef strNotSJISString As String) As Boolean

        strNotSJISString = ""

        If String.IsNullOrEmpty(str) Then
            Return True
        End If
        Dim enumStr As TextElementEnumerator = StringInfo.GetTextElementEnumerator(str)

        Do While enumStr.MoveNext()
            Dim s As String = CStr(enumStr.Current)
            ' These nine characters are the ones Windows does not allow in file names.
            If (s.Equals("\") OrElse s.Equals("/") OrElse s.Equals(":") OrElse s.Equals("*") OrElse s.Equals("?") OrElse s.Equals("""") OrElse s.Equals("<") OrElse s.Equals(">") OrElse s.Equals("|")) Then
                If strNotSJISString.IndexOf(s) < 0 Then
                    strNotSJISString &= "「" & s & "」"
                End If
                Continue Do
            End If
            ' Round-trip through Shift_JIS, where an unencodable element comes back containing "?". A
            ' literal ? was already rejected above, so only a replacement can match here.
            Dim bytes As Byte() = SJIS_Encording.GetBytes(s)
            Dim s2 As String = SJIS_Encording.GetString(bytes)
            If s2.Contains("?") Then
                If strNotSJISString.IndexOf(s) < 0 Then
                    strNotSJISString &= "「" & s & "」"
                End If
            End If
        Loop

        If strNotSJISString <> "" Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Resetting the box makes Comment report the starting text after a cancel.
        txtComment.Text = original_comment
        Me.Close()

    End Sub

#End Region

End Class
