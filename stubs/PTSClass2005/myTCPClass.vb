' Stand-in written for this project for the maker's PTSClass2005 library, which can't be had.
' myTCPClass: DataTables over TCP, the client side (Connect, SendDT, dtReceive) and the listening
' side (ListenStart, ListenGet, ListenStop). Both ends run this same class, so the frame is its own:
' "PTSD", the payload length (Int32, little-endian), then the table as XML with its schema (UTF-8),
' which keeps the table name, the column types and the rows; the receiver gets no key or constraint.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace PTSClass2005

    Public Class myTCPClass

        Private Const MaxSession As Integer = 100
        ''' <summary>dtReceive gives up when no byte has arrived for this long.</summary>
        Private Const ReceiveTimeoutMs As Integer = 30000
        Private Const ConnectTimeoutMs As Integer = 5000
        Private Const MaxFrameBytes As Integer = 1024 * 1024 * 1024
        Private Const NoNameTable As String = "RET"
        Private Shared ReadOnly FrameMark As Byte() = System.Text.Encoding.ASCII.GetBytes("PTSD")

        ''' <summary>Address to connect to (Connect), or to listen on (ListenStart; "" means any).</summary>
        Public ServerIP As String = ""
        Public ServerPort As Integer
        ''' <summary>Log file of the transport's errors; by default StartupPath\log\log_tcp_yyMMdd.txt.</summary>
        Public LogFileName As String = ""
        ''' <summary>True while the owner closes: waits in dtReceive end at once and errors are not logged.</summary>
        Public CloseForm As Boolean

        ''' <summary>One connection and what has been read from it but not yet returned.</summary>
        Private Class Session
            Public ReadOnly Client As TcpClient
            Public ReadOnly RecvLock As New Object
            Public ReadOnly SendLock As New Object
            Public Pending As New MemoryStream

            Public Sub New(ByVal c As TcpClient)
                Client = c
            End Sub
        End Class

        Private ReadOnly _sessions(MaxSession - 1) As Session

        Private ReadOnly _listenLock As New Object
        Private _listener As TcpListener
        Private _stopped As Boolean
        Private ReadOnly _accepted As New Queue(Of TcpClient)

        ''' <summary>The connection of index i (0 to 99). Setting it starts that index afresh.</summary>
        Public Property ClientSession(ByVal i As Integer) As TcpClient
            Get
                Dim s As Session = _sessions(i)
                If s Is Nothing Then Return Nothing
                Return s.Client
            End Get
            Set(ByVal value As TcpClient)
                Dim s As Session = _sessions(i)
                If Not s Is Nothing AndAlso s.Client Is value Then Return
                _sessions(i) = If(value Is Nothing, Nothing, New Session(value))
            End Set
        End Property

        Private Function GetSession(ByVal i As Integer) As Session
            If i < 0 OrElse i >= MaxSession Then Return Nothing
            Return _sessions(i)
        End Function

