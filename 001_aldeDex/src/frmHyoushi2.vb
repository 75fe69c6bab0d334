Imports PTSClass2005
''' <summary>
''' Holds the HYOUSHI records of the KENMEIID/EDA pair in txtID/txtEDA. It lists them in
''' DataGridView1. The SEL button loads one into the entry controls, and the DEL button flags and
''' deletes one. CallExec saves the controls as a HYOUSHIM row plus a HYOUSHI main-data record. The
''' preview passes a one-row print table, together with the cached detail tables, to frmPrtDialog.
''' </summary>
Public Class frmHyoushi2
    Private _ColName As String()
    ''' <summary>
    ''' Copied from _SagyoKenmeiID in InitOriginal and shown in txtID, which every query on this
    ''' form reads as the key.
    ''' </summary>
    Private _KENMEIID As String = ""
    ''' <summary>
    ''' Reloaded by GetMainDT on each BindData. It must be filled before _dtShosai, _dtKoujiKoumoku
    ''' and _dtHyoushi, because it is passed to the calls that build them.
    ''' </summary>
    Private _MainDT As New DataTable
    ''' <summary>
    ''' Detail rows from GetMainData in MITUMORI mode. CalTotalKK works from them, and the preview
    ''' and frmEXCEL receive the same table.
    ''' </summary>
    Private _dtShosai As New DataTable
    ''' <summary>
    ''' Raw HYOUSHI rows for this KENMEIID/EDA. The SEL and DEL handlers look rows up here by
    ''' AUTONO, while the grid shows a formatted copy built in BindData.
    ''' </summary>
    Private _dtHyoushi As New DataTable
    ''' <summary>
    ''' Rebuilt in two ways. BindData uses URINE with ROUND/ROUND, and CalTotalKK uses MOTONE with
    ''' the rounding chosen on screen. The preview prints whichever of the two ran last.
    ''' </summary>
    Private _dtKoujiKoumoku As New DataTable

    '表示内訳データ
    '表示内訳アイテムID
    Dim _ShukeiView As SHUKEIVIEW
    '-----------------
    '印刷用ファイル変数
    Dim AppPath As String = System.Windows.Forms.Application.StartupPath
    Dim File_KAGAMI As String = AppPath & "\KAGAMI.txt"
    Dim File_HYOUSHI As String = AppPath & "\HYOUSHI.txt"
    Dim File_KOUMOKU As String = System.Windows.Forms.Application.StartupPath & "\KOUMOKU.txt"
    Dim File_M_K As String = System.Windows.Forms.Application.StartupPath & "\MITSUK.txt"
    Dim File_M_T As String = System.Windows.Forms.Application.StartupPath & "\MITSUT.txt"

    Dim _KID As Integer
    Dim _KGID_Back As String
    Dim _KGID As String
    Dim _KoumokuName As String = ""
    Dim _IsShukei As Boolean
    Dim _IsKEnd As Boolean
    Dim _IsHEnd As Boolean
    Dim _intK As Integer
    Dim _intH As Integer
    Dim _TotalTanka As Decimal
    Dim _HTotalTanka As Decimal
    Dim _ViewDT As New DataTable
    Dim _ViewDR As DataRow()
    Dim _HViewDT As New DataTable
    Dim _HViewDR As DataRow()
    Dim _MaxRowCnt As Integer = 24
    Dim _init_End As Boolean = False
    Dim rowCnt As Integer = 0
    Dim ItemCnt As Integer = 0
    Dim MaxItemCnt As Integer = 0
    Dim isStart As Boolean = False
    Dim KN1 As Integer = 0
    Dim KN2 As Integer = 0
    Dim _prtMode As PrtMode
    Dim TotalTanka As Integer = 0

    Friend Enum PrtMode
        DATA = 0
        FOOTER = 1
        SPACE = 2
        HEADER = 3
        FINISH = 4
        START = 5
    End Enum

    Private Enum SHUKEIVIEW
        NotView = 0
        ShosaiAdd = 1
        ShosaiEndAdd = 2
        ShukeiView = 3
        KoujiLastAdd = 4
    End Enum
    ''' <summary>
    ''' Runs before InitOriginal in frm_Load, so the blank values set by clsCtrl are then replaced
    ''' by the data loaded for the current KENMEIID.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        Call pubNew(Me, Nothing)
        '------------------------
        clsCtrl()
    End Sub
    ''' <summary>
    ''' The wait dialog stays up only while the two initialisation passes run. The printer parameter
    ''' is read afterwards, and _init_End is raised last.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim WAIT As New Waitdialog
        WAIT.Show()
        WAIT.Refresh()
        Call Init()
        Call InitOriginal()
        WAIT.Close()


        ' GetPARAM returns the stored printer name for the PRINTER/KOUMOKU key, or "" when none
        ' was saved.
        PrinterName_KOUMOKU = PTS.GetPARAM("PRINTER", "KOUMOKU", "")
        _init_End = True
    End Sub


    ''' <summary>
    ''' Rebuilds the grid and reloads _MainDT, _dtShosai, _dtKoujiKoumoku and _dtHyoushi from
    ''' storage. It also proposes the next HYOUSHINO in txtHNO. The delete and save paths call it
    ''' again afterwards to refresh the screen.
    ''' </summary>
    Private Sub BindData()
        Dim Viewer As ColData()
        Dim col As Integer = 0
        ' The array starts with 100 slots and is cut back after the last setProperty. With the
        ' eight columns below, col ends at 8 and Viewer keeps indices 0 to 7.
        ReDim Viewer(99)
        Viewer(col).setProperty("HYOUSHINO", "表紙No", 70, ColData.TYPES.str, True, True, True)
        col += 1
        Viewer(col).setProperty("MDATE", "見積り日", 140, ColData.TYPES.str, True, True, True)
        col += 1
        Viewer(col).setProperty("TSAKICD", "提出先ｺｰﾄﾞ", 50, ColData.TYPES.str, True, True, False)
        col += 1
        Viewer(col).setProperty("TSAKI", "提出先", 140, ColData.TYPES.str, True, True, True)
        col += 1
        Viewer(col).setProperty("KINGAKU", "金額", 90, ColData.TYPES.str, False, True, False)
        col += 1
        Viewer(col).setProperty("NEBIKI", "値引き", 90, ColData.TYPES.str, False, True, False)
        col += 1
        Viewer(col).setProperty("TOTAL", "合計", 90, ColData.TYPES.str, False, True, False)
        col += 1
        ' The grid must keep an AUTONO column, because the button-click handler reads
        ' Cells("AUTONO") to find the record behind a row.
        Viewer(col).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        col += 1
        '-------------------------------------
        ReDim Preserve Viewer(col - 1)

        Try

            '------------------------------
            ' 表示構造作成
            '------------------------------
            Dim dtHyoushi As New DataTable
            Dim ViewColNames As String()
            Dim vColHead As String()
            ' ViewColNames receives each column's GetColText and vColHead its COLNAME, in matching
            ' order for GridBind.
            ReDim ViewColNames(Viewer.Length - 1)
            ReDim vColHead(Viewer.Length - 1)

            For col = 0 To Viewer.Length - 1
                dtHyoushi.Columns.Add(Viewer(col).COLNAME)
                ViewColNames(col) = Viewer(col).GetColText
                vColHead(col) = Viewer(col).COLNAME
            Next
            '------------------------------
            _MainDT = GetMainDT(txtID.Text, txtEDA.Text)
            _dtShosai = GetMainData(AddMode.MITUMORI, txtID.Text, txtEDA.Text, _MainDT)
            ' This URINE/ROUND version replaces any table CalTotalKK built earlier. Rounding
            ' changes on screen therefore last only until the next BindData.
            _dtKoujiKoumoku = BindKK(_dtShosai, txtID.Text, txtEDA.Text, Nothing, _MainDT, HOJOMODE.URINE, PTSClass.MARUMEKETA.ROUND, PTSClass.MARUMEKETA.ROUND)

            '
            Dim strTANTOCD As String = ""
            Dim strTANTONAME As String = ""
            Dim intMaxHNO As Integer = 0

            _dtHyoushi = GetMainData(AddMode.HYOUSHI, txtID.Text, txtEDA.Text, _MainDT)
            Dim intTotal As Integer, intNebiki As Integer
            If strTANTONAME <> "OK" Then PTS.AppendText(strTANTONAME)

            For col = 0 To _dtHyoushi.Rows.Count - 1

                Dim dro As DataRow
                dro = dtHyoushi.NewRow
                dro("MDATE") = _dtHyoushi.Rows(col)("MDATE").ToString
                dro("HYOUSHINO") = _dtHyoushi.Rows(col)("HYOUSHINO").ToString
                dro("TSAKI") = _dtHyoushi.Rows(col)("TSAKI").ToString
                dro("TSAKICD") = _dtHyoushi.Rows(col)("TSAKICD").ToString
                ' A NEBIKI or KINGAKU that is not numeric counts as 0. For example, KINGAKU
                ' "150000" with an empty NEBIKI gives TOTAL 150000, and KINGAKU "150000" with
                ' NEBIKI "5000" gives 145000 before PTS.CKanmaI formats the three texts.
                If IsNumeric(_dtHyoushi.Rows(col)("NEBIKI").ToString) = True Then
                    intNebiki = _dtHyoushi.Rows(col)("NEBIKI").ToString
                Else
                    intNebiki = "0"
                End If
                If IsNumeric(_dtHyoushi.Rows(col)("KINGAKU").ToString) = True Then
                    intTotal = _dtHyoushi.Rows(col)("KINGAKU").ToString
                Else
                    intTotal = "0"
                End If
                dro("TOTAL") = PTS.CKanmaI(CStr(intTotal - intNebiki))
                dro("KINGAKU") = PTS.CKanmaI(CStr(intTotal))
                dro("NEBIKI") = PTS.CKanmaI(CStr(intNebiki))
                dro("AUTONO") = _dtHyoushi.Rows(col)("AUTONO").ToString
                dtHyoushi.Rows.Add(dro)
                ' Only numeric HYOUSHINO values take part in the maximum. Rows with other text are
                ' shown but never affect the proposed number.
                If IsNumeric(dro("HYOUSHINO").ToString) = True Then
                    intMaxHNO = Math.Max(intMaxHNO, CInt(dro("HYOUSHINO").ToString))
                End If

            Next
            ' The next number is the highest existing one plus 1, padded to three digits. If the
            ' highest is 7, txtHNO becomes "008".
            If intMaxHNO > 0 Then
                txtHNO.Text = (intMaxHNO + 1).ToString("000")
            Else
                ' After the loop, col equals the row count. With no rows the For loop sets col to
                ' 0 and exits at once, so txtHNO becomes "000".
                txtHNO.Text = "00" & col
            End If


            'グリッドへの表示

            PTS.GridBind(dtHyoushi, Me.DataGridView1, ViewColNames, True, True, vColHead, True, False, True)

        Catch ex As Exception
            ' Any failure is logged and reported. If it happens before GridBind, the grid keeps
            ' the rows it already showed.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ErrKinou, ex.ToString, "表紙データ取得エラー", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the entry controls to a blank new record. Clearing lblAUTONO makes the next save a
    ''' new entry without the overwrite prompt. Unchecking chkKoumoku disables txtKOUMOKU through
    ''' its CheckedChanged handler. Setting txtKINGAKU and txtNEBIKI fires calTotal, which leaves
    ''' txtTOTAL at "0". cmbTANTO, the image paths and the company checkboxes are left as they were.
    ''' </summary>
    Private Sub clsCtrl()

        lblAUTONO.Text = ""

        txtKOUMOKU.Text = "別紙内訳書通り"
        chkKoumoku.Checked = False

        txtHNO.Text = ""
        txtAITETANTO.Text = ""
        txtHNO.Text = ""
        txtF_Furigana.Text = ""
        DateTimePicker1.Value = Now
        txtBIKOU.Text = ""
        txtMes.Text = ""
        txtKOUKIS.Text = ""
        txtKOUKIE.Text = ""
        txtKIGEN.Text = ""
        ' SelectedIndex -1 fires SelectedIndexChanged, but that handler ignores -1, so txtTSAKI is
        ' cleared explicitly a few lines below.
        cmbTOKUISAKI.SelectedIndex = -1
        txtKINGAKU.Text = "0"
        txtTSAKI.Text = ""
        txtNEBIKI.Text = ""

    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click


        ' Only a Yes answer resets anything. After the reset, BindKenmei selects the KENMEIM
        ' customer again, which also refills txtTSAKI.
        If MessageBox.Show("現在の内容をクリアして、件名情報を初期状態に戻します。よろしいですか？", _
       "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
           System.Windows.Forms.DialogResult.Yes Then
            '「はい」が選択された時
            clsCtrl()
            '表示データバインド
            BindKenmei()
        Else
            '「いいえ」が選択された時
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to button cells in data rows; header clicks give RowIndex -1 and are ignored.
    ''' The column's Name chooses between loading ("SEL") and deleting ("DEL") the row's record.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso _
        e.RowIndex <> -1 Then
            Dim strFuku As String = ""
            Dim strAUTONO As String = ""
            Dim strQUERY As String = ""
            Dim strTITLE As String = ""
            Dim drSEL() As DataRow
            Dim dt As New DataTable

            strAUTONO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value
            '-------------------------------
            '件名選択
            '-------------------------------
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    ' The raw row is looked up in _dtHyoushi by the AUTONO shown in the grid. If
                    ' no row matches, nothing on the form changes.
                    drSEL = _dtHyoushi.Select("AUTONO=" & strAUTONO)
                    If drSEL.Length > 0 Then
                        ' A non-empty lblAUTONO marks the form as editing this record. CallExec
                        ' then asks before overwriting and passes the value to SetMainData.
                        lblAUTONO.Text = strAUTONO
                        txtAITETANTO.Text = drSEL(0)("TSAKITANTO").ToString
                        cmbTOKUISAKI.SelectedIndex = GetComboINdex(cmbTOKUISAKI, drSEL(0)("TSAKICD").ToString)
                        cmbTANTO.SelectedIndex = GetComboINdex(cmbTANTO, drSEL(0)("MTANTO").ToString)
                        txtKOUKIS.Text = drSEL(0)("KOUKIS").ToString
                        txtKOUKIE.Text = drSEL(0)("KOUKIE").ToString
                        txtBIKOU.Text = drSEL(0)("BIKOU1").ToString
                        txtMes.Text = drSEL(0)("BIKOU2").ToString
                        txtNEBIKI.Text = drSEL(0)("NEBIKI").ToString
                        txtKIGEN.Text = drSEL(0)("YUKOKGN").ToString
                        ' MDATE is stored as yyyyMMdd text by CallExec, so it is cut at offsets 0,
                        ' 4 and 6 and rebuilt with the time fixed at 12:00. An empty MDATE falls
                        ' back to the current time.
                        If drSEL(0)("MDATE").ToString <> "" Then
                            Dim strY As String = drSEL(0)("MDATE").ToString.Substring(0, 4)
                            Dim strM As String = drSEL(0)("MDATE").ToString.Substring(4, 2)
                            Dim strD As String = drSEL(0)("MDATE").ToString.Substring(6, 2)
                            DateTimePicker1.Value = CDate(strY & "/" & strM & "/" & strD & " 12:00:00")
                        Else
                            DateTimePicker1.Value = Now

                        End If
                        ' Setting txtKINGAKU and txtNEBIKI fires calTotal through their
                        ' TextChanged handlers. The stored KINGAKU replaces the value CalTotalKK
                        ' computed at load.
                        txtKINGAKU.Text = drSEL(0)("KINGAKU").ToString
                        txtTSAKI.Text = drSEL(0)("TSAKI").ToString
                        txtHNO.Text = drSEL(0)("HYOUSHINO").ToString
                        txtKOUMOKU.Text = drSEL(0)("KOUMOKU").ToString
                        chkKoumoku.Checked = GetChk(drSEL(0)("KOUMOKUUSE").ToString)
                        chkDePlace.Checked = GetChk(drSEL(0)("DECPLACE").ToString)
                        ' Loading CALPAT and DECPLACE into numCal and chkDePlace does not rebuild
                        ' _dtKoujiKoumoku. Only Button2 recomputes it with the new rounding.
                        numCal.Value = CDec(drSEL(0)("CALPAT").ToString)
                        chkShamei.Checked = GetChk(drSEL(0)("CHK1").ToString)
                        chkDAIHYO.Checked = GetChk(drSEL(0)("CHK2").ToString)
                        chkYUBIN.Checked = GetChk(drSEL(0)("CHK3").ToString)
                        chkJUSHO.Checked = GetChk(drSEL(0)("CHK4").ToString)
                        chkTEL.Checked = GetChk(drSEL(0)("CHK5").ToString)
                        chkFAX.Checked = GetChk(drSEL(0)("CHK6").ToString)
                        chkMAIL.Checked = GetChk(drSEL(0)("CHK7").ToString)
                        chkHP.Checked = GetChk(drSEL(0)("CHK8").ToString)
                        chkBIKOU1.Checked = GetChk(drSEL(0)("CHK9").ToString)
                        chkBIKOU2.Checked = GetChk(drSEL(0)("CHK10").ToString)
                        txtImgPath1.Text = drSEL(0)("IMG1").ToString
                        txtImgPath2.Text = drSEL(0)("IMG2").ToString
                        calTotal()

                    End If
                Case "DEL"
                    '削除
                    strTITLE = DataGridView1.Rows(e.RowIndex).Cells(1).Value
                    ' Only a Yes answer deletes anything. The prompt shows the system ID and the
                    ' text of the row's second cell.
                    If PTS.ShowMsg(PTSClass.MsgType.Kakunin, "", "", "システムID：" & strAUTONO, strTITLE) = DialogResult.Yes Then

                        drSEL = _dtHyoushi.Select("AUTONO=" & strAUTONO)
                        If drSEL.Length > 0 Then

                            'デリマをセット
                            strFuku = "UPDATE"
                            strFuku &= " " & "HYOUSHIM"
                            strFuku &= " " & "(DELMARK) VALUES ('1')"
                            strFuku &= " WHERE AUTONO>0 AND HYOUSHINO='" & drSEL(0)("HYOUSHINO").ToString & "'"
                            strFuku &= " AND KENMEIID='" & txtID.Text & "' AND KENMEIEDA='" & txtEDA.Text & "'"
                            strFuku &= " AND (DELMARK IS NULL OR DELMARK='')"
                            dt = QueryDTData(strFuku, strQUERY)

                        End If

                        ' DelMainData removes the main-data record by AUTONO and returns "OK" on
                        ' success. On success the grid and the proposed HYOUSHINO are refreshed.
                        strQUERY = DelMainData(txtID.Text, txtEDA.Text, strAUTONO)
                        If strQUERY = "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.Kanryou, "削除しました。", Application.ProductName, "", "")
                            '表示データバインド
                            BindData()
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.ErrKinou, "エラーが発生しました！ " & strQUERY, Application.ProductName, "", "")
                        End If
                    End If

            End Select
        Else
            '指定なし
            Exit Sub
        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Focus moves to txtID before the form closes.
        txtID.Focus()
        Call Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Call CallExec()
    End Sub

    ''' <summary>
    ''' The order matters. txtID and txtEDA must be set before BindKenmei and BindData query with
    ''' them, and BindTSAKI must fill the customer combo before BindKenmei selects an item in it.
    ''' BindData loads _dtShosai, which CalTotalKK then reads, and calTotal runs last on the KINGAKU
    ''' that CalTotalKK produced.
    ''' </summary>
    Private Sub InitOriginal()
        ' ユーザークラスの初期処理
        Me.Text = "見積書表紙情報フォーム"
        txtNAME.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        txtID.Text = _KENMEIID
        txtEDA.Text = _SagyoKenmeiEDA
        DateTimePicker1.Value = Now
        '自社情報
        BindJisha()
        '自社担当者
        BindSHAIN()
        '提出先情報
        BindTSAKI("")
        '件名マスタ取得
        BindKenmei()


        '表紙データ一覧の作成
        BindData()

        '工事項目内訳データの取得
        CalTotalKK()
        calTotal()

    End Sub

    ''' <summary>
    ''' Maps chkDePlace and numCal to rounding modes, rebuilds _dtKoujiKoumoku in MOTONE mode and
    ''' shows it in DataGridView2. It then writes the sum of its KINGAKU values to txtKINGAKU, whose
    ''' TextChanged refreshes txtTOTAL.
    ''' </summary>
    Private Sub CalTotalKK()
        Dim IsRoundKM As PTSClass.MARUMEKETA

        Dim IsRoundPlace As PTSClass.MARUMEKETA
        Dim dblAnbun As Decimal

        If chkDePlace.Checked = True Then
            IsRoundPlace = PTSClass.MARUMEKETA.ROUND
        Else
            IsRoundPlace = PTSClass.MARUMEKETA.FLOOR1
        End If
        ' numCal 0 to 3 select ROUND, FLOOR1, FLOOR2 and FLOOR3. Any other value leaves IsRoundKM
        ' at the enum's default.
        Select Case numCal.Value
            Case 0
                IsRoundKM = PTSClass.MARUMEKETA.ROUND
            Case 1
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR1
            Case 2
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR2
            Case 3
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR3
        End Select


        '工事項目内訳データの取得
        _dtKoujiKoumoku = BindKK(_dtShosai, txtID.Text, txtEDA.Text, Nothing, Nothing, HOJOMODE.MOTONE, IsRoundKM, IsRoundPlace)
        '工事項目リスト表示
        BindKK(_dtKoujiKoumoku, Me.DataGridView2, False, False, False)
        Dim id, kingaku As String
        Dim mode As sMode
        dblAnbun = 0
        ' Rows whose MODE is "BETU" or whose KINGAKU is not numeric are left out of the sum. For
        ' rows of 100000 (MODE A), 20000 (MODE BETU) and "" (MODE B), txtKINGAKU gets 100000
        ' formatted by PTS.CKanmaI.
        For i As Integer = 0 To _dtKoujiKoumoku.Rows.Count - 1
            id = _dtKoujiKoumoku.Rows(i)("IID").ToString
            Dim mMode As String
            mMode = """"
            mMode = _dtKoujiKoumoku.Rows(i)("MODE").ToString
            Select Case mMode
                Case "A"
                    mode = sMode.FUKUGO
                Case "B"
                    mode = sMode.ROUMU
                Case "C"
                    mode = sMode.NOTUSE
                Case Else
                    mode = sMode.NOTUSE
            End Select
            kingaku = _dtKoujiKoumoku.Rows(i)("KINGAKU").ToString
            If IsNumeric(kingaku) = True And mMode <> "BETU" Then
                dblAnbun += CDbl(kingaku)
            End If
        Next
        txtKINGAKU.Text = PTS.CKanmaI(dblAnbun)

    End Sub
    ''' <summary>
    ''' Appends each _dtSHAIN row as "IID:NAMAE" to cmbTANTO without clearing it first. It runs once
    ''' during load; a second call would list every entry twice.
    ''' </summary>
    Private Sub BindSHAIN()
        Dim strQUERY As String = ""
        Dim strRESULT As String = ""
        Dim dt As New DataTable
        Dim i As Integer
        Try
            For i = 0 To _dtSHAIN.Rows.Count - 1
                Dim ShaName As String = ""
                ShaName = _dtSHAIN.Rows(i)("IID").ToString & ":" & _
                _dtSHAIN.Rows(i)("NAMAE").ToString
                cmbTANTO.Items.Add(ShaName)
            Next

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ErrKinou, ex.ToString, "社員データ取得エラー", "", "")
        End Try

    End Sub
    '登録
    Private Sub CallExec()
        ' Saves the entry controls. It asks for confirmation when a record is selected, then
        ' writes a HYOUSHIM row and a HYOUSHI main-data record through SetMainData. Afterwards it
        ' clears the selection and rebuilds the grid, even after an error.
        Dim strFuku As String = ""
        Dim strQUERY As String = ""
        Dim strAUTONO As String = lblAUTONO.Text
        '-画面項目からデータ取得---------------------
        Dim datatmp As New DataTable
        Dim strIID As String
        Dim strEDABAN As String
        Dim strKENMEICD As String


        strIID = txtID.Text
        strEDABAN = txtEDA.Text
        strKENMEICD = txtHNO.Text

        ' The date is stored as yyyyMMdd text, the form that the SEL handler cuts apart again.
        Dim strVIEWNO As String = DateTimePicker1.Value.ToString("yyyyMMdd")
        Dim strKIGEN As String = txtKIGEN.Text

        Dim strKOUKIS As String = txtKOUKIS.Text
        Dim strKOUIKE As String = txtKOUKIE.Text
        Dim strBIKOU As String = txtBIKOU.Text
        Dim strMES As String = txtMes.Text
        Dim strNEBIKI As String = txtNEBIKI.Text
        Dim strAITETANTO As String = txtAITETANTO.Text

        Dim strTSAKICD As String = ""
        Dim strTSAKI As String = txtTSAKI.Text

        Dim strKOUMOKUVIEW As String = txtKOUMOKU.Text
        Dim strCHK1 As String = GetChkStr(chkKoumoku.Checked, "")
        Dim strIMG1 As String = txtImgPath1.Text
        Dim strIMG2 As String = txtImgPath2.Text
        Dim strKINGAKU As String = txtKINGAKU.Text
        Dim strCHK2 As String = GetChkStr(chkShamei.Checked, "")
        Dim strCHK3 As String = GetChkStr(chkDAIHYO.Checked, "")
        Dim strCHK4 As String = GetChkStr(chkYUBIN.Checked, "")
        Dim strCHK5 As String = GetChkStr(chkJUSHO.Checked, "")
        Dim strCHK6 As String = GetChkStr(chkTEL.Checked, "")
        Dim strCHK7 As String = GetChkStr(chkFAX.Checked, "")
        Dim strCHK8 As String = GetChkStr(chkMAIL.Checked, "")
        Dim strCHK9 As String = GetChkStr(chkHP.Checked, "")
        Dim strCHK10 As String = GetChkStr(chkBIKOU1.Checked, "")
        Dim strT1 As String = GetChkStr(chkBIKOU2.Checked, "")
        Dim strSHAIN As String = ""
        Dim strROOTNO As String = ""

        Dim strCHK11 As String = GetChkStr(chkDePlace.Checked, "")
        Dim strCHK12 As String = numCal.Value

        Try

            If cmbTOKUISAKI.SelectedIndex > -1 Then
                ' Only the code before the first ":" of the "IID:NAMAE" item is kept. For example,
                ' "A01:ABC" gives "A01". cmbTANTO, by contrast, is saved as its whole item text.
                strTSAKICD = cmbTOKUISAKI.SelectedItem.ToString.Split(":").GetValue(0)
            End If
            If cmbTANTO.SelectedIndex > -1 Then
                strSHAIN = cmbTANTO.SelectedItem.ToString
            End If
            strROOTNO = _TANTOCD

            ' The prompt appears only when editing a selected record. Any answer other than Yes
            ' leaves before any write, and BindData is skipped as well.
            If strAUTONO <> "" Then
                Dim msResult As DialogResult = PTS.ShowMsg(PTSClass.MsgType.KakuninCan, "", "", "システムID:" & strAUTONO, "表紙番号：" & strKENMEICD)
                If msResult <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            '問い合わせ番号処理
            Dim dtMitumori As New DataTable
            Dim strMitumori As String = ""   '最大ID格納
            strFuku = "SELECT HYOUSHIM"
            strFuku &= " WHERE AUTONO>0 AND HYOUSHINO='" & strKENMEICD & "'"
            strFuku &= " AND KENMEIID='" & strIID & "' AND KENMEIEDA='" & strEDABAN & "'"
            strFuku &= " AND (DELMARK IS NULL OR DELMARK='')"
            ' Looks for a live HYOUSHIM row with the same HYOUSHINO, KENMEIID and KENMEIEDA. If
            ' one exists, its AUTONO becomes the target of an UPDATE; otherwise the statement
            ' becomes an INSERT.
            dtMitumori = QueryDTData(strFuku, strQUERY)
            Dim intHYOMAX As Boolean = False
            If dtMitumori.Rows.Count > 0 Then
                strMitumori = dtMitumori.Rows(0)("AUTONO").ToString
                intHYOMAX = True
                strFuku = "UPDATE"
            Else
                ' When the lookup finds nothing and its result text contains ERR051, the HYOUSHIM
                ' definition is created before the insert is built.
                If strQUERY.IndexOf("ERR051") > -1 Then
                    strFuku = "CREATE HYOUSHIM"
                    strFuku &= " KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKICD,TSAKI,TSAKITANTO,MTANTO,KINGAKU,DELMARK"
                    dtMitumori = QueryDTData(strFuku, strQUERY)
                End If
                strFuku = "INSERT"
            End If
            '-------------------------------
            '見積もりマスタへ登録
            '-------------------------------
            '登録データは次の通り
            strFuku &= " HYOUSHIM ("
            strFuku &= "KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKICD,TSAKI,TSAKITANTO,MTANTO,KINGAKU) VALUES ("
            strFuku &= "'" & strIID & "',"
            strFuku &= "'" & strEDABAN & "',"
            strFuku &= "'" & strKENMEICD & "',"
            strFuku &= "'" & strVIEWNO & "',"
            strFuku &= "'" & strTSAKICD & "',"
            ' Apostrophes in the two free-text names are doubled so that they stay inside their
            ' quoted literals.
            strFuku &= "'" & strTSAKI.Replace("'", "''") & "',"
            strFuku &= "'" & strAITETANTO.Replace("'", "''") & "',"
            ' The HYOUSHIM KINGAKU column gets txtTOTAL, the amount after NEBIKI. SetMainData
            ' below receives txtKINGAKU and txtNEBIKI separately.
            strFuku &= "'" & strSHAIN & "','" & txtTOTAL.Text & "')"
            If intHYOMAX = True Then
                strFuku &= " WHERE AUTONO=" & strMitumori
            End If
            datatmp = QueryDTData(strFuku, strQUERY)
            ' The HYOUSHI record is written with KID "HS", with strAUTONO empty for a new entry or
            ' holding the selected ID. Only SetMainData's "OK" reply decides whether success or an
            ' error is shown.
            strQUERY = SetMainData(New MainData(AddMode.HYOUSHI, strIID, strEDABAN) With {.KID = "HS", .ROOTNO = strKOUKIS, .BUNRUICD = strKOUIKE, .ZID = strKENMEICD, _
                .NAMAE = strTSAKI, .KIKAKU = strAITETANTO, .SURYO = strTSAKICD, .TANI = strKIGEN, .TANKA = strNEBIKI, .KINGAKU = strKINGAKU, _
                  .VIEWNO = strVIEWNO, .BIKOU = strBIKOU, .HOJOMODE = "HS", .TMPNO = strKOUMOKUVIEW, _
                  .RITSU = strCHK1, .VIEWTANKA = strCHK12, .VIEWKINGAKU = strCHK11, _
                  .GENKA = strCHK2, .GENKAR = strCHK3, .URINE = strCHK4, .URINER = strCHK5, _
                .SSURYO = strCHK6, .SURYOR = strCHK7, .PLUSTANKA = strCHK8, .SHAIN = strROOTNO, .DELMARK = "", _
                .YOBI1 = strIMG1, .YOBI2 = strIMG2, .RO = strCHK9, .BU = strCHK10, .HO = strT1, _
                .H1 = strSHAIN, .H2 = strMES, .H3 = ""}, strAUTONO)

            If strQUERY <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.ErrKinou, strQUERY, Me.Text, "", "")
            Else
                PTS.ShowMsg(PTSClass.MsgType.Kanryou, "登録終了です。", Me.Text, "", "")
            End If
            ' Clearing the selection makes the next save start as a new entry unless a row is
            ' chosen again.
            lblAUTONO.Text = ""
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ErrKinou, ex.ToString, Me.Text, "", "")
        End Try
        ' Runs after both success and failure. The grid, _dtKoujiKoumoku and the proposed
        ' HYOUSHINO are rebuilt from storage.
        BindData()
    End Sub

    ''' <summary>
    ''' Loads the shared _dtTSAKIM from TSAKIM only when it is empty. It then refills cmbTOKUISAKI
    ''' with "IID:NAMAE" items whose KANA starts with strExpr. An empty strExpr keeps every row, and
    ''' refilling drops the current selection.
    ''' </summary>
    Private Sub BindTSAKI(ByVal strExpr As String)
        Dim strQUERY As String = ""
        Dim strRESULT As String = ""
        Dim i As Integer

        If _dtTSAKIM.Rows.Count > 0 Then
        Else
            strQUERY = "SELECT TSAKIM WHERE IID<>'' ORDER BY IID"
            _dtTSAKIM = QueryDTData(strQUERY, strRESULT)
            If strRESULT <> "OK" Then PTS.AppendText(strRESULT)
        End If
        cmbTOKUISAKI.Items.Clear()
        For i = 0 To _dtTSAKIM.Rows.Count - 1
            If _dtTSAKIM.Rows(i)("KANA").ToString.StartsWith(strExpr) Then
                cmbTOKUISAKI.Items.Add(_dtTSAKIM.Rows(i)("IID").ToString & ":" & _
                _dtTSAKIM.Rows(i)("NAMAE").ToString)
            End If
        Next

    End Sub
    Private Sub BindKenmei()
        Dim strQUERY As String = ""
        Dim strRESULT As String = ""
        Dim dt As New DataTable
        Dim i As Integer
        ' Reads the KENMEIM row for the current IID/EDA. When no row is found, the name and
        ' customer selection are left unchanged.
        strQUERY = "SELECT KENMEIM WHERE IID='" & txtID.Text & "' AND EDA='" & txtEDA.Text & "'"
        dt = QueryDTData(strQUERY, strRESULT)
        If strRESULT <> "OK" Then PTS.AppendText(strRESULT)
        If dt.Rows.Count > 0 Then
            i = 0
            txtNAME.Text = dt.Rows(0)("NAMAE").ToString
            ' This relies on BindTSAKI having filled the combo already. Selecting an item fires
            ' SelectedIndexChanged, which copies the name part into txtTSAKI.
            cmbTOKUISAKI.SelectedIndex = GetComboINdex(cmbTOKUISAKI, dt.Rows(0)("TSAKI").ToString)
        End If
    End Sub

    ''' <summary>
    ''' Fills the company labels, image paths and print checkboxes from the first _dtJISHA row.
    ''' These act as defaults that a record loaded through SEL overrides. With no rows, the controls
    ''' keep their current values.
    ''' </summary>
    Private Sub BindJisha()
        Dim strQUERY As String = ""
        Dim strRESULT As String = ""
        Dim strMaxNo As String = ""

        Try

            If _dtJISHA.Rows.Count > 0 Then
                lblShamei.Text = _dtJISHA.Rows(0)("NAMAE").ToString
                lblDAIHYO.Text = _dtJISHA.Rows(0)("DAIHYO").ToString
                lblYUBIN.Text = _dtJISHA.Rows(0)("YUBIN").ToString
                lblJUSHO.Text = _dtJISHA.Rows(0)("JUSHO").ToString
                lblTEL.Text = _dtJISHA.Rows(0)("TEL").ToString
                lblFAX.Text = _dtJISHA.Rows(0)("FAX").ToString
                lblMAIL.Text = _dtJISHA.Rows(0)("EMAIL").ToString
                lblHP.Text = _dtJISHA.Rows(0)("HP").ToString
                txtImgPath1.Text = _dtJISHA.Rows(0)("IMG1").ToString
                txtImgPath2.Text = _dtJISHA.Rows(0)("IMG2").ToString

                lblBIKOU1.Text = _dtJISHA.Rows(0)("BIKOU1").ToString
                lblBIKOU2.Text = _dtJISHA.Rows(0)("BIKOU2").ToString
                chkShamei.Checked = GetChk(_dtJISHA.Rows(0)("CHK1").ToString)
                chkDAIHYO.Checked = GetChk(_dtJISHA.Rows(0)("CHK2").ToString)
                chkYUBIN.Checked = GetChk(_dtJISHA.Rows(0)("CHK3").ToString)
                chkJUSHO.Checked = GetChk(_dtJISHA.Rows(0)("CHK4").ToString)
                chkTEL.Checked = GetChk(_dtJISHA.Rows(0)("CHK5").ToString)
                chkFAX.Checked = GetChk(_dtJISHA.Rows(0)("CHK6").ToString)
                chkMAIL.Checked = GetChk(_dtJISHA.Rows(0)("CHK7").ToString)
                chkHP.Checked = GetChk(_dtJISHA.Rows(0)("CHK8").ToString)
                chkBIKOU1.Checked = GetChk(_dtJISHA.Rows(0)("CHK9").ToString)
                chkBIKOU2.Checked = GetChk(_dtJISHA.Rows(0)("CHK10").ToString)

            End If
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ErrKinou, ex.ToString, "", "", "")
        End Try

    End Sub

    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click

        ' The chosen path is only stored as text. CallExec saves it as YOBI1, and the preview
        ' passes it on as IMG1.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim FilePath As String = OpenFileDialog1.FileName
            txtImgPath1.Text = FilePath
        End If

    End Sub
    ''' <summary>
    ''' Recomputes txtTOTAL as KINGAKU minus NEBIKI, counting non-numeric text as 0. For example,
    ''' "1200000" and "50000" give "1,150,000". CInt rounds fractions to the nearest integer, ties
    ''' to even, and accepts only values within the Integer range.
    ''' </summary>
    Private Sub calTotal()
        Dim KINGAKU As Integer = 0
        Dim NEBIKI As Integer = 0
        Dim TOTAL As Integer = 0

        If IsNumeric(txtKINGAKU.Text) Then
            KINGAKU = CInt(txtKINGAKU.Text)
        End If
        If IsNumeric(txtNEBIKI.Text) Then
            NEBIKI = CInt(txtNEBIKI.Text)
        End If
        TOTAL = KINGAKU - NEBIKI
        txtTOTAL.Text = TOTAL.ToString("#,##0")

    End Sub
    ''' <summary>
    ''' Builds a one-row table from the controls and opens frmPrtDialog with it and with the cached
    ''' _dtKoujiKoumoku and _dtShosai. Each company field goes through GetChkStr with its checkbox
    ''' and label. The rounding modes are recomputed here as in CalTotalKK, but _dtKoujiKoumoku is
    ''' not rebuilt, so it reflects whichever of BindData or CalTotalKK ran last.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' 印刷処理はすべてHyoushi


        Dim strIID As String = txtID.Text
        Dim strEDABAN As String = txtEDA.Text
        Dim strKENMEI As String = txtNAME.Text
        Dim strKJUSHO As String = txtKJUSHO.Text
        Dim strKENMEICD As String = txtHNO.Text

        ' The print date uses the yyyy年MM月dd日 pattern, unlike the yyyyMMdd text that CallExec
        ' stores.
        Dim strVIEWNO As String = DateTimePicker1.Value.ToString("yyyy年MM月dd日")
        Dim strKOUKIS As String = txtKOUKIS.Text
        Dim strKOUIKE As String = txtKOUKIE.Text
        Dim strBIKOU As String = txtBIKOU.Text
        Dim strMES As String = txtMes.Text

        Dim strKIGEN As String = txtKIGEN.Text
        Dim strAITETANTO As String = txtAITETANTO.Text

        Dim strTSAKI As String = ""
        Dim strIMG1 As String = txtImgPath1.Text
        Dim strIMG2 As String = txtImgPath2.Text
        Dim strNEBIKI As String = txtNEBIKI.Text
        Dim strKINGAKU As String = txtKINGAKU.Text
        Dim strTotalKingaku As String = txtTOTAL.Text


        Dim strShamei As String = GetChkStr(chkShamei.Checked, lblShamei.Text)
        Dim strDAIHYO As String = GetChkStr(chkDAIHYO.Checked, lblDAIHYO.Text)
        Dim strYUBIN As String = GetChkStr(chkYUBIN.Checked, lblYUBIN.Text)
        Dim strJUSHO As String = GetChkStr(chkJUSHO.Checked, lblJUSHO.Text)
        Dim strTEL As String = GetChkStr(chkTEL.Checked, lblTEL.Text)
        Dim strFAX As String = GetChkStr(chkFAX.Checked, lblFAX.Text)
        Dim strMAIL As String = GetChkStr(chkMAIL.Checked, lblMAIL.Text)
        Dim strHP As String = GetChkStr(chkHP.Checked, lblHP.Text)
        Dim strBIKOU1 As String = GetChkStr(chkBIKOU1.Checked, lblBIKOU1.Text)
        Dim strBIKOU2 As String = GetChkStr(chkBIKOU2.Checked, lblBIKOU2.Text)

        Dim strODS As String = GetChkStr(chkKoumoku.Checked, txtKOUMOKU.Text)
        Dim IsRoundPlace As PTSClass.MARUMEKETA
        Dim IsRoundKM As PTSClass.MARUMEKETA

        If chkDePlace.Checked = True Then
            IsRoundPlace = PTSClass.MARUMEKETA.ROUND
        Else
            IsRoundPlace = PTSClass.MARUMEKETA.FLOOR1
        End If
        Select Case numCal.Value
            Case 0
                IsRoundKM = PTSClass.MARUMEKETA.ROUND
            Case 1
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR1
            Case 2
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR2
            Case 3
                IsRoundKM = PTSClass.MARUMEKETA.FLOOR3
        End Select



        strTSAKI = txtTSAKI.Text


        '印刷データテーブルの作成
        Dim dttmp As New DataTable
        dttmp.Columns.Add("KENMEIID")
        dttmp.Columns.Add("EDA")
        dttmp.Columns.Add("KENMEINAME")
        dttmp.Columns.Add("KENMEIJUSHO")
        dttmp.Columns.Add("HYOUSHINO")
        dttmp.Columns.Add("MDATE")
        dttmp.Columns.Add("YUKOKGN")
        dttmp.Columns.Add("KOUKIS")
        dttmp.Columns.Add("KOUKIE")
        dttmp.Columns.Add("KBIKOU1")
        dttmp.Columns.Add("KBIKOU2")
        dttmp.Columns.Add("AITETANTO")
        dttmp.Columns.Add("TSAKI")
        dttmp.Columns.Add("IMG1")
        dttmp.Columns.Add("IMG2")
        dttmp.Columns.Add("NEBIKI")
        dttmp.Columns.Add("KINGAKU")
        dttmp.Columns.Add("TotalKingaku")

        dttmp.Columns.Add("SHAMEI")
        dttmp.Columns.Add("DAIHYO")
        dttmp.Columns.Add("YUBIN")
        dttmp.Columns.Add("JUSHO")
        dttmp.Columns.Add("TEL")
        dttmp.Columns.Add("FAX")
        dttmp.Columns.Add("MAIL")
        dttmp.Columns.Add("HP")
        dttmp.Columns.Add("BIKOU1")
        dttmp.Columns.Add("BIKOU2")
        dttmp.Columns.Add("ViewKOUMOKU")
        dttmp.Columns.Add("SURYOKETA")
        dttmp.Columns.Add("TANKAKETA")

        Dim dro As DataRow
        dro = dttmp.NewRow
        dro("KENMEIID") = strIID
        dro("EDA") = strEDABAN
        dro("KENMEINAME") = strKENMEI
        dro("KENMEIJUSHO") = strKJUSHO
        dro("HYOUSHINO") = strKENMEICD
        dro("MDATE") = strVIEWNO
        dro("YUKOKGN") = strKIGEN
        dro("KOUKIS") = strKOUKIS
        dro("KOUKIE") = strKOUIKE
        dro("KBIKOU1") = strBIKOU
        dro("KBIKOU2") = strMES
        dro("AITETANTO") = strAITETANTO
        dro("TSAKI") = strTSAKI
        dro("IMG1") = strIMG1
        dro("IMG2") = strIMG2

        dro("NEBIKI") = strNEBIKI
        dro("KINGAKU") = strKINGAKU
        dro("TotalKingaku") = strTotalKingaku

        dro("SHAMEI") = strShamei
        dro("DAIHYO") = strDAIHYO
        dro("YUBIN") = strYUBIN
        dro("JUSHO") = strJUSHO
        dro("TEL") = strTEL
        dro("FAX") = strFAX
        dro("MAIL") = strMAIL
        dro("HP") = strHP
        dro("BIKOU1") = strBIKOU1
        dro("BIKOU2") = strBIKOU2
        dro("ViewKOUMOKU") = strODS

        ' The two rounding modes travel to the print dialog as column values of this row.
        dro("SURYOKETA") = IsRoundKM
        dro("TANKAKETA") = IsRoundPlace
        dttmp.Rows.Add(dro)
        Dim pdf As New frmPrtDialog
        pdf.TEISHUTUSAKI = strTSAKI
        pdf.KENMEIID = strIID
        pdf.EDA = strEDABAN
        pdf.KENMEINAME = strKENMEI
        pdf.dtHYOUSHI = dttmp
        pdf.dtKoujiKoumoku = _dtKoujiKoumoku
        pdf.dtShosai = _dtShosai
        ' The dialog is modal, so it is disposed only after the user closes it.
        pdf.ShowDialog()
        pdf.Dispose()

    End Sub

    Private Sub chkKoumoku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKoumoku.CheckedChanged
        ' txtKOUMOKU is editable only while chkKoumoku is checked. The same checkbox decides,
        ' through GetChkStr, what the preview receives as ViewKOUMOKU.
        If chkKoumoku.Checked = True Then
            txtKOUMOKU.Enabled = True
        Else
            txtKOUMOKU.Enabled = False
        End If

    End Sub

    Private Sub cmbTOKUISAKI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTOKUISAKI.SelectedIndexChanged
        ' Copies the second ":"-separated piece of the item into txtTSAKI. For example, "A01:ABC"
        ' gives "ABC", and "A01:AB:C" gives only "AB".
        If cmbTOKUISAKI.SelectedIndex > -1 Then
            txtTSAKI.Text = cmbTOKUISAKI.SelectedItem.ToString.Split(":").GetValue(1)
        End If
    End Sub

    Private Sub txtKINGAKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKINGAKU.KeyDown
        ' TextChanged already recomputes the total on every edit, so Enter runs the same
        ' calculation again.
        If e.KeyCode = Keys.Enter Then
            calTotal()
        End If
    End Sub

    Private Sub txtKINGAKU_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKINGAKU.TextChanged
        calTotal()
    End Sub

    Private Sub txtNEBIKI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEBIKI.KeyDown
        If e.KeyCode = Keys.Enter Then
            calTotal()
        End If
    End Sub

    Private Sub txtNEBIKI_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNEBIKI.TextChanged
        calTotal()
    End Sub

    Private Sub btnKPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintDocument2.DefaultPageSettings.Margins.Bottom = 0
        PrintDocument2.DefaultPageSettings.Margins.Left = 0
        PrintDocument2.DefaultPageSettings.Margins.Right = 0
        PrintDocument2.DefaultPageSettings.Margins.Top = 0

        PrintDocument2.DefaultPageSettings.Landscape = True
        PrintDocument2.PrinterSettings.DefaultPageSettings.Landscape = True


        If PrinterName_KOUMOKU = "" Then PrinterName_KOUMOKU = PrinterName_HYOUSHI
        PrintDocument2.PrinterSettings.PrinterName = PrinterName_KOUMOKU
        PrintDialog1.PrinterSettings = PrintDocument2.PrinterSettings
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument2.PrinterSettings = PrintDialog1.PrinterSettings
            PrintPreviewDialog1.Document = PrintDocument2
            PrintPreviewDialog1.ShowDialog()
        End If
        PTS.SetPARAM("PRINTER", "KOUMOKU", PrintDocument2.PrinterSettings.PrinterName, "")
    End Sub

    Private Sub btnImage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage2.Click

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim FilePath As String = OpenFileDialog1.FileName
            txtImgPath2.Text = FilePath
        End If

    End Sub


    Private Sub txtF_Furigana_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtF_Furigana.KeyDown
        ' Enter refilters the customer combo to entries whose KANA begins with the typed text; an
        ' empty box lists every entry.
        If e.KeyCode = Keys.Enter Then
            BindTSAKI(txtF_Furigana.Text)
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim fExcel As New frmEXCEL

        fExcel.dtKOUJIKOUMOKU = _dtKoujiKoumoku
        fExcel.dtHYOSHI = _dtHyoushi
        fExcel.JUSHO = txtKJUSHO.Text
        fExcel.dtSHOSAI = _dtShosai
        fExcel.ShowDialog()
        fExcel.Close()
        fExcel.Dispose()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This is the only control shown that recomputes _dtKoujiKoumoku with the current
        ' chkDePlace and numCal settings. It also refreshes txtKINGAKU and, through TextChanged,
        ' txtTOTAL.
        CalTotalKK()

    End Sub
End Class
