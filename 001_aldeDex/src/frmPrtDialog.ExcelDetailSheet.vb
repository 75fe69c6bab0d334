' Draws a landscape A4 itemised estimate sheet in the active Excel worksheet from the form's data
' tables. It builds one framed 26-row page block, copies it down once for each extra page, then
' writes item headings, detail lines, subtotals and a grand total into those blocks. Cell
' formatting goes through Excel's Selection, so FormatRange and FormatWrapText change the current
' selection as they run. Page position is kept in the shared fields Page_No, NowPage, RowADD and
' StartRow.
Imports PTSClass2005.PTSClass
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

#Region " クラス変数定義 "
    ''実行ＳＱＬ

    ''埋込みパラメータ
    '受渡されるパラメータ

    ''印刷レイアウト情報

    ''Excel関連
#End Region

#Region " 自社情報用構造体 "
#End Region

#Region "印刷イメージ画面展開処理"
    ''' <summary>
    ''' Works in three passes: row heights and column widths from the MS layout rows, one fully
    ''' drawn page block with its header and footer, and copies of that block before any data row is
    ''' written, so later text lands in pages that already exist.
    ''' </summary>
    Private Sub meisai()

        Dim xlSheet As Excel.Worksheet
        Dim Range1 As String            '選択範囲ターゲット文字列
        Dim gyoudaicyou() As Integer    '行の高さ
        Dim haba() As Integer           'セルの幅
        '大項目
        Dim Rows() As DataRow
        Dim i As Integer
        '中、小項目
        Dim kumiRows() As DataRow
        Dim k As Integer
        Dim Pages As Integer                'ページ数
        Dim sNo As Integer
        Dim No As Integer
        Dim Page_Set As Integer             'ページセット数

        Dim mCntT As String = ""
        Dim intCountP As Integer
        Dim intCountGyoudaiP As Integer

        ' dataRowIndex is the absolute sheet row being written. dataRowCount is the row position
        ' inside the current page block and decides when to move to the next block.
        Dim dataRowIndex As Integer                'データ行
        Dim dataRowCount As Integer                'データ行カウント
        ' intP_TOTAL sums the subtotals of non-BETU items. VtotalKIN holds one item's subtotal and
        ' is reset for each item.
        Dim intP_TOTAL As Decimal           '総合計
        Dim VtotalKIN As Decimal            '合計金額

        Dim KID As String                   '工事区分ID
        Dim OYA_ID As String                '親工事区分ID
        Dim NAMAE As String                 '名前
        Dim KINGAKU As String               '金額
        Dim MODE As String                  '種別
        Dim RC As String                    '行列モード
        Dim VIEWNO As String                '表示番号
        Dim CAL As String                   'サイズ計算モード
        Dim AUTONO As String                'オートナンバー
        Dim BIKOU As String                 '備考

        Dim NAMAE1 As String                '名称
        Dim KIKAKU As String                '規格
        Dim SURYO As String                 '数量
        Dim TANI As String                  '単位
        Dim TANKA As String                 '単価
        Dim keisu As Decimal                '数量係数
        Dim tankaKeisu As Decimal           '単価係数

        Page_Set = 1
        ' Page count estimate: each detail row takes one line, each item two (heading plus spacing
        ' or subtotal), at 20 lines per page. Pages holds the remainder, not a page count.
        ' Example: 25 detail rows and 10 items give 45, so Pages = 5 and Page_Set = (45 - 5) / 20
        ' = 2, plus 1 for the remainder = 3.
        Pages = (_dtShosai.Rows.Count _
              + _dtKoujiKoumoku.Rows.Count * 2) Mod 20

        Page_Set = ((_dtShosai.Rows.Count _
              + _dtKoujiKoumoku.Rows.Count * 2) - Pages) / 20

        If Page_Set < 0 Then Page_Set = 0
        If Pages > 0 Then Page_Set = Page_Set + 1
        ' A remainder of exactly 19 adds a further page. Example: 39 gives 1 + 1 + 1 = 3 page
        ' blocks.
        If Pages = 19 Then Page_Set = Page_Set + 1

        ' ReDim(100) gives indexes 0 to 100. A zero entry in gyoudaicyou marks the end of the row
        ' heights in the loop below.
        ReDim gyoudaicyou(100)  '行の高さ 
        ReDim haba(100)         'セルの幅
        ' MS layout rows are split by RC in their table order: "R" rows fill the row heights, all
        ' others fill the column widths. Each CAL value must convert with CInt, or the call fails.
        Rows = _dtRC.Select("MODE='MS'")            'Excel地コの呼出し（大項目）
        intCountGyoudaiP = 0
        intCountP = 0
        For i = 0 To Rows.Length - 1
            If Rows(i).Item("RC").ToString = "R" Then
                gyoudaicyou(intCountGyoudaiP) = CInt(Rows(i).Item("CAL").ToString)
                intCountGyoudaiP = intCountGyoudaiP + 1
            Else
                haba(intCountP) = CInt(Rows(i).Item("CAL").ToString)
                intCountP = intCountP + 1
            End If

        Next

        ' All later sheet writes go to whichever sheet is active in _ExcelApp when this runs.
        xlSheet = _ExcelApp.ActiveSheet

        '-------------------------------------------------------------------------------
        With xlSheet.PageSetup
            ' Margins are in points. The small right and bottom margins and horizontal centring
            ' fit the 7-column frame on one landscape page.
            .Orientation = Excel.XlPageOrientation.xlLandscape  '横
            .PaperSize = Excel.XlPaperSize.xlPaperA4            '用紙サイズ
            .LeftMargin = 20                                   '左ＭＡＲＧＩＮ
            .RightMargin = 1                               '右ＭＡＲＧＩＮ
            .TopMargin = 20                                    '上ＭＡＲＧＩＮ
            .BottomMargin = 1                              '下ＭＡＲＧＩＮ
            .HeaderMargin = 1                              'ヘッダーＭＡＲＧＩＮ
            .FooterMargin = 1                              'フッターＭＡＲＧＩＮ
            .CenterHorizontally = True                          '水平方向中央
        End With
        '-------------------------------------------------------------------------------
        'IV行画面表示設定の仮設定
        '-------------------------------------------------------------------------------
        For i = 0 To 99
            ' The loop stops at the first zero row height. A column width at index i is therefore
            ' applied only when row height i is nonzero, and a width of 0 keeps Excel's default.
            If gyoudaicyou(i) = 0 Then
                Exit For
            End If
            xlSheet.Rows(i + 1).Rowheight = gyoudaicyou(i)              '行の高さ

            If haba(i) > 0 Then
                xlSheet.Columns(i + 1).ColumnWidth = haba(i)                    '幅
            End If
        Next
        '-------------------------------------------------------------------------------
        '罫線設定
        '-------------------------------------------------------------------------------
        Range1 = _ExcelApp.Cells(1, 2).address & ":" & _ExcelApp.Cells(1, 5).address
        ' FormatRange merges as well as aligns. B1:E1 becomes one centred cell, and F1:G1 is
        ' merged right-aligned for the page number written at row 1, column 6.
        Call FormatRange(Range1, Excel.Constants.xlCenter, Excel.Constants.xlCenter)    '一行目 B1:E1
        '----------------------------------------------------------
        Range1 = _ExcelApp.Cells(1, 6).address & ":" & _ExcelApp.Cells(1, 7).address
        Call FormatRange(Range1, Excel.Constants.xlRight, Excel.Constants.xlCenter)  'F1:G1
        '-----------------------------------------------------------
        '下段 
        '-------------------------------------------------------------------------------
        Range1 = _ExcelApp.Cells(24, 1).address & ":" & _ExcelApp.Cells(24, 7).address
        ' Row 24 is merged across A:G for the company name written below. It lies outside the
        ' bordered frame, which ends at row 22.
        Call FormatRange(Range1, Excel.Constants.xlCenter, Excel.Constants.xlCenter)    '下段 A24:G24
        '-------------------------------------------------------------------------------

        Range1 = _ExcelApp.Cells(1, 1).address & ":" & _ExcelApp.Cells(1, 7).address   'A1:G1
        ' Medium lines outline the frame: under the title row 1, then left, bottom and right edges
        ' of rows 2 to 22.
        Call Draw_line(Range1, XlBordersIndex.xlEdgeBottom, _
                XlLineStyle.xlContinuous, _
                XlBorderWeight.xlMedium)
        '-------------------------------------------------------------------------------
        Range1 = _ExcelApp.Cells(2, 1).address & ":" & _ExcelApp.Cells(22, 1).address  '外枠（左）Ａ２：Ａ22
        Call Draw_line(Range1, XlBordersIndex.xlEdgeLeft, _
                    XlLineStyle.xlContinuous, _
                    XlBorderWeight.xlMedium)
        Range1 = _ExcelApp.Cells(22, 1).address & ":" & _ExcelApp.Cells(22, 7).address   '外枠（下）Ａ22：G22
        Call Draw_line(Range1, XlBordersIndex.xlEdgeBottom, _
                    XlLineStyle.xlContinuous, _
                    XlBorderWeight.xlMedium)
        Range1 = _ExcelApp.Cells(2, 7).address & ":" & _ExcelApp.Cells(22, 7).address   '外枠（右）Ｇ２：Ｇ22  
        Call Draw_line(Range1, XlBordersIndex.xlEdgeRight, _
                    XlLineStyle.xlContinuous, _
                    XlBorderWeight.xlMedium)
        '項目縦線
        For i = 1 To 6
            ' Thin right edges on columns A to F, rows 2 to 22, separate the seven columns. Column
            ' G's right edge is the medium outer line.
            Range1 = _ExcelApp.Cells(2, i).address & ":" & _ExcelApp.Cells(22, i).address  '項目　縦２２行
            Call Draw_line(Range1, XlBordersIndex.xlEdgeRight, _
                        XlLineStyle.xlContinuous, _
                        XlBorderWeight.xlThin)
        Next

        '項目下線
        For i = 1 To 20
            ' For i = 1 to 20 this draws thin bottom lines under rows 2 to 21. Row 22 keeps its
            ' medium bottom edge.
            Range1 = _ExcelApp.Cells(i + 1, 1).address & ":" & _ExcelApp.Cells(i + 1, 7).address
            Call Draw_line(Range1, XlBordersIndex.xlEdgeBottom, _
                        XlLineStyle.xlContinuous, _
                        XlBorderWeight.xlThin)
        Next
        'タイトル行の色を設定
        '----------------------------------------------------------------------
        _ExcelApp.Range("A2:G2").Select()
        ' Fills the column header row with Excel palette colour index 34 through the current
        ' selection.
        With _ExcelApp.Selection.Interior
            .ColorIndex = 34
            .Pattern = Excel.Constants.xlSolid
        End With

        ' Page_No is a field. The page number text for the first block and each copied block is
        ' built from it.
        Page_No = 1 'ページ番号
        'タイトル名を設定
        '----------------------------------------------------------------------

        'タイトル
        Call Font_making("品　　　名　　･　　規　　　格", "ＭＳ Ｐ明朝", 12, 2, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '数量
        Call Font_making("数  量", "ＭＳ Ｐ明朝", 12, 2, 3, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '単位
        Call Font_making("単  位", "ＭＳ Ｐ明朝", 12, 2, 4, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '単価
        Call Font_making("単      価", "ＭＳ Ｐ明朝", 12, 2, 5, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '金額
        Call Font_making("金      額", "ＭＳ Ｐ明朝", 12, 2, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '摘要
        Call Font_making("備 考", "ＭＳ Ｐ明朝", 12, 2, 7, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '自社
        Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        'No
        Call Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '-------------------------------------------------------------------------------
        If Page_Set > 1 Then
            ' Each pass copies rows 1 to 26 with their formats, merges and borders, which carries
            ' the same frame, headers and footer onto the next block. Only the page number cell is
            ' then rewritten.
            For i = 1 To Page_Set - 1       '
                _ExcelApp.Rows("1:26").Select()                     'ヘッダー、フッダー、印刷設定コピー
                _ExcelApp.Selection.Copy()
                Page_No = Page_No + 1                               'ページ番号歩進
                ' "+" binds tighter than "&", so this is "A" & (RowADD * i + 1). Block i starts at
                ' row RowADD * i + 1.
                Range1 = "A" & (RowADD * i) + 1                         '貼り付け先の基点を計算
                _ExcelApp.Range(Range1).Select()                                'コピー域のスタート設定
                _ExcelApp.ActiveSheet.Paste()                       '貼り付け
                'ページＮｏ
                Call Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, (RowADD * i) + 1, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Next
        End If
        '-------------------------------------------------------------------------------
        dataRowIndex = 2   'データ開始行
        ' Row 2 is the header row, so the first write moves to row 3 with a count of 2. On the
        ' first block the count matches the sheet row.
        dataRowCount = 1   'データ行カウント
        intP_TOTAL = 0
        sNo = 0     '小項目カウンタ
        No = 0      '中項目カウンタ
        'データセット
        NowPage = 1
        ' Items are written in table order. Each item gets a heading, its detail lines, then an
        ' optional subtotal, and every line moves dataRowIndex and dataRowCount together.
        For i = 0 To _dtKoujiKoumoku.Rows.Count - 1
            'Set データ項目
            KID = ""    '工事区分ID
            OYA_ID = ""      '親工事区分ID
            NAMAE = ""  '名前
            KINGAKU = ""    '金額
            MODE = ""   '種別
            RC = ""     '行列モード
            VIEWNO = "" '表示番号
            CAL = ""    'サイズ計算モード
            AUTONO = "" 'オートナンバー
            BIKOU = ""  '備考 

            ' Fields are read with ToString, so a DBNull column becomes "" and a missing parent ID
            ' is treated as no parent.
            KID = _dtKoujiKoumoku.Rows(i).Item("IID").ToString             '呼出情報からのID
            OYA_ID = _dtKoujiKoumoku.Rows(i).Item("OYAID").ToString         '親工事ID
            NAMAE = _dtKoujiKoumoku.Rows(i).Item("NAMAE").ToString         '名前
            KINGAKU = _dtKoujiKoumoku.Rows(i).Item("KINGAKU").ToString     '金額
            MODE = _dtKoujiKoumoku.Rows(i).Item("MODE").ToString           '種別
            VIEWNO = _dtKoujiKoumoku.Rows(i).Item("VIEWNO").ToString       '表示番号
            AUTONO = _dtKoujiKoumoku.Rows(i).Item("AUTONO").ToString       '階層情報MS用ID

            '親子チェック
            '-------------------------------------------------------------------------------
            If OYA_ID <> "" Then
                ' An item with a parent follows the previous output with no gap.
                dataRowIndex = dataRowIndex + 1   'データ開始行
                dataRowCount = dataRowCount + 1   '行数の計算
            Else
                If i = 0 Then
                    dataRowIndex = dataRowIndex + 1   'データ開始行
                    dataRowCount = dataRowCount + 1   '行数の計算
                Else
                    ' A top-level item after the first leaves one blank row before its heading.
                    dataRowIndex = dataRowIndex + 2   'データ開始行
                    dataRowCount = dataRowCount + 2   'データ行カウント
                End If
            End If
            '-------------------------------------------------------------------------------
            'ページ数チェック
            '-------------------------------------------------------------------------------
            If dataRowCount >= 22 Then
                ' When the count reaches 22, the row moves to StartRow of the next block (offset
                ' RowADD * NowPage). Example: with NowPage = 1 it goes to row RowADD + StartRow,
                ' and NowPage becomes 2. Only one block move is made per check.
                dataRowCount = StartRow - 1
                dataRowIndex = RowADD * NowPage + StartRow
                NowPage = NowPage + 1
            End If
            '-------------------------------------------------------------------------------
            If OYA_ID <> "" Then        '大項目
                ' Items with a parent get a running number from GetNo(No, 2), indented in column
                ' B. The count restarts at each top-level item.
                No = No + 1       '大項目カウント
                Call Font_making(" " & GetNo(No, 2) & "．" & NAMAE, "ＭＳ Ｐ明朝", 12, dataRowIndex, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Else
                ' A top-level item resets the child numbering and takes the next number in sNo,
                ' shown in column A.
                No = 0           '大項目カウント
                sNo = sNo + 1 '小項目カウント
                '-----------------------------------------------------------------------
                '別紙か否かのチェック
                '-----------------------------------------------------------------------
                If MODE = "BETU" Then
                    ' BETU items show the text "別紙" in column A instead of a number.
                    Call Font_making("別紙", "ＭＳ Ｐゴシック", 12, dataRowIndex, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone) 'No.
                Else
                    ' The leading apostrophe makes Excel store the number as text rather than
                    ' parse it.
                    Call Font_making("'" & GetNo(sNo, 1) & "．", "ＭＳ Ｐゴシック", 12, dataRowIndex, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone) 'No.
                End If
                Call Font_making(NAMAE, "ＭＳ Ｐ明朝", 12, dataRowIndex, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone) '項目名
                '-----------------------------------------------------------------------
            End If
            '中項目荷重列
            kumiRows = _ViewDT.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')")
            ' Detail rows are those in _ViewDT whose KID equals this item's ID and whose DELMARK
            ' is null or empty. Only their amounts count toward the subtotal.
            VtotalKIN = 0
            For k = 0 To kumiRows.Length - 1
                'ページ数チェック
                '-------------------------------------------------------------------------------
                dataRowIndex = dataRowIndex + 1
                ' Each detail line takes one row and gets the same page-block check as headings.
                dataRowCount = dataRowCount + 1
                If dataRowCount >= 22 Then
                    dataRowCount = StartRow - 1
                    dataRowIndex = RowADD * NowPage + StartRow
                    NowPage = NowPage + 1
                End If
                '-------------------------------------------------------------------------------
                '明細項目の設定
                NAMAE1 = ""
                KIKAKU = ""
                TANI = ""
                SURYO = ""
                TANKA = ""
                ' Quantity and unit price are passed to PTS.CKanmaDEC with a factor of 1 and the
                ' configured digit settings _SURYOKETA and _TANKAKETA.
                keisu = 1
                tankaKeisu = 1
                ' "<>" in stored text is turned into a line break so that name, spec and note can
                ' span lines within a cell.
                BIKOU = kumiRows(k).Item("BIKOU").ToString.Replace("<>", vbCrLf)
                NAMAE1 = kumiRows(k).Item("NAMAE").ToString.Replace("<>", vbCrLf)
                KIKAKU = kumiRows(k).Item("KIKAKU").ToString.Replace("<>", vbCrLf)
                TANI = kumiRows(k).Item("TANI").ToString
                SURYO = PTS.CKanmaDEC(kumiRows(k).Item("SURYO").ToString, CStr(keisu), _SURYOKETA, MARUME.ROUND)
                TANKA = PTS.CKanmaDEC(kumiRows(k).Item("VIEWTANKA").ToString, CStr(tankaKeisu), _TANKAKETA, MARUME.ROUND)
                Call Font_making(NAMAE1 & " " & KIKAKU, "ＭＳ Ｐ明朝", 10, dataRowIndex, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                ' dataRowIndex converts to a string here, giving addresses such as "B5". Wrapping
                ' lets the multi-line name and spec show in full.
                Call FormatWrapText(dataRowIndex, "B")
                Call Font_making(SURYO, "ＭＳ Ｐゴシック", 10, dataRowIndex, 3, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)  '数量
                Call Font_making(TANI, "ＭＳ Ｐ明朝", 10, dataRowIndex, 4, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)    '単位
                Call Font_making(TANKA, "ＭＳ Ｐゴシック", 10, dataRowIndex, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)   '単価

                ' An amount is computed only when both formatted quantity and price read as
                ' numbers. The same CKanmaDEC result is written to column F and added to the
                ' subtotal.
                If IsNumeric(SURYO) And IsNumeric(TANKA) Then
                    Call Font_making(PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.S00, MARUME.ROUND), "ＭＳ Ｐゴシック", 10, dataRowIndex, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)  '金額 
                    ' Each amount is rounded to a whole number, halves to even.
                    VtotalKIN = VtotalKIN + Math.Round(CDec(PTS.CKanmaDEC(SURYO, TANKA, MARUMEKETA.S00, MARUME.ROUND)))
                Else
                    ' Lines without a numeric quantity and price show dashes and add nothing to
                    ' the subtotal.
                    Call Font_making("-----", "ＭＳ Ｐゴシック", 10, dataRowIndex, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)  '金額 
                End If


            Next
            '''''金額の設定を行（小項目）
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            'ページ数チェック
            '-------------------------------------------------------------------------------
            If OYA_ID = "" And VtotalKIN = 0 Then
            Else
                ' A subtotal row is skipped only for a top-level item whose details sum to 0.
                ' Items with a parent always get one, even at 0.
                dataRowCount = dataRowCount + 1
                dataRowIndex = dataRowIndex + 1
                If dataRowCount >= 22 Then
                    dataRowCount = StartRow - 1
                    dataRowIndex = RowADD * NowPage + StartRow
                    NowPage = NowPage + 1
                End If
                '-----------------------------------

                If MODE = "BETU" Then
                    ' BETU subtotals are shown in parentheses, written as text by the leading
                    ' apostrophe, and are not added to the grand total.
                    Call Font_making(NAMAE & "　 合 計(別紙扱い)", "ＭＳ Ｐ明朝", 12, dataRowIndex, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making("'( " & PTS.CKanmaI(VtotalKIN) & " )", "ＭＳ Ｐゴシック", 12, dataRowIndex, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Else
                    Call Font_making(NAMAE & "　 合 計", "ＭＳ Ｐ明朝", 12, dataRowIndex, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making(" " & PTS.CKanmaI(VtotalKIN), "ＭＳ Ｐゴシック", 12, dataRowIndex, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    ' Only non-BETU subtotals reach the grand total. Example: subtotals 1,000
                    ' (normal) and 500 (BETU) give a grand total of 1,000.
                    intP_TOTAL = intP_TOTAL + VtotalKIN

                End If
            End If
        Next

        ' The grand total sits two rows below the last line written, with the same page-block
        ' check.
        dataRowIndex = dataRowIndex + 2
        dataRowCount = dataRowCount + 2

        'ページ数チェック
        If dataRowCount >= 22 Then
            dataRowCount = StartRow - 1
            dataRowIndex = RowADD * NowPage + StartRow
            NowPage = NowPage + 1
        End If

        ' The grand total is written once, into whichever block the last line reached.
        Call Font_making("総　　　　合    　 計", "ＭＳ Ｐ明朝", 12, dataRowIndex, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(" " & PTS.CKanmaI(intP_TOTAL), "ＭＳ Ｐゴシック", 12, dataRowIndex, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        ' Selecting A1 leaves the sheet scrolled to the first page with a single-cell selection.
        _ExcelApp.Cells(1, 1).Select()
    End Sub
#End Region

#Region "フォント設定"
    ''' <summary>
    ''' Turns on wrap text for one cell through the Selection. The address is column letter plus
    ''' row, so RY = "5" with CX = "B" gives "B5", even though the row comes first in the parameter
    ''' list.
    ''' </summary>
    Sub FormatWrapText(ByVal RY As String, ByVal CX As String)
        Dim xlRange As String

        With _ExcelApp
            xlRange = ""
            ' The address must be in A1 form. Any nonnumeric RY or multi-letter CX still forms a
            ' string, and Excel rejects it if it is not a valid address.
            xlRange = CX & RY
            .Range(xlRange).Select()
            With .Selection
                .WrapText = True
            End With
        End With
    End Sub
#End Region

#Region "フォント設定"
    ''' <summary>
    ''' Selects the range and applies both alignments, with no wrap, no rotation, no indent and no
    ''' shrink-to-fit. The alignments take Excel constants such as xlCenter or xlRight.
    ''' </summary>
    Sub FormatRange(ByVal strRange As String, ByVal intHorizon As Integer, ByVal intVertical As Integer)
        With _ExcelApp
            .Range(strRange).Select()
            With .Selection
                .HorizontalAlignment = intHorizon
                .VerticalAlignment = intVertical
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .ShrinkToFit = False
                ' Merging makes the whole range one cell, so text written to its top-left cell
                ' spans it. Applied to a range with data in several cells, Excel keeps only the
                ' top-left value.
                .MergeCells = True
            End With
        End With
    End Sub
#End Region

End Class
