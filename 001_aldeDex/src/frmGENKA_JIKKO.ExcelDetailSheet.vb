' Builds the detailed execution-budget and completion-cost sheet on the Excel application's active
' sheet, using the form's text boxes and the rows bound to DataGridView1. Row heights and column
' widths come first, from the "JG" rows of the layout table returned by LoadExcelRC. Then come the
' title block, approval boxes, 40 preformatted detail rows starting at row 12, the grid data, a
' totals row with SUM formulas, and a six-row subcontractor block. Every range is addressed
' through _ExcelApp, so its Cells, Selection and ActiveSheet all point at the active sheet, and
' that sheet must not change while the method runs. Many steps copy and paste through the
' selection, so the steps have to run in the order written.
Option Strict Off
Option Explicit On
Imports PTSClass.Func
Imports Microsoft.Office.Interop

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' meisai
    ''' </summary>
    Private Sub meisai()

        Dim Strkairyou As String = ""
        ' Each of these arrays holds up to 101 values, filled in the order the layout rows come
        ' back. A zero in dRH marks the end of the list, because the apply loop below stops at the
        ' first zero height.
        Dim dRH(100) As Decimal '行高さ
        Dim dRW(100) As Decimal '幅

        '列幅設定
        _dtRC = LoadExcelRC(ExcelRC_File)

        ' Only layout rows with MODE 'JG' apply to this sheet. The order of the selected rows
        ' decides which sheet row or column each value lands on.
        Dim dResult() As DataRow = _dtRC.Select("MODE='JG'")
        Dim row As Integer = 0
        Dim col As Integer = 0

        For i As Integer = 0 To dResult.Length - 1

            ' A row counts as a height only when RC is "R" and CAL is numeric. Any other row with
            ' a numeric CAL, whatever its RC value, becomes a column width. Rows with a
            ' non-numeric CAL are ignored.
            If dResult(i)("RC").ToString = "R" And IsNumeric(dResult(i)("CAL").ToString) Then
                ' With Option Strict Off, the CAL string is converted implicitly to Decimal when
                ' it is stored.
                dRH(row) = dResult(i)("CAL").ToString
                row += 1
            ElseIf IsNumeric(dResult(i)("CAL").ToString) Then
                dRW(col) = dResult(i)("CAL").ToString
                col += 1
            End If
        Next

        Dim exTitle As String
        Dim exWsheet As Excel.Worksheet


        With _ExcelApp

            ' Only the page setup and the row and column sizing below use exWsheet directly. The
            ' rest goes through _ExcelApp, which resolves to this same active sheet.
            exWsheet = _ExcelApp.ActiveSheet

            '－－－－－－－－－－－－－－－－－－－－－－－－－
            ' ページのセットアップ
            ' ※プリンタに依存する
            '－－－－－－－－－－－－－－－－－－－－－－－－－
            With exWsheet.PageSetup
                '印刷の向き横で印刷
                .Orientation = Excel.XlPageOrientation.xlLandscape
                'A4サイズに設定
                .PaperSize = Excel.XlPaperSize.xlPaperA4
                ' PageSetup margins are in points, so the left and top margins here are about 20
                ' points, and the other margins are minimal.
                .LeftMargin = 20.0
                .RightMargin = 1.0
                .TopMargin = 20.0
                .BottomMargin = 1.0
                .HeaderMargin = 1.0
                .FooterMargin = 1.0
                .CenterHorizontally = True
            End With

            '列幅と行幅設定
            For i As Integer = 0 To 99
                ' Heights and widths share one index, so the first zero height also stops column
                ' widths. For example, with 3 heights and 5 widths, only columns 1 to 3 get their
                ' widths.
                If dRH(i) = 0 Then
                    Exit For
                Else
                    exWsheet.Rows(i + 1).Rowheight = dRH(i)
                End If

                ' A zero width leaves that column at its current width instead of setting it to
                ' zero.
                If dRW(i) > 0 Then
                    exWsheet.Columns(i + 1).ColumnWidth = dRW(i)
                End If
            Next

            ' Range addresses are built as "start:end" strings from the Cells addresses. The
            ' helper methods get these strings and resolve them against the active sheet.
            exTitle = .Cells(1, 2).address & ":" & .Cells(2, 12).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' Each Font_making call passes the text and font, then the point size, then the row
            ' and column of the target cell. That cell is the top-left corner of the range just
            ' formatted, here B1 for the title over B1:L2.
            Call Font_making("実行予算書・完成工事原価計算書", "ＭＳ Ｐゴシック", 14, 1, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(2, 2).address & ":" & .Cells(2, 12).address
            ' A double bottom border under B2:L2 underlines the title block.
            Call Draw_line(exTitle, Excel.Constants.xlBottom, XlLineStyle.xlDouble, XlBorderWeight.xlMedium)

            ' Each approval box takes two columns. Row 1 holds the label and rows 2 to 4 hold the
            ' stamp area, for five boxes across columns P to Y.
            exTitle = .Cells(1, 16).address & ":" & .Cells(1, 17).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(2, 16).address & ":" & .Cells(4, 17).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("承認", "ＭＳ Ｐゴシック", 10, 1, 16, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(1, 18).address & ":" & .Cells(1, 19).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(2, 18).address & ":" & .Cells(4, 19).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("確認", "ＭＳ Ｐゴシック", 10, 1, 18, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(1, 20).address & ":" & .Cells(1, 21).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(2, 20).address & ":" & .Cells(4, 21).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("提出先", "ＭＳ Ｐゴシック", 10, 1, 20, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(1, 22).address & ":" & .Cells(1, 23).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(2, 22).address & ":" & .Cells(4, 23).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("担当", "ＭＳ Ｐゴシック", 10, 1, 22, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            exTitle = .Cells(1, 24).address & ":" & .Cells(1, 25).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(2, 24).address & ":" & .Cells(4, 25).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("作成", "ＭＳ Ｐゴシック", 10, 1, 24, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(1, 16).address & ":" & .Cells(4, 25).address

            ' All four outer edges and the inside lines are drawn over P1:Y4, so every label cell
            ' and stamp area gets its own grid.
            Call Draw_line(exTitle, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            Call Draw_line(exTitle, XlBordersIndex.xlInsideHorizontal, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            exTitle = .Cells(3, 2).address & ":" & .Cells(3, 12).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' The note in row 3 sits directly under the double-underlined title.
            Call Font_making("※完成前と完成後に記入して下さい。", "ＭＳ Ｐゴシック", 9, 3, 2, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(4, 2).address & ":" & .Cells(5, 13).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' The project name text box is written into the merged-height area B4:M5, with a
            ' medium bottom rule drawn afterwards.
            Call Font_making("件 名　" & txtKENMEI.Text, "ＭＳ Ｐゴシック", 11, 4, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)


            Call Draw_line(exTitle, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            exTitle = .Cells(6, 2).address & ":" & .Cells(7, 13).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Call Font_making("受注先名　" & txtJSAKI.Text, "ＭＳ Ｐゴシック", 11, 6, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)


            Call Draw_line(exTitle, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            exTitle = .Cells(9, 2).address & ":" & .Cells(9, 13).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' The period is built from two text boxes, joined by a wave dash, and centered across
            ' B9:M9.
            Call Font_making("工期　" & txtKOUKIS.Text & "　～　" & txtKOUKIE.Text, "ＭＳ Ｐゴシック", 9, 9, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The era name and era year come from the Japanese calendar.
            Dim jpCulture As New System.Globalization.CultureInfo("ja-JP")
            ' Replacing the calendar on a ja-JP culture makes date formatting use Japanese era
            ' years instead of Gregorian years.
            jpCulture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
            ' "ggy" gives the era name followed by the year within that era, with no leading zero.
            Dim stryear As String = Now.ToString("ggy", jpCulture)

            ' The era string is inserted into the custom format pattern itself, so its characters
            ' are copied through as literal text. Only M and d are formatted from Now, using the
            ' current culture.
            Call Font_making("作成　" & Now.ToString(stryear & "年　M月　d日"), "ＭＳ Ｐゴシック", 11, 6, 18, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(9, 14).address & ":" & .Cells(9, 22).address

            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            Dim strKKIngaku As String = ""
            ' The contract amount appears only when the text box holds a number. PTS.CKanmaI
            ' formats it, and the yen sign is appended. Otherwise only the label is written.
            If IsNumeric(txtJKINGAKU.Text) Then
                strKKIngaku = PTS.CKanmaI(txtJKINGAKU.Text) & "円"
            End If


            Call Font_making("契約金額　" & strKKIngaku, "ＭＳ Ｐゴシック", 11, 9, 14, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(11, 2).address & ":" & .Cells(11, 4).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(11, 5).address & ":" & .Cells(11, 8).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(11, 9).address & ":" & .Cells(11, 12).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(11, 15).address & ":" & .Cells(11, 18).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(11, 19).address & ":" & .Cells(11, 22).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(11, 23).address & ":" & .Cells(11, 26).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' The header texts start in columns A, B, E, I, M, N, O, S and W. These match the
            ' column positions the data loop writes to below.
            Call Font_making("番号", "ＭＳ Ｐ明朝", 9, 11, 1, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("名称・項目", "ＭＳ Ｐ明朝", 9, 11, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("見積金額", "ＭＳ Ｐ明朝", 9, 11, 5, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("実行予算額" & vbNewLine & "(外注前)", "ＭＳ Ｐ明朝", 9, 11, 9, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("外注金額", "ＭＳ Ｐ明朝", 9, 11, 13, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("実行予算額" & vbNewLine & "(外注後)", "ＭＳ Ｐ明朝", 9, 11, 14, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("増減金額", "ＭＳ Ｐ明朝", 9, 11, 15, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("完成原価", "ＭＳ Ｐ明朝", 9, 11, 19, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("仕入先・その他", "ＭＳ Ｐ明朝", 9, 11, 23, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The header row spans A11:Z11. It has medium outer edges except at the bottom, thin
            ' inside verticals, and a solid fill.
            exTitle = .Cells(11, 1).address & ":" & .Cells(11, 26).address

            Call Draw_line(exTitle, XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            .Range(exTitle).Select()
            With .Selection.Interior
                ' ColorIndex 40 is an index into the workbook's colour palette, not an RGB value.
                .ColorIndex = 40
                .Pattern = Excel.Constants.xlSolid
            End With

            'ＤＧの内容を表に記入（いつでも４０行を越えることがないはず）
            Dim row1 As Integer = 12
            ' Rows 12 to 51 are prepared as 40 empty detail rows before any data is written. Later
            ' code uses 51 as the last prebuilt row.
            For i As Integer = 0 To 39
                ' Only the first detail row is formatted and bordered explicitly. The left and
                ' right edges are medium, the top and bottom are dashed, and the inside verticals
                ' are thin.
                If i = 0 Then
                    exTitle = .Cells(row1 + i, 2).address & ":" & .Cells(row1 + i, 4).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 5).address & ":" & .Cells(row1 + i, 8).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 9).address & ":" & .Cells(row1 + i, 12).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 15).address & ":" & .Cells(row1 + i, 18).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 19).address & ":" & .Cells(row1 + i, 22).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 23).address & ":" & .Cells(row1 + i, 26).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(row1 + i, 1).address & ":" & .Cells(row1 + i, 26).address

                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlDash, XlBorderWeight.xlThin)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlDash, XlBorderWeight.xlThin)
                    Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

                Else
                    ' Each later row is made by copying the whole row above and pasting at column
                    ' A of the next row. Row 12's formatting therefore passes down the chain, row
                    ' by row, to row 51.
                    .Rows(row1 + i - 1 & ":" & row1 + i - 1).Select()
                    .Selection.Copy()
                    exTitle = "A" & row1 + i
                    .Range(exTitle).Select()
                    .ActiveSheet.Paste()

                End If

            Next

            Dim row3 As Integer = 2 '外注先　行数
            Dim col3 As Integer = 1 '外注先　列数
            Dim sumE As Decimal = 0
            Dim sumJ1 As Integer = 0
            Dim sumJ2 As Integer = 0
            Dim Strkiji As String = ""
            Dim Strtanto As String = ""

            Dim DFGaicyu As Integer = 0

            Dim gaicyu(4) As String
            Dim gCnt As Integer = 0

            'ＤＧの内容を表に記入（いつでも４０行を越えることがないはず）
            If _ViewDT Is Nothing = False Then
                _ViewDT = New DataTable
                _ViewDT.Clear()
            End If

            ' The grid's DataSource is assigned to a DataTable, so it must be a DataTable for this
            ' to work. Whatever _ViewDT held before is replaced here.
            _ViewDT = DataGridView1.DataSource
            ' An empty filter string makes DataTable.Select return every row of the table.
            _ViewDR = _ViewDT.Select("")

            ' _intK is not declared here, so its value after the loop is kept and reused to place
            ' the totals row. A For loop leaves it one past the last index, which equals the row
            ' count.
            For _intK = 0 To _ViewDR.Length - 1
                Dim strCode As String = ""
                Dim strKmk As String = ""
                Dim strGenka As String = ""
                Dim strJikkou1 As String = ""
                Dim strGaichuDf As String = ""
                Dim strJikkou2 As String = ""
                Dim strSa As String = ""
                Dim strNippou As String = ""
                Dim strBikou As String = ""
                Dim strGaicyu() As String
                Dim strGaicyuName As String
                Dim strZogen As String = ""


                ' "<>" inside a stored value marks a line break and becomes a newline in the cell.
                ' Grid row k is written to sheet row 12 + k.
                strCode = _ViewDR(_intK)("NO").ToString.Replace("<>", vbNewLine)
                strKmk = _ViewDR(_intK)("NAMAE").ToString.Replace("<>", vbNewLine)
                strGenka = _ViewDR(_intK)("GENKA").ToString.Replace("<>", vbNewLine)
                strJikkou1 = _ViewDR(_intK)("JIKKO1").ToString.Replace("<>", vbNewLine)
                strGaichuDf = _ViewDR(_intK)("GAICHUKINGAKU").ToString.Replace("<>", vbNewLine)
                strJikkou2 = _ViewDR(_intK)("JIKKO2").ToString.Replace("<>", vbNewLine)
                strSa = _ViewDR(_intK)("SA").ToString.Replace("<>", vbNewLine)
                strNippou = _ViewDR(_intK)("NIPPO").ToString.Replace("<>", vbNewLine)
                strBikou = _ViewDR(_intK)("BIKOU").ToString.Replace("<>", vbNewLine)
                strZogen = _ViewDR(_intK)("ZOGEN").ToString.Replace("<>", vbNewLine)

                ' GAICHU is a comma-separated list of colon-separated entries. Only the text after
                ' the first colon is used as a subcontractor name. Entries without a colon are
                ' skipped, and anything after a second colon is ignored.
                strGaicyu = _ViewDR(_intK)("GAICHU").ToString.Split(",")
                For strcount As Integer = 0 To strGaicyu.Length - 1
                    If strGaicyu(strcount).Split(":").Length > 1 Then

                        strGaicyuName = strGaicyu(strcount).Split(":").GetValue(1)
                        Dim bFk As Boolean = False

                        Dim forcount As Integer
                        For forcount = 0 To 4
                            ' A name counts as already collected when it occurs anywhere inside a
                            ' stored slot, not only on an exact match. For example, "AB" is
                            ' skipped if a slot already holds "ABC".
                            If InStr(gaicyu(forcount), strGaicyuName) > 0 Then
                                bFk = True
                                Exit For
                            End If
                        Next

                        If bFk = False Then
                            ' There are five slots. After five distinct names, gCnt becomes 5 and
                            ' every further new name is appended to slot 4 with a comma. For
                            ' example, names A to G give A, B, C, D and "E,F,G".
                            If gCnt > 4 Then
                                gCnt = 4
                                gaicyu(gCnt) = gaicyu(gCnt) & "," & strGaicyuName
                            Else
                                gaicyu(gCnt) = strGaicyuName
                            End If

                            gCnt = gCnt + 1
                        End If
                    End If

                Next

                ' Text columns are left-aligned and amount columns right-aligned. GAICHUKINGAKU
                ' goes to column M, ZOGEN to O, NIPPO to S and BIKOU to W.
                Call Font_making(strCode, "ＭＳ Ｐ明朝", 9, 12 + _intK, 1, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strKmk, "ＭＳ Ｐ明朝", 9, 12 + _intK, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strGenka, "ＭＳ Ｐ明朝", 9, 12 + _intK, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strJikkou1, "ＭＳ Ｐ明朝", 9, 12 + _intK, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strGaichuDf, "ＭＳ Ｐ明朝", 9, 12 + _intK, 13, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strJikkou2, "ＭＳ Ｐ明朝", 9, 12 + _intK, 14, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strZogen, "ＭＳ Ｐ明朝", 9, 12 + _intK, 15, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strNippou, "ＭＳ Ｐ明朝", 9, 12 + _intK, 19, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making(strBikou, "ＭＳ Ｐ明朝", 9, 12 + _intK, 23, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                ' Grid rows past index 39 land below the 40 prebuilt rows, so each such row is
                ' formatted and bordered here like row 12 was.
                If _intK > 39 Then
                    exTitle = .Cells(12 + _intK, 2).address & ":" & .Cells(12 + _intK, 4).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 5).address & ":" & .Cells(12 + _intK, 8).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 9).address & ":" & .Cells(12 + _intK, 12).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 15).address & ":" & .Cells(12 + _intK, 18).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 19).address & ":" & .Cells(12 + _intK, 22).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 23).address & ":" & .Cells(12 + _intK, 26).address
                    Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                    exTitle = .Cells(12 + _intK, 1).address & ":" & .Cells(12 + _intK, 26).address

                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlDash, XlBorderWeight.xlThin)
                    Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlDash, XlBorderWeight.xlThin)
                    Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
                End If
            Next

            ' The extra increment leaves one blank row between the data and the totals. With 5
            ' grid rows, data fills rows 12 to 16, _intK becomes 6, and the totals go on row 18.
            ' An empty grid puts the totals on row 13.
            _intK = _intK + 1
            ' When the totals row falls past row 51, it has no prebuilt formatting and gets it
            ' here. No dashed bottom edge is drawn, because a medium bottom rule is added just
            ' after.
            If 12 + _intK > 51 Then
                exTitle = .Cells(12 + _intK, 2).address & ":" & .Cells(12 + _intK, 4).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 5).address & ":" & .Cells(12 + _intK, 8).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 9).address & ":" & .Cells(12 + _intK, 12).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 15).address & ":" & .Cells(12 + _intK, 18).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 19).address & ":" & .Cells(12 + _intK, 22).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 23).address & ":" & .Cells(12 + _intK, 26).address
                Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

                exTitle = .Cells(12 + _intK, 1).address & ":" & .Cells(12 + _intK, 26).address

                Call Draw_line(exTitle, XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                Call Draw_line(exTitle, XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
                Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlDash, XlBorderWeight.xlThin)

                Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            End If

            '集計（計）
            Call Font_making("集　計", "ＭＳ Ｐ明朝", 9, 12 + _intK, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            exTitle = .Cells(12 + _intK, 1).address & ":" & .Cells(12 + _intK, 26).address
            ' The medium bottom rule across A:Z closes the detail table at the totals row.
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Each formula sums from row 12 down to the row just above the totals, including the
            ' blank gap row. With 5 grid rows, the formula is =SUM(E12:E17), written into E18.
            Call Font_making("=SUM(E12:E" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("=SUM(I12:I" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("=SUM(M12:M" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 13, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("=SUM(N12:N" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 14, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("=SUM(O12:O" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 15, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("=SUM(S12:S" & CStr(11 + _intK) & ")", "ＭＳ Ｐ明朝", 9, 11 + _intK + 1, 19, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The subcontractor section starts at row 52 unless the totals row is on or past 52. In that
            ' case it starts two rows below the totals, e.g. totals on row 55 put it at row 57.
            Dim RowSp As Integer = 52
            If 12 + _intK > 51 Then
                RowSp = 12 + _intK + 2
            End If

            Dim gaicyuRow As Integer

            gaicyuRow = RowSp

            ' Column A of the six block rows (the header row plus five entry rows) holds the "外注先"
            ' label, set to vertical text with distributed alignment.
            exTitle = .Cells(gaicyuRow, 1).address & ":" & .Cells(gaicyuRow + 5, 1).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            .Range(exTitle).Select()
            With .Selection
                .HorizontalAlignment = Excel.Constants.xlGeneral
                .VerticalAlignment = Excel.Constants.xlDistributed
                .WrapText = False
                .Orientation = Excel.XlOrientation.xlVertical
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Excel.Constants.xlContext
            End With

            '外注先記入
            Call Font_making("外注先", "ＭＳ Ｐ明朝", 9, gaicyuRow, 1, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            exTitle = .Cells(gaicyuRow, 2).address & ":" & .Cells(gaicyuRow, 3).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(gaicyuRow, 4).address & ":" & .Cells(gaicyuRow, 6).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)


            exTitle = .Cells(gaicyuRow, 7).address & ":" & .Cells(gaicyuRow, 10).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(gaicyuRow, 11).address & ":" & .Cells(gaicyuRow, 13).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            exTitle = .Cells(gaicyuRow, 14).address & ":" & .Cells(gaicyuRow, 26).address
            Call FormatRange(exTitle, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' The header row's B:Z formatting is copied to each of the five rows below before any
            ' labels are written. The entry rows therefore get the same layout without the header
            ' texts.
            For row3 = 1 To 5
                exTitle = .Cells(gaicyuRow, 2).address & ":" & .Cells(gaicyuRow, 26).address
                .Range(exTitle).Select()
                .Selection.Copy()

                exTitle = "B" & gaicyuRow + row3

                .Range(exTitle).Select()
                .ActiveSheet.Paste()
            Next

            ' The header labels go only on the first block row. Their columns B, D, G, K and N
            ' line up with the ranges formatted above.
            Call Font_making("会社名・氏名", "ＭＳ Ｐ明朝", 9, gaicyuRow, 2, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("金額", "ＭＳ Ｐ明朝", 9, gaicyuRow, 4, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("注文書", "ＭＳ Ｐ明朝", 9, gaicyuRow, 7, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("記　　事", "ＭＳ Ｐ明朝", 9, gaicyuRow, 11, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("担当者　記事欄（分析・評価）", "ＭＳ Ｐ明朝", 9, gaicyuRow, 14, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The border around the whole block is medium, except for a dashed top edge. It also
            ' draws thin inside verticals and dashed inside horizontals between the entry rows.
            exTitle = .Cells(gaicyuRow, 1).address & ":" & .Cells(gaicyuRow + 5, 26).address
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeTop, XlLineStyle.xlDash, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlEdgeBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            Call Draw_line(exTitle, XlBordersIndex.xlInsideVertical, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Call Draw_line(exTitle, XlBordersIndex.xlInsideHorizontal, XlLineStyle.xlDash, XlBorderWeight.xlThin)

            For row3 = 1 To 5
                ' Slot k-1 of the collected subcontractor names goes to column B of entry row k.
                ' Slots that were never filled write nothing visible.
                Call Font_making(gaicyu(row3 - 1), "ＭＳ Ｐ明朝", 9, gaicyuRow + row3, 2, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                exTitle = .Cells(gaicyuRow + row3, 7).address & ":" & .Cells(gaicyuRow + row3, 10).address
                .Range(exTitle).Select()
                With .Selection
                    ' Unmerging G:J in each entry row lets the two option marks sit in separate
                    ' cells, H and I.
                    .MergeCells = False
                End With

                Call Font_making("有", "ＭＳ Ｐ明朝", 9, gaicyuRow + row3, 8, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Call Font_making("無", "ＭＳ Ｐ明朝", 9, gaicyuRow + row3, 9, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Next

            ' Selecting A1 at the end leaves the copy and paste selection off the sheet's content.
            .Cells(1, 1).Select()

        End With


    End Sub
End Class
