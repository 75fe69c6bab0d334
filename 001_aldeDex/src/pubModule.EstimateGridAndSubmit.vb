' Filters, edits and totals the estimate line items held in an in-memory DataTable, and writes
' auxiliary rows to the database. SetDG_MITUMORI picks rows for one item ID and binds them to a
' detail grid. When a summary grid is given, it also binds totals grouped by name plus one
' labour-cost line. SubmitMitumori adds or updates a single row in that same table. It marks the
' row with CHG "1", and gives new rows a negative AUTONO and, when no VIEWNO is given, the
' placeholder VIEWNO "99999" that the AllView filter excludes. SubmitHojoTBL turns each row of a
' separate table into an INSERT or UPDATE statement and runs them one at a time. SubmitMitumori
' and GetMaster_Array both read the shared _dtMASTER table; SubmitMitumori calls GetMasterDATA_ID
' before selecting from it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.DateTime
Imports System.Math
Imports Microsoft.Office.Interop
Imports PTSClass2005

Partial Module pubModule

    ''' <summary>
    ''' Binds the estimate rows for KID to DG and, when sDG is given, binds a summary of totals to
    ''' sDG. While filtering, it sums a labour cost that becomes the last summary row.
    ''' </summary>
    Public Sub SetDG_MITUMORI(ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal MainDT As DataTable, _
                              ByVal KID As String, ByVal DG As DataGridView, ByVal sDG As DataGridView, _
                              ByVal JUNJO As ArrayList, ByVal sMode As sMode, ByVal hMode As HOJOMODE, ByVal SURYOKETA As PTSClass.MARUMEKETA, ByVal TANKAKETA As PTSClass.MARUMEKETA, Optional ByVal isSELUSE As Boolean = True, Optional AllView As Boolean = False)
        Dim i As Integer
        ' The array is sized generously; i starts at 0 and is advanced after each setProperty, so
        ' after the last definition it equals the number of columns filled (18 here).
        Dim ColDef(99) As ColData
        Dim updateRYOUMUHI As Decimal = 0

        Try

            'DataGridView列定義
            '===========
            'ColDef情報セット
            ColDef(i).setProperty("VIEWNO", "No.", 40, ColData.TYPES.int, False, True, False)
            i += 1
            ColDef(i).setProperty("NAMAE", "名称", 220, ColData.TYPES.str, False, True, True)
            i += 1
            ColDef(i).setProperty("KIKAKU", "規格", 180, ColData.TYPES.str, False, True, True)
            i += 1
            ColDef(i).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            ColDef(i).setProperty("TANI", "単位", 50, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("TANKA", "単価", 60, ColData.TYPES.strRight, True, False, False)
            i += 1
            ColDef(i).setProperty("VIEWTANKA", "表示単価", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            ColDef(i).setProperty("KINGAKU", "金額", 60, ColData.TYPES.strRight, True, False, False)
            i += 1
            ColDef(i).setProperty("VIEWKINGAKU", "表示合計", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            ColDef(i).setProperty("BIKOU", "備考", 60, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("BU", "歩掛り", 60, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("RO", "労務単価", 60, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("HO", "歩掛補正", 60, ColData.TYPES.strRight, False, True, False)
            i += 1
            ColDef(i).setProperty("KID", "工事項目ID", 100, ColData.TYPES.str, True, False, False)
            i += 1
            ColDef(i).setProperty("ROWNO", "行No", 40, ColData.TYPES.int, True, False, False)
            i += 1
            ColDef(i).setProperty("AUTONO", "ｼｽﾃﾑID", 50, ColData.TYPES.int, True, False, False)
            i += 1
            ColDef(i).setProperty("CHG", "更新状況", 50, ColData.TYPES.str, True, False, False)
            i += 1

            ' Trims the unused slots so ColDef.Length is the real column count used to size
            ' DefName and ColName.
            ReDim Preserve ColDef(i - 1)

            'グリッドに表示するデータテーブル
            Dim DefName(ColDef.Length - 1) As String
            Dim ColName(ColDef.Length - 1) As String
            Dim ColCnt As Integer = 0
            Dim ReadOnlyFlg As Boolean = False


            '===========
            'ColDef情報セット
            For i = 0 To ColDef.Length - 1
                ' Header texts and column names are kept in the same index order, which GridBind
                ' relies on to pair them.
                DefName(ColCnt) = ColDef(i).GetColText
                ColName(ColCnt) = ColDef(i).COLNAME
                ColCnt += 1
            Next

            Dim dtSend As New DataTable
            ' With an empty MainDT, dtSend stays a table with no columns, and GridBind receives it
            ' as is.
            If MainDT.Rows.Count = 0 Then
                '
            Else
                ' A missing, empty or "-" KID shows every row of MainDT, including rows carrying a
                ' DELMARK.
                If (KID = "-" Or KID = "" Or KID Is Nothing) Then
                    'KID指定がない場合は全件(親一覧の場合)
                    dtSend = MainDT.Copy
                Else
                    ' Clone copies only the schema, so ImportRow below can add the selected rows
                    ' with matching columns.
                    dtSend = MainDT.Clone
                    Dim dr() As DataRow
                    ' AllView keeps every undeleted row whose VIEWNO is below the "99999"
                    ' placeholder that SubmitMitumori stores when no VIEWNO is given. Otherwise
                    ' only HOJOMODE "M" rows are kept.
                    If AllView = True Then
                        dr = MainDT.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')" _
                                      & " AND VIEWNO<'99999'")
                    Else
                        dr = MainDT.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')" _
                                      & " AND HOJOMODE='M'")
                    End If
                    Dim i2 As Integer = 0
                    Dim kingaku As String
                    Dim kingakuVW As Decimal
                    For i2 = 0 To dr.Length - 1
                        ' Rows numbered 99999 are neither shown nor added to the labour total.
                        If dr(i2)("ROWNO").ToString = "99999" Then Continue For
                        kingaku = dr(i2)("SURYO").ToString
                        kingakuVW = 0
                        ' Only rows with a numeric SURYO count toward labour cost. GetViewTanka
                        ' fills kingakuVW, and the total grows by kingakuVW times the SURYO string
                        ' as it stands after the call. For example, 1500 and "2" add 3000.
                        If IsNumeric(kingaku) Then
                            GetViewTanka(dr(i2), kingakuVW, kingaku, sMode, hMode, SURYOKETA, TANKAKETA)
                            updateRYOUMUHI += kingakuVW * CDec(kingaku)
                        End If
                        dtSend.ImportRow(dr(i2))
                    Next
                End If
            End If

            ' After binding, the grid is sorted by VIEWNO and scrolled to its last row.
            PTS.GridBind(dtSend, DG, DefName, isSELUSE, _
                         False, ColName, isSELUSE, False, True)
            DG.Sort(DG.Columns("VIEWNO"), System.ComponentModel.ListSortDirection.Ascending)
            ' The guard is needed because setting FirstDisplayedScrollingRowIndex to -1 on an
            ' empty grid throws.
            If DG.Rows.Count > 0 Then DG.FirstDisplayedScrollingRowIndex = DG.Rows.Count - 1

            ' Without a summary grid, the method ends here and updateRYOUMUHI is not used.
            If sDG Is Nothing Then Exit Sub
            '=============================================
            ' サマリグリッドセット
            '=============================================
            ReDim ColDef(99)

            ' ColDef, DefName and ColName are reused for the two-column summary layout, so i must
            ' restart at 0.
            i = 0

            ColDef(i).setProperty("NAMAE", "集計名称", 80, ColData.TYPES.str, False, True, False)
            i += 1
            ColDef(i).setProperty("KINGAKU", "集計金額", 85, ColData.TYPES.strRight, False, True, False)
            i += 1

            ReDim Preserve ColDef(i - 1)

            'グリッドに表示するデータテーブル
            ReDim DefName(i - 1)
            ReDim ColName(i - 1)
            ColCnt = 0
            For i = 0 To ColDef.Length - 1
                DefName(ColCnt) = ColDef(i).GetColText
                ColName(ColCnt) = ColDef(i).COLNAME
                ColCnt += 1
            Next
            ReDim Preserve DefName(ColCnt - 1)
            ReDim Preserve ColName(ColCnt - 1)

            '作成
            Dim dtSMARY As New DataTable
            dtSMARY.Columns.Add("NAMAE")
            dtSMARY.Columns.Add("KINGAKU")

            ' The summary gets rows only when the detail grid received rows; otherwise sDG is
            ' bound to a table with just the two columns.
            If dtSend.Rows.Count = 0 Then
                '
            Else

                Dim drMITUMORI() As DataRow
                Dim drSUMRY As DataRow
                ' Summary rows come from MainDT, not dtSend: every undeleted TMPNO "H" row for
                ' this KID, in ROWNO order, whatever its HOJOMODE or VIEWNO.
                drMITUMORI = MainDT.Select("KID='" & KID & "' AND TMPNO='H'" _
                                  & " AND (DELMARK IS NULL OR DELMARK='')", "ROWNO")
                Dim svalue As String
                Dim ZID As String
                For i = 0 To drMITUMORI.Length - 1
                    '社内歩掛り金額
                    ZID = drMITUMORI(i)("ZID").ToString
                    svalue = ""

                    ' GetTuikaTanka_Mitumori returns this row's amount as a string, and CDec
                    ' converts it when rows are merged.
                    svalue = GetTuikaTanka_Mitumori(MainDT, drMITUMORI(i), hMode, SURYOKETA, TANKAKETA)

                    ' Rows are grouped by NAMAE; doubling single quotes keeps a name containing an
                    ' apostrophe from breaking the filter. Two rows named A with 100 and 250 end
                    ' as one row A holding 350.
                    Dim drs() As DataRow = dtSMARY.Select("NAMAE='" & drMITUMORI(i)("NAMAE").ToString.Replace("'", "''") & "'")
                    If drs.Length = 0 Then
                        drSUMRY = dtSMARY.NewRow
                        drSUMRY("NAMAE") = drMITUMORI(i)("NAMAE").ToString
                        drSUMRY("KINGAKU") = svalue
                        dtSMARY.Rows.Add(drSUMRY)
                    Else
                        drs(0)("KINGAKU") = CStr(PTS.CKanmaDEC(CDec(drs(0)("KINGAKU")) + CDec(svalue)))
                    End If
                Next

                ' The labour-cost row is added after all grouped rows, so it is always last in the
                ' summary.
                drSUMRY = dtSMARY.NewRow
                drSUMRY("NAMAE") = "労務費"
                drSUMRY("KINGAKU") = CStr(PTS.CKanmaDEC(updateRYOUMUHI))
                dtSMARY.Rows.Add(drSUMRY)
            End If

            PTS.GridBind(dtSMARY, sDG, DefName, False, True, ColName, False)

        Catch ex As Exception
            ' Any failure is logged and shown. The detail grid may already be bound when the
            ' summary step fails.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.SystemError, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates one estimate row in MainDT and marks it changed. Every path shown returns
    ''' True.
    ''' </summary>
    Public Function SubmitMitumori(ByRef MainDT As DataTable, ByVal AUTONO As String, ByVal ROOTNO As String, ByVal KID As String, ByVal ZID As String, ByVal BUNRUICD As String,
                               ByVal NAMAE As String, ByVal KIKAKU As String, ByVal SURYO As String,
                               ByVal TANI As String, ByVal TANKA As String, ByVal BIKOU As String, ByVal HOJOMODE As String, _
                               ByVal TMPNO As String, ByVal RITSU As String, ByVal GENKA As String, ByVal GENKAR As String, _
                               ByVal URINE As String, ByVal URINER As String, ByVal SSURYO As String, ByVal SURYOR As String, _
                               ByVal VIEWNO As String, ByVal ROWNO As String, ByVal isComent As Boolean, _
                               ByVal fFUZOKURITU As Decimal, ByVal fZATUZAIRITU As Decimal, ByVal fSONOTARITU As Decimal, _
                               ByVal rROUMUTANKA As Decimal, ByVal rBUGAKARI As Decimal, ByVal rHOSEI As Decimal, _
                               ByVal BETU As String) As Boolean
        Dim drWork As DataRow
        Dim TantoCD As String = _TANTOCD
        Dim flg As Boolean = False
        ' Only a positive numeric AUTONO marks an update. The row to update is then found by
        ' AUTONO; if none matches, it is added as a new row.
        If IsNumeric(AUTONO) AndAlso CInt(AUTONO) > 0 Then
            flg = True
            Dim drs() As DataRow = MainDT.Select("AUTONO='" & CInt(AUTONO) & "'")
            If drs.Length = 0 Then
                flg = False
                ' No row has this AUTONO, so flg is cleared and the new row is appended at the end
                ' like any other new entry.
                drWork = MainDT.NewRow
            Else
                drWork = drs(0)
            End If
        Else
            drWork = MainDT.NewRow
        End If
        drWork("KID") = KID
        drWork("ZID") = ZID
        ' Line breaks in the text fields are stored as "<>" so each value stays on one line.
        drWork("NAMAE") = NAMAE.Replace(vbCrLf, "<>")
        drWork("KIKAKU") = KIKAKU.Replace(vbCrLf, "<>")
        drWork("TANI") = TANI
        drWork("BIKOU") = BIKOU.Replace(vbCrLf, "<>")
        drWork("ROOTNO") = ROOTNO
        ' When BUNRUICD is empty, GetMasterDATA_ID(ZID) runs first so _dtMASTER holds the item. If
        ' no master row matches, BUNRUICD stays empty.
        If BUNRUICD = "" Then
            'UPDATEの場合はBUNRUICD未設定になるので
            GetMasterDATA_ID(ZID)
            Dim dra() As DataRow = _dtMASTER.Select("IID='" & ZID & "'")
            If dra.Length > 0 Then BUNRUICD = dra(0)("BUNRUICD").ToString
        End If

        drWork("BUNRUICD") = BUNRUICD
        Dim kin As Decimal = 0
        drWork("HOJOMODE") = HOJOMODE
        ' Comment rows leave SURYO, TANKA, KINGAKU and the display columns untouched, so an
        ' updated comment row keeps its old values.
        If isComent = True Then
        ElseIf HOJOMODE = "M" Then
            drWork("SURYO") = CStr(PTS.CKanmaDEC(SURYO))
            drWork("TANKA") = CStr(PTS.CKanmaDEC(TANKA))
            ' An empty TANKA becomes "0", so a numeric SURYO still yields an amount instead of
            ' falling to the "0" branch for that reason alone.
            If drWork("TANKA") = "" Then drWork("TANKA") = "0"
            If IsNumeric(drWork("TANKA")) And IsNumeric(drWork("SURYO")) Then
                drWork("KINGAKU") = CStr(PTS.CKanmaDEC(CStr(drWork("TANKA")), CStr(drWork("SURYO"))))
            Else
                drWork("KINGAKU") = "0"
            End If
            drWork("VIEWTANKA") = CStr(PTS.CKanmaDEC(RITSU))
            drWork("VIEWKINGAKU") = CStr(PTS.CKanmaDEC(CStr(drWork("VIEWTANKA")), CStr(drWork("SURYO"))))

            drWork("RO") = rROUMUTANKA
            drWork("BU") = rBUGAKARI
            drWork("HO") = rHOSEI

            drWork("H1") = fFUZOKURITU
            drWork("H2") = fZATUZAIRITU
            drWork("H3") = fSONOTARITU
        Else
            ' Other modes round quantity and price to four decimals, keep RITSU raw, and copy the
            ' display columns straight from TANKA and KINGAKU.
            drWork("SURYO") = CStr(PTS.CKanmaDEC(SURYO, "", PTSClass.MARUMEKETA.SYOUSU4KETA))
            drWork("TANKA") = CStr(PTS.CKanmaDEC(TANKA, "", PTSClass.MARUMEKETA.SYOUSU4KETA))
            If drWork("TANKA") = "" Then drWork("TANKA") = "0"
            If IsNumeric(drWork("TANKA")) And IsNumeric(drWork("SURYO")) Then
                drWork("KINGAKU") = CStr(PTS.CKanmaDEC(CStr(drWork("TANKA")), CStr(drWork("SURYO"))))
            Else
                drWork("KINGAKU") = "0"
            End If
            drWork("RITSU") = RITSU
            drWork("VIEWTANKA") = drWork("TANKA")
            drWork("VIEWKINGAKU") = drWork("KINGAKU")
        End If

        drWork("TMPNO") = TMPNO

        drWork("YOBI1") = BETU

        drWork("GENKA") = GENKA
        drWork("GENKAR") = GENKAR
        drWork("URINE") = URINE
        drWork("URINER") = URINER
        drWork("SSURYO") = SSURYO
        drWork("SURYOR") = SURYOR
        drWork("CHG") = "1"
        If ROWNO <> "" Then
            drWork("ROWNO") = ROWNO
        Else
            ' Without a ROWNO, the row number is the count before adding plus one. A table of 5
            ' rows gives ROWNO 6.
            drWork("ROWNO") = MainDT.Rows.Count + 1
        End If
        If (VIEWNO <> "") Then
            drWork("VIEWNO") = VIEWNO
        Else
            ' "99999" is the placeholder that SetDG_MITUMORI's AllView filter excludes.
            drWork("VIEWNO") = "99999"
        End If


        If flg Then '更新
        Else
            '新規行の場合
            'ユニークID登録
            drWork("AUTONO") = (MainDT.Rows.Count + 1) * -1
            MainDT.Rows.Add(drWork)

        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs one INSERT or UPDATE per row of dtDATA. It returns False if any statement reports other
    ''' than "OK", in which case it continues, or throws, in which case it stops at that row.
    ''' </summary>
    Public Function SubmitHojoTBL(ByVal dtDATA As DataTable) As Boolean
        Dim flg As Boolean = True
        Dim i As Integer

        For i = 0 To dtDATA.Rows.Count - 1
            Dim UPDATE_SQL As String = ""
            Dim ret As String = ""
            Dim updateFields As String = ""
            Dim dt As New DataTable
            Dim HANI As String = ""
            Dim HANID As String = ""
            Dim ROOTNO As String = ""
            Dim BUNRUICD As String = ""
            Dim OYAID As String = ""
            Dim CALID As String = ""
            Dim MODES As String = ""
            Dim VIEWNAME As String = ""
            Dim KIKAKU As String = ""
            Dim SETU1 As String = ""
            Dim SETU2 As String = ""
            Dim SURYO As String = ""
            Dim WARIMASI As String = ""
            Dim TANI As String = ""
            Dim TANKA As String = ""
            Dim CHK As String = ""
            Dim TNAME As String = ""
            Dim WEBID As String = ""
            Dim INDATE As String = ""
            Dim UD As String = ""

            HANI = dtDATA.Rows(i)("HANI").ToString
            ' Only the part before the first ":" is stored. "12:abc" gives "12", and text without
            ' a colon is kept whole.
            HANID = HANI.Split(":").GetValue(0)
            ROOTNO = dtDATA.Rows(i)("ROOTNO").ToString
            BUNRUICD = dtDATA.Rows(i)("BUNRUICD").ToString
            OYAID = dtDATA.Rows(i)("OYAID").ToString
            TNAME = dtDATA.Rows(i)("TNAME").ToString
            WEBID = dtDATA.Rows(i)("WEBID").ToString

            ' CHK is always written as "0", and YOBI1, YOBI2 and BIKOU are written as empty
            ' strings further down.
            CHK = "0"
            MODES = dtDATA.Rows(i)("MODES").ToString
            VIEWNAME = dtDATA.Rows(i)("VIEWNAME").ToString
            KIKAKU = dtDATA.Rows(i)("KIKAKU").ToString
            SETU1 = dtDATA.Rows(i)("SETU1").ToString
            SETU2 = dtDATA.Rows(i)("SETU2").ToString
            SURYO = dtDATA.Rows(i)("SURYO").ToString
            TANKA = dtDATA.Rows(i)("TANKA").ToString
            WARIMASI = dtDATA.Rows(i)("WARIMASI").ToString
            TANI = dtDATA.Rows(i)("TANI").ToString
            CALID = dtDATA.Rows(i)("CALID").ToString
            UD = dtDATA.Rows(i)("UD").ToString

            Dim memSPACE As String = ""
            ' A non-empty UD is the AUTONO of the record to update and is appended to the WHERE
            ' clause unquoted.
            If UD <> "" Then
                '更新
                memSPACE = "UPDATE"
                ' For an update, the last two values are the INDATE variable, which is never
                ' assigned here and so stays "", and the current time for UDATE. For an insert,
                ' they are the current time for INDATE and "" for UDATE.
                updateFields = "'" & INDATE & "',"
                updateFields &= "'" & Now.ToString & "') WHERE AUTONO=" _
                                & UD
            Else
                '新規
                memSPACE = "INSERT"
                updateFields = "'" & Now.ToString & "',"
                updateFields &= "'')"
            End If

            UPDATE_SQL = memSPACE
            UPDATE_SQL &= " " & _HOJO_DB

            ' The 22 column names must stay in the same order as the 20 quoted values below plus
            ' the two in updateFields. Adding a column means changing both.
            UPDATE_SQL &= " (HANI,ROOTNO,BUNRUICD,OYAID,CALID,MODES,SETU1,SETU2,VIEWNAME,KIKAKU,SURYO,WARIMASI,TANI,TANKA,CHK,TNAME,YOBI1,YOBI2,BIKOU,WEBID" _
                    & ",INDATE,UDATE) VALUES ("
            ' Each single quote in a value is doubled before it is wrapped in quotes.
            UPDATE_SQL &= "'" & HANID.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & ROOTNO.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & BUNRUICD.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & OYAID.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & CALID.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & MODES.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & SETU1.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & SETU2.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & VIEWNAME.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & KIKAKU.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & SURYO.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & WARIMASI.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & TANI.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & TANKA.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & CHK & "',"
            UPDATE_SQL &= "'" & TNAME.Replace("'", "''") & "',"
            UPDATE_SQL &= "'" & "" & "',"
            UPDATE_SQL &= "'" & "" & "',"
            UPDATE_SQL &= "'" & "" & "',"
            UPDATE_SQL &= "'" & WEBID.Replace("'", "''") & "',"
            UPDATE_SQL &= "" & updateFields & ""

            Try

                ' QueryDTData reports success by setting ret to "OK". Any other text is shown to
                ' the user, and the loop moves on to the next row.
                dt = QueryDTData(UPDATE_SQL, ret)
                If ret <> "OK" Then
                    PTS.ShowMsg(PTSClass.MsgType.SystemError, ret, "補助データ登録エラー")
                    flg = False
                End If

            Catch ex As Exception
                ' An exception is only logged and ends the loop; statements already run for
                ' earlier rows stay applied.
                PTS.SaveLog(ex.ToString)
                flg = False
                Exit For
            End Try
        Next
        Return flg
    End Function

    ''' <summary>
    ''' Returns the master row whose IID equals chkID, or Nothing. A blank TANI or TANKA is filled
    ''' with "式" or "0" in that master row itself, so later readers of _dtMASTER also see the
    ''' defaults.
    ''' </summary>
    Public Function GetMaster_Array(ByVal chkID As String) As DataRow
        Dim drd() As DataRow = _dtMASTER.Select("IID='" & chkID & "'")
        Dim ID, KIKAKU, NAMAE, TANI, TANKA As String
        If drd.Length > 0 Then
            ID = drd(0)("IID").ToString
            NAMAE = drd(0)("NAMAE").ToString
            KIKAKU = drd(0)("KIKAKU").ToString
            TANI = drd(0)("TANI").ToString
            If TANI = "" Then drd(0)("TANI") = "式"

            TANKA = drd(0)("TANKA").ToString
            If TANKA = "" Then drd(0)("TANKA") = "0"

            Return drd(0)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns Nothing when SURYO or TANKA is not numeric; otherwise it returns a table with the
    ''' twelve columns defined here.
    ''' </summary>
    Public Function GetHOJOShukei(ByVal drMITUMORI As DataRow) As DataTable
        Dim dtHOJO As New DataTable
        dtHOJO.Columns.Add("MODE") '歩掛、補正、ブレンコンで検索できる値
        dtHOJO.Columns.Add("NAMAE")
        dtHOJO.Columns.Add("TANI")
        dtHOJO.Columns.Add("USURYO")
        dtHOJO.Columns.Add("UTANKA")
        dtHOJO.Columns.Add("UKINGAKU")
        dtHOJO.Columns.Add("GSURYO")
        dtHOJO.Columns.Add("GTANKA")
        dtHOJO.Columns.Add("GKINGAKU")
        dtHOJO.Columns.Add("MSURYO")
        dtHOJO.Columns.Add("MTANKA")
        dtHOJO.Columns.Add("MKINGAKU")

        Dim memR As Decimal = 0

        Dim TANKA As String = drMITUMORI("TANKA").ToString

        Dim mNAMAE As String = ""
        Dim mTANI As String = ""
        Dim uSURYO As Decimal = 0
        Dim uTANKA As Decimal = 0
        Dim uKINGAKU As Decimal = 1
        Dim uHOSEI As Single = 0
        Dim gSURYO As Decimal = 0
        Dim gTANKA As Decimal = 0
        Dim mTANKA As Decimal = 0

        If Not IsNumeric(drMITUMORI("SURYO").ToString) Or
            Not IsNumeric(TANKA) Then
            Return Nothing
        End If

        ' The cost unit price is TANKA when GENKA is empty. Otherwise it is TANKA times a numeric
        ' GENKAR, so 1000 and 0.8 give 800. A non-numeric GENKAR leaves it at 0.
        If drMITUMORI("GENKA").ToString = "" Then
            gTANKA = CDec(drMITUMORI("TANKA").ToString)
        Else
            If drMITUMORI("GENKAR").ToString <> "" AndAlso IsNumeric(drMITUMORI("GENKAR").ToString) Then
                gTANKA = TANKA * CDec(drMITUMORI("GENKAR").ToString)
            End If
        End If
        ' The selling unit price follows the same rule, using URINE and URINER.
        If drMITUMORI("URINE").ToString = "" Then
            mTANKA = CDec(drMITUMORI("TANKA").ToString)
        Else
            If drMITUMORI("URINER").ToString <> "" AndAlso IsNumeric(drMITUMORI("URINER").ToString) Then
                mTANKA = TANKA * CDec(drMITUMORI("URINER").ToString)
            End If
        End If
        ' uKINGAKU starts at 1 and is replaced by SURYOR only when that value is numeric.
        If IsNumeric(drMITUMORI("SURYOR").ToString) Then uKINGAKU = CDec(drMITUMORI("SURYOR").ToString)

        Return dtHOJO

    End Function

End Module
