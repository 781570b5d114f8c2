' Saves recorded data from one or more readers as a new .hrp2 file. The user chooses the displayed
' span or a custom span, and either the displayed members or every member the readers hold. The
' constructor stores the readers, the members and the span. It bounds the span picker by the
' earliest and latest dates across all readers, and proposes a file name beside the first reader's
' file. Execute checks the name, creates a folder of the same name and calls
' ClassDataReaderHrp2.SaveAsHrp2. Only a successful save of the displayed members returns OK and
' sets SavedFileName.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSiteViewer.My.Resources
Imports Brilavel.SmartSite.Lib

Public Class DialogSaveAsHrp2
    Private ReaderList As List(Of IDataReader)
    Private DispMember As List(Of ClassRecMember)
    Private StartDate As DateTime
    Private StopDate As DateTime

    ''' <summary>
    ''' Stays Nothing unless a displayed-members save succeeds.
    ''' </summary>
    Public Property SavedFileName() As String
        Get
            Return _SavedFileName
        End Get
        Private Set(ByVal value As String)
            _SavedFileName = value
        End Set
    End Property
    Private _SavedFileName As String

    ''' <summary>
    ''' Call after construction to lock the dialog to the displayed members.
    ''' </summary>
    Public Sub SetSelectOnlyDisplayMember()
        RadioDispMember.Checked = True
        RadioAllMember.Enabled = False
    End Sub

    Public Sub New(ByVal aReaderList As List(Of IDataReader), _
                   ByVal aDispMember As List(Of ClassRecMember), _
                   ByVal aStartDate As DateTime, _
                   ByVal aStopDate As DateTime)

        ModuleFormTool.AutoScaleModeSetting(Me)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModuleFormTool.DefaultFontSetting(Me)
        InitResources()
        ' With no reader list, the fields stay Nothing and neither the date span nor the default
        ' file name is set.
        If aReaderList Is Nothing Then
            Return
        End If

        ReaderList = aReaderList
        DispMember = aDispMember
        StartDate = aStartDate
        StopDate = aStopDate

        ' 日時選択設定
        Dim Oldest As Date = Date.MaxValue
        ' Starting at the opposite extremes lets the first reader set both bounds; readers
        ' covering days 1–5 and 3–9 give a picker range of 1–9.
        Dim Newest As Date = Date.MinValue
        ' 日付コンボボックス
        For Each reader As IDataReader In ReaderList
            If reader.OldestDate < Oldest Then Oldest = reader.OldestDate
            If Newest < reader.NewestDate Then Newest = reader.NewestDate
        Next
        ControlSelectDateSpan1.SetDateSpan(Oldest, Newest)

        ' Needs at least one reader; for example, rec.xyz becomes rec_new.hrp2 in the same folder.
        Dim BaseFileName As String = ReaderList.Item(0).ReadFileFullName
        TextFileName.Text = IO.Path.Combine(IO.Path.GetDirectoryName(BaseFileName), IO.Path.GetFileNameWithoutExtension(BaseFileName) + "_new.hrp2")

        ' Finish or the window's close button therefore reports Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ' 表示画面フォーム閉じた
    Private Sub DialogInteg_FormClosed(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                       Handles Me.FormClosed

        ' Drops the references once the dialog is closed.
        ReaderList = Nothing
        DispMember = Nothing
    End Sub

    ' リソースの初期化
    Private Sub InitResources()
        Me.Text = Res_CommonLR5000.Res_SaveAs

        Me.GroupMember.Text = Res_CommonLR5000.Res_SaveSpan
        Me.RadioDispSpan.Text = Res_CommonLR5000.Res_DisplayedSpan
        Me.RadioCustomSpan.Text = Res_CommonLR5000.Res_SpecifiedSpan
        Me.GroupBox1.Text = Res_CommonLR5000.Res_SaveItem
        Me.RadioDispMember.Text = Res_CommonLR5000.Res_DisplayedItem
        Me.RadioAllMember.Text = Res_CommonLR5000.Res_AllItem

        Me.Label1.Text = Res_Common.Res_RecFileName
        Me.ButtonRef.Text = Res_Common.Res_Ref

        Me.ButtonExecute.Text = Res_Common.Res_Execute
        Me.ButtonClose.Text = Res_Common.Res_Finish
    End Sub

    Private Sub RadioDispSpan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles RadioDispSpan.CheckedChanged, RadioCustomSpan.CheckedChanged
        ' Both radio buttons share this handler, so the picker is enabled only while the custom
        ' span is chosen.
        Me.ControlSelectDateSpan1.Enabled = Me.RadioCustomSpan.Checked
    End Sub


    Private Sub ButtonRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRef.Click
        Using Fdlg As New SaveFileDialog()
        With Fdlg
            .Filter = Res_CommonLR5000.Res_Filter
            .Title = Res_CommonLR5000.Res_Title
            '初期表示するファイル名を指定する
            .FileName = Me.TextFileName.Text
        End With

        If Fdlg.ShowDialog() = DialogResult.OK Then
            ' パステキストのセット
            Me.TextFileName.Text = Fdlg.FileName
        End If
        End Using
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        Dim sAlertMsg As String = Nothing

        Dim FileName As String = Trim(TextFileName.Text)
        ' Only the file-name part is checked; when it fails, CheckFileNameString supplies the
        ' alert text.
        If CheckFileNameString(IO.Path.GetFileName(FileName), False, sAlertMsg) = False Then
            GoTo ErrExit
        End If
        ' Case-insensitive, so .hrp2 and .HRP2 both pass.
        If String.Compare(IO.Path.GetExtension(FileName), ".HRP2", True) <> 0 Then
            sAlertMsg = Res_CommonLR5000.Res_ErrExtention
            GoTo ErrExit
        End If

        ' 同名ディレクトリがあったら上書き確認
        Dim SaveDir As String = IO.Path.Combine(IO.Path.GetDirectoryName(FileName), IO.Path.GetFileNameWithoutExtension(FileName))
        ' The folder is named after the file without its extension and sits beside it; an existing
        ' folder stops the save instead of being reused.
        If IO.Directory.Exists(SaveDir) Then
            sAlertMsg = Res_CommonLR5000.Res_MsgFolder + vbCrLf + SaveDir + vbCrLf + Res_CommonLR5000.Res_MsgExist
            GoTo ErrExit
        End If

        ' ディレクトリ作成
        Try
            IO.Directory.CreateDirectory(SaveDir)
        Catch ex As Exception
            sAlertMsg = Res_CommonLR5000.Res_NotMakeDir + vbCrLf + vbCrLf + Res_CommonLR5000.Res_ErrorDetail + vbCrLf + ex.Message
            GoTo ErrExit
        End Try

        Dim SaveMember As List(Of ClassRecMember)
        ' New List(Of T)(collection) copies the list, so changes to SaveMember leave DispMember
        ' untouched.
        If Me.RadioDispMember.Checked Then
            ' 現在表示中の項目
            SaveMember = New List(Of ClassRecMember)(DispMember)
        Else
            ' ファイルに含まれる全項目
            SaveMember = New List(Of ClassRecMember)()
            For Each reader As IDataReader In ReaderList
                ' Members are concatenated reader by reader, with no duplicates removed.
                SaveMember.AddRange(reader.GetAllMember())
            Next
        End If

        Dim SpanStart, SpanStop As DateTime
        If Me.RadioDispSpan.Checked Then
            ' 現在表示中のデータ期間
            SpanStart = StartDate
            SpanStop = StopDate
        Else
            ' Reads the user's span from the picker into SpanStart and SpanStop.
            ControlSelectDateSpan1.GetSelectedDateSpan(SpanStart, SpanStop)
        End If


        If ClassDataReaderHrp2.SaveAsHrp2(FileName, SaveMember, SpanStart, SpanStop) Then
            ' After an all-members save, the dialog stays open, shows a message and keeps the
            ' Cancel result.
            If Me.RadioDispMember.Checked Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.SavedFileName = FileName
                Me.Close()
            Else
                MsgBox(Res_CommonLR5000.Res_OK)
            End If
        Else
            ' Directory.Delete without the recursive flag throws on a non-empty folder, so any
            ' partial output is kept; the error is ignored.
            Try
                ' 空のディレクトリのみ削除
                IO.Directory.Delete(SaveDir)
            Catch ex As Exception
            End Try
            MsgBox(Res_CommonLR5000.Res_NG, MsgBoxStyle.Exclamation)
        End If
        Return

' Common exit for every validation failure: it shows the alert and puts focus back in the
' file-name box for correction.
ErrExit:
        MsgBox(sAlertMsg, MsgBoxStyle.Exclamation)
        TextFileName.Focus()
    End Sub

End Class
