' Builds a multi-page, landscape Excel detail sheet of priced lines (name and spec, quantity,
' unit, unit price, amount, remarks) on the active worksheet of _ExcelApp. meisai first sizes rows
' and columns from _dtRC and draws a 26-row page template with borders, a shaded heading row, a
' page number and a footer. It then copies that template once per extra page it needs, before any
' data is written, so the copies stay blank. Last, it writes each work item, its detail lines, a
' subtotal and a grand total, moving to the next copy every 20 lines through NowPage and StartRow.
' FormatRange merges and aligns the header ranges.
Imports System.Reflection
Imports Microsoft.Office.Interop
Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rounding setting passed as the third argument when the unit price column (VIEWTANKA) is
    ''' formatted.
    ''' </summary>
    Private _KETA As PTSClass2005.PTSClass.MARUME

    ''' <summary>
    ''' Row offset added to a page's first row when the detail writing moves to the next page.
    ''' </summary>
    Private StartRow As Integer
    ''' <summary>
    ''' 1-based number of the page the detail loop is writing to. It is multiplied by 26 to find
    ''' where the next page starts.
    ''' </summary>
    Private NowPage As Integer

    ''' <summary>
    ''' Works in this order: page count, template layout, template copies, then data. Writing data
    ''' before copying would repeat page 1's lines on every copy.
    ''' </summary>
    Private Sub meisai()

        Dim rngline As String
        Dim Rowheights() As Integer
        Dim Columnwidths() As Integer

        Dim i As Integer

        Dim intPage As String = ""
        Dim intGosu As Integer = 1
        Dim intAmari As Integer
        Dim intGyoSua As Integer

        ' Estimates lines as one per detail plus two per work item, for the heading and the
        ' subtotal. Whole blocks of 20 give the page count, e.g. 45 lines gives 2 with remainder
        ' 5.
        intGyoSua = _dtSHOSAI.Rows.Count + dtKOUJIKOUMOKU.Rows.Count * 2
        intAmari = intGyoSua Mod 20
        intGosu = CInt((intGyoSua - intAmari) / 20)

        Dim dtSHOSAI2 As DataTable
        Dim dt As DataTable

        Dim dr() As DataRow        'データローを代入する配列
        Dim drSHOSAI() As DataRow

        If intGosu < 0 Then intGosu = 0
        ' A partial last page adds one page, so 45 lines becomes 3 pages.
        If intAmari > 0 Then
            intGosu = intGosu + 1
        End If
        ' A remainder of 19 adds a second extra page, e.g. 39 lines gives 1, then 2, then 3 pages.
        If intAmari = 19 Then
            intGosu = intGosu + 1
        End If

        ' Holds up to 101 sizes. A zero entry marks the end of the row heights.
        Rowheights = New Integer(100) {}
        Columnwidths = New Integer(100) {}

        ' Rows whose RC is "R" fill the row heights in order, and every other row fills the column
        ' widths. CAL is converted implicitly from its string form to Integer.
        dr = _dtRC.Select("MODE='MS'")
        Dim IntR As Integer = 0
        Dim IntC As Integer = 0
        For i = 0 To dr.Length - 1
            If dr(i)("RC").ToString = "R" Then
                Rowheights(IntR) = dr(i)("CAL").ToString
                IntR = IntR + 1
            Else
                Columnwidths(IntC) = dr(i)("CAL").ToString
                IntC = IntC + 1
            End If
        Next

        With _ExcelApp

            Dim sheet As Excel.Worksheet
            sheet = CType(.ActiveSheet, Excel.Worksheet)
            Dim page As Excel.PageSetup

            page = sheet.PageSetup
            page.Orientation = 2
            page.PaperSize = 9
            page.LeftMargin = 20
            page.RightMargin = 1
            page.TopMargin = 20
            page.BottomMargin = 1
            page.HeaderMargin = 1
            page.FooterMargin = 1
            page.CenterHorizontally = True

            page = Nothing


            ' Applies sizes pairwise by index. It stops at the first zero row height or after
            ' index 99, so no width is set past the last row height.
            i = 0
            While True

                If Rowheights(i) = 0 Then

                    Exit While
                End If

                sheet.Rows(i + 1, Missing.Value).Rowheight = Rowheights(i)

                ' A width of zero is skipped, which leaves that column at its current width.
                If Columnwidths(i) > 0 Then
                    sheet.Columns(i + 1, Missing.Value).ColumnWidth = Columnwidths(i)
                End If

                i = i + 1
                If i > 99 Then Exit While

            End While

            ' Row 1 B:E becomes one centred title cell. F:G is merged right-aligned for the page
            ' number, and row 24 A:G holds the footer name.
            rngline = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            FormatRange(rngline, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            rngline = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(rngline, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            rngline = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(rngline, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            ' Medium lines frame the grid: under row 1, left of column A, under row 22 and right
            ' of column G, for rows 2 to 22.
            rngline = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            Draw_line(rngline, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            rngline = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(rngline, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            rngline = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(rngline, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            rngline = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(rngline, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)


            ' Thin vertical lines on the right of columns 1 to 6 separate the seven columns.
            For i = 1 To 6 Step 1
                rngline = .Cells(2, i).address & ":" & .Cells(22, i).address
                Draw_line(rngline, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next i

            ' Thin horizontal lines under rows 2 to 21 give row 2 as the heading and rows 3 to 22
            ' as 20 data rows.
            For i = 1 To 20 Step 1
                rngline = .Cells(i + 1, 1).address & ":" & .Cells(i + 1, 7).address
                Draw_line(rngline, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next i

            ' Shades the column-heading row. The colour index refers to Excel's palette.
            .Range("A2:G2").Select()
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With

            ' Page 1 shows its number in cell (1,6). Its ID text comes from _KENMEIID and
            ' _KENMEIEDA, while the copies below take it from txtID and txtEDA.
            Page_No = 1
            Font_making("品　　　名　　･　　規　　　格", "ＭＳ Ｐ明朝", 14, 2, 2, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("No.(" & _KENMEIID & "-" & _KENMEIEDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Each copy of rows 1 to 26 is pasted at row 26*i+1, e.g. pages 2 and 3 start at rows
            ' 27 and 53. Each copy's page number is then overwritten in column 6.
            If intGosu > 1 Then
                For i = 1 To intGosu - 1
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    rngline = "A" & 26 * i + 1
                    .Range(rngline).Select()
                    .ActiveSheet.Paste()
                    Page_No = Page_No + 1
                    Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 26 * i + 1, 6, False, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                Next
            End If

            ' If no radio button on frmPrtDialog is checked, dt stays an empty table and no detail
            ' lines are written.
            dt = New DataTable
            dtSHOSAI2 = New DataTable
            If My.Forms.frmPrtDialog.rbBETSU.Checked = True Then       '別紙扱いの条件
                dt = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.BETU, dtSHOSAI2)
            ElseIf My.Forms.frmPrtDialog.rbLastKadd.Checked = True Then  '各工事ごと
                dt = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.LAST, dtSHOSAI2)
            ElseIf My.Forms.frmPrtDialog.rbMEISAI.Checked = True Then  '総括
                dt = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.MEISAI, dtSHOSAI2)
            ElseIf My.Forms.frmPrtDialog.rbNo.Checked = True Then  'No
                dt = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.NO, dtSHOSAI2)
            End If

            Dim intIndex As Integer
            intIndex = 2
            Dim IntG As Integer = 1
            Dim SOUKmk As Decimal = 0
            Dim G1 As Integer = 0
            Dim G2 As Integer = 0

            Dim T1 As String
            Dim T2 As String
            Dim T3 As String
            Dim T4 As String
            Dim T5 As String
            Dim T6 As String
            Dim T7 As String
            Dim T8 As String
            Dim T9 As String
            Dim T10 As String
            Dim TK1 As String

            ' IntG counts lines on the current page and starts at 1 for the heading row. Page 1
            ' therefore fills rows 3 to 21.
            NowPage = 1

            ' Each work item takes one line, then its detail lines, then an optional subtotal
            ' line. Every line passes the same page-overflow check.
            For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
                T1 = ""
                T2 = ""
                T3 = ""
                T5 = ""
                T4 = ""
                T6 = ""
                T7 = ""
                T8 = ""
                T9 = ""
                T10 = ""
                T2 = _dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString
                T1 = _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString

                T3 = _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString
                T4 = _dtKOUJIKOUMOKU.Rows(i).Item("KINGAKU").ToString
                T5 = _dtKOUJIKOUMOKU.Rows(i).Item("MODE").ToString
                T6 = _dtKOUJIKOUMOKU.Rows(i)("VIEWNO").ToString
                T7 = _dtKOUJIKOUMOKU.Rows(i)("AUTONO").ToString
                T8 = _dtKOUJIKOUMOKU.Rows(i)("PRE").ToString
                T9 = _dtKOUJIKOUMOKU.Rows(i).Item("NEXT").ToString
                If Not T1 = "" Then
                    intIndex = intIndex + 1
                    IntG = IntG + 1
                Else
                    intIndex = intIndex + 1
                    IntG = IntG + 1

                End If

                ' On the 21st line, writing moves to row 26*NowPage + StartRow of the next copy.
                ' For example, with StartRow 3, page 2 resumes at row 29.
                If IntG >= 21 Then
                    IntG = 1
                    intIndex = 26 * NowPage + StartRow
                    NowPage = NowPage + 1
                End If
                If T5 = "BETU" Then
                    T10 = "別紙扱い"
                End If
                TK1 = ""

                ' Items with an OYAID are numbered by G1 inside column 2. Items without one reset
                ' G1 and take the next G2 number in column 1.
                If Not T1 = "" Then
                    G1 = G1 + 1
                    Font_making(" " & GetNo(G1, 2) & "．" & T3 & TK1, "ＭＳ Ｐ明朝", 14, intIndex, 2, False, MICrosoft.Office.Interop.Excel.Constants.xlLeft, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Else
                    G1 = 0
                    G2 = G2 + 1
                    ' The leading apostrophe makes Excel store the number as text.
                    Font_making("'" & GetNo(G2, 1) & "．", "ＭＳ Ｐゴシック", 14, intIndex, 1, False, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Font_making(T3 & TK1, "ＭＳ Ｐ明朝", 14, intIndex, 2, False, MICrosoft.Office.Interop.Excel.Constants.xlLeft, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                End If

                ' Picks this item's details by KID = IID, with single quotes doubled so the filter
                ' literal stays valid. Rows with a non-empty DELMARK are left out.
                drSHOSAI = dt.Select("KID='" & T2.Replace("'", "''") & "' AND (DELMARK IS NULL OR DELMARK='')")
                Dim DecTOTAL As Decimal = 0
                Dim A1 As String
                Dim A2 As String
                Dim A3 As String
                Dim A4 As String
                Dim A5 As String
                Dim A6 As Decimal
                Dim A7 As Decimal

                ' Each detail line advances the row and line counters before writing, so it can
                ' also start a new page.
                For j As Integer = 0 To drSHOSAI.Length - 1
                    intIndex = intIndex + 1
                    IntG = IntG + 1
                    If IntG >= 21 Then
                        IntG = 1
                        intIndex = 26 * NowPage + StartRow
                        NowPage = NowPage + 1
                    End If

                    A1 = ""
                    A2 = ""
                    A3 = ""
                    A4 = ""
                    A5 = ""
                    ' A6 and A7 default to 1. They are replaced by SURYOR and URINER, rounded to
                    ' four places, only when those values are numeric, and then passed when
                    ' formatting quantity and unit price.
                    A6 = 1
                    A7 = 1

                    ' "<>" inside names and specs becomes a line break within the cell.
                    A1 = drSHOSAI(j)("NAMAE").ToString.Replace("<>", vbNewLine)
                    A2 = drSHOSAI(j)("KIKAKU").ToString.Replace("<>", vbNewLine)
                    A3 = drSHOSAI(j)("TANI").ToString
                    If IsNumeric(drSHOSAI(j)("SURYOR").ToString) Then
                        A6 = PTS.CKanmaDEC(drSHOSAI(j)("SURYOR").ToString, "", PTSClass2005.PTSClass.MARUMEKETA.KETA4, PTSClass2005.PTSClass.MARUME.ROUND)
                    End If

                    If IsNumeric(drSHOSAI(j)("URINER").ToString) Then
                        A7 = PTS.CKanmaDEC(drSHOSAI(j)("URINER").ToString, "", PTSClass2005.PTSClass.MARUMEKETA.KETA4, PTSClass2005.PTSClass.MARUME.ROUND)
                    End If

                    A4 = PTS.CKanmaDEC(drSHOSAI(j)("SURYO").ToString, A6, PTSClass2005.PTSClass.MARUMEKETA.ROUNDDOWN3, PTSClass2005.PTSClass.MARUME.ROUND)
                    A5 = PTS.CKanmaDEC(drSHOSAI(j)("VIEWTANKA").ToString, A7, _KETA, PTSClass2005.PTSClass.MARUME.ROUND)

                    Font_making(A1 & A2, "ＭＳ Ｐ明朝", 14, intIndex, 2, False, MICrosoft.Office.Interop.Excel.Constants.xlLeft, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Font_making(A4, "ＭＳ Ｐゴシック", 14, intIndex, 3, False, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Font_making(A3, "ＭＳ Ｐ明朝", 14, intIndex, 4, False, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Font_making(A5, "ＭＳ Ｐゴシック", 14, intIndex, 5, False, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    ' An amount is shown only when both the formatted quantity and unit price are
                    ' numeric; otherwise the cell shows dashes and adds nothing to the subtotal.
                    If IsNumeric(A4) And IsNumeric(A5) Then
                        Font_making(PTS.CKanmaDEC(A4, A5, PTSClass2005.PTSClass.MARUMEKETA.KETA1, PTSClass2005.PTSClass.MARUME.ROUND), "ＭＳ Ｐゴシック", 14, intIndex, 6, False, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        ' Both the running total and each amount go through CInt, so the subtotal
                        ' builds up in whole units.
                        DecTOTAL = CInt(DecTOTAL) + CInt(PTS.CKanmaDEC(A4, A5, PTSClass2005.PTSClass.MARUMEKETA.KETA1, PTSClass2005.PTSClass.MARUME.ROUND))
                    Else
                        Font_making("-----", "ＭＳ Ｐゴシック", 14, intIndex, 6, False, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If

                Next
                ' No subtotal line is written for an item without OYAID whose total is zero. Any
                ' other item gets one, and its total is added to the grand total.
                If T1 = "" And DecTOTAL = 0 Then
                Else
                    IntG = IntG + 1
                    intIndex = intIndex + 1
                    If IntG >= 21 Then
                        IntG = 1
                        intIndex = 26 * NowPage + StartRow
                        NowPage = NowPage + 1
                    End If
                    Font_making(T3 & TK1 & "　 合 計", "ＭＳ Ｐ明朝", 14, intIndex, 2, False, MICrosoft.Office.Interop.Excel.Constants.xlLeft, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Font_making(" " & PTS.CKanmaI(DecTOTAL), "ＭＳ Ｐゴシック", 14, intIndex, 6, True, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    SOUKmk = SOUKmk + CInt(DecTOTAL)
                End If


            Next

            ' The grand total goes two lines below the last line written, and it may move to the
            ' next page.
            intIndex = intIndex + 2
            IntG = IntG + 2
            If IntG >= 21 Then
                IntG = 1
                intIndex = 26 * NowPage + StartRow
                NowPage = NowPage + 1
            End If

            ' Selecting A1 at the end leaves the sheet showing from its top-left corner.
            Font_making("総　　　　合    　 計", "ＭＳ Ｐ明朝", 14, intIndex, 2, True, MICrosoft.Office.Interop.Excel.Constants.xlCenter, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(" " & PTS.CKanmaI(SOUKmk), "ＭＳ Ｐゴシック", 14, intIndex, 6, True, MICrosoft.Office.Interop.Excel.Constants.xlRight, MICrosoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            .Cells(1, 1).Select()

        End With

    End Sub

    ''' <summary>
    ''' Selects strRange on the active sheet, applies the given horizontal and vertical alignment,
    ''' turns off wrapping, shrinking, indent and rotation, and merges the range into one cell. It
    ''' changes the application's current selection.
    ''' </summary>
    Public Sub FormatRange(ByVal strRange As String, ByVal intHorizon As Integer, ByVal intVertical As Integer)

        With _ExcelApp

            .Range(strRange).Select()

            With .Selection
                .HorizontalAlignment = intHorizon
                .VerticalAlignment = intVertical
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .ShrinkToFit = False
                ' Merging a range that holds several values can make Excel ask whether to keep
                ' only the top-left value.
                .MergeCells = True

            End With


        End With
    End Sub
End Class
