'Tests of the data server (dorbevelServer) through its real Form1, started as the program starts it
'(ServerHost.InProcess), with requests sent over TCP as the client's pubModule.QueryDTData sends them.
Imports System.Threading
Imports dorbevelServer

''' <summary>
''' Every test except TheProgramStartsAndServesTheShippedTables works against the one InProcess
''' server and its StartupPath\db, which outlive a single test, so each test creates a table under a
''' name of its own (TCRUD, TALT, TDROP, TKEEP, TBACK, TOLD) rather than reusing one.
''' </summary>
Public Class ServerTests

    'A client connection: the request text is built as QueryDTData builds it (table SEND, column MES,
    'LF-separated fields), and the status row (sysMES) of the reply is taken off into errMes.
    Private Class Client
        Implements IDisposable
        Private ReadOnly _tcp As New PTSClass2005.myTCPClass With {.ServerIP = "127.0.0.1"}

        Public Sub New(Optional port As Integer = 0)
            ' A port of 0 means the InProcess server, whose port ServerHost.Port holds; the
            ' ServerHost.Server program passes its own port in.
            _tcp.ServerPort = If(port = 0, ServerHost.Port, port)
            ' A failed connect fails the test at once, before any request is sent.
            Assert.True(_tcp.Connect())
        End Sub

        ''' <summary>
        ''' Turns SQL-like text into LF-separated fields: command, table, then where and order
        ''' parts; the status text comes back through errMes.
        ''' </summary>
        Public Function Query(sql As String, Optional ByRef errMes As String = "") As DataTable
            Dim text As String = ""
            For Each part As String In Split(sql, " ", 3)
                text &= part.Trim & vbLf
            Next
            ' E.g. "SELECT TCRUD WHERE TANKA>2 ORDER BY IID DESC" splits into SELECT, TCRUD and
            ' the rest, gives "SELECT\nTCRUD\n\nTANKA>2\nIID DESC\n" after the first two replaces,
            ' and the doubled LF collapses to "SELECT\nTCRUD\nTANKA>2\nIID DESC\n"; "HELLO"
            ' becomes just "HELLO\n".
            text = text.Replace("WHERE ", vbLf).Replace(" ORDER BY ", vbLf).Replace(vbLf & vbLf, vbLf)
            Return Raw(text, errMes)
        End Function

        ''' <summary>
        ''' Sends the text unchanged, so tests can send malformed requests that Query would
        ''' reformat.
        ''' </summary>
        Public Function Raw(text As String, Optional ByRef errMes As String = "") As DataTable
            Send(text)
            Dim ret As DataTable = _tcp.dtReceive(0, "")
            Assert.NotNull(ret)
            ' Only the first row with a non-empty SYSMES is read and removed, so callers get the
            ' data rows alone, e.g. zero rows for a SELECT that found nothing.
            Dim status() As DataRow = ret.Select("SYSMES<>''")
            errMes = If(status.Length > 0, status(0)("SYSMES").ToString, "")
            If status.Length > 0 Then ret.Rows.Remove(status(0))
            Return ret
        End Function

        Public Sub Send(text As String)
            Dim dt As New DataTable("SEND")
            dt.Columns.Add("MES")
            dt.Rows.Add(text)
            ' SendDT returning -1 fails the test.
            Assert.NotEqual(-1, _tcp.SendDT(0, dt, ""))
        End Sub

        Public Function Receive() As DataTable
            Return _tcp.dtReceive(0, "")
        End Function

        'As the client's FrmClosing: SendSTR("BYE" & SEND_ETX).
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Sends the same BYE text that ServerHost uses to end its start-up probe.
            Dim dt As New DataTable("SEND")
            dt.Columns.Add("MES")
            dt.Rows.Add("BYE" & vbLf & "0" & vbLf & "0" & vbLf)
            _tcp.SendDT(0, dt, "")
            _tcp.Disconnect(0, False)
        End Sub
    End Class

    ''' <summary>
    ''' Fails unless the status row reads exactly OK.
    ''' </summary>
    Private Shared Function Ok(c As Client, sql As String) As DataTable
        Dim errMes As String = ""
        Dim dt As DataTable = c.Query(sql, errMes)
        Assert.Equal("OK", errMes)
        Return dt
    End Function

    ''' <summary>
    ''' Polls every 100 ms, seconds * 10 times, so the default gives up after about 10 seconds; it
    ''' returns False rather than throwing, and callers decide whether that fails the test.
    ''' </summary>
    Private Shared Function Until(what As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        For i As Integer = 1 To seconds * 10
            If what() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    'Answers the message box that the UI work opens (not the modal form it may sit on) and returns its text.
    Private Shared Function Box(Optional result As DialogResult = DialogResult.OK) As String
        Dim top As Form = Nothing
        Assert.True(Until(Function()
                              ' The last modal, visible open form is taken, and it counts only if
                              ' its type name is MessageBoxForm.
                              top = Ui.Run(Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible))
                              Return top IsNot Nothing AndAlso top.GetType().Name = "MessageBoxForm"
                          End Function))
        Dim text As String = Ui.Answer(result)
        ' Waits for the answered box to hide, so the next Box call cannot find it again; a timeout
        ' here is not asserted.
        Until(Function() Not Ui.Run(Function() top.Visible))
        Return text
    End Function

    ''' <summary>
    ''' The per-table file in the db folder that InProcess fills with a fresh copy of the shipped
    ''' db.
    ''' </summary>
    Private Shared Function DbFile(table As String) As String
        Return Path.Combine(Application.StartupPath, "db", table & ".pts")
    End Function

    <Fact>
    Public Sub HelloAndByeOpenAndCloseASessionAndTheCountFollows()
        Dim f As Form1 = ServerHost.InProcess()
        Thread.Sleep(1500) 'the BYE of an earlier connection handled and shown by Timer1
        ' The label shows the current session count; the test works relative to it, since other
        ' tests may leave sessions open.
        Dim before As Integer = CInt(Ui.Run(Function() f.lblMaxClient.Text))
        Dim c As New Client
        Dim errMes As String = ""
        ' A HELLO request is answered with HELLO as its status rather than OK.
        c.Query("HELLO", errMes)
        Assert.Equal("HELLO", errMes)
        ' E.g. before = 2: after HELLO the label must reach 3, and after the BYE from Dispose it
        ' must return to 2.
        Assert.True(Until(Function() Ui.Run(Function() f.lblMaxClient.Text) = CStr(before + 1)))
        c.Dispose()
        Assert.True(Until(Function() Ui.Run(Function() f.lblMaxClient.Text) = CStr(before)))
    End Sub

    <Fact>
    Public Sub TheProgramStartsAndServesTheShippedTables()
        ' Runs against the separate server program, started from a fresh copy of the shipped db.
        Using c As New Client(ServerHost.Server())
            Assert.Equal("HELLO", Ok(c, "SELECT AS").Rows(0)("MES"))
            Dim errMes As String = ""
            ' A SELECT that matches nothing returns no rows, and the status carries a message
            ' rather than OK.
            Assert.Equal(0, c.Query("SELECT SHAIN WHERE IID='000'", errMes).Rows.Count)
            Assert.Equal("該当データは存在しません。", errMes)
            ' No status check here: only the column layout of the shipped JISHAM table matters.
            Assert.True(c.Query("SELECT JISHAM").Columns.Contains("NAMAE"))
        End Using
    End Sub

    <Fact>
    Public Sub CreateInsertSelectUpdateDelete()
        ServerHost.InProcess()
        Using c As New Client
            Assert.Equal("OK", Ok(c, "CREATE TCRUD IID,NAMAE,TANKA:D").Rows(0)("MES"))
            Ok(c, "INSERT TCRUD (IID,NAMAE,TANKA) VALUES ('B','bolt','2.5')")
            Ok(c, "INSERT TCRUD (IID,NAMAE,TANKA) VALUES ('A','anchor','10')")
            Ok(c, "INSERT TCRUD (IID,NAMAE,TANKA) VALUES ('C','cable','7')")

            ' All three rows pass TANKA>2 (2.5, 10 and 7), and the descending IID order gives C,
            ' B, A.
            Dim dt As DataTable = Ok(c, "SELECT TCRUD WHERE TANKA>2 ORDER BY IID DESC")
            Assert.Equal({"C", "B", "A"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("IID"))))
            Assert.Equal(10D, Ok(c, "SELECT TCRUD WHERE NAMAE='anchor'").Rows(0)("TANKA"))

            Ok(c, "UPDATE TCRUD (NAMAE) VALUES ('bolt M8') WHERE IID='B'")
            Ok(c, "DELETE TCRUD WHERE IID='A'")
            ' AUTONO>0 acts as a match-all condition so that ORDER BY can be given.
            dt = Ok(c, "SELECT TCRUD WHERE AUTONO>0 ORDER BY IID")
            Assert.Equal({"B", "C"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("IID"))))
            Assert.Equal("bolt M8", dt.Rows(0)("NAMAE"))
            'A doubled quote inside a value is one quote, and the columns after it keep their values.
            Ok(c, "INSERT TCRUD (IID,NAMAE,TANKA) VALUES ('D','it''s ''x''','3')")
            dt = Ok(c, "SELECT TCRUD WHERE IID='D'")
            Assert.Equal("it's 'x'", dt.Rows(0)("NAMAE"))
            Assert.Equal(3D, dt.Rows(0)("TANKA"))
            'So is the server's other form, ' ', which no longer comes back as a value of its own.
            Ok(c, "INSERT TCRUD (IID,NAMAE,TANKA) VALUES ('E','O' 'Neil','4')")
            dt = Ok(c, "SELECT TCRUD WHERE IID='E'")
            Assert.Equal({"O'Neil", "4"}, {CStr(dt.Rows(0)("NAMAE")), CStr(dt.Rows(0)("TANKA"))})
        End Using
    End Sub

    <Fact>
    Public Sub AlterAndOptimizationRewriteTheFileAndKeepTheRows()
        ServerHost.InProcess()
        Using c As New Client
            Ok(c, "CREATE TALT IID,NAMAE")
            Ok(c, "INSERT TALT (IID,NAMAE) VALUES ('1','one')")
            Ok(c, "INSERT TALT (IID,NAMAE) VALUES ('2','two')")
            ' ALTER's status is not asserted; only the MES of its first row must read OK.
            Assert.Equal("OK", c.Query("ALTER TALT ADD KIKAKU").Rows(0)("MES"))
            Ok(c, "UPDATE TALT (KIKAKU) VALUES ('big') WHERE IID='2'")
            Assert.Equal("OK", Ok(c, "optimization TALT").Rows(0)("MES"))
            Dim dt As DataTable = Ok(c, "SELECT TALT WHERE AUTONO>0 ORDER BY IID")
            Assert.Equal(2, dt.Rows.Count)
            ' Row 1 is IID '2' under the IID order, the only row updated after the column was
            ' added.
            Assert.Equal("big", dt.Rows(1)("KIKAKU"))

            Assert.Equal("OK", c.Query("ALTER TALT DROP KIKAKU").Rows(0)("MES"))
            dt = Ok(c, "SELECT TALT WHERE AUTONO>0 ORDER BY IID")
            Assert.False(dt.Columns.Contains("KIKAKU"))
            ' Dropping the column keeps both rows and their other values.
            Assert.Equal({"one", "two"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NAMAE"))))
        End Using
    End Sub

    <Fact>
    Public Sub DropRemovesTheTableAndItsFile()
        ServerHost.InProcess()
        Using c As New Client
            Ok(c, "CREATE TDROP IID")
            ' CREATE writes the table's file to the db folder at once.
            Assert.True(File.Exists(DbFile("TDROP")))
            Assert.Equal("OK", Ok(c, "DROP TDROP").Rows(0)("MES"))
            Assert.False(File.Exists(DbFile("TDROP")))
            Dim errMes As String = ""
            c.Query("SELECT TDROP", errMes)
            ' A dropped table gives the same error class as an unknown table.
            Assert.StartsWith("ERR051", errMes)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorAnswers()
        ServerHost.InProcess()
        Using c As New Client
            Dim errMes As String = ""
            ' ERR051 answers an unknown table, ERR098 an unknown command, ERR099 a request of only
            ' one field with no LF.
            c.Query("SELECT NOSUCHTABLE", errMes)
            Assert.StartsWith("ERR051", errMes)
            c.Query("MERGE AS", errMes)
            Assert.StartsWith("ERR098", errMes)
            c.Raw("SELECT", errMes)
            Assert.StartsWith("ERR099", errMes)
        End Using
    End Sub

    <Fact>
    Public Sub WrittenRowsSurviveARestart()
        ServerHost.InProcess()
        Using c As New Client
            Ok(c, "CREATE TKEEP IID,NAMAE")
            Ok(c, "INSERT TKEEP (IID,NAMAE) VALUES ('1','one')")
            Ok(c, "INSERT TKEEP (IID,NAMAE) VALUES ('2','two')")
            Ok(c, "UPDATE TKEEP (NAMAE) VALUES ('uno') WHERE IID='1'")
            Ok(c, "DELETE TKEEP WHERE IID='2'")
        End Using
        ' Restart closes through the menu, answering Yes, and then starts a new Form1 that reads
        ' the db again.
        ServerHost.Restart()
        Using c As New Client
            Dim dt As DataTable = Ok(c, "SELECT TKEEP")
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("uno", dt.Rows(0)("NAMAE"))
        End Using
        'A journal that the last close could not write is kept as <table>J.bak, and the start writes it into the table.
        Dim journal As New DataTable("TKEEPJ")
        ' The journal layout: an operation, the AUTONO it targets, the field list joined by commas
        ' and the values joined by Chr(7) in the same order.
        For Each col As String In {"EXECMODE", "AUTONO", "FIELD", "VALUES"}
            journal.Columns.Add(col)
        Next
        ' AUTONO 1 is expected to be the row that remains after the delete, IID '1', whose NAMAE
        ' is now uno.
        journal.Rows.Add("UPDATE", "1", "NAMAE,UDATE", "one again" & Chr(7) & Now.ToString)
        Dim bak As String = Path.Combine(Application.StartupPath, "db", "TKEEPJ.bak")
        journal.WriteXml(bak)
        ServerHost.Restart()
        Using c As New Client
            Assert.Equal("one again", Ok(c, "SELECT TKEEP").Rows(0)("NAMAE"))
        End Using
        ' The start removes the .bak once it has been applied.
        Assert.False(File.Exists(bak))
        ' A third start, with the .bak gone, shows the value was written into the table file
        ' itself and not only replayed from the journal.
        ServerHost.Restart()
        Using c As New Client
            Assert.Equal("one again", Ok(c, "SELECT TKEEP").Rows(0)("NAMAE"))
        End Using
    End Sub

    <Fact>
    Public Sub CloseBacksUpTheDbFolderToTheWeekdayFolder()
        ServerHost.InProcess()
        Using c As New Client
            Ok(c, "CREATE TBACK IID")
        End Using
        ServerHost.Restart()
        ' DayOfWeek gives 0 for Sunday through 6 for Saturday, so a close on a Wednesday backs up
        ' to bk\3.
        Dim bk As String = Path.Combine(Application.StartupPath, "bk", CInt(Now.DayOfWeek).ToString)
        ' A byte-for-byte comparison, so the backup must be a plain copy of the table file; AS.pts
        ' from the shipped db must be there too.
        Assert.Equal(File.ReadAllBytes(DbFile("TBACK")), File.ReadAllBytes(Path.Combine(bk, "TBACK.pts")))
        Assert.True(File.Exists(Path.Combine(bk, "AS.pts")))
    End Sub

    <Fact>
    Public Sub ImportedCsvFilesAreSelectableFromBunruiAndZmaster()
        Dim f As Form1 = ServerHost.InProcess()
        Dim csv As String = Path.Combine(Application.StartupPath, "import_test.csv")
        Dim import = Sub(item As ToolStripMenuItem, line As String)
                         ' One CSV row per import, overwritten for each call.
                         File.WriteAllText(csv, line & vbCrLf)
                         Dim menu = Ui.Start(Sub() item.PerformClick())
                         Dim dlg As frmImport = Nothing
                         Assert.True(Until(Function()
                                               dlg = Ui.Run(Function() Application.OpenForms.OfType(Of frmImport)().FirstOrDefault())
                                               Return dlg IsNot Nothing
                                           End Function))
                         Ui.Run(Sub() dlg.txtFilePath.Text = csv)
                         Dim exec = Ui.Start(Sub() dlg.btnEXEC.PerformClick())
                         ' The two boxes must appear in this order: the optimization message
                         ' first, then the import message.
                         Assert.Equal("最適化保存終了です！", Box())
                         Assert.Equal("取り込み終了です！", Box())
                         Ui.Finish(exec)
                         ' Button3 is clicked only after the import has finished, and then the
                         ' menu click that opened the dialog is finished.
                         Ui.Run(Sub() dlg.Button3.PerformClick())
                         Ui.Finish(menu)
                     End Sub
        import(f.tmenu1, "1,01,02,03,B01,Denki")
        import(f.tmenu2, "0,0,Z001,Cable,2sq,m,120,y1,0,0,0,0,0,0,0,01,02,03,B01,0")
        Using c As New Client
            Dim b As DataTable = Ok(c, "SELECT BUNRUI WHERE BUNRUICD='B01'")
            ' ROOTNO joins the three code fields 01, 02 and 03 of the CSV row into 010203.
            Assert.Equal("010203", b.Rows(0)("ROOTNO"))
            Assert.Equal("Denki", b.Rows(0)("NAMAE"))
            Dim z As DataRow = Ok(c, "SELECT ZMASTER WHERE IID='Z001'").Rows(0)
            ' The ZMASTER row must carry the same ROOTNO and BUNRUICD as the BUNRUI row, and its
            ' MID must read 0001.
            Assert.Equal({"010203", "B01", "0001", "Cable", "2sq", "m", "120"},
                         {"ROOTNO", "BUNRUICD", "MID", "NAMAE", "KIKAKU", "TANI", "TANKA"}.Select(Function(col) CStr(z(col))))
        End Using
    End Sub

    <Fact>
    Public Sub DataRepairFormsConvertAnOldFileAndLoadItNormally()
        Dim f As Form1 = ServerHost.InProcess()
        'An old-format file: each encrypted record followed by the separator 8,0,3,2.
        Dim pts As New PTSClass2005.PTSClass()
        Using fs As New FileStream(DbFile("TOLD"), FileMode.Create)
            ' A header record of field names, then one data record, each field separated by
            ' ChrW(7) before encryption.
            For Each rec As String In {"AUTONO,DATATYPE,MES,INDATE,UDATE,,,", "7,I,,from old,,,,,,"}
                Dim b() As Byte = pts.MakeCrypt(rec.Replace(",", ChrW(7)), True)
                fs.Write(b, 0, b.Length)
                fs.Write({8, 0, 3, 2}, 0, 4)
            Next
        End Using

        Ui.Run(Sub() f.旧データ区切りなしへToolStripMenuItem.PerformClick())
        ' Single fails the test unless exactly one conversion form is open.
        Dim conv As FormData = Ui.Run(Function() Application.OpenForms.OfType(Of FormData)().Single())
        Ui.Run(Sub() conv.txtFilePath.Text = DbFile("TOLD"))
        Dim exec = Ui.Start(Sub() conv.btnEXEC.PerformClick())
        ' The conversion message counts 2, matching both records written; the normal load below
        ' reports 1, the data record alone, and its grid shows 1 row.
        Assert.Equal("変換終了です！(2件)", Box())
        Ui.Finish(exec)
        Ui.Run(Sub() conv.Close())

        Ui.Run(Sub() f.通常読み込みToolStripMenuItem.PerformClick())
        Dim load As FormData2 = Ui.Run(Function() Application.OpenForms.OfType(Of FormData2)().Single())
        Ui.Run(Sub() load.cmbTable.SelectedItem = "TOLD")
        exec = Ui.Start(Sub() load.btnEXEC.PerformClick())
        Assert.Equal("読み込み終了です！(1件)", Box())
        Ui.Finish(exec)
        Assert.Equal(1, Ui.Run(Function() load.DataGridView1.Rows.Count))
        Ui.Run(Sub() load.Close())
        Using c As New Client
            Dim dt As DataTable = Ok(c, "SELECT TOLD")
            ' AUTONO comes back as the number 7, so the loaded table has typed columns.
            Assert.Equal(7, dt.Rows(0)("AUTONO"))
            Assert.Equal("from old", dt.Rows(0)("MES"))
        End Using
    End Sub

    <Fact>
    Public Sub TrayRestoreAndCloseSayingByeToTheClients()
        Dim f As Form1 = ServerHost.InProcess()
        Dim c As New Client
        c.Query("HELLO")
        'Timer1 puts the window in the tray 10 seconds after the start.
        Assert.True(Until(Function() Not Ui.Run(Function() f.Visible), 20))
        Assert.True(Ui.Run(Function() f.NotifyIcon1.Visible))
        ' Restoring must show the window in the taskbar at normal size and hide the tray icon.
        Ui.Run(Sub() f.ToolStripMenuItem1.PerformClick())
        Assert.True(Ui.Run(Function() f.Visible AndAlso f.ShowInTaskbar AndAlso f.WindowState = FormWindowState.Normal))
        Assert.False(Ui.Run(Function() f.NotifyIcon1.Visible))

        Dim ar = Ui.Start(Sub() f.サーバーを終了するToolStripMenuItem.PerformClick())
        Assert.StartsWith("サーバープログラムを終了します。", Box(DialogResult.Yes))
        Ui.Finish(ar)
        Assert.True(Ui.Run(Function() f.IsDisposed))
        ' Closing pushes a BYE row to each open client, which the still-connected client reads
        ' before sending its own BYE.
        Assert.Equal("BYE", c.Receive().Rows(0)("MES"))
        c.Dispose()
    End Sub
End Class
