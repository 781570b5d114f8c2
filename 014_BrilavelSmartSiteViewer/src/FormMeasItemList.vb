' Lets the user pick members from a grid that is built by the base form from the member and
' display lists. It enforces two limits: a checked count of up to 16 keeps IsCHWindow True, and no
' more than 600 rows may be checked or selected at once. Each check, double-click or add-menu
' action first asks CanAddSelectedRows, which refuses it when the 600 limit would be passed. Each
' time the base form refreshes its selection info, the note label, IsCHWindow and the select-all
' menu state are recomputed. The constructor loads the display period, which callers read back
' through DispDate, DispFrom and DispSpan.
Imports Brilavel.SmartSite.Lib

Partial Public Class FormMeasItemList

    ''' <summary>
    ''' Both values are stored as the highest zero-based index; ChMaxCount and ListMaxCount add one,
    ''' which gives limits of 16 and 600 rows.
    ''' </summary>
    Const CHMAXNUM As Integer = 15
    Const LISTMAXNUM As Integer = 599

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

    End Sub

    Public Sub New(ByVal MemberList As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassRecMember), _
                   ByVal DispList As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassRecMember), _
                   ByVal FileName As String, _
                   ByVal StartDate As Date, _
                   ByVal StopDate As Date, _
                   ByVal DispSpan As ModuleSpan.EnumSpan, _
                   ByVal DispFrom As Boolean, _
                   ByVal StandardDate As Date, _
                   ByVal DispViewButton As Boolean, _
                   ByVal DispPeriod As Boolean)

        ' The base form receives both lists and a caption made from the resource title followed by
        ' the file name in brackets.
        MyBase.New(MemberList, _
                    DispList, _
                    My.Resources.Res_FormMeasItemList.Res_AdvancedSettingsScreen + "-[" + FileName + "]")

        ' The caption set by the base constructor is saved here and put back after
        ' InitializeComponent, which may set Text again.
        Dim CaptionMsg As String = Me.Text

        DataGridView1.Columns(1).Frozen = True
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        Me.Text = CaptionMsg

        InitResources()

        LabelNoteDisp = My.Resources.Res_FormMeasItemList.Res_Note

        UpdateSelectInfoElse()

        ' Dropping the time part makes all three dates compare by day only. A standard date before
        ' the start or after the stop is replaced by the stop date, so the date control gets a
        ' value inside its range.
        StartDate = StartDate.Date
        StopDate = StopDate.Date
        StandardDate = StandardDate.Date

        If (DateTime.Compare(StandardDate, StartDate) < 0) OrElse _
        (DateTime.Compare(StopDate, StandardDate) < 0) Then
            StandardDate = StopDate
        End If
        ControlDispDate.LoadSetting(StartDate, StopDate, StandardDate, DispFrom, DispSpan)
        ButtonViewScreen.Enabled = DispViewButton
        GroupDispPeriod.Enabled = DispPeriod
    End Sub

    ''' <summary>
    ''' Starts False, so the first CheckChMaxCount call in the constructor cannot raise the warning.
    ''' </summary>
    Private IsCHWindow As Boolean

    Private ReadOnly Property ChMaxCount() As Integer
        Get
            Return CHMAXNUM + 1
        End Get
    End Property
    Protected ReadOnly Property ListMaxCount() As Integer
        Get
            Return LISTMAXNUM + 1
        End Get
    End Property

    ''' <summary>
    ''' 表示日付
    ''' </summary>
    Public ReadOnly Property DispDate() As Date
        Get
            Return ControlDispDate.DispDate
        End Get
    End Property

    ''' <summary>
    ''' 表示開始位置 From=True/To=False
    ''' </summary>
    Public ReadOnly Property DispFrom() As Boolean
        Get
            Return ControlDispDate.DispFrom
        End Get
    End Property

    ''' <summary>
    ''' 表示期間
    ''' </summary>
    Public ReadOnly Property DispSpan() As ModuleSpan.EnumSpan
        Get
            Return ControlDispDate.DispSpan
        End Get
    End Property

    Private fChange As Boolean = False

    ''' <summary>
    ''' The base refresh runs first, so the limit note and menu state are computed from the updated
    ''' selection.
    ''' </summary>
    Protected Overrides Sub UpdateSelectInfo()

        MyBase.UpdateSelectInfo()
        UpdateSelectInfoElse()

    End Sub

    Private Sub UpdateSelectInfoElse()

        CheckChMaxCount()
        SetMenuItemState()

    End Sub

    Private Sub CheckChMaxCount()
        ' Example: going from 16 to 17 checked rows flips IsCHWindow from True to False and shows
        ' the warning once; further checks above 16 do not repeat it.
        Dim fPreCHNo As Boolean = IsCHWindow

        If GetCheckedCount() <= ChMaxCount Then
            If Label1 IsNot Nothing Then Label1.Text = My.Resources.Res_FormMeasItemList.Res_Note1A + ChMaxCount.ToString + My.Resources.Res_FormMeasItemList.Res_Note2
            IsCHWindow = True
        Else
            If Label1 IsNot Nothing Then Label1.Text = My.Resources.Res_FormMeasItemList.Res_Note1B + ListMaxCount.ToString + My.Resources.Res_FormMeasItemList.Res_Note2
            IsCHWindow = False
        End If

        If fPreCHNo = True AndAlso IsCHWindow = False Then
            ' No warning is shown while the form is still being filled.
            If fInstancing = True Then Exit Sub
            MsgBox(CStr(ChMaxCount) + My.Resources.Res_FormMeasItemList.Res_Note3)

        End If

    End Sub

    Private Sub SetMenuItemState()

        Dim CheckCount As Integer = 0

        ' Visible rows are counted, not checked ones, so select-all is offered only when every
        ' visible row fits within 600.
        For intRowNo As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(intRowNo).Visible Then
                CheckCount += 1
            End If
        Next

        If CheckCount <= ListMaxCount Then
            Set_MenuItemSelectAllSelectEnabled(True)
        Else
            Set_MenuItemSelectAllSelectEnabled(False)
        End If

    End Sub

    Protected Overrides Sub MenuItemSelectAdd_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs)

        If CanAddSelectedRows() = False Then Exit Sub

        MyBase.MenuItemSelectAdd_Click(sender, e)

    End Sub

    Protected Overrides Sub DataGridView1_CellDoubleClick(ByVal sender As Object, _
                                                          ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' Header cells give a negative row index and are ignored.
        If e.RowIndex < 0 Then Exit Sub

        If CanAddSelectedRows() = False Then Exit Sub

        MyBase.DataGridView1_CellDoubleClick(sender, e)
    End Sub

    Protected Overrides Sub DataGridView1_CellValueChanged(ByVal sender As Object, _
                                                           ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If fInstancing = True Then Exit Sub
        If fChange = True Then Exit Sub

        If CanAddSelectedRows() = False Then
            ' fChange suppresses the nested CellValueChanged raised when the check is cleared
            ' below, so the reset is neither checked against the limit nor passed to the base
            ' handler.
            fChange = True
            DataGridView1.CurrentCell = DataGridView1(1, e.RowIndex)
            DataGridView1(ColumnCheck.Index, e.RowIndex).Value = False
            fChange = False
            Exit Sub
        End If

        MyBase.DataGridView1_CellValueChanged(sender, e)

    End Sub

    ''' <summary>
    ''' A row counts once, either as checked or as selected but unchecked. Example: 590 checked rows
    ''' plus 11 other selected rows make 601, which is more than 600, so the message is shown and
    ''' False is returned.
    ''' </summary>
    Private Function CanAddSelectedRows() As Boolean
        Dim CntCheck As Integer = 0
        Dim CntSel As Integer = 0

        For iRow As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
            If CBool(DataGridView1(ColumnCheck.Index, iRow).Value) = True Then
                CntCheck = CntCheck + 1
            ElseIf DataGridView1.Rows(iRow).Selected = True Then
                CntSel = CntSel + 1
            End If
        Next

        If (ListMaxCount) < (CntCheck + CntSel) Then
            MsgBox(My.Resources.Res_FormMeasItemList.Res_Note4A + ListMaxCount.ToString + My.Resources.Res_FormMeasItemList.Res_Note4B)
            Return False
        End If

        Return True
    End Function

    Private Sub ButtonViewScreen_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles ButtonViewScreen.Click
        ' After the form closes, the chosen period stays readable through DispDate, DispFrom and
        ' DispSpan.
        Me.Close()
    End Sub

    Private Sub InitResources()
        GroupDispPeriod.Text = My.Resources.Res_FormMeasItemList.Res_DispPeriod
        ButtonViewScreen.Text = My.Resources.Res_FormMeasItemList.Res_ToViewScreen
    End Sub
End Class
