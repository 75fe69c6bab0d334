Option Strict Off
Option Explicit On

Imports PTSClass2005.PTSClass
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports aldeDex.mainDB
Partial Module pubModule
    '2010/11/30 ////////////////////////////////////////////////////////////////////////
    '補助工事のデータの取得
    Public Function GetKoujiKakaku(ByVal KID As String, ByVal dtMain As DataTable, ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal Hmode As HOJOMODE, ByVal KETA As MARUMEKETA, ByVal bkData As String) As String
        ' Sums the priced rows of one work item. Each M row adds to SubTotal and each H row adds
        ' to sTOTAL. Rows with any other HOJOMODE add nothing. When Hmode is neither A_SeikyuMK
        ' nor B_Seikyu, no row adds anything and both totals stay 0.
        Dim SubTotal As Decimal = 0
        Dim sTOTAL As Decimal = 0
        Dim SubTotal_BK As String = ""
        Dim strNedan As String = ""
        Dim MoneySeigou As String = ""
        Dim dtHOJO As New DataTable
        '該当するマスターデータがあるか検査
        Dim DR() As DataRow
        Dim bFLG As Boolean = False

        ' Deleted rows are left out. A row whose VIEWTANKA is not numeric counts with price 0.
        ' retViewDT is one path that writes this column into dtMain rows.
        DR = dtMain.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')")

        SubTotal = 0
        Dim ROUMU As Decimal = 0
        Dim sID As String = ""
        For I As Integer = 0 To DR.Length - 1
            Dim SURYO As Decimal = 0
            Dim TANKA As Decimal = 0
            Dim SURYOR As Decimal = 1
            Dim URINER As Decimal = 1
            Dim MODE As String
            ' Non-numeric inputs fall back to defaults: quantity and price become 0, and SURYOR
            ' and URINER become 1. A row with empty ratios is therefore priced at plain quantity
            ' and price. Quantity rounds to 2 decimals, the ratios to 4 and the price to KETA.
            If IsNumeric(DR(I)("SURYO").ToString) Then SURYO = PTS.CKanmaDEC(DR(I)("SURYO").ToString, "", MARUMEKETA.小数点第2, MARUME.四捨五入)
            If IsNumeric(DR(I)("VIEWTANKA").ToString) Then TANKA = PTS.CKanmaDEC(DR(I)("VIEWTANKA").ToString, "", KETA, MARUME.四捨五入)
            If IsNumeric(DR(I)("SURYOR").ToString) Then SURYOR = PTS.CKanmaDEC(DR(I)("SURYOR").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
            If IsNumeric(DR(I)("URINER").ToString) Then URINER = PTS.CKanmaDEC(DR(I)("URINER").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
            MODE = DR(I)("HOJOMODE").ToString
            Select Case Hmode
                Case HOJOMODE.A_SeikyuMK
                    Select Case MODE
                        Case "M"    '売上有 請求有
                            ' In A_SeikyuMK mode both ratios apply. SURYO 2 with SURYOR 1.5, and
                            ' VIEWTANKA 1000 with URINER 1.2, give 3 and 1200, so 3600 rounded to
                            ' KETA.
                            SubTotal = SubTotal + PTS.CKanmaDEC(SURYO * SURYOR, TANKA * URINER, KETA, MARUME.四捨五入)
                        Case "H"    '売上無 請求有
                            sTOTAL = sTOTAL + PTS.CKanmaDEC(SURYO * SURYOR, TANKA * URINER, KETA, MARUME.四捨五入)
                    End Select
                    SubTotal_BK = "B"
                Case HOJOMODE.B_Seikyu
                    Select Case MODE
                        Case "M"    '売上有 請求有
                            ' B_Seikyu ignores SURYOR and URINER, and it rounds to 4 decimals
                            ' instead of KETA.
                            SubTotal = SubTotal + PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入)
                        Case "H"    '請求のみ
                            sTOTAL = sTOTAL + PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入)
                    End Select
                    SubTotal_BK = "A"
            End Select
        Next I

        ' The "#,##0" format drops decimals with rounding, so 1234.5 shows as "1,235". With
        ' SubTotal 10000 and sTOTAL 2500, "HYOUSHI" gives "12,500(2,500)". An unknown bkData,
        ' including "", gives "12,500".
        Select Case bkData
            Case "M"
                Return SubTotal.ToString("#,##0")
            Case "H"
                Return sTOTAL.ToString("#,##0")
            Case "HYOUSHI" '作業日更新用
                Dim ZEINUKI As Decimal = SubTotal + sTOTAL
                Return ZEINUKI.ToString("#,##0") & "(" & sTOTAL.ToString("#,##0") & ")"
            Case Else
                Dim ZEINUKI As Decimal = SubTotal + sTOTAL
                Return ZEINUKI.ToString("#,##0")
        End Select
    End Function
    '補助データの保存状況を調査するために保存前と後のデータを比較する
    Public Function chkDataChange(ByVal chkDT As DataTable, Optional ByVal strMes As String = "") As Boolean
        'データセットの中で行数分だけループする
        Dim rCountchk As Boolean = False
        ' Any row with a non-empty CHG counts as unsaved, and the scan stops at the first one. An
        ' empty table shows no dialog and returns False.
        For i As Integer = 0 To chkDT.Rows.Count - 1
            If Not chkDT.Rows(i).Item("CHG").ToString = "" Then
                rCountchk = True
                Exit For
            End If
        Next

        Dim ret As Boolean = False
        Dim Result As DialogResult
        If rCountchk Then
            ' The default question is used only when the caller passes no message.
            If strMes = "" Then
                strMes = "データの修正・追加がありますがサーバーに登録していません。"
                strMes += vbNewLine & "登録内容をキャンセルして、ウインドウを閉じてもよろしいですか？"
            End If
            Result = MessageBox.Show(strMes, "作業確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Returns True only when changes exist and the user answers No, which tells the caller
            ' to stay open. Yes discards the changes and returns False.
            If Result = System.Windows.Forms.DialogResult.Yes Then
                ret = False
            Else
                ret = True
            End If
        Else
            ret = False
        End If
        Return ret
    End Function
    '//////////////////////////////////////////////////////////////////
    '日報データの取得
    Public Sub SetDG_NIPPO(ByVal mainDR() As DataRow, ByVal DG As DataGridView, ByVal isSELUSE As Boolean, ByVal isDELUSE As Boolean)
        Dim I As Integer = 0
        Dim COLUMNS(99) As ColData
        COLUMNS(I).setProperty("YMD", "作業日", 70, ColData.TYPES.str, True, True, False)
        I = I + 1
        COLUMNS(I).setProperty("KENMEIID", "件名ID", 70, ColData.TYPES.str, True, True, False)
        I = I + 1
        COLUMNS(I).setProperty("KENMEIEDA", "件名枝番", 70, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("KENMEI", "物件名称", 150, ColData.TYPES.str, True, True, False)
        I = I + 1
        COLUMNS(I).setProperty("TANTO", "作業担当者", 110, ColData.TYPES.str, True, True, False)
        I = I + 1
        COLUMNS(I).setProperty("MODE", "登録区分", 80, ColData.TYPES.str, True, True, False)
        I = I + 1
        COLUMNS(I).setProperty("ZID", "材料ﾏｽﾀｰ", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("NAMAE", "作業内容名称", 150, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("KIKAKU", "作業内容規格", 150, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("SURYO", "数量", 80, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("TANI", "単位", 80, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("TANKA", "単価", 80, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("SAGYOS", "作業開始時間", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("SAGYOE", "作業終了時間", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("SAGYOT", "作業時間", 80, ColData.TYPES.str, False, True, False)
        I = I + 1
        COLUMNS(I).setProperty("SHIIRE", "仕入先", 170, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        COLUMNS(I).setProperty("KID", "工事項目ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        I = I + 1
        ReDim Preserve COLUMNS(I - 1)
        Dim _dt As New DataTable
        Try
            Dim dtM As New DataTable
            ' dtM holds only the listed columns, and colData and colName line up with them by
            ' index for GridBind.
            Dim colData(COLUMNS.Length - 1) As String
            Dim colName(COLUMNS.Length - 1) As String
            For I = 0 To COLUMNS.Length - 1
                dtM.Columns.Add(COLUMNS(I).COLNAME)
                colData(I) = COLUMNS(I).GetColText
                colName(I) = COLUMNS(I).COLNAME
            Next
            Dim delFLG As String = ""
            Dim strExpr As String = ""
            For I = 0 To mainDR.Length - 1
                ' ImportRow copies values across by column name. Source columns not listed above
                ' are dropped, and listed ones missing from the source stay empty.
                dtM.ImportRow(mainDR(I))
            Next
            'DGに表示
            PTS.GridBind(dtM, DG, colData, isSELUSE, True, colName, isDELUSE, False, True)
        Catch ex As Exception
            ' On failure the grid is left as it was, and the error is both shown and logged.
            PTS.ShowMsg(MsgType.ExclamationErr, ex.Message, "日報データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub
    '2010/11/30////////////////////////////////////////////////////////////////////////////////////
    'Web用DataBase保存（工事補助項目のみ）
    Public Function SetHOJO_Web(ByVal dt As DataTable) As Boolean
        Dim userID As String = ""
        Dim werafactory As String = ""
        Dim ymd As String = Now.ToString("yyyyMMdd")
        Dim ret As Boolean = False
        '----- TBL
        ret = SubmitHojoTBL(dt)
        Return ret
    End Function
    '2010/11/30////////////////////////////////////////////////////////////////////////////////////




    '----------------------------------------------------
    Public Function GetFurigana(ByVal e As KeyEventArgs, ByVal e2() As KeyEventArgs) As String
        ' Only a lone key press, with e2(0) empty, gives a reading. A, I, U, E and O map to their
        ' hiragana vowels, and any other key returns ChrW of its KeyValue, so Keys.K gives "K".
        ' When e2(0) is set the result is "", and an empty e2 array throws.
        Dim RetKana As String = ""
        If e2(0) Is Nothing Then
            Select Case e.KeyCode
                Case Keys.A
                    RetKana = "あ"
                Case Keys.I
                    RetKana = "い"
                Case Keys.U
                    RetKana = "う"
                Case Keys.E
                    RetKana = "え"
                Case Keys.O
                    RetKana = "お"
                Case Else
                    RetKana = ChrW(e.KeyValue)
            End Select
        End If
        Return RetKana
    End Function

    '指定したフォームを開く
    Public Sub ShowNewForm(ByVal MdiForm As Form, ByRef ChildForm As Form)
        Dim myForm As Form
        ' Forms are matched by Name. When a child with the same Name is already open, that form is
        ' maximized and activated, and the ChildForm passed in is never shown.
        For Each myForm In MdiForm.MdiChildren
            If myForm.Name = ChildForm.Name Then
                myForm.WindowState = FormWindowState.Maximized
                myForm.Activate()
                Exit Sub
            End If
        Next myForm
        Try
            ' The form stays hidden while it is attached and maximized, then it is shown in one
            ' step. The child counter on MDIMain rises before Show, so it counts a form even when
            ' Show fails.
            ChildForm.MdiParent = MdiForm
            MDIMain.m_ChildFormNumber += 1
            ChildForm.Visible = False
            ChildForm.WindowState = FormWindowState.Maximized
            ChildForm.Show()
        Catch ex As Exception
            PTS.ShowMsg(MsgType.ExclamationErr, ex.Message, "フォームオープンエラー", "", "")
            ' A form that fails to open is closed after the message.
            ChildForm.Close()
        Finally
        End Try
    End Sub
    Public Function GetCalTanka(ByVal TANKA As Decimal, ByVal ROUMU As Decimal, ByVal SURYOR As Decimal, ByVal FUZOKUR As Decimal, ByVal ZATUZAIR As Decimal) As Decimal
        Dim SURYO As Decimal = 0
        Dim ZATSUHI As Decimal = 0
        Dim ZATSUZAI As Decimal = 0
        Dim UCHIWAKE As Decimal = 0
        Dim KEISAN As Decimal = 0
        Dim FUBI As Decimal = 0
        Dim tmpTANKA As Decimal = 0
        Dim TanH As Decimal = 0

        ' The result is TANKA × FUZOKUR × ZATUZAIR + ROUMU × SURYOR. GetViewTanka passes H3, H1
        ' and H2 as the last three arguments, and 0 for any non-numeric one, so an empty H1 or H2
        ' leaves only the labour part. For example, TANKA 1000, FUZOKUR 1.1, ZATUZAIR 1.05, ROUMU
        ' 500 and SURYOR 2 give 1155 + 1000 = 2155.
        SURYO = SURYOR
        TanH = 0
        '材料・労務・雑材費の計算
        ZATSUHI = ROUMU * SURYO

        tmpTANKA = TANKA
        '単価
        TanH = tmpTANKA
        '副資材率
        UCHIWAKE = FUZOKUR
        '副資材金額
        TanH = TanH * UCHIWAKE
        '雑材料率
        KEISAN = ZATUZAIR
        '雑材料金額
        TanH = TanH * KEISAN
        '合計
        ZATSUZAI = TanH + ZATSUHI

        Return ZATSUZAI
    End Function
    '-------------------------------------------------------------------------------
    '同じIIDがいるかをすべて探し出して金額を計算する
    '最後の行IID不明でも関係ない
    '---------------------------------------------------------------------
    Public Function CAL_ROUMU(ByVal dt As DataTable, ByVal CALMODE As CALMODE) As Decimal
        '請求している場合は計算する
        Dim rtDec As Decimal = 0
        ' Only MODES "B" rows count. They need CHK "1", unless the table holds a single row, in
        ' which case CHK is not checked.
        Dim hanteiFLG As Boolean = False
        For I As Integer = 0 To dt.Rows.Count - 1

            Dim dr As DataRow = dt.Rows(I)
            Dim Mode As String = dr("MODES").ToString
            Dim chkFLG As String = dr("CHK").ToString
            Dim IID As String = dr("CALID").ToString

            hanteiFLG = False

            If chkFLG = "1" Or dt.Rows.Count = 1 Then
                hanteiFLG = True
            Else
                hanteiFLG = False
            End If
            If hanteiFLG And Mode = "B" Then '労務作業は雑材を含んでいる
                Dim SURYO As Decimal = 0
                Dim TANKA As Decimal = 0
                Dim WARIMASI As Decimal = 0
                If IsNumeric(dr("SURYO").ToString) Then SURYO = PTS.CKanmaDEC(dr("SURYO").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
                If IsNumeric(dr("WARIMASI").ToString) Then WARIMASI = PTS.CKanmaDEC(dr("WARIMASI").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
                ' Every value rounds to 4 decimals. A non-numeric WARIMASI counts as 0, so it adds
                ' nothing in ALL mode.
                If IsNumeric(dr("TANKA").ToString) Then TANKA = PTS.CKanmaDEC(dr("TANKA").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
                ' A zero or missing TANKA is looked up in _dtRoumu with CALID as IID. It stays 0
                ' when _dtRoumu is Nothing, has 3 or fewer columns, or has no match.
                If TANKA = 0 Then
                    'ここで最初の行を検索する
                    Dim tmpTANKA As Decimal = 0
                    Dim DR2() As DataRow
                    If Not _dtRoumu Is Nothing AndAlso _dtRoumu.Columns.Count > 3 Then
                        DR2 = _dtRoumu.Select("IID='" & IID & "'")
                        If DR2.Length > 0 Then
                            If IsNumeric(DR2(0)("TANKA").ToString) Then tmpTANKA = PTS.CKanmaDEC(DR2(0)("TANKA").ToString, "", MARUMEKETA.小数点第4, MARUME.四捨五入)
                        End If
                    End If
                    TANKA = tmpTANKA
                End If

                ' ALL adds the surcharge on top of the amount. SURYO 2, TANKA 3000 and WARIMASI
                ' 0.1 give 6000 + 600 = 6600, and any other mode gives 6000.
                If CALMODE = CALMODE.ALL Then
                    rtDec += CDec(PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入)) + CDec(PTS.CKanmaDEC(PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入), WARIMASI, MARUMEKETA.小数点第4, MARUME.四捨五入))
                Else
                    rtDec += CDec(PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入))
                End If
            End If
        Next
        Return rtDec
    End Function

    '追加分の金額計算
    Public Function GetCalTuika(ByVal dtTUIKA As DataTable,
        ByVal MotoGoukei As Decimal, Optional ByVal IDX As Integer = -1) As Decimal
        Dim SURYO As Decimal = 0
        Dim TANKA As Decimal = 0
        Dim WARIMASI As Decimal = 0
        Dim KIN As Decimal = 0
        Dim returnTN As Decimal = 0
        For I As Integer = 0 To dtTUIKA.Rows.Count - 1
            ' IDX -1 totals every row with CHK "1". IDX 0 or more prices only that row, whatever
            ' its CHK, and leaves the loop after it. An IDX past the last row, or below -1, gives
            ' 0.
            If (IDX >= 0 AndAlso IDX = I) Or IDX = -1 Then
                If IDX = -1 And dtTUIKA.Rows(I)("CHK").ToString <> "1" Then
                    'チェックのついていないものは計算外
                    Continue For
                End If
                ' These defaults reset for each row: a non-numeric SURYO or WARIMASI counts as 1,
                ' and TANKA starts at 0.
                SURYO = 1
                WARIMASI = 1
                TANKA = 0
                If IsNumeric(dtTUIKA.Rows(I)("SURYO").ToString) Then SURYO = CDec(dtTUIKA.Rows(I)("SURYO").ToString)
                If IsNumeric(dtTUIKA.Rows(I)("WARIMASI").ToString) Then WARIMASI = CDec(dtTUIKA.Rows(I)("WARIMASI").ToString)
                If IsNumeric(dtTUIKA.Rows(I)("TANKA").ToString) Then TANKA = CDec(dtTUIKA.Rows(I)("TANKA").ToString)
                Dim CALID As String = dtTUIKA.Rows(I)("CALID").ToString
                ' A zero price with a CALID is read from the master data for that ID. If it is
                ' still 0, MotoGoukei is used, so the row is priced against the base total.
                If Not CALID = "" And TANKA = 0 Then  'データベースから参照している場合
                    '単価に１行目があれば
                    Dim dtM As New DataTable
                    dtM = GetMasterDATA_ID(CALID)
                    Dim DR() As DataRow = dtM.Select("IID='" & CALID & "'")
                    If DR.Length > 0 Then
                        If IsNumeric(DR(0)("TANKA").ToString) Then TANKA = CDec(DR(0)("TANKA").ToString)
                    End If
                End If
                If TANKA = 0 Then
                    TANKA = MotoGoukei
                Else
                End If
                Dim tuikaMode As String = dtTUIKA.Rows(I)("MODES").ToString
                Select Case tuikaMode
                    ' "T" ignores SURYO and gives WARIMASI × TANKA, so WARIMASI 0.05 on MotoGoukei
                    ' 200000 gives 10000. Other modes give SURYO × TANKA × WARIMASI.
                    Case "T"
                        returnTN += PTS.CKanmaDEC(WARIMASI, TANKA, MARUMEKETA.小数点第4, MARUME.四捨五入)
                    Case Else
                        returnTN += PTS.CKanmaDEC(SURYO, TANKA * WARIMASI, MARUMEKETA.小数点第4, MARUME.四捨五入)
                End Select

                If IDX >= 0 Then
                    Exit For
                End If
            End If
        Next
        Return returnTN
    End Function

    Public Function RandomAlphanumeric(ByVal Idx As Integer) As String
        Dim retStr As String = ""
        ' The generator is seeded from the current millisecond, so two calls that read the same
        ' millisecond value return the same string.
        Dim randomM As New System.Random(Now.Millisecond)
        Dim KEY As Integer
        ' An Idx of 0 or less gives "".
        For I As Integer = 1 To Idx
            Do
                ' Next(48, 122) yields codes 48 to 121. Codes 58 to 64 and 91 to 96 are drawn
                ' again, so each kept character is a digit or a letter.
                KEY = randomM.Next(48, 122)
                If (KEY >= 58) And (KEY <= 64) Then
                ElseIf (KEY >= 91) And (KEY <= 96) Then
                Else
                    retStr = retStr & Chr(KEY)
                    Exit Do
                End If
            Loop
        Next
        Return retStr
    End Function

    Public Sub HojoCheck(ByVal strExpr As String)
        Dim dt As New DataTable
        Dim msg As String = ""
        Dim strSql As String = ""
        ' strExpr is used here as a SQL WHERE clause and below as a DataTable filter, so it must
        ' be valid in both.
        strSql = "SELECT " & _HOJO_DB & " WHERE " & strExpr & " ORDER BY AUTONO"
        dt = QueryDTData(strSql, msg)
        ' The three working columns are added only when the query returned more than three
        ' columns. This lets the imported rows match the layout of _dtHOJO.
        If dt.Columns.Count > 3 Then
            dt.Columns.Add("ROWNO")
            dt.Columns.Add("DELMARK")
            dt.Columns.Add("CHG")
        End If
        ' Rows matching strExpr are replaced by the fresh ones, and rows outside it stay. Select
        ' returns an array, so removing its rows inside the loop does not disturb the loop.
        If _dtHOJO.Rows.Count > 0 Then
            'データセット内容と置き換え
            Dim DR() As DataRow = _dtHOJO.Select(strExpr)
            For I As Integer = 0 To DR.Length - 1
                _dtHOJO.Rows.Remove(DR(I))
            Next

            For I As Integer = 0 To dt.Rows.Count - 1
                _dtHOJO.ImportRow(dt.Rows(I))
            Next
        Else
            ' An empty _dtHOJO that already has columns keeps them and takes the rows. One with 3
            ' or fewer columns is replaced by a copy of the query result.
            If _dtHOJO.Columns.Count > 3 Then
                For I As Integer = 0 To dt.Rows.Count - 1
                    _dtHOJO.ImportRow(dt.Rows(I))
                Next
            Else
                _dtHOJO = dt.Copy
            End If
        End If
    End Sub

End Module
