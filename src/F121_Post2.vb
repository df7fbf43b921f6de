' Lets the user pick and order fields of the Access table TF120, then either hands the choice to
' the next step or copies those columns straight into a new SQL Server table. lbxSelectable holds
' the fields not yet chosen and lbxSelected holds the chosen ones in order. The select, deselect,
' up and down buttons move one item at a time between or within the two lists. InitializeForm
' fills the lists from TF120's columns or restores them from the shared ListSelectable and
' ListSelected arrays, which btnNext_Click writes. Form_Closing uses _toNext to decide whether
' F122_Post3 or F120_Post1 opens next.
Imports ValraDex.CC

Public Class F121_Post2

    ''' <summary>
    ''' The SQL Server connection string, read from My.Settings once when the form is created; Post
    ''' uses it for both the CREATE TABLE and the inserts.
    ''' </summary>
    Private _cnst As String = My.Settings.CnSt

    ''' <summary>
    ''' Only btnNext_Click sets this to True, so any other way of closing the form, including the
    ''' window's close box, leads back to F120_Post1.
    ''' </summary>
    Private _toNext As Boolean = False

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnBack.Click

        ' Cleared before closing so that Form_Closing opens F120_Post1.
        _toNext = False
        Me.Close()

    End Sub

    Private Sub btnDisSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDisSelect.Click

        ' 非選択ボタンをクリック

        Dim wItemString As String
        Dim wIndx, wItemCount As Integer

        With lbxSelected

            wIndx = .SelectedIndex

            If wIndx < 0 Then Exit Sub

            ' The text is read before RemoveAt, because removing the item changes SelectedItem.
            wItemString = lbxSelected.SelectedItem.ToString

            .Items.RemoveAt(wIndx)      ' 選択項目を順番リストから除外
            wItemCount = .Items.Count

            ' The selection stays at the same position. For example, removing index 2 of 3 items
            ' leaves 2 items, so 2 < 2 fails and index 1 is selected. Once the list is empty,
            ' nothing is selected.
            If wIndx < wItemCount Then

                .SelectedIndex = wIndx          ' SelectedIndexを更新

            ElseIf 0 < wItemCount Then

                .SelectedIndex = wIndx - 1      ' 最後の項目が選択されていれば、１つ上へ

            End If

        End With

        With lbxSelectable

            ' A deselected field goes to the end of the selectable list, not back to its old
            ' position.
            .Items.Add(wItemString)             ' 選択可能ListBoxに追加
            .SelectedIndex = .Items.Count - 1   ' 最後を選択

        End With

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDown.Click

        ' 下にシフトボタンをクリック

        Dim wSelectedString As String
        Dim wIndx As Integer

        With lbxSelected

            wIndx = .SelectedIndex

            If wIndx = -1 Then Exit Sub             ' 何も選択されていない場合

            If wIndx = .Items.Count - 1 Then Exit Sub   ' 最後が選択されている場合

            wSelectedString = .SelectedItem.ToString    ' ListBox上

            ' Swaps the item with the one below it. With index 1 selected in 4 items, items 1 and
            ' 2 trade places and the selection follows to 2.
            .Items(wIndx) = .Items(wIndx + 1)           ' 下を上に
            .Items(wIndx + 1) = wSelectedString

            .SelectedIndex = wIndx + 1                  ' SelectedIndexを更新

        End With

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnNext.Click

        Dim wCountSelectable As Integer = lbxSelectable.Items.Count
        Dim wCountSelected As Integer
        Dim wItemString, wMsg As String
        Dim wIx As Integer

        ' The fields still unchosen are saved to the shared array so that a return from the next
        ' form can rebuild lbxSelectable. This happens even if the checks below stop the move.
        If 0 < wCountSelectable Then

            ' 2017/04/01   CntListSelectを全選択の項目数に設定
            CntListSelectable = wCountSelectable

            ReDim ListSelectable(wCountSelectable - 1)
            For wIx = 0 To wCountSelectable - 1

                ListSelectable(wIx) = lbxSelectable.Items.Item(wIx).ToString

            Next

        Else
            ' 2017/04/01   CntListSelect = 0 
            CntListSelectable = 0

        End If

        wCountSelected = lbxSelected.Items.Count
        wMsg = String.Empty

        ' No chosen field blocks the move, while exactly one needs the user's confirmation.
        If wCountSelected < 1 Then

            ShowMsg("フィールドを選択してください。", EXC)
            Exit Sub

        ElseIf wCountSelected = 1 Then

            wMsg = "１つのフィールドしか選択されていませんが、このまま続けますか？"
            If MsgCanceled(wMsg) Then

                Exit Sub

            End If

        End If

        wItemString = String.Empty

        ' 2017/04/01   CntListSelect = 選択された項目数
        CntListSelected = wCountSelected
        ' wCountSelected is at least 1 here, so the array is never sized -1.
        ReDim ListSelected(wCountSelected - 1)

        For wIx = 0 To wCountSelected - 1

            ListSelected(wIx) = lbxSelected.Items.Item(wIx).ToString
            ' Builds the confirmation text from the trimmed names, each preceded by CC.Space(2).
            wItemString = wItemString & CC.Space(2) & ListSelected(wIx).Trim

        Next

        wMsg = "以下のフィールドを転記します。" & vbCrLf & vbCrLf & wItemString

        If MsgCanceled(wMsg) Then Exit Sub

        ' Must be set before Close, because Form_Closing reads it to open F122_Post3.
        _toNext = True
        Me.Close()

    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnPost.Click

        Try
            ' Errors thrown inside Post that its own handlers do not catch end up here and are
            ' shown as a message.
            Post()
        Catch ex As Exception
            ShowMsg(ex.Message, EXC)
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSelect.Click

        Dim wItemString As String = String.Empty
        Dim wIndx, wItemCount As Integer

        With lbxSelectable

            wIndx = lbxSelectable.SelectedIndex

            ' Mirrors btnDisSelect_Click in the other direction: the chosen field leaves
            ' lbxSelectable, the selection stays in place or moves up one, and the field is
            ' appended to lbxSelected and selected.
            If wIndx < 0 Then Exit Sub

            wItemString = lbxSelectable.SelectedItem.ToString

            .Items.RemoveAt(wIndx)  ' 選択項目を選択可能リストから除外
            wItemCount = .Items.Count

            If wIndx < wItemCount Then

                .SelectedIndex = wIndx          ' .SelectedIndexを更新

            ElseIf 0 < wItemCount Then

                .SelectedIndex = wIndx - 1      ' 最後の項目が選択されていれば、１つ上へ

            End If

        End With

        With lbxSelected

            .Items.Add(wItemString)             ' 選択された項目をListBoxに追加
            .SelectedIndex = .Items.Count - 1   ' 最後の項目を選択

        End With

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSelectAll.Click

        Dim wCount As Integer = lbxSelectable.Items.Count

        If wCount < 1 Then Exit Sub

        Dim wIx As Integer
        Dim wItemString As String = String.Empty

        For wIx = 0 To wCount - 1

            With lbxSelectable
                ' Index 0 is taken every pass, because each RemoveAt shifts the rest up. The
                ' fields keep their order and are added after any already chosen.
                wItemString = .Items(0).ToString
                .Items.RemoveAt(0)
            End With

            lbxSelected.Items.Add(wItemString)

        Next

        lbxSelected.SelectedIndex = 0

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnUp.Click

        ' 上にシフトボタンをクリック

        Dim wSelectedString As String
        Dim wIndx As Integer

        With lbxSelected

            wIndx = .SelectedIndex

            ' Also covers no selection (-1) and the first item, which cannot move up.
            If wIndx <= 0 Then Exit Sub

            wSelectedString = .SelectedItem.ToString    ' ListBox上

            .Items(wIndx) = .Items(wIndx - 1)           ' 上を下に
            .Items(wIndx - 1) = wSelectedString

            .SelectedIndex = wIndx - 1                  ' SelectedIndexを更新

        End With

    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Form120 is set to Frm121 before any next form is created, whichever one that is.
        Form120 = EF120.Frm121
        Dim wF As Form

        If _toNext Then

            wF = New F122_Post3

        Else

            wF = New F120_Post1

        End If

        ' Runs on every close of this form, so one of the two forms is always opened afterwards.
        wF.Show()

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        SetForm(Me)
        InitializeForm()

    End Sub

    Private Sub InitializeForm()

        ' Coming from the first form, the lists are built from TF120's columns. Coming back from
        ' the third form, they are restored from the shared arrays. For any other Form120 value
        ' the lists are left as they are.
        If Form120 = EF120.Frm120 Then

            lbxSelectable.Items.Clear()
            Dim wCn As New OleDb.OleDbConnection(PreCnStAc & AccessOP)
            ' Every row of TF120 is loaded into the DataTable, but only the column names are used.
            Dim wAd As New OleDb.OleDbDataAdapter("SELECT * FROM TF120", wCn)
            Dim wDt As New DataTable
            wAd.Fill(wDt)
            Dim wCount As Integer = wDt.Columns.Count
            Dim wIx As Integer

            If 0 < wCount Then

                For wIx = 0 To wCount - 1
                    lbxSelectable.Items.Add(wDt.Columns(wIx).ColumnName)
                Next

                lbxSelectable.SelectedIndex = 0

                ' Only one way forward is offered: when StateNew is true, Next is disabled and
                ' Post is available; otherwise Post is disabled.
                If StateNew Then

                    btnNext.Enabled = False
                Else

                    btnPost.Enabled = False

                End If

            Else

                ShowMsg("転記元テーブルの選択が不適切です。", EXC)
                F120_Post1.Show()
                ' Closing also fires Form_Closing, which opens a new F120_Post1 because _toNext is
                ' False.
                Me.Close()

            End If

        ElseIf Form120 = EF120.Frm122 Then

            ' フォーム３からの引継ぎ(2015/01/13)
            Dim wIx As Integer

            ' 選択可能なフィールド
            If 0 < CntListSelectable Then

                lbxSelectable.Items.Clear()

                ' The arrays are read up to the counts btnNext_Click stored, not up to their
                ' lengths.
                For wIx = 0 To CntListSelectable - 1

                    lbxSelectable.Items.Add(ListSelectable(wIx))

                Next

                lbxSelectable.SelectedIndex = 0

            End If

            ' フォーム１で選択されたフィールド
            lbxSelected.Items.Clear()

            For wIx = 0 To CntListSelected - 1

                lbxSelected.Items.Add(ListSelected(wIx))

            Next

            lbxSelected.SelectedIndex = 0

            ' In the restored state only Next is usable.
            btnPost.Enabled = False

        End If

    End Sub

    Private Sub Post()

        ''   2015/05/11  全面改修（SQLServerへの登録処理)

        Dim wCountSelected As Integer = lbxSelected.Items.Count     ' フォーム１で選択されたフィールド数
        Dim wMsg As String = String.Empty
        Dim wCm As OleDb.OleDbCommand                               ' For Access
        Dim wDr As OleDb.OleDbDataReader
        Dim ix, wRow As Integer

        Dim wCnSql As SqlClient.SqlConnection                       ' For SQLServer
        Dim wCmSql As SqlClient.SqlCommand                          ' For SQLServer
        Dim wSqlInsert As String

        ' The checks match btnNext_Click, except that more than one field gets a confirmation
        ' naming the target table.
        If wCountSelected < 1 Then

            ShowMsg("フィールドを選択してください。", EXC)
            Exit Sub

        ElseIf wCountSelected = 1 Then

            wMsg = "１つのフィールドしか選択されていませんが、転記しますか？"
            If MsgCanceled(wMsg) Then

                Exit Sub

            End If

        Else

            wMsg = "新規テーブル [" & ToTable120 & "] を作成してデータを転記します。"

            If MsgCanceled(wMsg) Then

                Exit Sub

            End If

        End If

        ' Disabled while copying. Every failure path below enables it again, but it stays disabled
        ' after a successful copy.
        btnPost.Enabled = False

        Dim wFields(wCountSelected - 1) As String

        For ix = 0 To wCountSelected - 1

            wFields(ix) = lbxSelected.Items.Item(ix).ToString

        Next

        ' 元テーブルから選択されたフィールド名
        Dim wStrFields As String = String.Empty

        For ix = 0 To wCountSelected - 1

            wStrFields = wStrFields & "[" & wFields(ix).Trim & "], "

        Next

        ' Removes the trailing ", ". For the fields A and B, "[A], [B], " is trimmed to "[A],
        ' [B]," and then the last comma is cut, leaving "[A], [B]".
        wStrFields = wStrFields.Trim
        wStrFields = wStrFields.Substring(0, wStrFields.Length - 1)

        Dim wCn As New OleDb.OleDbConnection(PreCnStAc & AccessOP)       ' For Access

        Dim wSqlCreate As String = String.Empty

        Me.Cursor = Cursors.WaitCursor

        ' 1. CREATE TABLE
        wSqlCreate = "CREATE TABLE [" & ToTable120.Replace("]", "]]") & "] ("

        Try
            wCn.Open()
            ' The reader's columns follow the order of wFields, so index ix means the same field
            ' in the reader, the CREATE column list and the @f parameters.
            wCm = New OleDb.OleDbCommand("SELECT " & wStrFields & " FROM TF120", wCn)
            wDr = wCm.ExecuteReader
        Catch ex As Exception
            wCn.Close()
            wCn = Nothing

            Me.Cursor = Cursors.Arrow
            ShowMsg(ex.Message, EXC)
            btnPost.Enabled = True
            Exit Sub
        End Try

        Dim wColType As String
        Dim wSubStr As String

        For ix = 0 To wCountSelected - 1    ' 各フィールドのデータ型に応じるフィールドを新規テーブルに作成する。

            ' The runtime type name is cut to three letters from index 7, past "System.", so
            ' "System.String" gives "STR", "System.Int16" gives "INT" and "System.DateTime" gives
            ' "DAT". Any type without a case below becomes NVARCHAR(4000). "System.Byte[]" would
            ' also give "BYT", so binary data is told apart first as "BIN".
            wSubStr = wDr.GetFieldType(ix).ToString().Substring(7, 3).ToUpper  ' ex.    System.String -> STR, System.Decimal -> DEC など
            If wDr.GetFieldType(ix) Is GetType(Byte()) Then wSubStr = "BIN"
            wColType = String.Empty

            Select Case wSubStr

                Case "BOO"
                    wColType = " BIT, "             ' ex.System.BooleanData
                Case "BYT", "INT"
                    wColType = " INT, "             ' ex.System.ByteData, System.INT16
                Case "DAT"
                    wColType = " DATETIME, "        ' ex.System.DateTimeData
                Case "DEC"
                    wColType = " NUMERIC(38, 10), " ' ex.System.DecimalData  2013/11/04    DECIMAL->NUMERIC（小数部を保つ）
                Case "BIN"
                    wColType = " VARBINARY(MAX), "  ' ex.System.Byte[]
                Case "DOU"
                    wColType = " FLOAT, "           ' ex.System.DoubleData
                Case "SIN"
                    wColType = " REAL, "            ' ex.System.SingleData
                Case Else
                    wColType = " NVARCHAR(4000), "  ' ex.System.String
            End Select

            wSqlCreate = wSqlCreate & "[" & wFields(ix) & "]" & wColType

        Next

        wSqlCreate = wSqlCreate.Trim
        ' The same trimming as above closes the list. For example, "CREATE TABLE [T] ([A] INT, [B]
        ' DATETIME, " becomes "CREATE TABLE [T] ([A] INT, [B] DATETIME)".
        wSqlCreate = wSqlCreate.Substring(0, wSqlCreate.Length - 1) & ")"

        ' This connection stays open after the CREATE TABLE and carries every insert.
        wCnSql = New SqlClient.SqlConnection(_cnst)

        wCmSql = New SqlClient.SqlCommand
        With wCmSql
            .Connection = wCnSql
            .CommandText = wSqlCreate

            ' If opening the server or CREATE TABLE fails, both connections and the reader are
            ' closed and Post can be pressed again.
            Try
                wCnSql.Open()
                .ExecuteNonQuery()          ' テーブル新規作成を実行

            Catch ex As Exception
                wCnSql.Close()
                wCnSql = Nothing

                wDr.Close()
                wDr = Nothing
                wCn.Close()
                wCn = Nothing

                Me.Cursor = Cursors.Arrow
                ShowMsg(ex.Message, EXC)
                btnPost.Enabled = True
                Exit Sub

            End Try
        End With

        wCmSql = Nothing

        ' 2. INSERT データ
        wSqlInsert = "INSERT INTO [" & ToTable120.Replace("]", "]]") & "] (" & wStrFields & ") VALUES ("

        For ix = 0 To wCountSelected - 1    ' 新規テーブルに作成する各フィールドのパラメータ名を付ける。

            ' Parameter names come from the column index only, so the loop below rebuilds exactly
            ' the same names for each row.
            wSubStr = "@f" & PadLeft0(ix.ToString, 3)
            wSqlInsert = wSqlInsert & wSubStr & ","   ' @f000, @f001, ...

        Next

        ' Cuts the comma after the last parameter before closing the VALUES list.
        wSqlInsert = wSqlInsert.Substring(0, wSqlInsert.Length - 1)
        wSqlInsert = wSqlInsert & ")"

        ' wRow is the 1-based number of the row being written. It rises only after a successful
        ' insert, so the failure message names the failing row.
        wRow = 1

        ' Each source row gets its own command and its own insert, with no transaction shown.
        ' After a failure, the new table and the rows already written stay in place.
        Do While wDr.Read

            wCmSql = New SqlClient.SqlCommand
            wCmSql.Connection = wCnSql
            wCmSql.CommandText = wSqlInsert

            For ix = 0 To wCountSelected - 1

                wSubStr = "@f" & PadLeft0(ix.ToString, 3)

                If wDr.IsDBNull(ix) Then

                    ' A NULL of a binary field goes as varbinary, since nvarchar does not convert to it.
                    If wDr.GetFieldType(ix) Is GetType(Byte()) Then
                        wCmSql.Parameters.Add(wSubStr, SqlDbType.VarBinary).Value = DBNull.Value
                    Else
                        wCmSql.Parameters.AddWithValue(wSubStr, DBNull.Value)
                    End If

                Else        ' データがある場合

                    ' AddWithValue takes the SQL type from the .NET type of the value read from
                    ' Access.
                    wCmSql.Parameters.AddWithValue(wSubStr, wDr.Item(ix))

                End If

            Next

            Try                         ' 転記実行
                wCmSql.ExecuteNonQuery()
                wCmSql = Nothing
            Catch ex As Exception
                wCmSql = Nothing
                wCnSql.Close()
                wCnSql = Nothing

                wDr.Close()
                wDr = Nothing
                wCn.Close()
                wCn = Nothing

                Me.Cursor = Cursors.Default
                wMsg = wRow.ToString & " 番目のデータ書込みに失敗しました。" & vbCrLf & vbCrLf & ex.Message
                ShowMsg(wMsg, EXC)
                btnPost.Enabled = True
                Exit Sub
            End Try

            wRow = wRow + 1

        Loop

        ' On success both connections and the reader are closed here. The reader must be open
        ' until the loop ends, because it streams the rows.
        wCnSql.Close()
        wCnSql = Nothing

        wDr.Close()
        wDr = Nothing
        wCn.Close()
        wCn = Nothing

        Me.Cursor = Cursors.Default
        wMsg = "新規テーブル [" & ToTable120 & "] へのデータ転記を終了しました。"
        ShowMsg(wMsg, INF)

    End Sub

End Class
