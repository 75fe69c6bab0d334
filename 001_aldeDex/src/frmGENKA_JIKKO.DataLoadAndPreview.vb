Imports PTSClass2005

Partial Public Class frmGENKA_JIKKO


    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナで生成されたコード "


#End Region

    ''' <summary>
    ''' Fills the two checked lists with the NAMAE values of dtL and dtS, one item per row in table
    ''' order. Both lists are cleared first, so calling this again after the tables grow does not
    ''' add duplicates. Only the text is stored, so an item is matched back to its table row by
    ''' position or by name.
    ''' </summary>
    Private Sub setData_ctrl()

        chkDAIBUNRUI.Items.Clear()
        chkSHOBUNRUI.Items.Clear()

        Dim J, K As Integer
        Dim str, str2 As String
        For J = 0 To dtL.Rows.Count - 1
            str = ""
            str = dtL.Rows(J).Item("NAMAE").ToString
            chkDAIBUNRUI.Items.Add(str)
        Next
        For K = 0 To dtS.Rows.Count - 1
            str2 = ""
            str2 = dtS.Rows(K).Item("NAMAE").ToString
            chkSHOBUNRUI.Items.Add(str2)
        Next
    End Sub
    Private Sub GEtNIPPO()
        Dim SQLtxt, N2 As String
        Dim dtData As DataTable
        SQLtxt = ""
        N2 = ""
        dtData = New DataTable
        ' Months are kept as four-digit yyMM text, so the string comparisons below order months
        ' correctly.
        _SYM = dtpSTART.Value.ToString("yyMM")
        _EYM = dtpEND.Value.ToString("yyMM")

        '日報が同じデータならば再度データの取得をしない
        If _SYM = _bkSYM And _EYM = _bkEYM Then
            Exit Sub
        End If

        _bkSYM = _SYM
        _bkEYM = _EYM

        Dim KAISI = dtpSTART.Value
        ' Rows and columns are both cleared, so the first month's result replaces the table
        ' structure through Copy below.
        _dtNIPPO.Clear()
        _dtNIPPO.Columns.Clear()

        While True
            ' The loop ends only here. A start month after the end month runs no query and leaves
            ' _dtNIPPO empty. A three-month range runs three queries, one per monthly table.
            If KAISI.ToString("yyMM") > dtpEND.Value.ToString("yyMM") Then Exit Sub

            Dim dtWork As New DataTable
            ' Daily reports are split into one table per month, and the table name is built from
            ' the month text.
            Dim NIPPO_yyMM As String = "NIPPO_" & KAISI.ToString("yyMM")
            SQLtxt = "SELECT " & NIPPO_yyMM & ""
            SQLtxt = SQLtxt & " WHERE KENMEIID='" & txtKenmeiID.Text & "' AND KENMEIEDA='" & txtKENMEIEDA.Text & "'"
            SQLtxt = SQLtxt & " ORDER BY YMD"
            dtWork = QueryDTData(SQLtxt, N2)
            ' While _dtNIPPO is still empty (the first month, or earlier months that returned
            ' nothing), the month's table is copied in whole. After that, each month's rows are
            ' merged into it.
            If _dtNIPPO.Rows.Count > 0 Then
                _dtNIPPO.Merge(dtWork)
            Else
                _dtNIPPO = dtWork.Copy
            End If

            ' AddMonths keeps the day where it can and clamps it to the month's last day
            ' otherwise. Only yyMM is compared, so the day does not matter.
            KAISI = KAISI.AddMonths(1)
        End While

    End Sub

    ''' <summary>
    ''' Adds rows to _dtMain for one source: estimates (CATE 'M'), daily reports ('N') or
    ''' outsourcing ('G'). It also adds names to the lookup tables dtL, dtS and dtM. Estimates are
    ''' handled entirely in their own case and leave the method there, so the shared loop below
    ''' serves only NIPPO and GAICHU. In every mode, a row whose key is already in _dtMain for the
    ''' same CATE is skipped, so calling the method again adds only new rows.
    ''' </summary>
    Private Sub GetMituAndNippoData(ByVal MODEs As GETMODES)
        Dim SQLtxt, N2, AUTONO As String
        Dim dtData As DataTable
        Dim COT As DataRow
        Dim COT2() As DataRow = Nothing
        SQLtxt = ""
        N2 = ""
        dtData = New DataTable
        Dim myAUTONO As String = "0"
        Dim myKENMEIEDA As String = "0"

        Dim dataMITU() As DataRow

        Select Case MODEs

            Case frmGENKA_JIKKO.GETMODES.MITU
                Dim dtMITU1 As New DataTable
                Dim dtMITU2 As New DataTable

                dataMITU = _dtMITU.Select("", "")

                ' The grouped rows come back as dtData. Parent and child class names are then read
                ' from dtMITU2 and dtMITU1, which are passed in empty.
                dtData = pubModule.pubGroupBunrui(dataMITU, dtKK, Nothing, myKENMEIEDA, myAUTONO, Nothing, dtMITU1, dtMITU2)

                For r As Integer = 0 To dtData.Rows.Count - 1
                    AUTONO = dtData.Rows(r).Item("AUTONO").ToString
                    ' AUTONO is put in the filter without quotes, so it is compared as a number.
                    COT2 = _dtMain.Select("CATE='M' AND AUTONO=" & AUTONO) 'データテーブルの該当AUTONOデータ検索

                    If COT2.Length > 0 Then Continue For 'データテーブル内で重複行の場合は次処理へ


                    COT = _dtMain.NewRow
                    COT("CATE") = "M"
                    COT("AUTONO") = AUTONO
                    COT("ROOTNO") = dtData.Rows(r).Item("ROOTNO").ToString
                    COT("BUNRUICD") = dtData.Rows(r).Item("BUNRUICD").ToString

                    ' Assumes dtMITU2 has a row for this ROOTNO and dtMITU1 one for this BUNRUICD.
                    ' With no match, COT2(0) throws.
                    COT2 = dtMITU2.Select("ROOTNO='" & dtData.Rows(r).Item("ROOTNO").ToString & "'")
                    COT("OYANAME") = COT2(0).Item("NAMAE").ToString
                    COT2 = dtMITU1.Select("BUNRUICD='" & dtData.Rows(r).Item("BUNRUICD").ToString & "'")
                    COT("KONAME") = COT2(0).Item("NAMAE").ToString

                    COT("KID") = dtData.Rows(r).Item("KID").ToString
                    COT("NAMAE") = dtData.Rows(r).Item("NAMAE").ToString
                    COT("KIKAKU") = dtData.Rows(r).Item("KIKAKU").ToString
                    COT("TANI") = dtData.Rows(r).Item("TANI").ToString
                    COT("SURYO") = dtData.Rows(r).Item("SURYO").ToString
                    COT("VIEWTANKA") = dtData.Rows(r).Item("URINEKINGAKU").ToString
                    COT("TANKA") = dtData.Rows(r).Item("GENKAKINGAKU").ToString
                    _dtMain.Rows.Add(COT)

                    Dim bNAMAE As String = COT("NAMAE").ToString

                    COT2 = dtM.Select("NAMAE='" & EscapeSql(bNAMAE) & "'") 'データテーブル内で同じ名前の「見積」をチェック
                    If COT2.Length > 0 Then
                        ' Inside the MITU case this condition is never true, so an existing name
                        ' stays unchanged and only new names are added to dtM.
                        If MODEs = GETMODES.NIPPO Then COT2(0).Item("NAMAE") = bNAMAE & "*"
                    Else
                        COT = dtM.NewRow
                        COT("NAMAE") = bNAMAE
                        dtM.Rows.Add(COT)
                    End If
                Next

                ' Adds each parent class from the estimate grouping to dtL once, keyed by ROOTNO.
                For p As Integer = 0 To dtMITU2.Rows.Count - 1
                    Dim rootno, oyaname As String
                    rootno = "" : oyaname = ""
                    rootno = dtMITU2.Rows(p).Item("ROOTNO").ToString
                    oyaname = dtMITU2.Rows(p).Item("NAMAE").ToString

                    COT2 = dtL.Select("ROOTNO='" & rootno & "'")
                    If COT2.Length > 0 Then Continue For 'データテーブル内で重複行の場合は次処理へ

                    COT = dtL.NewRow
                    COT("ROOTNO") = rootno
                    COT("NAMAE") = oyaname
                    dtL.Rows.Add(COT)
                Next

                ' Adds each child class to dtS once, keyed by the pair of parent ROOTNO (stored as
                ' OYAID) and BUNRUICD.
                For q As Integer = 0 To dtMITU1.Rows.Count - 1
                    Dim rootno, bunruicd, oyaname, konaname As String
                    rootno = "" : bunruicd = "" : oyaname = "" : konaname = ""
                    rootno = dtMITU1.Rows(q).Item("ROOTNO").ToString
                    konaname = dtMITU1.Rows(q).Item("NAMAE").ToString
                    bunruicd = dtMITU1.Rows(q).Item("BUNRUICD").ToString

                    COT2 = dtS.Select("OYAID='" & rootno & "' AND BUNRUICD='" & bunruicd & "'")
                    If COT2.Length > 0 Then Continue For 'データテーブル内で重複行の場合は次処理へ

                    COT = dtS.NewRow
                    COT("OYAID") = rootno
                    COT("BUNRUICD") = bunruicd
                    COT("NAMAE") = konaname
                    dtS.Rows.Add(COT)

                Next

                Exit Sub

            Case frmGENKA_JIKKO.GETMODES.NIPPO
                GEtNIPPO()
                ' A copy is used, so rows added or changed later do not affect the cached _dtNIPPO
                ' that GEtNIPPO may reuse.
                dtData = _dtNIPPO.Copy

            Case frmGENKA_JIKKO.GETMODES.GAICHU
                SQLtxt = "SELECT GAICHU"
                SQLtxt = SQLtxt & " WHERE ROOTNO<>'0' AND KENMEIID='" & txtKenmeiID.Text & "' AND EDA='" & txtKENMEIEDA.Text & "' AND (DELMARK IS NULL OR DELMARK='')"
                dtData = pubModule.QueryDTData(SQLtxt, N2)
                ' With no outsourcing rows the method ends here. An empty daily-report table
                ' simply runs the loop below zero times.
                If dtData.Rows.Count = 0 Then Exit Sub

        End Select



        For i As Integer = 0 To dtData.Rows.Count - 1
            Dim ROOTNO, BUNRUICD, WORKMEI, KID, KNAME, OYA, KO As String '見積名 
            ROOTNO = dtData.Rows(i).Item("ROOTNO").ToString
            BUNRUICD = dtData.Rows(i).Item("BUNRUICD").ToString
            WORKMEI = dtData.Rows(i).Item("NAMAE").ToString
            KID = ""
            OYA = "" : KO = ""
            KNAME = ""

            ' Rows named 作業時間 or T:作業時間 always go to class 8000 (労務費), whether or not they carry
            ' class codes. Other rows missing either code go to NOID (未分類データ).
            If ROOTNO = "" Or BUNRUICD = "" Then
                '基本が無いないデータの処理
                If WORKMEI = "作業時間" Or WORKMEI = "T:作業時間" Then  '220721
                    ROOTNO = "8000" : BUNRUICD = "8000"
                    OYA = "労務費" : KO = OYA
                Else
                    ROOTNO = "NOID" : BUNRUICD = "NOID"
                    OYA = "未分類データ" : KO = OYA
                End If
            Else
                '基本が有るデータ
                '「作業時間」のチェック
                If WORKMEI = "作業時間" Or WORKMEI = "T:作業時間" Then  '220705
                    ROOTNO = "8000" : BUNRUICD = "8000"
                    OYA = "労務費" : KO = OYA
                Else
                    '親名取得
                    Dim str() As DataRow = _dtBUNRUI.Select("ROOTNO='" & ROOTNO & "'")
                    If str.Length > 0 Then
                        OYA = str(0).Item("OYANAME").ToString
                        If OYA = "" Then OYA = str(0).Item("NAMAE").ToString
                    Else
                        OYA = WORKMEI
                    End If

                    str = _dtBUNRUI.Select("OYAID='" & ROOTNO & "' AND BUNRUICD='" & BUNRUICD & "'")
                    If str.Length > 0 Then
                        KO = str(0).Item("NAMAE").ToString
                    Else
                        KO = WORKMEI
                    End If
                End If
            End If

            'データテーブルへの格納
            If MODEs = frmGENKA_JIKKO.GETMODES.NIPPO Then


                KID = dtData.Rows(i).Item("KID").ToString

                '除外マスター工事以外は登録されている工事IDを取得
                '「作業時間」をトラップしない
                If ROOTNO.Substring(0, 2) = "90" Or ROOTNO.Substring(0, 2) = "99" Or ROOTNO = "NOID" Then
                Else
                    COT2 = dtKK.Select("IID='" & KID & "'")
                    If COT2.Length > 0 Then
                        KNAME = COT2(0).Item("NAMAE").ToString
                    End If

                    '大分類データテーブルの補完更新
                    COT2 = dtL.Select("ROOTNO='" & ROOTNO & "'")
                    If COT2.Length > 0 Then
                        ' The new name is built from OYA, not from the stored name, so repeated
                        ' hits leave one asterisk rather than adding more. New entries get the
                        ' plain name.
                        If MODEs = GETMODES.NIPPO Then COT2(0).Item("NAMAE") = OYA & "*"
                    Else
                        COT = dtL.NewRow
                        COT("ROOTNO") = ROOTNO
                        COT("NAMAE") = OYA
                        dtL.Rows.Add(COT)
                    End If
                    '小分類データテーブルの補完更新
                    COT2 = dtS.Select("OYAID='" & ROOTNO & "' AND BUNRUICD='" & BUNRUICD & "'")
                    If COT2.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then COT2(0).Item("NAMAE") = KO & "*"
                    Else
                        COT = dtS.NewRow
                        COT("OYAID") = ROOTNO
                        COT("BUNRUICD") = BUNRUICD
                        COT("NAMAE") = KO
                        dtS.Rows.Add(COT)
                    End If
                    '見積名データテーブルの補完更新
                    COT2 = dtM.Select("NAMAE='" & EscapeSql(WORKMEI) & "' OR NAMAE='" & EscapeSql(WORKMEI) & "*'")
                    If COT2.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then COT2(0).Item("NAMAE") = WORKMEI & "*"
                    Else
                        COT = dtM.NewRow
                        COT("NAMAE") = WORKMEI
                        dtM.Rows.Add(COT)
                    End If
                End If


            End If


            'メインデータテーブルへの格納
            Dim flgkid As String = dtData.Rows(i).Item("AUTONO").ToString
            If MODEs = GETMODES.NIPPO Then flgkid = dtData.Rows(i).Item("YMD").ToString & flgkid 'AUTONO repeats across the months' tables
            Dim TABLENAME As String = ""
            Select Case MODEs
                Case GETMODES.NIPPO
                    ' At this point MODEs is NIPPO or GAICHU, so COT2 always holds a fresh lookup
                    ' before the duplicate check below.
                    COT2 = _dtMain.Select("CATE='N' AND AUTONO=" & flgkid)
                    TABLENAME = "N"
                Case GETMODES.GAICHU
                    COT2 = _dtMain.Select("CATE='G' AND AUTONO=" & flgkid)
                    TABLENAME = "G"
            End Select
            If COT2.Length > 0 Then Continue For 'データテーブル内で重複行の場合は次処理へ

            'メインデータテーブルの新規データ行へ格納
            COT = _dtMain.NewRow
            COT("CATE") = TABLENAME
            COT("AUTONO") = flgkid
            COT("ROOTNO") = ROOTNO
            COT("BUNRUICD") = BUNRUICD
            COT("OYANAME") = OYA
            COT("KONAME") = KO
            COT("KID") = KID
            COT("KNAME") = KNAME
            COT("NAMAE") = WORKMEI
            ' Outsourcing rows keep the supplier code and name joined with a colon. The other
            ' modes fill spec and unit instead.
            If MODEs = GETMODES.GAICHU Then
                COT("GAICHU") = dtData.Rows(i).Item("GAICHUCD").ToString & ":" & dtData.Rows(i).Item("GAICHU").ToString
            Else
                COT("KIKAKU") = dtData.Rows(i).Item("KIKAKU").ToString
                COT("TANI") = dtData.Rows(i).Item("TANI").ToString
            End If

            ' The working and display columns get the same converted text for both quantity and
            ' unit price.
            COT("SURYO") = PTS.CKanmaDEC(dtData.Rows(i).Item("SURYO").ToString, "", CType(2, PTSClass.MARUMEKETA), CType(1, PTSClass.MARUME))
            COT("VIEWSURYO") = PTS.CKanmaDEC(dtData.Rows(i).Item("SURYO").ToString, "", CType(2, PTSClass.MARUMEKETA), CType(1, PTSClass.MARUME))
            COT("VIEWTANKA") = PTS.CKanmaDEC(dtData.Rows(i).Item("TANKA").ToString, "", CType(2, PTSClass.MARUMEKETA), CType(1, PTSClass.MARUME))
            COT("TANKA") = PTS.CKanmaDEC(dtData.Rows(i).Item("TANKA").ToString, "", CType(2, PTSClass.MARUMEKETA), CType(1, PTSClass.MARUME))
            _dtMain.Rows.Add(COT)

        Next
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()


    End Sub
    ''' <summary>
    ''' Fills the project fields from KENMEIM for the selected ID and branch, resets the total
    ''' labels to 0, and loads the notes table JK_KIJI for the same project.
    ''' </summary>
    Private Sub GetKenmeiData()
        Dim dtw As DataTable
        Dim SQLtxt, n2, MsgT As String
        SQLtxt = ""
        n2 = ""
        dtw = New DataTable
        SQLtxt = "SELECT KENMEIM WHERE IID='" & _KENMEIID & "' AND EDA='" & _KENMEIEDA & "' ORDER BY IID"
        dtw = QueryDTData(SQLtxt, n2)
        If dtw.Rows.Count > 0 Then
            txtKOUKIS.Text = dtw.Rows(0).Item("KOUKIS").ToString
            txtKOUKIE.Text = dtw.Rows(0).Item("KOUKIE").ToString
            txtJSAKI.Text = dtw.Rows(0).Item("TSAKI").ToString
            txtJKINGAKU.Text = dtw.Rows(0).Item("TKINGAKU").ToString
            txtTANTO.Text = dtw.Rows(0).Item("SHAIN").ToString
        End If
        MsgT = "登録無し"
        ' With no matching project row the boxes are not cleared, so only the ones that are empty
        ' get the 登録無し placeholder.
        If txtKOUKIS.Text = "" Then txtKOUKIS.Text = MsgT
        If txtKOUKIE.Text = "" Then txtKOUKIE.Text = MsgT
        If txtTANTO.Text = "" Then txtTANTO.Text = MsgT
        If txtJSAKI.Text = "" Then txtJSAKI.Text = MsgT
        If txtJKINGAKU.Text = "" Then txtJKINGAKU.Text = MsgT
        lblGTOTAL.Text = "0"
        lblMTOTAL.Text = "0"
        lblUTOTAL.Text = "0"
        lblSA_TOTAL.Text = "0"
        lblGAICHUTOTAL.Text = "0"

        SQLtxt = "SELECT JK_KIJI WHERE KENMEIID='" & _KENMEIID & "' AND KENMEIEDA='" & _KENMEIEDA & "'"
        _dtKIJI = QueryDTData(SQLtxt, n2)

        ' n2 is checked after the call for error text. When it contains ERR051, the notes table is
        ' created with the listed columns and then read again.
        If n2.IndexOf("ERR051") > -1 Then
            Dim WKDT As DataTable
            WKDT = New DataTable
            SQLtxt = "CREATE JK_KIJI"
            SQLtxt = SQLtxt & " KENMEIID,KENMEIEDA,ROOTNO,BUNRUICD,NAMAE,KIJI,JIKKO1,JIKKO2,ZOGEN"
            SQLtxt = SQLtxt & ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"

            WKDT = QueryDTData(SQLtxt, n2)
            SQLtxt = "SELECT JK_KIJI"
            _dtKIJI = QueryDTData(SQLtxt, n2)
        End If

    End Sub

    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click

        Dim KenmeiForm As New frmSelectKenmei
        ' Cancelling the dialog leaves the current project and all loaded data unchanged.
        If (KenmeiForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtKenmeiID.Text = KenmeiForm.KENMEIID
            txtKENMEIEDA.Text = KenmeiForm.KENMEIEDA
            txtKENMEI.Text = KenmeiForm.KENMEINAME
            _KENMEIID = KenmeiForm.KENMEIID
            _KENMEIEDA = KenmeiForm.KENMEIEDA

            ' The fields are set before InitOriginal runs, so the reload works on the newly chosen
            ' project.
            InitOriginal()

        End If
    End Sub

    Private Sub btnNIPPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNIPPO.Click
        ' Reloads for the current project, for example after the date range changes.
        InitOriginal()

    End Sub

    ''' <summary>
    ''' Clears all checks and selections. The class combo goes back to its first entry when it has
    ''' any.
    ''' </summary>
    Private Sub btnCLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLEAR.Click

        Dim I As Integer

        For I = 0 To chkDAIBUNRUI.Items.Count - 1
            chkDAIBUNRUI.SetItemChecked(I, False)
        Next
        For I = 0 To chkSHOBUNRUI.Items.Count - 1
            chkSHOBUNRUI.SetItemChecked(I, False)
        Next
        chkDAIBUNRUI.ClearSelected()
        chkSHOBUNRUI.ClearSelected()
        If cmbBUNRUI2.Items.Count > 0 Then cmbBUNRUI2.SelectedIndex = 0
        txtKIJI.Text = ""

    End Sub

    Private Sub chkDAIBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDAIBUNRUI.SelectedIndexChanged

    End Sub


    Private Sub chkSHOBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSHOBUNRUI.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim str As String = ""
        Dim CR() As DataRow = Nothing

        If Not _ViewDT Is Nothing Then
            _ViewDT = New DataTable
            _ViewDT.Clear()
        End If

        ' The preview prints whatever table is bound to the grid at this moment.
        _ViewDT = DataGridView1.DataSource

        If _ViewDT Is Nothing Then
            PTS.ShowMsg(CType(6, PTSClass.MsgType), "集計データを取得後実行してください。", "印刷プレビュー処理エラー", "", "")
            Exit Sub
        End If

        If _ViewDT.Rows.Count > 0 Then
        Else
            PTS.ShowMsg(CType(6, PTSClass.MsgType), "集計内容がありません。", "印刷プレビュー処理エラー", "", "")
            Exit Sub
        End If

        ' When no detail printer is stored, the cover-sheet printer is used.
        If PrinterName_SHOSAI = "" Then
            PrinterName_SHOSAI = PrinterName_HYOUSHI
        End If

        PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
        PrintDocument1.DefaultPageSettings.Margins.Left = 0
        PrintDocument1.DefaultPageSettings.Margins.Right = 0
        PrintDocument1.DefaultPageSettings.Margins.Top = 0
        PrintDocument1.DefaultPageSettings.Landscape = False
        PrintDocument1.PrinterSettings.PrinterName = PrinterName_SHOSAI
        PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = False

        ' The dialog starts from the document's settings, so the printer set above is preselected.
        PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
        PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = False

        'ダイアログで選択されたプリンタで印刷プレビューを表示する
        If (PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        End If

        ' The printer name is stored even when the dialog is cancelled. In that case it is the one
        ' set before the dialog opened.
        PTS.SetPARAM("PRINTER", "SHOSAI", PrintDocument1.PrinterSettings.PrinterName, "")
    End Sub

    ''' <summary>
    ''' Runs at the start of each print job, including the preview, so paging counters and running
    ''' totals start again from zero. A preview followed by real printing therefore prints the same
    ''' pages.
    ''' </summary>
    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        _KID = 0

        _TotalTanka = 0 : _HTotalTanka = 0
        _ALLTotalTanka = 0
        _KGID = ""
        _KGID_Back = ""

        _IsShukei = False
        _IsKEnd = True
        _IsHEnd = True

        _intK = 0 : _intH = 0

        KN1 = 0
        KN2 = 0

        ' Takes all rows of the bound table as they stand when printing begins, and the pages
        ' print from this set.
        _ViewDR = _ViewDT.Select("")

        _prtMode = PrtMode.DATA
    End Sub

End Class
