Imports System.Data.SqlClient

Public Class F111_TableView
    ' テーブル表示（F110_TableRead から）
#Region "Form間Data"
    ''' <summary>
    ''' ShowData reads these each time the form becomes visible, so they have to be set before it is
    ''' shown; Table110 is also passed to the Excel export.
    ''' </summary>
    Public Count110 As Integer
    Public SQL110 As String = String.Empty
    Public Table110 As String = String.Empty
#End Region
    Private _dt As DataTable

#Region "ControlEvents"
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        CEx.ExcelSave(Me, Table110, SaveDlg, _dt)
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CC.SetForm(Me)
    End Sub

    ''' <summary>
    ''' 表示する度に読み直す（既定のインスタンスは ShowDialog で何度も使われる）
    ''' </summary>
    Private Sub Form_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then ShowData()
    End Sub
#End Region

    Private Sub ShowData()
        lblTable.Text = Table110
        _dt = New DataTable
        Try
            ' Fill(start, max, table) loads rows into a fresh table, starting at record 0 and
            ' taking up to Count110 rows; a Count110 of 0 means no limit, so every row is loaded.
            Using da As New SqlDataAdapter(SQL110, My.Settings.CnSt)
                ' 最大 Count110 件
                da.Fill(0, Count110, _dt)
            End Using
        Catch ex As Exception
            ' On failure the message is shown and _dt, empty or partly filled, is still bound
            ' below, so the grid never keeps the previous query's rows.
            CC.ShowMsg("このSQL文は、実施不可能です。" & vbCrLf & ex.Message, CC.EXC)
        End Try
        dgvData.DataSource = _dt
        CC.SetGridProperty(dgvData)
        lblCount.Text = _dt.Rows.Count.ToString & " 件"
    End Sub
End Class
