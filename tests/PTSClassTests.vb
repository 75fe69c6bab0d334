'Tests of the PTSClass2005 stand-in (stubs/PTSClass2005) as the programs use it: the DataTable
'transport between a listening end and a client end, the crypt read back by serverVU, CKanmaDEC's
'rounding and the settings file.
Imports System.Net
Imports System.Net.Sockets
Imports PTSClass2005

Public Class PTSClassTests

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    'A listening end (as the server's ServerLisner, session index 5) and a connected client end (index 0).
    Private Shared Sub Pair(ByRef server As myTCPClass, ByRef client As myTCPClass)
        server = New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = FreePort()}
        server.ListenStart()
        client = New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = server.ServerPort}
        Assert.True(client.Connect())
        server.ClientSession(5) = server.ListenGet()
    End Sub

    <Fact>
    Public Sub TablesCrossBetweenListenerAndClient()
        Dim server As myTCPClass = Nothing, client As myTCPClass = Nothing
        Pair(server, client)
        Try
            Dim send As New DataTable("SEND")
            send.Columns.Add("MES")
            send.Rows.Add("SELECT" & vbLf & "ZMASTER" & vbLf & "NAMAE='鉄筋工事'" & vbLf)
            Assert.NotEqual(-1, client.SendDT(0, send, ""))
            Dim got As DataTable = server.dtReceive(5, "")
            Assert.Equal("SEND", got.TableName)
            Assert.Equal(send.Rows(0)(0), got.Rows(0)(0))

            Dim ret As New DataTable("RET")
            ret.Columns.Add("AUTONO", GetType(Integer))
            ret.Columns.Add("TANKA", GetType(Decimal))
            ret.Columns.Add("NAMAE")
            For i As Integer = 1 To 30000
                ret.Rows.Add(i, i + 0.25D, "名称" & i)
            Next
            ret.Columns.Add("sysMES")
            ret.Rows.Add(0, DBNull.Value, DBNull.Value, "OK")
            Dim hello As New DataTable
            hello.Columns.Add("sysMES")
            hello.Rows.Add("HELLO")
            Assert.NotEqual(-1, server.SendDT(5, ret, ""))
            Assert.NotEqual(-1, server.SendDT(5, hello, ""))

            Dim big As DataTable = client.dtReceive(0, "")
            Assert.Equal("RET", big.TableName)
            Assert.Equal(30001, big.Rows.Count)
            Assert.Equal(GetType(Integer), big.Columns("AUTONO").DataType)
            Assert.Equal(GetType(Decimal), big.Columns("TANKA").DataType)
            Assert.Equal(12345.25D, big.Rows(12344)("TANKA"))
            Assert.Equal("名称30000", big.Rows(29999)("NAMAE"))
            Assert.Equal("OK", big.Select("SYSMES<>''")(0)("sysMES"))
            Dim unnamed As DataTable = client.dtReceive(0, "")
            Assert.False(String.IsNullOrEmpty(unnamed.TableName))
            Assert.Equal("HELLO", unnamed.Rows(0)("sysMES"))
        Finally
            client.Disconnect(0, False)
            server.Disconnect(5, False)
            server.ListenStop()
        End Try
    End Sub

    <Fact>
    Public Sub TransportFailuresAreReportedNotThrown()
        Dim server As myTCPClass = Nothing, client As myTCPClass = Nothing
        Pair(server, client)
        Try
            Dim t As New DataTable("SEND")
            t.Columns.Add("MES")
            t.Rows.Add("HELLO" & vbLf)
            'no session at that index: -1 (the client reports 送信エラー) and no table
            Assert.Equal(-1, server.SendDT(7, t, ""))
            Assert.Null(server.dtReceive(7, ""))

            'bytes that are no table: RECV_ER; after "CLS" the next table arrives whole
            server.ClientSession(5).GetStream().Write(New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9}, 0, 9)
            Dim mode As String = ""
            Assert.Null(client.dtReceive(0, mode))
            Assert.Equal("RECV_ER", mode)
            client.dtReceive(0, "CLS")
            server.SendDT(5, t, "")
            Assert.Equal("HELLO" & vbLf, client.dtReceive(0, "").Rows(0)("MES"))

            'ListenStop ends a ListenGet that is waiting
            Dim waiting = Threading.Tasks.Task.Run(Function() server.ListenGet())
            Threading.Thread.Sleep(300)
            server.ListenStop()
            Assert.True(waiting.Wait(5000))
            Assert.Null(waiting.Result)
        Finally
            client.Disconnect(0, False)
            server.Disconnect(5, False)
            server.ListenStop()
        End Try
    End Sub

    <Fact>
    Public Sub MakeCryptIsReadBackByServerVU()
        Dim pts As New PTSClass2005.PTSClass
        Dim vu As serverVU.frmDownload = Ui.Run(Function() New serverVU.frmDownload)
        Try
            For Each s As String In {"", "admin?pass?C:\aldeDex\aldeDex.exe", "1" & Chr(7) & "鉄筋工事" & Chr(7) & "ｱｲｳ" & Chr(7)}
                Assert.Equal(s, vu.RetCrypt(pts.MakeCrypt(s, True), True))
                'the client's backup records: BMakeCrypt(MakeCrypt(line))
                Assert.Equal(s, vu.RetCrypt(vu.BRetCrypt(pts.BMakeCrypt(pts.MakeCrypt(s, True), True), True), True))
            Next
        Finally
            Ui.Run(Sub() vu.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub CKanmaDECRoundsAtTheCallersDigits()
        Dim pts As New PTSClass2005.PTSClass
        'whole units: no argument, ROUND, ZERO and CType(1, MARUMEKETA); half away from zero
        Assert.Equal("1,235", pts.CKanmaDEC("1,234.5"))
        Assert.Equal("1,234", pts.CKanmaDEC(1234.49D, "", PTSClass.MARUMEKETA.ROUND))
        Assert.Equal("-3", pts.CKanmaDEC("-2.5", "", PTSClass.MARUMEKETA.ZERO))
        Assert.Equal("3", pts.CKanmaDEC("2.5", "", CType(1, PTSClass.MARUMEKETA), PTSClass.MARUME.ROUND))
        'value1 × value2, also when value1 is an earlier result with commas
        Assert.Equal("1,500", pts.CKanmaDEC(pts.CKanmaDEC("1,000", "1.5"), "1", PTSClass.MARUMEKETA.一円))
        'decimals: 1 (FLOOR1), 2 (literal 2 and KETA2), 3 with ROUNDDOWN, 4; no trailing zeros
        Assert.Equal("1.3", pts.CKanmaDEC("1.25", "", PTSClass.MARUMEKETA.FLOOR1))
        Assert.Equal("0.13", pts.CKanmaDEC("0.125", "", 2))
        Assert.Equal("1.1", pts.CKanmaDEC("1.10", "", PTSClass.MARUMEKETA.KETA2))
        Assert.Equal("1.234", pts.CKanmaDEC("1.2349", "", PTSClass.MARUMEKETA.SURYOU3, PTSClass.MARUME.ROUNDDOWN))
        Assert.Equal("1.0001", pts.CKanmaDEC("1.00005", "", 4, PTSClass.MARUME.ROUND))
        Assert.Equal("0", pts.CKanmaDEC("0", "", PTSClass.MARUMEKETA.小数点第4))
        'tens and hundreds
        Assert.Equal("1,240", pts.CKanmaDEC("1235", "", PTSClass.MARUMEKETA.MARUME10))
        Assert.Equal("1,300", pts.CKanmaDEC("1250", "", PTSClass.MARUMEKETA.MARUME100))
        'nothing to format
        Assert.Equal("", pts.CKanmaDEC(""))
        Assert.Equal("", pts.CKanmaDEC(DBNull.Value, "2", PTSClass.MARUMEKETA.KETA4))
    End Sub

    <Fact>
    Public Sub SetPARAMIsReadByAFreshInstance()
        Dim file As String = Path.Combine(Application.StartupPath, "Settei.xml")
        Dim before As Byte() = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
        Try
            Dim pts As New PTSClass2005.PTSClass
            Assert.True(pts.SetPARAM("SERVER", "IP", "127.0.0.1", ""))
            pts.SetPARAM("PRT", "CHK12", True, "")
            pts.SetPARAM("PRT", "KK1", -1, "")
            Dim fresh As New PTSClass2005.PTSClass
            Assert.Equal("127.0.0.1", fresh.GetPARAM("SERVER", "IP", ""))
            Assert.True(CBool(fresh.GetPARAM("PRT", "CHK12", "")))
            Assert.Equal(-1, CInt(fresh.GetPARAM("PRT", "KK1", "")))
            Assert.Equal("", fresh.GetPARAM("PRT", "UNSET", ""))
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllBytes(file, before)
        End Try
    End Sub
End Class
