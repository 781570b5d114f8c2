' Shows progress while an IDataReader loads the given members between two dates. Reading starts
' only once the form is shown and runs synchronously in the Shown handler. It reports through
' EventReading, whose handler updates the bar and the count label and pumps messages. The form
' closes itself when reading ends or throws.
Imports Brilavel.SmartSite.Lib

Partial Friend Class FormReading

    Public Sub New(ByVal aReader As Brilavel.SmartSite.Data.IDataReader, _
                   ByVal aMemberList As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassRecMember), _
                   ByVal aStartDate As System.DateTime, _
                   ByVal aStopDate As System.DateTime)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        InitResources()

        Reader = aReader
        MemberList = aMemberList
        StartDate = aStartDate
        StopDate = aStopDate

    End Sub

    Dim Reader As Brilavel.SmartSite.Data.IDataReader
    Dim MemberList As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassRecMember)
    Dim StartDate As DateTime
    Dim StopDate As DateTime

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The form is painted before the blocking read, so it is visible while the read runs.
        Me.Refresh()

        'イベントを登録する
        AddHandler Reader.EventReading, AddressOf Reader_EventReading

        ' The handler is removed and the references released in Finally, so the form also closes
        ' if ReadData throws.
        Try
            Reader.ReadData(MemberList, StartDate, StopDate)
        Finally
            '登録を解除する
            RemoveHandler Reader.EventReading, AddressOf Reader_EventReading

            Reader = Nothing
            MemberList = Nothing

            Me.Close()
        End Try

    End Sub

    Private Sub Reader_EventReading(ByVal sender As Object, ByVal NowReadCount As Integer, ByVal TotalReadCount As Integer)

        ' Static keeps the flag between calls, so Maximum is taken only from the total of the
        ' first event.
        Static fSetMax As Boolean

        With ProgressBar1
            If fSetMax = False Then
                .Maximum = TotalReadCount
                fSetMax = True
            End If
            .Value = NowReadCount
            .Refresh()
        End With

        With Label1
            .Text = NowReadCount.ToString + " / " + TotalReadCount.ToString
            .Refresh()
        End With

        ' Lets the window repaint and respond to input while ReadData blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub InitResources()
        Me.Label2.Text = My.Resources.Res_FormReading.Res_Reading
    End Sub
End Class
