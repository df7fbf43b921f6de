''' <summary>
''' Lets the user pick a table and columns, builds a SELECT statement from them or accepts a
''' hand-typed one, checks it, counts the rows it returns, and then opens F111_TableView with the
''' SQL, table name and row count. Table and field lists come from CC.GetTableList and
''' CC.GetFieldList. PutSQL rebuilds txtSQL whenever the table, checked fields, DISTINCT choice or
''' condition change while auto mode is on. Every programmatic write to txtSQL is wrapped in
''' _eventTb = False so that only the user's own typing turns auto mode off.
''' </summary>
Public Class F110_TableRead

	Private Const FIELD_NG As String = "varbinary" ' 値を読み出さないフィールド型

	''' <summary>
	''' Kept False while InitializeForm fills cbxSelect, so setting its index there does not call
	''' PutSQL.
	''' </summary>
	Private _bCbxSelect As Boolean
	Private _cnst As String = My.Settings.CnSt
	''' <summary>
	''' True except while code itself writes txtSQL; txtSQL_TextChanged only unchecks auto mode when
	''' this is True.
	''' </summary>
	Private _eventTb As Boolean = True

#Region "イベントプロシージャ"
	Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
		Me.Close()
	End Sub

	Private Sub btnClearSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSQL.Click
		'SQL文クリア
		_eventTb = False
		txtSQL.Clear()
		_eventTb = True

		' With every field unchecked, PutSQL finds nothing checked and leaves txtSQL empty;
		' clearing the selection can raise lbxField_SIChanged, which runs PutSQL.
		If chkAutoSql.Checked Then ' 自動作成モードならば
			Dim i As Integer
			For i = 0 To lbxField.Items.Count - 1
				lbxField.SetItemChecked(i, False)
			Next i
			lbxField.SelectedIndex = -1
			Return
		End If

	End Sub

	Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

		' Passed on to F111_TableView as is, even when the hand-written SQL reads another table.
		Dim tableName As String = Convert.ToString(lbxTable.SelectedItem)
		Dim sql As String

		' SQL文の点検
		sql = txtSQL.Text.Trim
		If sql.Length = 0 Then
			CC.ShowMsg("SQL文を入力してください。", CC.EXC)
			Return
		End If
		' The length test comes first so Substring(0, 6) cannot throw on text such as "SEL".
		If sql.Length < 6 OrElse sql.Substring(0, 6).ToUpper <> "SELECT" Then
			CC.ShowMsg("SQL文は「SELECT(select)」から始めてください。", CC.EXC)
			Return
		End If
		' The match ignores case and position, so a column named e.g. DROPDATE is rejected too.
		If sql.ToUpper.Contains("DROP") Then
			CC.ShowMsg("[DROP] を含むSQL文は取り扱えません。", CC.EXC)
			txtSQL.Focus()
			Return
		End If

		' SQL文実施、完全に復帰したら F111_TableView に入る
		Dim msg As String = String.Empty
		Dim count As Integer = 0
		Dim cnSqlS As New SqlClient.SqlConnection(_cnst)

		Dim cmSqlS As New SqlClient.SqlCommand(sql, cnSqlS)
		Dim dr As SqlClient.SqlDataReader
		Dim i As Integer
		Dim fieldCount As Integer
		Dim fldName As String
		Dim num As Integer
		' The statement is run here only to count rows; the reader is read to the end and
		' discarded, and F111_TableView gets the SQL text rather than data.
		Try
			cnSqlS.Open()
			dr = cmSqlS.ExecuteReader()
			' 列名の点検(列数、列名は正しいか？)
			fieldCount = dr.FieldCount
			If fieldCount < 1 Then
				dr.Close()
				cnSqlS.Close()
				CC.ShowMsg("読出す列が存在しません。", CC.EXC)
				Return
			End If
			fldName = String.Empty
			' An unaliased expression such as COUNT(*) comes back with an empty name and is
			' rejected here.
			For i = 0 To fieldCount - 1
				fldName = dr.GetName(i)
				If fldName.Trim.Length = 0 Then
					dr.Close()
					dr = Nothing
					cmSqlS = Nothing
					cnSqlS.Close()
					cnSqlS = Nothing
					num = i + 1
					msg = num.ToString & " 番目の列名が不適切です。"
					CC.ShowMsg(msg, CC.EXC)
					Return
				End If
			Next
			While dr.Read()
				count += 1
			End While
			dr.Close()
			dr = Nothing
			cmSqlS = Nothing
			cnSqlS.Close()
			cnSqlS = Nothing
		Catch ex As Exception
			msg = "このSQL文は、実施不可能です。" & vbCrLf & ex.Message
			CC.ShowMsg(msg, CC.EXC)
			cnSqlS.Close()
			cnSqlS = Nothing
			Return
		End Try

		If count = 0 Then
			CC.ShowMsg("テーブルデータがありません。", CC.EXC)
			Return
		End If


		' For 12000 rows: accepting sets count to 5000; canceling, then accepting the second
		' prompt, keeps 12000; canceling both stops.
		If 5000 < count Then
			num = 5000
			msg = "データ数が " & count.ToString & "件と多いので、" & _
				num.ToString & _
				"件に絞って読み出しますが、よろしいですか？"
			If CC.MsgCanceled(msg) Then ' 処理を中止するならば
				If CC.MsgCanceled("全件のデータを読み出しますか？", True) Then
					CC.ShowMsg("データ読出しを中止します。", CC.INF)
					Return
				End If
			Else
				count = 5000
			End If
		End If

		' This form stays disabled while F111_TableView is shown modally, and is re-enabled when
		' it closes.
		Me.Enabled = False
		With F111_TableView
			.Count110 = count
			.SQL110 = sql
			.Table110 = tableName
			.ShowDialog()
		End With
		Me.Enabled = True
	End Sub

	Private Sub cbxSelect_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxSelect.SelectedIndexChanged
		If _bCbxSelect Then
			PutSQL()
		End If
	End Sub

	Private Sub chkAutoSql_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
	Handles chkAutoSql.CheckedChanged
		PutSQL()
	End Sub

	Private Sub Form_Closing(ByVal sender As Object, _
	ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

		' Closing this form brings the menu form back.
		F050_Menu.Show()
	End Sub

	Private Sub Form_Load(ByVal Sender As Object, _
	ByVal e As System.EventArgs) Handles MyBase.Load

		CC.SetForm(Me)
		InitializeForm()
	End Sub

	Private Sub lbxField_ItemCheck(ByVal sender As Object, _
	ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lbxField.ItemCheck

		' "*" sits at index 0 only when a field list was loaded; checking it unchecks all fields,
		' and checking any field unchecks "*".
		If lbxField.Items(0).ToString = "*" Then
			If e.Index = 0 Then
				If e.NewValue = CheckState.Checked Then
					Dim i As Integer
					For i = 1 To lbxField.Items.Count - 1
						lbxField.SetItemChecked(i, False)
					Next i
				End If
			Else
				If e.NewValue = CheckState.Checked Then lbxField.SetItemChecked(0, False)
			End If
		End If

	End Sub

	Private Sub lbxField_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxField.SelectedIndexChanged
		PutSQL()
	End Sub

	Private Sub lbxTable_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxTable.SelectedIndexChanged
		If lbxTable.SelectedIndex < 0 Then
			Return
		End If

		' 検索条件等の削除
		txtCondition.Clear()
		cbxSelect.SelectedIndex = 0

		Dim tName As String = lbxTable.SelectedItem.ToString

		' フィールド一覧の表示
		lbxField.Items.Clear()
		Dim aryFields As List(Of String) = CC.GetFieldList(tName)
		If 0 < aryFields.Count Then
			lbxField.Items.Add("*")
			Dim i As Integer
			For i = 1 To aryFields.Count
				lbxField.Items.Add(aryFields(i - 1))
				lbxField.SetItemChecked(i - 1, True)
			Next i
			lbxField.SetItemChecked(0, True)
		End If

		' SQL文の表示
		PutSQL()

	End Sub

	Private Sub TB_Enter(ByVal sender As Object, _
	ByVal e As System.EventArgs) _
	Handles txtSQL.Enter, txtCondition.Enter

		' ClickEventでは対応できない為
		DirectCast(sender, TextBox).SelectAll()
	End Sub


	Private Sub txtCondition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCondition.KeyDown
		CC.CtrlKeyDown(Me, e)
	End Sub

	Private Sub txtCondition_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition.TextChanged
		PutSQL()
	End Sub

	Private Sub txtSQL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSQL.KeyPress
		' Enter is swallowed and focus moves to btnRead, so a second Enter presses it.
		If e.KeyChar = ControlChars.Cr Then
			e.Handled = True
			btnRead.Focus()
		End If
	End Sub

	Private Sub txtSQL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSQL.TextChanged
		' 自動作成のチェックを外す
		If _eventTb Then
			' Hand editing turns auto mode off so PutSQL stops overwriting the text.
			If chkAutoSql.Checked Then chkAutoSql.Checked = False
		End If
	End Sub

#End Region	' イベントプロシージャ

#Region "メソッド"
	Private Sub FillLbxTable()
		Dim aryTable As List(Of String) = CC.GetTableList
		If 0 < aryTable.Count Then
			Dim i As Integer
			For i = 0 To aryTable.Count - 1
				lbxTable.Items.Add(aryTable(i))
			Next i
			' Selecting the first table raises lbxTable_SIChanged, which loads its fields.
			lbxTable.SelectedIndex = 0
		End If
	End Sub

	Private Sub InitializeForm()
		lbxField.CheckOnClick = True
		_bCbxSelect = False
		cbxSelect.Items.Add("なし")
		cbxSelect.Items.Add("DISTINCT")
		cbxSelect.SelectedIndex = 0
		_bCbxSelect = True

		' Auto mode is switched on only after the lists are filled, so PutSQL then has a table and
		' fields to work from.
		FillLbxTable()

		' 自動作成機能の設定
		chkAutoSql.Checked = True
	End Sub

	''' <summary>
	''' Example: table Orders, Id and Name checked, DISTINCT, condition "WHERE Id &gt; 3" gives
	''' "SELECT DISTINCT [Id],[Name] FROM [Orders] WHERE Id &gt; 3". The condition is appended raw,
	''' so it must carry its own WHERE or ORDER BY.
	''' </summary>
	Private Sub PutSQL()
		If chkAutoSql.Checked = False Then Return ' 自動作成 でないならば
		If lbxTable.SelectedIndex < 0 Then Return

		Dim tName As String = "[" & lbxTable.SelectedItem.ToString & "] "
		Dim colList As String
		Dim distinct As String = cbxSelect.Text
		' 文頭の属性枠
		If distinct = "なし" Then
			distinct = " "
		Else
			distinct = " " & distinct & " "
		End If
		Dim condition As String = txtCondition.Text.Trim

		colList = String.Empty
		If lbxField.CheckedItems.Count = 0 Then
			_eventTb = False
			txtSQL.Clear()
			_eventTb = True
			Return
		Else
			If lbxField.GetItemChecked(0) Then
				colList = " *"
				' DISTINCT is dropped whenever "*" is checked, giving "SELECT * FROM [Orders] ".
				distinct = String.Empty
			Else
				Dim i As Integer
				For i = 0 To lbxField.Items.Count - 1
					If lbxField.GetItemChecked(i) Then
						colList = colList & ",[" & lbxField.Items(i).ToString & "]"
					End If
				Next i
				' At least one field is checked on this branch, so colList is never empty here.
				colList = colList.Substring(1) ' 先頭の , を取り除く
			End If
		End If

		' SQL文
		_eventTb = False
		txtSQL.Text = "SELECT" & distinct & colList & " FROM " & tName & condition
		_eventTb = True
	End Sub

#End Region	' メソッド

End Class
