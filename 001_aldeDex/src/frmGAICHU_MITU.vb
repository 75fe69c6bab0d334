''' <summary>
''' Shows, for one KENMEIID/EDA pair, the estimate amounts grouped at one of three levels beside the
''' GAICHU amounts registered against each group, and lets the user register new GAICHU amounts.
''' Load runs Init, which copies the _SagyoKenmei values into the fields and text boxes. It then
''' runs InitOriginal, which loads the estimate and GAICHU tables and clicks btnSTART to build
''' DataGridView1. btnSTART also fills cmbDAI, whose change handler fills cmbSHO. btnGAICHU writes
''' through pubModule.QueryDTData, reloads _dtGAICHU and rebuilds both grids; the _dtMITU, _dtKK,
''' _dtGAICHU, _dtDAI and _dtSHO fields carry data between these handlers.
''' </summary>
Public Class frmGAICHU_MITU
    ''' <summary>
    ''' _KENMEIID and _KENMEIEDA key the estimate loads in InitOriginal, while the GAICHU queries
    ''' read txtKenmeiID and txtKENMEIEDA instead, so Init and btnKenmei_Click always set the fields
    ''' and the boxes together.
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    ''' <summary>
    ''' Estimate rows for the current pair as returned by BindMitumori and then replaced by
    ''' retViewDT; when it has no rows btnSTART_Click returns before rebuilding the grid.
    ''' </summary>
    Private _dtMITU As New DataTable
    ''' <summary>
    ''' GAICHU rows of the current pair that have an empty DELMARK. Rows with ROOTNO '0' and
    ''' BUNRUICD '0' hold per-GAICHUCD file paths in YOBI1 and YOBI2; the other rows hold amounts
    ''' per category. It is reloaded after each successful registration.
    ''' </summary>
    Private _dtGAICHU As New DataTable
    ''' <summary>
    ''' _dtDAI and _dtSHO are copies of the top-level and second-level group tables from the last
    ''' btnSTART_Click run, and they feed cmbDAI and cmbSHO.
    ''' </summary>
    Private _dtDAI As New DataTable
    Private _dtSHO As New DataTable
    ''' <summary>
    ''' Built from _dtMITU by BindKK and passed to pubGroupBunrui on every btnSTART_Click.
    ''' </summary>
    Private _dtKK As New DataTable
    Private _SYM As String = ""
    Private _EYM As String = ""
    Private _bkSYM As String = ""
    Private _bkEYM As String = ""
    ''' <summary>
    ''' Re-entrancy guard for BindGaichuDT: set on entry and cleared once the grid is bound, so a
    ''' call that arrives while a bind is running returns at once.
    ''' </summary>
    Private isBindG As Boolean = False

    ''' <summary>
    ''' Grouping level chosen by the radio buttons: rbGroup1 gives DAI_VIEW, rbGroup2 gives
    ''' SMALL_VIEW, and anything else falls through to ALL_VIEW, which keeps one row per item name.
    ''' </summary>
    Friend Enum MODES As Integer
        ALL_VIEW
        DAI_VIEW
        SMALL_VIEW
    End Enum
    ''' <summary>
    ''' Reloads everything for the current pair. The order matters: GetKenmeiData resets the total
    ''' labels, the estimate tables must exist before btnSTART runs, and _dtGAICHU must have its
    ''' columns before any Select filter touches it. Exceptions are logged and shown, not rethrown,
    ''' so a failure leaves the tables as far as they had been updated.
    ''' </summary>
    Private Sub InitOriginal()
        Try

            GetKenmeiData()


            _dtMITU = pubModule.BindMitumori(_KENMEIID, _KENMEIEDA)

            ' BindKK reads _dtMITU as it came from BindMitumori, and retViewDT then replaces
            ' _dtMITU using both tables, so these three calls must stay in this order.
            _dtKK = pubModule.BindKK(_dtMITU, _KENMEIID, _KENMEIEDA)
            _dtMITU = pubModule.retViewDT(_dtMITU, _dtKK)


            Dim strSQL As String = ""
            Dim strERR As String = ""

            Dim tmpdt As New DataTable

            ' Only rows with an empty or null DELMARK are loaded; the key comes from the text
            ' boxes, which Init and btnKenmei_Click keep equal to the fields.
            strSQL = "SELECT GAICHU"
            strSQL &= " WHERE KENMEIID='" & QuoteText(txtKenmeiID.Text) & "' AND EDA='" & QuoteText(txtKENMEIEDA.Text) & "'"
            strSQL &= " AND (DELMARK IS NULL OR DELMARK='')"

            _dtGAICHU = pubModule.QueryDTData(strSQL, strERR)


            ' Error text containing ERR051 is taken as a missing table: the table is created with
            ' the column list below and the select is repeated once. Other errors are not acted on
            ' here.
            If strERR.IndexOf("ERR051") > -1 Then
                'テーブルがない場合
                strSQL = "CREATE GAICHU"
                strSQL &= " KENMEIID,EDA,ROOTNO,BUNRUICD,NAMAE,KIKAKU,GAICHUCD,GAICHU,SURYO,TANKA,BIKOU"
                strSQL &= ",YOBI1,YOBI2,CHG,DELMARK,INDATE,UDATE"
                tmpdt = pubModule.QueryDTData(strSQL, strERR)

                strSQL = "SELECT GAICHU"
                strSQL &= " WHERE KENMEIID='" & QuoteText(txtKenmeiID.Text) & "' AND EDA='" & QuoteText(txtKENMEIEDA.Text) & "'"
                strSQL &= " AND (DELMARK IS NULL OR DELMARK='')"

                _dtGAICHU = pubModule.QueryDTData(strSQL, strERR)
            End If

            ' When the select returns fewer than three columns, the expected columns are added by
            ' hand. The string filters in btnSTART_Click, BindGaichuDT and btnGAICHU_Click can
            ' then run against an empty table instead of failing on unknown column names.
            If _dtGAICHU.Columns.Count < 3 Then
                _dtGAICHU.Columns.Add("ROOTNO")
                _dtGAICHU.Columns.Add("BUNRUICD")
                _dtGAICHU.Columns.Add("KENMEIID")
                _dtGAICHU.Columns.Add("EDA")
                _dtGAICHU.Columns.Add("NAMAE")
                _dtGAICHU.Columns.Add("SURYO")
                _dtGAICHU.Columns.Add("TANKA")
                _dtGAICHU.Columns.Add("GAICHU")
                _dtGAICHU.Columns.Add("GAICHUCD")
                _dtGAICHU.Columns.Add("YOBI1")
                _dtGAICHU.Columns.Add("YOBI2")
                _dtGAICHU.Columns.Add("CHG")
                _dtGAICHU.Columns.Add("DELMARK")
                _dtGAICHU.Columns.Add("INDATE")
                _dtGAICHU.Columns.Add("UDATE")
                _dtGAICHU.Columns.Add("BIKOU")
            End If


            ' cmbGAICHU index 0 is treated throughout as no GAICHU chosen. Selecting it and then
            ' clicking btnSTART rebuilds the main grid from the freshly loaded tables.
            pubModule.BindGAICHU(cmbGAICHU)

            cmbGAICHU.SelectedIndex = 0
            btnSTART.PerformClick()
        Catch ex As Exception
            pubModule.PTS.SaveLog(ex.ToString)
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, ex.ToString, "データ取得エラーです")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the module-level _SagyoKenmei, _SagyoKenmeiID and _SagyoKenmeiEDA values into the
    ''' fields and text boxes; it must run before InitOriginal, which queries with them.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized

        pubModule.pubNew(Me, Nothing)

        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA

        txtKenmeiID.Text = _KENMEIID
        txtKENMEIEDA.Text = _KENMEIEDA
    End Sub

    ''' <summary>
    ''' Builds DataGridView1 in three stages: define the columns for the chosen mode, sum the
    ''' estimate amounts per group into dtGRP, then attach the GAICHU amounts for each group and
    ''' compute SA. It ends by refreshing the totals labels and cmbDAI, so switching modes or
    ''' registering always goes through this handler.
    ''' </summary>
    Private Sub btnSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTART.Click

        Dim MyMode As MODES
        If rbGroup1.Checked = True Then
            MyMode = MODES.DAI_VIEW
        ElseIf rbGroup2.Checked = True Then
            MyMode = MODES.SMALL_VIEW
        Else
            MyMode = MODES.ALL_VIEW
        End If


        Dim c As Integer
        ' Room for up to 100 column definitions. c counts the filled ones and ReDim Preserve trims
        ' the array to exactly c entries; the modes fill ten, ten and twelve.
        Dim a(99) As pubModule.ColData

        ' The mode lists differ only in name columns: DAI_VIEW and SMALL_VIEW show OYANAME, and
        ' ALL_VIEW adds KONAME and NAMAE. ROOTNO and BUNRUICD appear in every mode because the
        ' group lookups and GAICHU filters below read them from dtGRP.
        Select Case MyMode
            Case MODES.DAI_VIEW
                a(c).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("OYANAME", "大分類名称", 220, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("TANKA", "外注金額", 110, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("BIKOU", "備考など", 220, pubModule.ColData.TYPES.str, False)
                c += 1

                a(c).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1

            Case MODES.SMALL_VIEW
                a(c).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("OYANAME", "分類名称", 100, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("TANKA", "外注金額", 110, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("BIKOU", "備考など", 220, pubModule.ColData.TYPES.str, False)
                c += 1

                a(c).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1
            Case MODES.ALL_VIEW
                a(c).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("OYANAME", "大分類名称", 100, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("KONAME", "小分類名称", 130, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("NAMAE", "名称・項目", 220, pubModule.ColData.TYPES.str, True, True, True)
                c += 1
                a(c).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("TANKA", "外注金額", 110, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.str, True, True, False)
                c += 1
                a(c).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False)
                c += 1
                a(c).setProperty("BIKOU", "備考など", 220, pubModule.ColData.TYPES.str, False)
                c += 1

                a(c).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1
                a(c).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, False)
                c += 1
        End Select


        ReDim Preserve a(c - 1)

        Dim dtMITU As New DataTable


        Try
            Dim dtGRP As New DataTable
            ' dtGRP gets one column per definition, in the same order, with the default String
            ' type, so every amount is held as text and parsed again where it is used. ColNames
            ' and GridCols are parallel arrays for GridBind.
            Dim ColNames(a.Length - 1) As String
            Dim GridCols(a.Length - 1) As String
            For i As Integer = 0 To a.Length - 1
                dtGRP.Columns.Add(a(i).COLNAME) 'グリッド生成用
                ColNames(i) = a(i).GetColText
                GridCols(i) = a(i).COLNAME
            Next

            Dim strGRP As String = ""
            Dim strIMRGRP As String = ""
            Dim MKINGAKU As Decimal = 0
            Dim MSURYO As Decimal = 0
            ' GSURYO is used below as the running total of GAICHU amounts shown in lblGaichuTOTAL.
            Dim GSURYO As Decimal = 0
            Dim GKINGAKU As Decimal = 0
            ' GTOTAL and MTOTAL start as "0" and are shown as they stand after the pubGroupBunrui
            ' call.
            Dim GTOTAL As String = "0"
            Dim MTOTAL As String = "0"
            Dim dtKK As New DataTable
            Dim dtRs As New DataTable
            Dim strDAI As String = ""
            Dim drNew As DataRow = Nothing
            Dim mTANKA As Decimal = 0
            Dim mGENKA As Decimal = 0
            Dim tUriage As Decimal = 0
            Dim tGenka As Decimal = 0
            Dim dr() As DataRow = Nothing


            ' With no estimate rows the handler returns before touching DataGridView1, the labels
            ' or cmbDAI, so they keep their previous contents; on a reload GetKenmeiData has
            ' already set the labels to "0".
            If _dtMITU.Rows.Count = 0 Then Exit Sub

            ' An empty filter and sort returns every row of _dtMITU as an array, the form
            ' pubGroupBunrui takes.
            Dim dR2() As DataRow = _dtMITU.Select("", "")

            Dim dtGROUP As New DataTable
            ' The grouped table is the result, and dtKK and dtRs are passed in fresh and read
            ' afterwards. DAI_VIEW uses dtRs and SMALL_VIEW uses dtKK, and both are copied to
            ' _dtDAI and _dtSHO at the end.
            dtGROUP = pubModule.pubGroupBunrui(dR2, _dtKK, Nothing, GTOTAL, MTOTAL, Nothing, dtKK, dtRs)

            Select Case MyMode
                Case MODES.DAI_VIEW, MODES.SMALL_VIEW
                    Dim tmpDT As New DataTable
                    Dim strroot As String = ""
                    If MyMode = MODES.DAI_VIEW Then
                        tmpDT = dtRs
                    Else
                        tmpDT = dtKK
                    End If
                    ' row numbers only the rows created here; a merged row keeps the NO it got
                    ' when first added.
                    Dim row As Integer = 1
                    For ix As Integer = 0 To tmpDT.Rows.Count - 1
                        Dim mRoot As String = tmpDT.Rows(ix)("ROOTNO").ToString
                        Dim mSmall As String = tmpDT.Rows(ix)("BUNRUICD").ToString
                        strDAI = tmpDT.Rows(ix)("NAMAE").ToString
                        ' Non-numeric amounts count as zero; the string is turned into a Decimal
                        ' by VB's implicit conversion.
                        If IsNumeric(tmpDT.Rows(ix)("URINEKINGAKU").ToString) Then
                            tUriage = tmpDT.Rows(ix)("URINEKINGAKU").ToString

                        Else
                            tUriage = 0

                        End If

                        If IsNumeric(tmpDT.Rows(ix)("GENKAKINGAKU").ToString) Then
                            tGenka = tmpDT.Rows(ix)("GENKAKINGAKU").ToString
                        Else
                            tGenka = 0
                        End If

                        ' The lookup key is ROOTNO alone in DAI_VIEW and ROOTNO plus BUNRUICD in
                        ' SMALL_VIEW. A match means the group already has a row, and the amounts
                        ' are added to it. Example: two source rows for ROOTNO 10 with
                        ' URINEKINGAKU 100 and 50 leave one row whose MITUMORI is 150 before
                        ' formatting.
                        If MyMode = MODES.DAI_VIEW Then
                            dr = dtGRP.Select("ROOTNO='" & tmpDT.Rows(ix)("ROOTNO").ToString & "'")
                        Else
                            dr = dtGRP.Select("ROOTNO='" & tmpDT.Rows(ix)("ROOTNO").ToString & "' AND BUNRUICD='" & tmpDT.Rows(ix)("BUNRUICD").ToString & "'")

                        End If

                        If dr.Length > 0 Then
                            If IsNumeric(dr(0)("MITUMORI").ToString) Then mTANKA = dr(0)("MITUMORI").ToString
                            If IsNumeric(dr(0)("GENKA").ToString) Then mGENKA = dr(0)("GENKA").ToString

                            mTANKA += tUriage
                            mGENKA += tGenka

                            ' The cell stores the text returned by CKanmaDEC, and a later merge
                            ' into the same row reads it back through IsNumeric before adding.
                            dr(0)("GENKA") = pubModule.PTS.CKanmaDEC(mGENKA, , 3, PTSClass2005.PTSClass.MARUME.ROUND)
                            dr(0)("MITUMORI") = pubModule.PTS.CKanmaDEC(mTANKA, , 3, PTSClass2005.PTSClass.MARUME.ROUND)
                        Else
                            drNew = dtGRP.NewRow
                            drNew("BUNRUICD") = mSmall
                            drNew("ROOTNO") = mRoot
                            drNew("NO") = row
                            drNew("OYANAME") = strDAI
                            drNew("GENKA") = pubModule.PTS.CKanmaDEC(tGenka, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                            drNew("MITUMORI") = pubModule.PTS.CKanmaDEC(tUriage, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                            dtGRP.Rows.Add(drNew)
                            row += 1
                        End If
                    Next

                ' ALL_VIEW walks dtGROUP instead and looks up both display names in
                ' pubModule._dtBUNRUI: OYANAME by ROOTNO alone, and the second name by ROOTNO plus
                ' BUNRUICD. A missing entry leaves that name blank.
                Case MODES.ALL_VIEW
                    Dim mdr() As DataRow
                    Dim row As Integer = 1
                    For ix As Integer = 0 To dtGROUP.Rows.Count - 1
                        Dim mRoot As String = dtGROUP.Rows(ix)("ROOTNO").ToString
                        Dim mSmall As String = dtGROUP.Rows(ix)("BUNRUICD").ToString
                        Dim mDAINAME As String = ""
                        Dim mSHONAME As String = ""
                        mdr = pubModule._dtBUNRUI.Select("ROOTNO='" & mRoot & "'")
                        If mdr.Length > 0 Then
                            mDAINAME = mdr(0)("OYANAME").ToString
                        End If
                        mdr = pubModule._dtBUNRUI.Select("ROOTNO='" & mRoot & "' AND BUNRUICD='" & mSmall & "'")
                        If mdr.Length > 0 Then
                            mSHONAME = mdr(0)("NAMAE").ToString
                        End If
                        ' Rows merge on NAMAE plus ROOTNO plus BUNRUICD. Doubling apostrophes
                        ' keeps a NAMAE such as a'b from ending the filter literal early.
                        Dim mKONAME As String = dtGROUP.Rows(ix)("NAMAE").ToString
                        If IsNumeric(dtGROUP.Rows(ix)("URINEKINGAKU").ToString) Then
                            tUriage = dtGROUP.Rows(ix)("URINEKINGAKU").ToString
                        Else
                            tUriage = 0
                        End If

                        If IsNumeric(dtGROUP.Rows(ix)("GENKAKINGAKU").ToString) Then
                            tGenka = dtGROUP.Rows(ix)("GENKAKINGAKU").ToString
                        Else
                            tGenka = 0
                        End If

                        dr = dtGRP.Select("NAMAE='" & mKONAME.Replace("'", "''") & "' AND ROOTNO='" & mRoot & "' AND BUNRUICD='" & mSmall & "'")
                        If dr.Length > 0 Then
                            If IsNumeric(dr(0)("MITUMORI").ToString) Then mTANKA = dr(0)("MITUMORI").ToString
                            If IsNumeric(dr(0)("GENKA").ToString) Then mGENKA = dr(0)("GENKA").ToString

                            mTANKA += tUriage
                            mGENKA += tGenka

                            dr(0)("GENKA") = pubModule.PTS.CKanmaDEC(mGENKA, , 3, PTSClass2005.PTSClass.MARUME.ROUND)
                            dr(0)("MITUMORI") = pubModule.PTS.CKanmaDEC(mTANKA, , 3, PTSClass2005.PTSClass.MARUME.ROUND)
                        Else
                            drNew = dtGRP.NewRow
                            drNew("BUNRUICD") = mSmall
                            drNew("ROOTNO") = mRoot
                            drNew("NO") = row
                            drNew("OYANAME") = mDAINAME
                            drNew("KONAME") = mSHONAME
                            drNew("NAMAE") = mKONAME
                            drNew("GENKA") = pubModule.PTS.CKanmaDEC(tGenka, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                            drNew("MITUMORI") = pubModule.PTS.CKanmaDEC(tUriage, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                            dtGRP.Rows.Add(drNew)
                            row += 1
                        End If
                    Next

            End Select


            Dim dTMPg As New DataTable
            dTMPg = _dtGAICHU.Copy

            ' The upper bound is evaluated once when the For starts, so the extra rows appended
            ' below for second and later GAICHU names are not visited themselves.
            For ir As Integer = 0 To dtGRP.Rows.Count - 1
                Dim strFILT As String = ""
                ' The GAICHU filter mirrors the grouping key. DAI_VIEW matches every GAICHU row
                ' under a ROOTNO whatever its BUNRUICD, SMALL_VIEW needs both codes, and ALL_VIEW
                ' also matches NAMAE. btnGAICHU_Click stores an empty NAMAE, so in ALL_VIEW its
                ' rows match only groups whose NAMAE is blank.
                Select Case MyMode
                    Case MODES.DAI_VIEW
                        strFILT = "ROOTNO='" & dtGRP.Rows(ir)("ROOTNO").ToString & "'"
                    Case MODES.SMALL_VIEW
                        strFILT = "ROOTNO='" & dtGRP.Rows(ir)("ROOTNO").ToString & "' AND BUNRUICD='" & dtGRP.Rows(ir)("BUNRUICD").ToString & "'"
                    Case MODES.ALL_VIEW
                        strFILT = "ROOTNO='" & dtGRP.Rows(ir)("ROOTNO").ToString & "' AND BUNRUICD='" & dtGRP.Rows(ir)("BUNRUICD").ToString & "'"
                        strFILT &= " AND NAMAE='" & dtGRP.Rows(ir)("NAMAE").ToString.Replace("'", "''") & "'"
                End Select
                Dim bFlag As Boolean = False
                If _dtGAICHU.Rows.Count > 0 Then
                    Dim drX() As DataRow = _dtGAICHU.Select(strFILT & " AND (GAICHU<>'' OR GAICHU NOT IS NULL)")
                    If drX.Length > 0 Then
                        ' dt collects one row per distinct GAICHU name with the TANKA values
                        ' summed. Example: rows A 300, A 200 and B 100 give A 500 and B 100.
                        Dim dt As New DataTable
                        dt.Columns.Add("GAICHU")
                        dt.Columns.Add("TANKA")
                        Dim drDX As DataRow
                        Dim strGC As String
                        Dim tTANKA As Decimal = 0
                        For ixk As Integer = 0 To drX.Length - 1
                            strGC = drX(ixk)("GAICHU").ToString
                            If IsNumeric(drX(ixk)("TANKA").ToString) Then tTANKA = drX(ixk)("TANKA").ToString
                            Dim drDT() As DataRow = dt.Select("GAICHU='" & QuoteText(strGC) & "'")
                            If drDT.Length > 0 Then
                                If IsNumeric(drDT(0)("TANKA").ToString) Then
                                    drDT(0)("TANKA") = CDec(drDT(0)("TANKA").ToString) + tTANKA
                                End If
                            Else
                                drDX = dt.NewRow
                                drDX("GAICHU") = strGC
                                drDX("TANKA") = tTANKA
                                dt.Rows.Add(drDX)
                            End If
                        Next
                        tTANKA = 0
                        ' The first distinct name goes on the group row itself. Each further name
                        ' becomes an extra dtGRP row that copies the names and codes but leaves
                        ' NO, GENKA, MITUMORI and SA empty. tTANKA is reset first so it sums every
                        ' name for SA.
                        For ic As Integer = 0 To dt.Rows.Count - 1
                            tTANKA += CDec(pubModule.PTS.CKanmaI(dt.Rows(ic)("TANKA").ToString))
                            If ic = 0 Then
                                dtGRP.Rows(ir)("TANKA") = pubModule.PTS.CKanmaI(dt.Rows(ic)("TANKA").ToString)
                                dtGRP.Rows(ir)("GAICHU") = dt.Rows(ic)("GAICHU").ToString
                            Else
                                Dim dr2X As DataRow = dtGRP.NewRow
                                dr2X("TANKA") = pubModule.PTS.CKanmaI(dt.Rows(ic)("TANKA").ToString)
                                dr2X("GAICHU") = dt.Rows(ic)("GAICHU").ToString
                                Select Case MyMode
                                    Case MODES.DAI_VIEW
                                        dr2X("OYANAME") = dtGRP.Rows(ir)("OYANAME").ToString
                                    Case MODES.SMALL_VIEW
                                        dr2X("OYANAME") = dtGRP.Rows(ir)("OYANAME").ToString
                                    Case MODES.ALL_VIEW
                                        dr2X("OYANAME") = dtGRP.Rows(ir)("OYANAME").ToString
                                        dr2X("KONAME") = dtGRP.Rows(ir)("KONAME").ToString
                                        dr2X("NAMAE") = dtGRP.Rows(ir)("NAMAE").ToString
                                End Select
                                dr2X("ROOTNO") = dtGRP.Rows(ir)("ROOTNO").ToString
                                dr2X("BUNRUICD") = dtGRP.Rows(ir)("BUNRUICD").ToString
                                dtGRP.Rows.Add(dr2X)
                            End If
                        Next
                        ' SA is MITUMORI minus the summed GAICHU amount: with MITUMORI 1000 and
                        ' the example above, 1000 - 600 = 400. When it is negative, each '-' in
                        ' the text returned by CKanmaI becomes ▲, so -100 displays as ▲100.
                        dtGRP.Rows(ir)("SA") = pubModule.PTS.CKanmaI(CDec(dtGRP.Rows(ir)("MITUMORI").ToString) - tTANKA)
                        If CDec(dtGRP.Rows(ir)("SA").ToString) < 0 Then
                            dtGRP.Rows(ir)("SA") = dtGRP.Rows(ir)("SA").ToString.Replace("-", "▲")
                        End If
                        ' Only groups with GAICHU rows add to this total.
                        GSURYO += tTANKA
                    Else
                        bFlag = True
                    End If
                Else
                    bFlag = True
                End If
            Next

            lblMTOTAL.Text = MTOTAL
            lblGTOTAL.Text = GTOTAL

            lblGaichuTOTAL.Text = pubModule.PTS.CKanmaI(GSURYO)

            pubModule.PTS.GridBind(dtGRP, DataGridView1, ColNames, False, True, GridCols)

            ' The group tables are kept for the category pickers; cmbDAI_SelectedIndexChanged
            ' filters _dtSHO by ROOTNO to fill cmbSHO.
            _dtDAI = dtRs.Copy
            _dtSHO = dtKK.Copy

            cmbDAI.Items.Clear()
            For i As Integer = 0 To _dtDAI.Rows.Count - 1
                Dim strTitle As String = ""
                strTitle = _dtDAI.Rows(i)("ROOTNO").ToString
                strTitle &= ":" & _dtDAI.Rows(i)("NAMAE").ToString
                cmbDAI.Items.Add(strTitle)
            Next
            ' Setting SelectedIndex raises cmbDAI_SelectedIndexChanged, which rebuilds cmbSHO. If
            ' _dtDAI is empty, index 0 is out of range and the exception lands in the Catch below.
            cmbDAI.SelectedIndex = 0

        Catch ex As Exception
            pubModule.PTS.SaveLog(ex.ToString)
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, ex.ToString, "データ取得エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Init must run first, because InitOriginal reads the KENMEIID pair that Init copies in.
    ''' </summary>
    Private Sub frmGENKA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
        InitOriginal()
    End Sub

    ''' <summary>
    ''' Rebuilds dgGAICHU from the given GAICHU table, one display row per source row, optionally
    ''' limited to the GAICHUCD picked in cmbGAICHU. The cmbGAICHU and CheckBox1 handlers and the
    ''' registration path call it, each passing _dtGAICHU.
    ''' </summary>
    Private Sub BindGaichuDT(ByVal dt As DataTable)
        If isBindG = True Then Exit Sub

        isBindG = True
        Dim strFilter As String = ""
        Dim strBCD As String = ""
        Dim StrDCD As String = ""
        Dim tmpDT As New DataTable


        ' tmpDT is created fresh on every call, so the grid never shows rows left over from an
        ' earlier bind.
        tmpDT.Clear()
        tmpDT.Columns.Add("ROOTNO")
        tmpDT.Columns.Add("BUNRUICD")
        tmpDT.Columns.Add("OYANAME")
        tmpDT.Columns.Add("KONAME")
        tmpDT.Columns.Add("SURYO")
        tmpDT.Columns.Add("TANKA")
        tmpDT.Columns.Add("GAICHUCD")
        tmpDT.Columns.Add("GAICHU")
        tmpDT.Columns.Add("BIKOU")

        Dim gCD As String

        Dim drX() As DataRow

        ' Filtering needs both a real GAICHU (index above 0) and CheckBox1 ticked; the code is the
        ' text before the first ':' of the item. Either way rows with ROOTNO '0' are left out,
        ' because those are the path rows written by btnGAICHU_Click, and rows are sorted by
        ' GAICHUCD, then ROOTNO.
        If cmbGAICHU.SelectedIndex > 0 And CheckBox1.Checked = True Then
            '外注名で絞り込む場合
            gCD = cmbGAICHU.SelectedItem.ToString.Split(":").GetValue(0)
            drX = dt.Select("GAICHUCD='" & gCD & "' AND ROOTNO<>'0'", "GAICHUCD,ROOTNO")
        Else
            '全表示の場合
            drX = dt.Select("ROOTNO<>'0'", "GAICHUCD,ROOTNO")

        End If

        Dim drN As DataRow
        Dim mROOT As String
        Dim tmpGAICHU As String
        Dim mGID As String
        Dim mBIKOU As String
        Dim strM As String = ""
        Dim strK As String = ""
        For ix As Integer = 0 To drX.Length - 1
            mROOT = drX(ix)("ROOTNO").ToString
            strBCD = drX(ix)("BUNRUICD").ToString
            tmpGAICHU = drX(ix)("GAICHU").ToString
            mGID = drX(ix)("GAICHUCD").ToString
            mBIKOU = drX(ix)("BIKOU").ToString

            strM = ""
            strK = ""
            drN = Nothing
            ' A fixed set of ROOTNO codes gets a fixed OYANAME and an empty KONAME; any other code
            ' is looked up in pubModule._dtBUNRUI.
            Select Case mROOT
                Case "8000"
                    strM = "労務費"
                Case "9000"
                    strM = "消耗品雑材料"
                Case "9010"
                    strM = "交通運搬費"
                Case "9020"
                    strM = "現場雑費"
                Case "9030"
                    strM = "一般管理費"
                Case "9900"
                    strM = "共通仮設費"
                Case "9910"
                    strM = "現場経費"
                Case "9920"
                    strM = "一般管理費"
                Case "9930"
                    strM = "諸経費"

                Case Else
                    ' OYANAME comes from the first _dtBUNRUI row with this ROOTNO. The second name
                    ' comes from the row whose OYAID is this ROOTNO and whose BUNRUICD matches.
                    ' KONAME joins the two with '／' and stays empty when the second lookup finds
                    ' nothing.
                    Dim dRw() As DataRow = pubModule._dtBUNRUI.Select("ROOTNO='" & mROOT & "'")

                    If dRw.Length > 0 Then
                        strM = dRw(0)("OYANAME").ToString
                    End If

                    dRw = pubModule._dtBUNRUI.Select("OYAID='" & mROOT & "' AND BUNRUICD='" & strBCD & "'")

                    If dRw.Length > 0 Then
                        strK = strM & "／" & dRw(0)("NAMAE").ToString

                    End If

            End Select

            drN = tmpDT.NewRow
            drN("ROOTNO") = mROOT
            drN("BUNRUICD") = strBCD
            drN("OYANAME") = strM
            drN("KONAME") = strK
            drN("GAICHU") = tmpGAICHU
            drN("GAICHUCD") = mGID
            drN("BIKOU") = mBIKOU
            ' SURYO is always shown as 1; TANKA is the stored text passed through CKanmaDEC.
            drN("SURYO") = "1"
            drN("TANKA") = pubModule.PTS.CKanmaDEC(drX(ix)("TANKA").ToString, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
            tmpDT.Rows.Add(drN)

        Next



        Dim dataItem As Integer = 0

        Dim c As Integer
        Dim a(99) As pubModule.ColData
        Dim MODE As MODES
        If rbGroup1.Checked = True Then
            MODE = MODES.DAI_VIEW
        ElseIf rbGroup2.Checked = True Then
            MODE = MODES.SMALL_VIEW
        Else
            MODE = MODES.ALL_VIEW
        End If

        ' dgGAICHU uses one fixed column set whatever the grouping mode. dgGAICHU_CellContentClick
        ' reads the ROOTNO, BUNRUICD, TANKA, BIKOU and GAICHUCD cells by name, so these names must
        ' stay.
        a(c).setProperty("OYANAME", "大分類名称", 110, pubModule.ColData.TYPES.str, True, True, True)
        c += 1
        a(c).setProperty("KONAME", "小分類名称", 160, pubModule.ColData.TYPES.str, True, True, True)
        c += 1
        a(c).setProperty("TANKA", "外注金額", 110, pubModule.ColData.TYPES.strRight, False)
        c += 1
        a(c).setProperty("GAICHUCD", "外注先ｺｰﾄﾞ", 100, pubModule.ColData.TYPES.str, True, True, True)
        c += 1
        a(c).setProperty("GAICHU", "外注先名称", 150, pubModule.ColData.TYPES.str, True, True, True)
        c += 1
        a(c).setProperty("BIKOU", "備考など", 220, pubModule.ColData.TYPES.str, False)
        c += 1
        a(c).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 120, pubModule.ColData.TYPES.str, True, False)
        c += 1
        a(c).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 120, pubModule.ColData.TYPES.str, True, False)
        c += 1

        ReDim Preserve a(c - 1)


        Dim ColNames(a.Length - 1) As String
        Dim GridCols(a.Length - 1) As String
        For i As Integer = 0 To a.Length - 1

            ColNames(i) = a(i).GetColText
            GridCols(i) = a(i).COLNAME
        Next

        pubModule.PTS.GridBind(tmpDT, dgGAICHU, ColNames, True, True, GridCols)

        isBindG = False

    End Sub

    ''' <summary>
    ''' Builds _dtMITU directly from the MITU_ table named by KENMEIID and KENMEIEDA, merging rows
    ''' that share ROOTNO, BUNRUICD, NAMAE and KIKAKU, and fills _dtDAI, _dtSHO and cmbDAI with the
    ''' distinct groups found. It adds columns to _dtMITU, _dtDAI and _dtSHO, so those tables must
    ''' not already have columns of these names.
    ''' </summary>
    Private Sub GetMituData111()

        Dim ROOTNO As String = ""
        Dim BUNRUIID As String = ""
        Dim strName As String = ""
        Dim strBName As String = ""
        Dim dr() As DataRow = Nothing
        Dim dt As New DataTable
        Dim ix As Integer
        Dim strSQL As String = ""
        Dim strERR As String = ""

        ' Clear removes rows only; the columns are added next.
        _dtMITU.Clear()

        _dtMITU.Columns.Add("ROOTNO")
        _dtMITU.Columns.Add("BUNRUICD")
        _dtMITU.Columns.Add("OYANAME")
        _dtMITU.Columns.Add("KONAME")
        _dtMITU.Columns.Add("NAMAE")
        _dtMITU.Columns.Add("KIKAKU")
        _dtMITU.Columns.Add("SURYO")
        _dtMITU.Columns.Add("TANKA")
        _dtMITU.Columns.Add("GENKA")
        _dtMITU.Columns.Add("GSURYO")

        ' The table name joins the pair with '-'. Rows with AUTONO of 0 or less, or with a delete
        ' mark, are skipped. VIEWNO order decides which source row creates a merged row and
        ' supplies its names, TANKA and GENKA, while later duplicates only add to the quantities.
        strSQL = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
        strSQL &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
        strSQL &= " ORDER BY VIEWNO"

        dt = pubModule.QueryDTData(strSQL, strERR)

        ' With no rows a message is shown and the method returns, leaving _dtMITU empty but with
        ' its columns.
        If dt.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, "見積りの詳細データがありません。", "見積りデータなし")
            Exit Sub
        End If

        _dtDAI.Columns.Add("ID")
        _dtDAI.Columns.Add("NAMAE")
        _dtSHO.Columns.Add("OYAID")
        _dtSHO.Columns.Add("ID")
        _dtSHO.Columns.Add("NAMAE")

        cmbDAI.Items.Clear()
        cmbSHO.Items.Clear()

        For ix = 0 To dt.Rows.Count - 1

            BUNRUIID = dt.Rows(ix)("BUNRUICD").ToString
            ROOTNO = dt.Rows(ix)("ROOTNO").ToString
            strName = dt.Rows(ix)("NAMAE").ToString
            Dim mKIKAKU As String = dt.Rows(ix)("KIKAKU").ToString

            dr = Nothing
            ' The merge key is ROOTNO, BUNRUICD, NAMAE and KIKAKU, with apostrophes doubled in the
            ' two text parts. On a repeat, GSURYO adds the plain SURYO, while SURYO adds the value
            ' formatted with SURYOR as the second argument. Example: rows with SURYO 2 and 3 for
            ' one key end with GSURYO 5.
            dr = _dtMITU.Select("ROOTNO='" & ROOTNO & "' AND BUNRUICD='" & BUNRUIID & "' AND NAMAE='" & strName.Replace("'", "''") & "' AND KIKAKU='" & mKIKAKU.Replace("'", "''") & "'")

            If dr.Length > 0 Then
                dr(0).BeginEdit()
                dr(0)("GSURYO") = CDec(dr(0)("GSURYO").ToString) + CDec(pubModule.PTS.CKanmaDEC(dt.Rows(ix)("SURYO").ToString, , 4, PTSClass2005.PTSClass.MARUME.ROUND))
                dr(0)("GSURYO") = pubModule.PTS.CKanmaDEC(dr(0)("GSURYO").ToString, , 4, PTSClass2005.PTSClass.MARUME.ROUND)

                dr(0)("SURYO") = CDec(dr(0)("SURYO").ToString) + CDec(pubModule.PTS.CKanmaDEC(dt.Rows(ix)("SURYO").ToString, dt.Rows(ix)("SURYOR").ToString, 4, PTSClass2005.PTSClass.MARUME.ROUND))
                dr(0)("SURYO") = pubModule.PTS.CKanmaDEC(dr(0)("SURYO").ToString, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                dr(0).EndEdit()

            Else
                Dim strB As String = ""
                Dim strM As String = ""
                ' A row lacking either code is put in a bucket: NAMAE equal to the fixed label
                ' tested here goes to ROUMU, anything else to NOID, each with a fixed group name.
                If ROOTNO = "" Or BUNRUIID = "" Then
                    If strName = "作業時間" Then
                        ROOTNO = "ROUMU"
                        BUNRUIID = "ROUMU"
                        strB = "労務費"
                        strM = strB & "／" & strName
                    Else
                        ROOTNO = "NOID"
                        BUNRUIID = "NOID"
                        strB = "未分類データ"
                        strM = strB & "／" & strName
                    End If
                Else

                    ' Coded rows take their names from pubModule._dtBUNRUI the same way
                    ' BindGaichuDT does; KONAME stays empty when the second lookup fails.
                    dr = pubModule._dtBUNRUI.Select("ROOTNO='" & ROOTNO & "'")
                    If dr.Length > 0 Then
                        strB = dr(0)("OYANAME").ToString
                    End If

                    dr = pubModule._dtBUNRUI.Select("OYAID='" & ROOTNO & "' AND BUNRUICD='" & BUNRUIID & "'")
                    If dr.Length > 0 Then
                        strM = strB & "／" & dr(0)("NAMAE").ToString

                    End If

                End If
                Dim drNew As DataRow = _dtMITU.NewRow
                drNew("ROOTNO") = ROOTNO
                drNew("BUNRUICD") = BUNRUIID
                drNew("OYANAME") = strB
                drNew("KONAME") = strM
                drNew("NAMAE") = strName
                drNew("KIKAKU") = dt.Rows(ix)("KIKAKU").ToString
                ' SURYO and TANKA pass SURYOR and URINER as the second CKanmaDEC argument, GENKA
                ' uses the same TANKA source with GENKAR, and GSURYO passes none. An empty or "0"
                ' result for SURYO or GSURYO becomes "1".
                drNew("SURYO") = pubModule.PTS.CKanmaDEC(dt.Rows(ix)("SURYO").ToString, dt.Rows(ix)("SURYOR").ToString, 4, PTSClass2005.PTSClass.MARUME.ROUND)
                drNew("TANKA") = pubModule.PTS.CKanmaDEC(dt.Rows(ix)("TANKA").ToString, dt.Rows(ix)("URINER").ToString, 4, PTSClass2005.PTSClass.MARUME.ROUND)
                If drNew("SURYO").ToString = "" Or drNew("SURYO").ToString = "0" Then
                    drNew("SURYO") = "1"
                End If
                drNew("GSURYO") = pubModule.PTS.CKanmaDEC(dt.Rows(ix)("SURYO").ToString, , 4, PTSClass2005.PTSClass.MARUME.ROUND)
                drNew("GENKA") = pubModule.PTS.CKanmaDEC(dt.Rows(ix)("TANKA").ToString, dt.Rows(ix)("GENKAR").ToString, 4, PTSClass2005.PTSClass.MARUME.ROUND)
                If drNew("GSURYO").ToString = "" Or drNew("GSURYO").ToString = "0" Then
                    drNew("GSURYO") = "1"
                End If

                _dtMITU.Rows.Add(drNew)

                ' _dtDAI and _dtSHO gain a row only the first time a ROOTNO, or a ROOTNO/BUNRUICD
                ' pair, appears, so each lists distinct groups in first-seen order.
                dr = _dtDAI.Select("ID='" & ROOTNO & "'")
                If dr.Length = 0 Then
                    Dim drR As DataRow = _dtDAI.NewRow
                    drR("ID") = ROOTNO
                    drR("NAMAE") = strB
                    _dtDAI.Rows.Add(drR)
                End If


                dr = _dtSHO.Select("OYAID='" & ROOTNO & "' AND ID='" & BUNRUIID & "'")
                If dr.Length = 0 Then
                    Dim drSyo As DataRow = _dtSHO.NewRow
                    drSyo("OYAID") = ROOTNO
                    drSyo("ID") = BUNRUIID
                    drSyo("NAMAE") = strM
                    _dtSHO.Rows.Add(drSyo)
                End If


            End If

        Next

        ' Items are 'ID:NAMAE'; the code before ':' is what btnGAICHU_Click and
        ' cmbDAI_SelectedIndexChanged read back.
        For iz As Integer = 0 To _dtDAI.Rows.Count - 1
            cmbDAI.Items.Add(_dtDAI.Rows(iz)("ID").ToString & ":" & _dtDAI.Rows(iz)("NAMAE").ToString)
        Next
        cmbDAI.SelectedIndex = 0


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the header boxes from the first KENMEIM row for the current pair. When no row matches,
    ''' the boxes keep their earlier text, and any box still blank gets the placeholder msg. The
    ''' three total labels are reset to "0" until btnSTART_Click writes new totals.
    ''' </summary>
    Private Sub GetKenmeiData()
        Dim strSQL As String = ""
        Dim strERR As String = ""
        Dim dt As New DataTable

        strSQL = "SELECT KENMEIM WHERE IID='" & QuoteText(_KENMEIID) & "' AND EDA='" & QuoteText(_KENMEIEDA) & "' ORDER BY IID"
        dt = pubModule.QueryDTData(strSQL, strERR)
        If dt.Rows.Count > 0 Then
            txtKOUKIS.Text = dt.Rows(0)("KOUKIS").ToString
            txtKOUKIE.Text = dt.Rows(0)("KOUKIE").ToString
            txtJSAKI.Text = dt.Rows(0)("TSAKI").ToString
            txtJKINGAKU.Text = dt.Rows(0)("TKINGAKU").ToString
        End If
        Dim msg As String = "登録無し"

        If txtKOUKIS.Text = "" Then
            txtKOUKIS.Text = msg

        End If
        If txtKOUKIE.Text = "" Then
            txtKOUKIE.Text = msg

        End If
        If txtJSAKI.Text = "" Then
            txtJSAKI.Text = msg

        End If
        If txtJKINGAKU.Text = "" Then
            txtJKINGAKU.Text = msg
        End If

        lblGTOTAL.Text = "0"
        lblMTOTAL.Text = "0"
        lblGaichuTOTAL.Text = "0"

    End Sub

    ''' <summary>
    ''' The text boxes and the fields are both set before InitOriginal, since the estimate loads
    ''' read the fields and the GAICHU loads read the boxes. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        Dim c As New frmSelectKenmei
        If c.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtKenmeiID.Text = c.KENMEIID
            txtKENMEIEDA.Text = c.KENMEIEDA
            txtKENMEI.Text = c.KENMEINAME
            _KENMEIID = c.KENMEIID
            _KENMEIEDA = c.KENMEIEDA

            InitOriginal()

        End If


    End Sub

    ''' <summary>
    ''' Registers one GAICHU amount in two writes. The first is the category row keyed by ROOTNO,
    ''' BUNRUICD and GAICHUCD; the second is the header row with ROOTNO and BUNRUICD '0', which
    ''' holds the two file paths. The second write runs only when the first returns "OK", and the
    ''' tables and grids are reloaded only when both do.
    ''' </summary>
    Private Sub btnGAICHU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGAICHU.Click
        ' Index 0 is not accepted as a GAICHU, in line with BindGaichuDT, which treats it as no
        ' selection.
        If cmbGAICHU.SelectedIndex <= 0 Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, "外注名称を選択してください。", "外注情報登録処理")
            Exit Sub
        End If

        If cmbDAI.SelectedIndex < 0 Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, "登録する分類を選択してください。", "外注情報登録処理")
            Exit Sub
        End If
        If txtGAICHU.Text = "" Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, "金額を入力してください。", "外注情報登録処理")
            Exit Sub
        End If

        ' The amount is stored in TANKA as typed; IsNumeric also lets through text such as
        ' "1,000", which the CDbl below accepts.
        If Not IsNumeric(txtGAICHU.Text) Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.err, "金額を数字で入力してください。", "外注情報登録処理")
            Exit Sub

        End If

        Dim msg As String = ""

        msg = "分類データに外注名称と外注金額を登録します。よろしいですか？" & vbCrLf
        msg &= "（同一の分類名称と外注名称の組み合わせは上書きになります）" & vbCrLf
        Dim d As DialogResult = MessageBox.Show(msg, "登録確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If d <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If


        ' Items are 'code:name'; Split(':') gives the code at index 0 and the name at index 1, so
        ' a name containing ':' is cut at that colon.
        Dim strGAICHU As String = cmbGAICHU.SelectedItem.ToString.Split(":").GetValue(1)
        Dim strGAICHUCODE As String = cmbGAICHU.SelectedItem.ToString.Split(":").GetValue(0)


        Dim mTANKA As String = ""
        mTANKA = txtGAICHU.Text
        If mTANKA = "" Then mTANKA = "0"
        ' cmbSHO always has an item selected after cmbDAI changes, and its first entry has the
        ' code '-', so '-' is stored as BUNRUICD when no second-level group is chosen.
        Dim strBCD As String = cmbDAI.SelectedItem.ToString.Split(":").GetValue(0)

        Dim strSBCD As String = cmbSHO.SelectedItem.ToString.Split(":").GetValue(0)


        Dim bFlagWork As Boolean = False
        Dim drWork() As DataRow = Nothing
        ' UPDATE versus INSERT is decided from the in-memory _dtGAICHU, which holds only undeleted
        ' rows of the current pair. A match on ROOTNO, BUNRUICD and GAICHUCD means the combination
        ' exists and is overwritten, as the confirmation text says.
        If _dtGAICHU.Rows.Count > 0 Then
            drWork = _dtGAICHU.Select("ROOTNO='" & strBCD & "' AND BUNRUICD='" & strSBCD & "' AND GAICHUCD='" & strGAICHUCODE & "'")
            If drWork.Length > 0 Then bFlagWork = True
        End If


        Dim mCHG As String = ""

        ' A zero amount makes mCHG "1". In the VALUES list it lands in the DELMARK position, and
        ' every load here keeps only rows with an empty DELMARK, so a zero registration drops that
        ' row from view.
        If CDbl(mTANKA) = 0.0 Then
            mCHG = "1"
        End If
        Dim strSql As String = ""
        Dim strErr As String = ""
        Dim strKENID As String = ""
        Dim strEDA As String = ""
        Dim strBIKOU As String = ""
        Dim dt As New DataTable
        Dim bFlag As Boolean = False


        ' Both statements share the column list and VALUES form. The UPDATE adds a WHERE on the
        ' same key plus KENMEIID and EDA and re-sends the existing INDATE with the current time as
        ' UDATE. The INSERT stores the current time as INDATE and an empty UDATE. SURYO is always
        ' "1" and NAMAE is empty.
        If bFlagWork = True Then
            strSql = "UPDATE"
        Else
            strSql = "INSERT"
        End If

        strSql &= " GAICHU (KENMEIID,EDA,ROOTNO,BUNRUICD,NAMAE,GAICHUCD,GAICHU,SURYO,TANKA,BIKOU"
        strSql &= ",YOBI1,YOBI2,CHG,DELMARK,INDATE,UDATE) VALUES ("
        strKENID = txtKenmeiID.Text
        strEDA = txtKENMEIEDA.Text
        strBIKOU = txtBIKOU.Text.Replace("'", "''")
        strSql &= "'" & QuoteText(strKENID) & "',"
        strSql &= "'" & QuoteText(strEDA) & "',"
        strSql &= "'" & QuoteText(strBCD) & "',"
        strSql &= "'" & QuoteText(strSBCD) & "',"
        strSql &= "'" & "" & "',"
        strSql &= "'" & QuoteText(strGAICHUCODE) & "',"
        strSql &= "'" & strGAICHU.Replace("'", "''") & "',"
        strSql &= "'" & "1" & "',"
        strSql &= "'" & QuoteText(mTANKA) & "',"
        strSql &= "'" & strBIKOU & "',"
        strSql &= "'" & "" & "',"
        strSql &= "'" & "" & "',"
        strSql &= "'" & "" & "',"
        strSql &= "'" & mCHG & "',"
        If bFlagWork = True Then

            strSql &= "'" & QuoteText(drWork(0)("INDATE").ToString) & "',"
            strSql &= "'" & Now.ToString & "')"
            strSql &= " WHERE ROOTNO='" & QuoteText(strBCD) & "' AND BUNRUICD='" & QuoteText(strSBCD) & "' AND GAICHUCD='" & QuoteText(strGAICHUCODE) & "'"
            strSql &= " AND KENMEIID='" & QuoteText(strKENID) & "' AND EDA='" & QuoteText(strEDA) & "'"
        Else
            strSql &= "'" & Now.ToString & "',"
            strSql &= "'')"
        End If

        ' Success is recognised only when strErr comes back as exactly "OK"; anything else shows
        ' an info message with empty text and skips the header write.
        dt = pubModule.QueryDTData(strSql, strErr)

        If strErr = "OK" Then
            bFlagWork = False
            If _dtGAICHU.Rows.Count > 0 Then

                ' Second write: one header row per GAICHUCD for the pair, with ROOTNO and BUNRUICD
                ' '0', the two file paths in YOBI1 and YOBI2, and no amount. It is rewritten on
                ' every registration, so the paths always match the boxes at the last
                ' registration.
                drWork = _dtGAICHU.Select("ROOTNO='0' AND BUNRUICD='0' AND GAICHUCD='" & strGAICHUCODE & "'")
                If drWork.Length > 0 Then bFlagWork = True
            End If


            If bFlagWork = True Then
                strSql = "UPDATE"
            Else
                strSql = "INSERT"
            End If

            strSql &= " GAICHU (KENMEIID,EDA,ROOTNO,BUNRUICD,NAMAE,GAICHUCD,GAICHU,SURYO,TANKA,BIKOU"
            strSql &= ",YOBI1,YOBI2,CHG,DELMARK,INDATE,UDATE) VALUES ("
            strSql &= "'" & QuoteText(strKENID) & "',"
            strSql &= "'" & QuoteText(strEDA) & "',"
            strSql &= "'" & "0" & "',"
            strSql &= "'" & "0" & "',"
            strSql &= "'" & "" & "',"
            strSql &= "'" & QuoteText(strGAICHUCODE) & "',"
            strSql &= "'" & strGAICHU.Replace("'", "''") & "',"
            strSql &= "'" & "1" & "',"
            strSql &= "'" & "" & "',"
            strSql &= "'" & "" & "',"
            strSql &= "'" & txtMITU_File.Text.Replace("'", "''") & "',"
            strSql &= "'" & txtCHUMON_File.Text.Replace("'", "''") & "',"
            strSql &= "'" & "" & "',"
            strSql &= "'" & "" & "',"
            If bFlagWork = True Then

                strSql &= "'" & QuoteText(drWork(0)("INDATE").ToString) & "',"
                strSql &= "'" & Now.ToString & "')"
                strSql &= " WHERE ROOTNO='0' AND BUNRUICD='0' AND GAICHUCD='" & QuoteText(strGAICHUCODE) & "'"
                strSql &= " AND KENMEIID='" & QuoteText(strKENID) & "' AND EDA='" & QuoteText(strEDA) & "'"
            Else
                strSql &= "'" & Now.ToString & "',"
                strSql &= "'')"
            End If
            dt = pubModule.QueryDTData(strSql, strErr)
            If strErr = "OK" Then
                pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.done, "登録しました", "外注情報登録")
                ' After both writes the GAICHU rows are reloaded, dgGAICHU is rebuilt, and
                ' btnSTART is clicked so DataGridView1, the totals and cmbDAI show the new
                ' amounts; the cmbDAI refill resets its selection to index 0.
                strSql = "SELECT GAICHU"
                strSql &= " WHERE KENMEIID='" & QuoteText(txtKenmeiID.Text) & "' AND EDA='" & QuoteText(txtKENMEIEDA.Text) & "'"
                strSql &= " AND (DELMARK IS NULL OR DELMARK='')"
                _dtGAICHU = pubModule.QueryDTData(strSql, strErr)
                BindGaichuDT(_dtGAICHU)
                btnSTART.PerformClick()
            Else
                pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.info, "", "外注情報登録")
            End If

        Else
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.info, "", "外注情報登録")
        End If


    End Sub

    ''' <summary>
    ''' Opens FrmTsakiM through ShowNewForm, then reloads cmbGAICHU so that GAICHU entries added
    ''' there can be picked.
    ''' </summary>
    Private Sub btnJUCHUADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJUCHUADD.Click
        Dim frm As Form = New FrmTsakiM
        pubModule.ShowNewForm(Me.ParentForm, frm)
        pubModule.BindGAICHU(cmbGAICHU)

    End Sub

    ''' <summary>
    ''' Only the chosen path is kept in txtMITU_File, and no file is read or copied. btnGAICHU_Click
    ''' later stores the text in YOBI1. Cancelling leaves the box as it was.
    ''' </summary>
    Private Sub btnMfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMfile.Click
        Dim filePath As String = ""
        OpenFileDialog1.Title = "保存してある外部請負会社からの見積りファイルを選択してください。"
        OpenFileDialog1.Filter = "すべてのファイル（*.*）|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filePath = OpenFileDialog1.FileName
            txtMITU_File.Text = filePath
        Else

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same as btnMfile_Click, but the path goes to txtCHUMON_File and is stored in YOBI2.
    ''' </summary>
    Private Sub btnCFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCFile.Click
        Dim filePath As String = ""
        OpenFileDialog1.Title = "保存してある外部請負会社からの注文書ファイルを選択してください。"
        OpenFileDialog1.Filter = "すべてのファイル（*.*）|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filePath = OpenFileDialog1.FileName
            txtCHUMON_File.Text = filePath
        Else

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds cmbSHO for the chosen top-level group. The first entry always has the code '-',
    ''' followed by the _dtSHO rows with that ROOTNO sorted by BUNRUICD, each as 'BUNRUICD:NAMAE'.
    ''' Index 0 is then selected, so cmbSHO always has a selection after a change.
    ''' </summary>
    Private Sub cmbDAI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDAI.SelectedIndexChanged
        If cmbDAI.SelectedIndex > -1 Then
            Dim MSMALL As String

            cmbSHO.Items.Clear()
            cmbSHO.Items.Add("-:選択なし")
            ' The ROOTNO is the text before the first ':' of the cmbDAI item built by
            ' btnSTART_Click.
            MSMALL = cmbDAI.SelectedItem.ToString.Split(":").GetValue(0)
            Dim mdr() As DataRow = _dtSHO.Select("ROOTNO='" & MSMALL & "'", "BUNRUICD")
            For ix As Integer = 0 To mdr.Length - 1
                cmbSHO.Items.Add(mdr(ix)("BUNRUICD").ToString & ":" & mdr(ix)("NAMAE").ToString)

            Next
            If cmbSHO.Items.Count > 0 Then
                cmbSHO.SelectedIndex = 0
            End If


        End If
    End Sub

    ''' <summary>
    ''' Loads the selected GAICHU's file paths into the two boxes and rebinds dgGAICHU, which is
    ''' filtered by this selection when CheckBox1 is ticked.
    ''' </summary>
    Private Sub cmbGAICHU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGAICHU.SelectedIndexChanged

        If cmbGAICHU.SelectedIndex >= 0 Then
            Dim strSQL As String = ""
            Dim strERR As String = ""


            Dim dt As New DataTable

            Dim strGAICHUCODE As String = cmbGAICHU.SelectedItem.ToString.Split(":").GetValue(0)
            ' A code of '-' or an empty _dtGAICHU clears both path boxes without a lookup.
            If strGAICHUCODE = "-" Or _dtGAICHU.Rows.Count = 0 Then
                txtCHUMON_File.Text = ""
                txtMITU_File.Text = ""
            Else
                ' Paths come from the subcontractor's header row. When it has none, both boxes
                ' are cleared.
                Dim dr() As DataRow = _dtGAICHU.Select("ROOTNO='0' AND BUNRUICD='0' AND GAICHUCD='" & strGAICHUCODE & "'")
                If dr.Length > 0 Then
                    txtMITU_File.Text = dr(0)("YOBI1").ToString
                    txtCHUMON_File.Text = dr(0)("YOBI2").ToString
                Else
                    txtCHUMON_File.Text = ""
                    txtMITU_File.Text = ""
                End If

            End If
            ' The rebind runs for every selection, index 0 included, because the CheckBox1 filter
            ' depends on the current item.
            BindGaichuDT(_dtGAICHU)

        End If
    End Sub

    ''' <summary>
    ''' Reacts only to clicks on a button column in a data row; RowIndex -1 is the header. The cell
    ''' values are read into locals first, because selecting an item in cmbGAICHU below rebinds
    ''' dgGAICHU through its change handler.
    ''' </summary>
    Private Sub dgGAICHU_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgGAICHU.CellContentClick
        If TypeOf (dgGAICHU.Columns(e.ColumnIndex)) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then

            Dim MyROOT As String = ""
            Dim MyBUNRUI As String = ""
            Dim MyKOJI As String = ""
            Dim BIKOU As String = ""
            Dim strDAINAME As String = ""
            Dim strSHONAME As String = ""
            Dim gCD As String = ""


            Dim dt As New DataTable
            MyROOT = dgGAICHU.Rows(e.RowIndex).Cells("ROOTNO").Value
            MyBUNRUI = dgGAICHU.Rows(e.RowIndex).Cells("BUNRUICD").Value
            MyKOJI = dgGAICHU.Rows(e.RowIndex).Cells("TANKA").Value
            BIKOU = dgGAICHU.Rows(e.RowIndex).Cells("BIKOU").Value
            gCD = dgGAICHU.Rows(e.RowIndex).Cells("GAICHUCD").Value

            ' SEL loads the clicked registration back into the input controls so it can be edited
            ' and registered again; any other column name falls into the empty Case Else.
            Select Case dgGAICHU.Columns(e.ColumnIndex).Name
                Case "SEL"
                    txtGAICHU.Text = MyKOJI
                    txtBIKOU.Text = BIKOU
                    Dim ix, ix2, ix3 As Integer
                    For ix = 0 To cmbGAICHU.Items.Count - 1
                        If cmbGAICHU.Items.Item(ix).ToString.Split(":").GetValue(0) = gCD Then
                            cmbGAICHU.SelectedIndex = ix
                            Exit For
                        End If
                    Next

                    ' cmbDAI is set before cmbSHO because its change handler rebuilds cmbSHO's
                    ' items and would wipe an earlier cmbSHO choice. A code with no matching item
                    ' leaves that combo's selection unchanged.
                    For ix2 = 0 To cmbDAI.Items.Count - 1
                        If cmbDAI.Items.Item(ix2).ToString.Split(":").GetValue(0) = MyROOT Then
                            cmbDAI.SelectedIndex = ix2
                            Exit For
                        End If

                    Next

                    For ix3 = 0 To cmbSHO.Items.Count - 1
                        If cmbSHO.Items.Item(ix3).ToString.Split(":").GetValue(0) = MyBUNRUI Then
                            cmbSHO.SelectedIndex = ix3
                            Exit For
                        End If
                    Next

                Case Else


            End Select

        End If

    End Sub

    ''' <summary>
    ''' Toggling the checkbox switches dgGAICHU between all rows and the rows of the selected
    ''' GAICHUCD.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        BindGaichuDT(_dtGAICHU)

    End Sub

    ''' <summary>
    ''' Doubles each single quote, so a'b becomes a''b and stays inside the quoted literals of the
    ''' query and filter strings. Nothing is not accepted, since Replace is called on the value
    ''' itself.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function
End Class
