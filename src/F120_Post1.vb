' Lets the user choose a source (a table in an Access file, or a sheet in an Excel file) and a
' destination table (an existing one from CC.GetTableList, or a new name), then copies the source
' into table TF120 of the file at CC.AccessOP and opens F121_Post2. Picking a file writes its path
' into a read-only text box, and TB_TextChanged then runs CheckMdb or CheckXls to list that file's
' tables or sheets. Next runs ToNextForm, which checks the destination, then the source, then does
' the copy, and closes the form with _toMenu set to False. Form_Closing then opens the next form
' or returns to the menu. Radio choices, folders and combo indices are saved in My.Settings, and
' InitializeForm restores them either from those settings or from the CC values that ToNextForm
' wrote.
Imports System.IO
Imports System.Data.OleDb

Public Class F120_Post1

    ''' <summary>
    ''' Start folder for the open dialogs when the remembered folder no longer exists.
    ''' </summary>
    Private Const DEF_FLD As String = "C:\"

    Private _cnst As String = My.Settings.CnSt
    ''' <summary>
    ''' Decides in Form_Closing which form opens next. It is True by default, so closing the window
    ''' any other way also goes back to F050_Menu. Only a successful ToNextForm sets it to False,
    ''' which leads to F121_Post2.
    ''' </summary>
    Private _toMenu As Boolean = True

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        _toMenu = True
        Close()
    End Sub

    Private Sub btnMdbFrom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMdbFrom.Click
        ' Clearing fires TB_TextChanged with an empty path, which empties the table list. A
        ' cancelled dialog therefore leaves no file selected.
        txtMdbFrom.Clear()

        ' The setting holds only the folder of the last chosen Access file, written after a
        ' successful pick below.
        Dim fp As String = My.Settings.F120AccessFrom
        If Directory.Exists(fp) Then
            OpenDlg.InitialDirectory = fp
        Else
            OpenDlg.InitialDirectory = DEF_FLD
        End If

        OpenDlg.FileName = String.Empty
        OpenDlg.Filter = CC.FilterAc
        OpenDlg.Title = "Accessファイルを取得する"

        If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Accessファイルのフルパス
            Dim r As String = OpenDlg.FileName
            ' Setting Text fires TB_TextChanged, so CheckMdb opens this file and fills
            ' cbxMdbTableFrom at once.
            txtMdbFrom.Text = r
            ' If saving the folder fails, the error is ignored and the chosen path still stands.
            Try
                My.Settings.F120AccessFrom = Path.GetDirectoryName(r)
                My.Settings.Save()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        ToNextForm()
    End Sub

    Private Sub btnXlsFrom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnXlsFrom.Click
        ' Same flow as btnMdbFrom_Click, but for Excel: clearing empties the sheet list, and the
        ' chosen path triggers CheckXls.
        txtXlsFrom.Clear()

        Dim fp As String = My.Settings.F120ExcelFrom
        If Directory.Exists(fp) Then
            OpenDlg.InitialDirectory = My.Settings.F120ExcelFrom
        Else
            OpenDlg.InitialDirectory = DEF_FLD
        End If

        OpenDlg.FileName = String.Empty
        OpenDlg.Filter = CC.FilterEx
        OpenDlg.Title = "Excelファイルを取得する"

        If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Excelファイルのフルパス
            Dim r As String = OpenDlg.FileName
            txtXlsFrom.Text = r
            Try
                My.Settings.F120ExcelFrom = Path.GetDirectoryName(r)
                My.Settings.Save()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, whether from Back, the window's close box or ToNextForm, so another
        ' form is always shown.
        Dim f As Form
        If _toMenu Then
            ' CC.DeleteAccessOP is called only on the way back to the menu; the path to F121_Post2
            ' keeps what ToNextForm wrote into CC.AccessOP.
            CC.DeleteAccessOP()
            f = New F050_Menu
        Else
            f = New F121_Post2
        End If
        f.Show()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CC.SetForm(Me)
        InitializeForm()
    End Sub

    Private Sub RdoFileFrom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAccessFrom.CheckedChanged, rdoExcelFrom.CheckedChanged
        ' Shared by both source buttons. Each switch fires once for the button losing its check
        ' and once for the one gaining it, and the losing call only resets its colour.
        Dim rdo As RadioButton = DirectCast(sender, RadioButton)
        If rdo.Checked = False Then
            rdo.BackColor = CC.COL_SCB
            Exit Sub
        End If

        rdo.BackColor = CC.COL_YLW

        With rdo
            ' Access chosen. Clearing txtXlsFrom fires TB_TextChanged, so CheckXls runs with an
            ' empty path and leaves the sheet list empty.
            If .Equals(rdoAccessFrom) Then
                With cbxMdbTableFrom
                    .Enabled = True
                    .BackColor = SystemColors.Window
                End With

                With txtXlsFrom
                    .Text = String.Empty
                    .BackColor = SystemColors.Control
                End With

                With cbxXlsSheetFrom
                    .Items.Clear()
                    .BackColor = SystemColors.Control
                    .Enabled = False
                End With

                txtMdbFrom.BackColor = SystemColors.Window

                btnXlsFrom.Enabled = False
                btnMdbFrom.Enabled = True

                btnMdbFrom.Focus()

                ' Saved so InitializeForm can restore this choice on a fresh open.
                My.Settings.F120RdoExcelFrom = False
                My.Settings.Save()
            Else
                ' Excel chosen. Clearing txtMdbFrom likewise makes CheckMdb empty the table list.
                With txtMdbFrom
                    .Text = String.Empty
                    .BackColor = SystemColors.Control
                End With

                With cbxMdbTableFrom
                    .BackColor = SystemColors.Control
                    .Enabled = False
                End With

                With cbxXlsSheetFrom
                    .Enabled = True
                    .BackColor = SystemColors.Window
                End With

                txtXlsFrom.BackColor = SystemColors.Window

                btnMdbFrom.Enabled = False
                btnXlsFrom.Enabled = True

                btnXlsFrom.Focus()

                My.Settings.F120RdoExcelFrom = True
                My.Settings.Save()
            End If
        End With

    End Sub

    Private Sub RdoToDBTable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoToDbTableNew.CheckedChanged, rdoToDbTableOld.CheckedChanged
        ' Shared by both destination buttons and follows the same pattern. "Old" means pick an
        ' existing table in cbxToDbTable; "New" means type a name in txtToDbTable.
        Dim rdo As RadioButton = DirectCast(sender, RadioButton)
        If rdo.Checked = False Then
            rdo.BackColor = CC.COL_SCB
            Exit Sub
        End If

        rdo.BackColor = CC.COL_YLW

        With rdo
            If .Equals(rdoToDbTableOld) Then
                With cbxToDbTable
                    .Enabled = True
                    .BackColor = CC.COL_WIN
                End With
                With txtToDbTable
                    .Text = String.Empty
                    .BackColor = CC.COL_CTR
                    .Enabled = False
                End With

                My.Settings.F120RdoToOld = True
                My.Settings.Save()
            Else
                With cbxToDbTable
                    .SelectedIndex = -1
                    .BackColor = CC.COL_CTR
                    .Enabled = False
                End With
                With txtToDbTable
                    .Enabled = True
                    .BackColor = CC.COL_WIN
                    .Text = String.Empty
                    .Focus()
                End With
                My.Settings.F120RdoToOld = False
                My.Settings.Save()
            End If
        End With
    End Sub

    Private Sub txtToDbTable_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtToDbTable.Enter
        txtToDbTable.SelectAll()
    End Sub

    Private Sub txtToDbTable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToDbTable.KeyDown
        ' Enter only moves focus to Next; the user still has to click it.
        If e.KeyCode = Keys.Return Then btnNext.Focus()
    End Sub

    ''' <summary>
    ''' Fires on every change, including the ones made by the browse buttons, the radio handlers and
    ''' InitializeForm. Because both boxes are ReadOnly after loading, those are the only sources of
    ''' change.
    ''' </summary>
    Private Sub TB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMdbFrom.TextChanged, txtXlsFrom.TextChanged
        If sender Is txtMdbFrom Then
            CheckMdb()
        Else
            CheckXls()
        End If
    End Sub

    Private Sub CheckMdb()
        ' Cleared first, so an empty, missing or unopenable file always leaves no tables to
        ' choose.
        cbxMdbTableFrom.Items.Clear()

        Dim fp As String = txtMdbFrom.Text
        If fp.Length = 0 Then
            btnMdbFrom.Focus()
            Exit Sub
        End If

        If File.Exists(fp) = False Then
            CC.ShowMsg("このファイルは存在しません。", CC.EXC)
            btnMdbFrom.Focus()
            Exit Sub
        End If

        ' The connection string is CC.PreCnStAc with the file path appended.
        Dim cn As New OleDbConnection(CC.PreCnStAc & fp)
        Try
            cn.Open()
        Catch ex As Exception
            cn = Nothing
            'fromフォームのカーソルをArrowに戻す
            Cursor = Cursors.Arrow
            Dim msg As String = "Accessファイルを開くことができません。" & vbCrLf & ex.Message
            CC.ShowMsg(msg, CC.EXC)
            btnMdbFrom.Focus()
            Exit Sub
        End Try

        Try
            ' The fourth restriction is TABLE_TYPE, so only rows of type TABLE are listed, and
            ' entries such as VIEW or SYSTEM TABLE are left out.
            Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr As DataRow In dt.Rows
                cbxMdbTableFrom.Items.Add(dr("TABLE_NAME"))
            Next
            dt = Nothing
        Catch ex As Exception
            CC.ShowMsg(ex.Message, CC.EXC)
        Finally
            ' Closes the connection whether the listing succeeds or fails.
            cn.Close()
            cn = Nothing
        End Try
    End Sub

    Private Sub CheckXls()
        cbxXlsSheetFrom.Items.Clear()

        Dim fp As String = txtXlsFrom.Text
        If fp.Length = 0 Then
            btnXlsFrom.Focus()
            Exit Sub
        End If

        If File.Exists(fp) = False Then
            CC.ShowMsg("このxlsファイルは存在しません。", CC.EXC)
            ' Unlike CheckMdb, a missing file also clears the text box. That fires TB_TextChanged
            ' again, and CheckXls re-enters with an empty path and only clears the list.
            txtXlsFrom.Clear()
            btnXlsFrom.Focus()
            Exit Sub
        End If

        Dim cn As New OleDbConnection(CC.PreCnStEx & fp)
        Try
            cn.Open()
        Catch ex As Exception
            cn = Nothing
            'fromフォームのカーソルをArrowに戻す
            Cursor = Cursors.Arrow
            Dim msg As String = "xlsファイルに問題があります。" & vbCrLf & ex.Message
            CC.ShowMsg(msg, CC.EXC)
            btnXlsFrom.Focus()
            Exit Sub
        End Try

        Try
            Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr As DataRow In dt.Rows
                ' Column 2 of a Tables schema row is TABLE_NAME, the same column CheckMdb reads by
                ' name.
                Dim s As String = dr(2).ToString.Trim
                ' Worksheets appear as tables whose name ends in "$", or in "$'" when quoted; other
                ' entries are not listed. For example, "Sheet1$" is listed as "Sheet1" and
                ' "'My Sheet$'" as "My Sheet".
                If s.Substring(s.Length - 1, 1) = "$" Then
                    s = s.Substring(0, s.Length - 1)
                    cbxXlsSheetFrom.Items.Add(s)
                ElseIf s.Substring(0, 1) = "'" AndAlso s.Substring(s.Length - 2, 2) = "$'" Then
                    s = s.Substring(1, s.Length - 3)
                    cbxXlsSheetFrom.Items.Add(s)
                End If
            Next
            dt = Nothing
        Catch ex As Exception
            CC.ShowMsg(ex.Message, CC.EXC)
        Finally
            cn.Close()
            cn = Nothing
        End Try
    End Sub

    Private Sub FillCbxToDBTable()
        ' Items keep the order returned by CC.GetTableList. The saved F120ToCbxSI index points at
        ' the right table only while that list is unchanged.
        cbxToDbTable.Items.Clear()

        Dim tables As List(Of String) = CC.GetTableList()
        If 0 < tables.Count Then
            For i = 0 To tables.Count - 1
                cbxToDbTable.Items.Add(tables(i))
            Next
        End If
    End Sub

    Private Sub InitializeForm()
        lblToDb.Text = My.Settings.DbName

        FillCbxToDBTable()

        ' When CC.Form120 equals EF120.Frm121, the values ToNextForm stored in CC are restored;
        ' otherwise only the saved radio choices are restored.
        If CC.Form120 = EF120.Frm121 Then
            If CC.StateNew Then
                ' The radio is checked first because its handler clears txtToDbTable; the name is
                ' assigned afterwards.
                rdoToDbTableNew.Checked = True
                txtToDbTable.Text = CC.ToTable120
            Else
                rdoToDbTableOld.Checked = True
                Try
                    ' An out-of-range saved index throws ArgumentOutOfRangeException. The
                    ' exception is caught, so the combo is simply left unselected.
                    cbxToDbTable.SelectedIndex = My.Settings.F120ToCbxSI
                Catch ex As Exception

                End Try
            End If

            If CC.DBOrig120 = DBase.Access Then
                ' Checking the radio clears the Excel box. Setting the path then fires CheckMdb,
                ' which fills the table list before the saved index is applied.
                rdoAccessFrom.Checked = True
                txtMdbFrom.Text = CC.FromFile120
                Try
                    cbxMdbTableFrom.SelectedIndex = My.Settings.F120FromCbxSI
                Catch ex As Exception

                End Try
            ElseIf CC.DBOrig120 = DBase.Excel Then
                rdoExcelFrom.Checked = True
                txtXlsFrom.Text = CC.FromFile120
                Try
                    cbxXlsSheetFrom.SelectedIndex = My.Settings.F120FromCbxSI
                Catch ex As Exception

                End Try
            End If
        Else
            ' Fresh open: file paths start empty and only the radio choices come back.
            If My.Settings.F120RdoExcelFrom Then
                rdoExcelFrom.Checked = True
            Else
                rdoAccessFrom.Checked = True
            End If

            If My.Settings.F120RdoToOld Then
                rdoToDbTableOld.Checked = True
            Else
                rdoToDbTableNew.Checked = True
            End If
        End If

        ' Paths can then change only through the dialogs or the radio handlers.
        txtMdbFrom.ReadOnly = True
        txtXlsFrom.ReadOnly = True
    End Sub

    Private Sub SetAccessOPFile()
        ' Makes sure the file at CC.AccessOP exists without a TF120 table, so that SELECT INTO can
        ' create it. A missing file is written from the MdbOP resource. In an existing file TF120
        ' is dropped, and a failed drop (for example, when there is no such table) is ignored.
        If File.Exists(CC.AccessOP) = False Then
            File.WriteAllBytes(CC.AccessOP, My.Resources.MdbOP)
        Else
            Using cn As New OleDbConnection(CC.PreCnStAc & CC.AccessOP)
                cn.Open()
                Dim cmd As New OleDbCommand("DROP TABLE TF120", cn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                cn.Close()
            End Using
        End If
    End Sub

    Private Sub ToNextForm()
        'このフォームのカーソルをWaitCursorにする
        Cursor = Cursors.WaitCursor

        ' The destination is checked first, then the source, then the copy runs. Any failure
        ' resets the cursor, shows a message, focuses the relevant control and exits, leaving the
        ' form open.
        If rdoToDbTableOld.Checked Then
            'すでに存在するテーブル名指定
            CC.ToTable120 = cbxToDbTable.Text
            If CC.ToTable120.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記先のテーブルを選択してください。", CC.EXC)
                cbxToDbTable.Focus()
                Exit Sub
            End If
            CC.StateNew = False

            ' Restored later by InitializeForm through F120ToCbxSI.
            My.Settings.F120ToCbxSI = cbxToDbTable.SelectedIndex
            My.Settings.Save()
        Else
            'テーブル名を直接入力
            Dim isExist As Boolean = False
            CC.ToTable120 = txtToDbTable.Text
            If CC.ToTable120.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記先のテーブル名を入力してください。", CC.EXC)
                txtToDbTable.Focus()
                Exit Sub
            End If

            ' The name check ignores case because both sides go through ToUpper. For example,
            ' "orders" is rejected when "Orders" exists.
            Dim tables As List(Of String) = CC.GetTableList()
            If 0 < tables.Count Then
                For i = 0 To tables.Count - 1
                    If tables(i).ToUpper = CC.ToTable120.ToUpper Then
                        isExist = True
                        Exit For
                    End If
                Next
            End If
            If isExist Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記先のテーブルは既に存在します。", CC.EXC)
                txtToDbTable.Focus()
                Exit Sub
            End If

            ' InitializeForm reads StateNew to pick which destination button to restore.
            CC.StateNew = True
        End If

        If rdoAccessFrom.Checked Then
            'Access
            Dim fp As String = txtMdbFrom.Text
            Dim stb As String = cbxMdbTableFrom.Text

            If fp.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のmdbファイル名を入力してください。", CC.EXC)
                btnMdbFrom.Focus()
                Exit Sub
            End If

            If File.Exists(fp) = False Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のmdbファイルは存在しません。", CC.EXC)
                btnMdbFrom.Focus()
                Exit Sub
            End If

            If stb.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のテーブルを選択してください。", CC.EXC)
                cbxMdbTableFrom.Focus()
                Exit Sub
            End If

            ' Runs before the copy so TF120 is absent when SELECT INTO creates it.
            SetAccessOPFile()

            Using cn As New OleDbConnection(CC.PreCnStAc & fp)
                cn.Open()
                ' SELECT INTO with IN creates TF120 in the CC.AccessOP database, with the source's
                ' columns and rows. For stb = Orders, the statement reads SELECT * INTO TF120 IN
                ' '<AccessOP path>' FROM [Orders].
                Dim sql As String = "SELECT * INTO TF120 IN '" & CC.AccessOP & "' FROM [" & stb & "]"
                Try
                    Using cmd As New OleDbCommand
                        With cmd
                            .Connection = cn
                            .CommandText = sql
                            .ExecuteNonQuery()
                        End With
                    End Using
                Catch ex As Exception
                    'このフォームのカーソルをArrowに戻す
                    Cursor = Cursors.Arrow
                    Dim msg As String = "転記元テーブルに以下の問題があります。" & vbCrLf & vbCrLf & _
                        "「" & ex.Message & "」"
                    CC.ShowMsg(msg, CC.EXC)
                    Exit Sub
                Finally
                    ' Runs even when the Catch exits the Sub, so the source connection is always
                    ' closed.
                    cn.Close()
                End Try
            End Using

            ' Stored only after the copy succeeds, so InitializeForm restores the last source that
            ' worked.
            CC.DBOrig120 = DBase.Access
            CC.FromFile120 = fp
            My.Settings.F120FromCbxSI = cbxMdbTableFrom.SelectedIndex
            My.Settings.Save()
        ElseIf rdoExcelFrom.Checked Then
            'Excel
            Dim fp As String = txtXlsFrom.Text
            Dim stb As String = cbxXlsSheetFrom.Text

            If fp.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のxlsファイル名を入力してください。", CC.EXC)
                btnXlsFrom.Focus()
                Exit Sub
            End If

            If File.Exists(fp) = False Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のxlsファイルは存在しません。", CC.EXC)
                btnXlsFrom.Focus()
                Exit Sub
            End If

            If stb.Length = 0 Then
                'このフォームのカーソルをArrowに戻す
                Cursor = Cursors.Arrow
                CC.ShowMsg("転記元のシート名を選択入力してください。", CC.EXC)
                cbxXlsSheetFrom.Focus()
                Exit Sub
            End If

            Dim fc As Integer
            Dim sc() As String

            Using cn As New OleDbConnection(CC.PreCnStEx & fp)
                cn.Open()

                'テーブルの整合性チェック
                Dim dt As New DataTable
                ' The "$" that CheckXls stripped is added back, so "Sheet1" is queried as
                ' [Sheet1$]. This trial fill rejects sheets that cannot be read and supplies the
                ' column names for the NULL pass below.
                Using oaTest As New OleDbDataAdapter("SELECT * FROM [" & stb & "$]", cn)
                    Try
                        oaTest.Fill(dt)
                    Catch ex As Exception
                        cn.Close()
                        Cursor = Cursors.Arrow
                        CC.ShowMsg("転記元のExcelシートのテーブル形式は不適切です。" & vbCrLf & ex.Message, CC.EXC)
                        Exit Sub
                    End Try
                End Using

                fc = dt.Columns.Count
                ' With zero columns, ReDim sc(-1) gives an empty array and the loop does nothing.
                ReDim sc(fc - 1)
                For i = 0 To fc - 1
                    sc(i) = dt.Columns(i).ColumnName
                    ' A column with an empty name stops the run before TF120 is touched.
                    If sc(i).Length = 0 Then
                        'このフォームのカーソルをArrowに戻す
                        Cursor = Cursors.Arrow
                        CC.ShowMsg("転記元のExcelシートのテーブル形式は不適切です。", CC.EXC)
                        cbxXlsSheetFrom.Focus()
                        Exit Sub
                    End If
                Next

                'TF120追加
                SetAccessOPFile()
                ' Same SELECT INTO as in the Access branch, sent through the Excel connection,
                ' with the sheet name bracketed and given its "$".
                Dim sql As String = "SELECT * INTO TF120 IN '" & CC.AccessOP & "' FROM [" & stb & "$]"
                Try
                    Using cmd As New OleDbCommand
                        With cmd
                            .Connection = cn
                            .CommandText = sql
                            .ExecuteNonQuery()
                        End With
                    End Using
                Catch ex As Exception
                    'このフォームのカーソルをArrowに戻す
                    Cursor = Cursors.Arrow
                    Dim msg As String = "転記元のExcelシートに以下の問題があります。" & vbCrLf & vbCrLf & _
                        "「" & ex.Message & "」"
                    CC.ShowMsg(msg, CC.EXC)
                    Exit Sub
                Finally
                    cn.Close()
                End Try
            End Using

            CC.DBOrig120 = DBase.Excel
            CC.FromFile120 = fp

            'Null値を""に変換
            Using cn As New OleDbConnection(CC.PreCnStAc & CC.AccessOP)
                cn.Open()
                Dim cmd As New OleDbCommand
                With cmd
                    .Connection = cn
                    For i = 0 To fc - 1
                        .CommandText = "UPDATE TF120 SET [" & sc(i) & "] = '' WHERE [" & sc(i) & "] IS NULL"
                        Try
                            .ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    Next
                End With
                cmd = Nothing
                cn.Close()
            End Using

            ' Saved for InitializeForm, as in the Access branch.
            My.Settings.F120FromCbxSI = cbxXlsSheetFrom.SelectedIndex
            My.Settings.Save()
        Else
            'このフォームのカーソルをArrowに戻す
            Cursor = Cursors.Arrow
            CC.ShowMsg("転記元のファイル形式を選択してください。", CC.EXC)
            Exit Sub
        End If

        'このフォームのカーソルをArrowに戻す
        Cursor = Cursors.Arrow

        ' Recorded before closing. _toMenu False then makes Form_Closing open F121_Post2 instead
        ' of the menu.
        CC.Form120 = EF120.Frm120
        _toMenu = False
        Close()
    End Sub

End Class
