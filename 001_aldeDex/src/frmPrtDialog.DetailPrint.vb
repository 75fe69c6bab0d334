' Draws the detail pages of a printout. On each page it first places fixed text, lines and images
' read row by row from a layout file, then fills the body with one row per 25-unit slot. The body
' runs a state machine kept in form fields: _prtMode (START, HEADER, DATA, FOOTER), the item index
' _KID and the row cursors _intK and _intH. When a page fills up it ends with HasMorePages set,
' and the next PrintPage call resumes where the last one stopped. Each item of _dtKoujiKoumoku
' gets a heading, its detail rows selected by KID, and a total line, and printing ends after the
' last item's footer.
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per page by PrintDocument3. Everything that must carry over between pages lives
    ''' in form fields, not locals, and the page count is decided only by setting e.HasMorePages.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        ' In test mode samplePrt(e) is called first, and the normal page is still drawn
        ' afterwards.
        If _Run_mode = RunMode.TEST Then
            samplePrt(e)
        End If
        Dim X, Y, TmpI As Integer
        X = 0
        Y = 0
        Dim tmpSTR, tmpD As String
        tmpSTR = ""
        ' The radio button picks the layout file and, when checked, the two-column body. When it
        ' is not checked, _ShukeiView keeps its earlier value, and that value alone chooses the
        ' body layout further down.
        If rbBETSU.Checked = True Then
            tmpSTR = File_M_K
            _ShukeiView = SHUKEIVIEW.ShukeiView
        Else
            tmpSTR = File_M_T
        End If
        ' Leaving here keeps HasMorePages at its default of False, so a missing layout file ends
        ' the print job on this page.
        If Not System.IO.File.Exists(tmpSTR) Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.InfoMsg, "印刷用詳細情報ファイルが見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If
        Dim dtp As New DataTable
        dtp = LoadFile(tmpSTR)
        ' An empty table is treated as a damaged file, and the job stops the same way.
        If dtp.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.InfoMsg, "印刷用詳細情報ファイルががこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If
        ' Each layout row is one drawing command: its position, size, alignment, font and text all
        ' come from that row's columns.
        For ep As Integer = 0 To dtp.Rows.Count - 1
            ' Prefixing "0" lets an empty cell convert to 0 under implicit string-to-Integer
            ' conversion: "" becomes "0" (0), and "120" becomes "0120" (120).
            X = 0 & dtp.Rows(ep).Item("colX").ToString
            Y = 0 & dtp.Rows(ep).Item("colY").ToString
            tmpD = dtp.Rows(ep).Item("colMOJI").ToString
            ' The [KENMEIID] placeholder becomes the id and branch number. For example, _KENMEIID
            ' 123 and _EDA 2 give "( 123-2 )".
            tmpD = tmpD.Replace("[KENMEIID]", "( " & _KENMEIID & "-" & _EDA & " )")
            ' DrS and DrSY have no initializer inside the loop. In VB, a value that matches none
            ' of the cases therefore keeps the alignment from the previous row, which is Near on
            ' the first row.
            Dim DrS As StringAlignment
            Select Case dtp.Rows(ep).Item("colPX").ToString
                Case "Near"
                    DrS = StringAlignment.Near
                Case "Far"
                    DrS = StringAlignment.Far
                Case "Center"
                    DrS = StringAlignment.Center
            End Select
            Dim DrSY As StringAlignment
            Select Case dtp.Rows(ep).Item("colPY").ToString
                Case "Near"
                    DrSY = StringAlignment.Near
                Case "Far"
                    DrSY = StringAlignment.Far
                Case "Center"
                    DrSY = StringAlignment.Center
            End Select
            ' colW and colH are a box size for text and images, but for LINE rows they are the end
            ' point of the line.
            TmpI = 0 & dtp.Rows(ep).Item("colW").ToString
            Dim H As Integer = 0 & dtp.Rows(ep).Item("colH").ToString
            Dim Sz As Integer = 0 & dtp.Rows(ep).Item("colFontSize").ToString
            Dim DrFStyle As FontStyle = FontStyle.Regular
            ' The four style labels map to Regular, Italic, Bold, and Bold plus Italic. Any other
            ' label stays Regular, because DrFStyle is reset on each row.
            Select Case dtp.Rows(ep).Item("colType").ToString
                Case "通常"
                    DrFStyle = FontStyle.Regular
                Case "斜体"
                    DrFStyle = FontStyle.Italic
                Case "太字"
                    DrFStyle = FontStyle.Bold
                Case "斜体＋太字"
                    DrFStyle = FontStyle.Bold Or FontStyle.Italic
            End Select
            Select Case tmpD
                Case "LINE"
                    ' A text of exactly LINE draws a thin black line from (X, Y) to (colW, colH).
                    Using pn As New Pen(Color.Black, 0.5)
                        e.Graphics.DrawLine(pn, X, Y, TmpI, H)
                    End Using
                Case Else
                    ' The length check guards Substring(0, 3), which throws on texts shorter than
                    ' three characters.
                    If tmpD.Length > 2 Then
                        If tmpD.Substring(0, 3) = "IMG" Then
                            ' For IMG texts the file path is the part between the first and second
                            ' slash. For example, "IMG/logo.png" loads logo.png and scales it into
                            ' the X, Y, W, H box. The image is disposed right after drawing.
                            Using img As Image = Image.FromFile(tmpD.Split("/").GetValue(1))
                                e.Graphics.DrawImage(img, X, Y, TmpI, H)
                            End Using
                        Else
                            ' The colPY alignment is passed ahead of the colPX one, the same order
                            ' as every other PrintString call here.
                            PrintString(e, tmpD, DrSY, DrS, X, Y, TmpI, H, Sz, DrFStyle, False, "ＭＳ Ｐ明朝")
                        End If
                    Else
                        PrintString(e, tmpD, DrSY, DrS, X, Y, TmpI, H, Sz, DrFStyle, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next
        Dim K1NO As String = ""
        Dim K2NO As String = ""
        Dim KL, YY, boolDATA As Integer
        YY = 0
        ' Set before the body so that running out of row slots continues on a new page. Only the
        ' last item's footer turns it off.
        e.HasMorePages = True
        If _ShukeiView = SHUKEIVIEW.ShukeiView Then
            KL = 105
            ' Each page has _MaxRowCnt + 1 slots, and slot s sits at YY = s * 25 + 105 (e.g. s = 0
            ' at 105, s = 4 at 205). Changing s inside the loop moves the next state onto the same
            ' slot or a later one.
            For s As Integer = 0 To _MaxRowCnt
                Dim strH, strK, intSURYO, intTANI, intTANKA, intVTanka, intHSURYO As String
                Dim strHS, SuRow As String
                strK = "" : SuRow = "" : intTANI = "" : intSURYO = "" : intVTanka = ""
                strH = "" : strHS = "" : intHSURYO = "" : intTANKA = ""
                YY = (s * 25) + KL
                Select Case _prtMode
                    Case PrtMode.START
                        ' START only switches to HEADER. s -= 1 gives the slot back, so the header
                        ' lands on the first row.
                        s -= 1
                        _prtMode = PrtMode.HEADER
                    Case PrtMode.HEADER
                        K1NO = "" : K2NO = ""
                        ' A non-empty OYAID marks a child item (level 2); otherwise the item is
                        ' top-level (level 1).
                        If _dtKoujiKoumoku.Rows(_KID).Item("OYAID").ToString <> "" Then
                            K2NO = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        Else
                            K1NO = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        End If
                        If K1NO <> "" Then
                            ' A new level-1 item restarts the level-2 counter, so each parent's
                            ' children are numbered from 1 again. KN1 and KN2 are fields, so
                            ' numbering runs on across pages.
                            KN1 += 1 : _KoumokuName = K1NO : KN2 = 0
                        End If
                        If K2NO <> "" Then
                            KN2 += 1 : _KoumokuName = K2NO : K2NO = GetNo(KN2, "2") & "." & K2NO
                        End If
                        If K1NO <> "" Then
                            ' Level-1 numbers are printed twice, at x 65 over the left column and
                            ' at x 705 over the right column.
                            PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 65, YY, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 705, YY, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, K1NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Else
                            PrintString(e, K2NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        End If

                        _KGID = _dtKoujiKoumoku.Rows(_KID).Item("IID").ToString
                        ' Left rows are this item's _ViewDT rows sorted by VIEWNO, and right rows
                        ' are its _HViewDT rows. Both are fixed here and read through _intK and
                        ' _intH in DATA, including on later pages.
                        _ViewDR = _ViewDT.Select("KID='" & _KGID & "'", "VIEWNO")
                        PrintString(e, "別集計明細", StringAlignment.Near, StringAlignment.Near, 735, YY, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        _HViewDR = _HViewDT.Select("KID='" & _KGID & "'")

                        _KGID_Back = _KGID
                        _IsKEnd = False
                        _IsHEnd = False
                        _prtMode = PrtMode.DATA
                    ' Each DATA slot prints the next left row and the next right row side by side.
                    ' The two lists advance separately, and the shorter one just leaves its half
                    ' blank.
                    Case PrtMode.DATA
                        If _intK <= _ViewDR.Length - 1 Then
                            strK = _ViewDR(_intK).Item("NAMAE").ToString
                            SuRow = _ViewDR(_intK).Item("KIKAKU").ToString
                            intTANI = _ViewDR(_intK).Item("TANI").ToString
                            intSURYO = PTS.CKanmaDEC(_ViewDR(_intK).Item("SURYO").ToString, _ViewDR(_intK).Item("SURYOR").ToString, _SURYOKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU)
                            intVTanka = PTS.CKanmaDEC(_ViewDR(_intK).Item("VIEWTANKA").ToString, _ViewDR(_intK).Item("URINER").ToString, _TANKAKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU)

                            PrintString(e, strK, StringAlignment.Near, StringAlignment.Near, 95, YY, 258, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, SuRow, StringAlignment.Near, StringAlignment.Near, 235, YY, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(intSURYO), StringAlignment.Center, StringAlignment.Far, 345, YY, 53, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, intTANI, StringAlignment.Center, StringAlignment.Center, 400, YY, 50, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(intVTanka), StringAlignment.Center, StringAlignment.Far, 455, YY, 63, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            ' The amount is quantity times displayed unit price, both passed
                            ' through the PTS helpers. The product is worked out twice: once to
                            ' print, and once, converted with CInt, for _TotalTanka. A non-numeric
                            ' quantity or price prints dashes and adds nothing.
                            If IsNumeric(intSURYO) And IsNumeric(intVTanka) Then
                                PrintString(e, PTS.CKanmaI(CStr(CDec(PTS.CKanmaS(intSURYO)) * CDec(PTS.CKanmaI(intVTanka)))), StringAlignment.Center, StringAlignment.Far, 525, YY, 93, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                _TotalTanka += CInt(PTS.CKanmaI(CStr(CDec(PTS.CKanmaS(intSURYO)) * CDec(PTS.CKanmaI(intVTanka)))))
                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 525, YY, 93, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If
                            _intK += 1
                        End If
                        If _intH <= _HViewDR.Length - 1 Then
                            strH = _HViewDR(_intH).Item("NAMAE").ToString
                            intHSURYO = _HViewDR(_intH).Item("SURYO").ToString
                            intTANKA = _HViewDR(_intH).Item("VIEWTANKA").ToString

                            PrintString(e, strH, StringAlignment.Near, StringAlignment.Near, 735, YY, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(intHSURYO), StringAlignment.Center, StringAlignment.Far, 850, YY, 58, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(intTANKA), StringAlignment.Center, StringAlignment.Far, 960, YY, 58, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            ' intHSURYO and intTANKA are strings, so the multiplication relies on
                            ' VB's implicit conversion to numbers. For example, "3" and "1500"
                            ' give 4500, which is printed and added to _HTotalTanka.
                            If IsNumeric(intHSURYO) And IsNumeric(intTANKA) Then
                                PrintString(e, PTS.CKanmaI(intHSURYO * intTANKA), StringAlignment.Center, StringAlignment.Far, 1020, YY, 78, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                _HTotalTanka += CDec(intHSURYO * intTANKA)
                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 1020, YY, 78, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If

                            _intH += 1
                        End If
                        ' An empty list ends at once: with Length 0 the bound is -1, and a cursor
                        ' of 0 is already past it.
                        If _intH > _HViewDR.Length - 1 Then
                            _IsHEnd = True
                        End If
                        If _intK > _ViewDR.Length - 1 Then
                            _IsKEnd = True
                        End If

                        ' The footer waits until both lists are done, and it goes on the next slot
                        ' rather than this one.
                        If _IsKEnd = True And _IsHEnd = True Then
                            _prtMode = PrtMode.FOOTER
                        End If
                    Case PrtMode.FOOTER
                        ' The left footer shows the item name with the sum of both totals, and
                        ' repeats the left total alone under the amount column. The right footer
                        ' shows the right total.
                        PrintString(e, _KoumokuName & "の合計 集計費含む(" & PTS.CKanmaI(_TotalTanka + _HTotalTanka) & ")", StringAlignment.Near, StringAlignment.Near, 95, YY, 400, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Near, 10, YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, PTS.CKanmaI(_TotalTanka), StringAlignment.Near, StringAlignment.Far, 525, YY, 93, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        PrintString(e, _KoumokuName & "　集計費合計", StringAlignment.Near, StringAlignment.Near, 735, YY, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, PTS.CKanmaI(_HTotalTanka), StringAlignment.Near, StringAlignment.Far, 1020, YY, 78, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        ' Totals and cursors are reset for the next item. s += 1 leaves one empty
                        ' slot after the footer; if that pushes s past _MaxRowCnt, the page ends
                        ' and the next page starts at HEADER.
                        _TotalTanka = 0 : _HTotalTanka = 0
                        s += 1
                        _KID += 1
                        _intK = 0 : _intH = 0
                        ' After the last item's footer the job ends here.
                        If _KID > _dtKoujiKoumoku.Rows.Count - 1 Then
                            e.HasMorePages = False
                            Exit Sub
                        End If
                        _prtMode = PrtMode.HEADER
                End Select
            Next
        Else
            Dim hoseimode As String
            Dim boolFOOT As Integer
            boolDATA = 0
            KL = 105
            ' Same slot arithmetic as the two-column layout: YY = s * 25 + 105.
            For s As Integer = 0 To _MaxRowCnt
                Dim strKbikou, strK, strKKIKAKU, intSURYO, intTANI, intVTanka As String
                Dim NUM, SUURYOU As Decimal
                strKbikou = "" : strK = "" : strKKIKAKU = "" : intTANI = "" : intSURYO = "" : intVTanka = ""
                YY = (s * 25) + KL
                Select Case _prtMode
                    Case PrtMode.START
                        s -= 1
                        _prtMode = PrtMode.HEADER
                    Case PrtMode.HEADER
                        K1NO = "" : K2NO = ""
                        _KGID = _dtKoujiKoumoku.Rows(_KID).Item("IID").ToString
                        _ViewDR = _ViewDT.Select("KID='" & _KGID & "'", "VIEWNO")

                        If _dtKoujiKoumoku.Rows(_KID).Item("OYAID").ToString <> "" Then
                            K2NO = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        Else
                            K1NO = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        End If
                        hoseimode = _dtKoujiKoumoku.Rows(_KID).Item("MODE").ToString

                        ' Items whose MODE is BETU print their name without a number and do not
                        ' advance KN1 or KN2, so they leave the numbering of the other items
                        ' unchanged.
                        If hoseimode = "BETU" Then
                            If K1NO <> "" Then
                                _KoumokuName = K1NO
                                PrintString(e, K1NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            Else
                                _KoumokuName = K2NO
                                PrintString(e, K2NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If
                        Else
                            If K1NO <> "" Then
                                KN1 += 1 : _KoumokuName = K1NO : KN2 = 0
                            End If
                            If K2NO <> "" Then
                                KN2 += 1 : _KoumokuName = K2NO : K2NO = GetNo(KN2, "2") & "." & K2NO
                            End If
                            If K1NO <> "" Then
                                PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 65, YY, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                PrintString(e, K1NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            Else
                                PrintString(e, K2NO, StringAlignment.Near, StringAlignment.Near, 95, YY, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If
                        End If

                        _KGID_Back = _KGID
                        _IsKEnd = False
                        _IsHEnd = False

                        ' With no detail rows, s -= 1 makes the DATA step reuse this slot. DATA
                        ' does the same before FOOTER, so an empty item takes only its heading row
                        ' plus the gap after its footer.
                        If _ViewDR.Length = 0 Then
                            s -= 1
                        End If

                        _prtMode = PrtMode.DATA
                    Case PrtMode.DATA
                        Dim KLL As Integer
                        ' KLL lifts a text by 4 units when it is long enough to wrap, so two lines
                        ' fit in the 25-unit-high box.
                        KLL = 0 : boolFOOT = 9
                        If _intK <= _ViewDR.Length - 1 Then
                            ' A "<>" in these cells marks a forced line break.
                            strKbikou = _ViewDR(_intK).Item("BIKOU").ToString.Replace("<>", vbCrLf)
                            strK = _ViewDR(_intK).Item("NAMAE").ToString.Replace("<>", vbCrLf)
                            strKKIKAKU = _ViewDR(_intK).Item("KIKAKU").ToString.Replace("<>", vbCrLf)
                            intTANI = _ViewDR(_intK).Item("TANI").ToString
                            NUM = 1
                            SUURYOU = 1
                            ' A fixed 1 is passed as the second argument where the two-column
                            ' layout passes the row's SURYOR or URINER column.
                            intSURYO = PTS.CKanmaDEC(_ViewDR(_intK).Item("SURYO").ToString, NUM, _SURYOKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU)
                            intVTanka = PTS.CKanmaDEC(_ViewDR(_intK).Item("VIEWTANKA").ToString, SUURYOU, _TANKAKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU)

                            ' Names over 23 characters, specs over 20 and remarks over 11 are
                            ' treated as wrapping and lifted by 4. For example, a 30-character
                            ' name prints at YY - 4.
                            If strK.Length > 23 Then
                                KLL = -4
                            End If
                            PrintString(e, strK, StringAlignment.Near, StringAlignment.Near, 92, YY + KLL, 252, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            KLL = 0
                            If strKKIKAKU.Length > 40 Then
                                KLL = -4
                                boolFOOT = 8
                            ElseIf strKKIKAKU.Length > 20 Then
                                KLL = -4
                            End If
                            PrintString(e, strKKIKAKU, StringAlignment.Near, StringAlignment.Near, 342, YY + KLL, 230, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            PrintString(e, intSURYO, StringAlignment.Center, StringAlignment.Far, 562, YY, 98, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, intTANI, StringAlignment.Center, StringAlignment.Center, 662, YY, 80, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            ' The unit price is printed only for rows whose HOJOMODE is M, but the
                            ' amount and total below are computed for every row with numeric
                            ' values.
                            If _ViewDR(_intK).Item("HOJOMODE").ToString = "M" Then
                                PrintString(e, intVTanka, StringAlignment.Center, StringAlignment.Far, 742, YY, 98, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If

                            If IsNumeric(intSURYO) And IsNumeric(intVTanka) Then
                                ' The amount is computed twice by CKanmaDEC from quantity and unit
                                ' price with the unit-price digit count: once printed, and once
                                ' added to _TotalTanka through CDec.
                                PrintString(e, PTS.CKanmaDEC(intSURYO, intVTanka, _TANKAKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU), StringAlignment.Center, StringAlignment.Far, 842, YY, 148, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                _TotalTanka += CDec(PTS.CKanmaDEC(intSURYO, intVTanka, _TANKAKETA, PTSClass2005.PTSClass.MARUME.SISYAGONYU))
                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 842, YY, 148, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If
                            KLL = 0
                            If strKbikou.Length > 22 Then
                                KLL = -4
                                boolFOOT = 8
                            ElseIf strKbikou.Length > 11 Then
                                KLL = -4
                            End If
                            PrintString(e, strKbikou, StringAlignment.Center, StringAlignment.Near, 990, YY + KLL, 130, 22, 8, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            _intK += 1
                        End If

                        If _intK > _ViewDR.Length - 1 Then
                            _IsKEnd = True
                        End If
                        ' A zero-length view gives the slot back again, so the footer shares the
                        ' heading's slot.
                        If _IsKEnd Then
                            If _ViewDR.Length = 0 Then
                                s -= 1
                            End If
                            _prtMode = PrtMode.FOOTER
                        End If
                    Case PrtMode.FOOTER
                        ' An item whose amounts sum to 0, or were all dashes, gets no total line.
                        If _TotalTanka <> 0 Then
                            PrintString(e, _KoumokuName & "の合計", StringAlignment.Near, StringAlignment.Near, 95, YY, 400, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Near, 10, YY, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, YY, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(_TotalTanka), StringAlignment.Near, StringAlignment.Far, 842, YY, 148, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        End If
                        _TotalTanka = 0 : _HTotalTanka = 0
                        ' The gap row after a footer is skipped when the footer already sits on
                        ' the last slot of the page.
                        If s < _MaxRowCnt Then
                            s += 1
                        End If
                        _KID += 1
                        _intK = 0 : _intH = 0
                        If _KID > _dtKoujiKoumoku.Rows.Count - 1 Then
                            e.HasMorePages = False
                            Exit Sub
                        End If

                        _prtMode = PrtMode.HEADER
                        ' With chkKoujiPage checked, the page ends after each item's footer while
                        ' HasMorePages stays True. Every item therefore starts on a new page, and
                        ' the next call resumes at HEADER.
                        If chkKoujiPage.Checked = True Then
                            Exit For
                        End If
                End Select
            Next
        End If
    End Sub
End Class
