' Builds a landscape A4 estimate cover sheet on the workbook's active sheet through Excel interop.
' Row heights and column widths come from the _dtRC rows whose MODE is 'H2'. Fixed cell blocks
' then receive alignment through FormatRange, text through Font_making and borders through
' Draw_line. Amounts and labels come from MITU, and the issuing company's details come from jisha.
' A running row counter lets optional lines, such as the discount, the tax and the person in
' charge, push the later lines down. Page setup goes through WB while cells are addressed through
' XL, so both must resolve to the same active sheet for the whole routine.
Option Strict Off
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

#Region "表紙見積書"
    ''' <summary>
    ''' Takes no arguments and returns nothing. It relies on _ExcelApp already holding an Excel
    ''' instance whose active sheet is the empty cover sheet, and on _dtRC, MITU and jisha being
    ''' filled before the call.
    ''' </summary>
    Private Sub hyoushi2()
        ' The arrays hold indexes 0 to 100, so at most 101 height entries and 101 width entries
        ' fit. One more entry of either kind raises an index-out-of-range error while reading.
        Dim RowH(100) As Integer
        Dim ColW(100) As Integer
        Dim Rows() As DataRow
        Dim i, k, Cflg As Integer
        Dim CRange As String
        Dim WB As Excel.Worksheet
        Dim Zeikin As String
        Dim sZeiKBN As String
        Dim XL As Excel.Application
        Dim strSHOKEI As String
        ' XL and WB both reach the same active sheet. WB is typed as a Worksheet even though its
        ' name suggests a workbook.
        XL = _ExcelApp
        WB = _ExcelApp.ActiveSheet

        '表紙見積書
        Rows = _dtRC.Select("MODE='H2'")
        ' k counts the row-height entries and Cflg counts the column-width entries. Each indexes
        ' its own array independently, so heights and widths are filled in the order Select
        ' returns the rows.
        k = 0
        Cflg = 0
        For i = 0 To Rows.Length - 1
            ' Only an RC value of exactly "R" marks a row height; any other value is treated as a
            ' column width. A CAL value that CInt cannot convert throws here.
            If Rows(i)("RC").ToString = "R" Then
                RowH(k) = CInt(Rows(i)("CAL").ToString)
                k = k + 1
            Else
                ColW(Cflg) = CInt(Rows(i)("CAL").ToString)
                Cflg = Cflg + 1
            End If
        Next

        ' Margins are in points. The 1-point right, bottom, header and footer margins leave almost
        ' the whole page to the sheet content.
        With XL
            WB.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape '印刷の向き　横
            WB.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4 'A4
            WB.PageSetup.LeftMargin = 20 '左　単位はポイント
            WB.PageSetup.RightMargin = 1 '右
            WB.PageSetup.TopMargin = 20 '上
            WB.PageSetup.BottomMargin = 1 '下
            WB.PageSetup.HeaderMargin = 1 'ヘッダー：ページの上からの余白
            WB.PageSetup.FooterMargin = 1 'フッター：ページの下からの余白
            WB.PageSetup.CenterHorizontally = True '水平方向のページ中央
            ' The loop stops at the first zero height, so the number of height entries also limits
            ' how many columns get widths. For example, with 24 heights and 12 widths, columns 1
            ' to 12 are sized and columns 13 and later keep their current width. A zero width is
            ' skipped rather than applied.
            For i = 0 To 99
                If RowH(i) = 0 Then Exit For
                WB.Rows(i + 1).Rowheight = RowH(i)    '行高さ
                If ColW(i) > 0 Then
                    WB.Columns(i + 1).ColumnWidth = ColW(i) '列幅
                End If
            Next

            '１
            CRange = .Cells(1, 2).address & ":" & .Cells(2, 4).address
            ' Each block passes a horizontal and a vertical alignment constant for a fixed
            ' rectangle of the layout. The cell text written later lands inside these prepared
            ' rectangles, so moving any text also means moving its block here.
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)
            '２
            CRange = .Cells(4, 3).address & ":" & .Cells(5, 4).address
            FormatRange(CRange, Excel.Constants.xlDistributed, Excel.Constants.xlBottom)
            '３
            CRange = .Cells(4, 5).address & ":" & .Cells(5, 6).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlBottom)
            '４
            CRange = .Cells(7, 5).address & ":" & .Cells(7, 6).address
            FormatRange(CRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)
            '５
            CRange = .Cells(9, 2).address & ":" & .Cells(10, 3).address
            FormatRange(CRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)
            '６
            CRange = .Cells(9, 4).address & ":" & .Cells(10, 6).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)
            '７
            CRange = .Cells(11, 2).address & ":" & .Cells(12, 3).address
            FormatRange(CRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)
            '８
            CRange = .Cells(11, 4).address & ":" & .Cells(12, 6).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)
            '11
            CRange = .Cells(15, 2).address & ":" & .Cells(15, 5).address
            FormatRange(CRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            '２２
            CRange = .Cells(16, 4).address & ":" & .Cells(16, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１４
            CRange = .Cells(17, 4).address & ":" & .Cells(17, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１５
            CRange = .Cells(18, 4).address & ":" & .Cells(18, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１6
            CRange = .Cells(19, 4).address & ":" & .Cells(19, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１7
            CRange = .Cells(20, 4).address & ":" & .Cells(20, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１8
            CRange = .Cells(21, 4).address & ":" & .Cells(21, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '１9
            CRange = .Cells(22, 4).address & ":" & .Cells(22, 5).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '２０
            CRange = .Cells(23, 3).address & ":" & .Cells(23, 6).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '２１
            CRange = .Cells(15, 6).address & ":" & .Cells(15, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２２
            CRange = .Cells(16, 6).address & ":" & .Cells(16, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２3
            CRange = .Cells(17, 6).address & ":" & .Cells(17, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２4
            CRange = .Cells(18, 6).address & ":" & .Cells(18, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２5
            CRange = .Cells(19, 6).address & ":" & .Cells(19, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２6
            CRange = .Cells(20, 6).address & ":" & .Cells(20, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２7
            CRange = .Cells(21, 6).address & ":" & .Cells(21, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２8
            CRange = .Cells(22, 6).address & ":" & .Cells(22, 7).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '２９
            CRange = .Cells(1, 11).address & ":" & .Cells(1, 12).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３０
            CRange = .Cells(7, 10).address & ":" & .Cells(7, 12).address
            FormatRange(CRange, Excel.Constants.xlDistributed, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(8, 10).address & ":" & .Cells(8, 12).address
            FormatRange(CRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(9, 10).address & ":" & .Cells(9, 12).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(10, 10).address & ":" & .Cells(10, 12).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(12, 10).address & ":" & .Cells(12, 12).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(13, 10).address & ":" & .Cells(13, 12).address
            FormatRange(CRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(15, 9).address & ":" & .Cells(15, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(16, 9).address & ":" & .Cells(16, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(17, 9).address & ":" & .Cells(17, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(18, 9).address & ":" & .Cells(18, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(19, 9).address & ":" & .Cells(19, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(20, 9).address & ":" & .Cells(20, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(21, 9).address & ":" & .Cells(21, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            '３１
            CRange = .Cells(22, 9).address & ":" & .Cells(22, 10).address
            FormatRange(CRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
        End With
        Call Font_making("御　見　積　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("様", "ＭＳ Ｐ明朝", 18, 4, 5, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("金額", "ＭＳ Ｐ明朝", 14, 7, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("御照会の件、下記の通り御見積申し上げます。", "ＭＳ Ｐ明朝", 12, 8, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("工事名称", "ＭＳ Ｐ明朝", 12, 9, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("工事場所", "ＭＳ Ｐ明朝", 12, 11, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("　内　　　　訳　", "ＭＳ Ｐ明朝", 12, 14, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' Underlines cell (14,4), the same position just passed to Font_making for the breakdown
        ' caption. The underline is set as a separate step after that call.
        XL.Cells(14, 4).Font.Underline = Excel.Constants.xlSingle
        Call Font_making("名　　　　　　　　　　称", "ＭＳ Ｐ明朝", 14, 15, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' KENMEI is written into row 15, the header row of the table, at column 1 in a larger
        ' font.
        Call Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Dim iY As Integer
        ' The breakdown rows start at row 16 and grow downward. With a discount and tax included,
        ' the subtotal is on row 16, the discount on 17, the tax on 18 and the total on 19. With
        ' neither, the subtotal is on 16 and the total on 17.
        iY = 16
        Call Font_making("別　紙　内　訳　書　通　り　", "ＭＳ Ｐ明朝", 12, iY, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(" " & MITU.SHOKEI, "ＭＳ Ｐゴシック", 12, iY, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        iY = iY + 1
        ' The discount row is printed only when NEBIKI is positive. The arithmetic below always
        ' subtracts NEBIKI, so a zero discount leaves the totals unchanged.
        If MITU.NEBIKI > 0 Then
            Call Font_making("出　精　値　引　き", "ＭＳ Ｐ明朝", 12, iY, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("▲" & MITU.NEBIKI, "ＭＳ Ｐゴシック", 12, iY, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            iY = iY + 1
        End If
        Zeikin = ""
        strSHOKEI = ""
        '２：内税　５消費税算出
        If MITU.ZEIUSE = "1" Then
            Call Font_making("(税込み)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("※上記金額は消費税込みの金額です", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("消費税　", "ＭＳ Ｐ明朝", 12, iY, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Tax is 5% of the discounted subtotal. For example, a SHOKEI of 100000 and a NEBIKI
            ' of 10000 give 90000 × 0.05 = 4500, so the total becomes 94500.
            sZeiKBN = PTS.CKanmaI((CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) * 0.05)
            Call Font_making(" " & sZeiKBN, "ＭＳ Ｐゴシック", 12, iY, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' The total is built from the same tax string that is shown on the sheet, so the
            ' displayed tax and the total come from one value. That string must stay convertible
            ' by CDec.
            strSHOKEI = (CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI) + CDec(sZeiKBN)).ToString
            iY = iY + 1
        Else
            Call Font_making("(税別)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("※上記金額には消費税は含まれておりません", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' No tax row is added here, so iY is not advanced and the total takes the row right
            ' after the subtotal or the discount.
            strSHOKEI = (CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)).ToString
        End If
        Call Font_making("合　　　　　計　", "ＭＳ Ｐ明朝", 12, iY, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' The total is written in bold on the breakdown row chosen by iY. The same figure is
        ' repeated in 22-point type in the amount band on row 7.
        Call Font_making(" " & PTS.CKanmaI(strSHOKEI), "ＭＳ Ｐゴシック", 12, iY, 9, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Call Font_making("数　 量", "ＭＳ Ｐ明朝", 14, 15, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("単　位", "ＭＳ Ｐ明朝", 14, 15, 8, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making("金　　　　　　額", "ＭＳ Ｐ明朝", 14, 15, 9, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        ' The label "No." is on row 2, column 11, and KENMEIID is placed next to it in column 12.
        ' MITUDATE sits above both on row 1.
        Call Font_making("No.", "ＭＳ Ｐ明朝", 12, 2, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(MITU.TSAKI & " " & MITU.TSAKITANTO, "ＭＳ Ｐ明朝", 14, 4, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(" " & PTS.CKanmaI(strSHOKEI), "ＭＳ Ｐゴシック", 22, 7, 4, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 14, 9, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(MITU.KENMEIJUSHO, "ＭＳ Ｐ明朝", 14, 11, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 11, 1, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleSingle)
        Call Font_making(MITU.KENMEIID, "ＭＳ Ｐ明朝", 14, 2, 12, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(jisha.yuubin, "ＭＳ Ｐ明朝", 12, 4, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(jisha.address, "ＭＳ Ｐ明朝", 14, 5, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 20, 7, 10, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Call Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 8, 10, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        ' The company block restarts its own counter at row 9, column 10. With a person in charge,
        ' rows 9 to 13 hold that name, TEL, Sonota2, the validity line and the remarks. Without
        ' one, each of those lines moves up one row.
        iY = 9
        If jisha.Tanto <> "" Then
            Call Font_making("担当者 " & jisha.Tanto, "ＭＳ Ｐ明朝", 12, iY, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            iY = iY + 1
        End If
        Call Font_making("TEL:" & jisha.tel, "ＭＳ Ｐ明朝", 12, iY, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        iY = iY + 1
        ' Concatenating with an empty string turns the Sonota2 value into text before it is
        ' written.
        Call Font_making("" & jisha.Sonota2, "ＭＳ Ｐ明朝", 12, iY, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        iY = iY + 1
        '見積り有効期限..10/27(追加)
        With XL
            ' The validity line is written cell by cell instead of through Font_making, and it
            ' carries a single underline. It always lands on the row after Sonota2.
            .Cells(iY, 10).Value = "見積り有効期限　" & MITU.YUKOKIGEN & "　まで"
            .Cells(iY, 10).Font.Name = "ＭＳ Ｐ明朝"
            .Cells(iY, 10).Font.Size = 12
            .Cells(iY, 10).HorizontalAlignment = Excel.Constants.xlLeft
            .Cells(iY, 10).Font.Underline = Excel.XlUnderlineStyle.xlUnderlineStyleSingle
        End With
        iY = iY + 1
        Call Font_making(MITU.KENMEIBIKOU, "ＭＳ Ｐ明朝", 12, iY, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        iY = iY + 1
        ' NumberFormatLocal goes through Selection, so these steps need the sheet to be the active
        ' one in the visible Excel window. D7 is the cell that receives the large total above.
        XL.Range("D7").Select()
        XL.Selection.NumberFormatLocal = "#,##0"
        XL.Range("J16:J21").Select()
        XL.Selection.NumberFormatLocal = "#,##0"

        XL.Range("C7:F7").Select()

        ' ColorIndex 34 is a palette index applied as a solid fill. It is used here on the amount
        ' band C7:F7 and below on the table header B15:L15.
        With XL.Selection.Interior
            .ColorIndex = 34
            .Pattern = Excel.Constants.xlSolid
        End With

        XL.Range("B15:L15").Select()
        With XL.Selection.Interior
            .ColorIndex = 34
            .Pattern = Excel.Constants.xlSolid
        End With

        With XL
            CRange = .Cells(5, 3).address & ":" & .Cells(5, 6).address
            ' Thin underlines go under the addressee on row 5, the amount on row 7, the project
            ' name on row 10 and the location on row 12. A medium line on row 14 forms the top
            ' edge of the table.
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(7, 3).address & ":" & .Cells(7, 6).address
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(10, 2).address & ":" & .Cells(10, 6).address
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(12, 2).address & ":" & .Cells(12, 6).address
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(14, 2).address & ":" & .Cells(14, 12).address
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Each table row from 15 to 21 gets a thin bottom line. Row 22 then gets a medium line
            ' that closes the table.
            For i = 1 To 7
                CRange = .Cells(i + 14, 2).address & ":" & .Cells(i + 14, 12).address
                Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next
            CRange = .Cells(22, 2).address & ":" & .Cells(22, 12).address
            Call Draw_line(CRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' The right edge of column A serves as the table's left outer edge, and the right edge
            ' of column L is its right outer edge. Both are medium over rows 15 to 22.
            CRange = .Cells(15, 1).address & ":" & .Cells(22, 1).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            CRange = .Cells(15, 12).address & ":" & .Cells(22, 12).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Inner vertical lines divide the columns. Only the header cell B15 is split after
            ' column B, while columns E, G, H, J and K are split over the table rows.
            CRange = .Cells(15, 2).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(16, 5).address & ":" & .Cells(22, 5).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(15, 7).address & ":" & .Cells(22, 7).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(15, 8).address & ":" & .Cells(22, 8).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(15, 10).address & ":" & .Cells(22, 10).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            CRange = .Cells(15, 11).address & ":" & .Cells(22, 11).address
            Call Draw_line(CRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
        End With

        ' Selecting A1 leaves the cursor at the top of the finished sheet. Setting XL to Nothing
        ' clears only this local reference, and _ExcelApp still holds the application.
        XL.Cells(1, 1).Select()
        XL = Nothing
    End Sub
#End Region
End Class
