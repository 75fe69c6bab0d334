' Holds the shared state and helpers for a client that talks to a server over TCP. pubNew connects
' ServerTCP, starts LocalTCP listening one port below the server port, and checks the link with a
' HELLO query. QueryDTData turns an SQL-like string into a line-feed-separated request, sends it
' as a one-row table and returns the reply table, moving any SYSMES row into errMes. GetMasterDATA
' and GetMasterDATA_ID fill and read the shared _dtMASTER cache through QueryDTData and hand back
' copies in a fixed seven-column layout. FrmClosing sends BYE and shuts down both TCP objects, and
' the remaining helpers cover lookups, combo boxes, printing and loading tab-separated files.
Imports System.Data
Imports System.Data.OleDb
Imports System.Environment
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Imports System.Net
Imports System.Net.Sockets

Partial Module pubModule
    Public pubUSEROK As Boolean
    Public pubDoKaitai As Boolean '解体工事 (True) or 電気工事 in the splash title
    Public SUSER As String
    Private myForm As Form
    Private Const Header As String = " ＜見積り金額："
    Private Const Footer As String = "＞"

    Public Const DATAKUGIRI As Integer = 7
    Public Const GYOKUGIRI1 As Integer = 8
    Public Const GYOKUGIRI2 As Integer = 0
    Public Const GYOKUGIRI3 As Integer = 3
    Public Const GYOKUGIRI4 As Integer = 2

    ''' <summary>
    ''' Line feed is the field separator that QueryDTData puts between the parts of a request.
    ''' </summary>
    Public Const SENDKUGIRI As String = vbLf
    ''' <summary>
    ''' Appended after BYE in FrmClosing as the end of the message: line feed, "0", line feed, "0",
    ''' line feed.
    ''' </summary>
    Public Const SEND_ETX As String = vbLf & "0" & vbLf & "0" & vbLf
    Public _sMode As sMode
    '再起動要求
    Public _isReboot As Boolean = False
    Public _NoInterNet As Boolean = False

    Public PTS As New PTSClass2005.PTSClass
    Public Const _DBMODE As String = ""
    Public _PGNAME As String = ""
    Public _PGID As String = "dorbevel"
    Public _KanriSha As String = ""

    Public _Run_mode As RunMode = RunMode.TEST

    Public _UserCheckURL As String = "http://www.vendor.example/dorbevel/usercheck.aspx"
    Public _UserCheckDTURL As String = "http://www.vendor.example/dorbevel/usercheckdt.aspx"

    Public _NEBIKISTRING As String = "▲"
    Public _SagyoKenmeiID As String = ""
    Public _SagyoKenmei As String = ""
    Public _SagyoKenmeiEDA As String = ""

    Public _Bunrui_DB As String = "BUNRUI"
    Public _Master_DB As String = "ZMASTER"
    Public _Word_DB As String = "WORDMASTER"
    Public _HOJO_DB As String = "HOJOTBL"
    Public _dtRoumu As New DataTable
    Public _TANTOCD As String = ""


    ''' <summary>
    ''' These initializers run in declaration order when the module is first used, so PTS must stay
    ''' declared above them. Each reads its value from the PRINTER section, with an empty string as
    ''' the default.
    ''' </summary>
    Public PrinterName_HYOUSHI As String = PTS.GetPARAM("PRINTER", "HYOUSHI", "")
    Public PrinterName_KOUMOKU As String = PTS.GetPARAM("PRINTER", "KOUMOKU", "")
    Public PrinterName_SHOSAI As String = PTS.GetPARAM("PRINTER", "SHOSAI", "")
    Public PrinterName_SHUKKIN As String = PTS.GetPARAM("PRINTER", "SHUKKIN", "")

    '指定したホスト名のアドレスを求める
    Dim ipAdd() As IPAddress = Dns.GetHostAddresses(Dns.GetHostName())
    ''' <summary>
    ''' Starts as the first address the host reports, which may be IPv6. pubNew replaces it with the
    ''' first IPv4 address before LocalTCP listens on it.
    ''' </summary>
    Public pubmyIP As String = ipAdd(0).ToString
    Public ServerTCP As New PTSClass2005.myTCPClass
    Public LocalTCP As New PTSClass2005.myTCPClass
    ''' <summary>
    ''' Set by pubNew to the server port minus one, for example 5000 - 1 = 4999.
    ''' </summary>
    Private LocalPORT As Integer = 0


    Public _Kenmei_lock As Boolean = False

    Public pubDTMitu As DataTable = New DataTable
    Public pubDTKouji As DataTable = New DataTable
    Public pubDTGaichu As DataTable = New DataTable
    Public pubDTHyoushi As DataTable = New DataTable

    Public _dtSHAIN As New DataTable
    Public _dtTSAKIM As New DataTable
    Public _dtTANNI As New DataTable
    Public _dtBUNRUI As New DataTable
    Public _dtJISHA As New DataTable

    Public AppPath As String = Application.StartupPath
    ''' <summary>
    ''' The yyMMdd date is fixed when the module initializes, so a run that passes midnight keeps
    ''' writing to the starting day's file.
    ''' </summary>
    Public LogFile As String = AppPath & "\log\log_" & Now.ToString("yyMMdd") & ".txt"
    Public LogFileTcp As String = AppPath & "\log\log_tcp_" & Now.ToString("yyMMdd") & ".txt"
    Public SetteiFile As String = AppPath & "\Settei.xml"
    Public strToday As String = Now.ToString("yyyyMMdd")
    Public _dtMASTER As DataTable = New DataTable
    Public _dtHOJO As DataTable = New DataTable
    ''' <summary>
    ''' Looks in the _dtMASTER cache first and asks the server only when the cache has no rows for
    ''' this IID. The server's rows are merged into the cache, and the cache is then queried again,
    ''' so the result is always read from the cache and sorted by MID.
    ''' </summary>
    Public Function GetMasterDATA_ID(ByVal IID As String) As DataTable
        Dim dt As DataTable = New DataTable
        Dim i As Integer
        Dim SQLText As String = ""
        Dim errm As String = ""
        Dim Rows() As DataRow

        ' A cache with no columns has never been filled, and Select on it would fail because the
        ' IID column does not exist.
        If _dtMASTER.Columns.Count > 0 Then
            Rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
        Else
            Rows = Nothing
        End If

        If Rows Is Nothing OrElse Rows.Length = 0 Then
            'キャッシュが無い場合データベースから取得
            SQLText = "SELECT " & _Master_DB & " WHERE IID='" & Replace(IID, "'", "''") & "'"
            dt = QueryDTData(SQLText, errm)

            For i = 0 To dt.Rows.Count - 1
                ' The schema is copied from the first reply row only when the cache has none, so
                ' later replies load into the same columns.
                If i = 0 And _dtMASTER.Columns.Count = 0 Then
                    _dtMASTER = dt.Clone()
                End If
                ' LoadDataRow with acceptChanges True adds each row as unchanged. If the table
                ' defines a primary key, it overwrites the row with a matching key instead.
                _dtMASTER.LoadDataRow(dt.Rows(i).ItemArray, True)
            Next

            ' 新しくデータベースから読み込んだデータを取得
            If _dtMASTER.Columns.Count > 0 Then
                Rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
            Else
                Rows = Nothing
            End If
        End If

        ' The result is a new table of seven string columns, so callers work on copies and edits
        ' never reach the cache.
        Dim tmp As New DataTable
        tmp.Columns.Add("MID")
        tmp.Columns.Add("NAMAE")
        tmp.Columns.Add("KIKAKU")
        tmp.Columns.Add("TANI")
        tmp.Columns.Add("TANKA")
        tmp.Columns.Add("ROOTNO")
        tmp.Columns.Add("IID")

        Dim tmpDR As DataRow

        tmp.Rows.Clear()
        ' Rows is Nothing only when the cache still has no schema. An empty match falls through
        ' the loop and returns an empty tmp.
        If Rows Is Nothing Then
            Return tmp
        End If

        For i = 0 To Rows.Length - 1
            tmpDR = tmp.NewRow()
            tmpDR(0) = Rows(i).Item("MID").ToString
            tmpDR(1) = Rows(i).Item("NAMAE").ToString
            tmpDR(2) = Rows(i).Item("KIKAKU").ToString
            tmpDR(3) = Rows(i).Item("TANI").ToString
            tmpDR(4) = Rows(i).Item("TANKA").ToString
            tmpDR(5) = Rows(i).Item("ROOTNO").ToString
            tmpDR(6) = Rows(i).Item("IID").ToString
            tmp.Rows.Add(tmpDR)
        Next

        Return tmp
    End Function
    ''' <summary>
    ''' Unlike GetMasterDATA_ID, this always asks the server. It merges the reply into _dtMASTER by
    ''' AUTONO and then reads the ROOTNO/BUNRUICD rows back from the cache, sorted by MID.
    ''' </summary>
    Public Function GetMasterDATA(ByVal BUNRUICD As String, ByVal ROOTNO As String, Optional ByVal isRefre As Boolean = False) As DataTable
        Dim Rows() As DataRow
        Dim dt As DataTable = New DataTable
        Dim i As Integer
        Dim SQLText As String = ""
        Dim errm As String = ""

        ' Without isRefre, cached rows that the server no longer returns would stay in the result,
        ' because the merge below only replaces rows present in the reply.
        If isRefre Then
            If Not _dtMASTER Is Nothing AndAlso _dtMASTER.Rows.Count > 0 Then
                Rows = _dtMASTER.Select("ROOTNO='" & ROOTNO & "' AND BUNRUICD='" & BUNRUICD & "'")
                For i = 0 To Rows.Length - 1
                    _dtMASTER.Rows.Remove(Rows(i))
                Next
            End If
        End If

        SQLText = "SELECT " & _Master_DB & " WHERE ROOTNO='" & Replace(ROOTNO, "'", "''") & "' AND BUNRUICD='" & Replace(BUNRUICD, "'", "''") & "' ORDER BY MID"
        dt = QueryDTData(SQLText, errm)

        For i = 0 To dt.Rows.Count - 1
            ' When the cache has no rows, including after isRefre removed them all, it is rebuilt
            ' from the reply's schema. Once the first row is imported, the count is above zero and
            ' later rows take the merge path.
            If _dtMASTER.Rows.Count > 0 Then
                ' AUTONO is compared without quotes, so row 42 gives the filter "AUTONO=42".
                Rows = _dtMASTER.Select("AUTONO=" & dt.Rows(i).Item("AUTONO").ToString)

                If Rows.Length > 0 Then
                    ' The old copy is removed before ImportRow so the cache holds one row per
                    ' AUTONO.
                    _dtMASTER.Rows.Remove(Rows(0))
                End If
            Else
                _dtMASTER = dt.Clone()
            End If

            _dtMASTER.ImportRow(dt.Rows(i))
        Next

        Rows = Nothing
        ' An empty cache leaves Rows as Nothing, and the method returns an empty seven-column
        ' table.
        If _dtMASTER.Rows.Count > 0 Then
            Rows = _dtMASTER.Select("ROOTNO='" & ROOTNO & "' AND BUNRUICD='" & BUNRUICD & "'", "MID")
        End If

        Dim tmp As New DataTable
        tmp.Columns.Add("MID")
        tmp.Columns.Add("NAMAE")
        tmp.Columns.Add("KIKAKU")
        tmp.Columns.Add("TANI")
        tmp.Columns.Add("TANKA")
        tmp.Columns.Add("ROOTNO")
        tmp.Columns.Add("IID")

        Dim tmpDR As DataRow

        tmp.Rows.Clear()
        If Rows Is Nothing Then
            Return tmp
        End If

        For i = 0 To Rows.Length - 1
            tmpDR = tmp.NewRow()
            tmpDR("MID") = Rows(i).Item("MID").ToString
            tmpDR("NAMAE") = Rows(i).Item("NAMAE").ToString
            tmpDR("KIKAKU") = Rows(i).Item("KIKAKU").ToString
            tmpDR("TANI") = Rows(i).Item("TANI").ToString
            tmpDR("TANKA") = Rows(i).Item("TANKA").ToString
            tmpDR("ROOTNO") = Rows(i).Item("ROOTNO").ToString
            tmpDR("IID") = Rows(i).Item("IID").ToString
            tmp.Rows.Add(tmpDR)
        Next

        Return tmp
    End Function
    ''' <summary>
    ''' BYE is sent while the connection is still open, before anything is closed. Clearing
    ''' ClientSession(0) lets a later pubNew reconnect. Any exception during shutdown is ignored.
    ''' </summary>
    Public Sub FrmClosing()
        Try
            SendSTR("BYE" & SEND_ETX)

            If Not ServerTCP.ClientSession(0) Is Nothing AndAlso ServerTCP.ClientSession(0).Connected Then
                ServerTCP.Disconnect(0, False)
                ServerTCP.ClientSession(0) = Nothing
            End If
            If Not LocalTCP Is Nothing Then
                LocalTCP.ListenStop()
            End If
            If Not LocalTCP Is Nothing AndAlso Not LocalTCP.ClientSession(0) Is Nothing AndAlso LocalTCP.ClientSession(0).Connected Then
                LocalTCP.Disconnect(0, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns "NOIP" when no SERVER/IP parameter is set. If a session already exists, it returns
    ''' "OK" without checking it. Otherwise it connects and returns "OK" or "NG" depending on
    ''' whether the HELLO query brings back any rows.
    ''' </summary>
    Public Function pubNew(ByVal frm As Form, Optional ByVal txtMes As TextBox = Nothing) As String

        Dim send As New DataTable("SEND")
        send.Columns.Clear()
        send.Clear()
        send.Columns.Add("MES")

        Dim i As Integer

        ' Takes the first IPv4 address, so LocalTCP does not listen on an IPv6 one. With no IPv4
        ' address, the value set at module initialization stays.
        For i = 0 To ipAdd.Length - 1
            If ipAdd(i).AddressFamily = Sockets.AddressFamily.InterNetwork Then
                pubmyIP = ipAdd(i).ToString
                Exit For
            End If
        Next

        ' Log targets and forms are assigned on every call, even when already connected.
        PTS.textBoxLog = txtMes
        PTS.LogFileName = LogFile
        ServerTCP.LogFileName = LogFileTcp

        PTS.frm = frm
        myFrm = frm

        If ServerTCP.ClientSession(0) Is Nothing Then
            Dim mIP As String = ""
            mIP = PTS.GetPARAM("SERVER", "IP", "")
            If mIP = "" Then
                Return "NOIP"
            End If

            ServerTCP.ServerIP = PTS.GetPARAM("SERVER", "IP", "")
            ' PORT must be numeric. CInt throws otherwise, and the exception leaves pubNew.
            ServerTCP.ServerPort = CInt(PTS.GetPARAM("SERVER", "PORT", ""))
            ServerTCP.Connect()
            ' The local listener always uses the port just below the server's, for example 5000
            ' gives 4999.
            LocalPORT = ServerTCP.ServerPort - 1

            LocalTCP.ServerIP = pubmyIP
            LocalTCP.ServerPort = LocalPORT
            LocalTCP.ListenStart()

            Dim dt As New DataTable
            Dim strSQL As String = ""
            Dim errMes As String = ""

            ' A one-word request is sent as "HELLO" followed by a line feed.
            dt = QueryDTData("HELLO", errMes)

            If dt.Rows.Count > 0 Then
                Return "OK"
            Else
                Return "NG"
            End If
        Else
            Return "OK"
        End If
    End Function

    Public WriteOnly Property myFrm() As Form
        Set(ByVal value As Form)
            myForm = value
        End Set
    End Property
    ''' <summary>
    ''' Wraps the text in a one-row SEND table with a single MES column and sends it on session 0.
    ''' Returns False when SendDT returns -1 or throws, and logs the exception in that case.
    ''' </summary>
    Public Function SendSTR(ByVal mes As String) As Boolean
        Dim mySend As New DataTable("SEND")
        mySend.Columns.Clear()
        mySend.Clear()
        mySend.Columns.Add("MES")

        Dim dr As DataRow = mySend.NewRow
        dr("MES") = mes
        mySend.Rows.Add(dr)

        Dim ret As Integer
        Try
            ret = ServerTCP.SendDT(0, mySend, "")
            mySend.Clear()

            If ret = -1 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The request goes out as one MES row. Any row whose SYSMES column is not empty is moved out
    ''' of the reply into errMes. The return value is never Nothing, so callers such as
    ''' GetMasterDATA read Rows.Count directly.
    ''' </summary>
    Public Function QueryDTData(ByVal strSql As String, ByRef errMes As String) As DataTable
        Dim recv As New DataTable
        ' Splitting into at most three parts keeps the verb and table name separate and leaves the
        ' whole condition together as the third part.
        Dim sSQL() As String = Split(strSql, " ", 3, CompareMethod.Binary)
        Dim sOutPut As String = ""
        Dim i As Integer
        Dim ret As Integer
        Dim strWAIT As String
        For i = 0 To sSQL.Length - 1
            sOutPut &= sSQL(i).Trim & SENDKUGIRI
        Next
        ' For "SELECT WORDMASTER WHERE GROUP='T' ORDER BY IID", both keywords become line feeds
        ' and the doubled line feed is collapsed. The result is the lines SELECT, WORDMASTER,
        ' GROUP='T', IID.
        sOutPut = sOutPut.Replace("WHERE ", SENDKUGIRI)
        sOutPut = sOutPut.Replace(" ORDER BY ", SENDKUGIRI)
        sOutPut = sOutPut.Replace(SENDKUGIRI & SENDKUGIRI, SENDKUGIRI)

        Dim send As New DataTable("SEND")
        send.Columns.Clear()
        send.Clear()
        send.Columns.Add("MES")

        Dim dr As DataRow = send.NewRow
        dr("MES") = sOutPut
        send.Rows.Add(dr)

        Try
            ret = ServerTCP.SendDT(0, send, "")
            send.Clear()

            ' A send failure sets errMes, and the method returns an empty table without waiting
            ' for a reply.
            If ret = -1 Then
                errMes = "NG:送信エラー"
                recv = Nothing
            Else
                strWAIT = ""

                recv = ServerTCP.dtReceive(0, strWAIT)

                If recv Is Nothing Then
                    ' On RECV_ER, the user is told, dtReceive is called with "CLS", and the whole
                    ' query is sent again. The retry's result is returned as it is.
                    If strWAIT = "RECV_ER" Then
                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.OKOnly, "データ取得エラーが発生しました。再取得を行います。", "データ取得エラー", "", "")
                        ServerTCP.dtReceive(0, "CLS")
                        recv = QueryDTData(strSql, errMes)
                        If Not recv Is Nothing Then
                            Return recv
                        End If
                    Else
                        errMes = "NG:受信エラー"
                        recv = Nothing
                        GoTo TheEnd
                    End If
                End If

                If recv.Rows.Count > 0 Then
                    Dim Rows() As DataRow
                    ' Only the first SYSMES row is taken out. Callers receive the data rows and
                    ' read the server message from errMes.
                    Rows = recv.Select("SYSMES<>''")
                    If Rows.Length > 0 Then
                        errMes = Rows(0)("SYSMES").ToString
                        recv.Rows.Remove(Rows(0))
                    Else
                        If sSQL(0) = "SELECT" AndAlso Rows.Length > 0 Then
                            errMes = Rows(0)("SYSMES").ToString
                            recv.Rows.Remove(Rows(0))
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' The exception text becomes errMes. The text is prefixed with "NG:" only when errMes
            ' already contains "sysmes" in any case, and it is logged either way.
            If errMes.ToLower.IndexOf("sysmes") > -1 Then
                errMes = "NG:" & ex.ToString
            Else
                errMes = ex.ToString
            End If
            PTS.SaveLog(errMes)
        End Try