#Region "Client side"

        ''' <summary>Connects to ServerIP:ServerPort as ClientSession(0). False when that fails.</summary>
        Public Function Connect() As Boolean
            Dim tc As New TcpClient
            Try
                Dim ar As IAsyncResult = tc.BeginConnect(ServerIP, ServerPort, Nothing, Nothing)
                If Not ar.AsyncWaitHandle.WaitOne(ConnectTimeoutMs) Then
                    tc.Close()
                    Log("Connect " & ServerIP & ":" & ServerPort & ": timed out")
                    Return False
                End If
                tc.EndConnect(ar)
                tc.NoDelay = True
                ClientSession(0) = tc
                Return True
            Catch ex As Exception
                tc.Close()
                Log("Connect " & ServerIP & ":" & ServerPort & ": " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Closes the connection of index i; ClientSession(i) stays, no longer connected.</summary>
        Public Sub Disconnect(ByVal i As Integer, ByVal flag As Boolean)
            Dim s As Session = GetSession(i)
            If s Is Nothing Then Return
            Dim sock As Socket = s.Client.Client
            If sock Is Nothing Then Return
            Try
                If sock.Connected Then sock.Shutdown(SocketShutdown.Both)
            Catch
            End Try
            Try
                sock.Close()
            Catch
            End Try
        End Sub

        ''' <summary>Sends dt on index i (a table with no name goes as "RET"). Bytes sent, or -1 with sysMes.</summary>
        Public Function SendDT(ByVal i As Integer, ByVal dt As DataTable, ByRef sysMes As String) As Integer
            Dim s As Session = GetSession(i)
            If s Is Nothing OrElse dt Is Nothing Then
                sysMes = "No connection or no table"
                Return -1
            End If
            Try
                Dim src As DataTable = dt
                If String.IsNullOrEmpty(src.TableName) Then
                    src = dt.Copy()
                    src.TableName = NoNameTable
                End If
                Dim body As New MemoryStream
                src.WriteXml(body, XmlWriteMode.WriteSchema)
                Dim frame(7 + CInt(body.Length)) As Byte
                Array.Copy(FrameMark, frame, 4)
                Array.Copy(BitConverter.GetBytes(CInt(body.Length)), 0, frame, 4, 4)
                Array.Copy(body.GetBuffer(), 0, frame, 8, CInt(body.Length))
                SyncLock s.SendLock
                    s.Client.GetStream().Write(frame, 0, frame.Length)
                End SyncLock
                sysMes = ""
                Return frame.Length
            Catch ex As Exception
                sysMes = ex.Message
                Log("SendDT(" & i & "): " & ex.Message)
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' The next table that arrives on index i, waiting for it until no byte has come for 30 s
        ''' (or CloseForm is set, or the connection closes): then Nothing. A frame that can't be read
        ''' is dropped and gives Nothing with mode = "RECV_ER". mode "CLS" drops everything received
        ''' and not yet read, and returns Nothing.
        ''' </summary>
        Public Function dtReceive(ByVal i As Integer, ByRef mode As String) As DataTable
            Dim s As Session = GetSession(i)
            If s Is Nothing Then Return Nothing
            SyncLock s.RecvLock
                Try
                    Dim sock As Socket = s.Client.Client
                    Dim buf(65535) As Byte
                    If mode = "CLS" Then
                        s.Pending = New MemoryStream
                        While sock.Available > 0
                            sock.Receive(buf, Math.Min(buf.Length, sock.Available), SocketFlags.None)
                        End While
                        Return Nothing
                    End If

                    Dim idle As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                    Do
                        Dim bad As Boolean
                        Dim dt As DataTable = TakeFrame(s, bad)
                        If Not dt Is Nothing Then Return dt
                        If bad Then
                            mode = "RECV_ER"
                            Return Nothing
                        End If
                        If CloseForm Then Return Nothing
                        Dim left As Long = ReceiveTimeoutMs - idle.ElapsedMilliseconds
                        If left <= 0 Then Return Nothing
                        If sock.Poll(CInt(Math.Min(left, 200)) * 1000, SelectMode.SelectRead) Then
                            Dim n As Integer = sock.Receive(buf)
                            If n = 0 Then Return Nothing
                            s.Pending.Seek(0, SeekOrigin.End)
                            s.Pending.Write(buf, 0, n)
                            idle.Restart()
                        End If
                    Loop
                Catch ex As Exception
                    Log("dtReceive(" & i & "): " & ex.Message)
                    Return Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>Takes one whole frame off the session's pending bytes, if there is one.</summary>
        Private Function TakeFrame(ByVal s As Session, ByRef bad As Boolean) As DataTable
            bad = False
            Dim have As Integer = CInt(s.Pending.Length)
            If have < 8 Then Return Nothing
            Dim data() As Byte = s.Pending.GetBuffer()
            Dim size As Integer = BitConverter.ToInt32(data, 4)
            If data(0) <> FrameMark(0) OrElse data(1) <> FrameMark(1) OrElse data(2) <> FrameMark(2) OrElse data(3) <> FrameMark(3) _
                OrElse size < 0 OrElse size > MaxFrameBytes Then
                Log("dtReceive: not a frame, " & have & " bytes dropped")
                s.Pending = New MemoryStream
                bad = True
                Return Nothing
            End If
            If have < 8 + size Then Return Nothing

            Dim rest As New MemoryStream
            rest.Write(data, 8 + size, have - 8 - size)
            s.Pending = rest
            Try
                Dim dt As New DataTable
                dt.ReadXml(New MemoryStream(data, 8, size, False))
                dt.Constraints.Clear()
                Return dt
            Catch ex As Exception
                Log("dtReceive: unreadable table, " & ex.Message)
                bad = True
                Return Nothing
            End Try
        End Function

