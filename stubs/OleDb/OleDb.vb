' Stand-in for the Jet/ACE OLE DB providers (System.Data.OleDb), which Mono does not have: every
' OleDb class of Mono throws "OleDb is not implemented.". Compiled into ValraDex.exe only when not
' building on Windows; VB binds these names before System.Data's own.
' Access (Jet/ACE) files are read, read-only, through Debian's mdbtools; Excel files through
' ExcelDataReader; the staging file (AccessOP.mdb) and any SELECT ... INTO ... IN target are SQLite
' files through Mono.Data.Sqlite. Only the statements and members that F120-F122 use are here.
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        ' Jet's type names, as the staging file declares its columns, and their .NET types
        Private Shared ReadOnly JetTypes As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase) From {
            {"LONG", GetType(Integer)}, {"SHORT", GetType(Short)}, {"BYTE", GetType(Byte)}, {"SINGLE", GetType(Single)},
            {"DOUBLE", GetType(Double)}, {"DECIMAL", GetType(Decimal)}, {"YESNO", GetType(Boolean)},
            {"DATETIME", GetType(DateTime)}, {"TEXT", GetType(String)}, {"LONGBINARY", GetType(Byte())}}

        Private ReadOnly _file As String
        Private ReadOnly _excel As Boolean
        Private _sqlite As SqliteConnection
        Private _sheets As Dictionary(Of String, DataTable)
        Private _open As Boolean

        Public Sub New(vconnectionString As String)
            ' Only the Data Source value is read, taken as everything after it to the end of the
            ' string, plus whether Extended Properties mentions Excel. Provider and HDR are
            ' ignored, whereas the real OleDbConnection parses every keyword and picks the
            ' provider from Provider.
            Dim m As Match = Regex.Match(vconnectionString, "Data Source=(.*)$", RegexOptions.IgnoreCase)
            _file = FilePath(m.Groups(1).Value.Trim())
            _excel = Regex.IsMatch(vconnectionString, "Extended Properties=[^;]*Excel", RegexOptions.IgnoreCase)
        End Sub

        Private Shared Function FilePath(vpath As String) As String
            Return vpath.Replace("\"c, "/"c)
        End Function

        Public Sub Open()
            ' A missing file raises IOException here, while the real provider raises
            ' OleDbException, so a Catch for OleDbException does not see it. Open is also not
            ' refused on a connection that is already open, unlike OleDbConnection, which throws
            ' InvalidOperationException.
            If Not File.Exists(_file) Then Throw New IOException("Could not find file '" & _file & "'.")
            If _excel Then
                _sheets = ReadWorkbook(_file)
            ElseIf IsSqlite(_file) Then
                _sqlite = New SqliteConnection("Data Source=" & _file & ";Version=3")
                _sqlite.Open()
            Else
                Mdb("mdb-tables", "-1", _file)
            End If
            _open = True
        End Sub

        Public Sub Close()
            If _sqlite IsNot Nothing Then _sqlite.Dispose()
            _sqlite = Nothing
            _sheets = Nothing
            _open = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend ReadOnly Property IsOpen As Boolean
            Get
                Return _open
            End Get
        End Property

        ''' <summary>The user tables, or the worksheets as "Name$" ("'My Sheet$'" when the name has other than letters and digits).</summary>
        Public Function GetOleDbSchemaTable(vschema As Guid, vrestrictions As Object()) As DataTable
            ' The schema GUID and the restrictions are ignored, and only four columns are
            ' returned. The real method filters by the restrictions and also returns columns such
            ' as TABLE_GUID and DATE_CREATED.
            Dim dt As New DataTable("Tables")
            For Each c As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(c, GetType(String))
            Next
            For Each t As String In TableNames()
                dt.Rows.Add(DBNull.Value, DBNull.Value, t, "TABLE")
            Next
            Return dt
        End Function

        Private Function TableNames() As List(Of String)
            If _excel Then Return _sheets.Keys.Select(Function(k) If(Regex.IsMatch(k.TrimEnd("$"c), "\W"), "'" & k & "'", k)).ToList()
            If _sqlite Is Nothing Then
                Return New List(Of String)(Mdb("mdb-tables", "-1", _file).Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
            End If
            Return Query("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToList()
        End Function

        Friend Function Query(vsql As String) As DataTable
            If Not _open Then Throw New InvalidOperationException("The connection is not open.")
            If _sqlite IsNot Nothing Then Return SqliteQuery(vsql)
            ' Outside the SQLite file, only SELECT * or a list of bracketed columns FROM one
            ' bracketed table is understood. Errors come as InvalidOperationException carrying
            ' Jet's message text, whereas Jet accepts full SQL and the real classes throw
            ' OleDbException.
            Dim m As Match = Regex.Match(vsql, "^\s*SELECT\s+(.+?)\s+FROM\s+\[(.+)\]\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New InvalidOperationException("Syntax error in query: " & vsql)
            Dim dt As DataTable = ReadTable(m.Groups(2).Value)
            If m.Groups(1).Value.Trim() = "*" Then Return dt
            Dim cols As String() = Regex.Matches(m.Groups(1).Value, "\[([^\]]+)\]").Cast(Of Match)().Select(Function(x) x.Groups(1).Value).ToArray()
            Return dt.DefaultView.ToTable(False, cols)
        End Function

        Friend Function Execute(vsql As String) As Integer
            If Not _open Then Throw New InvalidOperationException("The connection is not open.")
            Dim into As Match = Regex.Match(vsql, "^\s*SELECT\s+\*\s+INTO\s+\[?(\w+)\]?\s+IN\s+'([^']*)'\s+FROM\s+\[(.+)\]\s*$", RegexOptions.IgnoreCase)
            If into.Success Then Return SelectInto(into.Groups(1).Value, FilePath(into.Groups(2).Value), Query("SELECT * FROM [" & into.Groups(3).Value & "]"))
            If _sqlite Is Nothing Then Throw New InvalidOperationException("Operation must use an updateable query.")
            ' As in Jet, '' can only be set in a text column.
            Dim upd As Match = Regex.Match(vsql, "^\s*UPDATE\s+\[?(\w+)\]?\s+SET\s+\[([^\]]+)\]\s*=\s*''", RegexOptions.IgnoreCase)
            If upd.Success AndAlso SqliteQuery("SELECT [" & upd.Groups(2).Value & "] FROM [" & upd.Groups(1).Value & "] LIMIT 0").Columns(0).DataType IsNot GetType(String) Then
                Throw New InvalidOperationException("Data type mismatch in criteria expression.")
            End If
            Using cmd As New SqliteCommand(vsql, _sqlite)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

#Region "SQLite (the staging file)"
        Private Shared Function IsSqlite(vfile As String) As Boolean
            Dim head(15) As Byte
            Using fs As FileStream = File.OpenRead(vfile)
                ' An empty file counts as SQLite and is opened as such, whereas the Jet provider
                ' rejects an empty file as an unrecognized database format.
                If fs.Length = 0 Then Return True
                fs.Read(head, 0, 16)
            End Using
            Return Encoding.ASCII.GetString(head) = "SQLite format 3" & ChrW(0)
        End Function

        Private Function SqliteQuery(vsql As String) As DataTable
            Dim dt As New DataTable
            Using cmd As New SqliteCommand(vsql, _sqlite)
                Using rdr As SqliteDataReader = cmd.ExecuteReader()
                    For i As Integer = 0 To rdr.FieldCount - 1
                        Dim t As Type = Nothing
                        If Not JetTypes.TryGetValue(If(rdr.GetDataTypeName(i), String.Empty), t) Then t = GetType(String)
                        dt.Columns.Add(rdr.GetName(i), t)
                    Next
                    While rdr.Read()
                        Dim row As DataRow = dt.NewRow()
                        For i As Integer = 0 To rdr.FieldCount - 1
                            Dim v As Object = rdr.GetValue(i)
                            If Not IsDBNull(v) Then row(i) = ToType(v, dt.Columns(i).DataType)
                        Next
                        dt.Rows.Add(row)
                    End While
                End Using
            End Using
            Return dt
        End Function

        Private Shared Function ToType(v As Object, t As Type) As Object
            If v.GetType() Is t Then Return v
            If t Is GetType(DateTime) Then Return DateTime.Parse(v.ToString(), CultureInfo.InvariantCulture)
            If t Is GetType(Boolean) AndAlso TypeOf v Is String Then Return Boolean.Parse(CStr(v))
            If t Is GetType(Byte()) Then Return Encoding.UTF8.GetBytes(v.ToString())
            Return Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>SELECT * INTO target IN 'file': a new table in the file, with the source's column types.</summary>
        Private Shared Function SelectInto(vtarget As String, vfile As String, vsource As DataTable) As Integer
            If Not File.Exists(vfile) OrElse Not IsSqlite(vfile) Then Throw New IOException("Could not find file '" & vfile & "'.")
            Using cn As New SqliteConnection("Data Source=" & vfile & ";Version=3")
                cn.Open()
                Dim cols As New List(Of String)
                For Each c As DataColumn In vsource.Columns
                    Dim jet As String = JetTypes.FirstOrDefault(Function(p) p.Value Is c.DataType).Key
                    cols.Add("[" & c.ColumnName & "] " & If(jet, "TEXT"))
                Next
                Using tr As SqliteTransaction = cn.BeginTransaction()
                    Using cmd As New SqliteCommand("CREATE TABLE [" & vtarget & "] (" & String.Join(", ", cols) & ")", cn, tr)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As SqliteException
                            Throw New InvalidOperationException("Table '" & vtarget & "' already exists.", ex)
                        End Try
                    End Using
                    Dim names As String = String.Join(", ", Enumerable.Range(0, cols.Count).Select(Function(i) "@p" & i.ToString()))
                    For Each r As DataRow In vsource.Rows
                        Using cmd As New SqliteCommand("INSERT INTO [" & vtarget & "] VALUES (" & names & ")", cn, tr)
                            For i As Integer = 0 To cols.Count - 1
                                Dim v As Object = r(i)
                                If TypeOf v Is DateTime Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                                If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
                                cmd.Parameters.AddWithValue("@p" & i.ToString(), v)
                            Next
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                    tr.Commit()
                End Using
            End Using
            Return vsource.Rows.Count
        End Function
#End Region

#Region "Access through mdbtools, Excel through ExcelDataReader"
        Private Function ReadTable(vname As String) As DataTable
            If _excel Then
                Dim dt As DataTable = Nothing
                If Not _sheets.TryGetValue(vname, dt) Then Throw New InvalidOperationException("The Microsoft Access database engine could not find the object '" & vname & "'.")
                Return dt.Copy()
            End If
            Return ReadMdbTable(vname)
        End Function

        Private Shared Function Mdb(vtool As String, ParamArray vargs As String()) As String
            Dim psi As New ProcessStartInfo(vtool, String.Join(" ", vargs.Select(Function(a) If(a.StartsWith("-"), a, """" & a.Replace("""", "\""") & """"))))
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.StandardOutputEncoding = Encoding.UTF8
            Using p As Process = Process.Start(psi)
                Dim out As String = p.StandardOutput.ReadToEnd()
                Dim err As String = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then Throw New InvalidOperationException("Unrecognized database format. " & err.Trim())
                Return out
            End Using
        End Function

        Private Function ReadMdbTable(vname As String) As DataTable
            Dim dt As New DataTable(vname)
            Dim schema As String = Mdb("mdb-schema", "-T", vname, _file)
            For Each m As Match In Regex.Matches(schema, "^\s*\[(.+?)\]\s+([A-Za-z/ ]+?)\s*(?:\(.*?\))?\s*(?:NOT NULL)?,?\s*$", RegexOptions.Multiline)
                dt.Columns.Add(m.Groups(1).Value, MdbType(m.Groups(2).Value))
            Next
            If dt.Columns.Count = 0 Then Throw New InvalidOperationException("The Microsoft Access database engine cannot find the input table or query '" & vname & "'.")
            Dim rows As List(Of String()) = ParseCsv(Mdb("mdb-export", "-T", "%Y-%m-%d %H:%M:%S", "-b", "hex", _file, vname))
            For r As Integer = 1 To rows.Count - 1
                Dim row As DataRow = dt.NewRow()
                For i As Integer = 0 To dt.Columns.Count - 1
                    Dim s As String = rows(r)(i)
                    If s IsNot Nothing Then row(i) = MdbValue(s, dt.Columns(i).DataType)
                Next
                dt.Rows.Add(row)
            Next
            Return dt
        End Function

        Private Shared Function MdbType(vtype As String) As Type
            Select Case vtype.Trim().ToLowerInvariant()
                Case "long integer" : Return GetType(Integer)
                Case "integer" : Return GetType(Short)
                Case "byte" : Return GetType(Byte)
                Case "single" : Return GetType(Single)
                Case "double" : Return GetType(Double)
                Case "currency", "numeric" : Return GetType(Decimal)
                Case "boolean" : Return GetType(Boolean)
                Case "datetime" : Return GetType(DateTime)
                Case "ole" : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

        Private Shared Function MdbValue(s As String, t As Type) As Object
            If t Is GetType(Boolean) Then Return s <> "0"
            If t Is GetType(Byte()) Then
                Return Enumerable.Range(0, s.Length \ 2).Select(Function(i) Convert.ToByte(s.Substring(i * 2, 2), 16)).ToArray()
            End If
            If t Is GetType(DateTime) Then Return DateTime.ParseExact(s, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            Return Convert.ChangeType(s, t, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>CSV as mdb-export writes it; an unquoted empty field is NULL (Nothing).</summary>
        Private Shared Function ParseCsv(vtext As String) As List(Of String())
            Dim rows As New List(Of String())
            Dim fields As New List(Of String)
            Dim sb As New StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < vtext.Length
                Dim ch As Char = vtext(i)
                If ch = """"c Then
                    quoted = True
                    Dim j As Integer = i + 1
                    While j < vtext.Length
                        If vtext(j) = """"c Then
                            If j + 1 < vtext.Length AndAlso vtext(j + 1) = """"c Then
                                sb.Append(""""c) : j += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(vtext(j))
                        j += 1
                    End While
                    i = j + 1
                ElseIf ch = ","c OrElse ch = ControlChars.Lf Then
                    fields.Add(If(quoted OrElse sb.Length > 0, sb.ToString(), Nothing))
                    sb.Clear() : quoted = False
                    If ch = ControlChars.Lf Then rows.Add(fields.ToArray()) : fields.Clear()
                    i += 1
                Else
                    If ch <> ControlChars.Cr Then sb.Append(ch)
                    i += 1
                End If
            End While
            If fields.Count > 0 OrElse sb.Length > 0 OrElse quoted Then
                fields.Add(If(quoted OrElse sb.Length > 0, sb.ToString(), Nothing))
                rows.Add(fields.ToArray())
            End If
            Return rows
        End Function

        ''' <summary>
        ''' Each worksheet as a table "Name$": the first row names the columns, and each column's
        ''' type is guessed from its cells as Jet does (all numbers Double, all dates DateTime, all
        ''' booleans Boolean, else String); a blank cell is NULL.
        ''' </summary>
        Private Shared Function ReadWorkbook(vfile As String) As Dictionary(Of String, DataTable)
            Dim books As New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)
            Using fs As FileStream = File.Open(vfile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using rdr As IExcelDataReader = ExcelReaderFactory.CreateReader(fs)
                    Do
                        Dim cells As New List(Of Object())
                        While rdr.Read()
                            Dim vals(rdr.FieldCount - 1) As Object
                            For i As Integer = 0 To rdr.FieldCount - 1
                                Dim v As Object = rdr.GetValue(i)
                                vals(i) = If(v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0), DBNull.Value, v)
                            Next
                            cells.Add(vals)
                        End While
                        books(rdr.Name & "$") = SheetTable(cells)
                    Loop While rdr.NextResult()
                End Using
            End Using
            Return books
        End Function

        Private Shared Function SheetTable(vcells As List(Of Object())) As DataTable
            Dim dt As New DataTable
            While vcells.Count > 0 AndAlso vcells(vcells.Count - 1).All(Function(v) IsDBNull(v))
                vcells.RemoveAt(vcells.Count - 1)
            End While
            If vcells.Count = 0 Then Return dt
            Dim width As Integer = 0
            For Each r As Object() In vcells
                For i As Integer = 0 To r.Length - 1
                    If Not IsDBNull(r(i)) Then width = Math.Max(width, i + 1)
                Next
            Next
            ' The first row is always taken as the header, whatever HDR says; under HDR=No the
            ' real provider names every column F1, F2 and so on.
            Dim body As List(Of Object()) = vcells.Skip(1).ToList()
            For i As Integer = 0 To width - 1
                Dim col As Integer = i
                Dim vals = body.Select(Function(r) If(col < r.Length, r(col), DBNull.Value)).Where(Function(v) Not IsDBNull(v)).ToList()
                Dim t As Type = GetType(String)
                ' Here every non-blank cell decides the type and any mix gives String. The Jet/ACE
                ' provider by default samples only the first eight rows and reads a cell that does
                ' not fit the chosen type as NULL.
                For Each cand As Type In {GetType(Double), GetType(DateTime), GetType(Boolean)}
                    If vals.Count > 0 AndAlso vals.All(Function(v) v.GetType() Is cand) Then t = cand
                Next
                Dim head As Object = If(i < vcells(0).Length, vcells(0)(i), DBNull.Value)
                dt.Columns.Add(If(IsDBNull(head), "F" & (i + 1).ToString(), head.ToString()), t)
            Next
            For Each r As Object() In body
                Dim row As DataRow = dt.NewRow()
                For i As Integer = 0 To width - 1
                    If i < r.Length AndAlso Not IsDBNull(r(i)) Then
                        row(i) = If(dt.Columns(i).DataType Is GetType(String), Convert.ToString(r(i)), r(i))
                    End If
                Next
                dt.Rows.Add(row)
            Next
            Return dt
        End Function
#End Region
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String

        Public Sub New()
        End Sub

        Public Sub New(vsql As String, vconnection As OleDbConnection)
            CommandText = vsql
            Connection = vconnection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Connection.Execute(CommandText)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Connection.Query(CommandText))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly _dt As DataTable
        Private _row As Integer = -1

        Friend Sub New(vdt As DataTable)
            _dt = vdt
        End Sub

        Public Function Read() As Boolean
            _row += 1
            Return _row < _dt.Rows.Count
        End Function

        Public Function GetFieldType(vi As Integer) As Type
            Return _dt.Columns(vi).DataType
        End Function

        Public Function IsDBNull(vi As Integer) As Boolean
            Return _dt.Rows(_row).IsNull(vi)
        End Function

        Default Public ReadOnly Property Item(vi As Integer) As Object
            Get
                ' Before the first Read this indexes row -1 and throws IndexOutOfRangeException,
                ' while the real reader throws InvalidOperationException when no row is current.
                Return _dt.Rows(_row)(vi)
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _sql As String
        Private ReadOnly _cn As OleDbConnection

        Public Sub New(vsql As String, vconnection As OleDbConnection)
            _sql = vsql
            _cn = vconnection
        End Sub

        ''' <summary>Opens and closes the connection itself when it is closed, as ADO.NET adapters do.</summary>
        Public Function Fill(vdt As DataTable) As Integer
            Dim opened As Boolean = Not _cn.IsOpen
            If opened Then _cn.Open()
            Try
                Dim result As DataTable = _cn.Query(_sql)
                vdt.Load(result.CreateDataReader())
                Return result.Rows.Count
            Finally
                If opened Then _cn.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
