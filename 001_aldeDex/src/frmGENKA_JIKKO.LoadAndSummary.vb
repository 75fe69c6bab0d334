' Loads one work item's estimate, daily report and subcontract data, and shows them as a cost
' comparison grid. On load, Init copies the chosen work item's ID and branch into the form.
' InitOriginal then rebuilds the shared tables (_dtMain and the category tables) and triggers
' btnSTART. btnSTART groups _dtMain rows by major category, minor category or item, according to
' the radio buttons, totals the amounts per group and binds the result to DataGridView1. Each
' btnSTART run ends by rebuilding the cmbBUNRUI2 list and _dtKIJIKEY from _dtMain with the same
' grouping, so combo indexes line up with key rows. LoadExcelRC separately turns a tab-separated
' text file into MODE/RC/CAL rows.
Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the whole file into memory first, using the system's default ANSI code page, and only
    ''' then builds the table. If reading fails, the error is shown and logged, and any lines read
    ''' up to that point are still used. A missing or empty file gives a table with no columns and
    ''' no rows, so a caller should check Columns before reading MODE, RC or CAL.
    ''' </summary>
    Public Function LoadExcelRC(ByVal FileName As String) As DataTable
        Dim alLines As New ArrayList
        Dim dt As DataTable
        Dim i As Integer
        Dim SR As System.IO.StreamReader = Nothing
        i = 0
        Try
            SR = New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
            Dim STmp As String
            STmp = SR.ReadLine
            Do While Not STmp Is Nothing
                alLines.Add(STmp)
                STmp = SR.ReadLine
            Loop
        Catch ex As Exception
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERR_SYSTEM, ex.Message, "データ取得エラーです", , )
            PTS.SaveLog(ex.ToString())
        Finally
            ' Closes the reader whether or not reading failed; SR stays Nothing when the file
            ' cannot be opened.
            If SR IsNot Nothing Then SR.Close()
        End Try
        'RC仮名
        dt = New DataTable
        If alLines.Count > 0 Then
            dt.Columns.Add("MODE")
            dt.Columns.Add("RC")
            dt.Columns.Add("CAL")
            ' Each field after the second becomes its own row sharing the first two fields. For
            ' example, "A<tab>X<tab>1<tab>2" gives rows (A,X,1) and (A,X,2). A line with exactly
            ' two fields adds nothing, and one with fewer than two is skipped.
            For i = 0 To (alLines.Count - 1)
                Dim sLine() As String
                sLine = alLines.Item(i).split(ControlChars.Tab)
                If sLine.Length < 2 Then Continue For
                Dim mode As String = sLine(0)
                Dim code_1 As String = sLine(1)

                For iii As Integer = 2 To sLine.Length - 1
                    Dim r As DataRow
                    r = dt.NewRow()
                    r.Item("MODE") = mode
                    r.Item("RC") = code_1
                    r.Item("CAL") = sLine(iii)
                    dt.Rows.Add(r)
                Next
            Next
        End If
        Return dt
    End Function
    '初期ロード関数
    Private Sub InitOriginal()

        ' Rows and columns are both cleared, so that 件名変更 and 別月データ取得 can run this again.
        dtL.Clear() : dtL.Columns.Clear() '大分類
        dtS.Clear() : dtS.Columns.Clear() '小分類
        dtM.Clear() : dtM.Columns.Clear() '名前
        _dtMain.Clear() : _dtMain.Columns.Clear()

        '一覧作成
        dtL.Columns.Add("ROOTNO")
        dtL.Columns.Add("NAMAE")
        dtS.Columns.Add("OYAID")
        dtS.Columns.Add("BUNRUICD")
        dtS.Columns.Add("NAMAE")
        dtM.Columns.Add("NAMAE")

        ' btnSTART_Click and SetKIJI_CMB read _dtMain by these column names (CATE, ROOTNO,
        ' BUNRUICD, OYANAME, KONAME, NAMAE, VIEWSURYO, SURYO, VIEWTANKA, TANKA, GAICHU), so
        ' renaming one here breaks both.
        _dtMain.Columns.Add("CATE")
        _dtMain.Columns.Add("AUTONO")
        _dtMain.Columns.Add("ROOTNO")
        _dtMain.Columns.Add("BUNRUICD")
        _dtMain.Columns.Add("OYANAME")
        _dtMain.Columns.Add("KONAME")
        _dtMain.Columns.Add("KID")
        _dtMain.Columns.Add("KNAME")
        _dtMain.Columns.Add("GAICHU")
        _dtMain.Columns.Add("NAMAE")
        _dtMain.Columns.Add("KIKAKU")
        _dtMain.Columns.Add("VIEWSURYO")
        _dtMain.Columns.Add("SURYO")
        _dtMain.Columns.Add("VIEWTANKA")
        _dtMain.Columns.Add("TANKA")
        _dtMain.Columns.Add("TANI")


        ' Every step from fetching the work item to drawing the grid shares one handler. A failure
        ' at any step shows one error message and skips the remaining steps, leaving the tables as
        ' far as they got.
        Try
            GetKenmeiData()
            ' BindKK reads _dtMITU before retViewDT replaces it with the reshaped view, so these
            ' three lines must stay in this order. All of them key on _KENMEIID and _KENMEIEDA,
            ' which Init sets.
            Me._dtMITU = pubModule.BindMitumori(_KENMEIID, _KENMEIEDA)
            Me.dtKK = pubModule.BindKK(_dtMITU, Me._KENMEIID, Me._KENMEIEDA, Nothing, Nothing, pubModule.HOJOMODE.MOTONE)
            Me._dtMITU = pubModule.retViewDT(Me._dtMITU, Me.dtKK, pubModule.HOJOMODE.MOTONE)
            GetMituAndNippoData(GETMODES.MITUMORI) '見積原価書きだし
            GetMituAndNippoData(GETMODES.NIPPO)     '日報
            GetMituAndNippoData(GETMODES.GAICHU)
            setData_ctrl()
            ' Builds the grid with whatever grouping the radio buttons show; the click handler
            ' also refills cmbBUNRUI2 at its end.
            btnSTART.PerformClick()
        Catch ex As Exception
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERR_SYSTEM, ex.Message, "データ取得エラーです", , )
            PTS.SaveLog(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Swapped for a new table on each SetKIJI_CMB call, so a reference taken earlier keeps the
    ''' previous rows.
    ''' </summary>
    Private _dtKIJIKEY As New DataTable

    ''' <summary>
    ''' Rebuilds cmbBUNRUI2 with one entry per distinct group in _dtMain, using the grid's grouping:
    ''' ROOTNO alone, ROOTNO with BUNRUICD, or those two plus the item name. Duplicates are found by
    ''' filtering the growing key table, so the first _dtMain row of each group decides the label.
    ''' For example, with 大分類 grouping, rows (ROOTNO 1, item A) and (ROOTNO 1, item B) give one
    ''' entry, labelled with row A's OYANAME.
    ''' </summary>
    Private Sub SetKIJI_CMB()
        Dim tDT As New DataTable
        _dtKIJIKEY = tDT 'the key of each combo item, in the combo's (and the grid's) order
        tDT.Columns.Add("ROOTNO")
        tDT.Columns.Add("BUNRUICD")
        tDT.Columns.Add("NAMAE")
        Me.cmbBUNRUI2.Items.Clear()
        For i As Integer = 0 To _dtMain.Rows.Count - 1
            Dim tmpID As String = ""
            Dim tmpCD As String = ""
            Dim tmpName1 As String = ""
            Dim tmpName2 As String = ""
            Dim tmpName3 As String = ""
            Dim tmpName As String = ""
            Dim sq As String = ""
            tmpID = _dtMain.Rows(i)("ROOTNO").ToString
            tmpCD = _dtMain.Rows(i)("BUNRUICD").ToString
            tmpName1 = _dtMain.Rows(i)("OYANAME").ToString
            tmpName2 = _dtMain.Rows(i)("KONAME").ToString
            tmpName3 = _dtMain.Rows(i)("NAMAE").ToString
            sq = ""
            If rbGroup1.Checked = True Then
                sq = "ROOTNO='" & tmpID & "'"
                tmpName = tmpName1
            ElseIf rbGroup2.Checked = True Then
                sq = "ROOTNO='" & tmpID & "' AND BUNRUICD='" & tmpCD & "'"
                ' In this grouping the entry shows the minor-category name, falling back to the
                ' item name when it is empty, as the grid rows do.
                tmpName = If(tmpName2 = "", tmpName3, tmpName2)
            Else
                sq = "ROOTNO='" & tmpID & "' AND BUNRUICD='" & tmpCD & "' AND NAMAE='" & EscapeSql(tmpName3) & "'"
                tmpName = tmpName3
            End If
            Dim dRow() As DataRow = tDT.Select(sq)
            If dRow.Length = 0 Then
                Dim dr As DataRow = tDT.NewRow
                dr.Item("ROOTNO") = tmpID
                dr.Item("BUNRUICD") = tmpCD
                ' NAMAE always stores the item name, even in the coarser groupings where the combo
                ' shows a category name instead.
                dr.Item("NAMAE") = tmpName3
                tDT.Rows.Add(dr)
                Me.cmbBUNRUI2.Items.Add(tmpName)
            Else
            End If
        Next
        ' SelectedIndex -1 leaves nothing chosen, so the user must pick an entry after every
        ' rebuild; txtKIJI is cleared to match.
        If cmbBUNRUI2.Items.Count > 0 Then
            cmbBUNRUI2.SelectedIndex = -1
        End If
        txtKIJI.Text = ""
    End Sub

    ''' <summary>
    ''' Must run before InitOriginal, because it copies the chosen work item's ID and branch into
    ''' _KENMEIID and _KENMEIEDA, which the data loads there use as keys.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Normal
        pubNew(Me)


        '作業名表記
        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        txtKenmeiID.Text = _KENMEIID
        txtKENMEIEDA.Text = _KENMEIEDA
    End Sub
    ''' <summary>
    ''' Builds a fresh summary table on every click, so changing the grouping or the category checks
    ''' and clicking again redraws the grid from _dtMain without reloading. The column list depends
    ''' on the grouping: 12 columns for 大分類, 13 for 小分類 (adds 大分類), and 14 for item view (adds 大分類
    ''' and 小分類).
    ''' </summary>
    Private Sub btnSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTART.Click
        Dim i As Integer
        Dim _colKosu As Integer
        ' Sized for up to 100 column definitions; the ReDim after the Select trims it to the
        ' number actually filled.
        Dim cols(99) As pubModule.ColData
        Dim MODE As MODES
        If rbGroup1.Checked Then
            MODE = MODES.DAI_VIEW
        ElseIf rbGroup2.Checked Then
            MODE = MODES.SMALL_VIEW
        Else
            MODE = MODES.ALL_VIEW
        End If

        Select Case MODE
            Case MODES.DAI_VIEW
                cols(_colKosu).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NAMAE", "名称・項目", 180, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO1", "※実行予算額（外注前）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHUKINGAKU", "外注金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO2", "※実行予算額（外注後）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("ZOGEN", "※増減金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NIPPO", "完成工事原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.strRight, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("BIKOU", "※備考など", 220, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1

            Case MODES.SMALL_VIEW
                cols(_colKosu).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("ROOT", "大分類", 100, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NAMAE", "名称・項目", 180, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO1", "※実行予算額（外注前）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHUKINGAKU", "外注金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO2", "※実行予算額（外注後）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("ZOGEN", "※増減金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NIPPO", "完成工事原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.strRight, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("BIKOU", "※備考など", 220, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1
            Case Else
                cols(_colKosu).setProperty("NO", "番号", 40, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("ROOT", "大分類", 130, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("BUNRUI", "小分類", 130, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NAMAE", "名称・項目", 180, pubModule.ColData.TYPES.str, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GENKA", "見積原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("MITUMORI", "提出金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO1", "※実行予算額（外注前）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHUKINGAKU", "外注金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("JIKKO2", "※実行予算額（外注後）", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("ZOGEN", "※増減金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("NIPPO", "完成工事原価", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("GAICHU", "外注先名称", 130, pubModule.ColData.TYPES.strRight, False, True, True)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("SA", "差額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
                _colKosu = _colKosu + 1
                cols(_colKosu).setProperty("BIKOU", "※備考など", 220, pubModule.ColData.TYPES.str, False, True, False)
                _colKosu = _colKosu + 1
        End Select
        ReDim Preserve cols(_colKosu - 1)
        Dim resultdt As New DataTable

        Try
            'テーブル作成
            Dim dt4 As New DataTable
            ' For GridBind, sCols gets each column's display text and sHeader its field name, both
            ' in the order of cols.
            Dim sCols(cols.Length - 1) As String
            Dim sHeader(cols.Length - 1) As String
            For i = 0 To cols.Length - 1
                dt4.Columns.Add(cols(i).COLNAME)
                sCols(i) = cols(i).GetColText
                sHeader(i) = cols(i).COLNAME
            Next

            Dim selectSTR As String = ""
            Dim resultKOSU As Integer = 0
            Dim TotalGenka As Decimal = 0
            Dim TotalTanka As Decimal = 0
            Dim TotalViewSuryo As Decimal = 0
            Dim Totalsuryo As Decimal = 0
            ' Builds an OR filter over the checked major categories, keeping only the text before
            ' ／ and dropping any *. For example, checked items 土工／x and 舗装* give (OYANAME='土工' OR
            ' OYANAME='舗装'). With nothing checked, the filter stays empty and Select returns every
            ' row.
            For i = 0 To chkDAIBUNRUI.CheckedItems.Count - 1
                If i = 0 Then selectSTR = "("
                Dim tmp As String = chkDAIBUNRUI.CheckedItems.Item(i).ToString.Split("／"c).GetValue(0).ToString
                tmp = tmp.Replace("*", "")
                selectSTR &= "OYANAME='" & tmp & "'"
                If i < chkDAIBUNRUI.CheckedItems.Count - 1 Then
                    selectSTR &= " OR "
                Else
                    selectSTR &= ")"
                End If
            Next
            ' When any minor category is checked, the string restarts with an opening parenthesis
            ' and the major-category filter is discarded, so only KONAME is tested. Entries that
            ' are empty after trimming add no condition.
            For i = 0 To chkSHOBUNRUI.CheckedItems.Count - 1
                If i = 0 Then selectSTR = "("
                Dim tmp As String = chkSHOBUNRUI.CheckedItems.Item(i).ToString.Split("／"c).GetValue(0).ToString
                tmp = tmp.Replace("*", "")
                If tmp <> "" Then
                    selectSTR &= "KONAME = '" & tmp & "'"
                    If i < chkSHOBUNRUI.CheckedItems.Count - 1 Then
                        selectSTR &= " OR "
                    End If
                End If
                If i = chkSHOBUNRUI.CheckedItems.Count - 1 Then
                    selectSTR &= ")"
                End If
            Next

            Dim drs As DataRow() = _dtMain.Select(selectSTR)
            Dim tmpNo As Integer = 0
            For i = 0 To drs.Length - 1
                Dim tmpRNO As String = drs(i)("ROOTNO").ToString
                Dim tmpCD As String = ""
                Dim tmpName2 As String = ""
                Dim exitFLG As Boolean = False
                Dim drr As DataRow = Nothing
                Dim TmpGenka As Decimal = 0
                Dim TmpTanka As Decimal = 0
                Dim TmpViewSuryo As Decimal = 0
                Dim Tmpsuryo As Decimal = 0
                Dim resultKOSUTanka As Decimal = 0
                Dim OyaName As String = ""
                Dim KoName As String = ""
                ' A row without a major or minor category name falls back to its own item name, so
                ' it forms its own group instead of merging under an empty name.
                If drs(i).Item("OYANAME").ToString = "" Then
                    OyaName = drs(i).Item("NAMAE").ToString
                Else
                    OyaName = drs(i).Item("OYANAME").ToString
                End If
                If drs(i).Item("KONAME").ToString = "" Then
                    KoName = drs(i).Item("NAMAE").ToString
                Else
                    KoName = drs(i).Item("KONAME").ToString
                End If

                ' Finds the summary row this source row belongs to, or starts a new numbered one.
                ' exitFLG marks a row already in dt4, so it is updated in place and not added a
                ' second time, which DataRowCollection.Add would reject.
                Select Case MODE
                    Case MODES.DAI_VIEW
                        'daitaiを行として扱う
                        Dim workDRS As DataRow() = dt4.Select("NAMAE='" & EscapeSql(OyaName) & "'") '大分類で検索
                        If workDRS.Length > 0 Then
                            drr = workDRS(0)
                            exitFLG = True
                        Else
                            drr = dt4.NewRow
                            tmpNo = tmpNo + 1
                            drr.Item("NO") = tmpNo
                        End If
                        tmpName2 = OyaName
                    Case MODES.SMALL_VIEW
                        Dim workDRS As DataRow() = dt4.Select("ROOT='" & EscapeSql(OyaName) & "' AND NAMAE='" & EscapeSql(KoName) & "'") 'koumoku
                        If workDRS.Length > 0 Then
                            drr = workDRS(0)
                            exitFLG = True
                        Else
                            drr = dt4.NewRow
                            tmpNo = tmpNo + 1
                            drr.Item("NO") = tmpNo
                        End If
                        drr.Item("ROOT") = OyaName
                        tmpName2 = KoName
                    Case Else
                        ' The sort argument only orders the matches; the first match is used
                        ' either way.
                        Dim workDRS As DataRow() = dt4.Select("ROOT='" & EscapeSql(OyaName) & "' AND BUNRUI='" & EscapeSql(KoName) & "' AND NAMAE='" & EscapeSql(drs(i).Item("NAMAE").ToString) & "'", "ROOT,BUNRUI")
                        If workDRS.Length > 0 Then
                            drr = workDRS(0)
                            exitFLG = True
                        Else
                            drr = dt4.NewRow
                            tmpNo = tmpNo + 1
                            drr.Item("NO") = tmpNo
                            drr.Item("ROOT") = OyaName
                            drr.Item("BUNRUI") = KoName
                        End If
                        tmpName2 = drs(i).Item("NAMAE").ToString
                End Select

                Dim GENKA As Decimal = 0
                Dim MITUMORI As Decimal = 0
                Dim NIPPO As Decimal = 0
                Dim GAICHUKINGAKU As Decimal = 0

                ' Amounts already stored on a reused row are read back from their formatted text,
                ' so this row's values add to them. A new row has empty cells, which leave these
                ' at 0.
                If IsNumeric(drr.Item("GENKA").ToString) Then GENKA = drr.Item("GENKA").ToString
                If IsNumeric(drr.Item("MITUMORI").ToString) Then MITUMORI = drr.Item("MITUMORI").ToString
                If IsNumeric(drr.Item("NIPPO").ToString) Then NIPPO = drr.Item("NIPPO").ToString
                If IsNumeric(drr.Item("GAICHUKINGAKU").ToString) Then GAICHUKINGAKU = drr.Item("GAICHUKINGAKU").ToString

                ' seisanSuryo prefers VIEWSURYO and falls back to SURYO when the shown quantity is
                ' not numeric; Suryo uses SURYO only.
                Dim seisanSuryo As Decimal = 0
                If IsNumeric(drs(i).Item("VIEWSURYO").ToString) Then
                    seisanSuryo = drs(i).Item("VIEWSURYO").ToString
                ElseIf IsNumeric(drs(i).Item("SURYO").ToString) Then
                    seisanSuryo = drs(i).Item("SURYO").ToString
                End If
                Dim Suryo As Decimal = 0
                If IsNumeric(drs(i).Item("SURYO").ToString) Then
                    Suryo = drs(i).Item("SURYO").ToString
                End If
                ' Only one category contributes per source row, and each feeds a column whose name
                ' differs from its variable. M rows add VIEWTANKA to 提出金額 (MITUMORI) and TANKA to
                ' 見積原価 (GENKA). N rows add to 完成工事原価 (NIPPO), and G rows add to 外注金額
                ' (GAICHUKINGAKU). Any other CATE adds nothing, and an M row with an empty
                ' VIEWTANKA or TANKA makes the Decimal conversion throw.
                Select Case drs(i)("CATE").ToString
                    Case "M"
                        TmpViewSuryo = drs(i).Item("VIEWTANKA").ToString
                        TmpTanka = drs(i).Item("TANKA").ToString
                    Case "N"
                        TmpGenka = PTS.CKanmaDEC(seisanSuryo, drs(i).Item("VIEWTANKA").ToString)
                    Case "G"
                        Tmpsuryo = PTS.CKanmaDEC(Suryo, drs(i).Item("TANKA").ToString)
                End Select
                drr.Item("NAMAE") = tmpName2
                ' 差額 is the submitted amount minus the completed cost, worked out from the running
                ' totals, so a merged row reflects all its source rows. For example, 提出金額 1,000
                ' against 完成工事原価 1,200 gives -200, which is then shown with ▲ in place of the
                ' minus sign.
                Dim SA As Decimal = PTS.CKanmaDEC(NIPPO + TmpGenka) - PTS.CKanmaDEC(MITUMORI + TmpViewSuryo)
                drr.Item("SA") = PTS.CKanmaI(SA * -1)
                If CDec(drr.Item("SA")) < 0 Then
                    drr.Item("SA") = drr.Item("SA").ToString.Replace("-", "▲")
                End If

                drr.Item("GENKA") = PTS.CKanmaDEC(GENKA + TmpTanka)
                drr.Item("MITUMORI") = PTS.CKanmaDEC(MITUMORI + TmpViewSuryo)
                drr.Item("NIPPO") = PTS.CKanmaDEC(NIPPO + TmpGenka)
                drr.Item("GAICHUKINGAKU") = PTS.CKanmaDEC(GAICHUKINGAKU + Tmpsuryo)
                ' 外注先名称 is overwritten by each source row, so a merged row shows the last one's
                ' subcontractor.
                drr.Item("GAICHU") = drs(i).Item("GAICHU").ToString
                '実行予算関連ここから
                Dim KIJI As String = ""
                Dim BUNRUICD As String = ""
                ' The budget lookup key narrows with the grouping. 大分類 uses ROOTNO with an empty
                ' BUNRUICD and name, 小分類 adds BUNRUICD, and item view also adds the item name.
                ' When no _dtKIJI row matches, the budget, change and note cells keep what they
                ' held.
                If MODE = MODES.ALL_VIEW Then
                    BUNRUICD = drs(i).Item("BUNRUICD").ToString
                    KIJI = tmpName2
                ElseIf MODE = MODES.SMALL_VIEW Then
                    BUNRUICD = drs(i).Item("BUNRUICD").ToString
                End If
                'daiの場合は該当項目は存在しない（見積に仮計算がのらないため）
                'ただし、完成との差と言う意味では使われるかもしれない

                Dim drSelect() As DataRow = _dtKIJI.Select("ROOTNO='" & tmpRNO & "' AND BUNRUICD='" & BUNRUICD & "' AND NAMAE='" & EscapeSql(KIJI) & "'")
                If drSelect.Length > 0 Then
                    drr.Item("JIKKO1") = PTS.CKanmaDEC(drSelect(0).Item("JIKKO1").ToString)
                    drr.Item("JIKKO2") = PTS.CKanmaDEC(drSelect(0).Item("JIKKO2").ToString)
                    drr.Item("ZOGEN") = PTS.CKanmaDEC(drSelect(0).Item("ZOGEN").ToString)
                    drr.Item("BIKOU") = drSelect(0).Item("KIJI").ToString
                End If
                '実行予算関連ここまで
                If exitFLG = True Then
                Else
                    dt4.Rows.Add(drr)
                End If

                ' The totals follow the same mapping as the columns: TotalTanka sums 提出金額,
                ' TotalGenka 見積原価, TotalViewSuryo 完成工事原価 and Totalsuryo 外注金額.
                TotalTanka = TotalTanka + TmpViewSuryo
                TotalGenka = TotalGenka + TmpTanka
                TotalViewSuryo = TotalViewSuryo + TmpGenka
                Totalsuryo = Totalsuryo + Tmpsuryo
            Next

            lblMTOTAL.Text = PTS.CKanmaI(TotalTanka)
            lblGTOTAL.Text = PTS.CKanmaI(TotalGenka)
            lblUTOTAL.Text = PTS.CKanmaI(TotalViewSuryo)
            lblGAICHUTOTAL.Text = PTS.CKanmaI(Totalsuryo)
            ' The overall difference is the 見積原価 total minus the 完成工事原価 total; for example, 5,000
            ' minus 4,200 gives 800. It is not negated or marked with ▲ the way each row's 差額 is.
            lblSA_TOTAL.Text = PTS.CKanmaI(TotalGenka - TotalViewSuryo)
            PTS.GridBind(dt4, DataGridView1, sCols, True, False, sHeader, , , True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERR_SYSTEM, ex.ToString, "データ取得エラー", , )
            PTS.SaveLog(ex.ToString())
        End Try
        ' Runs even when building the grid failed, so the combo always reflects the current
        ' _dtMain and grouping.
        Call SetKIJI_CMB()
    End Sub

    ''' <summary>
    ''' The wait dialog is shown and repainted before the slow load, so it stays visible while the
    ''' form's thread is busy. It is closed only after InitOriginal returns.
    ''' </summary>
    Private Sub frmGENKA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dlg As New Waitdialog
        dlg.Show()
        dlg.Refresh()
        Call Init()
        ' Sets the first day of the current month at noon, parsed from text with the current
        ' culture. 別月データ取得 then reads the months the user picks.
        dtpSTART.Value = (Now.ToString("yyyy/MM") & "/01 12:00:00")
        dtpEND.Value = Now
        Call InitOriginal()
        dlg.Close()
    End Sub
End Class
