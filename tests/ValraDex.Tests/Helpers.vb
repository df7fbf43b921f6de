' Test helpers: the SQL Server stand-in started on a free port, and one UI thread on which the
' tests drive the program's forms. Message boxes and dialogs are answered, and their text read,
' by a timer on that thread; the program itself is not changed.
Imports System.Collections.Concurrent
Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Server
    ''' <summary>A password of its own for each run, so that no file left by an earlier run holds it.</summary>
    Public ReadOnly SA_PW As String = "Test#" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Public Const DB As String = "TestDB"
    ''' <summary>Named instance, whose port the client asks for over SSRP (UDP 1434).</summary>
    Public Const INSTANCE As String = "SQLEXPRESS"
    Private _process As Process
    Public Port As Integer

    ''' <summary>Starts the stand-in once and points the program's CnSt at it with sa.</summary>
    Public Function CnSt() As String
        If _process Is Nothing Then
            Dim data As String = Path.Combine(Path.GetTempPath(), "valradex-tests-" & Guid.NewGuid().ToString("N"))
            Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer.exe") &
                """ --port 0 --instance " & INSTANCE & " --sa-password " & SA_PW & " --data """ & data & """ --database " & DB)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            _process = Process.Start(psi)
            Port = Integer.Parse(_process.StandardOutput.ReadLine().Split(":"c).Last())
        End If
        Return "Data Source=localhost," & Port.ToString() & ";User ID=sa;Password=" & SA_PW & ";Initial Catalog=" & DB
    End Function

    ''' <summary>Stops the stand-in when all tests have run (the test host is ended without ProcessExit).</summary>
    Public Class StopAtEnd
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            If _process IsNot Nothing Then _process.Kill()
        End Sub
    End Class

    Public Function Sql(vsql As String) As Object
        Using cn As New SqlConnection(CnSt())
            cn.Open()
            Using cmd As New SqlCommand(vsql, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Rows(vsql As String) As DataTable
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(vsql, CnSt())
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>A table of its own for each test: id INT, name NVARCHAR(50), price NUMERIC(10,2), born DATETIME.</summary>
    Public Function MakeTable(vname As String, vrows As Integer) As String
        Sql("DROP TABLE IF EXISTS [" & vname & "]")
        Sql("CREATE TABLE [" & vname & "] (id INT, name NVARCHAR(50), price NUMERIC(10,2), born DATETIME)")
        For i As Integer = 1 To vrows
            Sql("INSERT INTO [" & vname & "] VALUES (" & i & ", 'n" & i & "', " & i & ".5, '2020-01-0" & ((i Mod 9) + 1) & " 10:00:00')")
        Next
        Return vname
    End Function

    ''' <summary>Access file from Debian's mrtg-contrib, fetched by .ci/run into .testdata/.</summary>
    Public Function MonitorMdb() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        While d IsNot Nothing
            Dim p As String = Path.Combine(d, ".testdata", "Monitor.mdb")
            If File.Exists(p) Then Return p
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        End While
        Throw New FileNotFoundException(".testdata/Monitor.mdb: run .ci/run once to fetch it")
    End Function
End Module

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of Server.StopAtEnd)
End Class

Public Module Ui
    Private ReadOnly _queue As New BlockingCollection(Of Action)
    Private _thread As Thread
    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Answers to the next message boxes; OK when empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do with the next modal form of a type, posted once it shows.</summary>
    Public ReadOnly OnModal As New Dictionary(Of String, Action(Of Form))
    ''' <summary>A file dialog to answer with FilePath, or to cancel when FilePath is Nothing.</summary>
    Public FileDialogToAnswer As FileDialog
    Public FilePath As String
    ''' <summary>Press 中止 on the progress dialog as soon as it shows.</summary>
    Public AbortProgress As Boolean

    ''' <summary>Runs the action on the UI thread and waits for it.</summary>
    Public Sub Run(vaction As Action)
        If _thread Is Nothing Then
            _thread = New Thread(AddressOf Loop1)
            _thread.SetApartmentState(ApartmentState.STA)
            _thread.IsBackground = True
            _thread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        _queue.Add(Sub()
                       Try
                           vaction()
                       Catch ex As Exception
                           err = ex
                       Finally
                           done.Set()
                       End Try
                   End Sub)
        If Not done.Wait(60000) Then Throw New TimeoutException("UI action did not finish; open: " & String.Join(",", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().Name & If(x.Visible, "+", "-") & If(x.Modal, "m", ""))) & " msgs: " & String.Join("|", Messages))
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Starts from a clean state: no forms open, no answers waiting, the program's CnSt set.</summary>
    Public Sub Reset()
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Dispose()
                Next
                Messages.Clear()
                Answers.Clear()
                OnModal.Clear()
                FileDialogToAnswer = Nothing
                AbortProgress = False
                Global.ValraDex.My.Settings.CnSt = CnSt()
                Global.ValraDex.My.Settings.DbName = DB
                CC.PreCnStAc = CC.CNST_AC7
                CC.PreCnStEx = CC.CNST_EX7
                CC.FilterAc = CC.FLT_AC7
                CC.FilterEx = CC.FLT_EX7
            End Sub)
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Private Sub Loop1()
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 40}
        AddHandler tm.Tick, AddressOf Answer
        tm.Start()
        For Each a As Action In _queue.GetConsumingEnumerable()
            a()
        Next
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            Dim name As String = f.GetType().Name
            If name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf name = "FWaitDialog" AndAlso AbortProgress Then
                AbortProgress = False
                CType(f.Controls("btnAbort"), Button).PerformClick()
            ElseIf f.Modal AndAlso OnModal.ContainsKey(name) Then
                Dim act As Action(Of Form) = OnModal(name)
                OnModal.Remove(name)
                f.BeginInvoke(Sub() act(f))
            End If
        Next
        If FileDialogToAnswer IsNot Nothing Then
            Dim t As Type = GetType(FileDialog)
            Dim df As Form = CType(t.GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(FileDialogToAnswer), Form)
            If df IsNot Nothing AndAlso df.Visible Then
                Dim dlg As FileDialog = FileDialogToAnswer
                FileDialogToAnswer = Nothing
                If FilePath Is Nothing Then
                    CType(t.GetField("cancelButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
                Else
                    CType(t.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox).Text = FilePath
                    CType(t.GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
                End If
            End If
        End If
    End Sub
End Module
