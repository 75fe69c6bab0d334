Option Strict Off
Imports PTSClass2005

Public Class Form1

    'デバッグモード
    Dim isDebug As Boolean = False
    '■IPアドレスプロパティ
    Dim myIPADD As String
    Public Property IPAD() As String
        Get
            Return myIPADD
        End Get
        Set(ByVal Value As String)
            myIPADD = Value
        End Set
    End Property
    ''' <summary>
    ''' Set to True once shutdown is confirmed in FormClosing. After that, SetMasterData stops
    ''' loading part way, SessionClose no longer lowers MaxClient, and resizing no longer hides the
    ''' form to the tray.
    ''' </summary>
    Dim isClose As Boolean = False
    ''' <summary>
    ''' When True, FormClosing only hides and disposes the tray icon. It skips the confirmation, the
    ''' BYE messages, the journal flush and the backup.
    ''' </summary>
    Dim isWClose As Boolean = False
    ''' <summary>
    ''' Client sessions live in ServerLisner.ClientSession, indexed by the same client ID as
    ''' ClientData. AcceptClientsLoop, ServeClient, SessionClose, SendSTR and ConneCheck all find a
    ''' client by that shared index.
    ''' </summary>
    Dim ServerLisner As New myTCPClass
    Dim AppPath As String = Application.StartupPath  'アプリケーションパス
    ''' <summary>
    ''' Built once from the start date. Timer1_Tick builds a fresh name of the same pattern each new
    ''' day and hands it to PTS.LogFileName.
    ''' </summary>
    Dim LogFile As String = AppPath & "\log\log_" & Now.ToString("yyMMdd") & ".txt"
    Dim DBPath As String = AppPath & "\db"  'データベースパス
    Dim BKPath As String = AppPath & "\bk"  'バックアップパス
    Dim LogFileTcp As String = AppPath & "\log\log_tcp_" & Now.ToString("yyMMdd") & ".txt"
    Dim SetteiFile As String = AppPath & "\Settei.xml"

    ''' <summary>
    ''' Holds up to 100 loaded tables. A slot counts as free while its DBTable member is Nothing:
    ''' DataReload takes the first such slot, getCLSDb skips it, and DropTable frees a slot with
    ''' Array.Clear.
    ''' </summary>
    Dim DBTable(99) As clsDB 'データテーブル構造体
    ''' <summary>
    ''' Only SendSTR takes this lock, so only one send through a client's dtSEND table runs at a
    ''' time.
    ''' </summary>
    Dim _JurnalLock As New System.Threading.ReaderWriterLock '送信同期用

    'クライアント情報
    Private ClientData(99) As Client
    '接続中のクライアント数
    Private MaxClient As Integer = 0

    Private _statusLock As New System.Threading.ReaderWriterLock

    'ワーカーIDを生成するときに使う値
    Private _workerID As Integer

    'スレッドのリスト
    Private _threadList As New Hashtable()

    '完了したスレッドのリスト
    Private _completeWorkerList As New ArrayList()

    '動作中のスレッドのリスト
    Private _activeWorkerList As New ArrayList()

    'スレッドリストのロック
    Private _threadListLock As New System.Threading.ReaderWriterLock


    Private BtnFlag As Boolean
    ''' <summary>
    ''' Counts Timer1 ticks of one second. It first counts to 10 before hiding to the tray, then
    ''' repeatedly to 1200 between maintenance cycles.
    ''' </summary>
    Private timerCnt As Integer = 0
    ''' <summary>
    ''' Turns True once the form has been hidden to the tray after startup.
    ''' </summary>
    Private isInit As Boolean = False
    ''' <summary>
    ''' While True, the 1200-tick maintenance cycle in Timer1_Tick runs.
    ''' </summary>
    Private isInit2 As Boolean = False
    ''' <summary>
    ''' Counts journal flushes. Every second flush also runs BackUp.
    ''' </summary>
    Private BackUptimerCnt As Integer = 0
    ''' <summary>
    ''' Counts 1200-tick cycles. On the fourth, journals are flushed to the files and the count
    ''' restarts.
    ''' </summary>
    Private _SavetimerCnt As Integer = 0   'ジャーナルファイル保存までのタイマーカウント
    Private Const ExeTime As Integer = 2
    ''' <summary>
    ''' Makes the startup work in Form1_Load run once even if Load is raised again.
    ''' </summary>
    Dim MainRunFlag As Boolean = False
    Private strToday As String  '現在の日付

    Private Message As String = ""

    ''' <summary>
    ''' Starts empty, so the first timer tick always sets the log file name.
    ''' </summary>
    Private _NowDay As String = "" ' ログファイル用日付(YYYYMMDD)変数

    ''' <summary>
    ''' Created with the form, started as a background thread in Form1_Load, and aborted in
    ''' FormClosing.
    ''' </summary>
    Dim RecieveThread As New System.Threading.Thread(AddressOf AcceptClientsLoop)

    ''' <summary>
    ''' Reentry flag for Jurnal_ADD_File. A call made while it is True returns True at once without
    ''' writing anything.
    ''' </summary>
    Public isJurnalExec As Boolean = False


    ''' <summary>
    ''' One table held in memory: its rows, its index entries, and a journal of changes not yet
    ''' appended to its files. Because this is a structure, the code updates array elements in place
    ''' through DBTable(id).Member. Copying an element into a local would copy scalar fields such as
    ''' FileNowCount and IndexCount, while the DataTable and lock references would still be shared.
    ''' </summary>
    Public Structure clsDB
        Public FileName As String
        Public IndexFileName As String
        Public TableName As String
        ''' <summary>
        ''' Highest AUTONO loaded or assigned. ADDMemoryDT gives a new row this value plus 1 and
        ''' then advances it.
        ''' </summary>
        Public FileNowCount As Long
        ''' <summary>
        ''' Next AUTONO for a new index entry. Nothing sets it on load, so it starts at 0 for each
        ''' table instance.
        ''' </summary>
        Public IndexCount As Long
        Public DBTable As DataTable
        Public TableLock As System.Threading.ReaderWriterLock
        Public JurnalLock As System.Threading.ReaderWriterLock

        Public dtJURNAL As DataTable 'ジャーナル
        Public dtINDEX As DataTable  'インデックス

        ''' <summary>
        ''' ADDMemoryDT reads and advances FileNowCount through this property.
        ''' </summary>
        Public Property FileEndCount() As Long
            Get
                Return FileNowCount
            End Get
            Set(ByVal Value As Long)
                FileNowCount = Value
            End Set
        End Property
        ''' <summary>
        ''' Builds a table from its files in DBPath. For TNAME ITEM, the data file is ITEM.pts, the
        ''' index file is ITEM_I.pts, the journal table is ITEMJ and its saved copy is ITEMJ.bak.
        ''' The journal is restored from that copy before init loads the data file.
        ''' </summary>
        Public Sub New(ByVal TNAME As String)
            TableLock = New System.Threading.ReaderWriterLock
            JurnalLock = New System.Threading.ReaderWriterLock
            TableName = TNAME
            FileName = TNAME & ".pts"
            IndexFileName = TNAME & "_I.pts"
            '
            DBTable = New DataTable(TableName)


            '###INDEX
            dtINDEX = New DataTable(TableName & "I")
            ' These columns match what ADDMemoryDT's INSERTIDX writes. INSERT looks for a KEYTYPE
            ' of P here to find its key fields.
            dtINDEX.Columns.Clear()
            dtINDEX.Columns.Add("AUTONO")
            dtINDEX.Columns.Add("KEYTYPE")
            dtINDEX.Columns.Add("MES")

            '###Jurnal
            dtJURNAL = New DataTable(TableName & "J")

            ' Each journal row is one change. Jurnal_ADD_File later turns it into a record
            ' appended to the table's data file or index file.
            dtJURNAL.Columns.Clear()
            dtJURNAL.Columns.Add("EXECMODE")
            dtJURNAL.Columns.Add("AUTONO")
            dtJURNAL.Columns.Add("FIELD")
            dtJURNAL.Columns.Add("VALUES")
            ' FormClosing writes this XML file when it cannot flush journals. DataReload deletes
            ' it once its rows have been written to the files.
            If IO.File.Exists(Form1.DBPath & "\" & dtJURNAL.TableName & ".bak") Then
                dtJURNAL.ReadXml(Form1.DBPath & "\" & dtJURNAL.TableName & ".bak")
            End If

            init()

        End Sub
        ''' <summary>
        ''' Loads the data file, then sets FileNowCount to the largest AUTONO, or 0 for an empty
        ''' table. For loaded keys 3, 7 and 5, the descending sort puts 7 first, so the next INSERT
        ''' gets 8.
        ''' </summary>
        Private Sub init()
            '
            SetMasterData()

            If Me.DBTable Is Nothing Then
                FileNowCount = 0
            Else
                Try
                    ' The empty filter selects every row, and the sort string orders them by
                    ' AUTONO from largest to smallest.
                    Dim dr() As DataRow = Me.DBTable.Select("", "AUTONO DESC")
                    If dr.Length > 0 Then
                        FileNowCount = CLng(dr(0).Item("AUTONO"))
                    Else
                        FileNowCount = 0
                    End If
                Catch ex As Exception
                    ' A load or sort failure is reported in a message box and leaves FileNowCount
                    ' unchanged.
                    PTS.ShowMsg(PTSClass.MsgType.MsgBox, "DB作成エラーです。データ構成ファイルにエラーがあります。" & ex.Message, "", "", "")
                End Try
            End If


        End Sub
        Private Sub GetJurnal()

        End Sub
        ''' <summary>
        ''' Rebuilds the table by replaying its data file. The file is a series of records, each a
        ''' 4-byte length followed by that many bytes, which PTS.RetCrypt turns into one text line.
        ''' The first line names the columns. Each later line adds, deletes or updates a row, so the
        ''' table in memory is the result of the whole append-only history.
        ''' </summary>
        Private Sub SetMasterData()
            Dim i As Integer
            Dim fs As IO.FileStream = Nothing
            Dim desFile As String
            Dim sb As System.Text.StringBuilder
            Dim TC_CSV2 As System.Text.StringBuilder
            Dim desData() As Byte
            Dim dr As DataRow
            Dim delRow() As DataRow
            Dim fRow() As DataRow

            'テーブルデータの取り込み
            Try

                desFile = Form1.DBPath & "\" & Me.FileName
                Dim strSql As String
                strSql = ""

                Dim sb2 As New System.Text.StringBuilder
                'ファイル存在チェック
                If IO.File.Exists(desFile) = False Then
                    ' Without a data file the table stays empty with no columns, and the method
                    ' returns before any row is read.
                    Form1.ADDtoLOG(desFile & "が見つかりません！")
                    Exit Sub
                End If

                'ファイルのロード
                fs = New IO.FileStream(desFile, IO.FileMode.Open, IO.FileAccess.Read)

                Dim lineCNT As Integer = 0
                '
                sb = New System.Text.StringBuilder
                TC_CSV2 = New System.Text.StringBuilder
                Dim dt2 As New DataTable
                Dim CopyPstr As Integer

                dt2.Columns.Add("DATAS")
                Dim StreamPos As Long = 0
                Dim crs As String = ""
                'ファイルサイズ分ループ
                While fs.Position < fs.Length
                    desData = New Byte(3) {}
                    '先頭４バイトはデータ長(=バイト数)
                    fs.Read(desData, 0, 4)
                    ' BitConverter reads the Int32 prefix in the machine's byte order, matching
                    ' BitConverter.GetBytes in SaveFile. A prefix of 12 means the next 12 bytes
                    ' form one record.
                    CopyPstr = BitConverter.ToInt32(desData, 0)

                    'データ長で実データ読み込み
                    desData = New Byte(CopyPstr - 1) {}
                    fs.Read(desData, 0, CopyPstr)

                    'データ読み込み後復号化
                    dr = dt2.NewRow
                    dr(0) = PTS.RetCrypt(desData, True)
                    dt2.Rows.Add(dr)
                    ' Loading runs on the UI thread (DataReload marshals there), so DoEvents keeps
                    ' the window responsive during large loads.
                    Application.DoEvents()

                End While

                fs.Close()
                fs = Nothing

                Dim lineCNT2 As Integer = 0
                Dim startCNT As Integer = 0

                '１行づつ取り込む
                While True
                    ' startCNT stays 0, so one pass of the For walks every decoded line from the
                    ' header on.
                    For i = startCNT To dt2.Rows.Count - 1
                        Dim mes As String = ""
                        mes = dt2.Rows(i).Item(0).ToString
                        If mes.Trim = "" Then
                            '空行で読み込み終了
                            Exit For
                        End If

                        ' The header line comes from CreateTable, optimization or AlterTable.
                        ' AUTONO becomes an Integer primary key. A name with a colon, such as
                        ' PRICE:2, becomes a Decimal column named PRICE. Any other name becomes a
                        ' plain column.
                        If i = 0 Then
                            '１行目はフィールド名称として格納
                            Me.DBTable.Clear()
                            Me.DBTable.Columns.Clear()
                            Dim mes1() As String = Split(mes, Chr(DATAKUGIRI))
                            For j As Integer = 0 To mes1.Length - 1
                                If mes1(j).Trim = "AUTONO" Then
                                    Me.DBTable.Columns.Add(mes1(j).Trim, GetType(Integer))
                                    Me.DBTable.PrimaryKey = New DataColumn() {Me.DBTable.Columns("AUTONO")}
                                Else
                                    If mes1(j).Trim.Split(":"c).Length > 1 Then
                                        Me.DBTable.Columns.Add(CStr(mes1(j).Trim.Split(":"c).GetValue(0)), GetType(Decimal))
                                    Else
                                        Me.DBTable.Columns.Add(mes1(j).Trim)
                                    End If

                                End If
                            Next
                        Else
                            ' With a limit of 4, Split leaves everything after the third separator
                            ' in mes1(3). A record is therefore AUTONO, a type letter, a comma
                            ' list of field names, and then the values joined by the DATAKUGIRI
                            ' separator.
                            Dim mes1() As String = Split(mes, Chr(DATAKUGIRI), 4)
                            Dim HEAD As String = mes1(1)
                            Dim strAUTONO As String = mes1(0)
                            Dim strFieldList As String = mes1(2)
                            Dim strValueList As String = mes1(3)
                            Dim strField() As String = mes1(2).Split(","c)
                            Dim strValues() As String = mes1(3).Split(Chr(DATAKUGIRI))

                            '最適化・構成変更で書き出した行（項目リストなし）は更新済み(U)でも追加データ
                            Select Case If(HEAD = "U" AndAlso strFieldList = "", "I", HEAD)
                                Case "I", "NULL", "N"
                                    '追加データ時
                                    dr = Me.DBTable.NewRow
                                    ' The AUTONO text is converted by the Integer column. A
                                    ' duplicate key in the file throws on Rows.Add because AUTONO
                                    ' is the primary key.
                                    dr.Item("AUTONO") = strAUTONO
                                    dr.Item("DATATYPE") = HEAD
                                    ' Values fill columns by position from index 2 on, because
                                    ' columns 0 and 1 are AUTONO and DATATYPE in every header this
                                    ' class writes. Missing trailing values become empty. With
                                    ' columns AUTONO, DATATYPE, NAME, INDATE, UDATE and two
                                    ' values, NAME and INDATE are filled and UDATE is set to "".
                                    For j As Integer = 2 To dr.ItemArray.Length - 1
                                        If j - 2 > strValues.Length - 1 Then
                                            dr.Item(j) = ""
                                        Else
                                            dr.Item(j) = strValues(j - 2).Trim
                                        End If
                                    Next
                                    dr.Item("DATATYPE") = "NULL"
                                    Me.DBTable.Rows.Add(dr)
                                ' A delete record needs only AUTONO. A key that is not loaded is
                                ' ignored.
                                Case "D"
                                    '削除データ処理
                                    Dim strDelAUTONO As String = strAUTONO
                                    delRow = Me.DBTable.Select("AUTONO=" & strDelAUTONO)
                                    If delRow.Length > 0 Then
                                        Me.DBTable.Rows.Remove(delRow(0))
                                    End If
                                ' Update values are applied by field name, pairing the nth name in
                                ' the field list with the nth value. An update for an AUTONO that
                                ' is not loaded only writes a Debug trace.
                                Case "U"
                                    '更新データ処理
                                    Dim strUpdAUTONO As String = strAUTONO
                                    fRow = Me.DBTable.Select("AUTONO=" & strUpdAUTONO)
                                    If fRow.Length > 0 Then
                                        fRow(0).BeginEdit()
                                        For j As Integer = 0 To strField.Length - 1
                                            If Not strField(j) = "" Then
                                                If fRow(0).Item(strField(j)) IsNot Nothing Then
                                                    fRow(0).Item(strField(j)) = strValues(j).Trim
                                                End If
                                            End If
                                        Next
                                        fRow(0).EndEdit()
                                    Else
                                        Debug.WriteLine(desFile & " >> UPDATE_NoData....:" & strUpdAUTONO)
                                    End If
                            End Select

                        End If

                        ' Once shutdown begins, loading stops at the current line and the table
                        ' keeps only what was replayed so far.
                        If Form1.isClose = True Then Exit Sub
                        If i Mod 100 = 0 Then
                            Form1.lblCNT.Text = i & "/" & (dt2.Rows.Count - 1)
                        End If
                        Application.DoEvents()
                    Next

                    ' After the For runs to its end, i is one past the last row index, which ends
                    ' the While.
                    If i > dt2.Rows.Count - 1 Then
                        Exit While
                    End If
                End While

                Form1.lblCNT.Text = i & "/" & dt2.Rows.Count

            Catch ex As Exception
                ' Any error is only logged. The table keeps the rows replayed before the failure.
                Form1.ADDtoLOG(ex.ToString)
            Finally
                If fs Is Nothing = False Then
                    fs.Close()
                End If
            End Try

        End Sub
        '################
        'SetIndexData_OLD
        '################
        Private Sub SetIndexData()
            ' Reads the index file in the same length-prefixed format as SetMasterData, then turns
            ' each decoded line into an index row, matching earlier entries by AUTONO. A missing
            ' index file is created empty and nothing is loaded.
            With Me

                Dim fs As IO.FileStream = Nothing
                Dim desFile As String
                Dim TEMP As String
                Dim desData() As Byte
                Dim dr As DataRow
                Dim strCSV() As String

                Try
                    'IndexファイルPATH
                    desFile = Form1.DBPath & "\" & Me.IndexFileName

                    TEMP = ""
                    'テーブルファイル用移行元
                    Dim sb As New System.Text.StringBuilder
                    Dim sb_Index As New System.Text.StringBuilder

                    'ファイル存在チェック
                    If IO.File.Exists(desFile) = False Then
                        IO.File.Create(desFile)
                        Exit Sub
                    End If

                    'ファイルのロード
                    fs = New IO.FileStream(desFile, IO.FileMode.Open, IO.FileAccess.Read)


                    '追加Data用
                    'CopyPstr (元ファイルデータポインタ)
                    Dim CopyPstr As Integer
                    'ファイルサイズ分ループ
                    While fs.Length > 20 AndAlso fs.Position < fs.Length
                        desData = New Byte(3) {}
                        '先頭４バイトはデータ長(=バイト数)
                        fs.Read(desData, 0, 4)
                        CopyPstr = BitConverter.ToInt32(desData, 0)

                        'データ長で実データ読み込み
                        desData = New Byte(CopyPstr - 1) {}
                        fs.Read(desData, 0, CopyPstr)

                        'データ読み込み後復号化
                        sb_Index.AppendLine(PTS.RetCrypt(desData, True))
                        Application.DoEvents()
                    End While

                    fs.Close()
                    fs = Nothing

                    'ファイル読み込み後インデックスファイル作成
                    Dim lineCNT As Integer = 0
                    ' All decoded lines are joined and split again, so the replay below works on
                    ' one line at a time.
                    strCSV = sb_Index.ToString.Split(vbCrLf)

                    For i As Integer = 0 To strCSV.Length - 1
                        Dim strLine As String = ""
                        strLine = strCSV(i)
                        If Not strLine.Trim = "" Then

                            Dim strValue() As String = strLine.Split(Chr(DATAKUGIRI))

                            dr = dtINDEX.NewRow
                            If Not dr.Item(0) = "D" Then
                                For j As Integer = 0 To strValue.Length - 1
                                    dr.Item(j) = strValue(j).Trim
                                Next
                            End If

                            Select Case dr.Item(0)
                                Case "D"
                                    Dim strDelIndex As String
                                    Dim strSelIndex() As DataRow
                                    strDelIndex = dr.Item("AUTONO")
                                    strSelIndex = dtINDEX.Select("AUTONO='" & strDelIndex & "'")
                                    If strSelIndex.Length > 0 Then
                                        dtINDEX.Rows.Remove(strSelIndex(0))

                                    End If
                                Case "U"
                                    Dim strDelIndex As String
                                    Dim strSelIndex() As DataRow
                                    strDelIndex = dr.Item("AUTONO")
                                    strSelIndex = dtINDEX.Select("AUTONO='" & strDelIndex & "'")
                                    strSelIndex(0).Item("DATATYPE") = "NULL"
                                    strSelIndex(0).Item("MES") = dr.Item("MES")
                                    strSelIndex(0).Item("KEYTYPE") = dr.Item("KEYTYPE").ToString

                                Case Else
                                    dr.Item(0) = "NULL"
                                    dtINDEX.Rows.Add(dr)

                            End Select

                            If Form1.isClose = True Then Exit Sub
                            Application.DoEvents()
                        Else
                            '空行で読み込み終了
                            Exit For
                        End If

                    Next


                Catch ex As Exception
                    Form1.ADDtoLOG(ex.Message)
                Finally
                    If fs Is Nothing = False Then
                        fs.Close()
                    End If
                End Try
            End With
        End Sub
    End Structure

    ''' <summary>
    ''' State for one client ID. A non-Nothing IP marks the slot as in use: ExecThread picks the
    ''' next ID from slots whose IP is Nothing, and SessionClose clears IP to free the slot.
    ''' </summary>
    Private Structure Client
        Public IP As String
        Public Port As Integer

        '送信用データテーブル
        Public dtSEND As DataTable

        ''' <summary>
        ''' initName is not read. The constructor only builds the one-column MES table used for
        ''' sends.
        ''' </summary>
        Public Sub New(ByVal initName As String)
            dtSEND = New DataTable("SEND")
            dtSEND.Columns.Clear()
            dtSEND.Clear()
            dtSEND.Columns.Add("MES")
        End Sub

    End Structure

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.Load, AddressOf Form1_Load
    End Sub

    '起動処理：設定(Settei.xml SERVER/IP,PORT)読込、フォルダ作成、全テーブル読込、待ち受け開始
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '画面の作り直し(ShowInTaskbar 変更)で Load が再度発生しても起動処理は一度だけ
        If MainRunFlag Then Exit Sub
        MainRunFlag = True
        ' The listen address and port come from the SERVER section through PTS.GetPARAM. The
        ' labels then feed the listener below.
        lblIP.Text = PTS.GetPARAM("SERVER", "IP", "")
        lblPORT.Text = PTS.GetPARAM("SERVER", "PORT", "")
        IO.Directory.CreateDirectory(AppPath & "\log")
        IO.Directory.CreateDirectory(DBPath)
        ' Every client slot gets its own send table before any connection can arrive.
        For i As Integer = 0 To ClientData.Length - 1
            ClientData(i) = New Client("SEND")
        Next
        ' Each data file becomes one table named by its file name. Index files ending _I.pts are
        ' skipped, so ITEM.pts and ITEM_I.pts load once as table ITEM. Tables are loaded before
        ' listening starts, so the first request already finds them.
        For Each f As String In IO.Directory.GetFiles(DBPath, "*.pts")
            If Not f.EndsWith("_I.pts", StringComparison.OrdinalIgnoreCase) Then DataReload(IO.Path.GetFileNameWithoutExtension(f))
        Next
        ServerLisner.ServerIP = lblIP.Text
        ServerLisner.ServerPort = CInt(lblPORT.Text)
        ServerLisner.ListenStart()
        ' As a background thread it does not keep the process alive after the form closes.
        RecieveThread.IsBackground = True
        RecieveThread.Start()
        ' With a 1000 ms interval, the counters in Timer1_Tick count seconds.
        Timer1.Interval = 1000
        Timer1.Enabled = True
    End Sub

    'テーブルをファイルから読み直す（画面スレッドで実行）
    Public Sub DataReload(ByVal TableName As String)
        ' Calls from other threads are passed to the UI thread with Invoke, which waits for
        ' completion. Table slots are therefore only replaced here on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf DataReload), TableName)
            Exit Sub
        End If
        ' A table that is already loaded keeps its slot. A new table takes the first slot whose
        ' DBTable is Nothing.
        Dim id As Integer = getCLSDb("", TableName)
        If id < 0 Then id = Array.FindIndex(DBTable, Function(t) t.DBTable Is Nothing)
        DBTable(id) = New clsDB(TableName)
        '保存されていたジャーナル(.bak)は、テーブルが配列に入ってからファイルへ書き込み、読み直す
        If DBTable(id).dtJURNAL.Rows.Count > 0 AndAlso Jurnal_ADD_File(True) Then
            Try
                IO.File.Delete(DBPath & "\" & DBTable(id).dtJURNAL.TableName & ".bak")
            Catch ex As Exception
            End Try
            ' Reloading from the files picks up the records just appended, so the table includes
            ' the recovered changes.
            DBTable(id) = New clsDB(TableName)
        End If
    End Sub

    Delegate Sub SetTextCallback(ByVal [text] As String)
    Delegate Sub SetLabelCallback(ByVal [text] As String)
    Delegate Sub AppendThreadStatusCallback(ByVal [text] As String)

    '接続待ち受けスレッド
    Private Sub AcceptClientsLoop()
        ' Runs for the life of the process on RecieveThread. Each accepted connection goes into
        ' slot _workerID, its remote address is copied into ClientData, and ExecThread starts its
        ' worker and moves _workerID to the next free slot.
        While True
            System.Threading.Thread.Sleep(200)
            ' The session is stored in the slot chosen by the previous ExecThread call, which is 0
            ' for the first client.
            ServerLisner.ClientSession(_workerID) = ServerLisner.ListenGet()
            Dim ipe As System.Net.IPEndPoint = Nothing
            Try
                Dim ns As System.Net.Sockets.NetworkStream = ServerLisner.ClientSession(_workerID).GetStream()
                ' If this fails, ipe stays Nothing. The next Try then throws on ipe.Address, so no
                ' worker starts for this connection.
                ipe = ServerLisner.ClientSession(_workerID).Client.RemoteEndPoint
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
                ADDtoLOG(ex.ToString)
            End Try
            Try
                Dim strIP As String = ipe.Address.ToString
                ClientData(_workerID).IP = strIP
                ExecThread(_workerID)
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
            End Try
            Application.DoEvents()
        End While
    End Sub

    'スレッドデリゲート
    Public Sub ServeClient(ByVal clientID As Integer)
        ' Serves one request from client slot clientID. It reads a DataTable from the session,
        ' takes its first cell as the request text, dispatches on the first line, and sends the
        ' handler's result back with an added sysMES column and status row.
        Dim strDATATYPE As String
        Dim strNowTableName As String
        Dim mes As String = ""
        Dim mes2 As String = ""
        Dim strRCVd As String = ""
        Dim strRCV As String
        Dim AUTONO As Long
        Dim sysMES As String
        Dim sRCV() As String
        ' A slot with no session is closed without reading anything.
        If ServerLisner.ClientSession(clientID) Is Nothing Then
            mes2 = "IPアドレス：" & ClientData(clientID).IP & "のクライアントとのセッションが切れました"
            ADDtoLOG(mes2)
            SessionClose(clientID)
            Exit Sub
        End If


        '■受信処理
        Dim dtOutPut As New DataTable
        strRCV = ""
        AUTONO = -1

        dtOutPut = ServerLisner.dtReceive(clientID, "")
        sysMES = ""
        strDATATYPE = ""
        If Not dtOutPut Is Nothing AndAlso dtOutPut.Rows.Count > 0 Then
            Dim dt As New DataTable
            Try
                strRCVd = dtOutPut.Rows(0)(0).ToString
                ADDtoLOG(clientID & ":" & strRCVd.Replace(vbLf, ""))
                '■コマンドのチェック
                sRCV = strRCVd.Split(vbLf)
                strRCV = sRCV(0)
                strNowTableName = sRCV(1)

                Select Case strRCV
                    Case "optimization"
                        '
                        dt = optimization(strRCVd, sysMES)
                        strDATATYPE = "件名ファイル最適化実行！　＞＞＞　" & sysMES
                        PTS.SaveLog(strRCVd)
                    Case "HELLO"
                        '接続チェックの返答
                        sysMES = "HELLO"
                        strDATATYPE = "クライアントID：[" & clientID & "]/IP[" & ClientData(clientID).IP & "] HELLO OK!"

                    Case "ALTER"
                        dt = AlterTable(strRCVd, sysMES)
                        strDATATYPE = "テーブル構成修正　＞＞＞　" & sysMES
                        PTS.SaveLog(strRCVd)
                    Case "CREATE"
                        'テーブル作成指示
                        dt = CreateTable(strRCVd, sysMES)
                        strDATATYPE = "テーブル追加　＞＞＞　" & sysMES
                        PTS.SaveLog(strRCVd)
                    Case "DROP"
                        dt = DropTable(strRCVd, sysMES)
                        strDATATYPE = "テーブル消去　＞＞＞　" & sysMES
                        PTS.SaveLog(strRCVd)
                    Case "INSERT", "UPDATE", "INSERTPIDX", "INSERTIDX"
                        dt = ADDMemoryDT(strRCVd, sysMES)

                        strDATATYPE = "メモリDT追加　＞＞＞　クライアントへ：" & sysMES
                        PTS.SaveLog(strRCVd)
                    Case "DELETE", "DELETEIDX"
                        dt = DelMemoryDT(strRCVd, sysMES)
                        strDATATYPE = "メモリDT削除　＞＞＞　クライアントへ：" & sysMES
                        PTS.SaveLog(strRCVd)
                    '################################
                    '#####　SELECTコマンド処理
                    '################################
                    Case "SELECT"
                        dt = getSelect(strRCVd, sysMES)
                        strDATATYPE = "SELECTDATA..SEND " & sysMES
                    Case "BYE"
                        '切断指示
                        strDATATYPE = "クライアントID：[" & clientID & "]/IP[" & ClientData(clientID).IP & "]切断しました"
                        ' The reply below is still sent through the session slot after it has been
                        ' closed here.
                        SessionClose(clientID)


                    Case Else
                        sysMES = "ERR098:未定義のコマンドです"
                        strDATATYPE = "Err........................." & sRCV(0)
                        ' An unknown command gets an empty table named RET, so the client still
                        ' receives the ERR098 status row.
                        dt.TableName = "RET"
                        PTS.SaveLog(strRCVd)
                End Select
                '戻りテーブルに失敗・成功をセット
            Catch ex As Exception
                strDATATYPE = mes & ":受信データフォーマットエラー" & ex.Message
                sysMES = "ERR099：" & "受信データフォーマットエラーです。" & ex.Message
                ' On a parse or handler error, dt may be the fresh empty table, and it is renamed
                ' RET so the reply shape stays the same.
                dt.TableName = "RET"
                PTS.SaveLog(ex.ToString)
            End Try
            ' Every reply gets a sysMES column and one extra row carrying the status. SELECT
            ' results are clones that keep the AUTONO primary key, which rejects a null key, so
            ' that status row is given AUTONO 0.
            dt.Columns.Add("sysMES")
            Dim drSend As DataRow = dt.NewRow
            If Not dt.Columns("AUTONO") Is Nothing Then
                If drSend.Item("AUTONO").ToString = "" Then
                    drSend.Item("AUTONO") = "0"
                End If
            End If
            drSend.Item("sysMES") = sysMES
            dt.Rows.Add(drSend)
            sysMES = ""
            ServerLisner.SendDT(clientID, dt, sysMES)

            ADDtoLOG(ClientData(clientID).IP & ":" & strDATATYPE)
        End If

    End Sub
    '
    Public Sub ExecThread(ByVal workerID As Integer)
        '■ワーカースレッドを生成する
        Dim worker As New ThreadClass()

        ' The worker is bound to the client slot through its Id. SessionClose later finds it by
        ' comparing Id with the client ID.
        worker.Id = workerID
        worker.SleepPeriod = 300
        ' The start and end callbacks below keep the thread lists and status display in step with
        ' the worker's life.
        worker.Owner = Me

        'スレッドを開始、終了する際に呼び出されるハンドラを設定する
        worker.OnWorkerStart = New ThreadClass.WorkerStart(AddressOf Me.WorkerStart)
        worker.OnWorkerEnd = New ThreadClass.WorkerEnd(AddressOf Me.WorkerEnd)

        '■作成したスレッドを保留 (Pending) 中のリストに追加。
        _threadListLock.AcquireWriterLock(-1)
        ' The worker joins _completeWorkerList before Go, so SessionClose can find it from the
        ' moment it starts. WorkerEnd removes it again.
        _completeWorkerList.Add(worker)
        _threadListLock.ReleaseWriterLock()

        '■スレッドを開始
        worker.Go()
        ' MaxClient counts started sessions. ConneCheck probes slots 0 through MaxClient-1.
        MaxClient = MaxClient + 1
        ' The next connection uses the first slot whose IP is Nothing. With slots 0 and 1 in use
        ' and slot 2 free, _workerID becomes 2. If all 100 slots are in use, _workerID keeps its
        ' current value.
        For i As Integer = 0 To ClientData.Length - 1
            If Me.ClientData(i).IP Is Nothing = True Then
                '次のクライアント用の空きIDを設定
                _workerID = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Records the worker's thread, keyed by its hash code, as serving the worker's Id.
    ''' Hashtable.Add throws on a key that already exists, so the Catch overwrites that entry
    ''' instead.
    ''' </summary>
    Public Sub WorkerStart(ByVal workerObject As ThreadClass, ByVal workerThread As Threading.Thread)
        _threadListLock.AcquireWriterLock(-1)
        Try
            _threadList.Add(workerThread.GetHashCode(), workerObject.Id)

        Catch ex As Exception
            _threadList(workerThread.GetHashCode()) = workerObject.Id
        End Try

        ' Workers are listed as active from their start callback until WorkerEnd removes them.
        _activeWorkerList.Add(workerObject)

        ' UpDateThreadView takes _threadListLock again. ReaderWriterLock lets the thread that
        ' already holds the writer lock acquire it again, and each acquire is matched by its own
        ' release.
        UpDateThreadView()


        _threadListLock.ReleaseWriterLock()

    End Sub

    ''' <summary>
    ''' Marks the thread idle by setting its entry to 0 rather than removing it, so the status view
    ''' keeps listing it. The worker is then dropped from both worker lists.
    ''' </summary>
    Public Sub WorkerEnd(ByVal workerObject As ThreadClass, ByVal workerThread As Threading.Thread)
        '■RUNNING スレッドからワーカーオブジェクトを取り除く

        _threadListLock.AcquireWriterLock(-1)
        _threadList(workerThread.GetHashCode()) = 0

        _completeWorkerList.Remove(workerObject)
        _activeWorkerList.Remove(workerObject)
        UpDateThreadView()

        _threadListLock.ReleaseWriterLock()
    End Sub


    ''' <summary>
    ''' Writes one status line per known thread and then the active and pending counts. A value of 0
    ''' is shown as idle; any other value is shown as the worker ID being served. For example, a
    ''' thread keyed 1234 with value 3 is listed as processing worker 3.
    ''' </summary>
    Public Sub UpDateThreadView()
        _threadListLock.AcquireWriterLock(-1)
        Dim tkey As Object
        Dim value As String
        For Each tkey In _threadList.Keys
            value = "ｽﾚｯﾄﾞ" & tkey.ToString
            If Not CInt(_threadList(tkey)) = 0 Then
                value = value & "はワーカー " & _threadList(tkey).ToString & "を処理中"

            Else
                value = value & "はアイドル状態"
            End If
            AppendThreadStatus(value & vbCrLf)
        Next

        'ラベル変更
        SetLabel("アクティブ: " & _activeWorkerList.Count.ToString & ",保留中: " & _completeWorkerList.Count.ToString)
        _threadListLock.ReleaseWriterLock()
    End Sub


    ''' <summary>
    ''' Disconnects the client in slot clientID and frees the slot. Clearing the session and IP lets
    ''' ExecThread reuse the ID, and the worker is cancelled and stopped. Outside shutdown,
    ''' MaxClient drops by one but never below 0.
    ''' </summary>
    Private Sub SessionClose(ByVal clientID As Integer)

        Try

            ' Waits at most 3000 ms for the list lock. On timeout, AcquireWriterLock throws, the
            ' Catch logs it, and nothing is closed.
            _threadListLock.AcquireWriterLock(3000)
            Dim i As ThreadClass
            ' Only workers still in _completeWorkerList are found. Once WorkerEnd has removed a
            ' worker, its slot is not cleared by this loop.
            For Each i In _completeWorkerList
                If i.Id = clientID Then
                    ServerLisner.Disconnect(i.Id, False)
                    ServerLisner.ClientSession(i.Id) = Nothing
                    ClientData(i.Id).IP = Nothing
                    i.Cancel()
                    i.StopThread()

                    Exit For
                End If
            Next
            ' During shutdown the count is left alone while FormClosing disconnects every client.
            If isClose = True Then

                GoTo Success
            End If
            MaxClient = MaxClient - 1
            If MaxClient < 0 Then
                MaxClient = 0
            End If
            ADDtoLOG("クリアしました。")
Success:

        Catch ex As Exception
            pubModule.PTS.SaveLog("SessionClose:" & ex.ToString)
            Debug.WriteLine("SessionClose:" & ex.ToString)
        Finally
            ' Releasing only when the lock is held keeps the timeout path from releasing a lock
            ' this thread never took.
            If _threadListLock.IsWriterLockHeld Then
                Me._threadListLock.ReleaseWriterLock()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends mes as a one-row, one-column table through the client's dtSEND. A result of -1 from
    ''' SendDT, or an exception, closes the session and returns False.
    ''' </summary>
    Private Function SendSTR(ByVal mes As String, ByVal clientID As Integer) As Boolean

        Me._JurnalLock.AcquireWriterLock(-1)

        ' dtSEND is cleared before the row is added and again after the send, so each message goes
        ' out alone.
        ClientData(clientID).dtSEND.Clear()
        Dim dr As DataRow
        dr = ClientData(clientID).dtSEND.NewRow
        dr.Item("MES") = mes
        ClientData(clientID).dtSEND.Rows.Add(dr)
        Dim intTemp As Integer
        Try
            Dim sysMES As String = ""
            intTemp = ServerLisner.SendDT(clientID, ClientData(clientID).dtSEND, sysMES)
            ClientData(clientID).dtSEND.Clear()
            If intTemp = -1 Then
                SessionClose(clientID)
                Return False
            End If
            ADDtoLOG("クライアント送信OK:_" & ClientData(clientID).IP)

            Return True
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            SessionClose(clientID)
            Return False
        Finally
            Me._JurnalLock.ReleaseWriterLock()
        End Try


    End Function

    ''' <summary>
    ''' Shutdown order: ask for confirmation, set isClose, send BYE to and disconnect every client
    ''' with an IP, stop the timer and listener, abort the accept thread, and then flush journals
    ''' into the files. If the flush fails, each non-empty journal is saved as XML, such as
    ''' ITEMJ.bak for table ITEM, which clsDB.New reads back on the next start.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If isWClose = True Then
            Me.NotifyIcon1.Visible = False
            Me.NotifyIcon1.Dispose()
            Exit Sub
        End If
        '終了のアクション・終了に伴う処理

        Dim Result As DialogResult
        ' The question is asked only when closing was not already confirmed.
        If isClose = False Then

            Result = MessageBox.Show("サーバープログラムを終了します。" & vbCrLf & _
            "終了すると、e-業務管理システム.Netからアクセスできなくなりますがよろしいですか？" & vbCrLf & _
            "(「いいえ」で終了をキャンセルします。)", _
            "終了確認", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)

            If Result = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Setting isClose before the client loop keeps SessionClose calls made during shutdown
        ' from changing MaxClient.
        isClose = True
        ServerLisner.CloseForm = True
        Dim prgID As Integer
        Try '
            Try
                For prgID = 0 To ClientData.Length - 1
                    ' In Visual Basic, a Nothing string compares equal to "", so slots that never
                    ' had a client are skipped.
                    If Not ClientData(prgID).IP = "" Then
                        Try
                            SendSTR("BYE", prgID)
                            ServerLisner.Disconnect(prgID, False)
                        Catch ex As Exception
                        End Try
                    End If
                Next
                Me.Timer1.Enabled = False
                ServerLisner.ListenStop()
                ' Aborting is also tried in the Catch, so the accept thread stops even when
                ' sending or stopping the listener failed.
                RecieveThread.Abort()

            Catch ex As Exception
                Try
                    RecieveThread.Abort()
                Catch ex2 As Exception

                End Try
            End Try


            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            '　ジャーナルファイル一時を更新ファイルへ追加
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            If Not Jurnal_ADD_File(True) = True Then

                'ジャーナルデータテーブルを外部ファイル保存 
                For i As Integer = 0 To DBTable.Length - 1
                    Dim WriteJurnalFileName As String = DBPath & "\" & DBTable(i).dtJURNAL.TableName & ".bak"
                    If DBTable(i).dtJURNAL.Rows.Count > 0 Then
                        DBTable(i).dtJURNAL.WriteXml(WriteJurnalFileName)
                    End If
                Next
            End If
            ' After the journals are flushed or saved, the whole DB folder, including any .bak
            ' files, is copied into today's weekday backup folder.
            BackUp(False)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        Finally
            Me.NotifyIcon1.Visible = False
            Me.NotifyIcon1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs once a second. After 10 ticks the form hides to the tray. Then every 1200 ticks (about
    ''' 20 minutes) client sessions are checked, every fourth such cycle (about 80 minutes) journals
    ''' are flushed, and every second flush (about 160 minutes) is followed by a backup. The log
    ''' file is also switched when the date changes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label4.Text = Me.NotifyIcon1.Visible
        Me.lblTIME.Text = (Now.ToString) 'タイマー用ラベルのテキストをNOWのタイマーにする
        Me.lblMaxClient.Text = Me.MaxClient
        '■初期化時間
        timerCnt = timerCnt + 1
        ' The tray switch happens once. isInit2 then starts the maintenance cycle with the counter
        ' reset to 0.
        If isInit = False Then
            If timerCnt > 10 Then
                '　10秒経ったらトレイへ
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
                Me.NotifyIcon1.Visible = True
                isInit = True
                isInit2 = True
                timerCnt = 0
            End If

        End If

        ' isInit2 is set False while the cycle runs and True again at the end, with timerCnt reset
        ' for the next 1200 ticks.
        If isInit2 = True Then
            If timerCnt > 1200 Then
                isInit2 = False


                '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
                '　クライントセッションがまだつながっているか更新
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
                ConneCheck()


                '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
                '　ジャーナルファイル一時を更新ファイルへ追加
                '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
                _SavetimerCnt = _SavetimerCnt + 1
                ' On the fourth 1200-tick cycle, journals are appended to the table files.
                If _SavetimerCnt > 3 Then

                    isInit2 = False
                    Jurnal_ADD_File(True)
                    BackUptimerCnt = BackUptimerCnt + 1
                    ' A backup runs on every second flush.
                    If BackUptimerCnt >= 2 Then
                        BackUp(False)
                        BackUptimerCnt = 0
                    End If
                    _SavetimerCnt = 0
                End If

                timerCnt = 0
                isInit2 = True
            End If
        End If
        ' The first tick always sets the log file, because _NowDay starts empty. Afterwards a
        ' change of date points PTS.LogFileName at that day's log_yyMMdd.txt.
        If Not _NowDay = Now.ToString("yyyyMMdd") Then
            _NowDay = Now.ToString("yyyyMMdd")
            Dim LogFile As String = Application.StartupPath & "\log\log_" & Now.ToString("yyMMdd") & ".txt"

            '書込ログファイル設定
            PTS.LogFileName = LogFile
        End If

    End Sub

    ''' <summary>
    ''' Log lines go to the on-screen text box only. File logging is done separately through
    ''' PTS.SaveLog.
    ''' </summary>
    Public Sub ADDtoLOG(ByVal strMes As String)
        SetText(strMes)

    End Sub
    ''' <summary>
    ''' Calls from other threads are passed to the UI thread with Invoke, which waits. Exceptions
    ''' are swallowed, so a logging failure never stops the caller.
    ''' </summary>
    Public Sub SetText(ByVal [text] As String)
        Try
            ' InvokeRequiredを調べて、必要ならInvokeメソッドを呼び出す
            If Me.txtMes.InvokeRequired Then
                Dim d As New SetTextCallback(AddressOf SetText)
                Me.Invoke(d, New Object() {[text]})
            Else
                'テキストボックスにテキストを設定
                AppendLogLine([text])
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Appends a thread status line to txtIP, using Invoke from other threads in the same way as
    ''' SetText.
    ''' </summary>
    Public Sub AppendThreadStatus(ByVal [text] As String)
        Try
            ' InvokeRequiredを調べて、必要ならInvokeメソッドを呼び出す
            If Me.txtIP.InvokeRequired Then
                Dim d As New AppendThreadStatusCallback(AddressOf AppendThreadStatus)
                Me.Invoke(d, New Object() {[text]})
            Else
                'テキストボックスにテキストを設定
                Me.txtIP.AppendText([text] & vbCrLf)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the log box under its MaxLength. Once the text passes 95% of it, the oldest
    ''' half-MaxLength characters are removed. With a MaxLength of 10000, trimming starts above 9500
    ''' characters and drops the first 5000.
    ''' </summary>
    Private Sub AppendLogLine(ByVal mes As String)
        If Me.txtMes.Text.Length > Me.txtMes.MaxLength * 0.95 Then
            Me.txtMes.Text = Me.txtMes.Text.Remove(0, Me.txtMes.MaxLength / 2)
        End If
        Try
            Me.txtMes.AppendText(Now & ":" & mes)

            Me.txtMes.AppendText(vbCrLf)
            ' 末尾を選択位置にする
            Me.txtMes.SelectionStart = Me.txtMes.Text.Length
            ' その位置までスクロール
            Me.txtMes.ScrollToCaret()
        Catch ex As Exception
        End Try
        ' Lets the window repaint after each line, because logging can run in long UI-thread
        ' loops.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets the status label, using Invoke when called from another thread.
    ''' </summary>
    Public Sub SetLabel(ByVal [text] As String)
        ' InvokeRequiredを調べる
        If Me.lblSTATUS.InvokeRequired Then
            Dim d As New SetLabelCallback(AddressOf SetLabel)
            Me.Invoke(d, New Object() {[text]})
        Else
            'ラベルにテキストを設定
            Me.lblSTATUS.Text = [text]
        End If
    End Sub
    Private Sub dummy()
    End Sub

    Public Function getSelect(ByVal strSql As String, ByRef sysMes As String) As DataTable

        '##### DataTableを新規作成
        Dim dt As New DataTable
        Dim spSQL() As String = strSql.Split(vbLf)
        Dim id As Integer = -1
        Try

            Dim tbName As String = spSQL(1)
            Dim targetColumn As String = ""
            Dim targetWhere As String = ""

            ' Missing lines leave the filter or sort empty. An empty filter matches every row, and
            ' an empty sort keeps table order.
            If spSQL.Length - 1 >= 2 Then
                targetColumn = spSQL(2)
            End If
            If spSQL.Length - 1 >= 3 Then
                targetWhere = spSQL(3)
            End If

            'テーブルＩＤを検索
            id = getCLSDb(strSql, "")
            Dim i As Integer
            If id < 0 Then

                ' With no table the reply is an empty table named RET.
                sysMes = "ERR051:テーブルが存在しません。"
                GoTo ExitMes


            End If

            ' Cloning first gives every later exit, including no match, the table's schema.
            dt = Me.DBTable(id).DBTable.Clone

            'カラム一覧の取得
            If targetColumn = "COL" Then

                ' The names are joined with a trailing comma. Columns AUTONO, DATATYPE and NAME
                ' give "AUTONO,DATATYPE,NAME,".
                dt.Columns.Add("COL")
                Dim drTB As DataRow
                drTB = dt.NewRow
                For i = 0 To Me.DBTable(id).DBTable.Columns.Count - 1
                    drTB.Item("COL") = drTB.Item("COL") & Me.DBTable(id).DBTable.Columns(i).ColumnName & ","
                Next
                dt.Rows.Add(drTB)
                sysMes = "OK"
                GoTo ExitMes


            End If

            Dim sdr As DataRow() = Me.DBTable(id).DBTable.Select(targetColumn, targetWhere)

            '検索データが0件の場合、エラーとする
            If sdr.Length = 0 Then
                sysMes = "該当データは存在しません。"
                GoTo ExitMes
            End If

            ' The writer lock keeps inserts and updates from changing rows while they are copied.
            Me.DBTable(id).TableLock.AcquireWriterLock(-1)
            'データテーブルに検索データを追加
            dt = Me.DBTable(id).DBTable.Clone()
            For jj As Integer = 0 To sdr.Length - 1

                Dim ddr As DataRow = sdr(jj)
                Dim addRow As DataRow
                addRow = dt.NewRow
                ' Values are copied by position, which works because dt is a clone with the same
                ' column order.
                For kk As Integer = 0 To ddr.ItemArray.Length - 1
                    addRow(kk) = ddr(kk)

                Next
                dt.Rows.Add(addRow)

            Next
            Me.DBTable(id).TableLock.ReleaseLock()
            sysMes = "OK"
        Catch ex As Exception
            ' Only a lock actually held is released, so an error before the lock or after its
            ' release does not throw again.
            If id >= 0 AndAlso Me.DBTable(id).TableLock.IsWriterLockHeld Then Me.DBTable(id).TableLock.ReleaseWriterLock()
            ADDtoLOG("SELECT ERROR:" & ex.ToString)
            sysMes = "ERR059:" & ex.Message
            PTS.SaveLog(ex.ToString)
        End Try

ExitMes:
        dt.TableName = "RET"
        Return dt
    End Function


    ''' <summary>
    ''' ジャーナルテーブル内へデータを追加
    ''' </summary>
    ''' <param name="ExecMode"></param>
    ''' <param name="TableName"></param>
    ''' <param name="AUTONO"></param>
    ''' <param name="FIELD"></param>
    ''' <param name="VALUES"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetJurnal(ByVal ExecMode As String, ByVal TableName As String, ByVal AUTONO As String, ByVal FIELD As String, ByVal VALUES As String) As Boolean
        ' Adds one journal row under the table's JurnalLock. Jurnal_ADD_File later turns it into a
        ' record in the table's file. Returns True once the row is added.
        Dim ret As Boolean = False
        Dim i As Integer = getCLSDb("", TableName)
        Try
            Me.DBTable(i).JurnalLock.AcquireWriterLock(-1)
            Dim dr As DataRow
            dr = Me.DBTable(i).dtJURNAL.NewRow
            '
            dr.Item("EXECMODE") = ExecMode
            dr.Item("AUTONO") = AUTONO
            dr.Item("FIELD") = FIELD
            dr.Item("VALUES") = VALUES
            Me.DBTable(i).dtJURNAL.Rows.Add(dr)
            Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            ret = True
        Catch ex As Exception
            If Me.DBTable(i).JurnalLock.IsWriterLockHeld Then
                Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            End If
            ADDtoLOG("Jurnal Error!!  " & ex.ToString)
            ret = False
            PTS.SaveLog(ex.ToString)
        Finally
            If Me.DBTable(i).JurnalLock.IsWriterLockHeld Then
                Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            End If
        End Try


        Return ret

    End Function

    ''' <summary>
    ''' ジャーナルテーブル内からデータを削除
    ''' </summary>
    ''' <param name="ExecMode"></param>
    ''' <param name="TableName"></param>
    ''' <param name="AUTONO"></param>
    ''' <param name="FIELD"></param>
    ''' <param name="VALUES"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DelJurnal(ByVal ExecMode As String, ByVal TableName As String, ByVal AUTONO As String, ByVal FIELD As String, ByVal VALUES As String) As Boolean
        ' Removes every journal row whose four values all match exactly. ADDMemoryDT and
        ' DelMemoryDT call it on an exception to take back a journal entry already added for the
        ' failed change.
        Dim ret As Boolean = False
        Dim i As Integer = getCLSDb("", TableName)
        Try
            Me.DBTable(i).JurnalLock.AcquireWriterLock(-1)
            Dim dr() As DataRow
            Dim strDEL As String = ""
            strDEL = "EXECMODE='" & ExecMode & "'"
            strDEL = strDEL & " AND AUTONO='" & AUTONO & "'"
            strDEL = strDEL & " AND FIELD='" & FIELD & "'"
            strDEL = strDEL & " AND VALUES='" & VALUES & "'"
            dr = Me.DBTable(i).dtJURNAL.Select(strDEL)

            For x As Integer = 0 To dr.Length - 1
                Me.DBTable(i).dtJURNAL.Rows.Remove(dr(x))
            Next

            Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            ret = True
        Catch ex As Exception
            If Me.DBTable(i).JurnalLock.IsWriterLockHeld Then
                Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            End If
            ADDtoLOG(ex.ToString)
            ret = False
        Finally
            If Me.DBTable(i).JurnalLock.IsWriterLockHeld Then
                Me.DBTable(i).JurnalLock.ReleaseWriterLock()
            End If
        End Try


        Return ret

    End Function
    Public Function ADDMemoryDT(ByVal strSql As String, ByRef sysMes As String) As DataTable

        Dim retTable As DataTable

        '##### DataTableを新規作成

        Dim mesAUTONO As String = "NG"
        Dim strExecMode As String = ""
        'テーブルＩＤを検索
        Dim id As Integer = getCLSDb(strSql, "")
        Dim i As Integer
        If id < 0 Then
            mesAUTONO = "ERR031:テーブルが存在しません。テーブル名称を確認してください。"
        Else
            Dim mes As String = ""
            Dim targetTable As String = ""
            Dim strIDX As String = ""
            Dim strField As String = ""
            Dim strValue As String = ""
            Dim targetWhere As String = ""

            Try
                Dim sStr() As String
                sStr = strSql.Split(vbLf)

                targetTable = sStr(1).ToUpper
                mes = sStr(0).ToUpper
                ' The lock is held until the Finally. A GoTo ERREND out of the Try still runs the
                ' Finally, so every path releases the lock.
                DBTable(id).TableLock.AcquireWriterLock(-1)
                Select Case mes
                    Case "INSERT"

                        Dim rowsI() As DataRow
                        Dim strWhere As String
                        Dim strTarget() As String
                        Dim strPIDX As String = ""
                        Dim isDUPE As Boolean = False
                        Dim dr As DataRow
                        Dim strValues() As String
                        '### プライマリーキーの取得
                        If Me.DBTable(id).dtINDEX.Rows.Count > 0 Then
                            Dim rowsIDX() As DataRow
                            rowsIDX = Me.DBTable(id).dtINDEX.Select("KEYTYPE='P'")
                            If rowsIDX.Length > 0 Then
                                strPIDX = rowsIDX(0).Item("MES").ToString
                            End If
                        End If


                        ' The split on ") VALUES (" ignores case. For example, (NAME,CODE) VALUES
                        ' ('A','01') gives targets NAME and CODE and, through convValueData,
                        ' values A and 01.
                        Dim sValue() As String = Split(sStr(2), ") VALUES (", -1, CompareMethod.Text)

                        strTarget = sValue(0).Replace("(", "").Trim.Split(",")
                        strValues = convValueData(sValue(1))
                        'データ作成
                        dr = DBTable(id).DBTable.NewRow
                        ' The new key is one above the highest known key, so a table whose highest
                        ' AUTONO is 7 gives the new row 8. The counter itself is advanced only
                        ' after the journal entry succeeds.
                        dr.Item("AUTONO") = Me.DBTable(id).FileEndCount + 1
                        dr.Item("DATATYPE") = "I"
                        ' Targets and values are paired by position, so a value list shorter than
                        ' the target list throws and ends in ERR039.
                        For i = 0 To strTarget.Length - 1
                            dr.Item(strTarget(i).Trim) = strValues(i)
                            strField = strField & strTarget(i).Trim & ","
                            strValue = strValue & strValues(i) & Chr(DATAKUGIRI)
                        Next
                        ' INDATE is added to both lists. The example above journals fields
                        ' NAME,CODE,INDATE and values A, 01 and the current time, joined by the
                        ' DATAKUGIRI separator.
                        dr.Item("INDATE") = Now.ToString
                        strField = strField & "INDATE"
                        strValue = strValue & dr.Item("INDATE")
                        If Not strPIDX = "" Then


                            ' The duplicate filter is built from the key fields. Key CODE,NAME
                            ' with values 01 and A gives CODE='01' AND NAME='A', and any match
                            ' rejects the insert with ERR032.
                            Dim strRes() As String = strPIDX.Split(",")
                            strWhere = ""
                            For i = 0 To strRes.Length - 1
                                If i > 0 Then
                                    strWhere = strWhere & " AND "
                                End If
                                strWhere = strWhere & strRes(i) & "='" & dr.Item(strRes(i)).ToString & "'"

                            Next
                            If Not strWhere = "" Then
                                rowsI = DBTable(id).DBTable.Select(strWhere)
                                If rowsI.Length > 0 Then
                                    isDUPE = True
                                End If

                            End If
                        End If

                        'キー重複時はエラー
                        If isDUPE = True Then
                            mesAUTONO = "ERR032:同一キー項目のデータが存在します。追加できませんでした。"
                            GoTo ERREND
                        End If
                        DBTable(id).DBTable.Rows.Add(dr)

                        strIDX = dr.Item("AUTONO")


                        '### ジャーナル追加 START
                        If Me.SetJurnal(mes, targetTable, strIDX, strField, strValue) = True Then
                            ADDtoLOG("ジャーナル追加OK")
                        Else

                            ADDtoLOG("ジャーナル追加エラー！！")
                            mesAUTONO = "ERR036:INSERT ジャーナル処理エラー"
                            GoTo ERREND
                        End If
                        Me.DBTable(id).FileEndCount = Me.DBTable(id).FileEndCount + 1


                    Case "UPDATE"
                        Dim strUpdate As String
                        Dim strUpdateSql() As String
                        Dim strTarget() As String
                        Dim strSource() As String
                        Dim dr() As DataRow
                        targetWhere = sStr(3)
                        strUpdate = sStr(2)
                        strUpdateSql = Split(strUpdate, ") VALUES (", -1, CompareMethod.Text)
                        strTarget = strUpdateSql(0).Replace("(", "").Trim.Split(",")
                        strSource = convValueData(strUpdateSql(1))
                        dr = DBTable(id).DBTable.Select(targetWhere)
                        For i = 0 To dr.Length - 1
                            dr(i).Item("DATATYPE") = "U"
                            strField = ""
                            strValue = ""
                            For j As Integer = 0 To strSource.Length - 1
                                dr(i).Item(strTarget(j).Trim) = strSource(j)
                                strField = strField & strTarget(j).Trim & ","
                                strValue = strValue & strSource(j) & Chr(DATAKUGIRI)
                            Next
                            dr(i).Item("UDATE") = Now.ToString
                            strField = strField & "UDATE"
                            strValue = strValue & dr(i).Item("UDATE")

                            strIDX = dr(i).Item("AUTONO")
                            If Me.SetJurnal(mes, targetTable, strIDX, strField, strValue) = True Then
                            Else
                                ADDtoLOG("ジャーナル追加エラー！！")
                                mesAUTONO = "ERR034:UPDATE ジャーナル処理エラー"
                                GoTo ERREND
                            End If
                        Next

                    Case "INSERTIDX"
                        strField = sStr(2)
                        strValue = sStr(3).Replace("(", "").Replace(")", "")


                        Dim flgDupe As Boolean = False
                        If Me.DBTable(id).dtINDEX.Rows.Count > 0 Then
                            Dim rowsIDX() As DataRow
                            ' An entry with the same key type and value is rejected with ERR033.
                            rowsIDX = Me.DBTable(id).dtINDEX.Select("KEYTYPE='" & strField & "' AND MES='" & strValue & "'")
                            If rowsIDX.Length > 0 Then
                                flgDupe = True
                            End If
                        End If

                        If flgDupe = True Then
                            mesAUTONO = "ERR033:同一INDEXデータが存在します。登録できません。"

                            GoTo ERREND
                        End If
                        Dim dr As DataRow
                        dr = DBTable(id).dtINDEX.NewRow
                        dr.Item("KEYTYPE") = strField
                        dr.Item("MES") = strValue
                        ' Index keys count up from IndexCount, which starts at 0 for each loaded
                        ' table.
                        dr.Item("AUTONO") = Me.DBTable(id).IndexCount

                        strIDX = dr.Item("AUTONO")
                        DBTable(id).dtINDEX.Rows.Add(dr)
                        Me.DBTable(id).IndexCount = Me.DBTable(id).IndexCount + 1

                        If Me.SetJurnal(mes, targetTable, strIDX, strField, strValue) = True Then
                            ADDtoLOG("ジャーナル追加OK")
                        Else
                            ADDtoLOG("ジャーナル追加エラー！！")
                            mesAUTONO = "ERR035:IDX ジャーナル処理エラー"

                            GoTo ERREND
                        End If


                    Case "UPDATEIDX"

                End Select
                '＃＃＃＃＃＃＃＃＃
                '書き込み完了
                '＃＃＃＃＃＃＃＃＃
                mesAUTONO = "OK"

            Catch ex As Exception
                ' Removes the journal row matching the values held when the error occurred.
                DelJurnal(mes, targetTable, strIDX, strField, strValue)
                ADDtoLOG("XXXXXXXXX データ登録処理NG XXXXXXXXXXX" & ex.Message)
                mesAUTONO = "ERR039:" & ex.Message
                PTS.SaveLog(ex.ToString)
            Finally
                If Me.DBTable(id).TableLock.IsWriterLockHeld Then
                    Me.DBTable(id).TableLock.ReleaseWriterLock()
                End If
            End Try
ERREND:
        End If

        retTable = New DataTable("RET")
        retTable.Clear()
        retTable.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = retTable.NewRow
        drSend.Item("MES") = mesAUTONO
        retTable.Rows.Add(drSend)
        sysMes = mesAUTONO
        '
        Return retTable
        '############# データ取込後マージ追加 END############
    End Function


    Private Function DelMemoryDT(ByVal strSql As String, ByRef sysMes As String) As DataTable

        Dim retTable As DataTable

        '##### DataTableを新規作成

        Dim mesAUTONO As String = "NG"
        Dim strExecMode As String = ""
        'テーブルＩＤを検索
        Dim id As Integer = getCLSDb(strSql, "")
        Dim i As Integer
        If id < 0 Then
            mesAUTONO = "ERR041:テーブルが存在しません。テーブル名称を確認してください。"
        Else
            Dim mes As String = ""
            Dim targetTable As String = ""
            Dim targetWhere As String = ""
            Dim aID As Long = 0

            Try
                Dim sStr() As String
                sStr = strSql.Split(vbLf)
                mes = sStr(0)
                targetTable = sStr(1)
                targetWhere = sStr(2)

                Select Case mes
                    Case "DELETE"
                        Me.DBTable(id).TableLock.AcquireWriterLock(-1)
                        Dim dr2() As DataRow
                        dr2 = Me.DBTable(id).DBTable.Select(targetWhere)

                        For i = 0 To dr2.Length - 1
                            ' The key is read before Remove, because a removed row's values can no
                            ' longer be read.
                            aID = dr2(i).Item("AUTONO")
                            Me.DBTable(id).DBTable.Rows.Remove(dr2(i))
                            If Me.SetJurnal(mes, targetTable, aID, "", "") = True Then
                                ADDtoLOG("ジャーナル追加OK")
                            End If
                        Next

                    Case "DELETEIDX"
                        Me.DBTable(id).TableLock.AcquireWriterLock(-1)
                        Dim dr2() As DataRow
                        dr2 = Me.DBTable(id).dtINDEX.Select(targetWhere)

                        For i = 0 To dr2.Length - 1
                            aID = dr2(i).Item("AUTONO")
                            Me.DBTable(id).dtINDEX.Rows.Remove(dr2(i))
                            If Me.SetJurnal(mes, targetTable, aID, "", "") = True Then
                                ADDtoLOG("ジャーナル追加OK")

                            End If
                        Next

                End Select

                '＃＃＃＃＃＃＃＃＃
                '書き込み完了
                '＃＃＃＃＃＃＃＃＃

                mesAUTONO = "OK"


            Catch ex As Exception
                ' aID holds the key of the last row handled, so that row's journal entry is the
                ' one taken back.
                DelJurnal(mes, targetTable, aID, "", "")

                ADDtoLOG("XXXXXXXXX データ削除処理NG XXXXXXXXXXX" & ex.Message)
                PTS.SaveLog(ex.ToString)

                mesAUTONO = "ERR049:" & ex.Message

            Finally
                If Me.DBTable(id).TableLock.IsWriterLockHeld Then
                    Me.DBTable(id).TableLock.ReleaseWriterLock()
                End If
            End Try
        End If
        retTable = New DataTable("RET")
        retTable.Clear()
        retTable.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = retTable.NewRow
        drSend.Item("MES") = mesAUTONO
        retTable.Rows.Add(drSend)
        sysMes = mesAUTONO
        '
        Return retTable
        '############# データ削除 END############
    End Function

    ''' <summary>
    ''' Writes the pending journal rows of every loaded table into the files and then empties each
    ''' journal. Each row becomes one record appended through SaveFile: index changes go to
    ''' TNAME_I.pts and row changes to TNAME.pts. On the first failed write it logs and returns
    ''' False, and that table's journal is not cleared.
    ''' </summary>
    Public Function Jurnal_ADD_File(ByVal isNow As Boolean) As Boolean

        If isJurnalExec = True Then Return True
        isJurnalExec = True
        Dim strExecMode As String = "ADDNG"
        Dim sendData() As Byte = {GYOKUGIRI1, GYOKUGIRI2, GYOKUGIRI3, GYOKUGIRI4}

        Try
            'テーブルごとにジャーナルを出力
            For t As Integer = 0 To DBTable.Length - 1
                Dim dg As New DataTable

                dg = New DataTable
                ' dg refers to the table's own journal, so clearing it after the loop empties the
                ' journal itself.
                dg = Me.DBTable(t).dtJURNAL
                If dg Is Nothing Then

                Else
                    For i As Integer = 0 To dg.Rows.Count - 1
                        Dim strData As String = ""
                        Dim tableName As String = ""
                        Dim strExecMode2 As String = dg.Rows(i).Item("EXECMODE").ToString
                        Dim strAUTONO As String = dg.Rows(i).Item("AUTONO").ToString
                        Dim strFIELD As String = dg.Rows(i).Item("FIELD").ToString
                        Dim strVALUES As String = dg.Rows(i).Item("VALUES").ToString

                        Select Case strExecMode2
                            Case "INSERTIDX", "DELETEIDX"
                                tableName = DBTable(t).IndexFileName
                                ' Index, update and delete records keep the journal's own field
                                ' list and values: AUTONO, the first letter of the command, the
                                ' fields and the values, joined by the DATAKUGIRI separator. A
                                ' DELETE of row 8 gives 8, D and two empty parts.
                                strData = strAUTONO & Chr(DATAKUGIRI) & strExecMode2.Substring(0, 1) & Chr(DATAKUGIRI) & strFIELD & Chr(DATAKUGIRI) & strVALUES

                            Case "UPDATE", "DELETE"
                                tableName = DBTable(t).FileName
                                strData = strAUTONO & Chr(DATAKUGIRI) & strExecMode2.Substring(0, 1) & Chr(DATAKUGIRI) & strFIELD & Chr(DATAKUGIRI) & strVALUES


                            ' Insert records are rebuilt in column order with an empty field list,
                            ' so SetMasterData adds them by position. Columns AUTONO, DATATYPE,
                            ' NAME, CODE, INDATE, UDATE with journal fields NAME and INDATE give
                            ' the values of NAME, empty, INDATE and empty.
                            Case Else
                                tableName = DBTable(t).FileName
                                Dim strFIDLIST As String = ""
                                Dim isDupe1 As Boolean = False
                                'ヘッダーのフィールド名称から値をセット
                                For dctemp1 As Integer = 0 To DBTable(t).DBTable.Columns.Count - 1
                                    isDupe1 = False
                                    Dim dctemp2 As String = DBTable(t).DBTable.Columns(dctemp1).ColumnName
                                    If dctemp2 = "AUTONO" Or dctemp2 = "DATATYPE" Then
                                        Continue For
                                    End If

                                    For sf As Integer = 0 To strFIELD.Split(","c).Length - 1
                                        If dctemp2 = strFIELD.Split(","c).GetValue(sf).ToString Then

                                            strFIDLIST &= strVALUES.Split(Chr(DATAKUGIRI)).GetValue(sf) & Chr(DATAKUGIRI)
                                            isDupe1 = True
                                            Exit For

                                        End If
                                    Next
                                    If isDupe1 = False Then
                                        strFIDLIST = strFIDLIST & Chr(DATAKUGIRI)
                                    End If


                                Next
                                strData = strAUTONO & Chr(DATAKUGIRI) & strExecMode2.Substring(0, 1) & Chr(DATAKUGIRI) & Chr(DATAKUGIRI) & strFIDLIST
                        End Select

                        'ジャーナルを実行ファイルへ出力処理
                        If Not SaveFile(DBPath & "\" & tableName, strData) Then Throw New IO.IOException(tableName & " : journal write failed")

                    Next
                End If
                ' The journal is cleared only after all of its rows were written, because a failed
                ' write throws before this point.
                If Not Me.DBTable(t).dtJURNAL Is Nothing Then
                    Me.DBTable(t).dtJURNAL.Clear()
                End If

            Next

            strExecMode = "ADDOK"
            Return True
        Catch ex As Exception
            ADDtoLOG(ex.ToString)
            PTS.SaveLog(ex.ToString)
            Return False
        Finally
            isJurnalExec = False
        End Try

    End Function

    ''' <summary>
    ''' Appends one record to makeFileName, creating the file if needed. The record is the 4-byte
    ''' length of the PTS.MakeCrypt bytes followed by those bytes, the framing that SetMasterData
    ''' and SetIndexData read. Returns True on success; on a caught error it logs and returns the
    ''' Function's default value, False.
    ''' </summary>
    Public Function SaveFile(ByVal makeFileName As String, ByVal writeData As String) As Boolean
        Dim fstr As New System.IO.FileStream(makeFileName, System.IO.FileMode.Append, System.IO.FileAccess.Write)
        Dim CopyPstr As Integer '現在処理中のポインタ
        Dim flgWrite As Boolean '書き込み処理を行ったorどうかのフラグ
        Dim bw As New System.IO.BinaryWriter(fstr, System.Text.Encoding.Default)
        Dim Data() As Byte = New Byte(99999) {} '処理データ領域
        Dim CopyBytes As Integer '一回の転送サイズ
        Dim fileLength As Integer '書き込み用ファイル長さ
        Dim copylp As Integer '処理中カウント


        CopyBytes = 0
        fileLength = 0
        copylp = 0
        CopyPstr = 0
        flgWrite = False
        Try
            Dim plain() As Byte = PTS.MakeCrypt(writeData, True)
            Dim c() As Byte
            ' GetBytes of an Integer gives four bytes in the machine's byte order, so a 12-byte
            ' record is preceded by the Int32 value 12.
            c = BitConverter.GetBytes(plain.Length)
            '書き込み処理
            bw.Write(c)
            bw.Write(plain)
            SaveFile = True
        Catch ex As Exception
            ADDtoLOG(ex.ToString)
            PTS.SaveLog(ex.ToString)
        Finally
            bw.Close()
            fstr.Close()
        End Try
    End Function

    ''' <summary>
    ''' 指定したテーブルのIDを返す
    ''' </summary>
    ''' <param name="strSql"></param>
    ''' <param name="TableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getCLSDb(ByVal strSql As String, Optional ByVal TableName As String = "") As Integer
        '
        Dim ret As Integer = -1
        ' Given a request, the table name is its second LF-separated line; otherwise TableName is
        ' used. Matching ignores case and skips empty slots, and -1 means the table is not loaded.
        ' For example, a request beginning SELECT then item finds the slot holding ITEM.
        Dim spSQL() As String
        Dim i As Integer

        If strSql <> "" Then
            spSQL = strSql.Split(vbLf)
            For i = 0 To DBTable.Length - 1
                ' Checking DBTable first skips cleared slots, whose TableName is Nothing, before
                ' ToUpper is called on it.
                If Not DBTable(i).DBTable Is Nothing AndAlso DBTable(i).TableName.ToUpper = spSQL(1).ToUpper Then
                    ret = i
                    Exit For
                End If

            Next

        Else
            For i = 0 To DBTable.Length - 1
                If DBTable(i).DBTable Is Nothing Then
                    Continue For
                End If
                If DBTable(i).TableName.ToUpper = TableName.ToUpper Then
                    ret = i
                    Exit For
                End If

            Next

        End If


        Return ret
    End Function

    ''' <summary>
    ''' Creates TNAME.pts holding only a header record and then loads it. The header is AUTONO,
    ''' DATATYPE, the requested columns, INDATE and UDATE unless the request already names them, and
    ''' three empty entries, with the commas turned into the DATAKUGIRI separator. For example,
    ''' CREATE, ITEM, NAME,CODE writes AUTONO, DATATYPE, NAME, CODE, INDATE, UDATE and three empty
    ''' names.
    ''' </summary>
    Private Function CreateTable(ByVal strSql As String, ByRef sysMes As String) As DataTable
        Dim dt As New DataTable
        Dim dContorl As String = ",,,"
        sysMes = "OK"
        Dim sStr() As String
        sStr = strSql.Split(vbLf)

        Dim tableName As String
        Dim columnName As String
        Dim FPath As String

        tableName = sStr(1)
        FPath = tableName & ".pts"
        Try
            columnName = sStr(2)


            ' IndexOf searches the whole request text, so INDATE appearing anywhere in it, even
            ' inside a longer name, suppresses the added column.
            If strSql.IndexOf("INDATE") = -1 Then
                columnName = columnName & ",INDATE"
            End If
            If strSql.IndexOf("UDATE") = -1 Then
                columnName = columnName & ",UDATE"
            End If
            FPath = DBPath & "\" & FPath
            'ファイル存在チェック
            If Not IsInDBPath(FPath) Then
                sysMes = "ERR019:テーブル名称が不正です。"
            ElseIf IO.File.Exists(FPath) = True Then
                sysMes = "ERR010:すでに同名のテーブルが存在します。同名のテーブルを削除後実行してください。"
            Else
                columnName = "AUTONO,DATATYPE," & columnName.Trim & dContorl
                columnName = columnName.Replace(",", Chr(DATAKUGIRI))
                SaveFile(FPath, columnName)
                sysMes = "OK"
                DataReload(tableName)
            End If

        Catch ex As Exception
            sysMes = "ERR019:" & ex.Message
            PTS.SaveLog(ex.ToString)
        End Try
        dt = New DataTable("RET")
        dt.Clear()
        dt.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = dt.NewRow
        drSend.Item("MES") = sysMes
        dt.Rows.Add(drSend)

        Return dt

    End Function
    ''' <summary>
    ''' Deletes TNAME.pts and TNAME_I.pts, then frees the table's slot with Array.Clear so getCLSDb
    ''' skips it and DataReload can reuse it. Any journal rows still pending for the table are
    ''' discarded with the slot.
    ''' </summary>
    Private Function DropTable(ByVal strSql As String, ByRef sysMes As String) As DataTable

        Dim dt As New DataTable
        Dim sStr() As String
        sStr = strSql.Split(vbLf)
        Dim tableName As String
        Dim tableName2 As String
        Dim FPath As String
        Dim mes As String = ""


        tableName = sStr(1) & ".pts"
        tableName2 = sStr(1) & "_I.pts"
        Try
            FPath = DBPath & "\" & tableName
            If Not IsInDBPath(FPath) OrElse Not IsInDBPath(DBPath & "\" & tableName2) Then
                mes = "ERR029:テーブル名称が不正です。"
                GoTo ExitMes
            End If
            'ファイル存在チェック
            If IO.File.Exists(FPath) = True Then
                IO.File.Delete(FPath)
                ' OK is set only when the data file existed. A loaded table with no data file is
                ' answered with an empty message, and a table not loaded gets ERR021.
                mes = "OK"
            End If
            If IO.File.Exists(DBPath & "\" & tableName2) = True Then
                IO.File.Delete(DBPath & "\" & tableName2)
            End If
            'データテーブル登録
            Dim id As Integer = getCLSDb(strSql, "")
            If id < 0 Then

                mes = "ERR021:テーブルが存在しません。テーブル名称を確認してください。"
                GoTo ExitMes
            Else
                '#####配列をクリア
                Array.Clear(DBTable, id, 1)
            End If
        Catch ex As Exception
            mes = "ERR029:" & ex.Message
            PTS.SaveLog(ex.ToString)
            ADDtoLOG("XXXXXXXXX テーブル削除処理NG XXXXXXXXXXX" & ex.Message)
        End Try
ExitMes:
        dt = New DataTable("RET")
        dt.Clear()
        dt.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = dt.NewRow
        drSend.Item("MES") = mes
        dt.Rows.Add(drSend)
        sysMes = mes
        '
        Return dt


    End Function

    Private Function optimization(ByVal strSql As String, ByRef sysMes As String) As DataTable
        Dim dt As New DataTable
        Dim mes As String = "OK"
        Dim sStr() As String
        sStr = strSql.Split(vbLf)
        Dim tableName As String
        Dim tableName2 As String
        Dim FPath As String
        tableName = sStr(1) & ".pts"
        tableName2 = sStr(1) & "_I.pts"


        Try
            mes = "OK"
            FPath = DBPath & "\" & tableName
            If Not IsInDBPath(FPath) OrElse Not IsInDBPath(DBPath & "\" & tableName2) Then
                mes = "ERR099:テーブル名称が不正です。"
                GoTo OPTEXIT
            End If
            Dim dginfo As New DataTable
            Dim strExec As String = ""
            Dim mesTemp As String = ""
            Dim strOutput As String
            Dim i As Integer
            strExec = "SELECT" & vbLf & sStr(1) & vbLf
            '######　実行
            dginfo = getSelect(strSql, mesTemp)
            If dginfo Is Nothing Then
                GoTo OPTEXIT
            End If
            '
            If IO.File.Exists(FPath) = True Then
                IO.File.Delete(FPath)
            End If
            If IO.File.Exists(DBPath & "\" & tableName2) = True Then
                IO.File.Delete(DBPath & "\" & tableName2)
            End If
            strOutput = ""
            For i = 0 To dginfo.Columns.Count - 1
                strOutput = strOutput & dginfo.Columns(i).ColumnName & Chr(DATAKUGIRI)
            Next
            SaveFile(FPath, strOutput)
            strOutput = ""
            For r As Integer = 0 To dginfo.Rows.Count - 1
                strOutput = ""
                For i = 0 To dginfo.Columns.Count - 1
                    strOutput = strOutput & dginfo.Rows(r).Item(dginfo.Columns(i).ColumnName).ToString & Chr(DATAKUGIRI)
                    ' An extra separator after DATATYPE leaves the field list empty, so
                    ' SetMasterData adds the record as a full row. A row with AUTONO 8, DATATYPE
                    ' NULL and NAME A becomes 8, NULL, an empty field list and A.
                    If i = 1 Then strOutput = strOutput & Chr(DATAKUGIRI)
                Next

                SaveFile(FPath, strOutput)
            Next
            'データテーブル登録
            DataReload(IO.Path.GetFileNameWithoutExtension(FPath))
        Catch ex As Exception
            mes = "ERR099:" & ex.Message
            PTS.SaveLog(ex.ToString)
            ADDtoLOG("XXXXXXXXX テーブル最適化処理NG XXXXXXXXXXX" & ex.Message)
        End Try
OPTEXIT:
        dt = New DataTable("RET")
        dt.Clear()
        dt.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = dt.NewRow
        drSend.Item("MES") = mes
        dt.Rows.Add(drSend)
        sysMes = mes
        Return dt

    End Function


    ''' <summary>
    ''' Adds or drops one column. Spaces in the request become line breaks, so ALTER ITEM ADD MEMO
    ''' is read as four lines. The column is changed in memory, the data file is rewritten from the
    ''' table, and the table is reloaded from that file.
    ''' </summary>
    Private Function AlterTable(ByVal strSql As String, ByVal sysMes As String) As DataTable
        Dim id As Integer
        strSql = strSql.Replace(" ", vbLf)

        Dim dContorl As String = ",,,"
        Dim i As Integer
        Dim tableName As String
        Dim FPath As String
        Dim dt As New DataTable
        sysMes = "OK"
        Dim sStr() As String
        sStr = strSql.Split(vbLf)
        tableName = sStr(1)
        FPath = DBPath & "\" & tableName & ".pts"
        Try
            If Not IsInDBPath(FPath) Then
                sysMes = "ERR069:テーブル名称が不正です。"
                GoTo FinishMes
            End If
            Dim addTYPE As String = sStr(2)
            Dim addField As String = sStr(3)
            id = getCLSDb(strSql, "")
            If id < 0 Then
                sysMes = "ERR061:テーブルが存在しません。テーブル名称を確認してください。"
                GoTo FinishMes
            End If
            Dim strRet As String = ""


            'データテーブル横列追加/削除

            Jurnal_ADD_File(True)

            ' Flushing first empties the journals. Their changes are already in memory and so in
            ' the rewritten file, so no pending row is appended to the new file a second time.
            DBTable(id).TableLock.AcquireWriterLock(-1)

            Select Case addTYPE
                Case "ADD"
                    DBTable(id).DBTable.Columns.Add(addField)
                Case "DROP"
                    DBTable(id).DBTable.Columns.Remove(addField)

                Case Else
                    ' An unknown type leaves the file untouched. The Finally still releases the
                    ' lock.
                    GoTo FinishMes
            End Select

            'データファイル書き換え
            If My.Computer.FileSystem.FileExists(FPath & ".tmp") Then
                My.Computer.FileSystem.DeleteFile(FPath & ".tmp")
            End If
            ' The old file is kept as .tmp until the reload finishes, so a copy remains if writing
            ' fails part way.
            IO.File.Move(FPath, FPath & ".tmp")
            For i = 0 To Me.DBTable(id).DBTable.Columns.Count - 1
                strRet = strRet & DBTable(id).DBTable.Columns(i).ColumnName
                If i < Me.DBTable(id).DBTable.Columns.Count - 1 Then strRet = strRet & Chr(DATAKUGIRI)
            Next
            SaveFile(FPath, strRet)
            strRet = ""
            'データ内容
            Dim strdata As String
            Dim sb As New System.Text.StringBuilder

            For r As Integer = 0 To DBTable(id).DBTable.Rows.Count - 1
                strdata = ""
                For i = 0 To DBTable(id).DBTable.Columns.Count - 1
                    strdata = strdata & Me.DBTable(id).DBTable.Rows(r).Item(DBTable(id).DBTable.Columns(i).ColumnName).ToString & Chr(DATAKUGIRI)
                    ' Rows use the same layout as optimization: an extra separator after DATATYPE
                    ' gives an empty field list, so SetMasterData adds the row as a whole.
                    If i = 1 Then strdata = strdata & Chr(DATAKUGIRI)
                Next
                SaveFile(FPath, strdata)
            Next

            sysMes = "OK"

            '書込みOKの為tmpファイル削除
            DataReload(tableName)
            My.Computer.FileSystem.DeleteFile(FPath & ".tmp")
        Catch ex As Exception
            sysMes = "ERR069:" & ex.Message
            ADDtoLOG("XXXXXXXXX テーブル構成処理NG XXXXXXXXXXX" & sysMes)
            PTS.SaveLog(sysMes)
        Finally
            ' ReleaseLock drops the writer lock however many times it was acquired.
            If id > -1 AndAlso Me.DBTable(id).TableLock.IsWriterLockHeld = True Then
                Me.DBTable(id).TableLock.ReleaseLock()
            End If

        End Try
FinishMes:
        dt = New DataTable("RET")
        dt.Clear()
        dt.Columns.Add("MES")
        Dim drSend As DataRow
        drSend = dt.NewRow
        drSend.Item("MES") = sysMes
        dt.Rows.Add(drSend)
        Return dt

    End Function


    ''' <summary>
    ''' Both paths are fully resolved, so a table name such as ..\x fails. The base path ends in
    ''' exactly one separator, so a sibling folder such as db2 does not pass as being inside db.
    ''' </summary>
    Private Function IsInDBPath(ByVal filePath As String) As Boolean
        Dim basePath As String = IO.Path.GetFullPath(DBPath).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Dim fullPath As String = IO.Path.GetFullPath(filePath)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Pulls the quoted values out of a VALUES list. Splitting on apostrophes puts each value at an
    ''' odd index. A doubled apostrophe, or apostrophe, space, apostrophe inside a value, joins the
    ''' next piece back on with one apostrophe. 'A','B' gives A and B, and 'O''K' gives O'K.
    ''' </summary>
    Private Function convValueData(ByVal strData) As String()
        Dim i As Integer
        Dim c As Integer
        Dim ctemp() As String = strData.split("'")
        ' The array is sized one larger than the number of pieces and then trimmed to the c values
        ' found.
        Dim ctemp2(ctemp.Length) As String
        Dim isEscaped As Boolean = False
        For i = 0 To ctemp.Length - 1
            If i Mod 2 = 1 Then
                '値の中の '' と ' ' は ' 一文字
                ctemp2(c) = If(isEscaped, ctemp2(c) & "'", "") & ctemp(i)
                ' An escape is looked for only when at least two pieces follow, so the final value
                ' always closes.
                isEscaped = i < ctemp.Length - 2 AndAlso (ctemp(i + 1) = "" OrElse ctemp(i + 1) = " ")
                If i < ctemp.Length - 1 And Not isEscaped Then
                    c = c + 1
                End If

            End If
        Next
        ReDim Preserve ctemp2(c - 1)
        Return ctemp2

    End Function

    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged

    End Sub

    Private Sub menu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu1.Click

    End Sub

    Private Sub tmenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmenu1.Click
        Dim frm As New frmImport
        frm.isBUNRUI = True
        frm.ShowDialog()
    End Sub

    Private Sub tmenu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmenu2.Click
        Dim frm As New frmImport
        frm.isBUNRUI = False
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Copies the whole DBPath into BKPath\n, where n is the weekday number (Sunday 0, Monday 1,
    ''' and so on), or into BKPath\tmp when isTempUse is True. The folder is emptied first, so each
    ''' weekday keeps only its latest copy and at most seven dated folders exist. A Wednesday backup
    ''' goes to bk\3.
    ''' </summary>
    Private Sub BackUp(ByVal isTempUse As Boolean)
        Dim weekDay As String = "0"

        If isTempUse = True Then
            weekDay = "tmp"
        Else
            '曜日を取得します
            Select Case Now.DayOfWeek
                Case DayOfWeek.Monday
                    weekDay = "1"
                Case DayOfWeek.Tuesday
                    weekDay = "2"
                Case DayOfWeek.Wednesday
                    weekDay = "3"
                Case DayOfWeek.Thursday
                    weekDay = "4"
                Case DayOfWeek.Friday
                    weekDay = "5"
                Case DayOfWeek.Saturday
                    weekDay = "6"
                Case DayOfWeek.Sunday
                    weekDay = "0"

            End Select
        End If
        Try

            '既に古いフォルダがある場合はすべて削除
            If IO.Directory.Exists(BKPath & "\" & weekDay) Then
                My.Computer.FileSystem.DeleteDirectory(BKPath & "\" & weekDay, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            'フォルダ作成
            IO.Directory.CreateDirectory(BKPath & "\" & weekDay)

            'DBフォルダからバックアップフォルダへコピー

            My.Computer.FileSystem.CopyDirectory(Me.DBPath, BKPath & "\" & weekDay)

        Catch ex As Exception
            ' A failed backup is only logged; the caller carries on.
            ADDtoLOG("XXXXXXXXX Backup処理NG XXXXXXXXXXX" & ex.Message)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Checks each client slot below MaxClient that has a session by opening a new connection to
    ''' the client's IP on the port one below the session's local port. A session on local port 5001
    ''' is probed at port 5000. If the connection fails or throws, the session is closed.
    ''' </summary>
    Private Sub ConneCheck()
        Dim i As Integer
        Dim strMes As String = ""
        For i = 0 To MaxClient - 1
            If ServerLisner.ClientSession(i) Is Nothing Then
                Continue For
            End If
            Dim flg As Boolean = False

            Dim ls As PTSClass2005.myTCPClass = Nothing
            Try
                Dim ipe As System.Net.IPEndPoint = ServerLisner.ClientSession(i).Client.LocalEndPoint
                ls = New PTSClass2005.myTCPClass
                ls.ServerPort = ipe.Port - 1
                ls.ServerIP = ClientData(i).IP
                If ls.Connect() = True Then

                    flg = True
                Else
                End If
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)

            Finally
                If Not ls Is Nothing Then
                    ls.Disconnect(0, False)
                End If
            End Try

            ' A slot is closed whenever the probe did not connect, including when an exception
            ' prevented the probe.
            If flg = False Then
                strMes = "IPアドレス：" & ClientData(i).IP & "のクライアントとのセッションClientID（" & i & "）を切断しました"
                ADDtoLOG(strMes)
                PTS.SaveLog(strMes)
                SessionClose(i)
            End If

        Next

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ConneCheck()
    End Sub

    Private Sub 通常読み込みToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通常読み込みToolStripMenuItem.Click
        Dim frm As New FormData2
        frm.Show()
    End Sub

    Private Sub 旧データ区切りなしへToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 旧データ区切りなしへToolStripMenuItem.Click
        Dim frm As New FormData
        frm.Show()
    End Sub

    ''' <summary>
    ''' Restores the window from the tray and hides the tray icon.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        Me.NotifyIcon1.Visible = False
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Restores the window from the tray menu, in the same way as a double-click on the tray icon.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        Me.NotifyIcon1.Visible = False
        Me.Refresh()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles サーバーを終了するToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Minimizing hides the window and shows the tray icon instead. This is skipped once shutdown
    ''' has started.
    ''' </summary>
    Private Sub Form1_ClientSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ClientSizeChanged, Me.Resize
        If isClose = True Then Exit Sub
        If Me.WindowState = FormWindowState.Minimized Then
            Me.ShowInTaskbar = False
            Me.Visible = False
            Me.NotifyIcon1.Visible = True
        End If
    End Sub

End Class
