Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports PTSClass2005
''' <summary>
''' Imports a comma-separated text file into one of two tables held by Form1. The table is chosen by
''' isBUNRUI, which is set before the form loads, and by rbD at run time, which picks the plain or
''' K-suffixed table names. btnEXEC_Click reads every line into memory first. For each line it
''' builds a newline-separated command string (verb, table, then condition or value list), uses
''' Form1.getSelect to look for an existing row, and writes the row through Form1.ADDMemoryDT,
''' stopping when the returned status is not "OK". It then commits through Form1.Jurnal_ADD_File and
''' calls SaiTeki_Shori, which rewrites the table's .pts file from a full select; Button1 runs that
''' rewrite alone.
''' </summary>
Public Class frmImport
    Private _FTitle As String = ""
    ''' <summary>
    ''' Chooses between the category branch and the material branch in btnEXEC_Click and
    ''' Button1_Click, and picks the captions set in Load.
    ''' </summary>
    Private _isBUNRUI As Boolean
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads the flag once to build every
    ''' caption.
    ''' </summary>
    Public WriteOnly Property isBUNRUI() As Boolean
        Set(ByVal Value As Boolean)
            _isBUNRUI = Value
        End Set
    End Property
    ''' <summary>
    ''' One title string feeds the window caption, the label and the file dialog title, so all three
    ''' always name the same kind of file.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _isBUNRUI Then
            _FTitle = "分類項目ファイル"
        Else
            _FTitle = "材料マスタファイル"
        End If
        Me.Text = _FTitle & "取り込みフォーム"
        lblTitle.Text = _FTitle & "を取り込みます。"
        OpenFileDialog1.Title = _FTitle & "を選択してください。"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
    End Sub
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = OpenFileDialog1.FileName 'ファイルを選んだらテキストボックスに入れる
        End If
    End Sub

    Private Sub btnEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXEC.Click

        ' The loops call DoEvents, which would otherwise let these buttons start a second import
        ' or close the form mid-run; the outer Finally re-enables them on every exit.
        btnEXEC.Enabled = False
        btnFile.Enabled = False
        Button1.Enabled = False
        Button3.Enabled = False
        Try
            Dim Tname As String = "BUNRUI"
            Dim Zname As String = "ZMASTER"
            Dim jurTName As String = ""
            ' Checked keeps BUNRUI and ZMASTER; unchecked switches both names to the K variants,
            ' and the same rule is repeated in Button1_Click.
            If rbD.Checked = True Then

            Else
                Tname = "BUNRUIK"
                Zname = "ZMASTERK"
            End If
            ' An empty path or a missing file shows an error and leaves; the outer Finally still
            ' restores the buttons.
            If Not txtFilePath.Text = "" Then
                If Not IO.File.Exists(txtFilePath.Text) Then
                    PTS.ShowMsg(PTSClass.MsgType.Err, "指定したファイルがありません。", "ファイル読み込みエラー", "", "")
                    Exit Sub
                End If
            Else
                PTS.ShowMsg(PTSClass.MsgType.Err, "読み込むファイルを指定してください。", "ファイル読み込みエラー", "", "")
                Exit Sub
            End If

            Dim reader As StreamReader
            Dim al As New ArrayList

            Dim irec As Integer = 0

            reader = Nothing
            Try
                ' The whole file is read into al before anything is written, so a read failure
                ' ends the import with no table touched. Encoding.Default is the system ANSI code
                ' page.
                reader = New StreamReader(txtFilePath.Text, System.Text.Encoding.Default)
                'テキストをすべて読み込み
                Dim a As String
                a = reader.ReadLine()
                While Not a Is Nothing '最後まで繰り返し
                    al.Add(a) '一行ずつ読込み

                    a = reader.ReadLine() '次の行

                End While

            Catch ex As Exception
                PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "ファイル読み込みエラー", "", "")
                Exit Sub
            Finally
                '開いている場合
                If Not reader Is Nothing Then reader.Close()
            End Try

            Dim sql As String = ""
            Dim jurnal As String = ""
            Dim recD As DataTable = New DataTable
            Dim isData As Boolean
            Try
                ' Raised for the whole write phase and cleared by the Finally below, even when an
                ' error or Exit Sub ends the loop.
                Form1.isJurnalExec = True
                If Not _isBUNRUI Then
                    jurTName = Zname
                    'マスター書き込み
                    Dim tt As String() = al(0).ToString.Split(","c)
                    If Not tt.Length = 20 Then
                        PTS.ShowMsg(PTSClass.MsgType.Err, "材料マスターファイルのデータ形式が不正です。", "ファイル読み込みエラー(" & al.Count & ")", "", "")
                        Exit Sub
                    End If
                    ProgressBar1.Maximum = al.Count
                    lblFin.Text = al.Count.ToString("#,##0")
                    Dim nn As Integer = 0

                    ' The inner For leaves every 1000 records and restarts at nn, so records are
                    ' still visited in order, one by one. Example: at irec 1000, nn becomes 1001
                    ' and the For resumes there; once the For ends normally, irec equals al.Count
                    ' and the check below ends the While.
                    While True
                        For irec = nn To al.Count - 1

                            ' Progress is repainted every 99 records, for example when irec is 98,
                            ' 197 and so on, to limit redraw cost.
                            If (irec + 1) Mod 99 = 0 Then
                                ProgressBar1.Value = irec + 1
                                lblNow.Text = irec.ToString("#,##0")
                                Me.Refresh()
                            End If
                            Application.DoEvents()

                            Dim s2() As String = al(irec).ToString.Split(","c)

                            Dim rootno As String = ""
                            Dim oyano As String = ""
                            Dim bunrui As String = ""
                            Dim IID As String = ""
                            Dim MID As String = ""
                            Dim NAME As String = ""
                            Dim KIKAKU As String = ""
                            Dim TANI As String = ""
                            Dim TANKA As String = ""
                            Dim YOBI1 As String = ""
                            Dim YOBI2 As String = ""
                            Dim AUTONO As String = ""
                            Dim INDATE As String = ""

                            ' Index 18 is the highest field read, so shorter lines are skipped and
                            ' only written to debug output.
                            If s2.Length < 19 Then
                                System.Diagnostics.Debug.WriteLine(al(irec).ToString)
                                Continue For
                            End If

                            ' The three code fields are joined after quotes are stripped; for
                            ' example, "A", "01" and "5" give "A015".
                            rootno = s2(15).Replace("""", "") & _
                                    s2(16).Replace("""", "") & _
                                    s2(17).Replace("""", "")
                            bunrui = s2(18).Replace("""", "")
                            IID = s2(2).Replace("""", "")
                            MID = ""
                            oyano = ""
                            NAME = s2(3).Replace("""", "")
                            KIKAKU = s2(4).Replace("""", "")
                            TANI = s2(5).Replace("""", "")
                            TANKA = s2(6).Replace("""", "")
                            YOBI1 = s2(7).Replace("""", "")
                            isData = False

                            ' Looks up an existing item by IID; the command is verb, table and
                            ' condition, separated by line feeds.
                            sql = "SELECT" & vbLf & Zname & vbLf & "IID='" & IID & "'"

                            recD = Form1.getSelect(sql, jurnal)
                            ' For an existing row, INDATE, MID and AUTONO are kept, and the row is
                            ' rewritten only when a compared column differs. OYANAME is compared
                            ' with an empty string because oyano is never filled here.
                            If recD.Rows.Count > 0 Then
                                sql = "UPDATE"
                                INDATE = recD.Rows(0)("INDATE").ToString
                                MID = recD.Rows(0)("MID").ToString
                                AUTONO = recD.Rows(0)("AUTONO").ToString
                                If Not recD.Rows(0)("ROOTNO").ToString = rootno Then isData = True
                                If Not recD.Rows(0)("OYANAME").ToString = oyano Then isData = True
                                If Not recD.Rows(0)("BUNRUICD").ToString = bunrui Then isData = True
                                If Not recD.Rows(0)("IID").ToString = IID Then isData = True
                                If Not recD.Rows(0)("TANI").ToString = TANI Then isData = True
                                If Not recD.Rows(0)("NAMAE").ToString = NAME Then isData = True
                                If Not recD.Rows(0)("KIKAKU").ToString = KIKAKU Then isData = True
                                If Not recD.Rows(0)("TANKA").ToString = TANKA Then isData = True
                                If Not recD.Rows(0)("YOBI1").ToString = YOBI1 Then isData = True
                            Else
                                ' A new item takes the next MID within its ROOTNO. The fourth
                                ' segment orders by MID descending, so row 0 holds the highest;
                                ' for example, "0007" gives 8.
                                sql = "SELECT" & vbLf & Zname & vbLf & "ROOTNO='" & rootno & "'" & vbLf & "MID DESC"

                                recD = Form1.getSelect(sql, jurnal)
                                If recD.Rows.Count > 0 Then
                                    ' A stored MID that is not an integer throws here and is
                                    ' reported by handler (A).
                                    MID = CType(CType(recD.Rows(0)("MID").ToString, Integer) + 1, String)
                                Else
                                    MID = "1"
                                End If
                                sql = "INSERT"
                                isData = True
                            End If
                            If isData Then
                                ' MID is stored as four digits, so 8 becomes "0008"; a non-numeric
                                ' MID falls back to "0001".
                                If IsNumeric(MID) Then
                                    Dim idd As Integer = CType(MID, Integer)
                                    MID = idd.ToString("0000")
                                Else
                                    MID = "0001"
                                End If

                                sql = sql & vbLf & Zname & vbLf & "(ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                                sql = sql & "'" & rootno & "',"
                                sql = sql & "'" & oyano & "',"
                                sql = sql & "'" & bunrui & "',"
                                sql = sql & "'" & IID & "',"
                                sql = sql & "'" & MID & "',"
                                sql = sql & "'" & NAME & "',"
                                sql = sql & "'" & KIKAKU & "',"
                                sql = sql & "'" & TANI & "',"
                                sql = sql & "'" & TANKA & "',"
                                sql = sql & "'" & YOBI1 & "',"
                                sql = sql & "'" & YOBI2 & "',"
                                ' With an AUTONO, the original INDATE is kept, UDATE gets the
                                ' current time and the trailing AUTONO condition targets that row.
                                ' Without one, INDATE gets the current time and UDATE stays empty.
                                If Not AUTONO = "" Then
                                    sql = sql & "'" & INDATE & "',"
                                    sql = sql & "'" & Now.ToString & "')"
                                    sql = sql & vbLf & "AUTONO=" & AUTONO
                                Else
                                    sql = sql & "'" & Now.ToString & "','')"
                                End If
                                ' Any status other than "OK" is shown, and Exit Sub skips the
                                ' commit and the rewrite below.
                                recD = Form1.ADDMemoryDT(sql, jurnal)
                                If Not jurnal = "OK" Then
                                    PTS.ShowMsg(PTSClass.MsgType.Err, jurnal, "Importエラーです！(Z)", "", "")
                                    Exit Sub

                                End If

                            End If
                            ' The irec > 0 test stops the batch break from firing on the very
                            ' first record.
                            If irec > 0 And irec Mod 1000 = 0 Then
                                nn = irec + 1
                                Exit For
                            End If
                        Next
                        ' After a normal For end, irec is al.Count, which is also at or past the
                        ' last index.
                        If irec >= al.Count - 1 Then
                            '最後のレコードの場合に繰り返しを停止
                            Exit While
                        End If
                    End While

                Else
                    '分類項目ファイルの書き込み
                    jurTName = Tname
                    ' irec is still 0 here, so only the first line is checked for six fields. A
                    ' later, shorter line makes s2 indexing throw, and handler (A) reports it.
                    Dim tt As String() = al(irec).ToString.Split(","c)
                    If Not tt.Length = 6 Then
                        PTS.ShowMsg(PTSClass.MsgType.Err, "分類項目ファイルのデータ形式が不正です。", "ファイル読み込みエラー(" & al.Count & ")", "", "")
                        Exit Sub
                    End If
                    ProgressBar1.Maximum = al.Count
                    lblFin.Text = al.Count.ToString("#,##0")
                    For irec = 0 To al.Count - 1

                        Dim s2() As String = al(irec).ToString.Split(","c)

                        ' Progress is repainted every 10 records.
                        If (irec + 1) Mod 10 = 0 Then
                            ProgressBar1.Value = irec + 1
                            lblNow.Text = irec.ToString("#,##0")
                            Me.Refresh()
                        End If


                        Dim rootno As String = ""
                        Dim oyaid As String = ""
                        Dim bunrui As String = ""
                        Dim oyano As String = ""
                        Dim name As String = ""
                        Dim TANI As String = ""
                        Dim YOBI2 As String = ""
                        Dim autono As String = ""
                        Dim indate As String = ""

                        ' ROOTNO joins fields 1 to 3, and OYAID starts as the same value. TANI is
                        ' fixed at "1" and is written into the YOBI1 column.
                        rootno = s2(1).Replace("""", "") & _
                                s2(2).Replace("""", "") & _
                                s2(3).Replace("""", "")
                        oyaid = rootno
                        bunrui = s2(4).Replace("""", "")
                        oyano = s2(5).Replace("""", "")
                        name = s2(5).Replace("""", "")
                        TANI = "1"
                        ' Field 0 decides what is kept. Code 2 keeps ROOTNO and OYANAME only; code
                        ' 3 also keeps the "1"; code 4 clears ROOTNO, OYANAME and that value; any
                        ' other code keeps everything.
                        Select Case s2(0).Replace("""", "")
                            Case "2"
                                oyaid = ""
                                bunrui = ""
                                name = ""
                                TANI = ""
                            Case "3"
                                oyaid = ""
                                bunrui = ""
                                name = ""
                            Case "4"
                                rootno = ""
                                oyano = ""
                                TANI = ""
                        End Select

                        ' A match needs all three of ROOTNO, OYAID and BUNRUICD to be equal, with
                        ' cleared fields compared as empty strings.
                        sql = "SELECT" & vbLf & Tname & vbLf & "ROOTNO='" & rootno & "' AND OYAID='" & oyaid & "' AND BUNRUICD='" & bunrui & "'"
                        recD = Form1.getSelect(sql, jurnal)
                        If recD.Rows.Count > 0 Then
                            sql = "UPDATE"
                            autono = recD.Rows(0)("AUTONO").ToString
                            indate = recD.Rows(0)("INDATE").ToString
                        Else
                            sql = "INSERT"
                        End If
                        ' Column order fixes meaning: the sixth value (TANI) lands in YOBI1, and
                        ' YOBI2 is always empty.
                        sql = sql & vbLf & Tname & vbLf & "(ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                        sql = sql & "'" & rootno & "',"
                        sql = sql & "'" & oyaid & "',"
                        sql = sql & "'" & bunrui & "',"
                        sql = sql & "'" & oyano & "',"
                        sql = sql & "'" & name & "',"
                        sql = sql & "'" & TANI & "',"
                        sql = sql & "'" & YOBI2 & "',"

                        If Not autono = "" Then
                            sql = sql & "'" & indate & "',"
                            sql = sql & "'" & Now.ToString & "')"
                            sql = sql & vbLf & "AUTONO=" & autono
                        Else
                            sql = sql & "'" & Now.ToString & "','')"
                        End If
                        recD = Form1.ADDMemoryDT(sql, jurnal)
                        If Not jurnal = "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.Err, jurnal, "Importエラーです！(B)", "", "")
                            Exit Sub
                        End If
                    Next
                End If

            Catch ex As Exception
                ' After this message, execution still falls through to the commit and the rewrite
                ' below; only the Exit Sub paths skip them.
                PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "Importエラーです！(A)", "", "")
            Finally
                Form1.isJurnalExec = False
            End Try
            ' The bar is forced to full, because the periodic updates can stop short of the last
            ' record.
            ProgressBar1.Value = ProgressBar1.Maximum
            lblNow.Text = (irec + 1).ToString("#,##0")
            Try
                'ジャーナル処理を確定
                Form1.Jurnal_ADD_File(True)

                ' The flag is raised again only around the rewrite and is cleared in Finally
                ' whatever happens.
                Form1.isJurnalExec = True
                'データファイルの最適化処理
                Call SaiTeki_Shori(jurTName)

                Form1.isJurnalExec = False

                PTS.ShowMsg(PTSClass.MsgType.Info, "取り込み終了です！", "データ取り込み処理", "", "")
            Catch ex As Exception
                PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "Importエラーです！(X)", "", "")
            Finally
                Form1.isJurnalExec = False
            End Try
        Catch ex As Exception

        Finally
            ' Runs on every exit, including each Exit Sub above, so the form never stays locked.
            btnEXEC.Enabled = True
            btnFile.Enabled = True
            Button1.Enabled = True
            Button3.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the table file under the db folder from a full select of TableName. It writes a
    ''' header of column names, then one line per row, with every value followed by a Bell
    ''' character, and finally makes Form1 reload the table.
    ''' </summary>
    Private Sub SaiTeki_Shori(ByVal TableName As String)
        Dim F As String = Application.StartupPath & "\db\" & TableName & ".pts"
        Dim recD As DataTable = New DataTable
        Dim sql As String = ""
        Dim jurnal As String = ""
        ' The command has only a verb and a table, with no condition, so every row is selected.
        sql = "SELECT" & vbLf & TableName & vbLf
        recD = Form1.getSelect(sql, jurnal)
        ' Leaving here when the select returns Nothing keeps the existing file, because the delete
        ' comes after this check.
        If recD Is Nothing Then
            Exit Sub
        End If
        IO.File.Delete(F)
        Dim ss As String = ""
        Dim iRec As Integer
        Dim icol As Integer
        ' The header gets one Bell after each column name, with no extra separator.
        For icol = 0 To recD.Columns.Count - 1
            ss = ss & recD.Columns(icol).ColumnName & ControlChars.Bell
        Next
        Form1.SaveFile(F, ss)
        ss = ""
        ProgressBar1.Maximum = recD.Rows.Count
        lblFin.Text = recD.Rows.Count.ToString("#,##0")
        For iRec = 0 To recD.Rows.Count - 1
            ss = ""
            For icol = 0 To recD.Columns.Count - 1
                ss = ss & recD.Rows(iRec)(recD.Columns(icol).ColumnName).ToString & ControlChars.Bell
                ' Data lines get a second Bell after column 1. For example, values 1, 2 and 3 give
                ' 1␇2␇␇3␇, one more field than the header.
                If icol = 1 Then ss = ss & ControlChars.Bell

            Next
            Form1.SaveFile(F, ss)
            ProgressBar1.Value = iRec + 1
            lblNow.Text = iRec.ToString("#,##0")
            Me.Refresh()
            Application.DoEvents()
        Next
        ' The name passed is the file name without ".pts", which is TableName again.
        Form1.DataReload(System.IO.Path.GetFileNameWithoutExtension(F))
        PTS.ShowMsg(PTSClass.MsgType.Info, "最適化保存終了です！", "", "", "")
    End Sub

    ''' <summary>
    ''' Runs only the file rewrite, after a Yes confirmation, on the table picked by isBUNRUI and
    ''' rbD with the same naming rule as btnEXEC_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Tname As String = "BUNRUI"
        Dim Zname As String = "ZMASTER"
        If Not MessageBox.Show("材料マスターの最適化処理を実行します。よろしいですか？", "最適化処理", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then Exit Sub
        Dim jurTName As String = ""
        If rbD.Checked = True Then

        Else
            Tname = "BUNRUIK"
            Zname = "ZMASTERK"
        End If
        If _isBUNRUI Then
            Call SaiTeki_Shori(Tname)
        Else
            Call SaiTeki_Shori(Zname)
        End If

    End Sub

End Class
