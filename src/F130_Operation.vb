' Lets the user type and run one SQL statement against the database named by the CnSt setting, and
' browse its tables and fields. The table list box is filled from GetTableList. Choosing a table
' loads its field names from GetFieldList into txtField. In auto mode, a checked radio button
' makes PutSQL2TB write an INSERT, UPDATE or DELETE template into txtSQL. Two flags fence event
' handlers: _eventLbx mutes selection handling while the list is rebuilt, and _eventTb marks the
' form's own writes to txtSQL so that only user edits switch auto mode off.
Imports System.Data.SqlClient

Public Class F130_Operation

    Dim _cnst As String = My.Settings.CnSt
    ''' <summary>
    ''' False until FillLbxTable finishes, so the Clear and Add calls made while refilling do not
    ''' run lbxTable_SIChanged.
    ''' </summary>
    Dim _eventLbx As Boolean = False
    ''' <summary>
    ''' True means a txtSQL change came from the user; code sets it False around its own writes to
    ''' txtSQL.
    ''' </summary>
    Dim _eventTb As Boolean = True

    Private Sub btnBack_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
            Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnClearSQL_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
            Handles btnClearSQL.Click
        ' Clearing raises TextChanged; with the flag off, that event does not uncheck auto mode.
        _eventTb = False
        Me.txtSQL.Clear()
        _eventTb = True

        If Me.chkAutoSql.Checked Then
            rdoDelete.Checked = False
            rdoInsert.Checked = False
            rdoUpdate.Checked = False
        End If
    End Sub

    Private Sub btnExecute_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
            Handles btnExecute.Click
        Dim sql As String = Me.txtSQL.Text.Trim
        Dim msg As String = String.Empty
        If sql.Length = 0 Then
            ShowMsg("SQL文を入力してください。", EXC)
            Me.txtSQL.Focus()
            Exit Sub
        End If
        ' The two words may appear anywhere in the upper-cased text and in either order; they need
        ' not be adjacent.
        If sql.ToUpper.Contains("DROP") And sql.ToUpper.Contains("DATABASE") Then
            msg = "[DROP] と [DATABASE] を含むSQL文は取り扱えません。"
            ShowMsg(msg, EXC)
            Me.txtSQL.Focus()
            Exit Sub
        End If
        ' When MsgCanceled returns True, the statement is not run.
        If MsgCanceled("このSQL文を実行します。") Then
            Me.txtSQL.Focus()
            Exit Sub
        End If

        ' The button is disabled and the cursor shows waiting until the Finally block restores
        ' both, whether execution succeeds or throws.
        Me.btnExecute.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'Declare the connection object.
        Dim connection As SqlConnection
        connection = New SqlConnection(_cnst)
        Dim excCmd As SqlCommand
        ' exc command
        excCmd = New SqlCommand(sql, connection)
        Try
            connection.Open()
            ' ExecuteNonQuery returns the number of affected rows, or -1 for statements other than
            ' UPDATE, INSERT and DELETE. That is why the DROP TABLE branch shows no count.
            Dim cnt As Int32 = excCmd.ExecuteNonQuery
            ' A dropped table must leave the list, so the list is rebuilt; the rebuild leaves
            ' nothing selected, so the field box is emptied too.
            If ContainDropTable(sql) Then
                ShowMsg("OK ", INF)
                If Me.chkAutoSql.Checked Then
                    Me.txtSQL.Clear()
                End If
                FillLbxTable()
                Me.txtField.Clear()
            Else
                ShowMsg(cnt.ToString & "件の処理をしました。", INF)
            End If
        Catch ex As Exception
            ' Errors from Open or from execution are reported with the provider's message, and the
            ' form stays usable.
            msg = "このSQL文は、実施不可能です。" & vbCrLf & vbCrLf & ex.Message
            ShowMsg(msg, EXC)
        Finally
            connection.Close()
            connection = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.btnExecute.Enabled = True
            Me.txtSQL.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Turning auto mode on shows the radios and clears txtSQL without the clear counting as a user
    ''' edit. Turning it off unchecks and hides them, so no template can be written.
    ''' </summary>
    Private Sub chkAutoSql_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSql.CheckedChanged
        If Me.chkAutoSql.Checked Then
            rdoDelete.Visible = True
            rdoInsert.Visible = True
            rdoUpdate.Visible = True
            _eventTb = False
            Me.txtSQL.Clear()
            _eventTb = True
        Else
            rdoDelete.Checked = False
            rdoDelete.Visible = False
            rdoInsert.Checked = False
            rdoInsert.Visible = False
            rdoUpdate.Checked = False
            rdoUpdate.Visible = False
        End If
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        F050_Menu.Show()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) _
            Handles Me.Load
        CC.SetForm(Me)
        InitializeForm()
    End Sub

    Private Sub lbxTable_SIChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxTable.SelectedIndexChanged
        ' Selections made while FillLbxTable runs are ignored.
        If Not _eventLbx Then Exit Sub
        Me.txtField.Clear()
        If Me.lbxTable.SelectedIndex < 0 Then
            If Me.chkAutoSql.Checked() Then
                _eventTb = False
                Me.txtSQL.Clear()
                _eventTb = True
            End If
        Else
            Dim selItem As String = Me.lbxTable.SelectedItem.ToString
            Dim lst As List(Of String) = GetFieldList(selItem)
            Dim outstr As String = String.Empty
            ' Names are joined one per line with CrLf, the same separator PutSQL2TB splits on. A
            ' table with no fields leaves txtField empty and builds no template.
            If 0 < lst.Count Then
                For ii As Integer = 0 To lst.Count - 1
                    If ii = 0 Then
                        outstr &= lst.Item(ii)
                    Else
                        outstr &= vbCrLf & lst.Item(ii)
                    End If
                Next
                Me.txtField.Text = outstr
                If chkAutoSql.Checked Then
                    PutSQL2TB()
                    Me.txtSQL.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub RBtn_CheckedChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
            Handles rdoDelete.CheckedChanged, _
                    rdoInsert.CheckedChanged, _
                    rdoUpdate.CheckedChanged
        Dim rbtn As RadioButton
        ' One handler serves all three radios. Switching from one radio to another fires it twice,
        ' once for the button losing its check and once for the one gaining it; only the checked
        ' one builds a template.
        rbtn = CType(sender, RadioButton)
        If rbtn.Checked Then
            rbtn.BackColor = COL_YLW
            PutSQL2TB()
            Me.txtSQL.Focus()
        Else
            rbtn.BackColor = COL_SCB
        End If
    End Sub

    Private Sub txtField_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtField.Enter
        ' Keeps txtField display-only by handing focus back to the list.
        Me.lbxTable.Focus()
    End Sub

    Private Sub txtSQL_Enter(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
            Handles txtSQL.Enter
        Me.txtSQL.SelectionStart = Me.txtSQL.Text.Length
    End Sub

    Private Sub txtSQL_KeyPress(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtSQL.KeyPress
        ' With AcceptsReturn False, Enter is swallowed and moves focus to Execute instead of
        ' starting a new line.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Me.btnExecute.Focus()
        End If
    End Sub

    Private Sub txtSQL_TextChanged(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
            Handles txtSQL.TextChanged
        ' A user edit turns auto mode off; through chkAutoSql_CheckedChanged this also hides the
        ' radios, so a hand-edited statement is not overwritten.
        If _eventTb Then
            If chkAutoSql.Checked Then
                chkAutoSql.Checked = False
            End If
        End If
    End Sub

    ' [Drop] を含むテーブルか ?
    Private Function ContainDropTable(ByVal vsql As String) As Boolean
        ' The RemoveSpace result is upper-cased and matched against DROPTABLE with no gap.
        If RemoveSpace(vsql).ToUpper.Contains("DROPTABLE") Then
            Return True
        End If

        Return False
    End Function

    Private Sub FillLbxTable()
        ' Clearing the items resets the selection, which would otherwise fire lbxTable_SIChanged.
        _eventLbx = False
        Me.lbxTable.Items.Clear()
        Dim lst As List(Of String) = GetTableList()
        If 0 < lst.Count Then
            For ii As Integer = 0 To lst.Count - 1
                Me.lbxTable.Items.Add(lst.Item(ii))
            Next
        End If
        _eventLbx = True
    End Sub

    Private Sub InitializeForm()
        ' The list is filled first, so that checking auto mode and then selecting index 0 can load
        ' the first table's fields.
        FillLbxTable()
        Me.txtSQL.AcceptsReturn = False
        Me.chkAutoSql.Checked = True
        If 0 < Me.lbxTable.Items.Count Then
            Me.lbxTable.SelectedIndex = 0
        End If
    End Sub

    Private Sub PutSQL2TB()
        ' A template needs auto mode, a selected table and at least one field.
        If Not Me.chkAutoSql.Checked Then Exit Sub
        If Me.lbxTable.SelectedIndex < 0 Then Exit Sub
        If Me.txtField.Text.Length = 0 Then Exit Sub
        Dim selItem As String = Me.lbxTable.SelectedItem.ToString

        Dim fields() As String = Split(Me.txtField.Text, vbCrLf)
        For ii As Integer = 0 To fields.Length - 1
            fields(ii) = "[" & fields(ii) & "]"
        Next
        ' At most 20 columns go into a template; a table with 25 fields gets only the first 20.
        Dim limit As Integer = Math.Min(fields.Length, 20)
        Dim outstr As String = String.Empty
        If Me.rdoInsert.Checked Then
            ' With fields [a], [b], [c], limit is 3 and the result is INSERT INTO [T] ([a], [b],
            ' [c]) VALUES ( , , ), leaving one slot per column.
            outstr = "INSERT INTO [" & selItem & "] (" & fields(0)
            Dim back As String = " "
            If 1 < limit Then
                For ii As Integer = 1 To limit - 1
                    outstr &= ", " & fields(ii)
                    back &= ", "
                Next
            End If
            outstr &= ") VALUES (" & back & ")"
        ElseIf Me.rdoUpdate.Checked Then
            ' With the same fields, the result is UPDATE [T] SET [a] = , [b] = , [c] =    WHERE,
            ' to be completed by hand.
            outstr = "UPDATE [" & selItem & "] SET " & fields(0) & " = "
            If 1 < limit Then
                For ii As Integer = 1 To limit - 1
                    outstr &= ", " & fields(ii) & " = "
                Next
            End If
            outstr &= "   WHERE "
        ElseIf Me.rdoDelete.Checked Then
            ' DELETE uses only the table name.
            outstr = "DELETE FROM [" & selItem & "] "
        End If
        ' With no radio checked, outstr stays empty, so txtSQL is cleared.
        _eventTb = False
        Me.txtSQL.Text = outstr
        _eventTb = True
    End Sub
End Class
