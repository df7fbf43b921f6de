' Exports a DataTable to a new hidden Excel workbook through CKExcelLB.ExcelLB. Column names go to
' row 1 and each data row is written below as text, while an FWaitDialog shows progress and allows
' cancelling. After the rows are written, the user picks a file in the given SaveFileDialog. That
' dialog takes its filter from CC.FilterEx and its start folder from My.Settings.CExSaveFolder,
' which is updated after a choice. The Finally block closes the workbook and releases the Excel
' objects and instance on the cancel, save and error paths.
Imports System.IO
Public Class CEx
    ''' <summary>
    ''' Sheet limits of the .xls format, checked only when CC.PreCnStEx is CNST_EX0. The comparisons
    ''' refuse 256 or more columns, and 65536 or more data rows, which together with the header row
    ''' fills the sheet.
    ''' </summary>
    Private Const MAX_COL As Integer = 256
    Private Const MAX_ROW As Integer = 65536
    ''' <summary>
    ''' Excelを保存する
    ''' </summary>
    ''' <param name="vform"></param>
    ''' <param name="vfile"></param>
    ''' <param name="vdlg"></param>
    ''' <param name="vdt"></param>
    ''' <remarks></remarks>
    Public Shared Sub ExcelSave(vform As Form, vfile As String, vdlg As SaveFileDialog, vdt As DataTable)
        With vdt
            Dim colCount As Integer = .Columns.Count
            Dim rowCount As Integer = .Rows.Count
            Dim msg As String = String.Empty
            If CC.PreCnStEx = CC.CNST_EX0 Then
                If MAX_COL <= colCount Then
                    msg = "カラム数が Excelの限界(" & MAX_COL.ToString & ")を超えています。"
                    CC.ShowMsg(msg, CC.EXC)
                    Exit Sub
                End If
                If MAX_ROW <= rowCount Then
                    msg = "レコード数が Excelの限界(" & MAX_ROW.ToString & ")を超えています。"
                    CC.ShowMsg(msg, CC.EXC)
                    Exit Sub
                End If
            End If

            Dim sheet As Object, book As Object, sheets As Object
            Dim xlsApp As New CKExcelLB.ExcelLB
            xlsApp.Visible = False
            'ブックを追加
            Dim books As Object = xlsApp.Workbooks
            book = xlsApp.AddBook(books)
            'シート取得
            sheets = xlsApp.GetSheets(book)
            'シートオブジェクトの取得
            sheet = xlsApp.GetSheet(sheets, 1)
            ' Excel indexes start at 1 while DataTable columns start at 0, hence colindex - 1.
            For colindex As Integer = 1 To colCount
                Dim rng As Object = xlsApp.GetRange(sheet, 1, colindex)
                xlsApp.SetRange(rng, .Columns(colindex - 1).ColumnName)
                '開放
                xlsApp.ReleaseObject(rng)
            Next
            Dim cnl As Boolean = False
            Dim dlg As New FWaitDialog
            Try
                dlg.Text = "Excelファイルに書き込み中・・・"
                dlg.Owner = vform
                dlg.MainMsg = "進行状況を表示しています……"
                dlg.SubMsg = String.Empty
                dlg.ProgressMax = rowCount
                dlg.ProgressMin = 0
                ' The step is 5% of the row count, for example 10 for 200 rows.
                dlg.ProgressStep = CInt(rowCount * 0.05)
                dlg.ProgressValue = 0
                ' The owner form stays disabled while rows are written and is enabled again on
                ' the cancel, the success and the error path.
                vform.Enabled = False
                dlg.Show()
                Dim kumi As Integer
                ' Excel row kumi holds DataTable row kumi - 2 because row 1 is the header, so row
                ' 2 gets data row 0.
                For kumi = 2 To rowCount + 1
                    Dim i As Integer
                    For i = 1 To colCount
                        Dim rng As Object = xlsApp.GetRange(sheet, kumi, i)
                        ' Setting the "@" text format before the value stores each cell as text,
                        ' so a value such as "007" keeps its leading zeros.
                        xlsApp.SetNumberFormatLocal(rng, "@")
                        xlsApp.SetRange(rng, .Rows(kumi - 2)(i - 1))
                        xlsApp.ReleaseObject(rng)
                    Next
                    ' Cancel is checked only after a complete row, so a cancelled export never
                    ' ends partway through a row.
                    If dlg.IsAborting Then
                        cnl = True
                        Exit For
                    End If
                    dlg.ProgressMsg = Convert.ToInt32((kumi - 1) * 100 / rowCount).ToString & _
                        "%　（" & (kumi - 1).ToString & " / " & rowCount.ToString & " 件）"
                    Application.DoEvents() '//ここでメッセージの表示を反映させる
                    ' Advances the bar once per 5% of rows: with 200 rows, floor(10) makes kumi
                    ' 11, 21, 31 and so on step. The rowCount > 20 test runs first through
                    ' AndAlso, so small tables skip this.
                    If rowCount > 20 AndAlso kumi Mod Math.Floor(rowCount * 0.05) = 1 Then
                        dlg.PerformStep()
                    End If
                Next
                ' Exit Sub here still runs the Finally block, which closes the unsaved workbook
                ' and quits Excel.
                If cnl Then
                    dlg.Close()
                    dlg = Nothing
                    vform.Enabled = True
                    CC.ShowMsg("Excel保存処理はキャンセルされました。", CC.INF)
                    Exit Sub
                End If
                dlg.ProgressMsg = System.String.Empty
                dlg.DisableButton()
                dlg.PerformStep()
                Application.DoEvents() '//ここでメッセージの表示を反映させる
                vform.Enabled = True
                dlg.Close()
                dlg = Nothing
                vform.Activate()
                vdlg.Filter = CC.FilterEx
                vdlg.Title = "保存"
                vdlg.FileName = vfile
                ' Falls back to C:\ when the remembered folder no longer exists.
                Dim folder As String = My.Settings.CExSaveFolder
                If Not Directory.Exists(folder) Then
                    folder = "C:\"
                End If
                vdlg.InitialDirectory = folder
                xlsApp.DisplayAlerts = False
                If vdlg.ShowDialog = DialogResult.OK Then
                    Dim fn As String = vdlg.FileName
                    ' The folder is remembered as soon as a file is chosen, before SaveAs runs, so
                    ' it persists even if the save fails.
                    My.Settings.CExSaveFolder = Path.GetDirectoryName(fn)
                    My.Settings.Save()
                    Try
                        xlsApp.SaveAs(book, fn)
                        CC.ShowMsg("保存完了", CC.INF)
                    Catch ex As Exception
                        msg = "保存できませんでした。" & vbCrLf & ex.Message
                        CC.ShowMsg(msg, CC.EXC)
                    End Try
                End If
            Catch ex As Exception
                ' dlg may already be closed and set to Nothing if the error came after the success
                ' path, so the close is wrapped and its own failure is ignored.
                Try
                    dlg.Close()
                    dlg = Nothing
                Catch ex2 As Exception
                End Try
                vform.Enabled = True
                CC.ShowMsg(ex.Message, CC.EXC)
            Finally
                ' The book is closed before its references are released, and Quit and Dispose come
                ' last.
                xlsApp.DisplayAlerts = False
                '開放
                xlsApp.ReleaseObject(sheet)
                xlsApp.CloseBook(book)
                xlsApp.ReleaseObject(sheets)
                xlsApp.ReleaseObject(book)
                '開放
                xlsApp.ReleaseObject(books)
                xlsApp.DisplayAlerts = True
                xlsApp.Quit()
                xlsApp.Dispose()
            End Try
        End With
    End Sub

End Class
