' Loads, prices and displays supplementary item rows that are split into three tables by their
' MODES code: "B" rows go to the labor table, "F" rows to the composite table, and all other modes
' to the additional table. Bind_HOJO_DT fills the three tables from the module-level _dtHOJO.
' Get_HOJOfromMITUMORI instead adds rows taken from a main detail table. The SetDG_* routines bind
' each table to a grid, and GET_HOJOTANKA and CAL_ROUMU_DR work out unit prices from _dtRoumu,
' _dtMASTER and _dtHOJO. _dtRoumu is shared and reloaded in several places with the same
' ROOTNO='900' query, so a reload in one routine changes what the others read. The target tables
' get their columns either from a clone of _dtHOJO's schema or from the column lists that SetDG_*
' add to a table with fewer than 3 columns.
Imports PTSClass2005

Partial Module pubModule

#Region "労務費データ"
    ''' <summary>
    ''' Builds a row filter from the scope code HANI, selects the matching live rows of _dtHOJO in
    ''' AUTONO order, and copies each one into dtB, dtF or dtT according to MODES. Returns True once
    ''' rows are distributed, or False when _dtHOJO has no usable schema.
    ''' </summary>
    Public Function Bind_HOJO_DT(ByVal HANI As String, ByVal ZID As String, ByVal BUNRUICD As String, ByVal ROOTNO As String, _
    ByRef dtB As DataTable, ByRef dtT As DataTable, ByRef dtF As DataTable) As Boolean
        Dim strWHERE As String = ""
        Dim MODES As String = ""
        ' Each scope selects rows by a different key: "0" means every HANI='0' row, "1" matches
        ' ROOTNO, "2" matches BUNRUICD and "3" matches OYAID against ZID. Any other non-empty HANI
        ' leaves strWHERE empty.
        If HANI <> "" Then
            Select Case HANI
                Case "0"
                    strWHERE = "HANI='0'"
                Case "1"
                    strWHERE = "ROOTNO='" & ROOTNO & "' AND HANI='1'"
                Case "2"
                    strWHERE = "BUNRUICD='" & BUNRUICD & "' AND HANI='2'"
                Case "3"
                    strWHERE = "OYAID='" & ZID & "' AND HANI='3'"
                Case Else
            End Select
        Else
            'すべての明細を表示
            strWHERE = "HANI='0'"
            strWHERE = strWHERE & " OR (ROOTNO='" & ROOTNO & "' AND HANI='1')"
            strWHERE = strWHERE & " OR (BUNRUICD='" & BUNRUICD & "' AND HANI='2')"
            strWHERE = strWHERE & " OR (OYAID='" & ZID & "' AND HANI='3')"
        End If
        ' HojoCheck receives the same filter before _dtHOJO's columns and rows are read below.
        HojoCheck(strWHERE)
        ' A _dtHOJO with fewer than 3 columns is treated as not loaded, so the output tables are
        ' left untouched.
        If _dtHOJO.Columns.Count < 3 Then Return False

        ' An output table with fewer than 3 columns takes _dtHOJO's schema so that ImportRow finds
        ' matching columns. A table passed as Nothing stays Nothing and is routed around below.
        If Not dtB Is Nothing AndAlso dtB.Columns.Count < 3 Then dtB = _dtHOJO.Clone
        If Not dtT Is Nothing AndAlso dtT.Columns.Count < 3 Then dtT = _dtHOJO.Clone
        If Not dtF Is Nothing AndAlso dtF.Columns.Count < 3 Then dtF = _dtHOJO.Clone
        ' Rows are cleared so that each call replaces, rather than appends to, what an earlier
        ' call put in the tables.
        If Not dtB Is Nothing Then dtB.Rows.Clear()
        If Not dtT Is Nothing Then dtT.Rows.Clear()
        If Not dtF Is Nothing Then dtF.Rows.Clear()

        Dim DR() As DataRow
        ' The scope filter is wrapped in parentheses so its ORs cannot bind with the DELMARK test.
        ' Deleted rows (non-empty DELMARK) are excluded.
        DR = _dtHOJO.Select("(" & strWHERE & ") AND (DELMARK IS NULL OR DELMARK='')", "AUTONO")
        Dim i As Integer
        For i = 0 To DR.Length - 1
            ' Select returns the live _dtHOJO rows, so CHK and ROWNO are written back into _dtHOJO
            ' itself before the copy is imported. Any CHK other than "1" becomes "0".
            If DR(i).Item("CHK").ToString <> "1" Then
                DR(i).Item("CHK") = "0"
            End If
            ' ROWNO is the zero-based position in this filtered AUTONO order, not in _dtHOJO.
            DR(i).Item("ROWNO") = i
            MODES = DR(i).Item("MODES").ToString
            Select Case MODES
                Case "B"
                    If DR(i).Item("TANKA").ToString = "" Then
                        ' A labor row with a blank price gets the value from GetRoumuTanka("000",
                        ' _dtSHAIN), and this price is also stored in _dtHOJO.
                        DR(i).Item("TANKA") = GetRoumuTanka("000", _dtSHAIN)
                    End If
                    ' When dtB is Nothing, labor rows fall through to dtT. The same happens for
                    ' dtF below, so dtT must not be Nothing whenever any row can reach it.
                    If dtB Is Nothing Then
                        dtT.ImportRow(DR(i))
                    Else
                        dtB.ImportRow(DR(i))
                    End If
                Case "F"
                    If dtF Is Nothing Then
                        dtT.ImportRow(DR(i))
                    Else
                        ' A default name is only set when dtF is supplied. Because & binds looser
                        ' than +, the suffix is i + 1; for example, the row at i = 2 becomes
                        ' "複合単価3".
                        If DR(i).Item("VIEWNAME").ToString = "" Then
                            DR(i).Item("VIEWNAME") = "複合単価" & i + 1
                        End If
                        dtF.ImportRow(DR(i))
                    End If
                Case Else
                    dtT.ImportRow(DR(i))
            End Select
        Next
        Bind_HOJO_DT = True
    End Function

    ''' <summary>
    ''' Returns the unit price of item CALID according to its mode. Mode "T" and mode "X" items
    ''' without their own price sum the prices of their child rows in _dtHOJO (OYAID = CALID) by
    ''' calling themselves for each child. Unknown modes give 0.
    ''' </summary>
    Public Function GET_HOJOTANKA(ByVal CALID As String, ByVal MODES As String, ByVal drMain() As DataRow) As Decimal
        Dim TOTAL As Decimal = 0
        Dim rowidx As Integer

        Select Case MODES
            Case "B"
                ' When main rows are passed, the labor total is computed from them. Otherwise the
                ' price is the TANKA of the _dtRoumu row whose IID is CALID, or 0 if there is no
                ' such row or its TANKA is not numeric.
                If Not drMain Is Nothing Then
                    TOTAL = CAL_ROUMU_DR(drMain)
                Else
                    Dim dr() As DataRow
                    dr = _dtRoumu.Select("IID='" & CALID & "'")
                    If dr.Length > 0 Then
                        If IsNumeric(dr(0).Item("TANKA").ToString) Then
                            ' The text passes IsNumeric first, so the implicit conversion of the
                            ' string to Decimal succeeds.
                            TOTAL = dr(0).Item("TANKA").ToString
                        End If
                    End If
                End If
            Case "T"
                Dim drM() As DataRow
                drM = Nothing
                ' _dtMASTER is only searched once it has columns. Otherwise drM stays Nothing and
                ' the fetch below runs.
                If _dtMASTER.Columns.Count > 0 Then
                    drM = _dtMASTER.Select("IID='" & CALID & "'")
                End If
                If drM Is Nothing OrElse drM.Length = 0 Then
                    Dim dtM As New DataTable()
                    ' Only the row count of dtM is checked. The row itself is read again from
                    ' _dtMASTER, so it is found only if _dtMASTER holds it after GetMasterDATA_ID
                    ' returns.
                    dtM = GetMasterDATA_ID(CALID)
                    If dtM.Rows.Count > 0 Then
                        drM = _dtMASTER.Select("IID='" & CALID & "'")
                    End If
                End If
                If Not drM Is Nothing AndAlso drM.Length > 0 Then
                    Dim NAMAE As String = drM(0).Item("NAMAE").ToString
                    Dim KIKAKU As String = drM(0).Item("KIKAKU").ToString
                    Dim TANI As String = drM(0).Item("TANI").ToString
                    Dim TANKA As String = drM(0).Item("TANKA").ToString
                    ' The check compares text exactly: a TANKA of "0" or "" sums the children,
                    ' while "0.00" passes IsNumeric below and gives 0.
                    If TANKA = "0" Or TANKA = "" Then
                        Dim dr() As DataRow
                        HojoCheck("OYAID='" & CALID & "'")
                        dr = _dtHOJO.Select("OYAID='" & CALID & "'")
                        'SURYOの選択の場合、子供の値段の足し算
                        For rowidx = 0 To dr.Length - 1
                            ' Children are called with Nothing as drMain, so a labor child is
                            ' priced from _dtRoumu, while "T" and "X" children recurse further.
                            TOTAL += GET_HOJOTANKA(dr(rowidx).Item("CALID").ToString, dr(rowidx).Item("MODES").ToString, Nothing)
                        Next
                    Else
                        'TANKAの選択の場合、TANKA
                        If IsNumeric(TANKA) Then
                            TOTAL = TANKA
                        End If
                    End If
                Else
                    TOTAL = 0
                End If
            ' An "X" item has no price of its own: its price is always the sum of its children in
            ' _dtHOJO.
            Case "X"
                Dim dr() As DataRow
                HojoCheck("OYAID='" & CALID & "'")
                dr = _dtHOJO.Select("OYAID='" & CALID & "'")
                'SURYOの選択の場合、子供の値段の足し算
                For rowidx = 0 To dr.Length - 1
                    TOTAL += GET_HOJOTANKA(dr(rowidx).Item("CALID").ToString, dr(rowidx).Item("MODES").ToString, Nothing)
                Next
            Case Else
        End Select
        GET_HOJOTANKA = TOTAL
    End Function
    ''' <summary>
    ''' Fills lstView with the IID, BUNRUICD, NAMAE and TANKA of each labor master row. When
    ''' isRefresh is set, _dtRoumu is first reloaded from the master database.
    ''' </summary>
    Public Sub setRoumuData(ByVal lstView As ListView, ByVal isRefresh As Boolean)
        Dim rowidx As Integer
        '労務データ読出し
        If isRefresh Then
            _dtRoumu.Clear()
            Dim strSql, strErr As String
            strSql = ""
            strErr = ""
            strSql = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
            _dtRoumu = QueryDTData(strSql, strErr)
        End If
        Try
            lstView.Items.Clear()
            ' Items follow the current row order of _dtRoumu, which is IID order after a refresh.
            For rowidx = 0 To _dtRoumu.Rows.Count - 1
                Dim itmx As New ListViewItem
                itmx.Text = _dtRoumu.Rows(rowidx).Item("IID").ToString
                itmx.SubItems.Add(_dtRoumu.Rows(rowidx).Item("BUNRUICD").ToString)
                itmx.SubItems.Add(_dtRoumu.Rows(rowidx).Item("NAMAE").ToString)
                itmx.SubItems.Add(_dtRoumu.Rows(rowidx).Item("TANKA").ToString)
                lstView.Items.Add(itmx)
            Next
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.Message, "", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks every existing row of the three tables unchecked, then appends a checked row for each
    ''' non-deleted line of dtMain whose ZID equals TmpNo, placing it in a table chosen by HOJOMODE.
    ''' </summary>
    Public Sub Get_HOJOfromMITUMORI(ByVal dtMain As DataTable, ByVal TmpNo As String, _
    ByRef dtROUMUHI As DataTable, ByRef dtTuika As DataTable, ByRef dtFUKUGO As DataTable)
        Dim rowIndex As Integer
        ' Existing rows are all reset to "0", so after the call only the rows appended below show
        ' as checked.
        For rowIndex = 0 To dtROUMUHI.Rows.Count - 1
            dtROUMUHI.Rows(rowIndex).Item("CHK") = "0"
        Next
        For rowIndex = 0 To dtTuika.Rows.Count - 1
            dtTuika.Rows(rowIndex).Item("CHK") = "0"
        Next
        For rowIndex = 0 To dtFUKUGO.Rows.Count - 1
            dtFUKUGO.Rows(rowIndex).Item("CHK") = "0"
        Next
        ' An empty TmpNo stops here, which leaves the tables with all rows unchecked and nothing
        ' appended.
        If TmpNo = "" Then Exit Sub
        'strWhereはTANKA()では取得できないため、ZIDで逆引きで明細を取得
        Dim dr() As DataRow = dtMain.Select("ZID='" & TmpNo & "' AND (DELMARK IS NULL OR DELMARK='')", "AUTONO")
        Dim rowno As Integer
        For rowno = 0 To dr.Length - 1
            ' The main table stores the mode in HOJOMODE, the target item ID in BIKOU and the
            ' surcharge rate in RITSU. These are mapped to MODES, CALID and WARIMASI in the new
            ' rows.
            Dim MODES As String = dr(rowno).Item("HOJOMODE").ToString
            Dim CALID As String = dr(rowno).Item("BIKOU").ToString

            Dim NAMAE As String = dr(rowno).Item("NAMAE").ToString
            Dim KIKAKU As String = dr(rowno).Item("KIKAKU").ToString
            Dim SETU1 As String = ""
            Dim SETU2 As String = ""
            Dim TANI As String = dr(rowno).Item("TANI").ToString
            Dim WARIMASI As String = dr(rowno).Item("RITSU").ToString
            Dim SURYO As String = dr(rowno).Item("SURYO").ToString
            Dim TANKA As String = dr(rowno).Item("TANKA").ToString
            Try
                Select Case MODES
                    ' Lines with mode "KK" or "HS" are not supplementary items and are skipped.
                    Case "KK", "HS"
                    Case Else
                        Dim drNEW As DataRow
                        Select Case MODES
                            Case "B"
                                drNEW = dtROUMUHI.NewRow
                            Case "F"
                                drNEW = dtFUKUGO.NewRow
                            Case Else
                                drNEW = dtTuika.NewRow
                        End Select

                        drNEW.Item("AUTONO") = dr(rowno).Item("AUTONO").ToString
                        drNEW.Item("CHK") = "1"
                        drNEW.Item("MODES") = MODES
                        drNEW.Item("VIEWNAME") = NAMAE
                        drNEW.Item("TNAME") = NAMAE
                        drNEW.Item("KIKAKU") = KIKAKU
                        drNEW.Item("SURYO") = SURYO
                        drNEW.Item("TANKA") = TANKA
                        drNEW.Item("WARIMASI") = WARIMASI
                        drNEW.Item("TANI") = TANI
                        drNEW.Item("CALID") = CALID
                        ' ROWNO is offset by dtMain's total row count. For example, with 10 rows
                        ' in dtMain, the third matched line (rowno 2) gets ROWNO 12.
                        drNEW.Item("ROWNO") = rowno + dtMain.Rows.Count
                        ' The table chosen here must match the one whose NewRow created drNEW. "T"
                        ' and all other modes both go to dtTuika, as above.
                        Select Case MODES
                            Case "B"
                                dtROUMUHI.Rows.Add(drNEW)
                            Case "F"
                                dtFUKUGO.Rows.Add(drNEW)
                            Case "T"
                                dtTuika.Rows.Add(drNEW)
                            Case Else
                                dtTuika.Rows.Add(drNEW)
                        End Select
                End Select
            Catch ex As Exception
                PTS.ShowMsg(PTSClass.MsgType.Err, ex.Message, "", "", "")
                PTS.SaveLog(ex.ToString)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Sums the labor cost of the "B" lines in dr. Each line contributes a base amount computed by
    ''' PTS.CKanmaDEC from SURYO and a unit price, plus that base amount combined with the line's
    ''' RITSU rate, all with SYOSU4/ROUND settings.
    ''' </summary>
    Public Function CAL_ROUMU_DR(ByVal dr() As DataRow) As Decimal
        Dim rowIndex As Integer
        Dim TOTAL As Decimal = 0
        For rowIndex = 0 To dr.Length - 1
            Dim MODES As String = dr(rowIndex).Item("HOJOMODE").ToString
            ' Lines of any other HOJOMODE add nothing.
            If MODES = "B" Then
                Dim CALID As String = dr(rowIndex).Item("BIKOU").ToString
                Dim SURYO As Decimal = 0
                Dim TANKA As Decimal = 0
                Dim WARIMASI As Decimal = 0
                If IsNumeric(dr(rowIndex).Item("SURYO").ToString) Then
                    SURYO = PTS.CKanmaDEC(dr(rowIndex).Item("SURYO").ToString, "", PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND)
                End If
                If IsNumeric(dr(rowIndex).Item("RITSU").ToString) Then
                    WARIMASI = PTS.CKanmaDEC(dr(rowIndex).Item("RITSU").ToString, "", PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND)
                End If
                ' TANKA is still 0 at this point, so the unit price always comes from the _dtRoumu
                ' row matching BIKOU and never from the line's own TANKA column.
                If TANKA = 0 Then
                    Dim SHOKUSHU_Tanka As Decimal = 0
                    ' _dtRoumu is re-queried whenever it already has more than 3 columns, which
                    ' means once per "B" line. When it is Nothing or narrower, its current
                    ' contents are used as they are.
                    If Not _dtRoumu Is Nothing AndAlso _dtRoumu.Columns.Count > 3 Then
                        _dtRoumu.Clear()
                        Dim strSql, strErr As String
                        strSql = ""
                        strErr = ""
                        strSql = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
                        _dtRoumu = QueryDTData(strSql, strErr)
                    End If
                    ' A missing IID or a non-numeric master TANKA leaves the unit price at 0, so
                    ' that line adds 0.
                    If _dtRoumu.Rows.Count > 0 Then
                        Dim dr2() As DataRow
                        dr2 = _dtRoumu.Select("IID='" & CALID & "'")
                        If dr2.Length > 0 Then
                            If IsNumeric(dr2(0).Item("TANKA").ToString) Then
                                SHOKUSHU_Tanka = PTS.CKanmaDEC(dr2(0).Item("TANKA").ToString, "", PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND)
                            End If
                        End If
                    End If
                    TANKA = SHOKUSHU_Tanka
                End If
                ' The base CKanmaDEC(SURYO, TANKA) is computed twice: once added directly and once
                ' passed with WARIMASI to a second CKanmaDEC.
                TOTAL += CDec(PTS.CKanmaDEC(SURYO, TANKA, PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND)) + _
                CDec(PTS.CKanmaDEC(PTS.CKanmaDEC(SURYO, TANKA, PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND), _
                WARIMASI, PTSClass.MARUMEKETA.SYOSU4, PTSClass.MARUME.ROUND))
            End If
        Next
        CAL_ROUMU_DR = TOTAL
    End Function
    ''' <summary>
    ''' Binds the composite-item table to DG with 7 fixed columns. It first gives MainDT those
    ''' columns if it has none yet, then shows only the non-deleted rows, renumbered from 1.
    ''' </summary>
    Public Sub SetDG_FUKUGO(ByVal DG As DataGridView, ByVal MainDT As DataTable, ByVal isSEL As Boolean, ByVal isDEL As Boolean, ByVal isCHK As Boolean)
        Try
            ' The array is sized for 100 entries. i counts the columns actually defined and is
            ' used to trim the array to size afterwards.
            Dim Col(99) As ColData
            Dim i As Integer
            Col(i).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("TNAME", "登録名称", 110, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SURYO", "付属品・数量割増率", 93, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("TANKA", "雑材率", 83, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("WARIMASI", "労務割増率", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False)
            i += 1

            ReDim Preserve Col(i - 1)
            '可視カラム
            Dim strCOLTEXT(Col.Length - 1) As String
            '列名
            Dim strCOLNAME(Col.Length - 1) As String
            Dim NewCOL_IDX As Integer = 0
            Dim RowBind As Boolean = False

            ' A table with fewer than 3 columns is treated as unset and receives every grid column
            ' as a string column, so that Clone and GridBind find the names.
            If MainDT.Columns.Count < 3 Then RowBind = True
            For i = 0 To Col.Length - 1
                strCOLTEXT(NewCOL_IDX) = Col(i).GetColText
                strCOLNAME(NewCOL_IDX) = Col(i).COLNAME
                NewCOL_IDX += 1
                If RowBind Then MainDT.Columns.Add(Col(i).COLNAME)
            Next

            Dim dt As New DataTable
            dt = MainDT.Clone
            ' DELMARK is only referenced when rows exist, so a table that has just been given
            ' these columns (which do not include DELMARK) still binds as an empty grid.
            If MainDT.Rows.Count <> 0 Then
                Dim dr() As DataRow
                dr = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                Dim ForCnt As Integer
                For ForCnt = 0 To dr.Length - 1
                    ' Unlike Bind_HOJO_DT's zero-based numbering, ROWNO here is 1-based, and it is
                    ' written into MainDT's own rows as well as the copies.
                    dr(ForCnt).Item("ROWNO") = ForCnt + 1
                    dt.ImportRow(dr(ForCnt))
                Next
            End If

            '表示
            PTS.GridBind(dt, DG, strCOLTEXT, _
            isSEL, False, strCOLNAME, _
            isDEL, isCHK, True)
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "", "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Same binding steps as SetDG_FUKUGO, with 14 columns for the additional-item table, including
    ''' category, display name, specification, description, unit and target master.
    ''' </summary>
    Public Sub SetDG_TUIKA(ByVal DG As DataGridView, ByVal MainDT As DataTable, ByVal isSEL As Boolean, ByVal isDEL As Boolean, ByVal isCHK As Boolean)
        Try
            Dim Col(99) As ColData
            Dim i As Integer
            Col(i).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("MODES", "ｶﾃｺﾞﾘ", 70, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("TNAME", "登録名称", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("VIEWNAME", "表示名称", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("TANKA", "単価", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("WARIMASI", "割増率", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("KIKAKU", "規格", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SETU2", "説明文２", 150, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("TANI", "単位", 70, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("CALID", "計算対象ﾏｽﾀｰ", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False)
            i += 1

            ReDim Preserve Col(i - 1)
            '可視カラム
            Dim strCOLTEXT(Col.Length - 1) As String
            '列名
            Dim strCOLNAME(Col.Length - 1) As String
            Dim NewCOL_IDX As Integer = 0
            Dim RowBind As Boolean = False

            If MainDT.Columns.Count < 3 Then RowBind = True
            For i = 0 To Col.Length - 1
                strCOLTEXT(NewCOL_IDX) = Col(i).GetColText
                strCOLNAME(NewCOL_IDX) = Col(i).COLNAME
                NewCOL_IDX += 1
                If RowBind Then MainDT.Columns.Add(Col(i).COLNAME)
            Next

            Dim dt As New DataTable
            dt = MainDT.Clone
            If MainDT.Rows.Count <> 0 Then
                Dim dr() As DataRow
                dr = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                Dim ForCnt As Integer
                For ForCnt = 0 To dr.Length - 1
                    dr(ForCnt).Item("ROWNO") = ForCnt + 1
                    dt.ImportRow(dr(ForCnt))
                Next
            End If

            '表示
            PTS.GridBind(dt, DG, strCOLTEXT, _
            isSEL, False, strCOLNAME, _
            isDEL, isCHK, True)
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "", "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the labor table to DG with 9 columns using the same steps as SetDG_FUKUGO. It also
    ''' sets default check marks and fills blank prices on MainDT's rows before copying them. MainDT
    ''' is ByRef, but the reference itself is never replaced.
    ''' </summary>
    Public Sub SetDG_ROUMU(ByVal DG As DataGridView, ByRef MainDT As DataTable, ByVal isSEL As Boolean, ByVal isDEL As Boolean, ByVal isCHK As Boolean)
        Try
            Dim Col(99) As ColData
            Dim i As Integer
            Col(i).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("TNAME", "登録名称", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("SURYO", "歩掛り", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("TANKA", "労務単価", 90, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("WARIMASI", "割増率", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("CALID", "計算対象ﾏｽﾀｰ", 130, ColData.TYPES.str, False, True, False)
            i += 1
            Col(i).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False)
            i += 1
            Col(i).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False)
            i += 1

            ReDim Preserve Col(i - 1)
            '可視カラム
            Dim strCOLTEXT(Col.Length - 1) As String
            '列名
            Dim strCOLNAME(Col.Length - 1) As String
            Dim NewCOL_IDX As Integer = 0
            Dim RowBind As Boolean = False

            If MainDT.Columns.Count < 3 Then RowBind = True
            For i = 0 To Col.Length - 1
                strCOLTEXT(NewCOL_IDX) = Col(i).GetColText
                strCOLNAME(NewCOL_IDX) = Col(i).COLNAME
                NewCOL_IDX += 1
                If RowBind Then MainDT.Columns.Add(Col(i).COLNAME)
            Next

            Dim dt As New DataTable
            dt = MainDT.Clone
            If MainDT.Rows.Count <> 0 Then
                Dim dr() As DataRow
                dr = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                Dim ForCnt As Integer
                For ForCnt = 0 To dr.Length - 1
                    ' In MainDT, the first active row is checked by default and is unchecked again
                    ' as soon as a later row is found already checked. For example, CHK 0,0,0
                    ' becomes 1,0,0, and 0,1,0 stays 0,1,0.
                    If ForCnt = 0 Then
                        dr(0).Item("CHK") = "1"
                    ElseIf dr(ForCnt).Item("CHK").ToString = "1" Then
                        dr(0).Item("CHK") = "0"
                    End If
                    ' A blank labor price is filled in. _dtRoumu is reloaded only when it is
                    ' empty.
                    If dr(ForCnt).Item("TANKA").ToString = "" Then
                        If _dtRoumu.Rows.Count = 0 Then
                            _dtRoumu.Clear()
                            Dim strSql, strErr As String
                            strSql = ""
                            strErr = ""
                            strSql = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
                            _dtRoumu = QueryDTData(strSql, strErr)
                        End If
                        ' The price comes from the first row of _dtRoumu (the lowest IID after a
                        ' reload), not from the row matching CALID, and it is written into MainDT.
                        If _dtRoumu.Rows.Count > 0 Then
                            '現行の単価
                            dr(ForCnt).Item("TANKA") = _dtRoumu.Rows(0).Item("TANKA").ToString
                        End If
                    End If
                    dr(ForCnt).Item("ROWNO") = ForCnt + 1
                    dt.ImportRow(dr(ForCnt))
                Next
            End If

            '表示
            PTS.GridBind(dt, DG, strCOLTEXT, _
            isSEL, False, strCOLNAME, _
            isDEL, isCHK, True)
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "", "", "")
        End Try
    End Sub
#End Region

End Module
