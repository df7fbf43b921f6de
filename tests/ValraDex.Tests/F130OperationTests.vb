' INSERT/UPDATE/DELETE through F130_Operation, and the SQL Server rules they rest on.
<Collection("Program")>
Public Class F130OperationTests
    Public Sub New()
        Ui.Reset()
    End Sub

    Private Shared Sub Execute(f As F130_Operation, vsql As String)
        f.txtSQL.Text = vsql
        f.btnExecute.PerformClick()
    End Sub

    <Fact>
    Public Sub ListsTablesWritesTemplatesAndRunsStatements()
        MakeTable("op1", 0)
        Ui.Run(Sub()
                   Dim f As New F130_Operation
                   f.Show()
                   f.lbxTable.SelectedItem = "op1"
                   Assert.Equal("id" & vbCrLf & "name" & vbCrLf & "price" & vbCrLf & "born", f.txtField.Text)
                   f.rdoInsert.Checked = True
                   Assert.Equal("INSERT INTO [op1] ([id], [name], [price], [born]) VALUES ( , , , )", f.txtSQL.Text)
                   f.rdoUpdate.Checked = True
                   Assert.Equal("UPDATE [op1] SET [id] = , [name] = , [price] = , [born] =    WHERE ", f.txtSQL.Text)
                   f.rdoDelete.Checked = True
                   Assert.Equal("DELETE FROM [op1] ", f.txtSQL.Text)

                   Execute(f, "INSERT INTO [op1] (id, name) VALUES (1, 'a'), (2, 'b')")
                   Execute(f, "UPDATE [op1] SET name = N'りんご' WHERE id = 2")
                   Execute(f, "DELETE FROM [op1] WHERE id = 1")
                   ' Two messages a statement: the confirmation, then the count.
                   Assert.Equal({"このSQL文を実行します。", "2件の処理をしました。", "このSQL文を実行します。", "1件の処理をしました。",
                                 "このSQL文を実行します。", "1件の処理をしました。"}, Messages)
               End Sub)
        Assert.Equal("りんご", Sql("SELECT name FROM op1"))
        Assert.Equal(1L, Convert.ToInt64(Sql("SELECT COUNT(*) FROM op1")))
    End Sub

    <Fact>
    Public Sub RefusesDropDatabaseAndReportsFailingSqlAndRefreshesAfterDropTable()
        MakeTable("op2", 1)
        Ui.Run(Sub()
                   Dim f As New F130_Operation
                   f.Show()
                   Execute(f, "DROP DATABASE TestDB")
                   Assert.Equal("[DROP] と [DATABASE] を含むSQL文は取り扱えません。", Messages.Last())
                   Execute(f, "UPDATE nosuchtable SET a = 1")
                   Assert.StartsWith("このSQL文は、実施不可能です。" & vbCrLf & vbCrLf, Messages.Last())
                   Assert.Contains("no such table", Messages.Last())
                   Assert.Contains("op2", f.lbxTable.Items.Cast(Of String)())
                   Execute(f, "DROP TABLE op2")
                   Assert.Equal("OK ", Messages.Last())
                   Assert.DoesNotContain("op2", f.lbxTable.Items.Cast(Of String)())
                   ' A login that fails when 実行 is pressed is reported, and 実行 can be pressed again.
                   Global.ValraDex.My.Settings.CnSt = CnSt().Replace(SA_PW, "wrong")
                   Dim g As New F130_Operation
                   Global.ValraDex.My.Settings.CnSt = CnSt()
                   g.Show()
                   Execute(g, "DELETE FROM op1")
                   Assert.StartsWith("このSQL文は、実施不可能です。", Messages.Last())
                   Assert.True(g.btnExecute.Enabled)
                   Assert.Equal(Cursors.Arrow, g.Cursor)
                   ' Cancelling the confirmation runs nothing.
                   Ui.Answers.Enqueue(DialogResult.Cancel)
                   Execute(f, "CREATE TABLE op2b (a INT)")
               End Sub)
        Assert.Equal(0L, Convert.ToInt64(Sql("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'op2b'")))
    End Sub

    <Fact>
    Public Sub TableAndFieldListsFollowSqlServerRules()
        MakeTable("zz_rule", 0)
        MakeTable("aa_rule", 0)
        Sql("DROP VIEW IF EXISTS mm_view")
        Sql("CREATE VIEW mm_view AS SELECT id FROM aa_rule")
        Ui.Run(Sub()
                   Dim tables As List(Of String) = CC.GetTableList()
                   Assert.DoesNotContain("mm_view", tables)
                   Assert.True(tables.IndexOf("aa_rule") < tables.IndexOf("zz_rule"))
                   Assert.Equal({"id", "name", "price", "born"}, CC.GetFieldList("zz_rule"))
                   Assert.Empty(CC.GetFieldList("no_such_table"))
               End Sub)
    End Sub

    <Fact>
    Public Sub RolledBackTransactionLeavesNoRowsAndBadLoginsFail()
        MakeTable("tr1", 0)
        Using cn As New SqlConnection(CnSt())
            cn.Open()
            Dim tr As SqlTransaction = cn.BeginTransaction()
            Using cmd As New SqlCommand("INSERT INTO tr1 (id) VALUES (@id)", cn, tr)
                cmd.Parameters.AddWithValue("@id", 7)
                Assert.Equal(1, cmd.ExecuteNonQuery())
            End Using
            tr.Rollback()
        End Using
        Assert.Equal(0L, Convert.ToInt64(Sql("SELECT COUNT(*) FROM tr1")))
        Dim ex1 = Assert.Throws(Of SqlException)(Sub() Call New SqlConnection(CnSt().Replace(SA_PW, "wrong")).Open())
        Assert.Equal(18456, ex1.Number)
        Dim ex2 = Assert.Throws(Of SqlException)(Sub() Call New SqlConnection(CnSt().Replace(DB, "NoSuchDb")).Open())
        Assert.Equal(4060, ex2.Number)
    End Sub
End Class
