'Test helper: the real data server, started as the program starts it, in one of two ways.
' - Server(): for client tests, the server program itself (mono dorbevelServer.exe) in a process of
'   its own, as it runs beside the client, from StartupPath\server with a fresh copy of the shipped db
'   (002_dorbevelServer/src/db) and its own Settei.xml; StartupPath\Settei.xml (the client's) gets
'   SERVER/IP 127.0.0.1 and SERVER/PORT of it. In this process it could not serve a client form: the
'   form waits for the answer on the one UI thread, and the server's worker threads log through the UI
'   thread before they answer.
' - InProcess(): for the server's own tests, its Form1 here: the default instance shown on the test
'   run's UI thread (as My.Application shows it), reading StartupPath\Settei.xml (pointed at a free
'   port) and StartupPath\db (a fresh copy of the shipped db at the first start of the run).
'Each start takes a free port whose port - 1 (the client's own listener) is free too.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module ServerHost
    Private ReadOnly PTS As New PTSClass2005.PTSClass()
    Private _program As Process
    Private _programPort As Integer
    Private _form As dorbevelServer.Form1
    Private _port As Integer
    Private _fresh As Boolean

    'The port of the InProcess() server.
    Public ReadOnly Property Port As Integer
        Get
            Return _port
        End Get
    End Property

    'Starts the server program once (again if it has ended), points the client's Settei.xml at it and returns its port.
    Public Function Server() As Integer
        If _program Is Nothing OrElse _program.HasExited Then
            Dim dir As String = Path.Combine(Application.StartupPath, "server")
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
            Directory.CreateDirectory(dir)
            For Each f As String In Directory.GetFiles(Application.StartupPath)
                Dim n As String = Path.GetFileName(f)
                If n.StartsWith("dorbevelServer.exe") OrElse n = "PTSClass.dll" OrElse (n.StartsWith("System.") AndAlso n.EndsWith(".dll")) Then File.Copy(f, Path.Combine(dir, n))
            Next
            CopyShippedDb(Path.Combine(dir, "db"))
            _programPort = FreePortPair()
            PTS.SetPARAM("SERVER", "IP", "127.0.0.1", Path.Combine(dir, "Settei.xml"))
            PTS.SetPARAM("SERVER", "PORT", _programPort, Path.Combine(dir, "Settei.xml"))
            _program = Process.Start(New ProcessStartInfo("mono", "dorbevelServer.exe") With {.WorkingDirectory = dir, .UseShellExecute = False})
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not _program.HasExited Then _program.Kill()
            Dim up As Boolean = False
            Dim probe As New PTSClass2005.myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = _programPort}
            For i As Integer = 1 To 150
                up = probe.Connect()
                If up Then Exit For
                Thread.Sleep(200)
            Next
            If up Then
                Dim bye As New DataTable("SEND")
                bye.Columns.Add("MES")
                bye.Rows.Add("BYE" & vbLf & "0" & vbLf & "0" & vbLf)
                probe.SendDT(0, bye, "")
                probe.Disconnect(0, False)
            End If
            If Not up Then Throw New TimeoutException("the server program did not start listening")
        End If
        PTS.SetPARAM("SERVER", "IP", "127.0.0.1")
        PTS.SetPARAM("SERVER", "PORT", _programPort)
        Return _programPort
    End Function

    'The server's Form1 in this process, started when none runs.
    Public Function InProcess() As dorbevelServer.Form1
        If _form IsNot Nothing AndAlso Not Ui.Run(Function() _form.IsDisposed) Then Return _form
        If Not _fresh Then
            CopyShippedDb(Path.Combine(Application.StartupPath, "db"))
            _fresh = True
        End If
        _port = FreePortPair()
        PTS.SetPARAM("SERVER", "IP", "127.0.0.1")
        PTS.SetPARAM("SERVER", "PORT", _port)
        _form = Ui.Run(Function()
                           Dim f As dorbevelServer.Form1 = dorbevelServer.My.MyProject.Forms.Form1
                           f.Show()
                           Return f
                       End Function)
        Return _form
    End Function

    'Closes the InProcess() server as its user does ("サーバーを終了する", answering Yes): journal flush and backup.
    Public Sub Close()
        Dim f As dorbevelServer.Form1 = InProcess()
        Dim ar = Ui.Start(Sub() f.サーバーを終了するToolStripMenuItem.PerformClick())
        Ui.Answer(DialogResult.Yes)
        Ui.Finish(ar)
    End Sub

    Public Sub Restart()
        Close()
        InProcess()
    End Sub

    Private Sub CopyShippedDb(db As String)
        If Directory.Exists(db) Then Directory.Delete(db, True)
        Directory.CreateDirectory(db)
        For Each f As String In Directory.GetFiles(Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "..", "002_dorbevelServer", "src", "db")), "*.pts")
            File.Copy(f, Path.Combine(db, Path.GetFileName(f)))
        Next
    End Sub

    Private Function FreePortPair() As Integer
        Do
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            Try
                Dim l2 As New TcpListener(IPAddress.Loopback, p - 1)
                l2.Start()
                l2.Stop()
                Return p
            Catch ex As SocketException
            End Try
        Loop
    End Function
End Module
