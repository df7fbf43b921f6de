' Maps the fields of the Access table TF120 chosen earlier (List-A) onto columns of the SQL Server
' table ToTable120 and copies the TF120 rows across. List-B holds one numbered slot per Access
' field. btnSelect moves a column name from the available list into the current slot and
' btnDisSelect moves it back, both tracking the current slot in _lidx. InitializeForm builds the
' lists and counts the Access rows for the progress display. Post checks that every slot is filled
' and reads the target column types, then inserts row by row inside one SQL Server transaction,
' deleting all target rows first when Replace is chosen and rolling back on the first failure.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text ' Encoding

Public Class F122_Post3

#Region "Const Array Variables"

    Private _cnst As String = My.Settings.CnSt   ' App. Config Connection String
    ''' <summary>
    ''' Kept in step with lbxFieldTo by its SelectedIndexChanged handler; the select and deselect
    ''' buttons write the slot at this index and then move it.
    ''' </summary>
    Private _lidx As Integer                    ' List-B SelectedIndex ( current )
    ''' <summary>
    ''' Set once in InitializeForm from a full read of TF120; Post uses it for the progress step and
    ''' as the denominator of the percentage.
    ''' </summary>
    Private _record As Integer                  ' Record Count

#End Region

#Region "Button"

    ''' <summary>
    ''' List-A is display only: any selection the user makes is cleared at once, which raises this
    ''' handler again with -1, and that call does nothing.
    ''' </summary>
    Private Sub lbxFieldFrom_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxFieldFrom.SelectedIndexChanged

        With lbxFieldFrom
            If 0 <= .SelectedIndex Then .SelectedIndex = -1
        End With

    End Sub

    Private Sub lbxFieldTo_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxFieldTo.SelectedIndexChanged

        _lidx = lbxFieldTo.SelectedIndex

    End Sub

    ''' <summary>
    ''' Shared by both mode buttons: the checked one gets COL_YLW and the other COL_CTR, and since
    ''' checking one unchecks the other, both fire on each switch.
    ''' </summary>
    Private Sub RBtn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReplace.CheckedChanged, rdoAddData.CheckedChanged

        Dim r As RadioButton = DirectCast(sender, RadioButton)

        If r.Checked Then
            r.BackColor = COL_YLW
        Else
            r.BackColor = COL_CTR
        End If

    End Sub

    ''' <summary>
    ''' Assigns the selected available column to the current List-B slot. An unassigned slot is only
    ''' its three-character number, so longer text means the slot already holds a name and is
    ''' refused.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        If (lbxFieldToAvailable.Items.Count < 1) Then Exit Sub

        Dim f As String = lbxFieldTo.Items.Item(_lidx).ToString

        If 3 < f.Length Then
            ShowMsg("選択済みフィールドへの上書きはできません。", EXC)
            Exit Sub
        End If

        Dim s, si As String

        With lbxFieldToAvailable

            s = .SelectedItem.ToString()

            Dim i As Integer = .SelectedIndex

            If i < 0 Then Exit Sub

            ' The name leaves the pool so it cannot go to two slots; the selection stays at the
            ' same position, or steps back one when the last item was taken, e.g. taking index 4
            ' of five items selects index 3.
            .Items.RemoveAt(i)

            If i < .Items.Count Then
                .SelectedIndex = i
            Else
                If 0 < .Items.Count Then .SelectedIndex = i - 1
            End If

        End With

        ' Slot text is the 1-based number right-aligned in three columns, two spaces, then the
        ' name, e.g. slot index 6 with Price gives "  7  Price"; the name thus starts at character
        ' 5, which btnDisSelect and Post rely on.
        si = (_lidx + 1).ToString().Trim

        s = Space(3 - si.Length()) + si + Space(2) + s

        With lbxFieldTo
            .Items.Item(_lidx) = s
            ' Advances to the next slot so repeated clicks fill List-B in order; on the last slot
            ' the selection stays put.
            If _lidx < .Items.Count - 1 Then
                _lidx += 1
                .SelectedIndex = _lidx
            End If
        End With

    End Sub

    ''' <summary>
    ''' Reverses btnSelect for the selected slot. An assigned slot is at least six characters (three
    ''' for the number, two spaces, a name of one or more), so shorter text means there is nothing
    ''' to return.
    ''' </summary>
    Private Sub btnDisSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisSelect.Click

        If (lbxFieldTo.Items.Count < 1) Then Exit Sub

        Dim s As String

        With lbxFieldTo

            s = .SelectedItem.ToString

            If s.Length < 6 Then Exit Sub

            ' Keeps only the right-aligned number, which is the slot's unassigned form.
            .Items.Item(_lidx) = s.Substring(0, 3)

            ' Steps back one slot, the mirror of btnSelect's advance.
            If 0 < _lidx Then
                _lidx -= 1
                .SelectedIndex = _lidx
            End If

            ' The name is cut from the original text after the number and the two spaces.
            s = s.Substring(5).Trim

        End With

        With lbxFieldToAvailable
            ' Returned names go to the end of the pool and are selected there, so the pool order
            ' can drift from the order GetFieldList gave.
            .Items.Add(s)
            .SelectedIndex = .Items.Count - 1
        End With

    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click

        Try

            Post()

        Catch ex As Exception

            ShowMsg(ex.Message, EXC)

        End Try

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        Close()

    End Sub

    ''' <summary>
    ''' On any close, including btnBack, sets Form120 to EF120.Frm122 and shows F121_Post2.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Form120 = EF120.Frm122
        F121_Post2.Show()

    End Sub


    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetForm(Me)
        InitializeForm()

    End Sub

#End Region

#Region "Global Method"

    ''' <summary>
    ''' Rebuilds the lists from ListSelected: List-A shows each Access field with its number and
    ''' List-B gets a matching empty numbered slot, so both hold CntListSelected items and slot i
    ''' pairs with ListSelected(i).
    ''' </summary>
    Private Sub InitializeForm()

        lblTable2.Text = ToTable120

        lbxFieldFrom.Items.Clear()
        lbxFieldTo.Items.Clear()

        Dim s, si As String
        s = String.Empty
        si = String.Empty

        Dim i, k As Integer
        For i = 0 To CntListSelected - 1
            k = i + 1
            si = k.ToString.Trim
            s = Space(3 - si.Length) + si + Space(2) + ListSelected(i).Trim
            lbxFieldFrom.Items.Add(s)
            lbxFieldTo.Items.Add(Space(3 - si.Length) + si)
        Next

        lbxFieldTo.SelectedIndex = 0
        _lidx = 0

        ' Fills the pool with the target table's columns as returned by GetFieldList.
        Dim fields As List(Of String) = GetFieldList(ToTable120)

        If 0 < fields.Count Then
            For i = 0 To fields.Count - 1
                lbxFieldToAvailable.Items.Add(fields(i))
            Next
        End If

        If 0 < lbxFieldToAvailable.Items.Count Then lbxFieldToAvailable.SelectedIndex = 0

        ' The whole of TF120 is loaded only to count its rows, which sets _record for Post's
        ' progress display.
        Using connectFrom As New OleDbConnection(PreCnStAc + AccessOP)

            Dim da As New OleDbDataAdapter("SELECT * FROM TF120", connectFrom)
            Dim dt As New DataTable()

            da.Fill(dt)

            _record = dt.Rows.Count

            lblCntRecord.Text = _record.ToString()

            ' Add is the default mode; setting it raises RBtn_CheckedChanged, which colours the
            ' button.
            rdoAddData.Checked = True

            dt = Nothing

        End Using

    End Sub

    ''' <summary>
    ''' Runs on the UI thread, using Application.DoEvents to refresh the label. Every exit after the
    ''' confirmation closes the connections opened so far, resets the label and cursor, and
    ''' re-enables btnPost.
    ''' </summary>
    Private Sub Post()

        ' Get Selected Fields ( List-A )

        Dim CntListA As Integer = CntListSelected

        ' Create Insert Sql String ( SQLSERVER Table )

        Dim sqlstr As String = String.Empty         ' @f000 
        Dim sqlselect As String = String.Empty      ' [F000] 
        Dim toField As String = String.Empty

        Dim i As Integer
        Dim msgstr As String = String.Empty
        For i = 0 To CntListA - 1

            toField = lbxFieldTo.Items.Item(i).ToString

            ' An unassigned slot is three characters long, so under five means no column name was
            ' chosen; the message gives the 1-based slot number.
            If toField.Length < 5 Then
                msgstr = "List-Bの " + (i + 1).ToString + " 番目のフィールド名が入力されていません。" _
                     + vbCrLf + vbCrLf _
                     + "他のフィールド名の入力も確認して、再実施してください。"
                ShowMsg(msgstr, EXC)
                Exit Sub
            End If

            toField = toField.Substring(5).Trim

            ' Target names are bracket-quoted with any ] doubled, so a]b becomes [a]]b]; the list
            ' keeps slot order, matching the Access column order built below.
            sqlselect += "[" + toField.Replace("]", "]]") + "], "

        Next

        ' Stops before anything is changed if the user cancels the confirmation.
        If MsgCanceled("データを転記を実行します。") Then Exit Sub

        btnPost.Enabled = False

        lblMsg.Text = "メッセージ ： 転記操作を開始"
        Application.DoEvents()

        ' Trim drops the trailing space and Substring drops the comma, e.g. "[A], [B], " becomes
        ' "[A], [B]".
        sqlselect = sqlselect.Trim
        sqlselect = sqlselect.Substring(0, sqlselect.Length - 1)

        Me.Cursor = Cursors.WaitCursor


        ' Create Select Sql String ( ACCESS Table )

        Dim sqlaccess As String = String.Empty
        Dim accessField As String = String.Empty

        For i = 0 To CntListA - 1
            accessField = ListSelected(i).Trim
            sqlaccess += "[" + accessField + "], "
        Next

        sqlaccess = sqlaccess.Trim
        sqlaccess = sqlaccess.Substring(0, sqlaccess.Length - 1)

        Dim connectFrom As New OleDbConnection(PreCnStAc & AccessOP)

        ' Reads the chosen Access columns in List-A order, so reader column i lines up with target
        ' column i of sqlselect.
        Dim readAccess As New OleDbCommand("SELECT " + sqlaccess + " FROM TF120", connectFrom)
        Dim readFromAccess As OleDbDataReader = Nothing

        Try

            connectFrom.Open()
            readFromAccess = readAccess.ExecuteReader()

        Catch ex As Exception

            ' Close Access(OleDb) Connection
            connectFrom.Close()
            connectFrom = Nothing

            ' Reset Label Message
            lblMsg.Text = "メッセージ ："
            Application.DoEvents()

            ' Reset Cursor
            Me.Cursor = Cursors.Default

            ' Display Error (ACCESS)
            ShowMsg(ex.Message, EXC)

            ' Sets Button Status ( Starting Validated )
            btnPost.Enabled = True

            Exit Sub

        End Try

        ' Progress shows about every tenth of the rows. Convert.ToInt32 rounds halves to even: 25
        ' records give 2.5, so every 2nd row; 4 records give 0, raised to 1 so Mod never divides
        ' by zero.
        Dim interval As Integer = System.Convert.ToInt32(_record / 10)

        If interval < 1 Then interval = 1

        Dim connect As New SqlConnection(_cnst)

        ' F120 TableCol Data Type Array ( Target )
        Dim tbl120ColType As String() = New String(CntListA - 1) {}

        ' TOP 1 only serves to obtain the types of the target columns in slot order; GetFieldType
        ' works from the result schema even when the table has no rows.
        Dim readColSchema As String = "SELECT TOP 1 " & sqlselect & " FROM [" & ToTable120.Replace("]", "]]") & "]"

        Using readSqlserver As New SqlCommand(readColSchema, connect)

            Try

                connect.Open()

                Using t120Reader As SqlDataReader = readSqlserver.ExecuteReader()

                    Dim col As Integer

                    ' Set Data Type
                    For col = 0 To CntListA - 1
                        Dim fieldtype120 = t120Reader.GetFieldType(col).ToString
                        If fieldtype120.ToLower = "system.byte[]" Then
                            tbl120ColType(col) = "BIN"
                        Else
                            ' The three letters after "System." name the .NET type: System.Int32
                            ' gives INT, System.Decimal DEC, System.DateTime DAT, System.String
                            ' STR; byte arrays are marked BIN instead, since Substring would give
                            ' BYT and clash with System.Byte.
                            tbl120ColType(col) = fieldtype120.Substring(7, 3).ToUpper
                        End If
                    Next

                    ' Close Reader -- Read Column Schema
                    t120Reader.Close()

                End Using

            Catch ex As Exception

                ' Close Access Read Object
                readFromAccess.Close()
                readFromAccess = Nothing

                ' Close Access(OleDb) Connection
                connectFrom.Close()
                connectFrom = Nothing

                ' Close Sqlserver(SQL) Connection
                connect.Close()
                connect = Nothing

                ' Reset Label Message
                lblMsg.Text = "メッセージ ："
                Application.DoEvents()

                ' Reset Cursor
                Me.Cursor = Cursors.Default

                ' Display Error (SQLDB)
                ShowMsg(ex.Message, EXC)

                ' Sets Button Status ( Starting Validated )
                btnPost.Enabled = True

                Exit Sub

            End Try

        End Using

        ' The transaction begins on the same open connection after the schema reader is closed;
        ' the delete and every insert join it, so a failure undoes the delete as well.
        Dim transaction As SqlTransaction

        ' Create Sql Transaction
        transaction = connect.BeginTransaction()

        If rdoReplace.Checked Then

            ' Replace : Delete All Record Before Add Data
            Using delcmd As New SqlCommand("DELETE FROM [" + ToTable120.Replace("]", "]]") + "]", connect)
                With delcmd

                    ' Set Transaction
                    .Transaction = transaction

                    Try

                        ' Execute Delete All
                        .ExecuteNonQuery()

                    Catch ex As Exception

                        ' Close Access Read Object
                        readFromAccess.Close()
                        readFromAccess = Nothing

                        ' Close Access(OleDb) Connection
                        connectFrom.Close()
                        connectFrom = Nothing

                        ' Rolls Back Transaction
                        transaction.Rollback()

                        ' Close Sqlserver(SQL) Connection
                        connect.Close()
                        connect = Nothing

                        ' Reset Label Message
                        lblMsg.Text = "メッセージ ："
                        Application.DoEvents()

                        ' Reset Cursor
                        Me.Cursor = Cursors.Default

                        ' Display Error (SQLDB)
                        ShowMsg(ex.Message, EXC)

                        ' Sets Button Status ( Starting Validated )
                        btnPost.Enabled = True

                        Exit Sub

                    End Try

                End With
            End Using

        End If

        ' Create Insert String

        sqlstr = "INSERT INTO [" + ToTable120.Replace("]", "]]") + "] (" + sqlselect + ") VALUES ("

        ' The VALUES list holds one parameter per slot, named @f plus the index passed through
        ' PadLeft0; the per-row loop builds each name the same way, so the names match.
        Dim x As Integer
        Dim param120 As String

        For x = 0 To CntListA - 1
            param120 = "@f" + PadLeft0(x.ToString, 3)
            sqlstr += param120 + ","
        Next

        ' Drops the trailing comma before the list is closed.
        sqlstr = sqlstr.Substring(0, sqlstr.Length - 1)

        sqlstr += ")"

        ' Cast Access Field Type to Equal Sqlserver Field Type

        Dim row As Integer = 1            ' Record Count ( Message )

        ' Starts Loop
        While readFromAccess.Read()

            ' Create Insert Command From Searched Reader Prepared Sqlstring
            Dim insertSqlserver As New SqlCommand(sqlstr, connect)

            ' A new command and parameter set is made for each Access row; each value is converted
            ' according to the target column's type code in tbl120ColType.
            For col As Integer = 0 To CntListA - 1

                ' Element Data Dimension in Read Column
                Dim colParam As String = "@f" + PadLeft0(col.ToString(), 3)

                ' Sqlserver - Cast Data Type
                If readFromAccess.IsDBNull(col) Then

                    ' A NULL for a varbinary column goes as varbinary, since nvarchar does not convert to it.
                    If tbl120ColType(col) = "BIN" Then
                        insertSqlserver.Parameters.Add(colParam, SqlDbType.VarBinary).Value = DBNull.Value
                    Else
                        insertSqlserver.Parameters.AddWithValue(colParam, DBNull.Value)
                    End If

                Else

                    Dim accessColData As Object = readFromAccess(col)

                    Select Case tbl120ColType(col)

                        ' Numeric targets take the Access value only if IsNumeric accepts it;
                        ' otherwise NULL is written rather than failing the insert.
                        Case "BYT", "DEC", "DOU", "INT", "SIN"
                            ' Numeric
                            If IsNumeric(accessColData) Then
                                insertSqlserver.Parameters.AddWithValue(colParam, accessColData)
                            Else
                                insertSqlserver.Parameters.AddWithValue(colParam, DBNull.Value)
                            End If

                        Case "BOO"

                            Dim bval As Boolean
                            Dim ival As Integer

                            ' Text "True" or "False" parses directly; otherwise an integer becomes
                            ' False when 0 and True for any other value, e.g. -1 gives True;
                            ' anything else becomes NULL.
                            If Boolean.TryParse(accessColData.ToString(), bval) Then
                                insertSqlserver.Parameters.AddWithValue(colParam, bval)
                            ElseIf Integer.TryParse(accessColData.ToString(), ival) Then
                                Try
                                    bval = (Not ival = 0)
                                    insertSqlserver.Parameters.AddWithValue(colParam, bval)
                                Catch ex As Exception
                                    insertSqlserver.Parameters.AddWithValue(colParam, DBNull.Value)
                                End Try
                            Else
                                insertSqlserver.Parameters.AddWithValue(colParam, DBNull.Value)
                            End If

                        Case "DAT", "TIM"

                            Dim dval As DateTime
                            ' The value goes through its text and DateTime.TryParse, which follows
                            ' the current culture; text that does not parse becomes NULL.
                            If DateTime.TryParse(accessColData.ToString(), dval) Then
                                insertSqlserver.Parameters.AddWithValue(colParam, dval)
                            Else
                                insertSqlserver.Parameters.AddWithValue(colParam, DBNull.Value)
                            End If

                        Case "BIN"

                            ' Binary data goes as it is. Text becomes bytes through the system ANSI
                            ' code page, so those stored bytes depend on the machine's locale.
                            Dim sbin() As Byte = If(TypeOf accessColData Is Byte(), CType(accessColData, Byte()), Encoding.Default.GetBytes(accessColData.ToString()))
                            insertSqlserver.Parameters.AddWithValue(colParam, sbin)

                        Case Else
                            ' All other codes, such as STR, pass the value as read and leave any
                            ' conversion to SQL Server.
                            insertSqlserver.Parameters.AddWithValue(colParam, accessColData)

                    End Select

                End If

            Next

            ' Set Insert Transaction
            insertSqlserver.Transaction = transaction

            ' One failed insert rolls back the whole transaction, so the target keeps its prior
            ' rows; the message gives the 1-based number of the Access row.
            Try

                ' Execute Insert Command
                insertSqlserver.ExecuteNonQuery()

            Catch ex As Exception

                ' Close Access Read Object
                readFromAccess.Close()
                readFromAccess = Nothing

                ' Close Access(OleDb) Connection
                connectFrom.Close()
                connectFrom = Nothing

                ' Rolls Back Transaction
                transaction.Rollback()

                ' Close Sqlserver(SQL) Connection
                connect.Close()
                connect = Nothing

                ' Reset Label Message
                lblMsg.Text = "メッセージ ："
                Application.DoEvents()

                ' Reset Cursor
                Me.Cursor = Cursors.Default

                ' Display Error
                msgstr = row.ToString() + " 番目のデータ転記の操作中にエラーが発生しました。" + vbCrLf + vbCrLf + ex.Message
                ShowMsg(msgstr, EXC)

                ' Sets Button Status ( Starting Validated )
                btnPost.Enabled = True

                Exit Sub

            End Try

            ' Release Command
            insertSqlserver = Nothing

            ' Display Message and Execute Events
            If row Mod interval = 0 Then
                ' The share of the records written: with 100 records row 30 shows 30 %, with 25 records row 24 shows 96 %.
                lblMsg.Text = "メッセージ ：" + (row * 100 \ _record).ToString + " ％まで、転記終了"
                Application.DoEvents()
            End If

            row += 1        ' Next Row

        End While

        ' Close Access Read Object
        readFromAccess.Close()
        readFromAccess = Nothing

        ' Close Access(OleDb) Connection
        connectFrom.Close()
        ' Commit follows only once every Access row has been inserted, so the target receives
        ' either all rows or none of them.
        connectFrom = Nothing

        ' Commit Transaction
        transaction.Commit()

        ' Close Sqlserver(SQL) Connection
        connect.Close()
        connect = Nothing

        ' Reset Label Message
        lblMsg.Text = "メッセージ ："
        Application.DoEvents()

        ' Reset Cursor
        Me.Cursor = Cursors.Arrow

        ' Display Complete Message
        ShowMsg("OK  ", INF)

        ' Sets Button Status ( Starting Validated )
        btnPost.Enabled = True

    End Sub

#End Region

End Class
