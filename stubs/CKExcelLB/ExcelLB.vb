' Stand-in for the CKExcelLB wrapper library and for Excel itself, which cannot be had here.
' ExcelLB keeps the workbook in memory (books, sheets, cells) with only the members that the
' program's CEx.ExcelSave calls, and SaveAs writes a real .xlsx through DocumentFormat.OpenXml.
Imports System.Runtime.InteropServices

''' <summary>
''' Answers CreateObject("Excel.Application"): the stand-in Excel is version 16.0.
''' </summary>
<ComVisible(True), ProgId("Excel.Application")>
Public Class ExcelApplication
    Public ReadOnly Property Version As String
        Get
            ' This stub always returns 16.0, whereas Excel's Application.Version reports the
            ' version that is installed.
            Return "16.0"
        End Get
    End Property
End Class

Public Class ExcelLB
    Implements IDisposable

    Public Class XBook
        Public ReadOnly Sheets As New List(Of XSheet) From {New XSheet("Sheet1")}
    End Class

    Public Class XSheet
        Public ReadOnly Name As String
        Public ReadOnly Cells As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, XCell))
        Public Sub New(vname As String)
            Name = vname
        End Sub
    End Class

    Public Class XCell
        Public Value As Object
        Public NumberFormatLocal As String = "G/標準"
    End Class

    Private ReadOnly _books As New List(Of XBook)

    Public Property Visible As Boolean
    ''' <summary>
    ''' Visible and DisplayAlerts are only stored and nothing in this stub reads them. So unlike
    ''' Excel with DisplayAlerts on, SaveAs overwrites an existing file without asking.
    ''' </summary>
    Public Property DisplayAlerts As Boolean = True

    Public ReadOnly Property Workbooks As Object
        Get
            Return _books
        End Get
    End Property

    Public Function AddBook(vbooks As Object) As Object
        Dim b As New XBook
        DirectCast(vbooks, List(Of XBook)).Add(b)
        Return b
    End Function

    Public Function GetSheets(vbook As Object) As Object
        Return DirectCast(vbook, XBook).Sheets
    End Function

    ''' <summary>1から数えたシート</summary>
    Public Function GetSheet(vsheets As Object, vindex As Integer) As Object
        Return DirectCast(vsheets, List(Of XSheet))(vindex - 1)
    End Function

    ''' <summary>1から数えた行・列のセル</summary>
    Public Function GetRange(vsheet As Object, vrow As Integer, vcol As Integer) As Object
        Dim rows = DirectCast(vsheet, XSheet).Cells
        If Not rows.ContainsKey(vrow) Then rows(vrow) = New SortedDictionary(Of Integer, XCell)
        If Not rows(vrow).ContainsKey(vcol) Then rows(vrow)(vcol) = New XCell
        Return rows(vrow)(vcol)
    End Function

    Public Sub SetRange(vrange As Object, vvalue As Object)
        DirectCast(vrange, XCell).Value = vvalue
    End Sub

    Public Sub SetNumberFormatLocal(vrange As Object, vformat As String)
        DirectCast(vrange, XCell).NumberFormatLocal = vformat
    End Sub

    ''' <summary>In memory there is nothing to release.</summary>
    Public Sub ReleaseObject(vobj As Object)
    End Sub

    Public Sub CloseBook(vbook As Object)
        _books.Remove(DirectCast(vbook, XBook))
    End Sub

    Public Sub Quit()
        _books.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Quit()
    End Sub

    ''' <summary>
    ''' Writes the book as .xlsx. A cell formatted "@" holds its value as text, a DBNull or Nothing
    ''' leaves the cell empty, a date is a serial number in a date format.
    ''' </summary>
    Public Sub SaveAs(vbook As Object, vfile As String)
        Dim b As XBook = DirectCast(vbook, XBook)
        ' As Excel does, a name without an extension is saved as .xlsx.
        If IO.Path.GetExtension(vfile).Length = 0 Then vfile &= ".xlsx"
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Create(vfile, SpreadsheetDocumentType.Workbook)
            Dim wbp As WorkbookPart = doc.AddWorkbookPart()
            wbp.Workbook = New Workbook()
            Dim stp As WorkbookStylesPart = wbp.AddNewPart(Of WorkbookStylesPart)()
            stp.Stylesheet = New Stylesheet(
                New Fonts(New Font()) With {.Count = 1UI},
                New Fills(New Fill(New PatternFill() With {.PatternType = PatternValues.None})) With {.Count = 1UI},
                New Borders(New Border()) With {.Count = 1UI},
                New CellFormats(New CellFormat(),
                                New CellFormat() With {.NumberFormatId = 22UI, .ApplyNumberFormat = True},
                                New CellFormat() With {.NumberFormatId = 49UI, .ApplyNumberFormat = True}) With {.Count = 3UI})
            Dim sheets As Sheets = wbp.Workbook.AppendChild(New Sheets())
            Dim id As UInteger = 1
            For Each sh As XSheet In b.Sheets
                Dim wsp As WorksheetPart = wbp.AddNewPart(Of WorksheetPart)()
                Dim data As New SheetData()
                For Each r In sh.Cells
                    Dim row As New Row() With {.RowIndex = CUInt(r.Key)}
                    For Each c In r.Value
                        Dim xc As Cell = ToXmlCell(c.Value)
                        If xc Is Nothing Then Continue For
                        xc.CellReference = ColumnName(c.Key) & r.Key.ToString()
                        row.AppendChild(xc)
                    Next
                    data.AppendChild(row)
                Next
                wsp.Worksheet = New Worksheet(data)
                sheets.AppendChild(New Sheet() With {.Id = wbp.GetIdOfPart(wsp), .SheetId = id, .Name = sh.Name})
                id += 1UI
            Next
            wbp.Workbook.Save()
        End Using
    End Sub

    Private Shared Function ToXmlCell(vcell As XCell) As Cell
        Dim v As Object = vcell.Value
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Dim xc As New Cell()
        Dim inv = Globalization.CultureInfo.InvariantCulture
        If vcell.NumberFormatLocal = "@" OrElse TypeOf v Is String OrElse TypeOf v Is Char Then
            xc.DataType = CellValues.InlineString
            xc.InlineString = New InlineString(New Text(v.ToString()) With {.Space = SpaceProcessingModeValues.Preserve})
            If vcell.NumberFormatLocal = "@" Then xc.StyleIndex = 2UI
        ElseIf TypeOf v Is Boolean Then
            xc.DataType = CellValues.Boolean
            xc.CellValue = New CellValue(If(CBool(v), "1", "0"))
        ElseIf TypeOf v Is DateTime Then
            xc.StyleIndex = 1UI
            xc.CellValue = New CellValue(CDate(v).ToOADate().ToString("R", inv))
        Else
            xc.CellValue = New CellValue(Convert.ToDouble(v, inv).ToString("R", inv))
        End If
        Return xc
    End Function

    Private Shared Function ColumnName(vcol As Integer) As String
        Dim s As String = String.Empty
        While vcol > 0
            s = ChrW(AscW("A"c) + (vcol - 1) Mod 26) & s
            vcol = (vcol - 1) \ 26
        End While
        Return s
    End Function
End Class
