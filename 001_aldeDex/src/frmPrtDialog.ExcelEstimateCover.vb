' Lays out an A4 landscape estimate cover page on the active Excel worksheet from this form's
' state. hyoushi2 first reads row heights and column widths from the H2 rows of _dtRC. It then
' aligns fixed cell ranges with FormatRange and writes labels and values with Font_making. Next
' come number formats and fills, and last the borders drawn with Draw_line. Amounts come from
' MITU: a subtotal, an optional discount, optional 5% tax and the resulting total. Issuer details
' come from jisha. Excel must already be running with the target sheet active, since every write
' goes through _ExcelApp's active sheet and its selection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmPrtDialog
	Inherits System.Windows.Forms.Form
	
	'NO002 見積書
    Private Sub hyoushi2()
        Dim i As Integer
        'ROW幅 '2004/09/26
        Dim h_w(100) As Integer
        ' Row heights (h_w) and column widths (rc_w) are each filled from index 0, in the order
        ' Select returns the H2 rows. Each array has 101 slots, so more than 101 rows of one kind
        ' would raise an index error.
        Dim rc_w(100) As Integer
        Dim rc_cnt As Integer
        Dim cnt_c As Integer
        Dim MDrows() As DataRow
        Dim aRange As String
        Dim ws As Excel.Worksheet
        Dim A As String
        Dim howcnt As Integer
        Dim KANMASTR As String

        '2004/09/26
        MDrows = _dtRC.Select("MODE='H2'")
        i = 0
        rc_cnt = 0
        cnt_c = 0
        ' Each H2 row whose RC is "R" supplies the next row height, and any other RC value
        ' supplies the next column width. CAL goes through CInt, so an empty or non-numeric CAL
        ' raises an error here.
        For i = 0 To MDrows.Length - 1
            If MDrows(i).Item("RC").ToString = "R" Then
                h_w(rc_cnt) = (CInt(MDrows(i).Item("CAL").ToString))
                rc_cnt = rc_cnt + 1
            Else
                rc_w(cnt_c) = (CInt(MDrows(i).Item("CAL").ToString))
                cnt_c = cnt_c + 1
            End If
        Next
        'ROW幅 
        With _ExcelApp
            ' ws and the unqualified .Cells calls below both resolve to the active sheet, so the
            ' whole layout lands on whatever sheet is active when hyoushi2 runs.
            ws = _ExcelApp.ActiveSheet
            '横書
            With ws.PageSetup
                ' Margins are in points: 20 on the left and top, 1 elsewhere, with the page
                ' centred horizontally; these settings affect printing only.
                .Orientation = Excel.XlPageOrientation.xlLandscape '横
                .PaperSize = Excel.XlPaperSize.xlPaperA4 'A4
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With
            'ROW幅COLUMNADIOUTH
            For i = 0 To 99
                ' The first zero height ends the loop, so the width at index i is applied only if
                ' height i is nonzero. For example, three R rows and five C rows set rows 1 to 3
                ' and columns 1 to 3, and columns 4 and 5 keep their defaults. A zero or negative
                ' width is skipped.
                If h_w(i) = 0 Then Exit For
                ws.Rows(i + 1).Rowheight = h_w(i) '行の高さ
                If rc_w(i) > 0 Then
                    '列の幅を設定します
                    ws.Columns(i + 1).ColumnWidth = rc_w(i)
                End If
            Next
            'ROW幅ここまで 
            aRange = .Cells.Item(1, 2).address & ":" & .Cells.Item(2, 4).address

            ' Each range string joins two absolute addresses, e.g. Cells(1, 2) and Cells(2, 4)
            ' give "$B$1:$D$2", and is passed with a horizontal and a vertical alignment constant.
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            aRange = .Cells.Item(4, 3).address & ":" & .Cells.Item(5, 4).address
            FormatRange(aRange, Excel.Constants.xlDistributed, Excel.Constants.xlBottom)


            aRange = .Cells.Item(4, 5).address & ":" & .Cells.Item(5, 6).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlBottom)

            aRange = .Cells.Item(7, 5).address & ":" & .Cells.Item(7, 6).address
            FormatRange(aRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            aRange = .Cells.Item(9, 2).address & ":" & .Cells.Item(10, 3).address
            FormatRange(aRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            aRange = .Cells.Item(9, 4).address & ":" & .Cells.Item(10, 6).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)
            aRange = .Cells.Item(11, 2).address & ":" & .Cells.Item(12, 3).address
            FormatRange(aRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            aRange = .Cells.Item(11, 4).address & ":" & .Cells.Item(12, 6).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            ' Rows 15 to 22 make up the breakdown table: row 15 is the centred header, and each
            ' later row has D:E aligned left and F:G aligned right, one call per row.
            aRange = .Cells.Item(15, 2).address & ":" & .Cells.Item(15, 5).address
            FormatRange(aRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            aRange = .Cells.Item(16, 4).address & ":" & .Cells.Item(16, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(17, 4).address & ":" & .Cells.Item(17, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(18, 4).address & ":" & .Cells.Item(18, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(19, 4).address & ":" & .Cells.Item(19, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(20, 4).address & ":" & .Cells.Item(20, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(21, 4).address & ":" & .Cells.Item(21, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(22, 4).address & ":" & .Cells.Item(22, 5).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            ' C23 to F23 holds the tax note that is written later at row 23, column 3.
            aRange = .Cells.Item(23, 3).address & ":" & .Cells.Item(23, 6).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            aRange = .Cells.Item(15, 6).address & ":" & .Cells.Item(15, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(16, 6).address & ":" & .Cells.Item(16, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(17, 6).address & ":" & .Cells.Item(17, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(18, 6).address & ":" & .Cells.Item(18, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(19, 6).address & ":" & .Cells.Item(19, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(20, 6).address & ":" & .Cells.Item(20, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(21, 6).address & ":" & .Cells.Item(21, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(22, 6).address & ":" & .Cells.Item(22, 7).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)


            'ZUWAKU
            aRange = .Cells.Item(1, 11).address & ":" & .Cells.Item(1, 12).address
            ' Right-hand block: K1:L1 holds the date, J:L on rows 7 to 13 holds issuer lines, and
            ' I:J on rows 15 to 22 is the right-aligned amount column where the breakdown figures
            ' are written.
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(7, 10).address & ":" & .Cells.Item(7, 12).address
            FormatRange(aRange, Excel.Constants.xlDistributed, Excel.Constants.xlCenter)
            aRange = .Cells.Item(8, 10).address & ":" & .Cells.Item(8, 12).address
            FormatRange(aRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            aRange = .Cells.Item(9, 10).address & ":" & .Cells.Item(9, 12).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(10, 10).address & ":" & .Cells.Item(10, 12).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(12, 10).address & ":" & .Cells.Item(12, 12).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(13, 10).address & ":" & .Cells.Item(13, 12).address
            FormatRange(aRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)
            aRange = .Cells.Item(15, 9).address & ":" & .Cells.Item(15, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(16, 9).address & ":" & .Cells.Item(16, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(17, 9).address & ":" & .Cells.Item(17, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(18, 9).address & ":" & .Cells.Item(18, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(19, 9).address & ":" & .Cells.Item(19, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(20, 9).address & ":" & .Cells.Item(20, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(21, 9).address & ":" & .Cells.Item(21, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            aRange = .Cells.Item(22, 9).address & ":" & .Cells.Item(22, 10).address
            FormatRange(aRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            'ZUWAKU
            Font_making("御　見　積　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("様", "ＭＳ Ｐ明朝", 18, 4, 5, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金額", "ＭＳ Ｐ明朝", 14, 7, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("御照会の件、下記の通り御見積申し上げます。", "ＭＳ Ｐ明朝", 12, 8, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("工事名称", "ＭＳ Ｐ明朝", 12, 9, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("工事場所", "ＭＳ Ｐ明朝", 12, 11, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(ChrW(12288) & "内　　　　訳　", "ＭＳ Ｐ明朝", 12, 14, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' This has to come after the Font_making call, which is passed xlUnderlineStyleNone;
            ' setting it afterwards is what leaves D14 underlined.
            _ExcelApp.Cells.Item(14, 4).Font.Underline = Excel.Constants.xlSingle
            Font_making("名　　　　　　　　　　称", "ＭＳ Ｐ明朝", 14, 15, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Kenmei, which is separate from MITU.KENMEI, is written at row 15, column 1, left of
            ' the table frame.
            Font_making(Kenmei, "ＭＳ Ｐ明朝", 18, 15, 1, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' howcnt is the running row for the breakdown lines, starting with the subtotal on row
            ' 16. With SHOKEI 100000, NEBIKI 10000 and ZEIUSE "True", the subtotal is on row 16,
            ' the discount on 17, the tax on 18 and the total on 19. With no discount and no tax,
            ' the total lands on row 17.
            howcnt = 16
            Font_making("別　紙　内　訳　書　通　り　", "ＭＳ Ｐ明朝", 12, howcnt, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(" " & MITU.SHOKEI, "ＭＳ Ｐゴシック", 12, howcnt, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            howcnt = howcnt + 1
            ' A discount line appears only when NEBIKI is numeric and above zero. Otherwise NEBIKI
            ' is overwritten with "0", so the CDec subtractions below also work for empty, zero,
            ' negative or non-numeric input. This write changes MITU for any later reader.
            If IsNumeric(MITU.NEBIKI) AndAlso CDec(MITU.NEBIKI) > 0 Then
                Font_making("出　精　値　引　き", "ＭＳ Ｐ明朝", 12, howcnt, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("▲" & MITU.NEBIKI, "ＭＳ Ｐゴシック", 12, howcnt, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                howcnt = howcnt + 1
            Else
                MITU.NEBIKI = "0"
            End If

            A = ""
            KANMASTR = ""
            ' ZEIUSE is compared with the string "True", and any other value takes the
            ' tax-excluded branch. Both branches put a marker beside the headline amount at row 7
            ' and a note on row 23.
            If MITU.ZEIUSE = "True" Then
                Font_making("(税込み)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("※上記金額は消費税込みの金額です", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("消費税　", "ＭＳ Ｐ明朝", 12, howcnt, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                ' Tax is 5% of the subtotal less the discount: (100000 − 10000) × 0.05 = 4500. The
                ' total is built from KANMASTR converted back with CDec, not from the raw product,
                ' so it adds the tax as printed, giving 94500.
                KANMASTR = PTS.CKanmaI((CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) * 0.05)
                Font_making(" " & KANMASTR, "ＭＳ Ｐゴシック", 12, howcnt, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                A = (CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) + CDec(KANMASTR)
                howcnt = howcnt + 1
            Else
                Font_making("(税別)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("※上記金額には消費税は含まれておりません", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                ' Without tax the total is the subtotal less the discount. A is a String, so this
                ' Decimal result is held as text until it is passed to PTS.CKanmaI below.
                A = (CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI))
            End If

            Font_making("合　　　　　計　", "ＭＳ Ｐ明朝", 12, howcnt, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)


            ' The same A is written twice: here on the breakdown's total line, and at 22 points as
            ' the headline amount at row 7, column 4.
            Font_making(" " & PTS.CKanmaI(A), "ＭＳ Ｐゴシック", 12, howcnt, 9, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making("数　 量", "ＭＳ Ｐ明朝", 14, 15, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単　位", "ＭＳ Ｐ明朝", 14, 15, 8, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金　　　　　　額", "ＭＳ Ｐ明朝", 14, 15, 9, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Header values: "No." and KENMEIID share row 2, and TSAKI and TSAKITANTO are joined
            ' by a space for the addressee at row 4.
            Font_making("No.", "ＭＳ Ｐ明朝", 12, 2, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.TSAKI & " " & MITU.TSAKITANTO, "ＭＳ Ｐ明朝", 14, 4, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(" " & PTS.CKanmaI(A), "ＭＳ Ｐゴシック", 22, 7, 4, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 14, 9, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.KENMEIJUSHO, "ＭＳ Ｐ明朝", 14, 11, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Only the date is written with a single underline through Font_making's last
            ' argument.
            Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 11, 1, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleSingle)
            Font_making(MITU.KENMEIID, "ＭＳ Ｐ明朝", 14, 2, 12, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Issuer details from jisha run down column 10. Rows 4, 5, 7 and 8 are fixed, and the
            ' later lines follow howcnt.
            Font_making(jisha.yuubin, "ＭＳ Ｐ明朝", 12, 4, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.address, "ＭＳ Ｐ明朝", 14, 5, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 20, 7, 10, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 8, 10, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' howcnt is reused for the issuer block, starting at row 9. With Tanto set, the lines
            ' fall as Tanto 9, TEL 10, Sonota2 11, validity 12, KENMEIBIKOU 13. With Tanto empty,
            ' each of these moves up one row.
            howcnt = 9
            If jisha.Tanto <> "" Then
                Font_making("担当者 " & jisha.Tanto, "ＭＳ Ｐ明朝", 12, howcnt, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                howcnt = howcnt + 1
            End If
            Font_making("TEL:" & jisha.tel, "ＭＳ Ｐ明朝", 12, howcnt, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            howcnt = howcnt + 1
            ' Concatenating with "" turns a Nothing Sonota2 into an empty string before it is
            ' passed.
            Font_making("" & jisha.Sonota2, "ＭＳ Ｐ明朝", 12, howcnt, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            howcnt = howcnt + 1
            ' The validity line is written property by property rather than through Font_making,
            ' with its own single underline, on the row howcnt reached after TEL and Sonota2.
            _ExcelApp.Cells.Item(howcnt, 10).Value = "見積り有効期限　" & MITU.YUKOKIGEN & "　まで"
            _ExcelApp.Cells.Item(howcnt, 10).Font.Name = "ＭＳ Ｐ明朝"
            _ExcelApp.Cells.Item(howcnt, 10).Font.Size = 12
            _ExcelApp.Cells.Item(howcnt, 10).HorizontalAlignment = Excel.Constants.xlLeft
            _ExcelApp.Cells.Item(howcnt, 10).Font.Underline = Excel.XlUnderlineStyle.xlUnderlineStyleSingle
            howcnt = howcnt + 1
            Font_making(MITU.KENMEIBIKOU, "ＭＳ Ｐ明朝", 12, howcnt, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            howcnt = howcnt + 1
            ' The number formats act through Select and Selection, so they need the sheet to be
            ' active in its window. D7 and J16:J21 get thousands separators with no decimals.
            _ExcelApp.Range("D7").Select()
            _ExcelApp.Selection.NumberFormatLocal = "#,##0"

            _ExcelApp.Range("J16:J21").Select()
            _ExcelApp.Selection.NumberFormatLocal = "#,##0"

            '2004/10/12
            _ExcelApp.Range("C7:F7").Select()

            '2013/08/22　セル色修正
            With _ExcelApp.Selection.Interior
                ' C7:F7, the amount band, and B15:L15, the table header row, get the same solid
                ' fill from palette index 34.
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With
            _ExcelApp.Range("B15:L15").Select()
            With _ExcelApp.Selection.Interior
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With

            aRange = .Cells.Item(5, 3).address & ":" & .Cells.Item(5, 6).address
            ' Thin bottom borders underline the addressee (C5:F5), amount (C7:F7), project name
            ' (B10:F10) and location (B12:F12) blocks. Draw_line is given the range, an edge, a
            ' line style and a weight.
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            aRange = .Cells.Item(7, 3).address & ":" & .Cells.Item(7, 6).address
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            aRange = .Cells.Item(10, 2).address & ":" & .Cells.Item(10, 6).address
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            aRange = .Cells.Item(12, 2).address & ":" & .Cells.Item(12, 6).address
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)


            ' The table is framed by medium lines under row 14 and row 22 across B to L. The loop
            ' draws thin lines under rows 15 to 21: i = 1 gives row 15 and i = 7 gives row 21.
            aRange = .Cells.Item(14, 2).address & ":" & .Cells.Item(14, 12).address
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)


            For i = 1 To 7
                aRange = .Cells.Item(i + 14, 2).address & ":" & .Cells.Item(i + 14, 12).address
                Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next
            aRange = .Cells.Item(22, 2).address & ":" & .Cells.Item(22, 12).address
            Draw_line(aRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            ' The right edge of column A on rows 15 to 22 forms the table's left side, and the
            ' right edge of L forms its right side, both medium.
            aRange = .Cells.Item(15, 1).address & ":" & .Cells.Item(22, 1).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            aRange = .Cells.Item(15, 12).address & ":" & .Cells.Item(22, 12).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Thin column separators: the right edge of B15 in the header row only, E from row 16
            ' down, and G, H, J and K through rows 15 to 22.
            aRange = .Cells.Item(15, 2).address

            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            aRange = .Cells.Item(16, 5).address & ":" & .Cells.Item(22, 5).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            aRange = .Cells.Item(15, 7).address & ":" & .Cells.Item(22, 7).address

            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            aRange = .Cells.Item(15, 8).address & ":" & .Cells.Item(22, 8).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            aRange = .Cells.Item(15, 10).address & ":" & .Cells.Item(22, 10).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            aRange = .Cells.Item(15, 11).address & ":" & .Cells.Item(22, 11).address
            Draw_line(aRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            ' Selecting A1 puts the cursor back at the top left after the earlier Select calls
            ' moved it.
            .Cells.Item(1, 1).Select()
        End With

    End Sub
End Class
