' Shows recording members in a checklist grid. The user can filter rows by member ID ranges,
' model, serial number, attribute and two keywords, tick rows and reorder them. When OK is pressed
' the ticked members are handed back in grid order. The constructor fills the grid and the filter
' combos from AllMember while fInitializing holds the filter handlers back, then ticks the
' DispList members and moves them to the top, then runs the first filter pass by checking
' AllIdRadioButton. Each member object rides as its row's Tag, and filters only toggle row
' visibility. Every change to a check cell goes through CellValueChanged into UpdateSelectInfo,
' which refreshes the attribute menus, the count label, the display channel numbers and the OK
' button.
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Dialog.My.Resources
Imports Brilavel.SmartSite.Data.ModuleLib
Imports Brilavel.SmartSite.[Lib]

''' <summary>
''' Derived forms adjust behaviour through the overridable members: MemberIDString,
''' UpdateSelectInfo, ExistsAttribute, and the OK, add-selection, double-click and cell-value
''' handlers.
''' </summary>
Public Class FormBaseList

    ''' <summary>
    ''' Maps each member object to the grid row built for it, filled alongside the row's Tag.
    ''' Because Hashtable keys must be unique, the same member object appearing twice in AllMember
    ''' makes Add throw.
    ''' </summary>
    Private RowHashTable As New Hashtable
    ''' <summary>
    ''' Refilled only when OK is clicked, and SelectedMember hands out this same list. Until the
    ''' first OK click it is empty, and every later OK click clears it and fills it again.
    ''' </summary>
    Private ListSelectedRecMember As New List(Of ClassRecMember)
    ''' <summary>
    ''' True only while Init runs inside the constructor. ID_Changed and Condition_Changed return at
    ''' once while it is set, so the SelectedIndex assignments in Init do not start DispMember on a
    ''' half-built form.
    ''' </summary>
    Private fInitializing As Boolean
    ''' <summary>
    ''' Set while EndEdit runs: Mono's EndEdit commits the cell again, which raises CellValueChanged.
    ''' </summary>
    Private fEndEdit As Boolean
    ''' <summary>
    ''' Stays True for the whole body of the constructor, from just after InitializeComponent until
    ''' the radio button has been checked, so derived code reached through events raised in that
    ''' span can test it.
    ''' </summary>
    Protected fInstancing As Boolean

#Region " Windows フォーム デザイナによって生成されたコード "

    ''' <summary>
    ''' Passes empty lists and an empty title, which gives an empty grid with no rows ticked and
    ''' placeholder ID combos.
    ''' </summary>
    Public Sub New()
        MyClass.New(New List(Of ClassRecMember), New List(Of ClassRecMember), "")
    End Sub

    '**************************************************
    '*  新しい記録項目を開く
    '**************************************************
    Public Sub New(ByVal AllMember As List(Of ClassRecMember), ByVal DispList As List(Of ClassRecMember), ByVal Title As String)
        ' Scaling mode is set before the designer builds the controls and the default font after,
        ' so InitControlLocation below works on controls that already have their final font.
        ModuleFormTool.AutoScaleModeSetting(Me)
        Call InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        fInstancing = True

        '言語
        Call InitResources()

        Call InitControlLocation()

        ' A Nothing list becomes an empty one, so every loop in Init runs zero times and the ID
        ' combos fall back to their single placeholder value.
        If AllMember Is Nothing Then AllMember = New List(Of ClassRecMember)

        fInitializing = True
        ' The guard flag wraps the whole of Init. Every combo whose SelectedIndex is set in there
        ' would otherwise trigger a filter pass.
        Call Init(AllMember)
        fInitializing = False

        ' Runs after Init because it needs the rows and the CellValueChanged handler attached
        ' there. Each tick it sets therefore updates colours and counts right away.
        Call SetDispRecMember(DispList)

        Me.Text = Title

        ' This raises CheckedChanged whenever the state actually changes. ID_Changed then runs
        ' with fInitializing already False, disables the upper-ID combos and performs the first
        ' DispMember pass.
        Me.AllIdRadioButton.Checked = True
        fInstancing = False

    End Sub

    '**************************************************
    '*  引数(DispList)に含まれる測定項目を参照して、
    '*  使用した順でリストの順番を並び替え、チェックボックスに自動でチェックを入れる
    '*      →"測定項目を登録"ファイルを開くときや、補正シートで使用する
    '*
    '*  引数（DispList）:補正シート設定文字列,新しいシートを開く時の引数生成関数から呼ばれる
    '**************************************************
    Private Sub SetDispRecMember(ByVal l As List(Of ClassRecMember))
        ' k is the next free slot at the top of the grid and also the count of DispList entries
        ' found so far.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0

        ' A Nothing DispList leaves every row unticked and in AllMember order.
        If l Is Nothing Then Exit Sub

        ' DispList order decides the final top-of-grid order, because each match is moved to the
        ' slot after the previous match.
        For i = 0 To l.Count - 1
            With Me.DataGridView1
                For j = 0 To .Rows.Count - 1
                    ' Rows are matched by MemberIDValue, not by object, so DispList may hold
                    ' other instances than AllMember. A found row moves to index k, the
                    ' count of matches so far. When an entry has no row, the next match takes
                    ' the following index, so the placed rows stay contiguous and in order.
                    If CType(.Rows(j).Tag, ClassRecMember).MemberIDValue = l(i).MemberIDValue Then
                        'チェックを入れる
                        .Item(Me.ColumnCheck.Index, j).Value = True
                        '背景色をかえる
                        SetSelectedBackColor(j)
                        '使用した順の位置へ行を移動する
                        Dim r As DataGridViewRow = .Rows(j)
                        ' Removing and reinserting the same row object carries its Tag, check
                        ' value and colours along. Example: rows [a,b,c,d,e] with DispList [e,b].
                        ' First e moves from 4 to 0, giving [e,a,b,c,d]. Then b moves from 2 to 1,
                        ' giving [e,b,a,c,d].
                        .Rows.Remove(r)
                        .Rows.Insert(k, r)
                        k = k + 1

                        ' Stops at the first row with that ID, so if several rows share one
                        ' MemberIDValue only the topmost is ticked for each DispList entry.
                        Exit For
                    End If
                Next
            End With
        Next
    End Sub

    '**************************************************
    '*  チェックを入れた行の背景と選択時の背景を青くする
    '**************************************************
    Private Sub SetSelectedBackColor(ByVal rowIndex As Integer)
        ' Checked rows show aqua, and blue while highlighted. CancelSelectedBackColor undoes both.
        Me.DataGridView1.Rows(rowIndex).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Blue
        Me.DataGridView1.Rows(rowIndex).DefaultCellStyle.BackColor = System.Drawing.Color.Aqua
    End Sub
    '**************************************************
    '*  チェックをはずした行の背景と選択時の背景を色なしにする
    '**************************************************
    Private Sub CancelSelectedBackColor(ByVal rowIndex As Integer)
        ' Color.Empty clears the row-level override so the row falls back to the grid's default
        ' colours.
        Me.DataGridView1.Rows(rowIndex).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.DataGridView1.Rows(rowIndex).DefaultCellStyle.BackColor = System.Drawing.Color.Empty
    End Sub

    '**************************************************
    '*  選択項目のメニューを有効、無効を切り替える
    '*      オートメーション時に使用する場合に override して使用する
    '**************************************************
    Protected Overridable Sub UpdateSelectInfo()
        ' Set only inside MoveItem. Work raised while a row is being removed and reinserted is
        ' skipped, and MoveItem renumbers the channels itself afterwards.
        If Me.fReplacing Then
            Exit Sub
        End If

        SetMenuItem()

        DispSelectedCount()
    End Sub

    '**************************************************
    '*  選択項目のメニューを有効、無効を切り替える
    '**************************************************
    Private Sub SetMenuItem()
        ' An attribute's "select all" menu is enabled only when at least one visible row has that
        ' attribute. This follows ExistsAttribute, which ignores hidden rows.
        Me.MenuItemSelectInst.Enabled = Me.ExistsAttribute(RecMemberAttribute.Inst)
        Me.MenuItemSelectInteg.Enabled = Me.ExistsAttribute(RecMemberAttribute.Integ)
        Me.MenuItemSelectMax.Enabled = Me.ExistsAttribute(RecMemberAttribute.Max)
        Me.MenuItemSelectMin.Enabled = Me.ExistsAttribute(RecMemberAttribute.Min)
        Me.MenuItemSelectAve.Enabled = Me.ExistsAttribute(RecMemberAttribute.Ave)
        Me.MenuItemSelectLogic.Enabled = Me.ExistsAttribute(RecMemberAttribute.Logic)
    End Sub

    '**************************************************
    '*  確定された項目数、選択項目数を表示する
    '**************************************************
    Private Sub DispSelectedCount()
        ' Both counts cover the whole grid. Example: 10 rows, 4 visible, 2 checked gives the label
        ' "…2 / 10" followed by the candidate text and 4. The bracketed part is added only when
        ' some rows are hidden.
        Dim SelectCount As Integer = 0
        Dim VisibleCount As Integer = 0
        With Me.DataGridView1
            For i As Integer = 0 To .Rows.Count - 1
                If .Rows(i).Visible Then VisibleCount = VisibleCount + 1

                If CType(.Item(ColumnCheck.Index, i).Value, Boolean) = True Then
                    SelectCount = SelectCount + 1
                End If
            Next
        End With

        Me.LabelSelctCount.Text = Res_FormBaseList.Res_SelectCount & SelectCount.ToString & " / " & Me.DataGridView1.Rows.Count.ToString
        ' After the label, display channels are renumbered and OK is enabled only when at least
        ' one row, visible or hidden, is checked.
        If Me.DataGridView1.Rows.Count <> VisibleCount Then
            With Me.LabelSelctCount
                .Text &= " ( " & Res_FormBaseList.Res_CandidateNum & " " & VisibleCount.ToString & " ) "
            End With
        End If

        'チェンネル番号再設定
        Call SetDispCHNo()

        'ＯＫボタン設定
        Me.ButtonOK.Enabled = (SelectCount <> 0)
    End Sub

    '*************************************************
    '*  チェンネル印字番号を設定する
    '*************************************************
    Private Sub SetDispCHNo()
        ' Numbers the checked rows 1, 2, 3… in current grid order, hidden rows included, and
        ' blanks the rest. Example: checks on rows 0, 3 and 4 give "1", "2", "3" there and ""
        ' everywhere else. It must run again after any sort or move.
        Dim NextCHNo As Integer = 1
        With Me.DataGridView1
            For i As Integer = 0 To .Rows.Count - 1
                If CType(.Item(Me.ColumnCheck.Index, i).Value, Boolean) = True Then
                    .Item(Me.ColumnDispCH.Index, i).Value = NextCHNo.ToString
                    NextCHNo = NextCHNo + 1
                Else
                    .Item(Me.ColumnDispCH.Index, i).Value = ""
                End If
            Next
        End With

    End Sub


    '*************************************************
    '*  選択個数を返す
    '*************************************************
    Protected Function GetCheckedCount() As Integer
        ' Counts checked rows regardless of visibility, the same figure DispSelectedCount shows
        ' before the slash.
        Dim iSelectCount As Integer = 0

        With Me.DataGridView1
            For i As Integer = 0 To .Rows.Count - 1
                If CType(.Item(Me.ColumnCheck.Index, i).Value, Boolean) = True Then
                    iSelectCount = iSelectCount + 1
                End If
            Next
        End With

        Return iSelectCount
    End Function

    '**************************************************
    '*  属性より属性名文字列を取得する
    '**************************************************
    Private Shared AttributeStringArray() As String = { _
    Res_FormBaseList.Res_DispAll, _
    Res_FormBaseList.Res_IntegValue, _
    Res_FormBaseList.Res_LogicValue, _
    Res_FormBaseList.Res_AveValue, _
    Res_FormBaseList.Res_MaxValue, _
    Res_FormBaseList.Res_MinValue, _
    Res_FormBaseList.Res_InstValue}

    'Enum の値と表示位置を変更した時に、このデータも要変更
    Private Shared AttributeArray() As Integer = { _
    -1, _
    CInt(RecMemberAttribute.Integ), _
    CInt(RecMemberAttribute.Logic), _
    CInt(RecMemberAttribute.Ave), _
    CInt(RecMemberAttribute.Max), _
    CInt(RecMemberAttribute.Min), _
    CInt(RecMemberAttribute.Inst)}

    '*************************************************
    '*  属性名文字列を取得
    '*************************************************
    Private Function GetAttributeString(ByVal att As RecMemberAttribute) As String
        ' Linear lookup that pairs AttributeArray and AttributeStringArray by position. Entry 0 is
        ' the "show all" label paired with -1, and the other entries run Integ, Logic, Ave, Max,
        ' Min, Inst.
        For i As Integer = 0 To AttributeArray.GetUpperBound(0)
            If CInt(att) = AttributeArray(i) Then
                Return AttributeStringArray(i)
            End If
        Next

        ' An attribute not listed in AttributeArray leaves the attribute cell blank.
        ' IsDispMember_Combo treats a blank cell as matching any attribute filter.
        Return ""
    End Function


    '*************************************************
    '*  選択実行後のメッセージ
    '*************************************************
    Protected WriteOnly Property LabelNoteDisp() As String
        Set(ByVal Value As String)
            ' Write-only, so derived forms can replace the note text that InitResources put there.
            Me.LabelNote.Text = Value
        End Set
    End Property

    '*************************************************
    '*  [全項目を選択]系メニューの選択可否を設定する
    '*************************************************
    Protected Sub Set_MenuItemSelectAllSelectEnabled(ByVal b As Boolean)
        ' Affects only the main menu item. The context menu copy picks up this state the next time
        ' a row is right-clicked.
        Me.MenuItemSelectAllSelect.Enabled = b
    End Sub

    '*************************************************
    '*  指定属性項目の選択メニュー("全て選択"メニュー)の表示・非表示を設定する
    '*************************************************
    Protected Sub MenuItemSelectVisible(ByVal a As RecMemberAttribute, ByVal v As Boolean)
        ' Each case sets both the main menu item and its context-menu twin.
        ' RecMemberAttribute.Inst has no case here, so its menu items cannot be hidden through
        ' this method.
        Select Case a
            Case RecMemberAttribute.Max
                Me.MenuItemSelectMax.Visible = v
                Me.ToolStripMenuItemSelectMax.Visible = v

            Case RecMemberAttribute.Min
                Me.MenuItemSelectMin.Visible = v
                Me.ToolStripMenuItemSelectMin.Visible = v

            Case RecMemberAttribute.Ave
                Me.MenuItemSelectAve.Visible = v
                Me.ToolStripMenuItemSelectAve.Visible = v

            Case RecMemberAttribute.Logic
                Me.MenuItemSelectLogic.Visible = v
                Me.ToolStripMenuItemSelectLogic.Visible = v

            Case RecMemberAttribute.Integ
                Me.MenuItemSelectInteg.Visible = v
                Me.ToolStripMenuItemSelectInteg.Visible = v

        End Select

    End Sub

#End Region

    '**************************************************
    '*  初期化処理
    '**************************************************
    Private Sub Init(ByVal AllMember As List(Of ClassRecMember))
        ' All three fill steps read the same AllMember list. The grid comes first, but neither
        ' combo fill depends on it.
        Call InitDataGridView(AllMember)

        Call InitComboLimitPattern(AllMember)

        Call InitCmbComID(AllMember)

    End Sub

    '**************************************************
    '*  データグリッドビュの初期化
    '*      AllMember: 表示するメンバデータ一覧
    '**************************************************
    Private Sub InitDataGridView(ByVal AllMember As List(Of ClassRecMember))
        Dim RecMember As ClassRecMember
        Dim r As Integer
        Dim dgRow As DataGridViewRow
        Dim sday As DateTime

        With Me.DataGridView1
            ' Grid rows and RowHashTable are cleared together so the two stay in step.
            .Rows.Clear()
            Me.RowHashTable.Clear()

            For i As Integer = 0 To AllMember.Count - 1
                RecMember = AllMember(i)
                r = .Rows.Add()

                With .Rows(r)
                    ' Setting cell values here raises nothing, because the CellValueChanged and
                    ' dirty-state handlers are attached only at the end of this method.
                    .Cells(ColumnCheck.Index).Value = False
                    .Cells(Me.ColumnModel.Index).Value = RecMember.ModuleTypeString
                    .Cells(Me.ColumnSerialNo.Index).Value = RecMember.SerialNo
                    .Cells(Me.ColumnMemberID.Index).Value = MemberIDString(RecMember)
                    .Cells(Me.ColumnModelComment.Index).Value = RecMember.ModelComment
                    .Cells(Me.ColumnComment.Index).Value = RecMember.Comment
                    .Cells(Me.ColumnHardwareCH.Index).Value = RecMember.HardwareCHNo
                    .Cells(Me.ColumnUnit.Index).Value = RecMember.Unit
                    ' The attribute cell stores the display string, not the enum. The attribute
                    ' filter compares this text with ComboAttribute.Text, while menus and
                    ' ExistsAttribute read the Attribute of the member in Tag.
                    .Cells(Me.ColumnAttribute.Index).Value = GetAttributeString(RecMember.Attribute)

                    sday = RecMember.RecStartDate

                    ' Date.MinValue means no start date, and the cell stays empty.
                    If sday <> Date.MinValue Then
                        ' A start exactly at midnight shows the date only. Any other time gets "
                        ' HH:mm:ss" appended after the date.
                        If sday.TimeOfDay = System.TimeSpan.Zero Then
                            .Cells(Me.ColumnStartDate.Index).Value = sday.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
                        Else
                            .Cells(Me.ColumnStartDate.Index).Value = sday.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False)) & sday.ToString(" HH:mm:ss")
                        End If
                    End If
                End With

                '行のヘッダーを消す
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                '行と測定条件オブジェクトをリンクさせる
                dgRow = .Rows(i)

                ' Tag is the only link from a row back to its member. Every handler that tests
                ' attributes or builds the result reads it, and it survives sorting and moving.
                dgRow.Tag = RecMember
                Me.RowHashTable.Add(RecMember, dgRow)

            Next

            ' Only the first column is editable. Several handlers write check state through
            ' Item(0, …) while others use ColumnCheck.Index, so the check column must stay at
            ' index 0.
            .Columns(0).ReadOnly = False

            For i As Integer = 1 To .Columns.Count - 1
                .Columns(i).ReadOnly = True
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next

            '新しい行を追加できないようにする
            .AllowUserToAddRows = False
            '行をユーザーが指定した順に並び変えることはできないようにする
            .AllowUserToOrderColumns = False
            '行の高さをユーザーが変更できないようにする
            .AllowUserToResizeRows = False
            '行ヘッダー非表示
            .RowHeadersVisible = False


            '各セルで行選択
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' The per-column styles set just above take precedence over this grid default, so
            ' bottom-right alignment only affects the check column.
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            .ForeColor = Color.Black

            ' Column widths are fitted once to the cells currently on screen. Rows hidden or shown
            ' later do not resize them.
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

            ' The first check cell becomes current so keyboard input starts in the tick column.
            ' The two handlers attached below are added only after the grid is full.
            If .Rows.Count > 0 Then
                .CurrentCell = .Item(Me.ColumnCheck.Index, 0)
                .Select()
            End If

            'チェックボックスの値の変更を選択情報に反映する
            AddHandler .CellValueChanged, AddressOf DataGridView1_CellValueChanged
            'チェックボックスの変更を即座に反映する
            AddHandler .CurrentCellDirtyStateChanged, AddressOf DataGridView1_CurrentCellDirtyStateChanged
        End With
    End Sub

    '****************************************************
    '*  メンバIDを文字列に変換する
    '****************************************************
    Protected Overridable Function MemberIDString(ByVal item As ClassRecMember) As String
        ' The member ID column's cell text, and therefore its sort key, come from this. Member ID
        ' sorting is textual, on whatever string an override returns.
        Return item.MemberID
        '!IDをそのまま文字列として使用　変更の場合、xxまではzeropad区分に従う
        'Overrides:msgのメンバIDをコメント形式に変換して返す
    End Function

    Private Enum EnumLimitPattern
        Power
        Logic
        Any
    End Enum

    '**************************************************
    '*  モジュール種別コンボボックスの初期化
    '*      以下"テレコ"機能を"機種"としているので注意
    '**************************************************
    Private Sub InitComboLimitPattern(ByVal AllMember As List(Of ClassRecMember))
        ' Fills the model and serial-number combos with sorted distinct values plus a leading
        ' "show all" entry, and the attribute combo with every attribute label.
        Dim ITEMList As New List(Of String)
        Dim index As Integer
        Dim s As String

        ITEMList.Clear()

        For Each MemberTmp As ClassRecMember In AllMember
            s = MemberTmp.ModuleTypeString
            ' Members with no model text add no entry, and IsDispMember_Combo later shows their
            ' rows whatever model is chosen.
            If ModuleString.IsNullOrEmpty(s) Then Continue For

            '機種が重複するときは追加せず
            index = ITEMList.BinarySearch(s)
            ' BinarySearch returns the bitwise complement of the insertion point when the value is
            ' missing, and Not turns it back. Example: with ["A","C"], searching "B" gives -2, and
            ' Not -2 = 1 inserts "B" between them. A value already present returns a non-negative
            ' index and is not added again.
            If index < 0 Then ITEMList.Insert(Not index, s)
        Next

        ' The "show all" label goes in only after the sorted fill, so it cannot disturb the binary
        ' searches. It always lands at index 0, which IsDispMember_Combo reads as "no filter".
        ITEMList.Insert(0, AttributeStringArray(0))

        With Me.ComboModel
            .Items.Clear()
            .Items.AddRange(ITEMList.ToArray())
            .SelectedIndex = 0
        End With
        ' The same list is reused for serial numbers, so it is emptied first.
        ITEMList.Clear()

        ' 製番コンボボックス設定
        For Each MemberTmp As ClassRecMember In AllMember
            s = MemberTmp.SerialNo
            If ModuleString.IsNullOrEmpty(s) Then Continue For

            '製番が重複するときは追加せず
            index = ITEMList.BinarySearch(s)
            ' Same sorted, duplicate-free insert as for models.
            If index < 0 Then ITEMList.Insert(Not index, s)
        Next

        ITEMList.Insert(0, AttributeStringArray(0))

        With Me.ComboSerialNo
            .Items.Clear()
            .Items.AddRange(ITEMList.ToArray())
            .SelectedIndex = 0
        End With

        '属性コンボボックスの設定
        Me.ComboAttribute.Items.Clear()
        ' Lists every label in table order, so index 0 is again "show all".
        ' DeleteComboAttributeItem may later remove entries.
        For i As Integer = 0 To AttributeStringArray.GetUpperBound(0)
            Me.ComboAttribute.Items.Add(AttributeStringArray(i))
        Next
        Me.ComboAttribute.SelectedIndex = 0

    End Sub

    '**************************************************
    '*  測定項目の属性コンボボックスからアイテムの削除
    '**************************************************
    Protected Sub DeleteComboAttributeItem(ByVal a As RecMemberAttribute)
        ' Finds the label for the attribute and removes the first combo entry with exactly that
        ' text. If none matches, nothing changes.
        Dim s As String = GetAttributeString(a)
        For i As Integer = 0 To Me.ComboAttribute.Items.Count - 1
            Dim s2 As String = CStr(Me.ComboAttribute.Items(i))
            If String.Compare(s, s2) = 0 Then
                Me.ComboAttribute.Items.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    '**************************************************
    '*  メンバIDコンボボックスの初期化
    '**************************************************
    Private Sub InitCmbComID(ByVal AllMember As List(Of ClassRecMember))
        ' Collects the distinct ID_Upper values in ascending order with the same BinarySearch and
        ' complement insert used for the model combo.
        Dim LowerIDList As New List(Of Integer)
        Dim index As Integer

        For Each MemberTmp As ClassRecMember In AllMember
            index = LowerIDList.BinarySearch(MemberTmp.ID_Upper)

            '上位番号が重複しない時、追加
            If index < 0 Then LowerIDList.Insert(Not index, MemberTmp.ID_Upper)
        Next

        'コンボボックスに追加
        With Me.CmbComIDStart
            .Items.Clear()
        End With
        With Me.CmbComIDEnd
            .Items.Clear()
        End With
        ' With members present, the start combo defaults to the lowest value and the end combo to
        ' the highest. With none, both hold a single 1 and no selection is made.
        If LowerIDList.Count > 0 Then
            For i As Integer = 0 To LowerIDList.Count - 1
                Me.CmbComIDStart.Items.Add(LowerIDList(i))
                Me.CmbComIDEnd.Items.Add(LowerIDList(i))
            Next

            '表示項目の初期化
            With CmbComIDStart
                .SelectedIndex = 0
            End With

            '表示項目の初期化
            With CmbComIDEnd
                .SelectedIndex = LowerIDList.Count - 1
            End With
        Else
            Me.CmbComIDStart.Items.Add(1)
            Me.CmbComIDEnd.Items.Add(1)
        End If

        'メンバ中間番号コンボボックス設定
        With Me.ComboMidIDStart
            .Items.Clear()
        End With
        With Me.ComboMidIDEnd
            .Items.Clear()
        End With

        ' The middle-ID combos always offer the fixed values 1 to 63, whatever the members
        ' contain, and default to the full span.
        For i As Integer = 1 To 63
            Me.ComboMidIDStart.Items.Add(i)
            Me.ComboMidIDEnd.Items.Add(i)
        Next

        With Me.ComboMidIDStart
            .SelectedIndex = 0
        End With

        '表示項目の初期化
        With Me.ComboMidIDEnd
            .SelectedIndex = Me.ComboMidIDEnd.Items.Count - 1
        End With

    End Sub

    '**************************************************
    '*  ＯＫボタン押された時に、選択項目を戻す
    '**************************************************
    Protected Overridable Sub ButtonOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Collects checked rows in current grid order, including rows hidden by filters. That
        ' order is what the display channel numbers show.
        Me.ListSelectedRecMember.Clear()
        With Me.DataGridView1
            For i As Integer = 0 To .Rows.Count - 1
                If CType(.Item(Me.ColumnCheck.Index, i).Value, Boolean) = True Then
                    Me.ListSelectedRecMember.Add(DirectCast(.Rows(i).Tag, ClassRecMember))
                End If
            Next
        End With
    End Sub

    '**************************************************
    '*  チェックボックスの変更を即座に反映する
    '**************************************************
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A check box edit normally commits only when the cell is left. Committing as soon as
        ' column 0 turns dirty makes CellValueChanged fire on the click itself.
        If Me.DataGridView1.CurrentCellAddress.X = 0 AndAlso Me.DataGridView1.IsCurrentCellDirty Then
            Me.DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    '**************************************************
    '*  チェックボックスの値が変わった時に、選択項目ラベルを変更する
    '*      cellの値が変わった時に処理
    '**************************************************
    Protected Overridable Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dc As DataGridViewCell

        ' Only changes in the check column matter. Other columns are read-only and change only
        ' from code.
        If e.ColumnIndex = Me.ColumnCheck.Index Then
            ' Counts and menus are refreshed before the row colour is applied. Both depend only on
            ' the check value already stored.
            UpdateSelectInfo()

            If CType(Me.DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value, Boolean) = True Then
                SetSelectedBackColor(e.RowIndex)
            Else
                CancelSelectedBackColor(e.RowIndex)
            End If

            ' A grid with no current cell, for example one with no rows, skips ending the edit.
            If Me.DataGridView1.CurrentCell Is Nothing Then Exit Sub

            dc = Me.DataGridView1.CurrentCell
            ' EndEdit is needed only when the change came through the current cell being edited.
            ' Values written from code into other rows leave edit mode alone.
            If dc.ColumnIndex = e.ColumnIndex AndAlso dc.RowIndex = e.RowIndex AndAlso Not fEndEdit Then
                '↓ロジックの場合は不要か？
                fEndEdit = True
                Me.DataGridView1.EndEdit()
                fEndEdit = False
            End If
            dc = Nothing
        End If
    End Sub

    '**************************************************
    '*  選択行の枠線を削除
    '**************************************************
    Private Sub DataGridView1_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridView1.RowPrePaint
        ' Removing the Focus part stops the dotted focus rectangle from being drawn on the
        ' selected row.
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
    End Sub

    '**************************************************
    '*  選択状態（チェックボックス）を反転する
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Protected Overridable Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A negative RowIndex is the column header row, which has no check cell.
        If e.RowIndex < 0 Then Exit Sub

        ' Flipping the value from code raises CellValueChanged, so colours, counts and channel
        ' numbers follow exactly as after a click.
        Me.DataGridView1.Item(0, e.RowIndex).Value = Not CType(Me.DataGridView1.Item(0, e.RowIndex).Value, Boolean)
    End Sub

    '**************************************************
    '*  右クリックのときコンテキストメニューを表示する
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown

        ' Only right-clicks attach the context menu.
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        ' A right-click on the header row detaches the context menu so no menu appears there.
        If e.RowIndex < 0 Then
            Me.DataGridView1.ContextMenuStrip = Nothing
            Exit Sub
        End If

        ' The context items copy the enabled state of their main-menu twins at the moment of the
        ' click. SetMenuItem and Set_MenuItemSelectAllSelectEnabled only change the main menu.
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStripMenuItemSelectAdd.Enabled = Me.MenuItemSelectAdd.Enabled
        Me.ToolStripMenuItemSelectClear.Enabled = Me.MenuItemSelectClear.Enabled
        Me.ToolStripMenuItemSelectAllSelect.Enabled = Me.MenuItemSelectAllSelect.Enabled
        Me.ToolStripMenuItemSelectAllClear.Enabled = Me.MenuItemSelectAllClear.Enabled
        Me.ToolStripMenuItemSelectInst.Enabled = Me.MenuItemSelectInst.Enabled
        Me.ToolStripMenuItemSelectInteg.Enabled = Me.MenuItemSelectInteg.Enabled
        Me.ToolStripMenuItemSelectMax.Enabled = Me.MenuItemSelectMax.Enabled
        Me.ToolStripMenuItemSelectMin.Enabled = Me.MenuItemSelectMin.Enabled
        Me.ToolStripMenuItemSelectAve.Enabled = Me.MenuItemSelectAve.Enabled
        Me.ToolStripMenuItemSelectLogic.Enabled = Me.MenuItemSelectLogic.Enabled
    End Sub

    '**************************************************
    '*  クリック時コンテキストメニューを表示しない
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' Every mouse press on the grid clears the menu. The context menu is only attached by the
        ' right-click row handling in CellMouseDown.
        Me.DataGridView1.ContextMenuStrip = Nothing
    End Sub

    '**************************************************
    '*  コンボボックスでチェックを入れた時に、項目を探して
    '*      選択して画面をアップデートする
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub ID_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbComIDStart.SelectedIndexChanged, CmbComIDEnd.SelectedIndexChanged, ComboMidIDStart.SelectedIndexChanged, ComboMidIDEnd.SelectedIndexChanged, SelectIdRadioButton.CheckedChanged, AllIdRadioButton.CheckedChanged
        ' Setting SelectedIndex below raises this same handler again. The static flag makes those
        ' nested calls return at once, so one user action gives one DispMember pass.
        Static fCMBChanging As Boolean

        If fCMBChanging Then Exit Sub
        ' During Init the combos are still being filled, so no filtering happens yet.
        If fInitializing Then Exit Sub

        fCMBChanging = True

        ' A start later than the end is swapped. Example: start index 3 and end index 1 become
        ' start 1 and end 3.
        If Me.CmbComIDStart.SelectedIndex > Me.CmbComIDEnd.SelectedIndex Then
            Dim idx As Integer = Me.CmbComIDStart.SelectedIndex
            Me.CmbComIDStart.SelectedIndex = Me.CmbComIDEnd.SelectedIndex
            Me.CmbComIDEnd.SelectedIndex = idx
        End If
        If Me.ComboMidIDStart.SelectedIndex > Me.ComboMidIDEnd.SelectedIndex Then
            Dim idx As Integer = Me.ComboMidIDStart.SelectedIndex
            Me.ComboMidIDStart.SelectedIndex = Me.ComboMidIDEnd.SelectedIndex
            Me.ComboMidIDEnd.SelectedIndex = idx
        End If


        ' The upper-ID combos are usable only when the "select ID" radio button is on.
        Dim mnr As Boolean = Me.SelectIdRadioButton.Checked
        Me.CmbComIDStart.Enabled = mnr
        Me.CmbComIDEnd.Enabled = mnr

        ' With "all" selected the combos snap back to the full range, so switching back later
        ' starts from everything.
        If Not mnr Then
            Me.CmbComIDStart.SelectedIndex = 0
            Me.CmbComIDEnd.SelectedIndex = Me.CmbComIDEnd.Items.Count - 1
        End If

        ' The middle-ID range applies only when one upper ID is chosen, meaning start equals end.
        ' Otherwise it is reset to 1–63 and IsDispMember_MiddleID ignores it.
        Me.PanelMiddleID.Enabled = (mnr AndAlso Me.CmbComIDStart.SelectedIndex = Me.CmbComIDEnd.SelectedIndex)
        If Not Me.PanelMiddleID.Enabled Then
            Me.ComboMidIDStart.SelectedIndex = 0
            Me.ComboMidIDEnd.SelectedIndex = Me.ComboMidIDEnd.Items.Count - 1
        End If

        Call DispMember()

        fCMBChanging = False
    End Sub

    Private Sub Condition_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBoxKeyWord1.KeyDown, TextBoxKeyWord2.KeyDown
        ' Enter applies the keyword filter at once. Leaving the box does the same through
        ' Condition_Changed.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Call DispMember()
    End Sub

    Private Sub Condition_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboModel.SelectedIndexChanged, ComboSerialNo.SelectedIndexChanged, ComboAttribute.SelectedIndexChanged, TextBoxKeyWord1.LostFocus, TextBoxKeyWord2.LostFocus
        ' Filter combo changes raised while Init fills them are ignored.
        If fInitializing Then Exit Sub

        Call DispMember()
    End Sub

    '*************************************************
    '*  上位ID（ID_Upper）がパネルの値の範囲にふくまれるか返す
    '*************************************************
    Private Function IsDispMember_UpperID(ByVal UpperID As Integer) As Boolean
        ' With "all" selected the upper-ID combos are not consulted at all.
        If Me.AllIdRadioButton.Checked Then Return True


        ' The range is inclusive and read from the combo texts, which hold the integers added in
        ' InitCmbComID.
        Return (UpperID >= CInt(CmbComIDStart.Text) AndAlso UpperID <= CInt(CmbComIDEnd.Text))
    End Function
    '*************************************************
    '*  中位ID（ID_Middle）がパネルの値の範囲にふくまれるか返す
    '*************************************************
    Private Function IsDispMember_MiddleID(ByVal MidID As Integer) As Boolean
        ' A disabled middle-ID panel means no middle-ID restriction.
        If Not Me.PanelMiddleID.Enabled Then Return True

        Return (MidID >= CInt(Me.ComboMidIDStart.Text) AndAlso MidID <= CInt(Me.ComboMidIDEnd.Text))
    End Function

    '*************************************************
    '*  文字列がキーワード（KeyWord）を含んでいるかどうか返す
    '*************************************************
    Private Function IsDispMember_KeyWord(ByVal s As String, ByVal KeyWord As String) As Boolean
        ' An empty or missing keyword matches every row.
        If KeyWord Is Nothing OrElse KeyWord = "" Then Return True

        ' InStr returns the 1-based position of KeyWord, or 0 when it is absent. Example: "abc"
        ' with "b" gives 2, which counts as a match.
        Return (InStr(s, KeyWord) <> 0)
    End Function

    '*************************************************
    '*  コンボボックスの絞込み項目が空白のときTrue,（全て表示）
    '*  項目が一致する、True、一致しない場合Falseを返す
    '*************************************************
    Private Function IsDispMember_Combo(ByVal CellValue As Object, ByVal Combo As ComboBox) As Boolean
        ' Anything other than a non-empty string in the cell, such as a blank attribute or model,
        ' passes this filter.
        Dim info As String = TryCast(CellValue, String)
        If ModuleString.IsNullOrEmpty(info) Then Return True

        ' Index 0 is the "show all" entry, and an empty or unselected combo also filters nothing.
        If Combo Is Nothing OrElse Combo.Items.Count = 0 OrElse Combo.SelectedIndex <= 0 Then Return True

        ' String.Compare here is case-sensitive and culture-sensitive, so the cell text must match
        ' the combo entry exactly.
        Return (String.Compare(info, Combo.Text) = 0)
    End Function

    '*************************************************
    '*  表示条件に従って測定項目の表示・非表示を制御する
    '*************************************************
    Private Sub DispMember()
        ' Surrounding spaces are trimmed, so a keyword of only spaces becomes empty and filters
        ' nothing.
        Dim KeyWord1 As String = Trim(Me.TextBoxKeyWord1.Text)
        Dim KeyWord2 As String = Trim(Me.TextBoxKeyWord2.Text)
        Dim FirstFlg As Boolean

        With Me.DataGridView1
            ' The grid is disabled while many rows change visibility and enabled again right after
            ' the loop.
            .Enabled = False

            For iRowIndex As Integer = 0 To .Rows.Count - 1
                Dim rec As ClassRecMember = CType(.Rows(iRowIndex).Tag, ClassRecMember)

                ' Tests run in a fixed order: upper ID, middle ID, keyword 1 on the model comment,
                ' keyword 2 on the comment, attribute, model, serial. The first failure hides the
                ' row and skips the rest.
                If Not IsDispMember_UpperID(rec.ID_Upper) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                If Not IsDispMember_MiddleID(rec.ID_Middle) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                ' Keyword 1 searches the model comment column only.
                If Not IsDispMember_KeyWord(CStr(.Rows(iRowIndex).Cells(Me.ColumnModelComment.Index).Value.ToString), KeyWord1) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                ' Keyword 2 searches the comment column only.
                If Not IsDispMember_KeyWord(CStr(.Rows(iRowIndex).Cells(Me.ColumnComment.Index).Value.ToString), KeyWord2) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                ' The last three tests compare the displayed cell texts with the chosen entries of
                ' the attribute, model and serial combos.
                If Not Me.IsDispMember_Combo(.Rows(iRowIndex).Cells(Me.ColumnAttribute.Index).Value, Me.ComboAttribute) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                If Not Me.IsDispMember_Combo(.Rows(iRowIndex).Cells(Me.ColumnModel.Index).Value, Me.ComboModel) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                If Not Me.IsDispMember_Combo(.Rows(iRowIndex).Cells(Me.ColumnSerialNo.Index).Value, Me.ComboSerialNo) Then
                    .Rows(iRowIndex).Visible = False
                    Continue For
                End If

                ' A row passing every test is made visible again, so loosening a filter brings
                ' back rows hidden by an earlier pass.
                .Rows(iRowIndex).Visible = True
            Next
            .Enabled = True

            ' The second loop leaves exactly one selected row, the first visible one, scrolled to
            ' the top with its check cell current. Other visible rows are deselected and hidden
            ' rows keep their selection state.
            FirstFlg = True

            For iRowIndex As Integer = 0 To .Rows.Count - 1
                If Not .Rows(iRowIndex).Visible Then Continue For

                ' FirstFlg is True only until the first visible row is found. If no row is visible
                ' the selection, scroll position and current cell stay as they were.
                If FirstFlg Then
                    FirstFlg = False
                    '選択
                    .Rows(iRowIndex).Selected = True
                    ' 最初に見える行が先頭になる位置へスクロール
                    .FirstDisplayedScrollingRowIndex = iRowIndex
                    'アクティブセルをチェックに移動
                    .CurrentCell = .Item(Me.ColumnCheck.Index, iRowIndex)
                Else
                    .Rows(iRowIndex).Selected = False
                End If
            Next
        End With

        ' Visibility changes affect the attribute menus and the candidate count, so both are
        ' refreshed after every filter pass.
        Call UpdateSelectInfo()
    End Sub

    '**************************************************
    '*  指定属性項目の存在を調べる
    '*
    '*  引数(att): 調べる属性
    '**************************************************
    Protected Overridable Function ExistsAttribute(ByVal Att As RecMemberAttribute) As Boolean
        ' Hidden rows are skipped, so a menu for an attribute present only among filtered-out rows
        ' stays disabled.
        Dim Attribute As RecMemberAttribute

        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            With Me.DataGridView1.Rows(i)
                If Not .Visible Then Continue For

                Attribute = CType(Me.DataGridView1.Rows(i).Tag, ClassRecMember).Attribute
                If Attribute = Att Then Return True
            End With
        Next
        Return False
    End Function

    '**************************************************
    '*  "全て選択"のとき、表示されている行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectAllSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectAllSelect.Click, ToolStripMenuItemSelectAllSelect.Click
        ' Only rows that pass the current filters are ticked. Each assignment raises
        ' CellValueChanged on its own.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            If Not Me.DataGridView1.Rows(i).Visible Then Continue For

            'チェックを入れる
            Me.DataGridView1.Item(0, i).Value = True
        Next
    End Sub

    '**************************************************
    '*  "全て選択解除"のとき、全ての行のチェックを外す
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectAllClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectAllClear.Click, ToolStripMenuItemSelectAllClear.Click
        ' Unlike select-all, this clears every row, hidden ones included.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            'チェックを外す
            Me.DataGridView1.Item(0, i).Value = False
        Next
    End Sub

    '**************************************************
    '*  "選択範囲の追加"のとき、選択されている行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    'オートメーションのための処理分岐を行うため public/overridable
    Protected Overridable Sub MenuItemSelectAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectAdd.Click, ToolStripMenuItemSelectAdd.Click

        ' Only highlighted rows that are still visible get ticked. The loop goes through
        ' SelectedRows, not the check state.
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows
            If Not Me.DataGridView1.Rows(r.Index).Visible Then Continue For

            'チェックを入れる
            Me.DataGridView1.Item(0, r.Index).Value = True
        Next
    End Sub

    '**************************************************
    '*  "選択範囲の選択解除"のとき、選択されている行のチェックを外す
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectClear.Click, ToolStripMenuItemSelectClear.Click
        ' Same rules as adding: highlighted and visible rows only.
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows

            If Not Me.DataGridView1.Rows(r.Index).Visible Then Continue For

            'チェックを外す
            Me.DataGridView1.Item(0, r.Index).Value = False
        Next
    End Sub

    '**************************************************
    '*  [瞬時値]を選択メニュー
    '*      "瞬時値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectInst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectInst.Click, ToolStripMenuItemSelectInst.Click
        ' Each attribute menu delegates to CheckBoxOnSelectAttribute with its own enum value.
        CheckBoxOnSelectAttribute(RecMemberAttribute.Inst)
    End Sub

    '**************************************************
    '*  [積算値]を選択メニュー
    '*      "積算値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectInteg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectInteg.Click, ToolStripMenuItemSelectInteg.Click
        CheckBoxOnSelectAttribute(RecMemberAttribute.Integ)
    End Sub

    '**************************************************
    '*  [最大値]を選択メニュー
    '*      "最大値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectMax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectMax.Click, ToolStripMenuItemSelectMax.Click
        CheckBoxOnSelectAttribute(RecMemberAttribute.Max)
    End Sub

    '**************************************************
    '*  [最小値]を選択メニュー
    '*      "最小値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectMin.Click, ToolStripMenuItemSelectMin.Click
        CheckBoxOnSelectAttribute(RecMemberAttribute.Min)
    End Sub

    '**************************************************
    '*  [平均値]を選択メニュー
    '*      "平均値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectAve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectAve.Click, ToolStripMenuItemSelectAve.Click
        CheckBoxOnSelectAttribute(RecMemberAttribute.Ave)
    End Sub

    '**************************************************
    '*  [論理値に全てチェックを入れる]を選択メニュー
    '*      "論理値を全て選択"のとき、該当する行にチェックを入れる
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemSelectLogic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectLogic.Click, ToolStripMenuItemSelectLogic.Click
        CheckBoxOnSelectAttribute(RecMemberAttribute.Logic)
    End Sub

    '**************************************************
    '*  指定属性項目にチェックを入れる
    '*
    '*  引数(att): チェックを入れる属性
    '**************************************************
    Private Sub CheckBoxOnSelectAttribute(ByVal Att As RecMemberAttribute)
        Dim Attribute As RecMemberAttribute

        ' Ticks every row with the attribute, hidden rows included, although the menu itself is
        ' enabled only when a visible row has it.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Attribute = CType(Me.DataGridView1.Rows(i).Tag, ClassRecMember).Attribute

            If Attribute = Att Then
                'チェックを入れる
                Me.DataGridView1.Item(0, i).Value = True
            End If
        Next
    End Sub

    '**************************************************
    '*  行を一つ移動する
    '*
    '*  引数(fromIndex): 移動前行
    '*  引数(toIndex): 移動後行
    '**************************************************
    Private fReplacing As Boolean

    ''' <summary>
    ''' Removes the row and reinserts the same object at toIndex. The guard flag keeps
    ''' UpdateSelectInfo out of the move, and channel numbers are recomputed at the end because grid
    ''' order changed.
    ''' </summary>
    Private Sub MoveItem(ByVal fromIndex As Integer, ByVal toIndex As Integer)
        Dim r As DataGridViewRow

        Me.fReplacing = True

        r = Me.DataGridView1.Rows(fromIndex)
        Me.DataGridView1.Rows.Remove(r)
        Me.DataGridView1.Rows.Insert(toIndex, r)

        Call SetDispCHNo()
        Me.fReplacing = False
    End Sub

    '**************************************************
    '*  選択を"indexのみ"にする
    '*
    '*  引数(index): 単一選択する行
    '**************************************************
    Private Sub SetOneSelect(ByVal index As Integer)
        ' Leaves exactly one row highlighted, so add and clear actions after a move affect only
        ' the moved row.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            With Me.DataGridView1.Rows(i)
                If i = index Then
                    .Selected = True
                Else
                    .Selected = False
                End If
            End With
        Next
    End Sub

    '**************************************************
    '*  メンバIDごとに整列 -- menu処理
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignMemberID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignMemberID.Click
        ' Each align menu item sorts the grid by one column. Repeating the same item flips the
        ' direction (see DataGridView1_Sort).
        Me.DataGridView1_Sort(Me.ColumnMemberID)
    End Sub
    '**************************************************
    '*  機種ごとに整列
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignModuleComment.Click
        Me.DataGridView1_Sort(Me.ColumnModelComment)
    End Sub

    '**************************************************
    '*  測定項目ごとに整列
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignItem.Click
        Me.DataGridView1_Sort(Me.ColumnComment)
    End Sub

    '**************************************************
    '*  属性ごとに整列
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignAttribute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignAttribute.Click
        Me.DataGridView1_Sort(Me.ColumnAttribute)
    End Sub

    Private Sub MenuItemAlignModel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignModel.Click
        Me.DataGridView1_Sort(Me.ColumnModel)
    End Sub

    Private Sub MenuItemAlignSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignSerial.Click
        Me.DataGridView1_Sort(Me.ColumnSerialNo)
    End Sub

    Private Sub MenuItemAlignInit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignInit.Click
        ' Direction 0 is ListSortDirection.Ascending, so this always sorts by member ID text
        ' ascending instead of toggling.
        Me.DataGridView1_Sort(Me.ColumnMemberID, 0)
    End Sub

    '**************************************************
    '*  選択項目を上へ
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignUp.Click
        Dim r As Integer
        Dim c As Integer
        Dim i As Integer

        ' Moving needs a current cell to tell which row to move.
        If Me.DataGridView1.CurrentCell Is Nothing Then Exit Sub

        r = Me.DataGridView1.CurrentCell.RowIndex
        c = Me.DataGridView1.CurrentCell.ColumnIndex

        ' The target is the nearest visible row above, skipping hidden ones. Example: current row
        ' 5 with rows 3 and 4 hidden moves to index 2, and the old rows 2–4 shift down to 3–5. At
        ' the top visible row nothing happens.
        i = GetPrevVisibleIndex(r)
        If i < 0 Then
            Exit Sub
        End If

        '選択を"ちぇっくしたもの"にする
        Call SetOneSelect(r)
        ' After the move the current cell is set to the same column at the row's new index, so
        ' repeated presses keep moving the same row.
        Call MoveItem(r, i)
        Me.DataGridView1.CurrentCell = Me.DataGridView1(c, i)
    End Sub

    '**************************************************
    '*  選択項目を下へ
    '*
    '*  引数(sender): 発信元
    '*  引数(e): 引数
    '**************************************************
    Private Sub MenuItemAlignDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignDown.Click
        Dim r As Integer
        Dim c As Integer
        Dim i As Integer

        If Me.DataGridView1.CurrentCell Is Nothing Then Exit Sub
        r = Me.DataGridView1.CurrentCell.RowIndex
        c = Me.DataGridView1.CurrentCell.ColumnIndex

        ' The target is the nearest visible row below. Example: row 2 with next visible row 5 is
        ' removed, which shifts the old row 5 to index 4, and is reinserted at 5, just after it.
        i = GetNextVisibleIndex(r)

        If i < 0 Then
            Exit Sub
        End If

        '選択を"ちぇっくしたもの"にする
        Call SetOneSelect(r)
        Call MoveItem(r, i)
        Me.DataGridView1.CurrentCell = Me.DataGridView1(c, i)
    End Sub

    '**************************************************
    '*  表示されている項目で、指定行よりも次にあるものを返す
    '*
    '*  引数(index): 基準行
    '**************************************************
    Private Function GetNextVisibleIndex(ByVal index As Integer) As Integer
        Dim i As Integer
        Dim r As Integer

        r = -1

        With Me.DataGridView1
            ' Returns -1 when no visible row follows index.
            For i = index + 1 To .Rows.Count - 1
                If .Rows(i).Visible Then
                    r = i
                    Exit For
                End If
            Next
        End With

        Return r
    End Function

    '**************************************************
    '*  表示されている項目で、指定行よりも前にあるものを返す
    '*
    '*  引数(index): 基準行
    '**************************************************
    Private Function GetPrevVisibleIndex(ByVal index As Integer) As Integer
        Dim i As Integer
        Dim r As Integer

        r = -1

        With Me.DataGridView1
            ' Returns -1 when no visible row precedes index, including when index is 0.
            For i = index - 1 To 0 Step -1
                If .Rows(i).Visible Then
                    r = i
                    Exit For
                End If
            Next
        End With

        Return r
    End Function


    '*************************************************
    '*  データグリッドビューのソート
    '*  デフォルト順に戻す場合は Direction に 0 を設定する。
    '*
    '*  引数(sortColumn): ソートキーになる列
    '*  引数(Direction) 省略可 ソート順方向。省略したときは交互に変化する。
    '*************************************************
    Private Sub DataGridView1_Sort(ByVal sortColumn As DataGridViewColumn, Optional ByVal Direction As Integer = -1)
        Dim sort As System.ComponentModel.ListSortDirection
        sort = System.ComponentModel.ListSortDirection.Ascending

        ' An explicit Direction always wins. Otherwise the same column as the grid's last sort
        ' flips ascending to descending and back, and a different column starts ascending.
        If Direction <> -1 Then
            '指定があればセット
            sort = CType(Direction, System.ComponentModel.ListSortDirection)
        ElseIf (Not (Me.DataGridView1.SortedColumn Is Nothing)) AndAlso Me.DataGridView1.SortedColumn.Equals(sortColumn) Then
            '前回指定があれば逆にする
            If Me.DataGridView1.SortOrder = SortOrder.Ascending Then
                sort = System.ComponentModel.ListSortDirection.Descending
            Else
                sort = System.ComponentModel.ListSortDirection.Ascending
            End If
        End If

        ' DataGridView sorts the rows by cell value, and the Sorted handler then renumbers the
        ' display channels for the new order.
        Me.DataGridView1.Sort(sortColumn, sort)
    End Sub

    Private Sub DataGridView1_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted
        ' Ticked rows move during a sort, so their 1, 2, 3… numbering is recomputed from the new
        ' order.
        Me.SetDispCHNo()
    End Sub

    '**************************************************
    '*  言語を設定
    '**************************************************
    Private Sub InitResources()
        ' Every visible text comes from resource strings. The context menu items reuse the main
        ' menu strings, so each pair shows the same wording.
        Me.ColumnMemberID.HeaderText = Res_FormBaseList.Res_MemberID
        Me.ColumnModelComment.HeaderText = Res_FormBaseList.Res_Type
        Me.ColumnComment.HeaderText = Res_AllCommon.ResC_MeasureItem
        Me.ColumnAttribute.HeaderText = Res_AllCommon.ResC_Attribute
        Me.ColumnDispCH.HeaderText = Res_AllCommon.ResC_Item
        Me.ColumnModel.HeaderText = Res_FormBaseList.Res_Model
        Me.ColumnSerialNo.HeaderText = Res_AllCommon.ResC_SerialNo
        Me.ColumnUnit.HeaderText = Res_AllCommon.ResC_Unit
        Me.ColumnStartDate.HeaderText = Res_FormBaseList.Res_StartDate

        Me.LabelNote.Text = Res_FormBaseList.Res_LabelNote
        Me.MenuItemSelect.Text = Res_FormBaseList.Res_MenuItemSelect
        Me.MenuItemSelectAllSelect.Text = Res_FormBaseList.Res_MenuItemSelectAllSelect
        Me.MenuItemSelectAllClear.Text = Res_FormBaseList.Res_MenuItemSelectAllClear
        Me.MenuItemSelectAdd.Text = Res_FormBaseList.Res_MenuItemSelectAdd
        Me.MenuItemSelectClear.Text = Res_FormBaseList.Res_MenuItemSelectClear
        Me.MenuItemSelectInst.Text = Res_FormBaseList.Res_MenuItemSelectInst
        Me.MenuItemSelectInteg.Text = Res_FormBaseList.Res_MenuItemSelectInteg
        Me.MenuItemSelectMax.Text = Res_FormBaseList.Res_MenuItemSelectMax
        Me.MenuItemSelectMin.Text = Res_FormBaseList.Res_MenuItemSelectMin
        Me.MenuItemSelectAve.Text = Res_FormBaseList.Res_MenuItemSelectAve
        Me.MenuItemSelectLogic.Text = Res_FormBaseList.Res_MenuItemSelectLogic
        Me.MenuItemAlign.Text = Res_FormBaseList.Res_MenuItemAlign
        Me.MenuItemAlignModel.Text = Res_FormBaseList.Res_SortModel
        Me.MenuItemAlignSerial.Text = Res_FormBaseList.Res_SortSerial
        Me.MenuItemAlignInit.Text = Res_FormBaseList.Res_SortInit
        Me.MenuItemAlignMemberID.Text = Res_FormBaseList.Res_MenuItemAlignMemberID
        Me.MenuItemAlignModuleComment.Text = Res_FormBaseList.Res_MenuItemAlignComment
        Me.MenuItemAlignItem.Text = Res_FormBaseList.Res_MenuItemAlignItem
        Me.MenuItemAlignAttribute.Text = Res_FormBaseList.Res_MenuItemAlignAttribute
        Me.MenuItemAlignUp.Text = Res_FormBaseList.Res_MenuItemAlignUp
        Me.MenuItemAlignDown.Text = Res_FormBaseList.Res_MenuItemAlignDown

        Me.GroupModel.Text = Res_FormBaseList.Res_GroupModel
        Me.GroupSerialNo.Text = Res_FormBaseList.Res_GroupSerial
        Me.GroupCondition.Text = Res_FormBaseList.Res_GroupCondition
        Me.GroupType.Text = Res_FormBaseList.Res_GroupType
        Me.LabelSelectItemNote1.Text = Res_FormBaseList.Res_LabelSelectItemNote
        Me.GroupItem.Text = Res_FormBaseList.Res_GroupItem
        Me.LabelSelectItemNote2.Text = Res_FormBaseList.Res_LabelSelectItemNote
        Me.GroupAttribute.Text = Res_FormBaseList.Res_GroupAttribute
        Me.GroupMemberID.Text = Res_FormBaseList.Res_GroupMemberID
        Me.LabelMiddleID.Text = Res_FormBaseList.Res_MiddleID
        Me.LabelTo2.Text = Res_FormBaseList.Res_kara
        Me.LabelTo1.Text = Res_FormBaseList.Res_kara
        Me.SelectIdRadioButton.Text = Res_FormBaseList.Res_UpperID
        Me.AllIdRadioButton.Text = Res_FormBaseList.Res_DispAll

        Me.ButtonCancel.Text = Res_FormBaseList.Res_ButtonCancel
        Me.ButtonOK.Text = Res_FormBaseList.Res_ButtonOK

        Me.ToolStripMenuItemSelectAllSelect.Text = Res_FormBaseList.Res_MenuItemSelectAllSelect
        Me.ToolStripMenuItemSelectAllClear.Text = Res_FormBaseList.Res_MenuItemSelectAllClear
        Me.ToolStripMenuItemSelectAdd.Text = Res_FormBaseList.Res_MenuItemSelectAdd
        Me.ToolStripMenuItemSelectClear.Text = Res_FormBaseList.Res_MenuItemSelectClear
        Me.ToolStripMenuItemSelectInst.Text = Res_FormBaseList.Res_MenuItemSelectInst
        Me.ToolStripMenuItemSelectInteg.Text = Res_FormBaseList.Res_MenuItemSelectInteg
        Me.ToolStripMenuItemSelectMax.Text = Res_FormBaseList.Res_MenuItemSelectMax
        Me.ToolStripMenuItemSelectMin.Text = Res_FormBaseList.Res_MenuItemSelectMin
        Me.ToolStripMenuItemSelectAve.Text = Res_FormBaseList.Res_MenuItemSelectAve
        Me.ToolStripMenuItemSelectLogic.Text = Res_FormBaseList.Res_MenuItemSelectLogic
    End Sub

    '**************************************************
    '*  コントロールの配置
    '**************************************************
    Private Sub InitControlLocation()
        ' Each middle-ID control is placed just right of the previous one by BetweenControlWidth.
        Me.ComboMidIDStart.Location = ModuleFormTool.BetweenControlWidth(Me.LabelMiddleID, Me.ComboMidIDStart)
        Me.LabelTo2.Location = ModuleFormTool.BetweenControlWidth(Me.ComboMidIDStart, Me.LabelTo2)
        Me.ComboMidIDEnd.Location = ModuleFormTool.BetweenControlWidth(Me.LabelTo2, Me.ComboMidIDEnd)

        ' The upper-ID controls take the middle-ID X positions plus PanelMiddleID's X, so the two
        ' ranges line up in the same columns on screen.
        Me.CmbComIDStart.Location = New Point(Me.ComboMidIDStart.Location.X + Me.PanelMiddleID.Location.X, Me.CmbComIDStart.Location.Y)
        Me.LabelTo1.Location = New Point(Me.LabelTo2.Location.X + Me.PanelMiddleID.Location.X, Me.LabelTo1.Location.Y)
        Me.CmbComIDEnd.Location = New Point(Me.ComboMidIDEnd.Location.X + Me.PanelMiddleID.Location.X, Me.CmbComIDEnd.Location.Y)
    End Sub

    ''' <summary>
    ''' Returns the live list filled by the OK handler, not a copy. It reflects the check state at
    ''' the last OK click.
    ''' </summary>
    Public ReadOnly Property SelectedMember() As List(Of ClassRecMember)
        Get
            Return Me.ListSelectedRecMember
        End Get
    End Property
End Class