TheEnd:

        If recv Is Nothing Then
            recv = New DataTable
        End If
        Return recv
    End Function

    ''' <summary>
    ''' Drops session 0 after warning the user, so the next pubNew call connects again.
    ''' </summary>
    Public Sub ServerNotConnected()

        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.OKOnly, "サーバーと接続できません！サーバープログラムの起動を確認してください。", "通信エラー", "", "")
        ServerTCP.Disconnect(0, False)
        ServerTCP.ClientSession(0) = Nothing

    End Sub

    Public Function convTAB(ByVal strData As String) As String
        Dim tmp As String = ""
        ' Each tab becomes four spaces, whatever column it is in.
        tmp = strData.Replace(vbTab, "    ")
        Return tmp
    End Function
    ''' <summary>
    ''' Matches on the text before the first colon on both sides, so "01" or "01:x" finds the item
    ''' "01:Tokyo". Returns -1 when no item matches.
    ''' </summary>
    Public Function GetComboINdex(ByVal comboCTrl As ComboBox, ByVal strExprID As String) As Integer
        Dim i As Integer
        For i = 0 To comboCTrl.Items.Count - 1
            If comboCTrl.Items(i).ToString.Split(":").GetValue(0) = strExprID.Split(":").GetValue(0) Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function GetChk(ByVal bol As String) As Boolean
        Dim ret As Boolean = False
        ' Only the exact string "1" is True. "true", " 1" and Nothing give False.
        If bol = "1" Then
            ret = True
        End If
        Return ret
    End Function
    Public Function GetChkStr(ByVal bol As Boolean, Optional ByVal strData As String = "") As String
        Dim Ret As String = ""
        ' True becomes "1", or strData when one is given. False always gives an empty string.
        If bol = True Then
            If strData = "" Then
                Ret = "1"

            Else
                Ret = strData
            End If
        End If
        Return Ret
    End Function
    Public Sub PrintString(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                           ByVal str As String, ByVal pointX As StringAlignment, ByVal pointY As StringAlignment, _
                           ByVal x As Integer, ByVal y As Integer, _
                           ByVal Px As Integer, ByVal Py As Integer, ByVal FontSize As Integer, _
                           Optional ByVal FontType As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular, _
                           Optional ByVal isWARI As Boolean = False, Optional ByVal FontName As String = "ＭＳ Ｐ明朝")
        Dim r As New RectangleF(x, y, Px, Py)
        Dim sf As New StringFormat()
        Dim myBrush As New SolidBrush(Color.Black)
        Dim myFont As New System.Drawing.Font(FontName, FontSize, FontType)

        ' pointX sets LineAlignment, the vertical placement inside the box, and pointY sets
        ' Alignment, the horizontal placement.
        sf.LineAlignment = pointX
        sf.Alignment = pointY
        ' A Nothing string draws nothing, but the drawing objects are still disposed.
        If str Is Nothing Then

        Else
            ' With isWARI, each character gets its own box that starts wari further right. For Px
            ' 300 and three characters, wari is 100, so the boxes start at x, x+100 and x+200 and
            ' all end at the right edge.
            If isWARI = True Then
                Dim i As Integer
                Dim ch() As Char = str.ToCharArray
                Dim wari As Single = (Px / ch.Length)
                For i = 0 To ch.Length - 1
                    r = New RectangleF(x + (i * wari), y, Px - (i * wari), Py)
                    e.Graphics.DrawString(ch(i).ToString, myFont, myBrush, r, sf)
                Next
            Else
                e.Graphics.DrawString(str, myFont, myBrush, r, sf)
            End If
        End If
        myFont.Dispose()
        myBrush.Dispose()
        sf.Dispose()

    End Sub
    ''' <summary>
    ''' Draws a fixed bold "sample" notice centred near the top of a 1200 by 500 box at (30, 400).
    ''' </summary>
    Public Sub samplePrt(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim r As New RectangleF(30, 400, 1200, 500)
        Dim sf As New StringFormat()
        Dim myBrush As New SolidBrush(Color.Black)
        Dim myFont As New System.Drawing.Font("MS ゴシック", 60, System.Drawing.FontStyle.Bold)

        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        e.Graphics.DrawString("！！サンプルです！！", myFont, myBrush, r, sf)
        myFont.Dispose()
        myBrush.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the file with the system default encoding. Read errors are ignored, and lines read
    ''' before the error are kept. Each line becomes one row of nine text columns, split on tabs,
    ''' and a file with no lines gives a table with no columns.
    ''' </summary>
    Public Function LoadFile(ByVal FileName As String) As DataTable

        Dim A As New ArrayList
        Dim myStreamReader As StreamReader = Nothing
        Dim Rcount As Integer = 0
        Try
            myStreamReader = New StreamReader(FileName, Encoding.Default)
            Dim sReadData As String = myStreamReader.ReadLine()
            While Not sReadData Is Nothing

                A.Add(sReadData)
                sReadData = myStreamReader.ReadLine

            End While
        Catch ex As Exception

        Finally
            If myStreamReader IsNot Nothing Then
                myStreamReader.Close()
            End If

        End Try

        Dim recv As DataTable = New DataTable
        If A.Count > 0 Then
            recv.Columns.Add("colMoji")
            recv.Columns.Add("colPX")
            recv.Columns.Add("colPY")
            recv.Columns.Add("colX")
            recv.Columns.Add("colY")
            recv.Columns.Add("colW")
            recv.Columns.Add("colH")
            recv.Columns.Add("colFontSize")
            recv.Columns.Add("colType")

            Dim sAry() As String
            Dim i As Integer
            Dim C As Integer
            Dim dr As DataRow

            For i = 0 To A.Count - 1
                sAry = A(i).split(ControlChars.Tab)
                dr = recv.NewRow
                ' ItemArray has nine entries, one per column. For "abc", tab, tab, "10", colMoji
                ' is abc, colPX is "-", colPY is "10" and the rest are "-". Fields past the ninth
                ' are dropped.
                For C = 0 To dr.ItemArray.Length - 1

                    If C < sAry.Length Then
                        If sAry(C) <> "" Then
                            dr(C) = sAry(C)
                        Else
                            dr(C) = "-"
                        End If
                    Else
                        dr(C) = "-"
                    End If
                Next
                recv.Rows.Add(dr)
            Next

        End If

        Return recv
    End Function
    ''' <summary>
    ''' Returns "データ未取得" when no staff data has been loaded and "未登録ID" when the ID is not found.
    ''' Only the part before the first colon is used, so "012:name" looks up "012".
    ''' </summary>
    Public Function getShainName(ByVal IID As String) As String
        Dim mes As String = "未登録ID"
        If _dtSHAIN Is Nothing OrElse _dtSHAIN.Rows.Count = 0 Then
            mes = "データ未取得"
        Else
            Dim Rows() As DataRow
            Rows = _dtSHAIN.Select("IID='" & IID.Split(":").GetValue(0) & "'", "IID")
            If Rows.Length > 0 Then
                mes = Rows(0)("NAMAE").ToString
            End If
        End If
        Return mes
    End Function
    ''' <summary>
    ''' Same as getShainName, but the whole IID is matched, with no split at a colon.
    ''' </summary>
    Public Function getTSAKINAME(ByVal IID As String) As String
        Dim mes As String = "未登録ID"
        If _dtTSAKIM Is Nothing OrElse _dtTSAKIM.Rows.Count = 0 Then
            mes = "データ未取得"
        Else
            Dim Rows() As DataRow
            Rows = _dtTSAKIM.Select("IID='" & IID & "'", "IID")
            If Rows.Length > 0 Then
                mes = Rows(0)("NAMAE").ToString
            End If
        End If
        Return mes
    End Function
    ''' <summary>
    ''' Unit names are fetched from the word table's group T only the first time or when isReload is
    ''' set, and the result is kept in _dtTANNI. If the fetch returns no rows, the combo box keeps
    ''' its existing items.
    ''' </summary>
    Public Sub Tanni_Bind(ByVal cmb As ComboBox, Optional ByVal isReload As Boolean = False)
        Dim msSQL As String = ""
        Dim errMes As String = ""
        If _dtTANNI.Rows.Count = 0 Or isReload = True Then
            msSQL = "SELECT " & _Word_DB & " WHERE GROUP='T' ORDER BY IID"
            _dtTANNI = QueryDTData(msSQL, errMes)
        End If
        If _dtTANNI.Rows.Count > 0 Then
            cmb.Items.Clear()
            Dim i As Integer
            For i = 0 To _dtTANNI.Rows.Count - 1
                cmb.Items.Add(_dtTANNI.Rows(i)("NAMAE").ToString)
            Next
        End If
    End Sub

End Module
