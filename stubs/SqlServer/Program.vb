' Stand-in for Microsoft SQL Server, which cannot be had here.
' A small server that speaks TDS 7.4 on 127.0.0.1, so that the program's own System.Data.SqlClient
' code reaches it unchanged, and keeps each database in a SQLite file through Mono.Data.Sqlite.
' It answers a named instance over SSRP (UDP 1434) and takes a Windows (SSPI) login without checking
' its ticket: the sign-in service is not rebuilt.
'
' mono SqlServer.exe [--port 1433] [--instance NAME] [--sa-password PW] [--data FOLDER] [--database DB]...
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public Port As Integer = 1433
    Public Instance As String = String.Empty
    Public SaPassword As String = String.Empty
    Public DataFolder As String = "data"
    Public ReadOnly Databases As New List(Of String)

    Sub Main(args As String())
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i).ToLowerInvariant()
                Case "--port" : Port = Integer.Parse(args(i + 1))
                Case "--instance" : Instance = args(i + 1)
                Case "--sa-password" : SaPassword = args(i + 1)
                Case "--data" : DataFolder = args(i + 1)
                Case "--database" : Databases.Add(args(i + 1))
                Case Else : Throw New ArgumentException("unknown setting " & args(i))
            End Select
        Next
        If Databases.Count = 0 Then Databases.Add("master")
        Directory.CreateDirectory(DataFolder)
        For Each db As String In Databases
            ' The database named at start is created if missing.
            Using cn As SqliteConnection = OpenDatabase(db)
            End Using
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, Port)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        If Instance.Length > 0 Then StartBrowser()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Port.ToString())
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New TdsSession(client).Run())
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Public Function FindDatabase(vname As String) As String
        If vname.Length = 0 Then Return Databases(0)
        Return Databases.Find(Function(d) String.Equals(d, vname, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function OpenDatabase(vname As String) As SqliteConnection
        Dim cn As New SqliteConnection("Data Source=" & Path.Combine(DataFolder, vname & ".sqlite") & ";Version=3")
        cn.Open()
        Using cmd As New SqliteCommand("PRAGMA busy_timeout = 10000", cn)
            cmd.ExecuteNonQuery()
        End Using
        Return cn
    End Function

    ''' <summary>
    ''' SQL Server Browser: answers a client's SSRP request for the instance with this port.
    ''' </summary>
    Private Sub StartBrowser()
        Dim udp As UdpClient
        Try
            udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
        Catch ex As SocketException
            Console.WriteLine("SSRP (UDP 1434) not available: " & ex.Message)
            Return
        End Try
        Dim t As New Thread(
            Sub()
                Do
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Dim req As Byte() = udp.Receive(from)
                    If req.Length = 0 Then Continue Do
                    Dim asked As String = Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(ChrW(0))
                    If req(0) = 4 AndAlso Not String.Equals(asked, Instance, StringComparison.OrdinalIgnoreCase) Then Continue Do
                    Dim text As String = "ServerName;" & Dns.GetHostName() & ";InstanceName;" & Instance &
                        ";IsClustered;No;Version;16.0.1000.6;tcp;" & Port.ToString() & ";;"
                    Dim body As Byte() = Encoding.ASCII.GetBytes(text)
                    Dim resp As New List(Of Byte) From {5, CByte(body.Length And &HFF), CByte(body.Length >> 8)}
                    resp.AddRange(body)
                    udp.Send(resp.ToArray(), resp.Count, from)
                Loop
            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub
End Module
