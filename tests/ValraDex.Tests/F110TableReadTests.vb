' Reading a table with F110_TableRead; the viewer F111_TableView and its Excel save.
Imports ExcelDataReader

<Collection("Program")>
Public Class F110TableReadTests
    Public Sub New()
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub BuildsTheStatementAndOpensTheViewerWithTheRows()
        MakeTable("rd1", 3)
        Ui.Run(Sub()
                   Dim f As New F110_TableRead
                   f.Show()
                   f.lbxTable.SelectedItem = "rd1"
                   Assert.Equal({"*", "id", "name", "price", "born"}, f.lbxField.Items.Cast(Of String)())
                   Assert.Equal("SELECT * FROM [rd1] ", f.txtSQL.Text)
                   f.lbxField.SetItemChecked(1, True)
                   f.lbxField.SetItemChecked(2, True)
                   f.cbxSelect.SelectedIndex = 1
                   f.txtCondition.Text = "WHERE id > 1"
                   Assert.Equal("SELECT DISTINCT [id],[name] FROM [rd1] WHERE id > 1", f.txtSQL.Text)
                   Dim rows As New List(Of String)
                   Ui.OnModal("F111_TableView") = Sub(v As Form)
                                                       Dim tv As F111_TableView = CType(v, F111_TableView)
                                                       For Each r As DataGridViewRow In tv.dgvData.Rows
                                                           rows.Add(r.Cells(0).Value.ToString() & "/" & r.Cells(1).Value.ToString())
                                                       Next
                                                       Assert.Equal("rd1", tv.lblTable.Text)
                                                       tv.btnBack.PerformClick()
                                                   End Sub
                   f.btnRead.PerformClick()
                   Assert.Equal({"2/n2", "3/n3"}, rows)
                   Assert.Empty(Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusesEmptyNonSelectDropFailingAndEmptyResults()
        MakeTable("rd2", 1)
        Ui.Run(Sub()
                   Dim f As New F110_TableRead
                   f.Show()
                   f.lbxTable.SelectedItem = "rd2"
                   For Each s As String In {"", "UPDATE rd2 SET id = 2", "SELECT * FROM rd2 WHERE name = 'DROP'", "SELECT * FROM nosuch", "SELECT * FROM rd2 WHERE id = 99"}
                       f.txtSQL.Text = s
                       f.btnRead.PerformClick()
                   Next
                   ' A login that fails when 読出し is pressed is reported like failing SQL.
                   Global.ValraDex.My.Settings.CnSt = CnSt().Replace(SA_PW, "wrong")
                   Dim g As New F110_TableRead
                   Global.ValraDex.My.Settings.CnSt = CnSt()
                   g.Show()
                   g.txtSQL.Text = "SELECT * FROM rd2"
                   g.btnRead.PerformClick()
                   Assert.Equal(6, Messages.Count)
                   Assert.Equal("SQL文を入力してください。", Messages(0))
                   Assert.Equal("SQL文は「SELECT(select)」から始めてください。", Messages(1))
                   Assert.Equal("[DROP] を含むSQL文は取り扱えません。", Messages(2))
                   Assert.StartsWith("このSQL文は、実施不可能です。", Messages(3))
                   Assert.Equal("テーブルデータがありません。", Messages(4))
                   Assert.StartsWith("このSQL文は、実施不可能です。", Messages(5))
               End Sub)
    End Sub

    <Fact>
    Public Sub GridRowIndexSkipsEmptyCells()
        Using dgv As New DataGridView
            dgv.Columns.Add("ID", "ID")
            dgv.Rows.Add()
            dgv.Rows.Add("7")
            Assert.Equal(1, CC.GridRowIndex(dgv, "ID", "7"))
            Assert.Equal(-1, CC.GridRowIndex(dgv, "ID", "8"))
        End Using
    End Sub

    Private Shared Function ShowViewer(vtable As String, vcount As Integer) As F111_TableView
        Dim v As New F111_TableView With {.Count110 = vcount, .SQL110 = "SELECT * FROM [" & vtable & "]", .Table110 = vtable}
        v.Show()
        Return v
    End Function

    <Fact>
    Public Sub ViewerShowsAtMostCountRowsAndSavesThemToExcel()
        MakeTable("ex1", 4)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "vx" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "ex1.xlsx")
        Ui.Run(Sub()
                   Dim v As F111_TableView = ShowViewer("ex1", 3)
                   Assert.Equal(3, v.dgvData.Rows.Count)
                   Assert.Equal("3 件", v.lblCount.Text)
                   Ui.FileDialogToAnswer = v.SaveDlg
                   Ui.FilePath = file
                   v.btnExcel.PerformClick()
                   Assert.Equal({"保存完了"}, Messages)
               End Sub)
        Assert.Equal(folder, Global.ValraDex.My.Settings.CExSaveFolder)
        Using fs As FileStream = System.IO.File.OpenRead(file), rdr As IExcelDataReader = ExcelReaderFactory.CreateReader(fs)
            Dim sheet As New List(Of String)
            While rdr.Read()
                sheet.Add(String.Join("|", Enumerable.Range(0, rdr.FieldCount).Select(Function(i) Convert.ToString(rdr.GetValue(i)))))
            End While
            Dim dt As DataTable = Rows("SELECT * FROM ex1 LIMIT 3")
            Assert.Equal("id|name|price|born", sheet(0))
            For i As Integer = 0 To 2
                Assert.Equal(String.Join("|", dt.Rows(i).ItemArray.Select(Function(x) x.ToString())), sheet(i + 1))
            Next
            Assert.Equal(4, sheet.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AbortingTheSaveWritesNoFile()
        MakeTable("ex2", 0)
        Sql("INSERT INTO ex2 (id, name) WITH RECURSIVE c(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM c WHERE x < 3000) SELECT x, 'n' || x FROM c")
        Dim file As String = Path.Combine(Path.GetTempPath(), "vx" & Guid.NewGuid().ToString("N") & ".xlsx")
        Ui.Run(Sub()
                   Dim v As F111_TableView = ShowViewer("ex2", 3000)
                   Ui.AbortProgress = True
                   Ui.FileDialogToAnswer = v.SaveDlg
                   Ui.FilePath = file
                   v.btnExcel.PerformClick()
                   Assert.Equal({"Excel保存処理はキャンセルされました。"}, Messages)
                   Assert.True(v.Enabled)
                   Ui.FileDialogToAnswer = Nothing
               End Sub)
        Assert.False(System.IO.File.Exists(file))
    End Sub
End Class
