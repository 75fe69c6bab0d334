Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports PTSClass2005


Partial Module pubModule

    ''' ------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 引数の見積書ID.枝番を基に売値を計算する
    ''' </summary>
    ''' <param name="drMain">見積DataRow </param>
    ''' <returns>売値データテーブル</returns>
    ''' <remarks></remarks>
    ''' <hisotry>
    ''' 2010/07/16 対象部材の複数選択による行追加に対応
    ''' </hisotry>
    ''' ------------------------------------------------------------------------------------------
    Public Function pubGroupBunrui(ByVal drMain As DataRow(), ByVal dtKK As DataTable, _
                                   ByRef M_Total As String, ByRef G_Total As String, ByRef U_Total As String, _
                                   ByRef H_Total As String, ByRef sBUNRUI As DataTable, ByRef Bunrui As DataTable) As DataTable

        '見積明細
        Dim Ccnt As Integer = 0
        ' The first argument of each setProperty becomes COLNAME, which names a DataTable column
        ' below. The array has 100 slots and is trimmed to Ccnt inside the Try, so Ccnt must be
        ' incremented after every definition or the next call overwrites the previous one.
        Dim COL_DATA(99) As ColData
        COL_DATA(Ccnt).setProperty("KID", "工事項目名称", 80, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("NAMAE", "名称", 180, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("KIKAKU", "規格", 150, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("SURYOR", "数量割増", 40, ColData.TYPES.strRight, False, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("SSURYO", "見積数量", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("TANI", "単位", 40, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("TANKA", "見積り単価", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("KINGAKU", "金額", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("URINER", "売値率", 60, ColData.TYPES.strRight, False, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("URINE", "売値単価", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("URINEKINGAKU", "売値金額", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("GENKAR", "原価率", 60, ColData.TYPES.strRight, False, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("GENKA", "原価単価", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("GENKAKINGAKU", "原価金額", 60, ColData.TYPES.strRight, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, True, False)
        Ccnt += 1
        COL_DATA(Ccnt).setProperty("CHG", "CHG", 60, ColData.TYPES.str, True, True, False)
        Ccnt += 1

        '分類
        Dim Bcnt As Integer = 0
        ' These six column names are added to both dtGBun and dtGBunType. The summing loop writes
        ' ROOTNO, BUNRUICD, NAMAE and the three amount columns by these exact names.
        Dim COL_DATABUN(99) As ColData
        COL_DATABUN(Bcnt).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 60, ColData.TYPES.str, False, True, False)
        Bcnt += 1
        COL_DATABUN(Bcnt).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, False, True, False)
        Bcnt += 1
        COL_DATABUN(Bcnt).setProperty("NAMAE", "名称", 120, ColData.TYPES.str, False, True, False)
        Bcnt += 1
        COL_DATABUN(Bcnt).setProperty("KINGAKU", "見積り登録合計", 100, ColData.TYPES.strRight, False, True, False)
        Bcnt += 1
        COL_DATABUN(Bcnt).setProperty("URINEKINGAKU", "売り値合計", 100, ColData.TYPES.strRight, False, True, False)
        Bcnt += 1
        COL_DATABUN(Bcnt).setProperty("GENKAKINGAKU", "原価合計", 100, ColData.TYPES.strRight, False, True, False)
        Bcnt += 1

        '金額、売値、原価率
        Dim Mkin As Decimal = 0, Ukin As Decimal = 0, Rkin As Decimal = 0, HJIkin As Decimal = 0
        ' dt gets one row per included detail line, dtGBunType one row per ROOTNO, and dtGBun one
        ' row per ROOTNO and BUNRUICD pair.
        Dim dt As New DataTable
        Dim dtGBunType As New DataTable
        Dim dtGBun As New DataTable


        Dim dr As DataRow, drSelect() As DataRow
        Dim Tarr(), Clm(), Htxt(), Ftxt() As String



        Try
            ' Trimming leaves exactly 20 and 6 entries, so the Length-based loops below see only
            ' defined columns.
            ReDim Preserve COL_DATA(Ccnt - 1)
            ReDim Preserve COL_DATABUN(Bcnt - 1)

            '見積明細
            '<< 見出し >>
            ReDim Clm(COL_DATA.Length - 1)
            ReDim Htxt(COL_DATA.Length - 1)
            '分類
            '<< 見出し >>
            ReDim Ftxt(COL_DATABUN.Length - 1)
            ReDim Tarr(COL_DATABUN.Length - 1)

            Dim Tcnt As Integer = 0
            ' Columns.Add with only a name creates String columns. Every value in dt is therefore
            ' stored as text, and the arithmetic below converts it back with CDec.
            For Dcnt As Integer = 0 To COL_DATA.Length - 1
                dt.Columns.Add(COL_DATA(Dcnt).COLNAME)
                Clm(Tcnt) = COL_DATA(Dcnt).GetColText
                Htxt(Tcnt) = COL_DATA(Dcnt).COLNAME
                Tcnt += 1
            Next Dcnt


            '-------------------------------------------------
            '分類
            Tcnt = 0
            For Dcnt As Integer = 0 To COL_DATABUN.Length - 1
                dtGBun.Columns.Add(COL_DATABUN(Dcnt).COLNAME)
                dtGBunType.Columns.Add(COL_DATABUN(Dcnt).COLNAME)


                Ftxt(Tcnt) = COL_DATABUN(Dcnt).GetColText
                Tarr(Tcnt) = COL_DATABUN(Dcnt).COLNAME
                Tcnt += 1
            Next Dcnt

            '集計対象】の行数分(件数分）
            For iMcnt As Integer = 0 To drMain.Length - 1

                ' KID is matched against dtKK.IID to build the "id:name" label stored in the KID
                ' column.
                Dim IID As String = drMain(iMcnt).Item("KID").ToString
                Dim KKID As String = ""
                Dim DBBUN As String = drMain(iMcnt).Item("BUNRUICD").ToString
                Dim DBROOT As String = drMain(iMcnt).Item("ROOTNO").ToString
                Dim bKEIHI As Boolean = False

                ' A line counts as an expense line only when both codes start with "90" or "99".
                ' For example, BUNRUICD "9010" with ROOTNO "9000" gives True, but with ROOTNO
                ' "100" gives False. For expense lines the sale and cost rates are not applied, so
                ' both unit prices stay at the quoted price.
                If (DBBUN.StartsWith("90", StringComparison.Ordinal) Or DBBUN.StartsWith("99", StringComparison.Ordinal)) And (DBROOT.StartsWith("90", StringComparison.Ordinal) Or DBROOT.StartsWith("99", StringComparison.Ordinal)) Then bKEIHI = True

                ' Only a ROOTNO of exactly "800" is excluded, so "8000" is kept. Excluded lines
                ' are left out of dt, every total and both summaries.
                If DBROOT = "800" Then
                Else
                    '対象部材データ

                    dr = dt.NewRow

                    ' If no dtKK row has this IID, KKID stays "" and the KID column is blank
                    ' rather than holding the bare ID.
                    drSelect = dtKK.Select("IID='" & IID & "'")
                    If drSelect.Length > 0 Then
                        KKID = IID & ":" & drSelect(0).Item("NAMAE").ToString
                    End If
                    dr("CHG") = drMain(iMcnt).Item("CHG").ToString
                    dr("KID") = KKID
                    dr("ZID") = drMain(iMcnt).Item("ZID").ToString
                    dr("NAMAE") = drMain(iMcnt).Item("NAMAE").ToString
                    dr("KIKAKU") = drMain(iMcnt).Item("KIKAKU").ToString
                    dr("SURYO") = drMain(iMcnt).Item("SURYO").ToString
                    dr("TANI") = drMain(iMcnt).Item("TANI").ToString
                    ' The displayed unit price (VIEWTANKA) becomes TANKA, and all of the rate
                    ' calculations below start from it.
                    dr("TANKA") = drMain(iMcnt).Item("VIEWTANKA").ToString
                    ' The amount is recomputed with CKanmaDEC at KETA4 only when both quantity and
                    ' price are numeric. Otherwise the stored KINGAKU is copied, so a line with a
                    ' non-numeric quantity keeps its entered amount.
                    If IsNumeric(dr("TANKA")) And IsNumeric(dr("SURYO")) Then
                        dr("KINGAKU") = PTS.CKanmaDEC(dr("SURYO"), dr("TANKA"), PTSClass.MARUMEKETA.KETA4, PTSClass.MARUME.SISYAGONYU)
                    Else
                        '金額を入れる場合金額UP
                        dr("KINGAKU") = drMain(iMcnt).Item("KINGAKU").ToString
                    End If

                    dr("BUNRUICD") = drMain(iMcnt).Item("BUNRUICD").ToString
                    dr("ROOTNO") = drMain(iMcnt).Item("ROOTNO").ToString
                    dr("AUTONO") = drMain(iMcnt).Item("AUTONO").ToString

                    dr("URINER") = drMain(iMcnt).Item("URINER").ToString
                    dr("GENKAR") = drMain(iMcnt).Item("GENKAR").ToString
                    dr("SURYOR") = drMain(iMcnt).Item("SURYOR").ToString

                    ' The quote quantity is the quantity times the quantity markup. For example,
                    ' SURYO "10" and SURYOR "1.05" give the Decimal product 10.50, stored as
                    ' "10.50". If either value is not numeric, the plain quantity text is used.
                    Dim SSURYO As String = "0.0"
                    If IsNumeric(dr("SURYO").ToString) And IsNumeric(dr("SURYOR").ToString) Then
                        SSURYO = CDec(dr("SURYO").ToString) * CDec(dr("SURYOR").ToString)
                    Else
                        SSURYO = dr("SURYO").ToString
                    End If
                    dr("SSURYO") = SSURYO

                    ' Unit prices start as the quoted unit price and amounts start as the line
                    ' amount. Each is replaced only when its rate and inputs are numeric, so a
                    ' blank rate leaves the sale or cost figure equal to the quote.
                    Dim GK_TNK As String = dr("TANKA").ToString
                    Dim GT_TNK As String = dr("TANKA").ToString
                    Dim Uri_kin As String = dr("KINGAKU").ToString
                    Dim Gen_kin As String = dr("KINGAKU").ToString

                    '原価
                    Dim Genka_kin As String = "0"
                    '売値
                    '売値単価

                    If IsNumeric(dr("URINER").ToString) And IsNumeric(dr("TANKA").ToString) And Not bKEIHI Then
                        GK_TNK = PTS.CKanmaDEC(dr("TANKA").ToString, dr("URINER").ToString, PTSClass.MARUMEKETA.KETA4, PTSClass.MARUME.SISYAGONYU)
                    End If
                    dr("URINE") = GK_TNK
                    ' The sale amount multiplies by the marked-up SSURYO, whereas the cost amount
                    ' below multiplies by the raw SURYO.
                    If IsNumeric(GK_TNK) And IsNumeric(SSURYO) Then
                        Uri_kin = PTS.CKanmaDEC(GK_TNK, SSURYO, PTSClass.MARUMEKETA.KETA4, PTSClass.MARUME.SISYAGONYU)
                    End If
                    dr("URINEKINGAKU") = Uri_kin

                    '原価
                    If IsNumeric(dr("GENKAR").ToString) And IsNumeric(dr("TANKA").ToString) And Not bKEIHI Then
                        GT_TNK = PTS.CKanmaDEC(dr("TANKA").ToString, dr("GENKAR").ToString, PTSClass.MARUMEKETA.KETA4, PTSClass.MARUME.SISYAGONYU)
                    End If
                    dr("GENKA") = GT_TNK
                    If IsNumeric(GT_TNK) And IsNumeric(dr("SURYO").ToString) Then
                        Gen_kin = PTS.CKanmaDEC(GT_TNK, dr("SURYO").ToString, PTSClass.MARUMEKETA.KETA4, PTSClass.MARUME.SISYAGONYU)
                    End If
                    dr("GENKAKINGAKU") = Gen_kin
                    ' The row is added before the totals are taken. Each total adds only values
                    ' that pass IsNumeric, so non-numeric amounts are skipped rather than raising
                    ' an error.
                    dt.Rows.Add(dr)

                    If IsNumeric(dr("KINGAKU").ToString) Then
                        Mkin += CDec(dr("KINGAKU").ToString)
                    End If
                    If IsNumeric(Gen_kin) Then
                        Rkin += CDec(Gen_kin)
                    End If
                    If IsNumeric(Uri_kin) Then
                        Ukin += CDec(Uri_kin)
                    End If
                    If IsNumeric(Genka_kin) Then
                        HJIkin += CDec(Genka_kin)
                    End If
                End If

            Next
            '-------------------------------------------------------------


            '******合計金額の表示******
            If Not M_Total Is Nothing Then M_Total = Mkin.ToString("#,##0")
            ' A total is written only when the caller passed a non-Nothing string. Each is
            ' formatted as a whole number with thousands separators, so 1234567 becomes
            ' "1,234,567". M_Total sums KINGAKU, U_Total the sale amounts and G_Total the cost
            ' amounts.
            If Not U_Total Is Nothing Then U_Total = Ukin.ToString("#,##0")
            If Not G_Total Is Nothing Then G_Total = Rkin.ToString("#,##0")

            '************************
            '********分類DataSet部*********
            Dim OYAID As String = "", OYANAME As String = ""
            ' Each detail row is folded into two summaries in turn. Pass 0 adds it to dtGBunType
            ' keyed by ROOTNO, and pass 1 adds it to dtGBun keyed by ROOTNO and BUNRUICD.
            For iMcnt As Integer = 0 To dt.Rows.Count - 1
                Dim TUSIN_KIN As String = dt.Rows(iMcnt).Item("KINGAKU").ToString
                Dim URINE_KIN As String = dt.Rows(iMcnt).Item("URINEKINGAKU").ToString
                Dim GENKA_KIN As String = dt.Rows(iMcnt).Item("GENKAKINGAKU").ToString

                For iHcnt As Integer = 0 To 1
                    Dim qROOTNO As String = "", qBUNRUI As String = ""
                    Dim K_SURYO As Decimal = 0, K_SURYOS As Decimal = 0, K_SURYOJ As Decimal = 0
                    Dim qWhere As String = "", qWhereSUM As String = "", qBUNRUIRYO As String = ""
                    Dim qSUM As New DataTable
                    qROOTNO = dt.Rows(iMcnt).Item("ROOTNO").ToString
                    qBUNRUI = dt.Rows(iMcnt).Item("BUNRUICD").ToString
                    Select Case iHcnt
                        Case 0
                            ' Pass 0 takes the name from the OYANAME column of the _dtBUNRUI row
                            ' with this ROOTNO. It also stores the root code in OYAID, which pass
                            ' 1 reuses for its fallback name.
                            qWhere = "ROOTNO='" & qROOTNO & "'"
                            qWhereSUM = "ROOTNO='" & qROOTNO & "'"
                            qSUM = dtGBunType
                            qBUNRUIRYO = "OYANAME"
                            OYAID = qROOTNO
                        Case 1
                            ' Pass 1 looks the category up as a child of this root (OYAID equals
                            ' the row's ROOTNO) and takes its NAMAE. The summary row itself is
                            ' still keyed by ROOTNO and BUNRUICD.
                            qWhere = "OYAID='" & qROOTNO & "' AND BUNRUICD='" & qBUNRUI & "'"
                            qWhereSUM = "ROOTNO='" & qROOTNO & "' AND BUNRUICD='" & qBUNRUI & "'"
                            qSUM = dtGBun
                            qBUNRUIRYO = "NAMAE"
                    End Select
                    drSelect = _dtBUNRUI.Select(qWhere)
                    If drSelect.Length > 0 Then
                        OYANAME = drSelect(0).Item(qBUNRUIRYO).ToString
                    Else
                        ' Without a matching category row, the listed root codes get fixed names
                        ' and any other code is used as its own name. Pass 1 also falls back on
                        ' the root code, so a missing sub-category is named after its root; for
                        ' example, root "9010" gives "交通運搬費" in both summaries.
                        Select Case OYAID
                            Case "8000"
                                OYANAME = "労務費"
                            Case "9000"
                                OYANAME = "消耗品雑材料"
                            Case "9010"
                                OYANAME = "交通運搬費"
                            Case "9020"
                                OYANAME = "現場雑費"
                            Case "9030"
                                OYANAME = "一般管理費"
                            Case "9900"
                                OYANAME = "共通仮設費"
                            Case "9910"
                                OYANAME = "現場経費"
                            Case "9920"
                                OYANAME = "一般管理費"
                            Case "9930"
                                OYANAME = "諸経費"
                            Case Else
                                OYANAME = OYAID
                        End Select
                    End If
                    ' An existing summary row for the key is updated in place after its current
                    ' totals are read back; otherwise a new row starts from zero. For example, two
                    ' detail rows under ROOTNO "100" with amounts 1000 and 500 leave one
                    ' dtGBunType row with KINGAKU 1500.
                    Dim dsel() As DataRow = qSUM.Select(qWhereSUM)
                    If dsel.Length > 0 Then
                        dr = dsel(0)

                        ' The stored totals are text written by CKanmaDEC. If CDec cannot read
                        ' that text back, it throws and the Catch ends the whole summary pass.
                        K_SURYO = CDec(dsel(0).Item("KINGAKU").ToString)
                        K_SURYOJ = CDec(dsel(0).Item("GENKAKINGAKU").ToString)
                        K_SURYOS = CDec(dsel(0).Item("URINEKINGAKU").ToString)

                    Else
                        dr = qSUM.NewRow
                    End If
                    dr("ROOTNO") = qROOTNO
                    dr("BUNRUICD") = qBUNRUI
                    dr("NAMAE") = OYANAME

                    ' A non-numeric detail amount leaves the running total unchanged, but the
                    ' total is still rewritten through CKanmaDEC at KETA2.
                    If IsNumeric(TUSIN_KIN) Then
                        dr("KINGAKU") = PTS.CKanmaDEC(CStr(K_SURYO + CDec(TUSIN_KIN)), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    Else
                        dr("KINGAKU") = PTS.CKanmaDEC(CStr(K_SURYO), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    End If

                    If IsNumeric(URINE_KIN) Then
                        dr("URINEKINGAKU") = PTS.CKanmaDEC(CStr(K_SURYOS + CDec(URINE_KIN)), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    Else
                        dr("URINEKINGAKU") = PTS.CKanmaDEC(CStr(K_SURYOS), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    End If

                    If IsNumeric(GENKA_KIN) Then
                        dr("GENKAKINGAKU") = PTS.CKanmaDEC(CStr(K_SURYOJ + CDec(GENKA_KIN)), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    Else
                        dr("GENKAKINGAKU") = PTS.CKanmaDEC(CStr(K_SURYOJ), "", PTSClass.MARUMEKETA.KETA2, PTSClass.MARUME.SISYAGONYU)
                    End If

                    ' Only newly created rows are added. A reused row already belongs to the
                    ' table, and Rows.Add would throw for it.
                    If dsel.Length > 0 Then
                    Else
                        qSUM.Rows.Add(dr)

                    End If

                Next iHcnt
            Next iMcnt

        Catch ex As Exception
            ' Errors are shown and logged, and execution then continues to the copies and return
            ' below. The caller therefore receives whatever rows were built before the failure.
            PTS.ShowMsg(PTSClass.MsgType.ErrAlert, ex.Message, "見積りデータ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        ' The summaries are returned through the ByRef parameters as DataTable.Copy results, which
        ' replace any tables the caller passed in.
        sBUNRUI = dtGBun.Copy
        Bunrui = dtGBunType.Copy
        Return dt

    End Function

    ''' ------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 工事IDに紐づくデータを削除する
    ''' </summary>
    ''' <param name="KENMEIID">削除工事ID</param>
    ''' <param name="KENMEIEDA">見積削除 枝番</param>
    ''' <returns>エラーメッセージ　""：正常</returns>
    ''' <remarks></remarks>
    ''' ------------------------------------------------------------------------------------------
    Public Function DelMainData(ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal AUTONO As String) As String
        Dim ret As String = ""
        Dim strSQL As String = ""
        Dim flgSQL As String = ""
        Dim dt As New DataTable

        '
        'DELFLGを更新して削除とする。
        '
        strSQL = "UPDATE"
        ' The row is only marked with DELMARK '1', not removed. The table name is built from the
        ' two keys, so KENMEIID "123" and KENMEIEDA "2" give MITU_123-2. AUTONO is inserted
        ' without quotes, so it must be numeric text.
        strSQL += " MITU_" & KENMEIID & "-" & KENMEIEDA
        strSQL += " (DELMARK) VALUES ('1')"
        strSQL += " WHERE AUTONO=" & AUTONO

        '削除SQL実行
        dt = QueryDTData(strSQL, flgSQL)
        ' The caller gets the flgSQL text that QueryDTData writes back. The DataTable it returns
        ' is not used.
        ret = flgSQL

        Return ret
    End Function

    ''' ------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 明細情報CLASSのデータをDBへＵＰＤＡＴＥ・ＩＮＳＥＲＴする。
    ''' </summary>
    ''' <param name="MD">見積明細情報値</param>
    ''' <param name="AUTONO">見積明細管理NO　""：新規　""以外：更新対象データ</param>
    ''' <returns>エラーメッセージ　""：正常</returns>
    ''' <remarks></remarks>
    ''' ------------------------------------------------------------------------------------------
    Public Function SetMainData(ByVal MD As MainData, ByVal AUTONO As String) As String
        Dim ret As String = ""
        Dim strSQL As String = ""
        Dim flgSQL As String = ""
        Dim bUPDATE As Boolean = False
        Dim dt As New DataTable
        Dim INDATE As String = MD.INDATE              '登録日付

        ' OrElse keeps an empty AUTONO away from CInt. Any other non-numeric AUTONO makes CInt
        ' throw out of this function, since it has no Try.
        If AUTONO = "" OrElse CInt(AUTONO) <= 0 Then
            strSQL = "INSERT"
        Else
            '新規以外はUPDATE
            bUPDATE = True
            strSQL = "UPDATE"
        End If

        ' INSERT and UPDATE share the same "(columns) VALUES (values)" text. The 37 names here and
        ' the 37 values below are matched by position, so a new field must be added at the same
        ' place in both lists.
        strSQL += " MITU_" & MD.KENMEIID & "-" & MD.KENMEIEDA & " ("
        strSQL += "KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWNO,BIKOU"
        strSQL += ",HOJOMODE,TMPNO,RITSU,VIEWTANKA,VIEWKINGAKU"
        strSQL += ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2"
        strSQL += ",RO,BU,HO,H1,H2,H3,ROWNO"
        strSQL += ",INDATE,UDATE"
        strSQL += ") VALUES ("
        strSQL += "'" & MD.KID & "',"
        strSQL += "'" & MD.ROOTNO & "',"
        strSQL += "'" & MD.BUNRUICD & "',"
        strSQL += "'" & MD.ZID & "',"
        ' Single quotes are doubled only in NAMAE, KIKAKU, TANI, BIKOU and H2; every other value
        ' is placed between quotes as it is.
        strSQL += "'" & MD.NAMAE.Replace("'", "''") & "',"
        strSQL += "'" & MD.KIKAKU.Replace("'", "''") & "',"
        strSQL += "'" & MD.SURYO & "',"
        strSQL += "'" & MD.TANI.Replace("'", "''") & "',"
        strSQL += "'" & MD.TANKA & "',"
        strSQL += "'" & MD.KINGAKU & "',"
        strSQL += "'" & MD.VIEWNO & "',"
        strSQL += "'" & MD.BIKOU.Replace("'", "''") & "',"
        strSQL += "'" & MD.HOJOMODE & "',"
        strSQL += "'" & MD.TMPNO & "',"
        strSQL += "'" & MD.RITSU & "',"
        strSQL += "'" & MD.VIEWTANKA & "',"
        strSQL += "'" & MD.VIEWKINGAKU & "',"
        strSQL += "'" & MD.GENKA & "','" & MD.GENKAR & "','" & MD.URINE & "','" & MD.URINER & "','" & MD.SSURYO & "','" & MD.SURYOR & "',"
        strSQL += "'" & MD.PLUSTANKA & "','" & MD.SHAIN & "',"
        strSQL += "'" & MD.DELMARK & "','" & MD.YOBI1 & "','" & MD.YOBI2 & "',"
        strSQL += "'" & MD.RO & "',"
        strSQL += "'" & MD.BU & "',"
        strSQL += "'" & MD.HO & "',"
        strSQL += "'" & MD.H1 & "',"
        strSQL += "'" & MD.H2.Replace("'", "''") & "',"
        strSQL += "'" & MD.H3 & "',"
        strSQL += "'" & MD.ROWNO & "'"


        ' On update, INDATE is resent unchanged from MD and UDATE is set to Now in the current
        ' culture's default format, and the WHERE clause limits the change to that AUTONO. On
        ' insert, UDATE is stored as an empty string.
        If bUPDATE = True Then
            strSQL += ",'" & INDATE & "','" & Now.ToString & "')"
            strSQL += " WHERE AUTONO=" & AUTONO
        Else
            strSQL += ",'" & INDATE & "','')"
        End If
        '見積明細登録・編集SQL
        dt = QueryDTData(strSQL, flgSQL)

        ' The DataTable from QueryDTData is discarded, and the flgSQL text is what the caller
        ' gets.
        Return flgSQL
    End Function

End Module
