' Builds the preview-and-print run of the print dialog form and draws the cover sheet. The preview
' button first rebuilds _ViewDT from the detail and work-item tables according to the chosen
' totalling option. Then, for each checked part in the fixed order cover, work items, estimate
' details, it asks for a printer, previews the matching PrintDocument and stores the chosen
' printer name. The BeginPrint handlers reset the shared page counters before each run. The cover
' PrintPage handler fills a layout template with the cover record's fields, then adds an item
' table and totals, and uses ItemCnt to know whether it is on its first page.
Option Strict Off
Option Explicit On
Imports system.data.sqlclient
Imports PTSClass2005

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Entry point for previewing. Each checked part gets its own printer dialog and preview
    ''' window, one after another, so the user may confirm up to three dialogs per click.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Records the pricing mode in _hMode; if no mode button is checked, _hMode keeps its
        ' previous value. The retViewDT calls below pass HOJOMODE.URINE directly rather than
        ' _hMode.
        If Me.rbNormal.Checked = True Then
            _hMode = HOJOMODE.MOTONE
        ElseIf Me.rbTeishutu.Checked = True Then
            _hMode = HOJOMODE.URINE
        ElseIf Me.rbGenka.Checked = True Then
            _hMode = HOJOMODE.GENKA
        End If

        Dim dt As New DataTable
        ' The totalling option decides the fourth retViewDT argument (True for BETSU and LastKadd,
        ' False for MEISAI and No) and the mode passed to GetShosaiDT. If none of the four is
        ' checked, _ViewDT is left as it was.
        If Me.rbBETSU.Checked Then
            dt = retViewDT(_dtShosai, _dtKoujiKoumoku, HOJOMODE.URINE, True, _SURYOKETA, _TANKAKETA, Nothing)  '内訳処理------
            _ViewDT = GetShosaiDT(dt, _ShuKeiMode.BETU, _HViewDT)
        ElseIf Me.rbLastKadd.Checked Then
            dt = retViewDT(_dtShosai, _dtKoujiKoumoku, HOJOMODE.URINE, True, _SURYOKETA, _TANKAKETA, Nothing)   '内訳処理を加算--
            _ViewDT = GetShosaiDT(dt, _ShuKeiMode.LAST, _HViewDT) '最後に加算
        ElseIf Me.rbMEISAI.Checked Then
            dt = retViewDT(_dtShosai, _dtKoujiKoumoku, HOJOMODE.URINE, False, _SURYOKETA, _TANKAKETA, Nothing)
            _ViewDT = GetShosaiDT(dt, _ShuKeiMode.MEISAI, _HViewDT)           '明細のまま
        ElseIf Me.rbNo.Checked Then
            dt = retViewDT(_dtShosai, _dtKoujiKoumoku, HOJOMODE.URINE, False, _SURYOKETA, _TANKAKETA, Nothing)
            _ViewDT = GetShosaiDT(dt, _ShuKeiMode.NO, _HViewDT)
        End If

        ' The cover is skipped silently when there is no cover record; PrintDocument1_PrintPage
        ' reads row 0 of _dtHyoushi and needs at least one row.
        If Me.chkHYOSHI.Checked Then
            If (_dtHyoushi Is Nothing) OrElse (_dtHyoushi.Rows.Count = 0) Then
            Else

                PTS.ShowMsg(PTSClass.MsgType.others, "表紙を印刷します。", "印刷処理", "", "")

                ' Zero margins and landscape are set both on the document defaults and on its
                ' printer settings, so the template coordinates are measured from the paper edge
                ' of a landscape page.
                PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
                PrintDocument1.DefaultPageSettings.Margins.Left = 0
                PrintDocument1.DefaultPageSettings.Margins.Right = 0
                PrintDocument1.DefaultPageSettings.Margins.Top = 0
                PrintDocument1.DefaultPageSettings.Landscape = True
                PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
                PrintDocument1.PrinterSettings.PrinterName = PrinterName_HYOUSHI
                Me.PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
                ' The preview opens only when the dialog is confirmed; on cancel nothing is shown,
                ' but the printer name is still stored below.
                If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.PrinterSettings = Me.PrintDialog1.PrinterSettings
                    Me.PrintPreviewDialog1.Document = PrintDocument1
                    Me.PrintPreviewDialog1.ShowDialog()
                End If
                ' Stores the printer name under the PRINTER / HYOUSHI keys after the dialog,
                ' whichever button was pressed.
                PTS.SetPARAM("PRINTER", "HYOUSHI", PrintDocument1.PrinterSettings.PrinterName, "")
            End If

        End If

        ' Unlike the cover, the work-item print has no check that its data exists before the
        ' dialog opens.
        If Me.CHKKOUJI.Checked Then


            PTS.ShowMsg(PTSClass.MsgType.others, "工事項目を印刷します。", "印刷処理", "", "")
            PrintDocument2.DefaultPageSettings.Margins.Bottom = 0
            PrintDocument2.DefaultPageSettings.Margins.Left = 0
            PrintDocument2.DefaultPageSettings.Margins.Right = 0
            PrintDocument2.DefaultPageSettings.Margins.Top = 0
            PrintDocument2.DefaultPageSettings.Landscape = True
            PrintDocument2.PrinterSettings.DefaultPageSettings.Landscape = True
            ' The fallback is written into the field itself, so later clicks keep using the cover
            ' printer until a name is chosen and stored.
            If PrinterName_KOUMOKU = "" Then PrinterName_KOUMOKU = PrinterName_HYOUSHI
            PrintDocument2.PrinterSettings.PrinterName = PrinterName_KOUMOKU
            Me.PrintDialog1.PrinterSettings = PrintDocument2.PrinterSettings
            If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument2.PrinterSettings = Me.PrintDialog1.PrinterSettings
                Me.PrintPreviewDialog1.Document = PrintDocument2
                Me.PrintPreviewDialog1.ShowDialog()
            End If
            PTS.SetPARAM("PRINTER", "KOUMOKU", PrintDocument2.PrinterSettings.PrinterName, "")
        End If
        If Me.CHKSHOSAI.Checked Then
            PTS.ShowMsg(PTSClass.MsgType.others, "見積り明細を印刷します。", "印刷処理", "", "")
            ' Same fallback as for the work items: an empty detail printer name takes the cover
            ' printer name and keeps it.
            If PrinterName_SHOSAI = "" Then PrinterName_SHOSAI = PrinterName_HYOUSHI
            PrintDocument3.DefaultPageSettings.Margins.Bottom = 0
            PrintDocument3.DefaultPageSettings.Margins.Left = 0
            PrintDocument3.DefaultPageSettings.Margins.Right = 0
            PrintDocument3.DefaultPageSettings.Margins.Top = 0
            PrintDocument3.DefaultPageSettings.Landscape = True
            PrintDocument3.PrinterSettings.PrinterName = PrinterName_SHOSAI
            PrintDocument3.PrinterSettings.DefaultPageSettings.Landscape = True
            Me.PrintDialog1.PrinterSettings = PrintDocument3.PrinterSettings
            ' Landscape is also set on the dialog's own settings before it opens, in addition to
            ' the document's settings.
            PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True
            If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument3.PrinterSettings = Me.PrintDialog1.PrinterSettings
                Me.PrintPreviewDialog1.Document = PrintDocument3
                Me.PrintPreviewDialog1.ShowDialog()
            End If
            PTS.SetPARAM("PRINTER", "SHOSAI", PrintDocument3.PrinterSettings.PrinterName, "")

        End If

    End Sub

    ''' <summary>
    ''' Runs at the start of every print run of the cover document, including the preview's
    ''' rendering and any printing from the preview window. ItemCnt = 0 is what makes the next
    ''' PrintPage treat its page as the first one.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' 1.0印刷位置の初期化
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True

    End Sub

    ''' <summary>
    ''' Draws one cover page. With chkKAGAMI checked, a run has two pages: the first from
    ''' File_KAGAMI, then, after HasMorePages = True, a second from File_HYOUSHI. Without it, a
    ''' single page from File_HYOUSHI is drawn. Each page lays out the template rows, and only the
    ''' File_HYOUSHI page goes on to the item list and totals.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' In test mode the sample output is drawn and the normal page is then drawn on top of it
        ' on the same page.
        If _Run_mode = RunMode.TEST Then
            samplePrt(e)
        End If

        Dim KENMEIID As String
        Dim EDA As String
        Dim KENMEINAME As String
        Dim KENMEIJUSHO As String
        Dim HYOUSHINO As String
        Dim MITUDATE As String
        Dim YUKOKGN As String
        Dim KOUKIS As String
        Dim KOUKIE As String
        Dim KBIKOU1 As String
        Dim KBIKOU2 As String
        Dim TSAKITANTO As String
        Dim TSAKI As String
        Dim IMGFILE1 As String
        Dim IMGFILE2 As String

        Dim NEBIKI As String
        Dim KINGAKU As String
        Dim TotalKingaku As String   '総額
        Dim JISHAMEI As String
        Dim JDAIHYO As String
        Dim JYUBIN As String
        Dim JJUSHO As String
        Dim JTEL As String
        Dim JFAX As String
        Dim JMAIL As String
        Dim JHP As String


        Dim HBIKOU1 As String
        Dim HBIKOU2 As String

        Dim KOUMOKU As String

        ' These reads sit outside the Try, so an empty _dtHyoushi or a missing column throws out
        ' of the handler instead of reaching the error message below.
        KENMEIID = _dtHyoushi.Rows(0).Item("KENMEIID").ToString()
        EDA = _dtHyoushi.Rows(0).Item("EDA").ToString()
        KENMEINAME = _dtHyoushi.Rows(0).Item("KENMEINAME").ToString()
        KENMEIJUSHO = _dtHyoushi.Rows(0).Item("KENMEIJUSHO").ToString()
        HYOUSHINO = _dtHyoushi.Rows(0).Item("HYOUSHINO").ToString()
        MITUDATE = _dtHyoushi.Rows(0).Item("MDATE").ToString()
        YUKOKGN = _dtHyoushi.Rows(0).Item("YUKOKGN").ToString()
        KOUKIS = _dtHyoushi.Rows(0).Item("KOUKIS").ToString()
        KOUKIE = _dtHyoushi.Rows(0).Item("KOUKIE").ToString()
        KBIKOU1 = _dtHyoushi.Rows(0).Item("KBIKOU1").ToString()
        KBIKOU2 = _dtHyoushi.Rows(0).Item("KBIKOU2").ToString()
        TSAKITANTO = _dtHyoushi.Rows(0).Item("AITETANTO").ToString()
        TSAKI = _dtHyoushi.Rows(0).Item("TSAKI").ToString()
        IMGFILE1 = _dtHyoushi.Rows(0).Item("IMG1").ToString()
        IMGFILE2 = _dtHyoushi.Rows(0).Item("IMG2").ToString()
        NEBIKI = _dtHyoushi.Rows(0).Item("NEBIKI").ToString()
        KINGAKU = _dtHyoushi.Rows(0).Item("KINGAKU").ToString()
        TotalKingaku = _dtHyoushi.Rows(0).Item("TotalKingaku").ToString()

        JISHAMEI = _dtHyoushi.Rows(0).Item("SHAMEI").ToString()
        JDAIHYO = _dtHyoushi.Rows(0).Item("DAIHYO").ToString()
        JYUBIN = _dtHyoushi.Rows(0).Item("YUBIN").ToString()
        JJUSHO = _dtHyoushi.Rows(0).Item("JUSHO").ToString()
        JTEL = _dtHyoushi.Rows(0).Item("TEL").ToString()
        JFAX = _dtHyoushi.Rows(0).Item("FAX").ToString()
        JMAIL = _dtHyoushi.Rows(0).Item("MAIL").ToString()
        JHP = _dtHyoushi.Rows(0).Item("HP").ToString()

        HBIKOU1 = _dtHyoushi.Rows(0).Item("BIKOU1").ToString()
        HBIKOU2 = _dtHyoushi.Rows(0).Item("BIKOU2").ToString()

        KOUMOKU = _dtHyoushi.Rows(0).Item("ViewKOUMOKU").ToString()

        Dim FNAME As String = ""

        Try
            ' ItemCnt is 0 only on the first page of a run, because the Finally block sets it to 1
            ' after every page.
            If ItemCnt = 0 And chkKAGAMI.Checked Then
                FNAME = File_KAGAMI
            Else
                FNAME = File_HYOUSHI
            End If

            ' Exit Sub inside the Try still runs the Finally block, and HasMorePages stays False,
            ' so the run ends after this blank page.
            If Not System.IO.File.Exists(FNAME) Then
                PTS.ShowMsg(PTSClass.MsgType.error, "印刷用表紙情報ファイルが見つかりません。", "印刷エラー", "", "")
                Exit Sub
            End If

            Dim dt As New DataTable
            ' Each row of the loaded table describes one element to draw, with the columns colX,
            ' colY, colW, colH, colPX, colPY, colFontSize, colType and colMOJI.
            dt = LoadFile(FNAME)
            If dt.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.error, "印刷用表紙情報ファイルががこわれています。", "印刷エラー", "", "")
                Exit Sub
            End If

            Dim cnt As Integer

            For cnt = 0 To dt.Rows.Count - 1

                Dim colX As Integer
                Dim colY As Integer
                Dim colMOJI As String

                ' With Option Strict Off, "0" + text concatenates two strings and the result is
                ' then converted to Integer, so an empty cell becomes "0" → 0 and "120" becomes
                ' "0120" → 120.
                colX = ("0") + dt.Rows(cnt).Item("colX").ToString
                colY = ("0") + dt.Rows(cnt).Item("colY").ToString

                colMOJI = dt.Rows(cnt).Item("colMOJI").ToString
                ' Each [TAG] in the template text is replaced by a field of the cover record; a
                ' template text can hold several tags, and tags that are not present are left
                ' untouched.
                colMOJI = colMOJI.Replace("[TSAKI]", TSAKI)
                colMOJI = colMOJI.Replace("[TSAKITANTO]", TSAKITANTO)
                ' The total is inserted as stored, unformatted, with a backslash in front; only
                ' the fixed total printed at the bottom gets "#,##0" formatting.
                colMOJI = colMOJI.Replace("[KINGAKU]", "\" & TotalKingaku)
                colMOJI = colMOJI.Replace("[KENMEI]", KENMEINAME)
                colMOJI = colMOJI.Replace("[KJUSHO]", KENMEIJUSHO)
                colMOJI = colMOJI.Replace("[KBIKOU1]", KBIKOU1)
                colMOJI = colMOJI.Replace("[KBIKOU2]", KBIKOU2)
                colMOJI = colMOJI.Replace("[MITUDATE]", MITUDATE)
                colMOJI = colMOJI.Replace("[JISHAMEI]", JISHAMEI)
                colMOJI = colMOJI.Replace("[JDAIHYO]", JDAIHYO)
                ' When JYUBIN is empty, the [JYUBIN] tag is replaced with an empty string.
                ' [JTEL] and [JFAX] below behave the same way.
                If JYUBIN <> "" Then colMOJI = colMOJI.Replace("[JYUBIN]", "〒" & JYUBIN) Else colMOJI = colMOJI.Replace("[JYUBIN]", "")
                colMOJI = colMOJI.Replace("[JJUSHO]", JJUSHO)
                colMOJI = colMOJI.Replace("[JMAIL]", JMAIL)
                colMOJI = colMOJI.Replace("[MKIGEN]", YUKOKGN)
                ' [ZEI] becomes one of two fixed tax notices, chosen by chkSHOHIZEI.
                If chkSHOHIZEI.Checked Then
                    '20120524追加

                    colMOJI = colMOJI.Replace("[ZEI]", "*消費税込みの価格になります。")
                Else
                    colMOJI = colMOJI.Replace("[ZEI]", "*上記金額には消費税は含まれておりません。")
                End If

                If JTEL <> "" Then colMOJI = colMOJI.Replace("[JTEL]", "TEL " & JTEL) Else colMOJI = colMOJI.Replace("[JTEL]", "")
                If JFAX <> "" Then colMOJI = colMOJI.Replace("[JFAX]", "FAX " & JFAX) Else colMOJI = colMOJI.Replace("[JFAX]", "")
                colMOJI = colMOJI.Replace("[JHP]", JHP)

                ' An image tag becomes the marker "IMG/" plus the file name, which the drawing
                ' step below recognises. With no file name the tag is removed and the element
                ' prints as plain text.
                If IMGFILE1 <> "" Then
                    colMOJI = colMOJI.Replace("[JIMG1]", "IMG/" & IMGFILE1)
                Else
                    colMOJI = colMOJI.Replace("[JIMG1]", "")
                End If
                If IMGFILE2 <> "" Then
                    colMOJI = colMOJI.Replace("[JIMG2]", "IMG/" & IMGFILE2)
                Else
                    colMOJI = colMOJI.Replace("[JIMG2]", "")
                End If
                colMOJI = colMOJI.Replace("[JBIKOU1]", HBIKOU1)
                colMOJI = colMOJI.Replace("[JBIKOU2]", HBIKOU2)
                colMOJI = colMOJI.Replace("[KOUMOKU]", KOUMOKU)
                ' This uses the form fields _KENMEIID and _EDA, not the values read from the cover
                ' row; for example "123" and "2" give "( 123-2 )".
                colMOJI = colMOJI.Replace("[KENMEIID]", "( " + _KENMEIID + "-" + _EDA + " )")

                Dim HAITI1 As String
                Dim HAITI2 As String

                Dim colFontSize As Single
                Dim colW As Integer
                Dim colH As Integer
                Dim colType As String
                Dim AligX As Drawing.StringAlignment
                Dim AligY As Drawing.StringAlignment

                ' The alignment variables are declared without initialisers inside the loop, so in
                ' VB they keep their value across iterations. A row whose colPX or colPY matches
                ' none of the three words reuses the previous row's alignment, which is Near on
                ' the first row.
                HAITI1 = dt.Rows(cnt).Item("colPX").ToString
                If HAITI1 = "Near" Then
                    AligX = Drawing.StringAlignment.Near
                ElseIf HAITI1 = "Far" Then
                    AligX = Drawing.StringAlignment.Far
                ElseIf HAITI1 = "Center" Then
                    AligX = Drawing.StringAlignment.Center
                End If
                HAITI2 = dt.Rows(cnt).Item("colPY").ToString
                If HAITI2 = "Near" Then
                    AligY = Drawing.StringAlignment.Near
                ElseIf HAITI2 = "Far" Then
                    AligY = Drawing.StringAlignment.Far
                ElseIf HAITI2 = "Center" Then
                    AligY = Drawing.StringAlignment.Center
                End If

                ' For a LINE element, colW and colH are used as the end point of the line, not as
                ' a width and height.
                colW = ("0") + dt.Rows(cnt).Item("colW").ToString
                colH = ("0") + dt.Rows(cnt).Item("colH").ToString
                colFontSize = ("0") + dt.Rows(cnt).Item("colFontSize").ToString
                ' FontStyle and Kinto are reset on every row. An unrecognised colType prints
                ' Regular without the even-spacing flag, and the even-spacing type keeps the
                ' Regular style.
                Dim FontStyle As Drawing.FontStyle = FontStyle.Regular
                Dim Kinto As Boolean = False
                colType = dt.Rows(cnt).Item("colType").ToString
                If (colType = "通常") Then
                    FontStyle = FontStyle.Regular
                ElseIf (colType = "斜体") Then
                    FontStyle = FontStyle.Italic
                ElseIf (colType = "太字") Then
                    FontStyle = FontStyle.Bold
                ElseIf (colType = "斜体＋太字") Then
                    FontStyle = FontStyle.Bold Or FontStyle.Italic
                ElseIf colType = "均等割付" Then
                    Kinto = True
                End If
                'POINT,MOJI,
                Select Case colMOJI
                    ' Only a text that is exactly "LINE" after tag replacement draws a line, with
                    ' colFontSize as the pen width. For example, size 0 or an empty cell gives a
                    ' 0.5-wide line from (colX, colY) to (colW, colH).
                    Case "LINE"
                        If colFontSize <= 0 Then
                            colFontSize = 0.5
                        End If
                        Using linePen As New Pen(Color.Black, colFontSize)
                            e.Graphics.DrawLine(linePen, colX, colY, colW, colH)
                        End Using
                    Case Else
                        ' The length check keeps Substring(0, 3) from throwing on texts of one or
                        ' two characters; those always go to PrintString.
                        If colMOJI.Length > 2 Then
                            If colMOJI.Substring(0, 3) = "IMG" Then
                                ' Any text of three or more characters starting with "IMG" is
                                ' treated as an image. The part after the first "/" is used as a
                                ' path relative to the working directory. A missing file draws
                                ' nothing, and Using releases the image file after drawing.
                                If System.IO.File.Exists(colMOJI.Split("/").GetValue(1)) Then
                                    Using img As System.Drawing.Image = System.Drawing.Image.FromFile(colMOJI.Split("/").GetValue(1))
                                        e.Graphics.DrawImage(img, colX, colY, colW, colH)
                                    End Using
                                End If
                            Else
                                ' The vertical alignment read from colPY is passed before the
                                ' horizontal one read from colPX; the Kinto flag goes in as the
                                ' boolean argument.
                                If Kinto = True Then
                                    PrintString(e, colMOJI, AligY, AligX, colX, colY, colW, colH, colFontSize, FontStyle, True, "ＭＳ Ｐ明朝")
                                Else
                                    PrintString(e, colMOJI, AligY, AligX, colX, colY, colW, colH, colFontSize, FontStyle, False, "ＭＳ Ｐ明朝")
                                End If
                            End If

                        Else
                            If Kinto = True Then
                                PrintString(e, colMOJI, AligY, AligX, colX, colY, colW, colH, colFontSize, FontStyle, True, "ＭＳ Ｐ明朝")
                            Else
                                PrintString(e, colMOJI, AligY, AligX, colX, colY, colW, colH, colFontSize, FontStyle, False, "ＭＳ Ｐ明朝")
                            End If
                        End If


                End Select


            Next

            ' First page of a two-page run: ask for another page and stop here. The Finally block
            ' then sets ItemCnt to 1, so the next page uses File_HYOUSHI and continues past this
            ' point.
            If ItemCnt = 0 And chkKAGAMI.Checked Then
                e.HasMorePages = True
                Exit Sub
            End If

            Dim drs As System.Data.DataRow()
            Dim rowOffsetY As Integer = 0
            ' More than seven top-level items (empty OYAID) replace the list with a single fixed
            ' line of text. The template's [KOUMOKU] tag has already been filled with the original
            ' value by this point.
            If _dtKoujiKoumoku.Select("OYAID=''").Length > 7 Then
                KOUMOKU = "別紙内訳書通り"
            End If

            ' With no item text, a list is built with one line per top-level item, whose amount
            ' includes the amounts of its child items.
            If KOUMOKU = "" Then

                Dim drNewMei As System.Data.DataRow
                Dim dtNewMei As New DataTable
                dtNewMei.Columns.Add("IID")
                dtNewMei.Columns.Add("NAMAE")
                dtNewMei.Columns.Add("KINGAKU")


                Dim iidS As String
                Dim kingakuS As String
                Dim hojoS As String
                Dim K As Decimal
                For cnt = 0 To _dtKoujiKoumoku.Rows.Count - 1
                    ' Rows with MODE "BETU" are left out of both the list and the sums.
                    If _dtKoujiKoumoku.Rows(cnt).Item("MODE").ToString = "BETU" Then
                        Continue For
                    End If

                    iidS = _dtKoujiKoumoku.Rows(cnt).Item("OYAID").ToString
                    kingakuS = _dtKoujiKoumoku.Rows(cnt).Item("KINGAKU").ToString
                    hojoS = _dtKoujiKoumoku.Rows(cnt).Item("HOJOKINGAKU").ToString
                    K = 0
                    ' A non-numeric or empty KINGAKU counts as 0.
                    If IsNumeric(kingakuS) Then
                        K = kingakuS
                    End If

                    Dim sQ1 As String
                    ' A child row adds its amount to the line of its parent, found by IID. The
                    ' parent must come earlier in _dtKoujiKoumoku; otherwise Select returns no
                    ' rows, drs(0) throws and the Catch reports a print error. Example: parent
                    ' 1,000,000 then a child of 250,000 gives 1,250,000 on the parent's line.
                    If (iidS <> "") Then
                        sQ1 = ""
                        sQ1 = "IID='" & iidS.Replace("'", "''") & "'"
                        drs = dtNewMei.Select(sQ1)

                        If IsNumeric(drs(0)("KINGAKU").ToString) Then
                            drs(0)("KINGAKU") = CDec(drs(0)("KINGAKU").ToString) + K
                        Else
                            drs(0)("KINGAKU") = K
                        End If
                    Else
                        ' A top-level row starts a new line with its own amount, in table order.
                        drNewMei = dtNewMei.NewRow
                        drNewMei("IID") = _dtKoujiKoumoku.Rows(cnt).Item("IID").ToString
                        drNewMei("NAMAE") = _dtKoujiKoumoku.Rows(cnt).Item("NAMAE").ToString
                        drNewMei("KINGAKU") = K
                        dtNewMei.Rows.Add(drNewMei)
                    End If
                Next
                Dim kingakuStr As String
                For cnt = 0 To dtNewMei.Rows.Count - 1


                    Dim nameStr As String

                    nameStr = dtNewMei.Rows(cnt).Item("NAMAE").ToString
                    kingakuStr = dtNewMei.Rows(cnt).Item("KINGAKU").ToString
                    If IsNumeric(kingakuStr) Then
                        ' The amount is converted to Integer before formatting, so fractions are
                        ' rounded away; for example "1250000" prints as "1,250,000".
                        Dim itemAmount As Integer = kingakuStr
                        kingakuStr = itemAmount.ToString("#,##0")
                    ElseIf kingakuStr = "" Then
                        kingakuStr = "0"
                    End If

                    ' Item lines start at y = 480 and move down 25 units per line, so the third
                    ' line is drawn at y = 530. Number, name and amount columns start at x = 63,
                    ' 92 and 840.
                    PrintString(e, GetNo(cnt + 1, "1"), Drawing.StringAlignment.Near, Drawing.StringAlignment.Center, 63, 480 + rowOffsetY, 28, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                    PrintString(e, nameStr, Drawing.StringAlignment.Near, Drawing.StringAlignment.Near, 92, 480 + rowOffsetY, 260, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    If IsNumeric(kingakuStr) Then

                        ' Quantity and unit are printed only beside a numeric amount. Every amount
                        ' built above is numeric.
                        PrintString(e, "1.0", Drawing.StringAlignment.Near, Drawing.StringAlignment.Center, 560, 480 + rowOffsetY, 90, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "式", Drawing.StringAlignment.Near, Drawing.StringAlignment.Center, 650, 480 + rowOffsetY, 90, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, kingakuStr, Drawing.StringAlignment.Near, Drawing.StringAlignment.Far, 840, 480 + rowOffsetY, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                    End If

                    rowOffsetY = rowOffsetY + 25
                Next

            Else
                ' Single-line form: the item text with the cover amount KINGAKU. An empty or
                ' non-numeric KINGAKU makes CDec throw, which the Catch reports.
                PrintString(e, KOUMOKU, Drawing.StringAlignment.Center, Drawing.StringAlignment.Center, 92, 480, 260, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, CDec(KINGAKU).ToString("#,##0"), Drawing.StringAlignment.Center, Drawing.StringAlignment.Far, 840, 480, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            End If
            ' The subtotal and discount lines appear only when NEBIKI is numeric. They sit at the
            ' fixed heights 655 and 680, whatever the number of item lines above.
            If NEBIKI = "" OrElse Not IsNumeric(NEBIKI) Then

            Else
                PrintString(e, "小        計", Drawing.StringAlignment.Center, Drawing.StringAlignment.Center, 92, 655, 260, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, CDec(KINGAKU).ToString("#,##0"), Drawing.StringAlignment.Center, Drawing.StringAlignment.Far, 840, 655, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                rowOffsetY = rowOffsetY + 25

                PrintString(e, "値   引   き", Drawing.StringAlignment.Center, Drawing.StringAlignment.Center, 92, 680, 260, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                ' The string NEBIKI is compared numerically here under Option Strict Off. A
                ' positive discount gets the _NEBIKISTRING prefix, while zero or a negative value
                ' prints without it.
                If NEBIKI > 0 Then
                    PrintString(e, _NEBIKISTRING & CDec(NEBIKI).ToString("#,##0"), Drawing.StringAlignment.Center, Drawing.StringAlignment.Far, 840, 680, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                Else
                    PrintString(e, CDec(NEBIKI).ToString("#,##0"), Drawing.StringAlignment.Center, Drawing.StringAlignment.Far, 840, 680, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                End If

            End If
            ' An empty or non-numeric TotalKingaku makes CDec fail, and the Catch reports it.
            PrintString(e, CDec(TotalKingaku).ToString("#,##0"), Drawing.StringAlignment.Center, Drawing.StringAlignment.Far, 840, 705, 130, 20, 11, Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")


            ' This is the last page of the run, whether the run had one page or two.
            e.HasMorePages = False
        Catch ex As Exception
            ' The full exception goes to the log, and the message is shown. HasMorePages is still
            ' False at this point, so the run stops after the partly drawn page.
            PTS.SaveLog(ex.ToString())
            PTS.ShowMsg(PTSClass.MsgType.error, "印刷エラーです。" & vbCrLf & ex.Message, "エラー", "", "")
        Finally
            ' Runs after every page, including early exits and errors, so only the first page of a
            ' run counts as the first page.
            ItemCnt = 1
        End Try
    End Sub


    ''' <summary>
    ''' Works like the cover's BeginPrint and also clears KN1, KN2 and TotalTanka, so every run of
    ''' the work-item document, preview or print, starts its totals from zero.
    ''' </summary>
    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        ' 1.0印刷位置の初期化
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        KN1 = 0
        KN2 = 0
        TotalTanka = 0

    End Sub

End Class
