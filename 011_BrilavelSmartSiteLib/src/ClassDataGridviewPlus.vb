'ClassKeyControlPresenterの補助
''' <remarks>
''' <para> Dgv.AllowUserToAddRows = False 新規行追加時にエラーになるため回避用</para></remarks>
Public Class ClassDataGridViewPlus

	''' <summary>
	''' Grid that this helper attaches to; it is set in the constructor and cleared by Dispose.
	''' </summary>
	Private Dgv As DataGridView

	''' <summary>
	''' DgvへのOle D&D登録
	''' </summary>
	Public Sub New(ByVal aDgv As DataGridView)
		Dgv = aDgv

		With Dgv
			AddHandler .DataError, AddressOf DataGridView_DataError
			AddHandler .DragEnter, AddressOf DataGridView_DragEnter
			AddHandler .DragDrop, AddressOf DataGridView_DragDrop
			AddHandler .CellMouseMove, AddressOf DataGridView_CellMouseMove
			' AllowDrop must be True for the grid to raise DragEnter and DragDrop at all.
			.AllowDrop = True
		End With
	End Sub

	''' <summary>
	''' Detaches the four handlers added in New; until it is called, the grid keeps routing its
	''' events to this helper.
	''' </summary>
	Public Sub Dispose()
		With Dgv
			RemoveHandler .DataError, AddressOf DataGridView_DataError
			RemoveHandler .DragEnter, AddressOf DataGridView_DragEnter
			RemoveHandler .DragDrop, AddressOf DataGridView_DragDrop
			RemoveHandler .CellMouseMove, AddressOf DataGridView_CellMouseMove
		End With

		Dgv = Nothing
	End Sub

	''' <summary>
	''' Sample objects; only their runtime types, not their values, decide which custom drag formats
	''' are accepted and extracted.
	''' </summary>
	Private DropEnableObject As List(Of Object) 'ドロップ許諾の対象
	Private DragDropFunc As DelegateDragDropFunc 'ドロップ確定時実行関数

	''' <summary>
	''' ドロップ許諾対象と確定時実行関数を登録
	''' </summary>
	''' <remarks>
	''' <para> ClipBoardのPasteは動作しないため</para></remarks>
	Public Sub EntryCustomDragDrop(ByVal aDropEnableObject As List(Of Object), ByVal CallBackFunc As DelegateDragDropFunc)
		DropEnableObject = aDropEnableObject
		DragDropFunc = CallBackFunc
	End Sub

	''' <summary>
	''' ドラッグされた要素が登録されているフォーマットか確認する（NothingもTrueとなる）
	''' </summary>
	Private Sub DataGridView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		' String and List(Of String) data are accepted whatever is registered; other data is
		' accepted only when it offers the runtime type of a registered sample object, and is
		' otherwise refused.
		If e.Data.GetDataPresent(GetType(List(Of String))) OrElse
		e.Data.GetDataPresent(GetType(String)) Then 'List(Of String)型は他のライブラリでも使われる可能性があるため通常はObject型のカスタムドラッグアンドドロップを使う
			e.Effect = DragDropEffects.Move 'DragDrop実行
		Else
			If DropEnableObject IsNot Nothing Then

				For Each obj In DropEnableObject

					If e.Data.GetDataPresent(obj.GetType) Then 'ドロップ許容型以外は、受け付けない(Nothingは、受け付ける)
						e.Effect = DragDropEffects.Move 'DragDrop実行
						Exit Sub
					End If
				Next
			End If
			e.Effect = DragDropEffects.None 'DragDrop非実行
		End If
	End Sub

	''' <summary>
	''' ドラッグされた要素をドロップ保留オブジェクトに登録
	''' </summary>
	Private Sub DataGridView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
		' Only stores the data and sets fDropped; the target cell is chosen and the data applied
		' on the next CellMouseMove.
		CustomDroppedObject = Nothing

		If e.Data.GetDataPresent(GetType(List(Of String))) Then 'List(Of String)のドロップを受け入れる

			DroppedList = CType(e.Data.GetData(GetType(List(Of String))), List(Of String))
		ElseIf e.Data.GetDataPresent(GetType(String)) Then 'String型のドロップを受け入れるよう拡張
			DroppedList = New List(Of String)
			DroppedList.Add(CType(e.Data.GetData(GetType(String)), String))
		ElseIf DropEnableObject IsNot Nothing Then

			For Each obj In DropEnableObject

				' There is no Exit For here, so when several registered types are present the last
				' one in the list wins.
				If e.Data.GetDataPresent(obj.GetType) Then CustomDroppedObject = e.Data.GetData(obj.GetType)
			Next
		Else
			Exit Sub
		End If

		fDropped = True 'ドロップ保留
	End Sub


	Private fDropped As Boolean 'ドロップ済み判定
	Private DroppedList As List(Of String) 'CellClip用ドロップ保留オブジェクト
	Private CustomDroppedObject As Object 'CustomDragDrop用保留オブジェクト


	''' <summary>
	''' ドロップ確定時実行
	''' </summary>
	Private Sub DataGridView_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
		' The flag is cleared before the index check, so a pending drop is discarded if the first
		' move after it is over a header (index -1).
		If Not fDropped Then Exit Sub
		fDropped = False

		If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

		Dim DropCell = Dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)

		' Custom objects go to the registered callback, while string data is pasted starting at
		' the drop cell.
		If CustomDroppedObject IsNot Nothing Then
			If DragDropFunc IsNot Nothing Then DragDropFunc(DropCell, CustomDroppedObject)
		Else
			Paste(DropCell, DroppedList.ToArray) 'ドラッグされた行(セル)が先頭行と固定し貼り付け
		End If

		'セル移動
		With Dgv
			' Makes the drop cell the only selected cell and the current cell, then repaints the
			' grid.
			.ClearSelection()
			DropCell.Selected = True
			.CurrentCell = DropCell
			.Update()
		End With
	End Sub


	''' <summary>
	''' Dgvデータエラー例外回避用
	''' </summary>
	Private Sub DataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
		' Because this handler is attached, the grid does not show its default error dialog when a
		' value fails to convert.
		e.Cancel = False
	End Sub

	''' <summary>
	''' 表形式ドロップに対応するよう拡張
	''' </summary>
	''' <param name="Cell">開始セル</param>
	''' <param name="PasteStrs">ドロップオブジェクト</param>
	''' <remarks>
	''' <para>１．Dgv.AllowUserToAddRows = Trueのとき、最終行は設定できない</para></remarks>
	Private Sub Paste(ByVal Cell As DataGridViewCell, ByVal PasteStrs As String())

		' Each string fills one cell, moving right along the same row; for example, three strings
		' dropped on column 2 of a four-column grid fill columns 2 and 3, and the third is lost
		' when the last column is reached.
		For i = 0 To PasteStrs.GetUpperBound(0)
			If TypeOf (Cell) Is DataGridViewCheckBoxCell Then 'チェックボックス番号の場合テキスト貼り付けることができないための拡張
				Dim bValue As Boolean
				' Text that does not parse as a Boolean leaves the checkbox unchanged.
				If Boolean.TryParse(PasteStrs(i), bValue) Then Cell.Value = bValue
			ElseIf TypeOf (Cell) Is DataGridViewComboBoxCell Then

				Dim C = CType(Cell, DataGridViewComboBoxCell)

				' Only string item lists are matched, using an exact, case-sensitive comparison;
				' if nothing matches, the cell keeps its old value.
				If C.Items.Count > 0 AndAlso TypeOf (C.Items(0)) Is String Then '部分文字列切り出し仕様のリストボックス
					For Each st As String In CType(Cell, DataGridViewComboBoxCell).Items

						If String.Compare(st, PasteStrs(i)) = 0 Then
							Cell.Value = st
							Exit For
						End If
					Next
				End If
			Else
				Cell.Value = PasteStrs(i) 'テキスト貼り付け
			End If
			If Cell.ColumnIndex = Cell.DataGridView.ColumnCount - 1 Then Exit For
			Cell = Cell.OwningRow.Cells(Cell.ColumnIndex + 1)
		Next
		' Refreshes the error text of the row and of every cell in it after the values change.
		Cell.DataGridView.UpdateRowErrorText(Cell.RowIndex)

		For i = 0 To Cell.OwningRow.Cells.Count - 1
			Cell.DataGridView.UpdateCellErrorText(i, Cell.RowIndex)
		Next
	End Sub

	''' <summary>
	''' DataGridviewの表示している内容をCSVとして保存する。
	''' </summary>
	''' <returns>出力成功true</returns>
	Public Shared Function OutCSV(ByVal dgv As DataGridView, ByVal FileName As String, Optional ByVal OutHeader As Boolean = True) As Boolean

		Dim Result As Boolean = False

		Dim SB As New System.Text.StringBuilder '作業用変数

		If OutHeader Then
			Dim TopCol = True
			'カラムヘッダの取得
			For Each column As DataGridViewColumn In dgv.Columns
				' Hidden columns are skipped in both the header and the rows, so every line has
				' the same number of fields.
				If Not column.Visible Then Continue For
				If Not TopCol Then SB.Append(",")

				SB.Append(CsvField(column.HeaderText))

				TopCol = False
			Next
			SB.Append(vbCrLf)
		End If


		For Each row As DataGridViewRow In dgv.Rows
			Dim TopCol As Boolean = True '先頭カラムフラグ()
			For Each cell As DataGridViewCell In row.Cells
				If Not cell.Visible Then Continue For
				If Not TopCol Then SB.Append(",")

				SB.Append(CsvField(cell.Value))

				TopCol = False
			Next

			SB.Append(vbCrLf)
		Next

		' The whole text is built in memory first; the file is then overwritten in Shift_JIS, and
		' False is returned only when the writer cannot be opened.
		Dim FS As IO.StreamWriter
		Try
			FS = New IO.StreamWriter(FileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
		Catch ex As Exception
			Return False
		End Try

		FS.Write(SB.ToString)

		FS.Close()
		FS.Dispose()

		Return True

	End Function

	''' <summary>
	''' Callback signature for custom drops: it receives the cell under the pointer and the object
	''' extracted in DragDrop.
	''' </summary>
	Public Delegate Sub DelegateDragDropFunc(ByVal DroppedCell As DataGridViewCell, ByVal DroppedObject As Object)
End Class
