' Builds a multi-page work-item breakdown sheet on the active Excel worksheet from
' _dtKoujiKoumoku, using row heights and column widths taken from the 'KK' rows of _dtRC. Koumoku
' first draws a 26-row page template with borders, a shaded header row, a title, a footer and a
' page number, then copies it once for each extra page. It then walks the item rows and writes
' numbered parents, sub-numbered children and amounts at row P, skipping the gap between pages.
' FormatRange, Draw_line and Font_making do the cell work, and Page_No and No_ID are form fields
' that are reset here.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmPrtDialog
	Inherits System.Windows.Forms.Form
    Private Sub Koumoku()
        Dim strHanni As String = ""
        Dim i As Integer
        Dim keta As Integer
        Dim Max_RowNo As Integer
        Dim Total_Go As Integer = 1
        ' Each page holds 20 item rows, so the page count is the row count divided by 20 and
        ' rounded up: 45 rows gives keta 5, then Total_Go 2, then 3. BETU rows are counted here
        ' even though they are not printed.
        Max_RowNo = _dtKoujiKoumoku.Rows.Count
        keta = Max_RowNo Mod 20
        Total_Go = CInt((Max_RowNo - keta) / 20)
        If Total_Go < 0 Then
            Total_Go = 0
        End If
        If keta > 0 Then
            Total_Go = Total_Go + 1
        End If
        ' A remainder of 19 leaves P on the page's row 22 after the last item, and the total
        ' handler pushes the total onto a further page, so one more page is added for it. For
        ' example, 39 rows gives 1 + 1 + 1 = 3 pages.
        If keta = 19 Then
            Total_Go = Total_Go + 1
        End If
        ' H and W take the 'R' rows and the other rows of the KK layout in table order. Slots that
        ' are not filled stay 0, and a zero height ends the sizing loop below.
        Dim H(100) As Integer
        Dim W(100) As Integer
        Dim RCROW As DataRow() = _dtRC.Select("MODE='KK'")
        Dim j As Integer = 0
        Dim k As Integer = 0
        For i = 0 To RCROW.Length - 1
            If RCROW(i).Item("RC").ToString = "R" Then
                H(j) = CInt(RCROW(i).Item("CAL").ToString)
                j += 1
            Else
                W(k) = CInt(RCROW(i).Item("CAL").ToString)
                k += 1
            End If
        Next
        With _ExcelApp
            Dim wk1 As Microsoft.Office.Interop.Excel.Worksheet
            wk1 = _ExcelApp.ActiveSheet
            With wk1.PageSetup
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                .PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With
            ' Sizing stops at the first zero height, so any widths past the number of height
            ' entries are never applied. A zero width leaves that column unchanged.
            For i = 0 To 99
                If H(i) = 0 Then
                    Exit For
                End If
                wk1.Rows(i + 1).Rowheight = H(i)
                If W(i) > 0 Then
                    wk1.Columns(i + 1).ColumnWidth = W(i)
                End If
            Next
            ' Row 1 holds the title in columns B to E and the page number in F to G. Row 24 is the
            ' footer line.
            strHanni = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            FormatRange(strHanni, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.Constants.xlCenter)
            strHanni = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(strHanni, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.Constants.xlCenter)
            strHanni = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(strHanni, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.Constants.xlCenter)
            ' A medium frame is drawn: under row 1, down the left of column A, under row 22 and
            ' down the right of column G, which encloses rows 2 to 22.
            strHanni = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            strHanni = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            strHanni = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            strHanni = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            ' Thin vertical lines separate columns A to G for rows 2 to 22.
            For i = 1 To 6
                strHanni = .Cells(2, i).address & ":" & .Cells(22, i).address
                Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next
            ' Thin lines go under rows 2 to 21. The bottom of row 22 keeps the medium line drawn
            ' above.
            For i = 1 To 20
                strHanni = .Cells(i + 1, 1).address & ":" & .Cells(i + 1, 7).address
                Draw_line(strHanni, Microsoft.Office.Interop.Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next
            ' Only the header row A2:G2 is shaded, and it is included in the template that is
            ' copied to later pages.
            .Range("A2:G2").Select()
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            End With
            ' Numbering restarts on each call. Page 1's number is written into row 1, column F,
            ' with the same text format used for the copies.
            Page_No = 1
            No_ID = 0
            Font_making("　　　　　　　　　　　　工　事　項　目　内　訳　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Microsoft.Office.Interop.Excel.Constants.xlLeft, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("工   事   項   目   名", "ＭＳ Ｐ明朝", 14, 2, 2, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' The company name goes in the footer row, 24, which the item layout keeps clear.
            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Whole rows 1 to 26 are copied before any items are written, so only the empty
            ' template repeats. Each copy then gets its own page number.
            If Total_Go > 1 Then
                For i = 1 To Total_Go - 1
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    ' Page i starts at row 26*i+1. For example, the second page (i = 1) starts at
                    ' row 27 and its header is row 28.
                    strHanni = "A" & 26 * i + 1
                    .Range(strHanni).Select()
                    .ActiveSheet.Paste()
                    Page_No = Page_No + 1
                    Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 26 * i + 1, 6, False, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Next
            End If
            ' P is the sheet row for the next item. It starts at 3, just under the column headers
            ' in row 2.
            Dim P As Integer = 3
            Dim kg As Decimal = 0
            Dim cno As Integer = 0  '// 1.2.3......
            Dim bcno As Integer = 0  ' // (1)(2)(3)...
            Dim IID As String
            Dim OYAID As String
            Dim NAMAE As String
            Dim TANKA As String
            Dim KINGAKU As String
            Dim MODE As String
            Dim VIEWNO As String
            Dim AUTONO As String
            Dim PRE As String
            Dim NEXT1 As String
            Dim NAIYOU As String
            ' This is the index of the last row that is not BETU, after which the total is
            ' written. It stays -1 if every row is BETU, and then no total is written.
            Dim Last_Item As Integer = -1
            For j = 0 To _dtKoujiKoumoku.Rows.Count - 1
                If _dtKoujiKoumoku.Rows(j)("MODE").ToString <> "BETU" Then
                    Last_Item = j
                End If
            Next
            For i = 0 To _dtKoujiKoumoku.Rows.Count - 1
                OYAID = ""
                IID = ""
                NAMAE = ""
                MODE = ""
                KINGAKU = ""
                VIEWNO = ""
                AUTONO = ""
                PRE = ""
                NEXT1 = ""
                TANKA = ""
                IID = _dtKoujiKoumoku.Rows(i)("IID").ToString
                OYAID = _dtKoujiKoumoku.Rows(i)("OYAID").ToString
                NAMAE = _dtKoujiKoumoku.Rows(i)("NAMAE").ToString
                KINGAKU = _dtKoujiKoumoku.Rows(i)("KINGAKU").ToString
                MODE = _dtKoujiKoumoku.Rows(i)("MODE").ToString
                VIEWNO = _dtKoujiKoumoku.Rows(i)("VIEWNO").ToString
                AUTONO = _dtKoujiKoumoku.Rows(i)("AUTONO").ToString
                PRE = _dtKoujiKoumoku.Rows(i)("PRE").ToString
                NEXT1 = _dtKoujiKoumoku.Rows(i)("NEXT").ToString
                NAIYOU = ""
                ' BETU rows print nothing and do not advance P.
                If MODE = "BETU" Then
                Else
                    ' KINGAKU is a string that is converted to Decimal because Option Strict is
                    ' Off.
                    kg += KINGAKU
                    ' A row with a parent is a child. It is written with its own sub-number in
                    ' column B, and its count runs on until the next parent.
                    If OYAID <> "" Then
                        bcno = bcno + 1
                        '単位、数量を書かない
                        Font_making(" " & GetNo(bcno, 2) & "．" & NAMAE & NAIYOU, "ＭＳ Ｐ明朝", 12, P, 2, False, Microsoft.Office.Interop.Excel.Constants.xlLeft, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Else
                        '親の場合
                        bcno = 0
                        ' A parent row resets the child count and writes its own number in column
                        ' A. The leading apostrophe makes Excel keep the number as text.
                        cno = cno + 1
                        '数量不記入
                        Font_making("'" & GetNo(cno, 1) & "．", "ＭＳ Ｐゴシック", 12, P, 1, False, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(NAMAE & NAIYOU, "ＭＳ Ｐ明朝", 12, P, 2, False, Microsoft.Office.Interop.Excel.Constants.xlLeft, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If
                    ' Quantity "1", the unit and the amount are written only for positive amounts.
                    ' Zero amounts leave columns C, D and F blank.
                    If CDec(KINGAKU) > 0 Then
                        Font_making("1", "ＭＳ Ｐゴシック", 12, P, 3, False, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making("式", "ＭＳ Ｐ明朝", 12, P, 4, False, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(" " & PTS.CKanmaI(KINGAKU), "ＭＳ Ｐゴシック", 12, P, 6, False, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If
                    ' P moves on for every printed row, whether or not it has an amount.
                    P = P + 1
                    ' The grand total is written after the last row that is not BETU.
                    If i >= Last_Item Then
                        ' P Mod 26 = 22 (22, 48, ...) means the total would land on the page's
                        ' footer (row 24, 50, ...). Adding 5 places it on the first item row of
                        ' the next page (row 29, 55, ...).
                        If P Mod 26 = 22 Then
                            P = P + 5
                        End If
                        ' The total goes two rows below the next free row, so one blank row
                        ' separates it from the items.
                        Font_making("合    　 計", "ＭＳ Ｐ明朝", 12, P + 2, 2, True, Microsoft.Office.Interop.Excel.Constants.xlCenter, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(" " & PTS.CKanmaI(kg), "ＭＳ Ｐゴシック", 12, P + 2, 6, True, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Else
                        ' Items fill rows 3 to 22 of each page. After row 22, P is 23 (or 49, and
                        ' so on), and adding 6 moves it to row 3 of the next page, which is 29 (or
                        ' 55).
                        If P Mod 26 = 23 Then
                            P = P + 6
                        End If
                    End If
                End If
            Next
            ' Selecting A1 leaves the cursor at the top of the sheet after the copy and paste
            ' steps.
            .Cells(1, 1).Select()
        End With
    End Sub

End Class
