' Builds a printable work-item breakdown in the active Excel worksheet from the item table
' _dtKOUJIKOUMOKU, with row heights and column widths taken from _dtRC. Koumoku first lays out one
' 26-row page block: page setup, merged header cells, borders, header shading, column titles,
' company name and page label. It then copies rows 1–26 downward once for each extra page and
' relabels each copy. Only after that does it write the items, so the copies stay empty. Items
' fill rows 3–22 of each block, 20 per page, and a grand total follows the last item.
Imports PTSClass.clsPTS
Imports PTSClass.clsConvert
Imports Microsoft.Office.Interop


Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running page counter shown in each block's "No.(ID-EDA__n)" label; Koumoku sets it to 1 and
    ''' raises it once per copied block.
    ''' </summary>
    Private Page_No As Integer
    Private No_ID As Integer

    Private Sub Koumoku()
        Dim idata As String = ""
        Dim idata2 As String = ""
        Dim idata3 As String = ""
        Dim idata4 As String = ""
        Dim idata5 As String = ""


        Dim ir As Integer = 1
        Dim maxIR As Integer = _dtKOUJIKOUMOKU.Rows.Count
        ' Page count is 20 items per block, rounded up, plus one extra block when the last block
        ' holds 19 items, because the total is then pushed into the next block. Example: 39 items
        ' gives RSU 19 and ir = 1 + 1 + 1 = 3; 40 items gives 2; no items gives 0.
        Dim RSU As Integer = maxIR Mod 20
        ir = (maxIR - RSU) / 20
        If ir < 0 Then ir = 0
        If RSU > 0 Then ir = ir + 1
        If RSU = 19 Then ir = ir + 1

        Dim RH(100) As Integer
        Dim CW(100) As Integer


        ' Among the MODE 'KK' rows, rows with RC "R" supply row heights in table order and all
        ' others supply column widths. CAL text is converted to Integer implicitly, so it must be
        ' numeric, and each array holds at most 101 entries.
        Dim DRS() As DataRow = _dtRC.Select("MODE='KK'")
        Dim ii As Integer = 0
        Dim jj As Integer = 0

        Dim ic As Integer

        For ic = 0 To DRS.Length - 1
            If DRS(ic).Item("RC").ToString = "R" Then
                RH(ii) = DRS(ic).Item("CAL").ToString
                ii = ii + 1
            Else
                CW(jj) = DRS(ic).Item("CAL").ToString
                jj = jj + 1
            End If
        Next


        With _ExcelApp
            ' ｼｰﾄのｵﾌﾞｼﾞｪｸﾄの参照
            Dim w_sheet As Excel.Worksheet = _ExcelApp.ActiveSheet
            With w_sheet.PageSetup
                .Orientation = Excel.XlPageOrientation.xlLandscape
                .PaperSize = Excel.XlPaperSize.xlPaperA4

                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1


                .CenterHorizontally = True
            End With


            ' Heights are applied to rows 1, 2, ... until the first zero entry. A width at the
            ' same index is applied only when it is positive, so widths past the count of row
            ' heights are never used.
            For ic = 0 To 99
                If RH(ic) = 0 Then Exit For
                w_sheet.Rows(ic + 1).Rowheight = RH(ic)
                If CW(ic) > 0 Then
                    w_sheet.Columns(ic + 1).ColumnWidth = CW(ic)

                End If
            Next

            'ｾﾙの結合
            Dim w_RANGE As String
            ' The merged areas are the title B1:E1, the page label F1:G1 and the footer A24:G24,
            ' which later receives the company name.
            w_RANGE = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            FormatRange(w_RANGE, Excel.XlHAlign.xlHAlignCenter, Excel.XlVAlign.xlVAlignCenter)

            w_RANGE = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(w_RANGE, Excel.XlHAlign.xlHAlignRight, Excel.XlVAlign.xlVAlignCenter)

            w_RANGE = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(w_RANGE, Excel.XlHAlign.xlHAlignCenter, Excel.XlVAlign.xlVAlignCenter)

            ' Table grid for A2:G22: a medium outer frame, thin verticals between columns A–G and
            ' a thin line under each of rows 2–21.
            w_RANGE = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            Draw_line(w_RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)


            w_RANGE = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(w_RANGE, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            w_RANGE = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(w_RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            w_RANGE = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(w_RANGE, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            For ic = 1 To 6
                w_RANGE = .Cells(2, ic).address & ":" & .Cells(22, ic).address
                Draw_line(w_RANGE, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            For ic = 1 To 20
                w_RANGE = .Cells(ic + 1, 1).address & ":" & .Cells(ic + 1, 7).address
                Draw_line(w_RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            ' The header row is shaded before the block is copied, so every page carries the
            ' shading.
            .Range("A2:G2").Select()
            With .Selection.Interior       ' 領域の中に色を入れます。
                .ColorIndex = 34          ' .Interior.正の整数です - .ColorIndex プロパティを参照してください。
                .Pattern = Excel.Constants.xlSolid          ' 色のスタイル .xlPattern プロパティを参照してください。
            End With
            Page_No = 1
            No_ID = 0

            ' Titles go in row 2, columns B–G; column A is left for the parent numbers written
            ' later.
            Font_making("　　　　　　　　　　　　工　事　項　目　内　訳　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.XlHAlign.xlHAlignLeft)
            Font_making("工   事   項   目   名", "ＭＳ Ｐ明朝", 14, 2, 2, True, Excel.XlHAlign.xlHAlignCenter)
            Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, Excel.XlHAlign.xlHAlignCenter)
            Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, Excel.XlHAlign.xlHAlignCenter)
            Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, Excel.XlHAlign.xlHAlignCenter)
            Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, Excel.XlHAlign.xlHAlignCenter)
            Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, Excel.XlHAlign.xlHAlignCenter)

            Font_making((jisha.Name1), "ＭＳ Ｐ明朝", 11, 24, 1)
            Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, , Excel.XlHAlign.xlHAlignRight)
            ' Rows 1–26 are pasted at row 26*i+1 (27, 53, ...), so each page is an identical
            ' block. The page label of each copy is then overwritten with the raised Page_No at
            ' the copy's own row.
            If ir > 1 Then
                For i = 1 To ir - 1
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    idata = "A" & 26 * i + 1
                    .Range(idata).Select()                      'カットされたデータを指定場所に貼り付け
                    .ActiveSheet.Paste()
                    Page_No = Page_No + 1
                    Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11,
                                26 * i + 1, 6, , Excel.XlHAlign.xlHAlignRight)
                Next
            End If

            ' iw is the sheet row for the next item and starts at row 3 of block one. toka
            ' accumulates the amounts of non-BETU items.
            Dim iw As Integer = 3
            Dim toka As Decimal = 0.0
            Dim No As Integer = 0
            Dim Ano As Integer = 0

            For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
                idata = ""
                idata2 = ""
                idata3 = ""
                idata4 = ""
                idata5 = ""
                Dim idata6 As String = ""
                Dim idata7 As String = ""
                Dim idata8 As String = ""
                Dim idata9 As String = ""
                Dim idata10 As String = ""

                idata2 = _dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString
                idata = _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString
                idata3 = _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString
                idata5 = _dtKOUJIKOUMOKU.Rows(i).Item("KINGAKU").ToString
                idata6 = _dtKOUJIKOUMOKU.Rows(i).Item("MODE").ToString
                idata7 = _dtKOUJIKOUMOKU.Rows(i).Item("VIEWNO").ToString
                idata8 = _dtKOUJIKOUMOKU.Rows(i).Item("AUTONO").ToString
                idata9 = _dtKOUJIKOUMOKU.Rows(i).Item("PRE").ToString
                idata10 = _dtKOUJIKOUMOKU.Rows(i).Item("NEXT").ToString

                If idata6 = "BETU" Then
                    idata4 = "別紙扱い"
                End If

                ' BETU items get "（別紙）" after their name and are left out of the total.
                Dim tagi As String = ""
                If idata6 = "BETU" Then
                    tagi = "（別紙）"
                Else
                    toka = toka + idata5
                End If

                ' A row with an OYAID is a child: it is numbered by Ano and written indented in
                ' column B. A row without one starts a new parent: Ano restarts, No advances and
                ' goes in column A with an apostrophe so Excel keeps it as text. Example: parent,
                ' child, child, parent gives No 1, Ano 1 and 2, then No 2.
                If idata <> "" Then
                    Ano = Ano + 1
                    Font_making(" " & GetNo(Ano, 2) & "．" & idata3 & tagi, "ＭＳ Ｐ明朝", 14, iw, 2, , Excel.XlHAlign.xlHAlignLeft)

                Else
                    Ano = 0
                    No = No + 1
                    Font_making("'" & GetNo(No, 1) & "．", "ＭＳ Ｐゴシック", 14, iw, 1)
                    Font_making(idata3 & tagi, "ＭＳ Ｐ明朝", 14, iw, 2, , Excel.XlHAlign.xlHAlignLeft)
                End If

                ' Quantity "1", unit "式" and the formatted amount are written only for positive
                ' amounts. CInt fails on non-numeric KINGAKU text, as does the earlier addition
                ' into toka.
                If CInt(idata5) > 0 Then
                    Font_making("1", "ＭＳ Ｐゴシック", 14, iw, 3)
                    Font_making("式", "ＭＳ Ｐ明朝", 14, iw, 4)
                    Font_making(" " & PTS.CKanmaI(idata5), "ＭＳ Ｐゴシック", 14, iw, 6, , Excel.XlHAlign.xlHAlignRight)
                End If
                iw = iw + 1
                If i >= _dtKOUJIKOUMOKU.Rows.Count - 1 Then
                    ' If the last item sits on the last item row of a block (row 21, 47, ...), iw
                    ' is 22, 48, ..., and without this shift the total would land on the
                    ' company-name row (24, 50, ...). With the shift it lands on the next block's
                    ' first item row (29, 55, ...). Otherwise the total sits two rows below the
                    ' next free row: last item on row 10 puts the total on row 13.
                    If iw Mod 26 = 22 Then iw = iw + 5

                    Font_making("合    　 計", "ＭＳ Ｐ明朝", 14, iw + 2, 2, True, Excel.XlHAlign.xlHAlignCenter)
                    Font_making(" " & PTS.CKanmaI(toka), "ＭＳ Ｐゴシック", 14, iw + 2, 6, True, Excel.XlHAlign.xlHAlignRight)

                Else
                    ' For any item but the last, moving past row 22 of a block (iw mod 26 = 23)
                    ' skips the footer and the next block's header and lands on row 3 of the next
                    ' block. For example, 23 becomes 29 and 49 becomes 55.
                    If iw Mod 26 = 23 Then
                        iw = iw + 6
                    End If
                End If
            Next


            ' 描画終了など。
            .Cells(1, 1).Select()
        End With

    End Sub

End Class