#End Region

#Region "Listening side"

        ''' <summary>
        ''' Listens on ServerIP:ServerPort ("" = any address) and accepts connections in the
        ''' background for ListenGet. Does nothing while already listening; a failure is logged.
        ''' </summary>
        Public Sub ListenStart()
            SyncLock _listenLock
                If Not _listener Is Nothing Then Return
                Try
                    Dim addr As IPAddress = IPAddress.Any
                    If Not String.IsNullOrEmpty(ServerIP) AndAlso Not IPAddress.TryParse(ServerIP, addr) Then
                        addr = Dns.GetHostAddresses(ServerIP)(0)
                    End If
                    Dim l As New TcpListener(addr, ServerPort)
                    l.Start()
                    _listener = l
                    _stopped = False
                    Dim th As New Thread(AddressOf AcceptLoop)
                    th.IsBackground = True
                    th.Start(l)
                Catch ex As Exception
                    Log("ListenStart " & ServerIP & ":" & ServerPort & ": " & ex.Message)
                End Try
            End SyncLock
        End Sub

        Private Sub AcceptLoop(ByVal state As Object)
            Dim l As TcpListener = DirectCast(state, TcpListener)
            Do
                SyncLock _listenLock
                    If Not _listener Is l Then Exit Do
                End SyncLock
                Try
                    If l.Pending() Then
                        Dim c As TcpClient = l.AcceptTcpClient()
                        c.NoDelay = True
                        SyncLock _listenLock
                            _accepted.Enqueue(c)
                            ' connections nobody takes (a client's listener only answers checks) are closed
                            While _accepted.Count > MaxSession
                                _accepted.Dequeue().Close()
                            End While
                        End SyncLock
                    Else
                        Thread.Sleep(50)
                    End If
                Catch ex As Exception
                    SyncLock _listenLock
                        If Not _listener Is l Then Exit Do
                    End SyncLock
                    Log("ListenStart: " & ex.Message)
                    Thread.Sleep(200)
                End Try
            Loop
        End Sub

        ''' <summary>The next client that connected; waits for one. Nothing once ListenStop is called.</summary>
        Public Function ListenGet() As TcpClient
            Do
                SyncLock _listenLock
                    If _accepted.Count > 0 Then Return _accepted.Dequeue()
                    If _stopped Then Return Nothing
                End SyncLock
                Thread.Sleep(50)
            Loop
        End Function

        ''' <summary>Stops listening; a waiting ListenGet returns Nothing.</summary>
        Public Sub ListenStop()
            SyncLock _listenLock
                _stopped = True
                If Not _listener Is Nothing Then
                    Try
                        _listener.Stop()
                    Catch
                    End Try
                    _listener = Nothing
                End If
                While _accepted.Count > 0
                    _accepted.Dequeue().Close()
                End While
            End SyncLock
        End Sub

#End Region

        Private Sub Log(ByVal mes As String)
            If CloseForm Then Return
            Dim f As String = LogFileName
            If String.IsNullOrEmpty(f) Then
                f = Path.Combine(Path.Combine(Application.StartupPath, "log"), "log_tcp_" & Now.ToString("yyMMdd") & ".txt")
            End If
            LogWriter.Write(f, mes)
        End Sub

    End Class

End Namespace
