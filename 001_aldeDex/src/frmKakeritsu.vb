Option Strict Off
Option Explicit On

Imports PTSClass2005

''' <summary>
''' Estimate adjustment form. It loads the estimate detail rows of one job into _dtMAIN and its work
''' items into _dtKOUJIKOUMOKU, and derives _dtView from both. The grid and the summary grid are
''' bound from filtered _dtView rows. Edits, rate changes, expense rows and recalculation are made
''' in memory and flagged with CHG = "1". Only CallExec writes them to the
''' MITU_&lt;id&gt;-&lt;eda&gt; table.
''' </summary>
Public Class frmKakeritsu

    ''' <summary>
    ''' Estimate detail rows for the current job. Edits are made here, and CallExec saves every row
    ''' whose CHG column is "1", then clears the flag.
    ''' </summary>
    Private _dtMAIN As New DataTable
    ''' <summary>
    ''' Display table rebuilt by pubModule.retViewDT from _dtMAIN and _dtKOUJIKOUMOKU each time
    ''' either changes. The filters select from it, sorted by KID then VIEWNO.
    ''' </summary>
    Private _dtView As New DataTable
    ''' <summary>
    ''' Work-item rows (IID, OYAID, NAMAE, DELMARK, AUTONO, HOJOKINGAKU, MODE). They feed the
    ''' work-item combo and the KID labels, and CallExec pushes part of them back to the server.
    ''' </summary>
    Private _dtKOUJIKOUMOKU As New DataTable


    Private _ColName() As String

    ''' <summary>
    ''' Job id and branch, set by InitOriginal or the job picker. Every SQL string uses them to name
    ''' the table "MITU_" &amp; id &amp; "-" &amp; eda.
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""

    'フォームは開いているか
    Private _IsOpen As Boolean

    Private isD As Boolean = False
    ''' <summary>
    ''' Re-entry guard for DataGridView1_CellValueChanged. That handler writes the grid's CHG cell
    ''' itself, and this flag keeps the write from copying into _dtMAIN a second time.
    ''' </summary>
    Private _isValueChg As Boolean = True


    ''' <summary>
    ''' Exposes the work-item table. Assigning a new table replaces what the next BindKoujiKoumoku,
    ''' retViewDT call or CallExec reads.
    ''' </summary>
    Property dtKOUJIKOUMOKU() As DataTable
        Get
            dtKOUJIKOUMOKU = _dtKOUJIKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property


    ''' <summary>
    ''' Shared setup run from frm_Load before InitOriginal. It turns on double buffering, maximises
    ''' the form and hands the form to pubModule.pubNew.
    ''' </summary>
    Private Sub Init()

        'フォームのＤＢダブルバッファリングをＯＮにする
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        '新規処理
        Call pubModule.pubNew(Me)

    End Sub


    ''' <summary>
    ''' Cancels the close when pubModule.chkDataChange returns True for _dtMAIN. The Close button
    ''' and the window's own close box both pass through here.
    ''' </summary>
    Private Sub frmKakeritsu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        e.Cancel = pubModule.chkDataChange(_dtMAIN)

    End Sub


    ''' <summary>
    ''' Startup sequence. A wait dialog stays visible while the job's data is loaded. Any exception
    ''' is written to the log instead of shown, and the Finally block closes the dialog on both
    ''' success and failure.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フォームのＤＢダブルバッファリングをＯＮにする
        Me.DoubleBuffered = True

        Me.WindowState = FormWindowState.Maximized

        ' Raised for the duration of loading and lowered once InitOriginal returns.
        _IsOpen = True
        Dim wD As New Waitdialog

        Try

            wD.Show()
            wD.Refresh()

            ' Setting this before any data exists fires CheckedChanged only if the value changes.
            ' KoujiFilterON then finds an empty combo and an empty _dtView and binds nothing, so
            ' the check box starts in "show all rows" mode.
            CheckBox1.Checked = True

            ''新規処理
            Call Init()

            ' Loads and binds the job chosen elsewhere. Focus moves to the job id box only if this
            ' returns without an exception.
            Call InitOriginal()
            _IsOpen = False

            txtKenmeiID.Focus()

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        Finally
            wD.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Handles clicks on the button columns of the detail grid. A header click has RowIndex -1 and
    ''' is excluded, as is any click outside a DataGridViewButtonColumn.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If TypeOf (DataGridView1.Columns(e.ColumnIndex)) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then

            Dim sSagyoID As String = ""
            Dim sNamae As String = ""
            Dim sKikaku As String = ""
            Dim sTani As String = ""
            Dim sTanka As String = ""
            Dim sSURYO As String = ""
            Dim strSQL As String = ""
            Dim strSystemID As String = ""

            Dim dtTmp As New DataTable
            Dim msg As String = ""

            '見積システムID
            strSystemID = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

            ' The column name picks the action. "SEL" only copies the row's cells into locals.
            ' "DEL" marks the row deleted on the server.
            Select Case DataGridView1.Columns(e.ColumnIndex).Name

                Case "SEL"
                    sSagyoID = DataGridView1.Rows(e.RowIndex).Cells("SAGYOID").Value
                    sNamae = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
                    sKikaku = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value
                    sTani = DataGridView1.Rows(e.RowIndex).Cells("TANI").Value
                    sTanka = DataGridView1.Rows(e.RowIndex).Cells("TANKA").Value
                    sSURYO = DataGridView1.Rows(e.RowIndex).Cells("SURYO").Value


                ' Deletion asks for confirmation through PTS.ShowMsg with style 4 and continues
                ' only on DialogResult.Yes. The prompt names the row by its AUTONO and the text in
                ' column 1.
                Case "DEL"

                    sNamae = DataGridView1.Rows(e.RowIndex).Cells(1).Value

                    If PTS.ShowMsg(4, , , "システムID：" & strSystemID, sNamae) = DialogResult.Yes Then

                        ' A row whose AUTONO is "-1" is removed from the grid without contacting
                        ' the server.
                        If strSystemID = "-1" Then
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                            Exit Sub
                        End If

                        ' Sets DELMARK to '1' on the server row with this AUTONO. The grid row is
                        ' removed only when QueryDTData reports "OK"; otherwise the returned
                        ' message is shown and the row stays.
                        strSQL = "UPDATE MITU_" & _KENMEIID & "-" & _KENMEIEDA & " (DELMARK) VALUES ('1') WHERE AUTONO=" & strSystemID
                        dtTmp = pubModule.QueryDTData(strSQL, msg)

                        If msg = "OK" Then
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                            PTS.ShowMsg(6, "削除しました。", Application.ProductName, "")
                        Else
                            PTS.ShowMsg(5, "削除エラーが発生しました！ " & msg, Application.ProductName, "")
                        End If

                    End If
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Focus moves off any editing cell first, and Close then runs the FormClosing change check.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        txtKenmeiID.Focus()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Save button. It warns that a large job can take a while, writes all changed rows through
    ''' CallExec behind a wait dialog, and then offers an optimisation pass on the job's table.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        Dim msg As String = ""

        PTS.ShowMsg(6, "掛率データをサーバーへ登録します。" & vbCrLf & "件数が多い場合は、処理が終わるまで時間がかかります。", "掛け率登録処理", "")

        Dim wD As New Waitdialog
        Dim dtTmp As New DataTable
        Dim strSQL As String = ""
        Dim strMsg As String = ""

        wD.Show()
        wD.Refresh()

        ' Runs synchronously on the UI thread, so the wait dialog shown above stays up until every
        ' changed row has been processed or CallExec exits on an error.
        Call CallExec()

        wD.Close()

        msg = "データ登録完了です。" & vbCrLf & "最適化処理を実行しますか？"
        msg += vbCrLf & "※掛率の変更が多い場合や頻繁に更新した物件は、ファイルサイズが小さくなります。"

        If MessageBox.Show(msg, "掛け率登録処理", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            strSQL = ""
            strMsg = ""
            dtTmp = New DataTable

            ' Sent through the same QueryDTData channel as the SELECT and UPDATE strings. Success
            ' is announced only when the returned message is "OK".
            strSQL = "optimization MITU_" & _KENMEIID & "-" & _KENMEIEDA

            dtTmp = pubModule.QueryDTData(strSQL, strMsg)

            If strMsg = "OK" Then
                PTS.ShowMsg(6, "最適化終了です。", "最適化処理実行", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the job named by the module-level _SagyoKenmei, _SagyoKenmeiID and _SagyoKenmeiEDA
    ''' values, fills the header boxes, fetches the data and binds both grids. Any failure is shown
    ''' as a data-fetch error.
    ''' </summary>
    Private Sub InitOriginal()

        Dim sZID As String = ""
        Dim sBUNRUICD As String = ""

        Me.Text = "～実行予算調整フォーム～"


        ' The job id and branch are copied into the form's own fields. From here on, every SQL
        ' statement built in this form uses them.
        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA

        txtKenmeiID.Text = _KENMEIID
        txtKENMEIEDA.Text = _KENMEIEDA

        ''見積データ取得.
        Dim strSQL As String = ""
        Dim strMsg As String = ""

        Dim dt As New DataTable

        Dim rows() As DataRow

        ' The fetch order matters. BindKK receives the freshly loaded _dtMAIN, and retViewDT needs
        ' both tables, so _dtView is built last.
        Try

            ''見積データ取得.明細
            _dtMAIN = pubModule.BindMitumori(_KENMEIID, _KENMEIEDA)

            ''工事項目データ取得
            _dtKOUJIKOUMOKU = pubModule.BindKK(_dtMAIN, _KENMEIID, _KENMEIEDA)


            '表示データ.TABLE取得
            _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU)


            ' An empty filter selects every view row, ordered by KID and then VIEWNO, the same
            ' ordering every later rebind uses.
            rows = _dtView.Select("", "KID,VIEWNO")

            'Inputデータにバインド
            Call BindKoujiKoumoku()
            ' BindKoujiKoumoku runs first because BindDataMITU turns each KID into a "KID:name"
            ' label by searching the work-item combo. Setting that combo's SelectedIndex also
            ' fires KoujiFilterON, so the grid is bound once there and once here.
            Call BindDataMITU(rows)

            ' The three rate spinners default to 1, the rates btnCHECK_Click copies onto checked
            ' rows.
            numGENKA.Value = 1
            numURINE.Value = 1
            numSURYO.Value = 1

            ' Index 0 picks MARUMEDEFAULT rounding in btnReCal_Click.
            cmbCals.SelectedIndex = 0

        Catch ex As Exception
            PTS.ShowMsg(5, ex.Message, "データ取得エラー")
        End Try

    End Sub

    ''見積情報を更新
    Private Sub CallExec()

        ' Saves changed rows. Pass one walks _dtMAIN and, for each CHG = "1" row, compares it with
        ' the server copy found by AUTONO. It updates the row if it exists, inserts it if not, and
        ' keeps the comma list in the KID's ROWNO '99999' row current. Pass two pushes work items
        ' and stores the list of live work-item ids. The view and both grids are then rebuilt.
        Dim strZID As String = ""
        Dim strROOTNO As String = ""
        Dim strBUNRUI As String = ""
        Dim strNAMAE As String = ""
        Dim strKIKAKU As String = ""
        Dim strSURYO As String = ""
        Dim strTani As String = ""
        Dim strTanka As String = ""


        Dim strNewGenka As String = ""
        Dim strNewGenkaR As String = ""
        Dim strNewUrine As String = ""
        Dim strNewUrineR As String = ""


        Dim strNewSURYOR As String = ""
        Dim strNewSSURYO As String = ""


        Dim strSigyoKingaku As String = ""
        Dim strBIKOU As String = ""
        Dim strDelMark As String = ""


        Dim strSystem As String = ""


        Dim msg As String = ""

        Dim strInDate As String = ""


        Dim sKID As String = ""

        Dim sKENMEIID As String = ""
        Dim sKENMEIEDA As String = ""

        Dim dr() As DataRow

        ' The table name in the comparison SELECT comes from the text boxes, while the UPDATE and
        ' INSERT use _KENMEIID and _KENMEIEDA. Both are set together by InitOriginal and
        ' btnKenmei_Click.
        sKENMEIID = txtKenmeiID.Text
        sKENMEIEDA = txtKENMEIEDA.Text

        ' The index i matters beyond iteration: for inserted rows it also becomes VIEWNO (i + 1).
        For i As Integer = 0 To _dtMAIN.Rows.Count - 1

            Dim blData As Boolean = False

            ' Rows with any other CHG value are left untouched.
            If _dtMAIN.Rows(i)("CHG").ToString = "1" Then

                'システムID
                Dim iAUTONO As String = _dtMAIN.Rows(i)("AUTONO").ToString
                Dim strROWNO As String = _dtMAIN.Rows(i)("ROWNO").ToString

                Try

                    'input行の親分類
                    sKID = _dtMAIN.Rows(i)("KID").ToString

                    Dim drPIID() As DataRow

                    ' The row of the same KID with ROWNO '99999' keeps a comma-separated list of
                    ' AUTONO values in its NAMAE column. sROWNO stays Nothing when the KID has no
                    ' such row, and that skips the list maintenance after the write.
                    drPIID = _dtMAIN.Select("KID='" & sKID & "' AND ROWNO='99999'")
                    Dim sROWNO() As String = Nothing

                    If drPIID.Length > 0 Then
                        sROWNO = drPIID(0)("NAMAE").ToString.Split(",")
                    End If

                    strZID = _dtMAIN.Rows(i)("ZID").ToString

                    strROOTNO = _dtMAIN.Rows(i)("ROOTNO").ToString
                    strNAMAE = _dtMAIN.Rows(i)("NAMAE").ToString
                    strKIKAKU = _dtMAIN.Rows(i)("KIKAKU").ToString

                    strSURYO = _dtMAIN.Rows(i)("SURYO").ToString
                    strTani = _dtMAIN.Rows(i)("TANI").ToString

                    strTanka = _dtMAIN.Rows(i)("TANKA").ToString
                    strSigyoKingaku = _dtMAIN.Rows(i)("KINGAKU").ToString
                    strBUNRUI = _dtMAIN.Rows(i)("BUNRUICD").ToString
                    strBIKOU = _dtMAIN.Rows(i)("BIKOU").ToString

                    strNewGenka = _dtMAIN.Rows(i)("GENKA").ToString
                    strNewGenkaR = _dtMAIN.Rows(i)("GENKAR").ToString

                    strNewUrine = _dtMAIN.Rows(i)("URINE").ToString
                    strNewUrineR = _dtMAIN.Rows(i)("URINER").ToString

                    strNewSSURYO = _dtMAIN.Rows(i)("SSURYO").ToString
                    strNewSURYOR = _dtMAIN.Rows(i)("SURYOR").ToString

                    strDelMark = _dtMAIN.Rows(i)("DELMARK").ToString

                    ' Blank or non-numeric rates fall back to "1" before being compared or
                    ' written. A row saved with an empty GENKAR is therefore stored with GENKAR
                    ' "1".
                    If strNewGenkaR.Trim = "" Or Not IsNumeric(strNewGenkaR) Then strNewGenkaR = "1"
                    If strNewUrineR.Trim = "" Or Not IsNumeric(strNewUrineR) Then strNewUrineR = "1"
                    If strNewSURYOR.Trim = "" Or Not IsNumeric(strNewSURYOR) Then strNewSURYOR = "1"
                    ' A missing quantity-with-markup is derived from SURYO times SURYOR, e.g.
                    ' SURYO 10 and SURYOR 1.5 give SSURYO 15. A non-numeric SURYO makes CDec
                    ' throw, and the catch below ends the save.
                    If Not IsNumeric(strNewSSURYO) Then strNewSSURYO = CDec(strSURYO) * CDec(strNewSURYOR)


                    ' The server copy is looked up by AUTONO. Rows added in memory carry negative
                    ' AUTONO values that match nothing, so they take the INSERT branch.
                    strSystem = "SELECT MITU_" & sKENMEIID & "-" & sKENMEIEDA

                    strSystem += " WHERE AUTONO=" & iAUTONO

                    Dim dtHantei As New DataTable

                    dtHantei = pubModule.QueryDTData(strSystem, msg)


                    If dtHantei.Rows.Count > 0 Then

                        Dim strSSURYOR As String = dtHantei.Rows(0)("SURYOR").ToString
                        Dim strGENKAR As String = dtHantei.Rows(0)("GENKAR").ToString
                        Dim strURINER As String = dtHantei.Rows(0)("URINER").ToString

                        Dim strOldTANKA As String = dtHantei.Rows(0)("TANKA").ToString
                        Dim strKINGAKU As String = dtHantei.Rows(0)("KINGAKU").ToString
                        Dim strURINE As String = dtHantei.Rows(0)("URINE").ToString

                        Dim strGENKA As String = dtHantei.Rows(0)("GENKA").ToString
                        Dim strDEL As String = dtHantei.Rows(0)("DELMARK").ToString

                        blData = True

                        Dim bln As Boolean = False

                        ' All eight fields must match the normalised in-memory values for the row
                        ' to count as unchanged. The comparison is on strings, so "1" and "1.0"
                        ' differ and trigger an update.
                        If strSSURYOR = strNewSURYOR _
                           And (strGENKAR = strNewGenkaR) _
                           And (strURINER = strNewUrineR) _
                           And strDEL = strDelMark _
                           And strOldTANKA = strTanka _
                           And strKINGAKU = strSigyoKingaku _
                           And (strURINE = strNewUrine) _
                           And (strGENKA = strNewGenka) Then

                            bln = True
                        End If

                        ' An unchanged row only loses its CHG flag, with no server write and no
                        ' list maintenance.
                        If bln = True Then
                            _dtMAIN.Rows(i)("CHG") = ""
                            Continue For
                        End If

                    Else

                        blData = False

                    End If

                    Dim strSEQNO As String


                    ' A new row's VIEWNO is its 1-based position in _dtMAIN, e.g. the fifth row
                    ' gets "5".
                    strSEQNO = i + 1

                    ' An existing row keeps its INDATE, has UDATE set to the current time and
                    ' SHAIN set to _TANTOCD. Its KID, ZID, name, spec, unit and VIEWNO are not
                    ' part of the update.
                    If blData = True Then

                        strInDate = _dtMAIN.Rows(i)("INDATE").ToString

                        strSystem = "UPDATE"
                        strSystem &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("

                        strSystem &= "TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,GENKA,GENKAR,URINE,URINER,SURYO,SURYOR,"
                        strSystem &= "PLUSTANKA,SHAIN,DELMARK,ROWNO,YOBI1,YOBI2,INDATE,UDATE"
                        strSystem &= ") VALUES ("

                        strSystem &= "'" & strTanka & "','" & strSigyoKingaku & "',"
                        strSystem &= "'" & strTanka & "','" & strSigyoKingaku & "',"

                        strSystem &= "'" & strNewGenka & "','" & strNewGenkaR & "','" & strNewUrine & "','" & strNewUrineR & "','" & strSURYO & "','" & strNewSURYOR & "',"
                        strSystem &= "'','" & _TANTOCD & "','" & strDelMark & "','" & strROWNO & "',''"
                        ' Now.ToString uses the current culture's date format, so the stored UDATE
                        ' text follows the machine's settings.
                        strSystem &= ",'" & strInDate & "','" & Now.ToString & "')"

                        strSystem &= " WHERE AUTONO=" & iAUTONO
                    Else


                        ' A row that exists only in memory and is already marked deleted is
                        ' dropped from the save by clearing its flag, without contacting the
                        ' server.
                        If _dtMAIN.Rows(i)("DELMARK").ToString = "1" Then
                            _dtMAIN.Rows(i)("CHG") = ""
                            Continue For
                        End If

                        ' New rows take the KID read from _dtMAIN plus every descriptive column.
                        ' INDATE is set to now and UDATE left blank, and HOJOMODE is 'M', which
                        ' BindDataMITU uses to decide what the unchecked CheckBox1 still shows.
                        strSystem = "INSERT"
                        strSystem &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("

                        strSystem &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"

                        strSystem &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,ROWNO,YOBI1,YOBI2,INDATE,UDATE"

                        strSystem &= ",HOJOMODE) VALUES ("

                        strSystem &= "'" & sKID & "',"
                        strSystem &= "'" & strROOTNO & "',"
                        strSystem &= "'" & strBUNRUI & "',"

                        strSystem &= "'" & strZID & "',"

                        ' Single quotes in the free-text columns are doubled before the text goes
                        ' into the literal. The numeric and code columns are inserted as they are.
                        strSystem &= "'" & strNAMAE.Replace("'", "''") & "',"
                        strSystem &= "'" & strKIKAKU.Replace("'", "''") & "',"

                        strSystem &= "'" & strSURYO & "',"
                        strSystem &= "'" & strTani.Replace("'", "''") & "',"

                        strSystem &= "'" & strTanka & "',"
                        strSystem &= "'" & strSigyoKingaku & "',"

                        strSystem &= "'" & strTanka & "','" & strSigyoKingaku & "',"

                        strSystem &= "'" & strSEQNO & "',"

                        strSystem &= "'" & strBIKOU.Replace("'", "''") & "',"

                        strSystem &= "'" & strNewGenka & "','" & strNewGenkaR & "','" & strNewUrine & "','" & strNewUrineR & "','" & strNewSSURYO & "','" & strNewSURYOR & "',"
                        strSystem &= "'','" & _TANTOCD & "','','" & strROWNO & "','',''"
                        strSystem &= ",'" & Now.ToString & "','','M')"
                    End If

                    Dim ds = New DataTable

                    ds = pubModule.QueryDTData(strSystem, msg)

                    ' The first failed write shows the server message and ends the whole save.
                    ' Rows not reached yet keep CHG = "1" and are retried on the next save.
                    If msg <> "OK" Then
                        PTS.ShowMsg(5, msg, Me.Text, "", "")
                        Exit Sub
                    End If


                    ' The flag is cleared only after the write returned "OK".
                    _dtMAIN.Rows(i)("CHG") = ""

                    ' List maintenance runs only for a KID that has a ROWNO '99999' row and only
                    ' when this row was newly inserted or is marked deleted.
                    If Not (sROWNO Is Nothing) AndAlso (Not blData Or _dtMAIN.Rows(i)("DELMARK").ToString = "1") Then

                        ' Finds the first live server row with the same KID, BUNRUICD and ZID. Its
                        ' AUTONO (strSRC) is the value added to or dropped from the list.
                        strSystem = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
                        strSystem &= " WHERE KID='" & sKID & "' AND BUNRUICD='" & strBUNRUI & "' AND ZID='" & strZID & "'"
                        strSystem &= " AND (DELMARK IS NULL OR DELMARK='')"

                        ds = pubModule.QueryDTData(strSystem, msg)

                        If msg <> "OK" Then
                            PTS.ShowMsg(5, msg, Me.Text, "", "")
                            Exit Sub
                        End If

                        If ds.Rows.Count > 0 Then

                            Dim strSRC As String = ds.Rows(0)("AUTONO").ToString
                            Dim strUPDATE As String = ""
                            Dim blCheck As Boolean = True

                            ' Rebuilds the list without strSRC. For example, the list "5,7,9" with
                            ' strSRC "7" yields "5,9", and the step below turns it into "5,9,7"
                            ' unless the row is deleted.
                            For iCnt As Integer = 0 To sROWNO.Length - 1
                                If strSRC <> sROWNO(iCnt) Then
                                    strUPDATE &= sROWNO(iCnt)
                                    If iCnt < (sROWNO.Length - 1) Then
                                        strUPDATE &= ","
                                    End If
                                End If
                            Next

                            ' A deleted row's AUTONO is left out of the list; any other row has it
                            ' appended at the end.
                            If _dtMAIN.Rows(i)("DELMARK").ToString = "1" Then
                            Else
                                strUPDATE &= "," & strSRC
                            End If

                            strSystem = "UPDATE"
                            strSystem &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
                            strSystem &= "NAMAE"

                            strSystem &= ") VALUES ("

                            strSystem &= "'" & strUPDATE & "'"

                            strSystem &= ")"

                            ' The new list is written to the KID's live ROWNO '99999' row. The
                            ' returned message is not checked here.
                            strSystem &= " WHERE KID='" & sKID & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"
                            ds = pubModule.QueryDTData(strSystem, msg)

                        End If

                    End If

                Catch ex As Exception
                    ' Any exception while handling a row shows the full exception text, writes it
                    ' to the log and ends the save. Flags on the remaining rows are left
                    ' untouched.
                    PTS.ShowMsg(5, "登録時にエラーが発生しました！" & vbCrLf & ex.ToString, Me.Text)
                    PTS.SaveLog(ex.ToString)
                    Exit Sub
                End Try

            End If
        Next


        Dim strKID As String = ""
        Dim strHOSO As String = ""


        ' Pass two walks every work item. strKID collects the IIDs of rows not marked deleted, in
        ' table order, e.g. IIDs 10, 20 and 30 with 20 deleted give "10,30".
        For i As Integer = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

            Dim isUpdate As Boolean = False

            Dim iID As String = _dtKOUJIKOUMOKU.Rows(i)("IID").ToString
            Dim delM As String = _dtKOUJIKOUMOKU.Rows(i)("DELMARK").ToString
            Dim bun As String = _dtKOUJIKOUMOKU.Rows(i)("AUTONO").ToString

            ' The Else belongs to the inner If. A live item starts the list or is appended with a
            ' comma; a deleted item adds nothing.
            If delM <> "1" Then If strKID = "" Then strKID = iID Else strKID += "," & iID

            ' Only items whose AUTONO is longer than three characters and starts with "100" are
            ' written. These are the rows btnBUNRUIADD_Click adds, whose AUTONO is "100" plus a
            ' two-digit count. All other items set isUpdate and are skipped.
            If bun.Length > 3 AndAlso bun.Substring(0, 3) = "100" Then
            Else
                isUpdate = True
            End If

            ' The work item is mapped onto a MainData record in KOUJI mode. HOJOKINGAKU goes to
            ' TANKA, OYAID to ROOTNO and MODE to TMPNO, and both HOJOMODE and KID are set to "KK".
            Dim udd As New pubModule.MainData(pubModule.AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
            udd.NAMAE = _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString
            udd.ZID = _dtKOUJIKOUMOKU.Rows(i)("IID").ToString
            udd.KINGAKU = _dtKOUJIKOUMOKU.Rows(i)("KINGAKU").ToString
            udd.TANKA = _dtKOUJIKOUMOKU.Rows(i)("HOJOKINGAKU").ToString
            udd.ROOTNO = _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString
            udd.TMPNO = _dtKOUJIKOUMOKU.Rows(i)("MODE").ToString
            udd.SHAIN = _dtKOUJIKOUMOKU.Rows(i)("SHAIN").ToString
            udd.HOJOMODE = "KK"
            udd.KID = "KK"

            ' Items that pass the AUTONO check are sent with an empty key unless they are marked
            ' deleted.
            If isUpdate = True Then
            Else
                If delM <> "1" Then
                    pubModule.SetMainData(udd, "")
                End If

            End If

        Next


        ' The list of live work-item ids is stored as the NAMAE of the KID 'KK', ZID '999' row.
        ' The AUTONO of the existing live row is passed when one is found, and an empty string
        ' otherwise.
        If strKID <> "" Then

            Dim dtM As New DataTable
            Dim pAUTONO As String = ""

            ' AUTONO>0 restricts the lookup to rows that already exist on the server.
            strSystem = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
            strSystem &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
            strSystem &= " AND KID='KK' AND ZID='999'"

            dtM = pubModule.QueryDTData(strSystem, msg)

            If dtM.Rows.Count > 0 Then
                pAUTONO = dtM.Rows(0)("AUTONO").ToString
            End If

            pubModule.SetMainData(New pubModule.MainData(pubModule.AddMode.KOUJI, _KENMEIID, _KENMEIEDA) With {.NAMAE = strKID, .ZID = "999"}, pAUTONO)
        End If

        ' The view and both grids are rebuilt from the in-memory tables, so the grid shows the
        ' cleared CHG flags after the save.
        _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU)

        dr = _dtView.Select("", "KID,VIEWNO")

        Call BindKoujiKoumoku()
        Call BindDataMITU(dr)
    End Sub

    ''' <summary>
    ''' Binds the detail grid and the summary grid from the given view rows. Each row is copied into
    ''' dtV with computed markup quantity, sale and cost prices and amounts. The rows are totalled
    ''' per ROOTNO into dtO, and the ROOTNO and BUNRUICD combos are extended with codes not listed
    ''' yet. isKouji = False skips filling both combos and the per-BUNRUICD bookkeeping.
    ''' </summary>
    Private Sub BindDataMITU(ByVal drMain() As DataRow, Optional ByVal isKouji As Boolean = True)

        Dim col() As pubModule.ColData

        Dim cnt As Integer = 0

        ' Column specifications go into a fixed 100-slot array that is trimmed to the used count
        ' later. More than 100 columns would overflow it.
        ReDim col(99)

        col(cnt).setProperty("ZID", "ﾏｽﾀID", 50, pubModule.ColData.TYPES.str, True, False, False)
        cnt += 1

        col(cnt).setProperty("NAMAE", "名称", 220, pubModule.ColData.TYPES.str)
        cnt += 1
        col(cnt).setProperty("KIKAKU", "規格", 190, pubModule.ColData.TYPES.str)
        cnt += 1
        col(cnt).setProperty("SURYO", "数量", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("SURYOR", "数量割増", 40, pubModule.ColData.TYPES.strRight, False, True, False)
        cnt += 1
        col(cnt).setProperty("SSURYO", "見積数量", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("TANI", "単位", 40, pubModule.ColData.TYPES.str, True, True, False)
        cnt += 1
        col(cnt).setProperty("TANKA", "見積り単価", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("KINGAKU", "金額", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("URINER", "売値率", 60, pubModule.ColData.TYPES.strRight, False, True, False)
        cnt += 1
        col(cnt).setProperty("URINE", "売値単価", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("URINEKINGAKU", "売値金額", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("GENKAR", "原価率", 60, pubModule.ColData.TYPES.strRight, False, True, False)
        cnt += 1
        col(cnt).setProperty("GENKA", "原価単価", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("GENKAKINGAKU", "原価金額", 60, pubModule.ColData.TYPES.strRight, True, True, False)
        cnt += 1
        col(cnt).setProperty("KID", "工事項目名称", 120, pubModule.ColData.TYPES.str)
        cnt += 1
        col(cnt).setProperty("ROOTNO", "親ｺｰﾄﾞ", 0, pubModule.ColData.TYPES.str, True, False, False)
        cnt += 1
        col(cnt).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 0, pubModule.ColData.TYPES.str, True, False, False)
        cnt += 1
        col(cnt).setProperty("AUTONO", "ｼｽﾃﾑID", 0, pubModule.ColData.TYPES.str, True, False, False)
        cnt += 1
        ' CHG is shown in the grid, so the change flag set by DataGridView1_CellValueChanged stays
        ' visible to the user.
        col(cnt).setProperty("CHG", "CHG", 60, pubModule.ColData.TYPES.str, True, False, False)

        cnt += 1

        ' Column specifications for the summary grid, with one row per parent category code
        ' (ROOTNO) and its three totals.
        Dim cntO As Integer = 0
        Dim colO() As pubModule.ColData

        ReDim colO(99)

        colO(cntO).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, pubModule.ColData.TYPES.str, False, True, False)
        cntO += 1

        colO(cntO).setProperty("NAMAE", "名称", 120, pubModule.ColData.TYPES.str, False, True, False)
        cntO += 1

        colO(cntO).setProperty("KINGAKU", "見積り登録合計", 100, pubModule.ColData.TYPES.strRight, False, True, False)
        cntO += 1

        colO(cntO).setProperty("URINEKINGAKU", "売り値合計", 100, pubModule.ColData.TYPES.strRight, False, True, False)
        cntO += 1

        colO(cntO).setProperty("GENKAKINGAKU", "原価合計", 100, pubModule.ColData.TYPES.strRight, False, True, False)
        cntO += 1


        ' Running totals for the three labels. Rows whose ROOTNO is "800" are left out of every
        ' total.
        Dim total As Decimal = 0
        Dim uTOTOL As Decimal = 0
        Dim gTOTAL As Decimal = 0
        Dim mTOTAL As Decimal = 0

        Dim colname() As String
        Dim rowtxt() As String
        Dim colnameO() As String
        Dim rowtxtO() As String


        Try

            Dim dtV As New DataTable
            Dim dtO As New DataTable

            Dim dtView As New DataTable

            ' The arrays are cut down to the filled entries, so the loops below add exactly one
            ' table column per specification.
            ReDim Preserve col(cnt - 1)
            ReDim Preserve colO(cntO - 1)

            ReDim colname(col.Length - 1)
            ReDim colnameO(col.Length - 1)
            ReDim rowtxt(colO.Length - 1)
            ReDim rowtxtO(colO.Length - 1)

            Dim i As Integer = 0

            ' dtV gets one column per specification. colname holds the header texts and colnameO
            ' the column names, and GridBind receives both.
            For cnt = 0 To col.Length - 1
                dtV.Columns.Add(col(cnt).COLNAME)
                colname(i) = col(cnt).GetColText
                colnameO(i) = col(cnt).COLNAME
                i += 1
            Next

            i = 0

            ' The summary specifications feed three tables: the local dtView that tracks BUNRUICD
            ' codes, dtO that holds the totals, and the header and name arrays for dgBUNRUI.
            For cntO = 0 To colO.Length - 1
                dtView.Columns.Add(colO(cntO).COLNAME)
                dtO.Columns.Add(colO(cntO).COLNAME)
                rowtxt(i) = colO(cntO).GetColText
                rowtxtO(i) = colO(cntO).COLNAME
                i += 1
            Next


            ' Each row added to dtV also counts toward the totals, whether or not CheckBox1 hides
            ' it.
            For Xi As Integer = 0 To drMain.Length - 1

                Dim dr As DataRow = dtV.NewRow

                Dim strKID As String = drMain(Xi)("KID").ToString
                Dim strBUNRUI As String = drMain(Xi)("BUNRUICD").ToString
                Dim strPARENT As String = drMain(Xi)("ROOTNO").ToString
                Dim isSPECIAL As Boolean = False

                ' A row counts as special when both BUNRUICD and ROOTNO start with "90" or "99".
                ' For such rows the sale and cost rates are not applied, so URINE and GENKA stay
                ' equal to TANKA. Codes shorter than two characters make Substring throw, and the
                ' catch then shows the fetch error.
                If (strBUNRUI.Substring(0, 2) = "90" Or strBUNRUI.Substring(0, 2) = "99") _
                    And (strPARENT.Substring(0, 2) = "90" Or strPARENT.Substring(0, 2) = "99") Then
                    isSPECIAL = True
                End If

                ' KID is shown as "KID:name" by matching the text before the first colon of each
                ' work-item combo item. Without a match the bare KID is shown, and the other
                ' handlers split on ":" to get the KID back.
                For cboCnt As Integer = 0 To cmbKOJIKOUMOKU.Items.Count - 1
                    If strKID = cmbKOJIKOUMOKU.Items(cboCnt).ToString.Split(":").GetValue(0).ToString Then
                        strKID += ":" & cmbKOJIKOUMOKU.Items(cboCnt).ToString.Split(":").GetValue(1).ToString
                        Exit For
                    End If
                Next

                dr("CHG") = drMain(Xi)("CHG").ToString
                dr("KID") = strKID
                dr("ZID") = drMain(Xi)("ZID").ToString
                dr("NAMAE") = drMain(Xi)("NAMAE").ToString
                dr("KIKAKU") = drMain(Xi)("KIKAKU").ToString

                dr("SURYO") = drMain(Xi)("SURYO").ToString
                dr("TANI") = drMain(Xi)("TANI").ToString

                ' The grid's unit price comes from VIEWTANKA, the value retViewDT prepared, not
                ' from the stored TANKA.
                dr("TANKA") = drMain(Xi)("VIEWTANKA").ToString

                ' The amount is recomputed from SURYO and the unit price when both are numeric.
                ' Otherwise the stored KINGAKU is shown.
                If IsNumeric(dr("TANKA")) And _
                    IsNumeric(dr("SURYO")) Then
                    dr("KINGAKU") = PTS.CKanmaDEC(dr("SURYO"), dr("TANKA"))
                Else
                    dr("KINGAKU") = drMain(Xi)("KINGAKU").ToString
                End If

                dr("BUNRUICD") = drMain(Xi)("BUNRUICD").ToString
                dr("ROOTNO") = drMain(Xi)("ROOTNO").ToString


                dr("AUTONO") = drMain(Xi)("AUTONO").ToString


                dr("URINER") = drMain(Xi)("URINER").ToString
                dr("GENKAR") = drMain(Xi)("GENKAR").ToString
                dr("SURYOR") = drMain(Xi)("SURYOR").ToString


                ' The quantity with markup is SURYO times SURYOR, e.g. 10 × 1.2 = 12. Without a
                ' numeric markup the plain quantity is used.
                Dim wkSSURYO As String = "0.0"
                If IsNumeric(dr("SURYO").ToString) And _
                    IsNumeric(dr("SURYOR").ToString) Then
                    wkSSURYO = CDec(dr("SURYO").ToString) * CDec(dr("SURYOR").ToString)
                Else
                    wkSSURYO = dr("SURYO").ToString
                End If
                dr("SSURYO") = wkSSURYO

                Dim wkTanka As String = dr("TANKA").ToString

                Dim wkTanka2 As String = dr("TANKA").ToString
                Dim wkKingaku As String = dr("KINGAKU").ToString
                Dim wkKingaku2 As String = dr("KINGAKU").ToString

                Dim wkUrineK As String = "0"


                ' The sale unit price applies URINER to TANKA for numeric, non-special rows;
                ' otherwise it equals TANKA.
                If IsNumeric(dr("URINER").ToString) And
                    IsNumeric(dr("TANKA").ToString) And Not isSPECIAL Then

                    wkTanka = PTS.CKanmaDEC(dr("TANKA").ToString, dr("URINER").ToString)

                End If
                dr("URINE") = wkTanka

                ' The sale amount uses the quantity with markup (SSURYO).
                If IsNumeric(wkTanka) And
                    IsNumeric(wkSSURYO) Then
                    wkKingaku = PTS.CKanmaDEC(wkTanka, wkSSURYO)
                End If
                dr("URINEKINGAKU") = wkKingaku

                If IsNumeric(dr("GENKAR").ToString) And
                    IsNumeric(dr("TANKA").ToString) And Not isSPECIAL Then

                    wkTanka2 = PTS.CKanmaDEC(dr("TANKA").ToString, dr("GENKAR").ToString)

                End If
                dr("GENKA") = wkTanka2

                ' The cost amount uses the plain SURYO, without the quantity markup.
                If IsNumeric(wkTanka2) And
                    IsNumeric(dr("SURYO").ToString) Then
                    wkKingaku2 = PTS.CKanmaDEC(wkTanka2, dr("SURYO").ToString)
                End If
                dr("GENKAKINGAKU") = wkKingaku2


                ' With CheckBox1 unchecked, only rows whose HOJOMODE is "M" are added to the grid.
                If CheckBox1.Checked = True Then
                    dtV.Rows.Add(dr)
                Else
                    If drMain(Xi)("HOJOMODE").ToString <> "M" Then
                    Else
                        dtV.Rows.Add(dr)
                    End If
                End If

                ' The ROOTNO "800" rows are skipped in the running totals here and in the summary
                ' grid below.
                If dr("ROOTNO").ToString = "800" Then
                Else
                    If IsNumeric(dr("KINGAKU").ToString) Then mTOTAL += CDec(dr("KINGAKU").ToString)
                    If IsNumeric(wkKingaku2) Then gTOTAL += CDec(wkKingaku2)
                    If IsNumeric(wkKingaku) Then uTOTOL += CDec(wkKingaku)
                    If IsNumeric(wkUrineK) Then total += CDec(wkUrineK)
                End If
            Next

            ' Totals are shown with thousands separators and two decimals, e.g. 1234.5 becomes
            ' "1,234.50".
            lblMTOTAL.Text = mTOTAL.ToString("#,##0.00")
            lblUTOTAL.Text = uTOTOL.ToString("#,##0.00")
            lblGTOTAL.Text = gTOTAL.ToString("#,##0.00")

            ' The detail grid is bound before the summary loop, which reads its amounts from the
            ' same dtV rows.
            Call PTS.GridBind(dtV, DataGridView1, colname, False, False, colnameO, True, True, True)
            Dim rows() As DataRow

            Dim sBUNRUI As String = ""
            Dim sNAMAE As String = ""
            Dim sKeySTR As String = ""

            ' Builds one summary row per ROOTNO by adding each shown row's amounts to the existing
            ' row's totals.
            For i = 0 To dtV.Rows.Count - 1

                Dim dr As DataRow

                Dim strKINGAKU As String = dtV.Rows(i)("KINGAKU").ToString
                Dim strURINEKNG As String = dtV.Rows(i)("URINEKINGAKU").ToString
                Dim strGENKAKING As String = dtV.Rows(i)("GENKAKINGAKU").ToString

                Dim gOLD As Decimal = 0
                Dim bOLD As Decimal = 0
                Dim uOLD As Decimal = 0

                sBUNRUI = dtV.Rows(i)("ROOTNO").ToString

                ' The "800" rows are excluded here as well, so the summary grid and the total
                ' labels agree.
                If sBUNRUI = "800" Then
                    Continue For
                End If

                sKeySTR = "ROOTNO"

                ' The category name comes from the OYANAME of the first _dtBUNRUI row with this
                ' ROOTNO.
                rows = pubModule._dtBUNRUI.Select(sKeySTR & "='" & sBUNRUI & "'")

                If rows.Length > 0 Then
                    sNAMAE = rows(0)("OYANAME").ToString
                Else
                    ' Codes missing from _dtBUNRUI fall back to fixed labels for the expense
                    ' codes. Any other code is shown as the code itself.
                    Select Case sBUNRUI
                        Case "8000"
                            sNAMAE = "労務費"
                        Case "9000"
                            sNAMAE = "消耗品雑材料"
                        Case "9010"
                            sNAMAE = "交通運搬費"
                        Case "9020"
                            sNAMAE = "現場雑費"
                        Case "9030"
                            sNAMAE = "一般管理費"
                        Case "9900"
                            sNAMAE = "共通仮設費"
                        Case "9910"
                            sNAMAE = "現場経費"
                        Case "9920"
                            sNAMAE = "一般管理費(全体)"
                        Case "9930"
                            sNAMAE = "諸経費"
                        Case Else
                            sNAMAE = sBUNRUI
                    End Select
                End If

                ' An existing summary row is reused and its current totals read back, so each
                ' later row adds to them instead of replacing them.
                rows = dtO.Select("BUNRUICD='" & sBUNRUI & "'")

                If rows.Length > 0 Then
                    dr = rows(0)

                    ' The stored totals are converted back to Decimal implicitly under Option
                    ' Strict Off.
                    gOLD = rows(0)("KINGAKU").ToString
                    bOLD = rows(0)("GENKAKINGAKU").ToString
                    uOLD = rows(0)("URINEKINGAKU").ToString
                Else
                    dr = dtO.NewRow
                End If

                dr("BUNRUICD") = sBUNRUI
                dr("NAMAE") = sNAMAE

                If IsNumeric(strKINGAKU) Then
                    dr("KINGAKU") = PTS.CKanmaDEC(gOLD + CDec(strKINGAKU), , 2)
                Else
                    dr("KINGAKU") = PTS.CKanmaDEC(gOLD, , 2)
                End If

                If IsNumeric(strURINEKNG) Then
                    dr("URINEKINGAKU") = PTS.CKanmaDEC(uOLD + CDec(strURINEKNG), , 2)
                Else
                    dr("URINEKINGAKU") = PTS.CKanmaDEC(uOLD, , 2)
                End If

                If IsNumeric(strGENKAKING) Then
                    dr("GENKAKINGAKU") = PTS.CKanmaDEC(bOLD + CDec(strGENKAKING), , 2)
                Else
                    dr("GENKAKINGAKU") = PTS.CKanmaDEC(bOLD, , 2)
                End If

                ' A new summary row is added only the first time a ROOTNO appears. Only then is
                ' the parent-category combo considered for a new "code:name" item.
                If rows.Length > 0 Then
                Else
                    dtO.Rows.Add(dr)

                    ' Rows with an empty ZID add no combo item. The "-" entry that clears the
                    ' filter is inserted before the first real item.
                    If isKouji = True And Not dtV.Rows(i)("ZID").ToString = "" Then

                        '大分類コンボにアイテム追加

                        If cmbBUNRUI.Items.Count = 0 Then cmbBUNRUI.Items.Add("-:絞り込み解除")

                        Dim blExists As Boolean = False

                        For index As Integer = 0 To cmbBUNRUI.Items.Count - 1
                            If cmbBUNRUI.Items(index).ToString = sBUNRUI & ":" & sNAMAE Then
                                blExists = True
                                Exit For
                            End If
                        Next

                        If blExists = False Then
                            cmbBUNRUI.Items.Add(sBUNRUI & ":" & sNAMAE)
                        End If

                    End If

                End If

                ' The same lookup and combo step is repeated for the row's own BUNRUICD, using the
                ' NAMAE column of _dtBUNRUI.
                If isKouji Then

                    sBUNRUI = dtV.Rows(i)("BUNRUICD").ToString

                    sKeySTR = "BUNRUICD"

                    rows = pubModule._dtBUNRUI.Select(sKeySTR & "='" & sBUNRUI & "'")

                    If rows.Length > 0 Then
                        sNAMAE = rows(0)("NAMAE").ToString
                    Else
                        Select Case sBUNRUI
                            Case "8000"
                                sNAMAE = "労務費"
                            Case "9000"
                                sNAMAE = "消耗品雑材料"
                            Case "9010"
                                sNAMAE = "交通運搬費"
                            Case "9020"
                                sNAMAE = "現場雑費"
                            Case "9030"
                                sNAMAE = "一般管理費"
                            Case "9900"
                                sNAMAE = "共通仮設費"
                            Case "9910"
                                sNAMAE = "現場経費"
                            Case "9920"
                                sNAMAE = "一般管理費(全体)"
                            Case "9930"
                                sNAMAE = "諸経費"
                            Case Else
                                sNAMAE = sBUNRUI
                        End Select
                    End If

                    '小分類テーブルにデータが無ければ追加
                    rows = dtView.Select("BUNRUICD='" & sBUNRUI & "'")

                    ' The local dtView remembers BUNRUICD codes already handled in this bind, so
                    ' each code is processed once per call.
                    If rows.Length > 0 Then
                    Else

                        If Not dtV.Rows(i)("ZID").ToString = "" Then

                            '小分類コンボにアイテム追加

                            If cmbSBUNRUI.Items.Count = 0 Then cmbSBUNRUI.Items.Add("-:絞り込み解除")

                            Dim blExists As Boolean = False

                            For index As Integer = 0 To cmbSBUNRUI.Items.Count - 1
                                If cmbSBUNRUI.Items(index).ToString = sBUNRUI & ":" & sNAMAE Then
                                    blExists = True
                                    Exit For
                                End If
                            Next

                            If blExists = False Then
                                cmbSBUNRUI.Items.Add(sBUNRUI & ":" & sNAMAE)
                            End If

                        End If


                        ' The code is recorded even when the row's empty ZID kept it out of the
                        ' combo.
                        dr = dtView.NewRow

                        dr("BUNRUICD") = sBUNRUI

                        dtView.Rows.Add(dr)

                    End If

                End If

            Next

            ' The summary grid is bound last, from the totals collected above.
            Call PTS.GridBind(dtO, dgBUNRUI, rowtxt, False, False, rowtxtO, False, False, True)

        Catch ex As Exception
            PTS.ShowMsg(5, ex.Message, "見積りデータ取得エラー")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Switches to another job picked in frmSelectKenmei. It reloads the detail rows and the view
    ''' for the new ids, rebinds the detail grid, then reloads the work items with MODE 'S' and
    ''' refills the work-item combo.
    ''' </summary>
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click

        Dim frm As frmSelectKenmei = New frmSelectKenmei

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtKenmeiID.Text = frm.KENMEIID
            txtKENMEIEDA.Text = frm.KENMEIEDA
            txtKENMEI.Text = frm.KENMEINAME

            _KENMEIID = frm.KENMEIID
            _KENMEIEDA = frm.KENMEIEDA

            '選択した件名の見積明細を読み直す（前の件名の明細を新しい件名へ登録しない）
            _dtMAIN = pubModule.BindMitumori(_KENMEIID, _KENMEIEDA)
            ' The view is built from a fresh BindKK result passed straight into retViewDT.
            ' _dtKOUJIKOUMOKU itself is replaced by the query below.
            _dtView = pubModule.retViewDT(_dtMAIN, pubModule.BindKK(_dtMAIN, _KENMEIID, _KENMEIEDA))
            Call BindDataMITU(_dtView.Select("", "KID,VIEWNO"))

            Dim strSQL As String = ""
            Dim strMsg As String = ""

            ' Work items of the job are read with MODE 'S' and sorted by IID.
            strSQL = "SELECT KOUJIK WHERE KENMEIID='" & _KENMEIID & "'" & " AND EDA='" & _KENMEIEDA & "' AND MODE='S' ORDER BY IID"
            _dtKOUJIKOUMOKU = pubModule.QueryDTData(strSQL, strMsg)

            Dim drTMP() As DataRow

            cmbKOJIKOUMOKU.Items.Clear()

            ' A child item is listed as "IID:parent name ／ own name" only when its OYAID matches
            ' an IID in the same table; an unmatched child is left out. Top-level items are listed
            ' as "IID:name".
            For cnt As Integer = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
                If Not _dtKOUJIKOUMOKU.Rows(cnt)("OYAID").ToString = "" Then
                    drTMP = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(cnt)("OYAID").ToString & "'")

                    If drTMP.Length > 0 Then
                        cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(cnt)("IID").ToString & ":" & drTMP(0)("NAMAE").ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(cnt)("NAMAE").ToString)
                    End If
                Else
                    cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(cnt)("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(cnt)("NAMAE").ToString)
                End If
            Next

            ' This list has no "-" entry, so choosing index 0 fires KoujiFilterON and filters the
            ' grid to the first work item.
            If cmbKOJIKOUMOKU.Items.Count > 0 Then
                cmbKOJIKOUMOKU.SelectedIndex = 0
            End If

        End If

    End Sub

    ''工事項目選択
    Private Sub KoujiFilterON()

        ' Rebinds the grid for the selected work item. The text before the colon of the selected
        ' item is the KID, and "-" means every row. The category combos are cleared first because
        ' BindDataMITU refills them from the rows it binds.
        Dim sKID As String = ""
        Dim rows() As DataRow

        ' With no combo items sKID stays empty. The KID='' filter then binds only rows with an
        ' empty KID.
        If cmbKOJIKOUMOKU.Items.Count > 0 Then
            If cmbKOJIKOUMOKU.SelectedIndex < 0 Then
                PTS.ShowMsg(5, "工事項目を選択してください。", "データ取得エラー")
                Exit Sub
            End If
            sKID = cmbKOJIKOUMOKU.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        ' The category combos are emptied, which also ends any category filter.
        cmbBUNRUI.Items.Clear()

        cmbSBUNRUI.Items.Clear()


        Dim sSBunrui As String = ""
        Dim sBunrui As String = ""

        ' "-" selects every view row. Any other value filters on KID, and only when _dtView has
        ' rows.
        If Not sKID = "-" Then
            If _dtView.Rows.Count > 0 Then
                rows = _dtView.Select("KID='" & sKID & "'", "KID,VIEWNO")
                Call BindDataMITU(rows)
            End If
        Else
            rows = _dtView.Select("", "KID,VIEWNO")
            Call BindDataMITU(rows)
        End If

    End Sub

    ''' <summary>
    ''' Filters the grid by category. isBig True filters on ROOTNO from cmbBUNRUI, False on BUNRUICD
    ''' from cmbSBUNRUI. This filter replaces the work-item filter rather than narrowing it.
    ''' </summary>
    Private Sub BunruiFilterON(ByVal isBig As Boolean)

        Dim sSBunrui As String = "-"

        Dim rows() As DataRow
        Dim sBunrui As String = "-"
        Dim sWhere As String = ""


        ' sWhere is "-" when the combo has items and its "-" entry is selected, or when the combo
        ' is empty.
        If isBig Then

            If cmbBUNRUI.Items.Count > 0 Then
                If cmbBUNRUI.SelectedIndex < 0 Then
                    PTS.ShowMsg(5, "大分類項目を選択してください。", "データ取得エラー")
                    Exit Sub
                End If
                sBunrui = cmbBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
            End If

            'KID RESET
            If sBunrui = "-" Then
                sWhere = "-"
            Else
                sWhere = "ROOTNO='" & sBunrui & "'"
            End If

        Else

            If cmbSBUNRUI.Items.Count > 0 Then
                If cmbSBUNRUI.SelectedIndex < 0 Then
                    PTS.ShowMsg(5, "小分類項目を選択してください。", "データ取得エラー")
                    Exit Sub
                End If
                sSBunrui = cmbSBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
            End If

            'KID RESET
            If sSBunrui = "-" Then
                sWhere = "-"
            Else
                sWhere = "BUNRUICD='" & sSBunrui & "'"
            End If

        End If

        ' A real filter rebinds directly. BindDataMITU adds only codes not already listed, so the
        ' combo keeps its items and selection.
        If Not sWhere = "-" Then

            rows = _dtView.Select(sWhere, "KID,VIEWNO")

            Call BindDataMITU(rows)

        Else

            ' Clearing the category filter rebinds by the current work item, which also empties
            ' both category combos.
            KoujiFilterON()

        End If


    End Sub

    ''' <summary>
    ''' Adds or updates expense rows. The construction period in months is worked out from the job
    ''' master and passed with the current rows and the sale total to frmADD_Keihi. Each returned
    ''' line then becomes in-memory rows marked CHG = "1" for CallExec to save.
    ''' </summary>
    Private Sub btnBUNRUIADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBUNRUIADD.Click

        '登録処理

        Dim cntNO As Integer = 0
        Dim frm As New frmADD_Keihi

        frm.dtMain = _dtMAIN

        frm.KOUJIHI = lblUTOTAL.Text

        Dim dtTmp As New DataTable

        Dim rows() As DataRow

        Dim strSQL As String = ""
        Dim strMsg As String = ""

        Dim sBunrui As String
        Dim sChecked As String


        Dim sNAMAE As String
        Dim dRITSU As Decimal

        Dim sDelmark As String
        Dim cnt As Integer
        ' Three months is the default when the start date is missing or unusable.
        Dim KOUKI As Integer = 3


        Dim dtKENMEIM As New DataTable
        Dim sKENMEI As String = ""
        Dim sKENMEIMSG As String = ""

        ' The job master row is matched by IID and EDA, which are the same job id and branch as
        ' the estimate table.
        sKENMEI = "SELECT KENMEIM WHERE IID='" & _KENMEIID & "' AND EDA='" & _KENMEIEDA & "'"

        dtKENMEIM = pubModule.QueryDTData(sKENMEI, sKENMEIMSG)

        If dtKENMEIM.Rows.Count > 0 Then
            Dim sKOUKIS As String = dtKENMEIM.Rows(0)("KOUKIS").ToString
            Dim sKOUKIE As String = dtKENMEIM.Rows(0)("KOUKIE").ToString

            ' A start value counts only when it is longer than five characters, starts with "20"
            ' and parses as a date once 年, 月 and 日 become slashes. A time of 12:00:00 is appended
            ' before conversion.
            If Not sKOUKIS = "" AndAlso sKOUKIS.Length > 5 _
                AndAlso sKOUKIS.Substring(0, 2) = "20" _
                AndAlso IsDate(sKOUKIS.Replace("年", "/").Replace("月", "/").Replace("日", "/")) Then

                Dim dateS As Date = CDate(sKOUKIS.Replace("年", "/").Replace("月", "/").Replace("日", "/") & " 12:00:00")
                Dim dateE As Date

                If Not sKOUKIE = "" AndAlso sKOUKIE.Length > 5 _
                AndAlso sKOUKIE.Substring(0, 2) = "20" _
                AndAlso IsDate(sKOUKIE.Replace("年", "/").Replace("月", "/").Replace("日", "/")) Then

                    dateE = CDate(sKOUKIE.Replace("年", "/").Replace("月", "/").Replace("日", "/") & " 12:00:00")
                End If

                ' Months are days divided by 30 and rounded by CInt, which rounds halves to even:
                ' 75 days give 2.5 and then 2, while 105 days give 3.5 and then 4.
                Dim ts As TimeSpan = dateE.Subtract(dateS)
                KOUKI = CInt(ts.TotalDays / 30)

                ' A zero or negative span is raised to one month.
                If KOUKI <= 0 Then KOUKI = 1

            End If
        End If


        ' The period is handed to the dialog before it is shown, and its result table is read
        ' after ShowDialog returns.
        frm.KOUKI = KOUKI

        frm.ShowDialog()

        Dim dtResult As New DataTable

        dtResult = frm.retDT

        frm.Dispose()

        ' Rows added here get negative AUTONO values counting up from -9000. They never match a
        ' server row, so CallExec inserts them, and btnCHECK_Click finds them by KID, BUNRUICD and
        ' ZID instead.
        cntNO = -9000

        ' Each result line carries a code, a check flag, a name and a rate. An unchecked line sets
        ' DELMARK "1", so unchecking removes the expense at the next save.
        For cnt = 0 To dtResult.Rows.Count - 1

            sBunrui = dtResult.Rows(cnt)("BUNRUICD").ToString
            sChecked = dtResult.Rows(cnt)("CHK").ToString
            sNAMAE = dtResult.Rows(cnt)("NAMAE").ToString
            dRITSU = dtResult.Rows(cnt)("RITSU").ToString

            sDelmark = ""

            '削除・登録処理
            If sChecked = "1" Then
                sDelmark = ""
            Else
                sDelmark = "1"
            End If


            ' Codes starting with "90" are expenses per work item. Codes starting with "99" are
            ' job-wide items handled in the ElseIf branch. A code shorter than two characters
            ' makes Substring throw.
            If sBunrui.Substring(0, 2) = "90" Then

                'a.登録済かどうかチェック
                strSQL = "BUNRUICD='" & sBunrui & "'"

                rows = _dtMAIN.Select(strSQL)

                ' Existing rows of the code have TANKA and KINGAKU reset to "0" and both rates set
                ' to the returned rate, ready for btnReCal_Click to recompute them.
                If rows.Length > 0 Then

                    For rCnt As Integer = 0 To rows.Length - 1

                        rows(rCnt)("SHAIN") = _TANTOCD
                        rows(rCnt)("TANKA") = "0"

                        rows(rCnt)("KINGAKU") = "0"

                        rows(rCnt)("URINER") = dRITSU
                        rows(rCnt)("GENKAR") = dRITSU

                        rows(rCnt)("DELMARK") = sDelmark

                        rows(rCnt)("CHG") = "1" '変更マーク...
                    Next

                Else

                    'ない場合は追加

                    For kCnt As Integer = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

                        Dim sIID As String = _dtKOUJIKOUMOKU.Rows(kCnt)("IID").ToString

                        ' IIDs are compared with "9000" as text, character by character. Work
                        ' items already holding a live detail row get one new row for this code.
                        If sIID < "9000" Then

                            ' Work items without any live detail row are skipped, so an empty work
                            ' item gets no expense row.
                            Dim blEmpty As Boolean = (_dtMAIN.Select("KID='" & sIID & "' AND (DELMARK IS NULL OR DELMARK='')").Length = 0)

                            If blEmpty = True Then Continue For

                            Dim dr2 As DataRow = _dtMAIN.NewRow()

                            Dim dr As DataRow = _dtMAIN.NewRow()

                            dr("KID") = sIID
                            dr("ZID") = sBunrui

                            dr("NAMAE") = sNAMAE
                            dr("SURYO") = "1"
                            dr("TANI") = "式"
                            dr("TANKA") = "0"

                            dr("KINGAKU") = "0"
                            dr("SHAIN") = _TANTOCD

                            dr("URINER") = dRITSU
                            dr("GENKAR") = dRITSU
                            dr("SURYOR") = "1.0"
                            dr("BUNRUICD") = sBunrui

                            dr("ROOTNO") = sBunrui

                            dr("AUTONO") = cntNO
                            cntNO += 1

                            ' VIEWNO is "9" followed by the code, so these rows sort after
                            ' ordinary rows within their KID.
                            dr("VIEWNO") = "9" & sBunrui

                            dr("DELMARK") = sDelmark

                            ' ROWNO "99998" is what these added rows carry. The '99999' list row
                            ' is a separate row that CallExec reads.
                            dr("ROWNO") = "99998"

                            dr("CHG") = "1"

                            _dtMAIN.Rows.Add(dr)

                        End If
                    Next
                End If

            ElseIf sBunrui.Substring(0, 2) = "99" Then

                '工事項目

                Dim rowsIID() As DataRow = _dtKOUJIKOUMOKU.Select("IID='" & sBunrui & "'")

                ' The job-wide item is also kept as a work item: an existing one with this IID
                ' gets the new rate in HOJOKINGAKU and the new delete mark, and a missing one is
                ' added with MODE "S".
                If rowsIID.Length > 0 Then
                    rowsIID(0)("HOJOKINGAKU") = dRITSU
                    rowsIID(0)("DELMARK") = sDelmark

                Else

                    Dim dr As DataRow = _dtKOUJIKOUMOKU.NewRow

                    dr("NAMAE") = sNAMAE
                    dr("IID") = sBunrui
                    dr("HOJOKINGAKU") = dRITSU
                    dr("SHAIN") = _TANTOCD
                    dr("MODE") = "S"

                    dr("DELMARK") = sDelmark
                    ' The AUTONO is "100" plus the row count plus one in two digits, e.g. "10005"
                    ' when four rows exist. This prefix is what CallExec looks for before pushing
                    ' the item.
                    dr("AUTONO") = "100" & (_dtKOUJIKOUMOKU.Rows.Count + 1).ToString("00")

                    _dtKOUJIKOUMOKU.Rows.Add(dr)
                End If

                ' After the work-item row, a single detail row with KID and ZID equal to the code
                ' is updated or created.
                strSQL = "BUNRUICD='" & sBunrui & "'"

                rows = _dtMAIN.Select(strSQL)

                If rows.Length > 0 Then

                    For rCnt As Integer = 0 To rows.Length - 1

                        rows(rCnt)("SHAIN") = _TANTOCD
                        rows(rCnt)("TANKA") = "0"
                        rows(rCnt)("KINGAKU") = "0"

                        rows(rCnt)("URINER") = dRITSU
                        rows(rCnt)("GENKAR") = dRITSU

                        rows(rCnt)("CHG") = "1" '変更マーク...
                        rows(rCnt)("DELMARK") = sDelmark
                    Next

                Else

                    Dim dr As DataRow = _dtMAIN.NewRow

                    dr("KID") = sBunrui
                    dr("ZID") = sBunrui
                    dr("NAMAE") = sNAMAE
                    dr("SURYO") = "1"
                    dr("TANI") = "式"
                    dr("TANKA") = "0"

                    dr("KINGAKU") = "0"

                    dr("SHAIN") = _TANTOCD

                    dr("URINER") = dRITSU
                    dr("GENKAR") = dRITSU
                    dr("SURYOR") = "1.0"
                    dr("BUNRUICD") = sBunrui

                    dr("ROOTNO") = sBunrui

                    dr("AUTONO") = cntNO
                    cntNO += 1

                    dr("VIEWNO") = "9" & sBunrui

                    dr("ROWNO") = "99998"
                    dr("Delmark") = sDelmark
                    dr("CHG") = "1"

                    _dtMAIN.Rows.Add(dr)
                End If
            End If

        Next

        Dim rowsView() As DataRow

        ' The view and grids are rebuilt so the added or changed expense rows appear at once,
        ' still unsaved.
        _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU)

        rowsView = _dtView.Select("", "KID,VIEWNO")

        'Inputデータにバインド
        Call BindKoujiKoumoku()
        Call BindDataMITU(rowsView)

    End Sub

    ''売り値・原価更新
    Private Sub btnCHECK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCHECK.Click

        ' Applies the three spinner rates to every checked grid row and then rebinds with the
        ' current filter. The work-item, parent-category and category selections are read first,
        ' as the text before each item's colon.
        Dim sKID As String = ""
        Dim sSBunrui As String = ""
        Dim sBunrui As String = ""

        ' An unselected combo leaves its filter value empty, which counts like "-" when the filter
        ' is rebuilt.
        If cmbKOJIKOUMOKU.SelectedIndex >= 0 Then
            sKID = cmbKOJIKOUMOKU.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        sSBunrui = ""
        If cmbBUNRUI.SelectedIndex >= 0 Then
            sSBunrui = cmbBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        sBunrui = ""
        If cmbSBUNRUI.SelectedIndex >= 0 Then
            sBunrui = cmbSBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        Dim i As Integer

        ' Only rows whose first cell holds "1" are processed.
        For i = 0 To DataGridView1.Rows.Count - 1
            Dim rows() As DataRow

            Dim strKID As String = ""
            Dim strSBUNRUI As String = ""
            Dim strBUNRUI As String = ""

            If Not DataGridView1.Rows(i).Cells(0).Value.ToString = "1" Then
                Continue For
            End If

            ' Rows added in memory have negative AUTONO values, so they are found by KID, BUNRUICD
            ' and ZID. Saved rows are found by AUTONO alone.
            Dim strSystemID As String = DataGridView1.Rows(i).Cells("AUTONO").Value


            'チェック対象
            If CDbl(strSystemID) < 0 Then

                strKID = DataGridView1.Rows(i).Cells("KID").Value
                strBUNRUI = DataGridView1.Rows(i).Cells("BUNRUICD").Value
                strSBUNRUI = DataGridView1.Rows(i).Cells("ZID").Value

                rows = _dtView.Select("KID='" & strKID & "' AND BUNRUICD='" & strBUNRUI & "'" & " AND ZID='" & strSBUNRUI & "'")

            Else
                rows = _dtView.Select("AUTONO=" & strSystemID)
            End If


            If rows.Length > 0 Then

                ' The rates are written to the first matching view row and flagged with CHG = "1".
                rows(0)("URINER") = numURINE.Value
                rows(0)("GENKAR") = numGENKA.Value
                rows(0)("SURYOR") = numSURYO.Value

                rows(0)("CHG") = "1"
            End If

        Next

        ' After the loop i equals the grid row count, so the grid is rebound only when it had
        ' rows.
        If i > 0 Then

            Dim strWhere As String = ""
            Dim rows() As DataRow

            ' Each non-empty selection overwrites strWhere, so the category beats the parent
            ' category, which beats the work item, and only one condition is applied.
            If sKID = "-" Or sKID = "" Then
            Else
                strWhere = "KID='" & sKID & "'"
            End If


            If sSBunrui = "-" Or sSBunrui = "" Then
            Else
                strWhere = "ROOTNO='" & sSBunrui & "'"
            End If


            If sBunrui = "-" Or sBunrui = "" Then
            Else
                strWhere = "BUNRUICD='" & sBunrui & "'"
            End If


            ' An empty strWhere selects every view row.
            rows = _dtView.Select(strWhere, "KID,VIEWNO")

            Call BindDataMITU(rows)

        End If

    End Sub

    ''見積再計算
    Private Sub btnReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReCal.Click

        ' Recalculates the expense rows. Three passes total, per work item, the estimate, cost and
        ' sale amounts of ordinary rows. The totals then set TANKA, GENKA and URINE of each work
        ' item's 9000–9030 rows. The job-wide grand totals set the 9900–9930 rows, and the view
        ' and grids are rebuilt.
        Dim rowsView() As DataRow
        Dim dr() As DataRow
        Dim dt() As DataRow
        Dim dtTOTAL As DataTable

        Dim cnt As Integer
        Dim total As Integer

        Dim sum As Decimal
        Dim sKID As String = ""
        Dim sSumKID As String
        Dim sKey As String
        Dim dds As DataRow

        'ROUND
        Dim MarumeKeta As PTSClass.MARUMEKETA = CType(1, PTSClass.MARUMEKETA)

        ' The rounding mode passed to every price calculation comes from cmbCals. An index outside
        ' 0–2 keeps the value converted from 1.
        Select Case cmbCals.SelectedIndex
            Case 0
                MarumeKeta = PTSClass.MARUMEKETA.MARUMEDEFAULT
            Case 1
                MarumeKeta = PTSClass.MARUMEKETA.MARUME10
            Case 2
                MarumeKeta = PTSClass.MARUMEKETA.MARUME100
        End Select

        ' One row per work-item KID, holding three running totals as strings.
        dtTOTAL = New DataTable
        dtTOTAL.Columns.Add("KID")
        dtTOTAL.Columns.Add("TOTALKINGAKU")
        dtTOTAL.Columns.Add("TOTALURINE")
        dtTOTAL.Columns.Add("TOTALGENKA")

        ' Pass 0 uses the default view, pass 1 the GENKA view and pass 2 the URINE view. Each pass
        ' adds into its own column of the same dtTOTAL row.
        For total = 0 To 2

            sKey = ""

            Select Case total
                Case 0
                    _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU)
                    sKey = "TOTALKINGAKU"

                Case 1
                    _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU, pubModule.HOJOMODE.GENKA)
                    sKey = "TOTALGENKA"
                Case 2
                    _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU, pubModule.HOJOMODE.URINE)
                    sKey = "TOTALURINE"
            End Select

            For cnt = 0 To _dtView.Rows.Count - 1

                sum = 0

                ' A row adds nothing when its VIEWTANKA is not numeric.
                If IsNumeric(_dtView.Rows(cnt)("VIEWTANKA").ToString) Then
                    sum = PTS.CKanmaDEC(_dtView.Rows(cnt)("VIEWTANKA").ToString, _dtView.Rows(cnt)("SURYO").ToString)
                End If

                Dim sNAMAE As String = _dtView.Rows(cnt)("NAMAE").ToString

                ' The view's KID may carry a ":name" suffix, so only the part before the colon is
                ' used as the key.
                sKID = _dtView.Rows(cnt)("KID").ToString.Split(":").GetValue(0)
                Dim sZID As String = _dtView.Rows(cnt)("ZID").ToString

                ' Work items from "9000" up (compared as text) and rows whose ZID starts with "90"
                ' or "99" are excluded, so expense rows do not feed their own base.
                If sKID < "9000" And Not sZID.Substring(0, 2) = "90" And Not sZID.Substring(0, 2) = "99" Then
                    sSumKID = ""
                    sSumKID = "KID='" & sKID & "'"
                    dr = dtTOTAL.Select(sSumKID)

                    ' The first row of a KID creates its totals row with zeros in the other two
                    ' columns. Later rows add to the column of the current pass.
                    If dr.Length > 0 Then
                        dr(0)(sKey) = CDec(dr(0)(sKey).ToString) + sum

                    Else
                        dds = dtTOTAL.NewRow
                        dds("KID") = sKID
                        dds("TOTALKINGAKU") = "0"
                        dds("TOTALGENKA") = "0"
                        dds("TOTALURINE") = "0"

                        dds(sKey) = sum

                        dtTOTAL.Rows.Add(dds)
                    End If
                End If
            Next
        Next


        Dim rowsKOU() As DataRow
        Dim ittFLAG As Boolean


        Dim totalURINE As Decimal = 0
        Dim totalGENKA As Decimal = 0
        Dim totalKINGAKU As Decimal = 0

        ' Only live work items are recalculated and summed into the job totals.
        dt = _dtKOUJIKOUMOKU.Select("(DELMARK IS NULL OR DELMARK='')")

        For i As Integer = 0 To dt.Length - 1

            Dim Sagyokoumoku As String = dt(i)("IID").ToString

            ' Under Option Strict Off the IID is converted to a number here, unlike the text
            ' comparison used for KID above.
            If Sagyokoumoku < 9000 Then

                Dim rowsCalc() As DataRow

                Dim strURINE As Decimal = 0
                Dim strGENKA As Decimal = 0
                Dim strKINGAKU As Decimal = 0


                ' A work item with no ordinary rows has no totals row. It keeps zero totals, and
                ' its expense rows are left unchanged.
                rowsCalc = dtTOTAL.Select("KID='" & Sagyokoumoku & "'")

                If rowsCalc.Length > 0 Then

                    ittFLAG = IsNumeric(rowsCalc(0)("TOTALURINE").ToString)
                    If ittFLAG Then strURINE = rowsCalc(0)("TOTALURINE").ToString
                    ittFLAG = IsNumeric(rowsCalc(0)("TOTALGENKA").ToString)
                    If ittFLAG Then strGENKA = rowsCalc(0)("TOTALGENKA").ToString
                    ittFLAG = IsNumeric(rowsCalc(0)("TOTALKINGAKU").ToString)
                    If ittFLAG Then strKINGAKU = rowsCalc(0)("TOTALKINGAKU").ToString

                    ' ZIDs 9000, 9010, 9020 and 9030 are visited in turn, and the first live
                    ' detail row of each for this work item is updated.
                    For xi As Integer = 9000 To 9030 Step 10
                        rowsKOU = _dtMAIN.Select("KID='" & Sagyokoumoku & "' AND ZID='" & xi & "' AND (DELMARK IS NULL OR DELMARK='')")

                        ittFLAG = rowsKOU.Length > 0

                        If ittFLAG Then

                            ' TANKA and GENKA are both computed with GENKAR, from the estimate
                            ' total and the cost total. URINE uses URINER on the sale total.
                            rowsKOU(0)("TANKA") = PTS.CKanmaDEC(strKINGAKU, rowsKOU(0)("GENKAR").ToString, MarumeKeta)
                            rowsKOU(0)("GENKA") = PTS.CKanmaDEC(strGENKA, rowsKOU(0)("GENKAR").ToString, MarumeKeta)
                            rowsKOU(0)("URINE") = PTS.CKanmaDEC(strURINE, rowsKOU(0)("URINER").ToString, MarumeKeta)

                            ' KINGAKU is set equal to the new TANKA, and the row is flagged for
                            ' saving.
                            rowsKOU(0)("KINGAKU") = rowsKOU(0)("TANKA").ToString

                            rowsKOU(0)("CHG") = "1"
                        End If

                    Next
                End If

                ' The work item's totals are added to the job totals that the 9900–9930 rows are
                ' computed from.
                totalKINGAKU = totalKINGAKU + strKINGAKU
                totalGENKA = totalGENKA + strGENKA
                totalURINE = totalURINE + strURINE

            End If


        Next

        ' The job-wide rows are processed in order. Each updated row's amounts are added to the
        ' grand totals, so each later row is computed on a base that includes the earlier ones.
        For xi As Integer = 9900 To 9930 Step 10
            rowsKOU = _dtMAIN.Select("ZID='" & xi & "' AND (DELMARK IS NULL OR DELMARK='')")

            ittFLAG = rowsKOU.Length > 0

            If ittFLAG Then
                rowsKOU(0)("TANKA") = PTS.CKanmaDEC(totalKINGAKU, rowsKOU(0)("GENKAR").ToString, MarumeKeta)
                rowsKOU(0)("GENKA") = PTS.CKanmaDEC(totalGENKA, rowsKOU(0)("GENKAR").ToString, MarumeKeta)
                rowsKOU(0)("URINE") = PTS.CKanmaDEC(totalURINE, rowsKOU(0)("URINER").ToString, MarumeKeta)

                rowsKOU(0)("KINGAKU") = rowsKOU(0)("TANKA")
                totalKINGAKU = (totalKINGAKU + CDec(rowsKOU(0)("TANKA")))
                totalGENKA = (totalGENKA + CDec(rowsKOU(0)("GENKA")))
                totalURINE = (totalURINE + CDec(rowsKOU(0)("URINE")))

                rowsKOU(0)("CHG") = "1"

            End If
        Next

        ' The view is rebuilt in default mode so the grid shows estimate values again after the
        ' GENKA and URINE passes.
        _dtView = pubModule.retViewDT(_dtMAIN, _dtKOUJIKOUMOKU)

        rowsView = _dtView.Select("", "KID,VIEWNO")

        'Inputデータにバインド
        Call BindKoujiKoumoku()
        Call BindDataMITU(rowsView)

        PTS.ShowMsg(6, "計算処理が終了しました。", "再計算処理")

    End Sub

    ''工事項目コンボ バインド
    Private Sub BindKoujiKoumoku()
        ' Refills the work-item combo from _dtKOUJIKOUMOKU. A "-:すべて選択" entry comes first, deleted
        ' items are skipped, and children are shown with their parent's name.
        Dim drT() As DataRow
        cmbKOJIKOUMOKU.Items.Clear()

        cmbKOJIKOUMOKU.Items.Add("-:すべて選択")

        For cnt As Integer = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

            ' Items marked deleted are left out, so their KID is not turned into a label in
            ' BindDataMITU.
            If _dtKOUJIKOUMOKU.Rows(cnt)("DELMARK").ToString = "1" Then
                Continue For
            End If

            ' A child whose OYAID matches no IID in the table is not listed.
            If Not _dtKOUJIKOUMOKU.Rows(cnt)("OYAID").ToString = "" Then
                drT = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(cnt)("OYAID").ToString & "'")

                If drT.Length > 0 Then
                    cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(cnt)("IID").ToString & ":" & drT(0)("NAMAE").ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(cnt)("NAMAE").ToString)
                End If
            Else
                cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(cnt)("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(cnt)("NAMAE").ToString)

            End If
        Next

        ' The combo always holds at least the "-" entry here. Selecting it fires
        ' SelectedIndexChanged, which binds every view row.
        If cmbKOJIKOUMOKU.Items.Count > 0 Then
            cmbKOJIKOUMOKU.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Every selection change, including ones set by code, rebinds through KoujiFilterON.
    ''' </summary>
    Private Sub cmbKOJIKOUMOKU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKOJIKOUMOKU.SelectedIndexChanged
        Call KoujiFilterON()
    End Sub


    ''' <summary>
    ''' Parent-category selection filters on ROOTNO.
    ''' </summary>
    Private Sub cmbBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBUNRUI.SelectedIndexChanged
        Call BunruiFilterON(True)
    End Sub

    ''' <summary>
    ''' Toggles the CHK cell of each row whose first cell is selected. DBNull or False becomes True,
    ''' and True becomes False.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(i).Cells(0).Selected Then
                If Not IsDBNull(DataGridView1.Rows(i).Cells("CHK").Value) AndAlso DataGridView1.Rows(i).Cells("CHK").Value Then
                    DataGridView1.Rows(i).Cells("CHK").Value = False
                Else
                    DataGridView1.Rows(i).Cells("CHK").Value = True
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Category selection filters on BUNRUICD.
    ''' </summary>
    Private Sub cmbSBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSBUNRUI.SelectedIndexChanged
        Call BunruiFilterON(False)

    End Sub

    Private Sub btnJUCHUADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim tsF As Form = New FrmTsakiM
        Call ShowNewForm(Me.ParentForm, tsF)


    End Sub

    ''' <summary>
    ''' BindDataMITU reads CheckBox1 to decide whether rows with a HOJOMODE other than "M" are
    ''' shown, so a change rebinds with the current work-item filter.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Call KoujiFilterON()
    End Sub

    ''' <summary>
    ''' Copies a grid edit into the matching _dtMAIN row and flags it for saving. The row is found
    ''' by the KID part of the "KID:name" label together with AUTONO.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        If _isValueChg Then

            Dim colName As String = ""
            Dim sAutoNO As String = ""
            Dim sKID As String = ""

            Dim dr() As DataRow

            colName = DataGridView1.Columns(e.ColumnIndex).Name

            ' Edits to ROWNO or AUTONO are refused with a message. The grid keeps the typed value,
            ' but _dtMAIN is not changed.
            If colName = "ROWNO" Or colName = "AUTONO" Then
                PTS.ShowMsg(5, "掛率以外は編集できません。", "編集エラー")
                Exit Sub
            End If

            ' CHK belongs to the grid only and does not mark the row changed.
            If colName = "CHK" Then
                Exit Sub
            End If

            sKID = DataGridView1.Rows(e.RowIndex).Cells("KID").Value.ToString.Split(":").GetValue(0)

            sAutoNO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

            ' The first row matching both KID and AUTONO receives the value under the same column
            ' name, and its CHG is set to "1" so CallExec considers it.
            dr = _dtMAIN.Select("KID='" & sKID & "' AND AUTONO=" & sAutoNO)

            dr(0).BeginEdit()

            dr(0).Item(colName) = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            dr(0)("CHG") = "1"

            dr(0).EndEdit()

        End If

        ' The guard is lowered while the CHG cell is written. The change event raised by that
        ' write then skips the copy step, and the guard is raised again afterwards.
        _isValueChg = False

        DataGridView1.Rows(e.RowIndex).Cells("CHG").Value = "1"
        _isValueChg = True
    End Sub
End Class
