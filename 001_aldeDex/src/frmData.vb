Imports PTSClass2005
Imports System.IO
''' <summary>
''' Lets the user back up and restore KENMEIM items, each with its HYOUSHIM rows and the detail
''' table from GetMainDT. _dtK and _dtH cache both tables; BindDataK fills the checked list from
''' _dtK, and selecting an item calls BindDataH to show its fields and cover rows. Button1 writes
''' one .pts file per checked item as length-prefixed records produced by WriteDr and SaveFile, then
''' can mark the item and its HYOUSHIM rows with DELMARK='1'. Button2 reads a file back through
''' Load_BackupFile, checks its ID record, picks the original or a new IID, and inserts the rows.
''' Every path that changes data ends by reloading both caches and calling BindDataK.
''' </summary>
Public Class frmData

    '書き込み形式
    Private Enum WriteMode
        ''' <summary>
        ''' Each member selects the one-letter tag that WriteDr puts at the start of every record:
        ''' K, H, or M for SHOSAI; Load_BackupFile routes rows by the same letters.
        ''' </summary>
        KENMEIM
        HYOUSHIM
        SHOSAI
    End Enum

    ''' <summary>
    ''' In-memory copies of KENMEIM and HYOUSHIM, including rows marked deleted; the list, the grid
    ''' and the backup row filters all read these copies, so they are reloaded after every change to
    ''' the tables.
    ''' </summary>
    Private _dtK As New DataTable
    Private _dtH As New DataTable

    Private Sub frmData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String = ""
        Dim buf As String = ""
        Dim dt As New DataTable

        ' Newest first by AUTONO, which sets the order of the checked list built by BindDataK.
        sql = "SELECT KENMEIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        _dtK = QueryDTData(sql, buf)

        sql = "SELECT HYOUSHIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        _dtH = QueryDTData(sql, buf)

        BindDataK()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '見積りデータを暗号化して
        '指定のバックアップ先に保存します。
        Dim sql As String = ""
        Dim buf As String = ""
        Dim dt As New DataTable

        ' With nothing checked there is nothing to back up or delete.
        If Me.CheckedListBox1.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        'バックアップ先選択
        Dim bakPath As String = ""
        Me.FolderBrowserDialog1.Description = "バックアップ先を選択してください。"
        If Me.FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        bakPath = Me.FolderBrowserDialog1.SelectedPath

        Dim list As New ArrayList
        'バックアップ処理
        For i As Integer = 0 To Me.CheckedListBox1.CheckedItems.Count - 1
            Dim keyIID_EDA As String = Me.CheckedListBox1.CheckedItems(i).ToString
            Dim keyIID As String = ""
            Dim keyEDA As String = ""
            ' Items have the form "IID-EDA:NAMAE" as built by BindDataK, so a split on ":" and
            ' then on "-" recovers both keys, e.g. "A1-2:name" gives IID "A1" and EDA "2".
            Dim id_ed As String = keyIID_EDA.Split(":").GetValue(0)
            keyIID = id_ed.Split("-").GetValue(0)
            keyEDA = id_ed.Split("-").GetValue(1)
            list.Add(id_ed)
            Dim bakFile As String = ""
            ' For IID "A1" and EDA "2" the file is "<folder>\A1-2.pts".
            bakFile = bakPath & "\" & keyIID & "-" & keyEDA & ".pts"
            ' SaveFile always appends, so an existing file must be removed first or the new
            ' records would follow the old ones.
            If IO.File.Exists(bakFile) = True Then
                IO.File.Delete(bakFile)
            End If

            Dim id As String = ""
            ' The first record is "ID:IID:EDA"; Button2 splits it on ":" and compares fields 1 and
            ' 2 with the first K data row.
            id = "ID:" & keyIID & ":" & keyEDA
            SaveFile(bakFile, id)

            'KENMEIM

            Dim drK() As DataRow
            ' Only rows not marked deleted are written; when none match, WriteDr still writes the
            ' K column header.
            drK = _dtK.Select("IID='" & keyIID & "' AND EDA='" & keyEDA & "' AND (DELMARK IS NULL OR DELMARK='')")
            Me.WriteDr(bakFile, WriteMode.KENMEIM, drK, _dtK.Columns)

            '定型文が無ければ表紙データなし
            If _dtH.Rows.Count > 0 Then
                'HYOUSHIM
                Dim idh As String = ""
                ' Cover rows are matched through KENMEIID/KENMEIEDA, not IID/EDA.
                idh = "KENMEIID='" & keyIID & "' AND KENMEIEDA='" & keyEDA & "' AND (DELMARK IS NULL OR DELMARK='')"
                Dim drH() As DataRow
                drH = _dtH.Select(idh, "")
                Me.WriteDr(bakFile, WriteMode.HYOUSHIM, drH, _dtH.Columns)
            End If

            'SHOSAIM
            Dim dt_SM As New DataTable
            Dim drSM() As DataRow
            dt_SM = GetMainDT(keyIID, keyEDA)
            ' The M block is skipped entirely when the detail table is empty, so a restored file
            ' may hold no M records.
            If dt_SM.Rows.Count <> 0 Then
                drSM = dt_SM.Select("")
                Me.WriteDr(bakFile, WriteMode.SHOSAI, drSM, dt_SM.Columns)
            End If
        Next
        '削除処理（すでにバックアップがあるため、削除確認ダイアログは削除）
        '========================================================================================
        Dim kdp As DialogResult = Windows.Forms.MessageBox.Show("バックアップを実行した物件を削除しますか？" & vbCrLf _
                                                                & "選択件名は全て削除になります。また、確認ダイアログは出ません。", "削除確認", MessageBoxButtons.YesNo)
        ' Any answer other than Yes keeps the data; the backup files are already written at this
        ' point.
        If kdp <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' Deletion is logical: HYOUSHIM and then KENMEIM rows for the key get DELMARK='1', and
        ' BindDataK later shows them only when CheckBox1 is checked.
        For I As Integer = 0 To list.Count - 1
            Dim c_iid As String = ""
            Dim c_eda As String = ""
            c_iid = list.Item(I).Split("-").GetValue(0)
            c_eda = list.Item(I).Split("-").GetValue(1)

            sql = "UPDATE"
            sql = sql & " HYOUSHIM"
            sql = sql & " (DELMARK) VALUES ('1')"
            sql = sql & " WHERE KENMEIID='" & c_iid & "' AND KENMEIEDA='" & c_eda & "'"
            dt = QueryDTData(sql, buf)

            sql = "UPDATE"
            sql = sql & " KENMEIM"
            sql = sql & " (DELMARK) VALUES ('1')"
            sql = sql & " WHERE IID='" & c_iid & "' AND EDA='" & c_eda & "'"
            dt = QueryDTData(sql, buf)
        Next

        'データを再取得して再表示
        sql = "SELECT KENMEIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        ' The caches are reloaded so that the list reflects the new DELMARK values.
        _dtK = QueryDTData(sql, buf)

        sql = "SELECT HYOUSHIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        _dtH = QueryDTData(sql, buf)

        BindDataK()



    End Sub

    Private Sub BindDataH(ByVal IID_EDA As String)
        '選択された件名の詳細と表紙一覧を表示
        Dim ColArray() As ColData
        Dim dr() As DataRow
        Dim iid_ As Integer = 0
        Dim iid As String = ""
        Dim eda As String = ""
        Dim dr1 As DataRow
        Dim drs() As DataRow
        Dim readCnt As Integer
        Dim keyIID As String

        ' The item text is parsed exactly as in Button1: the part before ":" is "IID-EDA".
        keyIID = IID_EDA.Split(":").GetValue(0)
        iid = keyIID.Split("-").GetValue(0)
        eda = keyIID.Split("-").GetValue(1)

        '選択された件名を取得
        dr = _dtK.Select("IID='" & iid & "' AND EDA='" & eda & "'")
        ' This lookup ignores DELMARK, so an item shown with " *" still displays its fields;
        ' finding no row ends the method with an error message.
        If dr.Length > 0 Then
            Me.txtKOUKIS.Text = dr(0)("KOUKIS").ToString
            Me.txtKOUKIE.Text = dr(0)("KOUKIE").ToString
            Me.txtBIKOU.Text = dr(0)("BIKOU").ToString
            Me.txtKINGAKU.Text = dr(0)("TKINGAKU").ToString
            Me.txtDATE.Text = dr(0)("MDATE").ToString
            Me.TextBox1.Text = dr(0)("TSAKI").ToString
        Else
            PTS.ShowMsg(PTSClass.MsgType.ERR, "件名データが破損しています。", "データ取得エラー", "", "")
            Exit Sub
        End If


        '選択された件名に属する見積一覧を作成

        iid_ = 0
        ' Space for 100 columns is reserved, then ReDim Preserve trims it to the iid_ entries
        ' actually set, five here.
        ReDim ColArray(99)
        ColArray(iid_).setProperty("HYOUSHINO", "表紙No.", 80, ColData.TYPES.str, True, True, False)
        iid_ += 1
        ColArray(iid_).setProperty("MDATE", "見積り年月日", 100, ColData.TYPES.str, True, True, False)
        iid_ += 1
        ColArray(iid_).setProperty("TSAKI", "提出先", 170, ColData.TYPES.str, True, True, False)
        iid_ += 1
        ColArray(iid_).setProperty("MTANTO", "見積り担当", 100, ColData.TYPES.str, True, True, False)
        iid_ += 1
        ColArray(iid_).setProperty("KINGAKU", "表紙金額", 100, ColData.TYPES.strRight, True, True, False)
        iid_ += 1

        Try
            Dim dtc As New DataTable
            ' After the trim the array length equals the number of defined columns, which sizes
            ' _col and _colHead.
            ReDim Preserve ColArray(iid_ - 1)

            Dim _col(ColArray.Length - 1) As String
            Dim _colHead(ColArray.Length - 1) As String
            readCnt = 0
            ' _col takes each column's GetColText and _colHead its COLNAME, in the same order as
            ' the columns of dtc; both arrays go to PTS.GridBind.
            For j As Integer = 0 To ColArray.Length - 1
                dtc.Columns.Add(ColArray(j).COLNAME)
                _col(readCnt) = ColArray(j).GetColText          '見積一覧の表示順を決定
                _colHead(readCnt) = ColArray(j).COLNAME
                readCnt += 1
            Next

            'データテーブル作成
            readCnt = 0
            Dim whId As String = ""
            ' Only cover rows of this item that are not marked deleted are listed.
            whId = "KENMEIID='" & iid & "' AND KENMEIEDA='" & eda & "' AND (DELMARK IS NULL OR DELMARK='')"

            ' An empty _dtH skips the Select, leaving dtc with columns but no rows, so the grid
            ' shows only headers.
            If _dtH.Rows.Count > 0 Then
                drs = _dtH.Select(whId, "HYOUSHINO")
                For I As Integer = 0 To drs.Length - 1
                    dr1 = dtc.NewRow
                    dr1("HYOUSHINO") = drs(I)("HYOUSHINO").ToString
                    dr1("MDATE") = drs(I)("MDATE").ToString
                    dr1("TSAKI") = drs(I)("TSAKI").ToString
                    dr1("MTANTO") = drs(I)("MTANTO").ToString
                    ' KINGAKU passes through PTS.CKanmaI before display; the other fields are
                    ' copied as text.
                    dr1("KINGAKU") = PTS.CKanmaI(drs(I)("KINGAKU").ToString)
                    dtc.Rows.Add(dr1)
                Next
            End If
            'gv1にデータテーブルをバインド
            PTS.GridBind(dtc, Me.DataGridView1, _col, False, False, _colHead, False, False, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.ERR, ex.Message, "件名データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    Private Sub BindDataK()
        ' Each entry has the form "IID-EDA:NAMAE", with " *" added for rows marked deleted;
        ' Button1 and BindDataH rely on this format to recover the keys.
        Me.CheckedListBox1.Items.Clear()
        For I As Integer = 0 To _dtK.Rows.Count - 1
            Dim kArc As String = ""
            ' The marker is decided before the filter, so it only appears when CheckBox1 lets
            ' deleted rows through.
            If _dtK.Rows(I)("DELMARK").ToString = "1" Then
                kArc = " *"
            End If
            ' With CheckBox1 cleared, rows whose DELMARK is "1" are left out of the list.
            If Me.CheckBox1.Checked = False Then
                If _dtK.Rows(I)("DELMARK").ToString = "1" Then
                    Continue For
                End If
            End If
            Dim id As String = ""
            Dim nm As String = ""
            id = _dtK.Rows(I)("IID").ToString & "-" & _dtK.Rows(I)("EDA").ToString
            nm = _dtK.Rows(I)("NAMAE").ToString
            Me.CheckedListBox1.Items.Add(id & ":" & nm & kArc)
        Next

        '明細をクリア
        Dim dt As New DataTable
        ' An empty table is bound to clear the cover grid, since after a rebuild no item is
        ' selected.
        Me.DataGridView1.DataSource = dt

    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        ' SelectedIndex is -1 when the list is empty or cleared, and there is no item to parse
        ' then.
        If Me.CheckedListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        BindDataH(Me.CheckedListBox1.SelectedItem)
    End Sub

    ''' <summary>
    ''' Writes one block: a header record of column names, then one record per row, each passed
    ''' separately to SaveFile so every line becomes its own length-prefixed record.
    ''' </summary>
    Private Sub WriteDr(ByVal FileName As String, ByVal WRI As WriteMode, ByVal drW() As DataRow, ByVal col As DataColumnCollection)
        Dim head As String = ""
        'ヘッダーを書き込み
        Select Case WRI
            Case WriteMode.KENMEIM
                head = "K"
            Case WriteMode.HYOUSHIM
                head = "H"
            Case WriteMode.SHOSAI
                head = "M"
        End Select

        ' Every record starts with the tag and separator, e.g. columns A and B with tag K give
        ' "K", separator, "A", separator, "B".
        Dim writeData As String = head & ChrW(2)

        ' No separator follows the last field, so a split on ChrW(2) yields the tag plus exactly
        ' one field per column.
        For i As Integer = 0 To col.Count - 1
            writeData = writeData & col(i).ColumnName
            If i >= col.Count - 1 Then
            Else
                '列の区切りはChrW(2)
                writeData = writeData & ChrW(2)
            End If
        Next

        SaveFile(FileName, writeData)

        '明細の書き込み
        For L As Integer = 0 To drW.Length - 1
            ' Data records use the same layout and column order as the header, which lets
            ' Load_BackupFile map fields to columns by position.
            writeData = head & ChrW(2)
            For i As Integer = 0 To col.Count - 1
                writeData = writeData & drW(L)(col(i).ColumnName).ToString
                If i >= col.Count - 1 Then
                Else
                    '列の区切りはChrW(2)
                    writeData = writeData & ChrW(2)
                End If
            Next
            SaveFile(FileName, writeData)
        Next

    End Sub

    ''' <summary>
    ''' Each call opens the file in Append mode and adds one record: four length bytes followed by
    ''' the bytes from PTS.MakeCrypt and then PTS.BMakeCrypt; Load_BackupFile reverses these with
    ''' BRetCrypt and then RetCrypt.
    ''' </summary>
    Public Function SaveFile(ByVal makeFileName As String, ByVal writeData As String) As Boolean
        '-----------------------------------
        '指定されたファイルに指定された内容を追記します。

        Dim fs As New System.IO.FileStream(makeFileName, System.IO.FileMode.Append, System.IO.FileAccess.Write)
        Dim bw As New BinaryWriter(fs, System.Text.Encoding.Default)

        Dim buf(99999) As Byte
        Dim readCnt As Integer = 0
        Dim p As Integer = 0
        Dim i As Integer = 0
        Dim dataCnt As Integer = 0
        Dim countBack As Boolean = False
        '-----------------------------------
        Try
            Dim deBuf() As Byte
            Dim retBuf() As Byte
            Dim lenBuf() As Byte
            ' Errors here are shown and logged, but the streams are still closed in Finally.
            deBuf = PTS.MakeCrypt(writeData, True)
            retBuf = PTS.BMakeCrypt(deBuf, True)
            ' BitConverter.GetBytes on an Integer yields four bytes, matching the four-byte read
            ' in Load_BackupFile.
            lenBuf = BitConverter.GetBytes(retBuf.Length)
            bw.Write(lenBuf)
            bw.Write(retBuf)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            PTS.SaveLog(ex.ToString)
        Finally
            bw.Close()
            fs.Close()
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' .pts matches the extension Button1 writes.
        Me.OpenFileDialog1.Filter = "復元可能ファイル|*.pts|すべてのファイル|*.*"
        Me.OpenFileDialog1.Title = "復元するファイルを選択してください。"
        Dim dr As DialogResult = Me.OpenFileDialog1.ShowDialog()
        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        'ファイル解析と復元
        Dim back_head As String = ""                'ヘッダー行
        Dim downIID As New DataTable
        Dim downEDA As New DataTable
        Dim downDET As New DataTable
        Dim RIID As String = ""
        Dim REDA As String = ""
        ' Fills the three tables by tag (K, H, M) and returns the first record, which should be
        ' "ID:IID:EDA".
        back_head = Load_BackupFile(Me.OpenFileDialog1.FileName, downIID, downEDA, downDET)
        Dim errFlg As Boolean = False
        Try
            ' A missing field, or no K data row in the next check, raises an exception, and the
            ' Catch below treats that as a damaged file.
            RIID = back_head.Split(":").GetValue(1)
            REDA = back_head.Split(":").GetValue(2)
            ' The ID record must name the same IID and EDA as the first K row.
            If RIID = downIID.Rows(0)("IID").ToString And REDA = downIID.Rows(0)("EDA").ToString Then
            Else
                errFlg = True
            End If
        Catch ex As Exception
            PTS.SaveLog("DF::" & ex.ToString)
            errFlg = True
        End Try

        ' No data has been written at this point, so cancelling leaves the database unchanged.
        If errFlg = True Then
            PTS.ShowMsg(PTSClass.MsgType.ERR, "バックアップファイルが破損しています。ファイル構成が異常なため復元できません。", "処理をキャンセルします", "", "")
            Exit Sub
        End If

        '新しい件名番号は必要か？
        Dim msg As String = ""
        Dim NIID As String = ""
        Dim NEDA As String = ""
        Dim sql As String = ""
        Dim dtRet As DataTable
        Dim buf As String = ""
        dtRet = New DataTable
        ' Yes keeps the original key, No offers a new key, and closing the box without either
        ' answer still reaches the restore below.
        msg = "復元する件名ＩＤは「" & RIID & "-" & REDA & "」になります。そのまま復元しますか？" & vbCrLf & "※すでに同じ件名IDがある場合は復元せずに終了します。"
        dr = MessageBox.Show(msg, "件名データ復元確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dr = Windows.Forms.DialogResult.Yes Then
            Dim arcMode As String = ""
            ' This check reads KENMEIM directly, not _dtK, and finds rows whether or not they are
            ' marked deleted.
            sql = "SELECT KENMEIM WHERE IID='" & RIID & "' AND EDA='" & REDA & "'"
            dtRet = QueryDTData(sql, buf)
            ' Any existing row with this key stops the restore, with a message that depends on its
            ' DELMARK.
            If dtRet.Rows.Count > 0 Then
                arcMode = dtRet.Rows(0)("DELMARK").ToString
                If arcMode = "1" Then
                    msg = "削除済みデータに、同じＩＤ「" & RIID & "-" & REDA & "（名称：" & dtRet.Rows(0)("NAMAE").ToString & "）」のデータがあります。" & vbCrLf & "データ保全のため、上書き処理は実行できません。"
                Else
                    msg = "件名データに、同じＩＤ「" & RIID & "-" & REDA & "（名称：" & dtRet.Rows(0)("NAMAE").ToString & "）」のデータがあります。" & vbCrLf & "データ保全のため、上書き処理は実行できません。"
                End If
                PTS.ShowMsg(PTSClass.MsgType.ERR, msg, "処理を中止します", "", "")
                Exit Sub
            End If

        ElseIf dr = Windows.Forms.DialogResult.No Then
            msg = "新しく件名ＩＤを作成して復元しますか？" & vbCrLf & "「いいえ」でキャンセルします。"
            dr = MessageBox.Show(msg, "件名データ復元確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If dr <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Dim iidHead As String = ""
            Dim max As Integer = 0
            Dim dtMax As New DataTable
            ' New IDs have the form "K" + two-digit year + two-digit month + four digits.
            iidHead = "K" & Now.ToString("yy") & Now.ToString("MM")
            sql = "SELECT KENMEIM WHERE IID>'" & iidHead & "0000' AND IID<'" & iidHead & "9999' ORDER BY IID DESC"
            dtMax = QueryDTData(sql, buf)
            If dtMax.Rows.Count > 0 Then
                ' The highest IID under this prefix comes first; Substring(5) drops the
                ' five-character prefix, so prefix+"0012" becomes 12 and the new ID is
                ' prefix+"0013"; with no match the number starts at 0001.
                max = CInt(dtMax.Rows(0)("IID").ToString.Substring(5)) + 1
                RIID = iidHead & max.ToString("0000")
            Else
                RIID = iidHead & "0001"
            End If

            ' A newly created key always gets EDA "1".
            REDA = "1"
        End If
        '復元処理
        '----------------------------------------------------------

        Dim intForm As New Waitdialog
        ' The wait dialog is refreshed after each status change so it repaints while the loops
        ' run.
        intForm.Show()
        intForm.Refresh()
        intForm.StatusMes = "件名データの復元中です・・・"
        intForm.Refresh()

        sql = "INSERT"
        sql = sql & " KENMEIM (IID,EDA,NAMAE,FURIGANA,YUBIN,JUSHO,TEL,KOUKIS,KOUKIE,YKIGEN,BIKOU"
        sql = sql & ",SHAIN,TSAKI,MDATE,KINGAKU,NEBIKI,TKINGAKU,DELMARK) VALUES ("
        sql = sql & "'" & RIID & "',"
        sql = sql & "'" & REDA & "',"
        ' Free-text fields double their single quotes for the SQL literal; code, date and amount
        ' fields are inserted as read.
        sql = sql & "'" & downIID.Rows(0)("NAMAE").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("FURIGANA").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("YUBIN").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("JUSHO").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("TEL").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("KOUKIS").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("KOUKIE").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("YKIGEN").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("BIKOU").ToString.Replace("'", "''") & "',"
        sql = sql & "'" & downIID.Rows(0)("SHAIN").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("TSAKI").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("MDATE").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("KINGAKU").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("NEBIKI").ToString & "',"
        sql = sql & "'" & downIID.Rows(0)("TKINGAKU").ToString & "',"
        ' DELMARK is written empty, so the restored item is active whatever its state when it was
        ' backed up.
        sql = sql & "'')"
        dtRet = QueryDTData(sql, buf)
        Application.DoEvents()

        ' Cover rows are inserted under RIID/REDA, the chosen key, not the key stored in each row.
        If downEDA.Rows.Count > 0 Then
            '表紙データ
            intForm.StatusMes = "表紙データの復元中です・・・"
            intForm.Refresh()

            For n As Integer = 0 To downEDA.Rows.Count - 1
                sql = "INSERT"
                sql = sql & " HYOUSHIM ("
                sql = sql & "KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKICD,TSAKI,TSAKITANTO,MTANTO,KINGAKU) VALUES ("
                sql = sql & "'" & RIID & "',"
                sql = sql & "'" & REDA & "',"
                sql = sql & "'" & downEDA.Rows(n)("HYOUSHINO").ToString & "',"
                sql = sql & "'" & downEDA.Rows(n)("MDATE").ToString & "',"
                sql = sql & "'" & downEDA.Rows(n)("TSAKICD").ToString & "',"
                sql = sql & "'" & downEDA.Rows(n)("TSAKI").ToString.Replace("'", "''") & "',"
                sql = sql & "'" & downEDA.Rows(n)("TSAKITANTO").ToString.Replace("'", "''") & "',"
                sql = sql & "'" & downEDA.Rows(n)("MTANTO").ToString.Replace("'", "''") & "',"
                sql = sql & "'" & downEDA.Rows(n)("KINGAKU").ToString & "')"

                dtRet = QueryDTData(sql, buf)
                Application.DoEvents()

            Next

        End If

        ' Detail rows exist only when the backup had an M block.
        If downDET.Rows.Count > 0 Then
            '見積明細
            intForm.StatusMes = "見積り明細データの復元中です・・・"
            intForm.Refresh()

            ' A single MainData object is reused: every field is overwritten from the next backup
            ' row before each SetMainData call.
            GetMainData(AddMode.MITUMORI, RIID, REDA, Nothing)
            Dim mdata As New MainData(AddMode.MITUMORI, RIID, REDA)
            For n As Integer = 0 To downDET.Rows.Count - 1
                mdata.KID = downDET.Rows(n)("KID").ToString
                mdata.ROOTNO = downDET.Rows(n)("ROOTNO").ToString
                mdata.BUNRUICD = downDET.Rows(n)("BUNRUICD").ToString
                mdata.ZID = downDET.Rows(n)("ZID").ToString
                mdata.NAMAE = downDET.Rows(n)("NAMAE").ToString
                mdata.KIKAKU = downDET.Rows(n)("KIKAKU").ToString
                mdata.SURYO = downDET.Rows(n)("SURYO").ToString
                mdata.TANI = downDET.Rows(n)("TANI").ToString
                mdata.TANKA = downDET.Rows(n)("TANKA").ToString
                mdata.KINGAKU = downDET.Rows(n)("KINGAKU").ToString
                mdata.VIEWNO = downDET.Rows(n)("VIEWNO").ToString
                mdata.BIKOU = downDET.Rows(n)("BIKOU").ToString
                mdata.HOJOMODE = downDET.Rows(n)("HOJOMODE").ToString
                mdata.TMPNO = downDET.Rows(n)("TMPNO").ToString
                mdata.RITSU = downDET.Rows(n)("RITSU").ToString
                mdata.VIEWTANKA = downDET.Rows(n)("VIEWTANKA").ToString
                mdata.VIEWKINGAKU = downDET.Rows(n)("VIEWKINGAKU").ToString
                mdata.GENKA = downDET.Rows(n)("GENKA").ToString
                mdata.URINE = downDET.Rows(n)("URINE").ToString
                mdata.GENKAR = downDET.Rows(n)("GENKAR").ToString
                mdata.URINER = downDET.Rows(n)("URINER").ToString
                mdata.SSURYO = downDET.Rows(n)("SSURYO").ToString
                mdata.SURYOR = downDET.Rows(n)("SURYOR").ToString
                mdata.PLUSTANKA = downDET.Rows(n)("PLUSTANKA").ToString
                mdata.SHAIN = downDET.Rows(n)("SHAIN").ToString
                mdata.DELMARK = downDET.Rows(n)("DELMARK").ToString
                mdata.YOBI1 = downDET.Rows(n)("YOBI1").ToString
                mdata.YOBI2 = downDET.Rows(n)("YOBI2").ToString
                mdata.RO = downDET.Rows(n)("RO").ToString
                mdata.BU = downDET.Rows(n)("BU").ToString
                mdata.HO = downDET.Rows(n)("HO").ToString
                mdata.H1 = downDET.Rows(n)("H1").ToString
                mdata.H2 = downDET.Rows(n)("H2").ToString
                mdata.H3 = downDET.Rows(n)("H3").ToString
                mdata.ROWNO = downDET.Rows(n)("ROWNO").ToString
                mdata.INDATE = downDET.Rows(n)("INDATE").ToString
                mdata.UDATE = downDET.Rows(n)("UDATE").ToString


                ' DELMARK, dates and ROWNO come from the backup row, not new values.
                buf = SetMainData(mdata, "")
                Application.DoEvents()
            Next


        End If

        ' The wait dialog is closed before the completion message so the two are not shown
        ' together.
        intForm.Close()
        PTS.ShowMsg(PTSClass.MsgType.INFO, "バックアップデータの復元終了です。", "作業終了", "", "")

        'データを再取得して再表示
        sql = "SELECT KENMEIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        ' The caches are reloaded so the restored item appears in the list.
        _dtK = QueryDTData(sql, buf)

        sql = "SELECT HYOUSHIM WHERE AUTONO>0 ORDER BY AUTONO DESC"
        _dtH = QueryDTData(sql, buf)

        BindDataK()

    End Sub

    Private Function Load_BackupFile(ByVal fileName As String, ByRef __dtK As DataTable, ByRef __dtH As DataTable, ByRef __dtM As DataTable) As String
        '-------------------------------------------------------
        'バックアップファイルから見積りデータを復元します。
        '-------------------------------------------------------
        Dim head_BK As String = ""
        Dim fs As FileStream = Nothing
        Dim i As Integer
        Dim line() As String
        Dim sbCrypt As System.Text.StringBuilder
        Dim deStr As String
        Dim sb As System.Text.StringBuilder
        Dim buf() As Byte
        Dim num As Integer
        Dim deBuf() As Byte
        Dim retStr As String
        Dim dr As DataRow
        Dim dt As DataTable
        Dim lineStr As String
        Dim F() As String

        Try
            Dim len() As Byte
            deStr = ""

            sb = New Text.StringBuilder()
            sbCrypt = New System.Text.StringBuilder()
            'ファイルの存在を確認
            If IO.File.Exists(fileName) = False Then
                ' A missing file returns an empty header, which makes Button2 report a damaged
                ' file.
                PTS.ShowMsg(PTSClass.MsgType.ERR, fileName & "が見つかりません！", "", "", "")
                Exit Try
            End If

            fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)

            ' Each pass reads one record written by SaveFile: a four-byte length, then that many
            ' bytes.
            Do While fs.Position < fs.Length
                ReDim len(3)
                fs.Read(len, 0, 4)
                ' A length of 0 makes buf empty; the loop ends once the position reaches the file
                ' length.
                num = BitConverter.ToInt32(len, 0)
                ReDim buf(num - 1)
                fs.Read(buf, 0, num)


                ' The order reverses SaveFile: BRetCrypt first, then RetCrypt.
                deBuf = PTS.BRetCrypt(buf, True)
                retStr = PTS.RetCrypt(deBuf, True)
                ' Appending CRLF after each record rebuilds the line structure, since each record
                ' held exactly one line.
                sbCrypt.Append(retStr & vbCrLf)
                Application.DoEvents()
            Loop
            fs.Close()
            fs = Nothing

            i = 0
            ' The split does not skip empty entries; a blank line is handled below by ending the
            ' parse.
            line = sbCrypt.ToString.Split(vbCrLf)

            For i = 0 To line.Length - 1
                lineStr = ""
                lineStr = line(i)
                ' The first line is the ID record and is returned unparsed.
                If i = 0 Then
                    head_BK = lineStr
                Else
                    '先頭にKが来る行かどうかは
                    If lineStr.Trim = "" Then
                        Exit For
                    Else
                        ' Field 0 is the tag; fields 1 onward are column names or values by
                        ' position.
                        F = lineStr.Split(ChrW(2))
                        '保存先をIFする
                        dt = New DataTable
                        ' Trim removes any whitespace around the tag; a tag other than K, H or M
                        ' leaves dt as a new unused table, so its lines are dropped.
                        Select Case F(0).Trim
                            Case "K"
                                dt = __dtK
                            Case "H"
                                dt = __dtH
                            Case "M"
                                dt = __dtM
                        End Select
                        ' The first line of each tag defines the columns, because WriteDr always
                        ' writes the header before the rows.
                        If dt.Columns.Count = 0 Then
                            '列がない場合、列を作る。（１つの前提として、ヘッダー行は必ずある）
                            For j As Integer = 1 To F.Length - 1
                                dt.Columns.Add(F(j))
                            Next
                        Else
                            '列があればデータ行
                            dr = dt.NewRow
                            ' Field j goes to column j-1 because field 0 holds the tag.
                            For j As Integer = 1 To F.Length - 1
                                dr(dt.Columns(j - 1)) = F(j).ToString
                            Next
                            dt.Rows.Add(dr)
                        End If
                        Application.DoEvents()
                    End If
                End If
            Next i

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.ERR, ex.Message, "復元エラーです", "", "")
            PTS.SaveLog(ex.ToString)

        Finally
            ' fs is set to Nothing after the normal close, so this closes it only when an
            ' exception left it open.
            If Not fs Is Nothing Then
                fs.Close()
            End If
        End Try
        ' The header is returned even on failure; the tables keep any rows read so far.
        Return head_BK
    End Function

End Class
