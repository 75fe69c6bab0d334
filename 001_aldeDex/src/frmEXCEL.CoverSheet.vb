' Lays out an estimate cover sheet on the active Excel worksheet in one pass. hyoushi reads row
' heights and column widths from the H1 rows of _dtRC and applies A4 landscape page setup. It then
' builds cell-address strings and hands them to FormatRange, Font_making and Draw_line, which
' align cells, place text and draw bottom borders. The text is read from the jisha and MITU fields
' at call time.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    '表紙----------------------------------------
    Private Sub hyoushi()
        ' Ss and Se count how many heights and widths have been collected so far.
        Dim i, Ss, Se As Integer
        Dim MitsumoriData As System.Data.DataRow()
        Dim height(100), width(100) As Integer

        ' Rows whose RC is "R" supply row heights in the order returned; any other RC value is
        ' taken as a column width. Each list is packed from index 0, and CAL is converted
        ' implicitly from its string form to Integer.
        MitsumoriData = _dtRC.Select("MODE='H1'")
        Ss = 0
        Se = 0
        For i = 0 To MitsumoriData.Length - 1
            If MitsumoriData(i)("RC").ToString = "R" Then
                height(Ss) = MitsumoriData(i)("CAL").ToString
                Ss = Ss + 1
            Else
                width(Se) = MitsumoriData(i)("CAL").ToString
                Se = Se + 1
            End If
        Next i

        With _ExcelApp
            Dim ws1 As Excel.Worksheet = CType(_ExcelApp.ActiveSheet, Excel.Worksheet)

            ' PageSetup margins are given in points, so the right, bottom, header and footer
            ' margins are set to almost nothing.
            With CType(ws1, Excel._Worksheet).PageSetup
                .Orientation = Excel.XlPageOrientation.xlLandscape  'ページの向き
                .PaperSize = Excel.XlPaperSize.xlPaperA4             '用紙サイズの指定
                .LeftMargin = 20           '左余白
                .RightMargin = 1         '右余白
                .TopMargin = 20           '上余白
                .BottomMargin = 1        '下余白
                .HeaderMargin = 1       'ヘッダー余白
                .FooterMargin = 1          'フッター余白
                .CenterHorizontally = True     'ページ中央(横)
            End With

            '行の高さセット-------------------
            For i = 0 To 99
                ' A zero height ends the loop, so widths are applied only at indices that also
                ' have a height. With 3 R rows and 5 width rows, only columns 1 to 3 get a width.
                ' Sheet rows and columns start at 1, hence i + 1.
                If height(i) = 0 Then Exit For
                CType(ws1, Excel._Worksheet).Rows(i + 1).Rowheight = height(i)
                If width(i) > 0 Then
                    CType(ws1, Excel._Worksheet).Columns(i + 1).ColumnWidth = width(i)
                End If
            Next i

            Dim FARR As String
            '範囲の書式-------------------
            FARR = .Cells(4, 1).address & ":" & .Cells(4, 2).address
            Call FormatRange(FARR, Excel.XlHAlign.xlHAlignDistributed, Excel.XlVAlign.xlVAlignCenter)
            FARR = .Cells(6, 3).address & ":" & .Cells(6, 5).address
            Call FormatRange(FARR, Excel.XlHAlign.xlHAlignDistributed, Excel.XlVAlign.xlVAlignBottom)
            FARR = .Cells(12, 1).address & ":" & .Cells(13, 1).address
            Call FormatRange(FARR, Excel.XlHAlign.xlHAlignDistributed, Excel.XlVAlign.xlVAlignCenter)
            FARR = .Cells(15, 1).address & ":" & .Cells(17, 5).address
            Call FormatRange(FARR, Excel.XlHAlign.xlHAlignLeft, Excel.XlVAlign.xlVAlignBottom)
            FARR = .Cells(21, 1).address & ":" & .Cells(21, 7).address
            Call FormatRange(FARR, Excel.XlHAlign.xlHAlignCenter, Excel.XlVAlign.xlVAlignBottom)

            '印刷する文字-------------------------------------------------
            Call Font_making("御見積書", "ＭＳ Ｐ明朝", 28, 2, 2, True, Excel.XlHAlign.xlHAlignDistributed, -4142)
            Call Font_making("殿", "ＭＳ Ｐ明朝", 18, 4, 3, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making("工事名", "ＭＳ Ｐ明朝", 12, 12, 1, True, Excel.XlHAlign.xlHAlignDistributed, -4142)
            Call Font_making(jisha.Sonota1, "ＭＳ Ｐ明朝", 18, 9, 7, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 22, 11, 7, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 13, 7, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(jisha.yuubin & "　" & jisha.address, "ＭＳ Ｐ明朝", 10, 15, 7, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(jisha.tel, "ＭＳ Ｐ明朝", 12, 17, 7, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(jisha.Sonota2, "ＭＳ Ｐ明朝", 11, 21, 1, False, Excel.XlHAlign.xlHAlignCenter, -4142)

            Call Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, Excel.XlHAlign.xlHAlignLeft, -4142)
            Call Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 12, 6, 3, True, Excel.XlHAlign.xlHAlignCenter, -4142)
            Call Font_making(MITU.TSAKI, "ＭＳ Ｐ明朝", 16, 4, 1, True, Excel.XlHAlign.xlHAlignDistributed, -4142)


            '枠線----------------------------------------------
            Dim LineArea As String
            LineArea = .Cells(4, 1).address & ":" & .Cells(4, 3).address
            ' xlBottom is cast from Excel's constant to the form's own XlBordersIndex type,
            ' because Draw_line takes that type.
            Call Draw_line(LineArea, CType(Excel.Constants.xlBottom, frmEXCEL.XlBordersIndex), frmEXCEL.XlLineStyle.xlContinuous, frmEXCEL.XlBorderWeight.xlMedium)

            LineArea = .Cells(12, 1).address
            Call Draw_line(LineArea, CType(Excel.Constants.xlBottom, frmEXCEL.XlBordersIndex), frmEXCEL.XlLineStyle.xlContinuous, frmEXCEL.XlBorderWeight.xlMedium)

            LineArea = .Cells(17, 1).address & ":" & .Cells(17, 5).address
            Call Draw_line(LineArea, CType(Excel.Constants.xlBottom, frmEXCEL.XlBordersIndex), frmEXCEL.XlLineStyle.xlContinuous, frmEXCEL.XlBorderWeight.xlMedium)

            LineArea = .Cells(19, 1).address & ":" & .Cells(19, 7).address
            ' Row 19 gets a thick line across seven columns, heavier than the medium lines above
            ' it.
            Call Draw_line(LineArea, CType(Excel.Constants.xlBottom, frmEXCEL.XlBordersIndex), frmEXCEL.XlLineStyle.xlContinuous, frmEXCEL.XlBorderWeight.xlThick)

            ' Selecting A1 leaves the sheet's selection at the top-left once drawing is done.
            .Cells(1, 1).Select()
        End With

    End Sub
End Class
