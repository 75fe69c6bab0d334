' Prints the item breakdown pages for this form. Each page first draws a fixed layout read from
' File_KOUMOKU, where each row gives a position, size, alignment, font size and style, plus text,
' a line or an image. It then lists rows of _dtKoujiKoumoku starting at rowCnt, numbering parent
' and child items, and prints a grand total once the rows run out. rowCnt, KN1, KN2 and TotalTanka
' are form fields that keep their values between pages, so each page resumes where the previous
' one stopped. The BeginPrint handler of PrintDocument3 sets rowCnt, KN1, KN2 and other counters
' back to their starting values.
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' In TEST mode samplePrt is called first, and the normal layout and detail drawing still
        ' follow.
        If _Run_mode = RunMode.TEST Then
            samplePrt(e)
            '枠線出力
        End If

        Dim X As Integer
        Dim Y As Integer
        Dim W As Integer
        Dim H As Integer
        Dim MOJI As String
        Dim PX As StringAlignment
        Dim PY As StringAlignment
        Dim FontSize As Integer
        Dim Type As FontStyle
        Dim MOJIALL As String
        Dim YY As Integer

        Dim j As Integer

        '印刷設定ファイル読込
        YY = 0

        Dim Put As String
        Dim Atai As String '印刷文字列


        Dim fileName As String = File_KOUMOKU
        If Not System.IO.File.Exists(fileName) Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "印刷用項目内訳情報ファイルが見つかりません。", "印刷エラー", "", "")
        Else
            Dim dt As New DataTable
            dt = LoadFile(fileName)
            ' An empty layout table stops the page before anything from the file or the item list
            ' is drawn.
            If dt.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "印刷用項目内訳情報ファイルががこわれています。", "印刷エラー", "", "")
                Exit Sub
            End If
            For j = 0 To dt.Rows.Count - 1
                ' Prefixing "0" turns an empty cell into "0", which converts to 0, while "12"
                ' becomes "012", which converts to 12.
                X = 0 & dt.Rows(j).Item("colX").ToString
                Y = 0 & dt.Rows(j).Item("colY").ToString
                MOJI = dt.Rows(j).Item("colMOJI").ToString

                ' For example, _KENMEIID 12 and _EDA 3 replace the placeholder with "( 12-3 )".
                MOJI = MOJI.Replace("[KENMEIID]", "( " & _KENMEIID & "-" & _EDA & " )")

                '座標指定取得
                Select Case dt.Rows(j).Item("colPX").ToString
                    Case "Near"
                        PX = StringAlignment.Near
                    Case "Far"
                        PX = StringAlignment.Far
                    Case "Center"
                        PX = StringAlignment.Center
                End Select
                ' PX and PY are declared outside the loop, so an unrecognised alignment keeps the
                ' previous row's value, which is Near on the first row.
                Select Case dt.Rows(j).Item("colPY").ToString
                    Case "Near"
                        PY = StringAlignment.Near
                    Case "Far"
                        PY = StringAlignment.Far
                    Case "Center"
                        PY = StringAlignment.Center
                End Select
                W = 0 & dt.Rows(j).Item("colW").ToString
                H = 0 & dt.Rows(j).Item("colH").ToString
                FontSize = 0 & dt.Rows(j).Item("colFontSize").ToString
                ' The style is reset on every row, so unrecognised style text prints as regular.
                Type = FontStyle.Regular
                If dt.Rows(j).Item("colType").ToString = "通常" Then
                    Type = FontStyle.Regular
                ElseIf dt.Rows(j).Item("colType").ToString = "斜体" Then
                    Type = FontStyle.Italic
                ElseIf dt.Rows(j).Item("colType").ToString = "太字" Then
                    Type = FontStyle.Bold
                ElseIf dt.Rows(j).Item("colType").ToString = "斜体＋太字" Then
                    Type = FontStyle.Bold Or FontStyle.Italic
                End If

                MOJIALL = MOJI
                Select Case MOJIALL
                    Case "LINE"
                        Using linePen As New Pen(Color.Black, 0.5)
                            ' For LINE rows, W and H are the end point of the line, not a width
                            ' and height.
                            e.Graphics.DrawLine(linePen, X, Y, W, H)
                        End Using
                    Case Else
                        ' The length check keeps Substring from failing on text shorter than three
                        ' characters, and the image path is the part after the first "/".
                        If MOJI.Length > 2 AndAlso MOJI.Substring(0, 3) = "IMG" Then
                            Using prtImage As Image = Image.FromFile(MOJI.Split("/"c).GetValue(1))
                                e.Graphics.DrawImage(prtImage, X, Y, W, H)
                            End Using
                        Else
                            PrintString(e, MOJI, PY, PX, X, Y, W, H, FontSize, Type, False, "ＭＳ Ｐ明朝")
                        End If
                End Select

            Next

            Dim _intLineCnt As Integer
            Dim Isend As Boolean = False
            YY = 0
            ' More pages are requested by default and are only turned off once the item rows run
            ' out inside the loop below.
            e.HasMorePages = True

            ' The loop bound is inclusive, so it runs up to _MaxRowCnt + 1 passes, and BETU rows
            ' use up passes without taking a printed line.
            For _intLineCnt = 0 To _MaxRowCnt
                If rowCnt > _dtKoujiKoumoku.Rows.Count - 1 Then
                    rowCnt = _intLineCnt
                    Isend = True
                    e.HasMorePages = False
                    Exit For
                End If

                Dim strMode As String = _dtKoujiKoumoku.Rows(rowCnt).Item("MODE").ToString
                Dim strKNAME As String = _dtKoujiKoumoku.Rows(rowCnt).Item("NAMAE").ToString
                Dim strOYAID As String = _dtKoujiKoumoku.Rows(rowCnt).Item("OYAID").ToString
                Dim strKingaku As String = _dtKoujiKoumoku.Rows(rowCnt).Item("KINGAKU").ToString
                ' Parent rows have an empty OYAID; each one advances KN1 and restarts child
                ' numbering, so the second child under a parent gets GetNo(2, "2") before its
                ' name.
                If strOYAID = "" Then
                    KN1 = KN1 + 1
                    KN2 = 0
                Else
                    KN2 = KN2 + 1
                    strKNAME = GetNo(KN2, "2") & "." & strKNAME
                End If

                ' Non-numeric amounts become "0" so that CDec below always gets a number.
                If IsNumeric(strKingaku) Then
                    strKingaku = PTS.CKanmaI(strKingaku)
                Else
                    strKingaku = "0"
                End If

                Atai = ""
                Put = ""
                ' BETU rows still advance the numbering above, but they are not drawn, not
                ' totalled and do not move YY.
                If strMode = "BETU" Then '別途項目の場合
                    rowCnt = rowCnt + 1
                Else

                    TotalTanka += CDec(strKingaku)
                    If strOYAID = "" Then '親項目の場合
                        ' The parent number sits in a 28-wide box at x 63, with the name at x 95,
                        ' while child names start further right at x 112.
                        PrintString(e, GetNo(KN1, "1"), StringAlignment.Near, StringAlignment.Far, 63, 105 + YY, 28, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, Atai & strKNAME & Put, StringAlignment.Near, StringAlignment.Near, 95, 105 + YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    Else '子項目
                        PrintString(e, Atai & strKNAME & Put, StringAlignment.Near, StringAlignment.Near, 112, 105 + YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    End If

                    ' Quantity, unit and amount are printed only for positive amounts, yet zero
                    ' rows still take a line.
                    If CDec(strKingaku) > 0 Then '明細金額
                        PrintString(e, "1.0", StringAlignment.Near, StringAlignment.Center, 560, 105 + YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "式", StringAlignment.Near, StringAlignment.Center, 650, 105 + YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, strKingaku & Put, StringAlignment.Near, StringAlignment.Far, 840, 105 + YY, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    End If

                    ' Each printed row moves down 25, so the third printed row on a page lands at
                    ' y 105 + 50 = 155.
                    YY = YY + 25
                    rowCnt = rowCnt + 1
                End If
            Next
            ' The total is drawn at fixed y 705 only on the page where the item rows ran out.
            If Isend Then                '総合計
                YY = 705
                PrintString(e, "合　　　　　計", StringAlignment.Center, StringAlignment.Center, 90, YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, "1.0", StringAlignment.Center, StringAlignment.Center, 560, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, "式", StringAlignment.Center, StringAlignment.Center, 650, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, PTS.CKanmaI(TotalTanka), StringAlignment.Center, StringAlignment.Far, 840, YY, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            End If
        End If
    End Sub

    Private Sub PrintDocument3_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.BeginPrint
        ' These counters are shared with the page handler, so a new run starts from the first item
        ' with numbering restarted.
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True

        _KID = 0
        _TotalTanka = 0
        _HTotalTanka = 0
        _KGID = ""
        _KGID_Back = ""
        _IsShukei = False
        _IsKEnd = True
        _IsHEnd = True
        _intK = 0
        _intH = 0
        KN1 = 0
        KN2 = 0
        _prtMode = PrtMode.START
    End Sub
End Class
