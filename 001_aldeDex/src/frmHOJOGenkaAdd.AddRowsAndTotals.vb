' Adds or overwrites rows in two in-memory tables, _dtTUIKA and _dtFUKUGO, recomputes the total
' labels from both, and steps through master records. Both add buttons follow the same order.
' HANI_Check first sets the range, the amount boxes are normalised, a row with the same TNAME is
' found or a new one is created, and then the grid is redrawn and GetTotalLocal_to_lblSet
' recomputes the totals. The labour total it writes to lblROUMUTANKA, together with lblTANKA,
' feeds the CalFukugo preview that runs as txtH1 to txtH3 are edited. CallRefresh moves to the
' previous or next AUTONO, loading it from the database when _dtMASTER lacks it, and then calls
' InitLoad.
Partial Public Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds or overwrites one _dtTUIKA row from the entry boxes: range check, number normalisation,
    ''' name check, duplicate search, row fill, then grid and total refresh; any failed check exits
    ''' before the table is touched.
    ''' </summary>
    Private Sub btnTUIKA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTUIKA.Click
        Dim MODE As String
        Dim CALID As String
        Dim NYUBI As String = Now.ToString("yyyyMMdd")
        Dim TNAME As String
        Dim VIEWNAME As String
        Dim KIKAKU As String
        Dim SETU1 As String
        Dim SETU2 As String
        Dim TANKA As String
        Dim TSURYO As String
        Dim TANNI As String
        Dim TCHK As String

        Dim WARIMASI As String
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim TID As String
        Dim SAVEROWNO As String
        Dim HANI As String
        Dim CHG As String
        Dim isUpd As Boolean
        Dim dr As DataRow
        Dim i As Integer

        '----------------------------------

        ROOTNO = txtROOT.Text
        BUNRUICD = txtBUNRUICD.Text
        TID = txtZID.Text
        HANI = ""
        ' HANI is filled through ByRef; when no range option is checked it stays empty and the add
        ' continues.
        If HANI_Check(HANI) = False Then Exit Sub
        '----------------------------------
        MODE = cmbCATE.SelectedItem.ToString.Split(CChar(":")).GetValue(0)
        ' lblCALID is set by the material picker in chkTUIKAZGET_CheckedChanged; when it is empty
        ' the totals use the row's own TANKA.
        CALID = lblCALID.Text
        TCHK = ""
        TNAME = txtTourokuNAME.Text
        VIEWNAME = txtViewName.Text
        KIKAKU = txtTSUIKAKIKAKU.Text
        SETU1 = txtTUIKASETU1.Text
        SETU2 = txtTUIKASETU2.Text
        TANNI = txtTUIKATANI.Text
        WARIMASI = txtTUIKAMASHI.Text
        TSURYO = txtTUIKASURYO.Text
        TANKA = txtTUIKATANKA.Text

        Dim sTanka As Boolean = False
        ' Any non-numeric entry is replaced by "0", so WARIMASI, SURYO and TANKA always hold
        ' numeric text in the row.
        If IsNumeric(WARIMASI) Then
            sTanka = True
        Else
            WARIMASI = "0"
        End If
        If IsNumeric(TSURYO) Then
            sTanka = True
        Else
            TSURYO = "0"
        End If
        If IsNumeric(TANKA) Then
            sTanka = True
        Else
            TANKA = "0"
        End If
        ' The test compares text, so a field counts as empty only if it became "0" or was typed
        ' exactly as "0"; for example "0.0" is kept and lets the row through.
        If TANKA = "0" And WARIMASI = "0" And TSURYO = "0" Then '１個でも数があればいい20160818
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "最低1個は数値を入力してください", "入力エラー", "", "")
            Exit Sub
        End If

        If TNAME = "" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "登録名称を入力してください", "入力エラー", "", "")
            Exit Sub
        End If

        ' CHK becomes "1" or "0"; the totals count a row only when CHK is "1" or "○".
        If chkTUIKA.Checked = True Then
            TCHK = "1"
        Else
            TCHK = "0"
        End If
        '----------------------------------
        'データテーブル内に含まれるPKに一致する行がなければ追加、あれば更新
        '----------------------------------
        isUpd = False
        ' Duplicates are matched on TNAME alone among rows whose DELMARK is not "1". Exit For
        ' leaves i on the matching row, which is read again below. Declining the prompt leaves the
        ' table unchanged.
        For i = 0 To _dtTUIKA.Rows.Count - 1
            If _dtTUIKA.Rows(i).Item("TNAME").ToString = TNAME And _dtTUIKA.Rows(i).Item("DELMARK").ToString <> "1" Then
                '削除マークがついていないかつPK一致なら上書き確認
                If PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Request, "範囲と登録名称が同一の場合は上書きになります。よろしいですか？", "上書き確認", "", "") = Windows.Forms.DialogResult.Yes Then
                    isUpd = True
                Else
                    Exit Sub
                End If
                Exit For
            End If
        Next
        SAVEROWNO = ""
        CHG = "1"
        ' CHG is "1" for a new row and "2" for an overwrite; an overwrite keeps its ROWNO, while a
        ' new row gets the row count plus one (deleted-marked rows included), e.g. "4" when three
        ' rows exist.
        If isUpd = True Then
            dr = _dtTUIKA.Rows.Item(i)
            SAVEROWNO = dr.Item("ROWNO").ToString
            CHG = "2"
        Else
            dr = _dtTUIKA.NewRow
            SAVEROWNO = _dtTUIKA.Rows.Count + 1
        End If
        dr.Item("TNAME") = TNAME
        dr.Item("CHK") = TCHK
        dr.Item("MODES") = MODE
        dr.Item("VIEWNAME") = VIEWNAME
        dr.Item("KIKAKU") = KIKAKU
        dr.Item("SETU1") = SETU1
        dr.Item("SETU2") = SETU2
        dr.Item("SURYO") = TSURYO
        dr.Item("TANKA") = TANKA
        dr.Item("WARIMASI") = WARIMASI
        dr.Item("TANI") = TANNI
        dr.Item("CALID") = CALID
        dr.Item("ROWNO") = SAVEROWNO
        dr.Item("ROOTNO") = ROOTNO
        dr.Item("BUNRUICD") = BUNRUICD
        dr.Item("HANI") = HANI
        dr.Item("OYAID") = TID
        dr.Item("CHG") = CHG
        ' Only new rows get AUTONO "-1" and are appended; an overwritten row keeps its AUTONO and
        ' is edited in place.
        If isUpd = True Then
            '何もしない
        Else
            dr.Item("AUTONO") = "-1"
            _dtTUIKA.Rows.Add(dr)
        End If

        ' The grid is redrawn before the totals are recomputed, and lblUD is set to "1" after
        ' every successful add.
        SetDG_TUIKA(dgTUIKA, _dtTUIKA, True, True, True)
        GetTotalLocal_to_lblSet()
        lblUD.Text = "1"
    End Sub
    ''' <summary>
    ''' Recomputes four labels. Added-item sum: checked mode "T" rows of _dtTUIKA. KINGAKU:
    ''' CAL_ROUMU over all of _dtTUIKA. Composite sum: checked _dtFUKUGO rows. lblTOTAL_CAL adds all
    ''' three, e.g. 100 + 20 + 5 gives 125 before formatting.
    ''' </summary>
    Private Sub GetTotalLocal_to_lblSet()
        Dim SagakuGokei As Decimal = 0
        Dim KINGAKU As Decimal = 0
        Dim TUIKATOTAL As Decimal = 0
        Dim TUIKATANKA As Decimal = 0     '2018/02/02 追加

        Dim CHK As String
        Dim dr As DataRow
        Dim i As Integer
        Dim TCHK As String
        Dim CALID As String
        Dim TMODE As String
        Dim SURYO As String
        Dim TANKA As String
        Dim WARIMASI As String
        Dim CALPRICE As Decimal
        '----------------------------------
        'DG_TUIKA --YOSAN_SETSUBI--
        '----------------------------------
        For i = 0 To _dtTUIKA.Rows.Count - 1
            dr = _dtTUIKA.Rows(i)
            TCHK = dr.Item("CHK").ToString
            ' A row counts when CHK is "1" or "○"; DELMARK is not consulted in this loop.
            If TCHK = "1" Or TCHK = "○" Then
                TMODE = dr.Item("MODES").ToString
                SURYO = dr.Item("SURYO").ToString
                If IsNumeric(dr.Item("TANKA").ToString) Then
                    CALPRICE = CDec(dr.Item("TANKA").ToString)
                End If
                CALID = dr.Item("CALID").ToString
                ' Only mode "T" has a case, so other modes add nothing to TUIKATANKA; a non-empty
                ' CALID replaces the price with GET_HOJOTANKA's result before it is combined with
                ' SURYO through PTS.CKanmaDEC at S4/F rounding.
                Select Case TMODE
                Case "T" '2018/02/02 追加
                    If CALID = "" Then
                    Else
                        CALPRICE = GET_HOJOTANKA(CALID, TMODE, Nothing)
                    End If
                    CALPRICE = CDec(PTS.CKanmaDEC(SURYO, CStr(CALPRICE), PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F))
                    TUIKATANKA = TUIKATANKA + CALPRICE
                End Select
            End If
        Next
        ' KINGAKU is also written to lblROUMUTANKA, which CalFukugo reads as its labour input.
        KINGAKU = CAL_ROUMU(_dtTUIKA, CALMODE.ALL)
        '----------------------------------
        'DG_FUKUGO --Fukugou_setsubi--
        '----------------------------------
        For i = 0 To _dtFUKUGO.Rows.Count - 1
            TMODE = _dtFUKUGO.Rows(i).Item("MODES").ToString
            CHK = _dtFUKUGO.Rows(i).Item("CHK").ToString
            SURYO = _dtFUKUGO.Rows(i).Item("SURYO").ToString
            TANKA = _dtFUKUGO.Rows(i).Item("TANKA").ToString
            WARIMASI = _dtFUKUGO.Rows(i).Item("WARIMASI").ToString

            ' Three chained CKanmaDEC steps build each checked row's amount: lblTANKA with SURYO
            ' gives GOUTAIS, GOUTAIS with TANKA gives TUNKAS, and their sum with WARIMASI gives
            ' the amount; lblTANKA is shared, so changing it moves every row.
            If CHK = "1" Or CHK = "○" Then
                Dim GOUTAIS As Decimal
                Dim TUNKAS As Decimal
                GOUTAIS = 0
                TUNKAS = 0

                GOUTAIS = CDec(PTS.CKanmaDEC(lblTANKA.Text, SURYO, PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F))
                TUNKAS = CDec(PTS.CKanmaDEC(CStr(GOUTAIS), TANKA, PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F))

                CALPRICE = CDec(PTS.CKanmaDEC(CStr(GOUTAIS + TUNKAS), WARIMASI, PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F))
                SagakuGokei = SagakuGokei + CALPRICE
            End If
        Next

        '----------------------------------
        'SET TOTAL LABELS
        '----------------------------------
        lblFUKUGO_CAL.Text = PTS.CKanmaDEC(SagakuGokei, "", PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F)

        ' All labels are formatted by PTS.CKanmaDEC with an empty second argument and the same
        ' S4/F rounding as the row steps.
        lblTOTAL_CAL.Text = PTS.CKanmaDEC(KINGAKU + SagakuGokei + TUIKATANKA, "", PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F)

        lblTUIKA_CAL.Text = PTS.CKanmaDEC(TUIKATANKA, "", PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F) '2018/02/02 
        lblROUMUTANKA.Text = PTS.CKanmaDEC(KINGAKU, "", PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F)

    End Sub

    ''' <summary>
    ''' Runs only when the box becomes checked while _isInit is True. The modal picker's first
    ''' returned row fills CALID, name, spec, unit and price. An empty result leaves those labels as
    ''' they were, and lblCALT is recomputed either way from the quantity and lblTUTANKA.
    ''' </summary>
    Private Sub chkTUIKAZGET_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTUIKAZGET.CheckedChanged
        If chkTUIKAZGET.Checked = True And _isInit = True Then
            Dim S As String = "-"
            Dim F As New frmZairyoSelect
            F.KoujiKoumokuID = S
            F.isNIPPO = False
            F.ShowDialog()
            Dim dt As New DataTable
            dt = F.dtRET
            If dt Is Nothing = False Then
                If dt.Rows.Count > 0 Then
                    lblCALID.Text = dt.Rows(0).Item("IID").ToString
                    lblTUNAME.Text = dt.Rows(0).Item("NAMAE").ToString
                    lblTUKIKAKU.Text = dt.Rows(0).Item("KIKAKU").ToString
                    lblTUTANI.Text = dt.Rows(0).Item("TANI").ToString
                    lblTUTANKA.Text = dt.Rows(0).Item("TANKA").ToString
                End If
            End If
            ' The picker is disposed only after dtRET has been read from it.
            F.Dispose()
            lblCALT.Text = "(" & PTS.CKanmaDEC(txtTUIKASURYO.Text, lblTUTANKA.Text, PTSClass2005.PTSClass.MARUMEKETA.S4, PTSClass2005.PTSClass.MARUME.F) & ")"
        End If
    End Sub


    ''' <summary>
    ''' Mirrors the quantity box into lblTUSURYO on each text change.
    ''' </summary>
    Private Sub txtTUIKASURYO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTUIKASURYO.TextChanged
        lblTUSURYO.Text = txtTUIKASURYO.Text
    End Sub
    ''' <summary>
    ''' Maps the checked range option to HANI "0" to "3"; options 1 to 3 need txtROOT, txtBUNRUICD
    ''' or txtZID filled. Returns False after a message for an empty code or a logged exception;
    ''' with no option checked, HANI keeps the caller's value and the result is True.
    ''' </summary>
    Private Function HANI_Check(ByRef HANI As String) As Boolean
        Dim Filters As String = ""
        Dim Setsubi As String = ""
        Dim OrderBy As String = ""
        Dim dtKBMASTER As New DataTable
        Dim NYUBI As String = Now.ToString("yyyyMMdd")
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim TID As String
        Dim isSucc As Boolean = False

        ROOTNO = txtROOT.Text
        BUNRUICD = txtBUNRUICD.Text
        TID = txtZID.Text
        Try
            '2021/09/28-29 -------------------------- start
            'チェック外しをいれる（登録する時なのでマスターは見なくよい
            If rbHANI0.Checked = True Then
                HANI = "0" '全件
            ElseIf rbHANI1.Checked = True Then '大項目？
                If ROOTNO = "" Then
                    PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "大分類範囲を選択した場合は、大分類コードを入力してください。", "データ登録エラー", "", "")
                    ' Exit Function inside Try still runs Finally, which returns isSucc, still
                    ' False here.
                    Exit Function
                Else
                    HANI = "1"
                End If
            ElseIf rbHANI2.Checked = True Then '中項目？
                If BUNRUICD = "" Then
                    PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "小分類範囲を選択した場合は、小分類コードを入力してください。", "データ登録エラー", "", "")
                    Exit Function
                Else
                    HANI = "2"
                End If
            ElseIf rbHANI3.Checked = True Then
                If TID = "" Then
                    PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "材料個別を選択した場合は、材料コードを入力してください。", "データ登録エラー", "", "")
                    Exit Function
                Else
                    HANI = "3"
                End If
                '2021/09/28-29 -------------------------- end
            End If
            isSucc = True
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, ex.ToString, Me.Text, "", "")
        Finally
            ' The result is set only here, so early exits and exceptions all report isSucc.
            HANI_Check = isSucc
        End Try
    End Function

    ''' <summary>
    ''' Adds or overwrites one _dtFUKUGO row with the same checks and upsert rules as
    ''' btnTUIKA_Click. Mode is fixed at "F", VIEWNAME copies TNAME, and txtH1, txtH2, txtH3 map to
    ''' SURYO, TANKA, WARIMASI, the boxes CalFukugo previews from.
    ''' </summary>
    Private Sub btnFUKUGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFUKUGO.Click
        Dim MODE As String
        Dim CALID As String
        Dim NYUBI As String = Now.ToString("yyyyMMdd")
        Dim TNAME As String
        Dim KIKAKU As String
        Dim SETU1 As String
        Dim SETU2 As String
        Dim TANKA As String
        Dim TSURYO As String
        Dim TANNI As String
        Dim TCHK As String

        Dim WARIMASI As String
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim TID As String
        Dim SAVEROWNO As String
        Dim HANI As String
        Dim CHG As String
        Dim isUpd As Boolean
        Dim dr As DataRow
        Dim i As Integer

        '----------------------------------

        ROOTNO = txtROOT.Text
        BUNRUICD = txtBUNRUICD.Text
        TID = txtZID.Text
        HANI = ""
        If HANI_Check(HANI) = False Then Exit Sub

        '----------------------------------
        MODE = "F"
        CALID = ""
        TCHK = ""
        TNAME = txtFUKUGO.Text
        KIKAKU = ""
        SETU1 = ""
        SETU2 = ""
        TANNI = ""
        WARIMASI = txtH3.Text
        TSURYO = txtH1.Text
        TANKA = txtH2.Text

        ' Non-numeric fields are stored as "0" here, while CalFukugo treats the same fields as 1
        ' in its preview.
        Dim sTanka As Boolean = False
        If IsNumeric(WARIMASI) Then
            sTanka = True
        Else
            WARIMASI = "0"
        End If
        If IsNumeric(TSURYO) Then
            sTanka = True
        Else
            TSURYO = "0"
        End If
        If IsNumeric(TANKA) Then
            sTanka = True
        Else
            TANKA = "0"
        End If
        If TANKA = "0" And WARIMASI = "0" And TSURYO = "0" Then '１個でも数があればいい20160818
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "最低1個は数値を入力してください", "入力エラー", "", "")
            Exit Sub
        End If

        If TNAME = "" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "複合単価の登録名称を入力してください", "入力エラー", "", "")
            Exit Sub
        End If


        If chkFUKUGO.Checked = True Then
            TCHK = "1"
        Else
            TCHK = "0"
        End If


        '----------------------------------
        'データテーブル内に含まれるPKに一致する行がなければ追加、あれば更新
        '----------------------------------
        isUpd = False
        ' As in btnTUIKA_Click, i must stay on the matched row for the fetch below.
        For i = 0 To _dtFUKUGO.Rows.Count - 1
            If _dtFUKUGO.Rows(i).Item("TNAME").ToString = TNAME And _dtFUKUGO.Rows(i).Item("DELMARK").ToString <> "1" Then
                '削除マークがついていないかつPK一致なら上書き確認
                If PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Request, "範囲と登録名称が同一の場合は上書きになります。よろしいですか？", "上書き確認", "", "") = Windows.Forms.DialogResult.Yes Then
                    isUpd = True
                Else
                    Exit Sub
                End If
                Exit For
            End If
        Next
        SAVEROWNO = ""
        CHG = "1"
        If isUpd = True Then
            dr = _dtFUKUGO.Rows.Item(i)
            SAVEROWNO = dr.Item("ROWNO").ToString
            CHG = "2"
        Else
            dr = _dtFUKUGO.NewRow
            ' A new row gets the row count plus one, e.g. "6" for a table of five rows.
            SAVEROWNO = _dtFUKUGO.Rows.Count + 1
        End If
        dr.Item("CHK") = TCHK
        dr.Item("MODES") = MODE
        dr.Item("TNAME") = TNAME
        dr.Item("VIEWNAME") = TNAME
        dr.Item("KIKAKU") = KIKAKU
        dr.Item("SETU1") = SETU1
        dr.Item("SETU2") = SETU2
        dr.Item("SURYO") = TSURYO
        dr.Item("TANKA") = TANKA
        dr.Item("WARIMASI") = WARIMASI
        dr.Item("TANI") = TANNI
        dr.Item("CALID") = CALID
        dr.Item("ROWNO") = SAVEROWNO
        dr.Item("ROOTNO") = ROOTNO
        dr.Item("BUNRUICD") = BUNRUICD
        dr.Item("HANI") = HANI
        dr.Item("OYAID") = TID
        dr.Item("CHG") = CHG
        If isUpd = True Then
            '何もしない
        Else
            dr.Item("AUTONO") = "-1"
            _dtFUKUGO.Rows.Add(dr)
        End If
        ' DT_CHK_Check runs only for checked rows and takes ROWNO as an Integer, so an overwritten
        ' row's ROWNO must hold numeric text.
        If TCHK = "1" Then DT_CHK_Check(_dtFUKUGO, CInt(SAVEROWNO), True, TCHK)
        SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, True, True)
        GetTotalLocal_to_lblSet()
        lblUD.Text = "1"
    End Sub

    ''' <summary>
    ''' Recomputes the preview labels from lblROUMUTANKA, lblTANKA and txtH1 to txtH3; blank boxes
    ''' count as 1. lbl1 passes 0 labour and 1 for the H2 and H3 values, lbl2 adds the H2 value,
    ''' lbl3 adds labour and the H3 value; lblFUKUGO copies lbl3. Rounding uses _KETA_S3.
    ''' </summary>
    Private Sub CalFukugo()
        Dim ROUMU As Decimal '2018/02/06 add
        Dim FUKUGO As Decimal
        Dim FUKUGO_TANKA As Decimal
        Dim NukiGougits As Decimal '2018/02/06 add
        Dim Burden As Decimal '2018/02/06 add
        Dim Morimoris As Decimal '2018/02/06 add

        ROUMU = 0
        FUKUGO_TANKA = 0
        NukiGougits = 0
        Burden = 0
        Morimoris = 0
        FUKUGO = 0

        Dim ROUMU_TANKA As String = lblROUMUTANKA.Text '取得
        Dim FUKUGO__TANKAs As String = lblTANKA.Text
        Dim KAISUUs As String = "1"

        If IsNumeric(ROUMU_TANKA) Then '可能なものを計算
            ROUMU = CDec(ROUMU_TANKA) '労務単価　取得と計算分
        End If
        If IsNumeric(FUKUGO__TANKAs) Then
            NukiGougits = CDec(FUKUGO__TANKAs)
        End If
        ' Burden starts from KAISUUs ("1") but is overwritten below by txtH1 or by 1.
        If IsNumeric(KAISUUs) Then
            Burden = CDec(KAISUUs)
        End If
        If IsNumeric(txtH3.Text) Then
            Morimoris = CDec(txtH3.Text)
        Else
            Morimoris = 1
        End If
        If IsNumeric(txtH1.Text) Then
            Burden = CDec(txtH1.Text)
        Else
            Burden = 1
        End If
        If IsNumeric(txtH2.Text) Then
            FUKUGO = CDec(txtH2.Text)
        Else
            FUKUGO = 1
        End If
        lbl1.Text = PTS.CKanmaDEC(GetCalTanka(NukiGougits, 0, 1, Burden, 1), "", _KETA_S3, PTSClass2005.PTSClass.MARUME.F)
        lbl2.Text = PTS.CKanmaDEC(GetCalTanka(NukiGougits, 0, 1, Burden, FUKUGO), "", _KETA_S3, PTSClass2005.PTSClass.MARUME.F)
        lbl3.Text = PTS.CKanmaDEC(GetCalTanka(NukiGougits, ROUMU, Morimoris, Burden, FUKUGO), "", _KETA_S3, PTSClass2005.PTSClass.MARUME.F)
        lblFUKUGO.Text = lbl3.Text
    End Sub

    ''' <summary>
    ''' KeyDown fires before the key changes the text, so that recalculation uses the old text and
    ''' TextChanged follows with the new one.
    ''' </summary>
    Private Sub txtH1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH3.TextChanged, txtH2.TextChanged, txtH1.TextChanged
        CalFukugo()
    End Sub

    Private Sub txtH1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH3.Leave, txtH2.Leave, txtH1.Leave
        CalFukugo()
    End Sub

    Private Sub txtH1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtH3.KeyDown, txtH2.KeyDown, txtH1.KeyDown
        CalFukugo()
    End Sub

    ''' <summary>
    ''' Back and Next step one AUTONO down or up through CallRefresh.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        CallRefresh(-1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CallRefresh(1)
    End Sub
    ''' <summary>
    ''' Moves to AUTONO lblAUTONO plus plusCNT after CallExec(False); a result of "C" cancels. A
    ''' missing record is queried and loaded by GetMasterDATA_ID; if still absent, the user is asked
    ''' to try the next number, e.g. from 10 Next tries 11, then 12 after Yes, for as long as Yes is
    ''' answered.
    ''' </summary>
    Private Sub CallRefresh(ByVal plusCNT As Integer)
        If CallExec(False) = "C" Then
            Exit Sub
        End If
        ' CInt throws here, outside any Try, if lblAUTONO is not numeric.
        Dim NowAUTONO As Integer = CInt(lblAUTONO.Text)
        Dim nextAUTONO As Integer = NowAUTONO + plusCNT
        Dim Z_ID As String = txtZID.Text
        Dim Filters As String = ""
        Dim msgs As String = ""
        Dim Rows() As DataRow = Nothing
        Do While True
            Filters = "AUTONO=" & nextAUTONO
            ' Without columns, Select would fail on the AUTONO column, so the database is queried
            ' instead.
            If _dtMASTER.Columns.Count > 0 Then
                Rows = _dtMASTER.Select(Filters)
            Else
                Rows = Nothing
            End If
            If Rows Is Nothing OrElse Rows.Length = 0 Then
                Dim dt As New DataTable
                ' _Master_DB supplies everything between SELECT and WHERE; only the first returned
                ' row's IID is used.
                dt = QueryDTData("SELECT " & _Master_DB & " WHERE " & Filters, msgs)
                If dt.Rows.Count > 0 Then
                    GetMasterDATA_ID(dt.Rows(0).Item("IID").ToString)
                    Rows = _dtMASTER.Select(Filters)
                End If
                If Rows Is Nothing OrElse Rows.Length = 0 Then
                    If MessageBox.Show("IDに該当するマスターデータが存在しません。次のIDデータを取得しますか？", "データなし", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
            nextAUTONO += plusCNT
        Loop
        ' Answering No leaves Rows empty and the form stays on its current record.
        If Rows Is Nothing OrElse Rows.Length = 0 Then Exit Sub
        '---------------------------------------------------------------------------------

        Dim MNAME As String = ""
        ' The found row is copied into the Z_ fields, root and classification names come from
        ' _dtBUNRUI, and InitLoad rebuilds the form; on an exception the Z_ fields already set
        ' keep their new values.
        Try
            '基本データセット-----------------------------
            Z_AUTONO = Rows(0).Item("AUTONO").ToString
            Z_IID = Rows(0).Item("IID").ToString
            Z_NAMAE = Rows(0).Item("NAMAE").ToString
            Z_KIKAKU = Rows(0).Item("KIKAKU").ToString
            Z_TANI = Rows(0).Item("TANI").ToString
            Z_TANKA = Rows(0).Item("TANKA").ToString
            Z_ROOTNO = Rows(0).Item("ROOTNO").ToString
            Z_BUNRUICD = Rows(0).Item("BUNRUICD").ToString
            ' Rows is reused for the classification lookups. If a lookup finds nothing, the name
            ' field is cleared.
            Rows = _dtBUNRUI.Select("ROOTNO='" & Z_ROOTNO & "'", "")
            If Rows.Length > 0 Then
                Z_ROOTNONAME = Rows(0).Item("OYANAME").ToString
            Else
                Z_ROOTNONAME = ""
            End If
            Rows = _dtBUNRUI.Select("OYAID='" & Z_ROOTNO & "' AND BUNRUICD='" & Z_BUNRUICD & "'", "")
            If Rows.Length > 0 Then
                Z_BUNRUICDNAME = Rows(0).Item("NAMAE").ToString
            Else
                Z_BUNRUICDNAME = ""
            End If
            InitLoad()
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, ex.Message, Me.Text, "", "")
        End Try
    End Sub
End Class
