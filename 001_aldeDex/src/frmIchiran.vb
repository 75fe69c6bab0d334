' Prints three landscape list reports from one form: project submissions within a date range,
' customers, and staff. Each button fills _viewDT with the rows to print and then calls
' prtIchiran, which picks one of three PrintDocument components, lets the user choose a printer
' and opens a preview. The matching BeginPrint handler resets rowCnt and PageNo. Each PrintPage
' call then draws the fixed page layout read from a text file next to the executable, followed by
' up to 28 data rows from _viewDT. rowCnt carries over between pages until every row has been
' printed.
Imports PTSClass2005.PTSClass
Public Class frmIchiran
    ''' <summary>
    ''' Application.StartupPath is the executable's folder. All three layout file paths below are
    ''' built from it, so each PrintPage handler looks for its file there and stops printing when
    ''' the file is missing.
    ''' </summary>
    Private AppPath As String = Application.StartupPath
    ''' <summary>
    ''' Read by PrintDocument1_PrintPage (project list) on every page. The next two files serve
    ''' PrintDocument2 (customer list) and PrintDocument3 (staff list).
    ''' </summary>
    Private File_KENMEI As String = AppPath + "\I_KENMEI.txt" '印刷必須ファイル（印刷位置、書式）
    Private File_TSAKI As String = AppPath + "\I_TSAKI.txt" '印刷必須ファイル（印刷位置、書式）
    Private File_SHAIN As String = AppPath + "\I_SHAIN.txt" '印刷必須ファイル（印刷位置、書式）

    ''' <summary>
    ''' Filled by btnKenmei_Click with master rows whose YKIGEN lies in the picked range.
    ''' btnKenmei_Click and PrintDocument1_PrintPage both search it by IID and EDA.
    ''' </summary>
    Private _dtKENMEI As New DataTable 'マスターデータテーブル
    ''' <summary>
    ''' Submission rows loaded by btnKenmei_Click. They are used only as the source from which
    ''' filtered rows are copied into _viewDT.
    ''' </summary>
    Private _dtHYOSHI As New DataTable 'マスターデータテーブル
    ''' <summary>
    ''' Rows of the report currently being printed. Each button replaces this table with a fresh
    ''' clone, and all three PrintPage handlers read it by index through rowCnt.
    ''' </summary>
    Private _viewDT As New DataTable
    Private _init_End As Boolean = False '初期処理完了フラグ
    ''' <summary>
    ''' Index of the next _viewDT row to print. It persists from one PrintPage call to the next and
    ''' only the BeginPrint handlers set it back to 0.
    ''' </summary>
    Private rowCnt As Integer = 0 'データソース件数カウンター
    Private ItemCnt As Integer = 0 'ページデータ件数カウンター
    Private MaxItemCnt As Integer = 0 '１ページの最大データ件数
    Private isStart As Boolean = False
    Private _ViewDR() As DataRow
    ''' <summary>
    ''' Page number that replaces [PAGE] in layout texts. BeginPrint sets it to 1 and each completed
    ''' page adds 1.
    ''' </summary>
    Private PageNo As Integer = 0
    ''' <summary>
    ''' Chooses which PrintDocument prtIchiran configures and previews, and so which PrintPage
    ''' handler draws the pages.
    ''' </summary>
    Private Enum prtMode
        KENMEI = 0
        TSAKI = 1
        SHAIN = 2
    End Enum

    Private Sub frmIchiran_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The string takes today's year and month, fixes the day to 01 and is converted to a Date
        ' on assignment, so the range starts on the first of the current month. The end picker
        ' keeps its own value.
        dtpSTART.Value = Now.ToString("yyyy/MM/01 12:00:00")

    End Sub
    ''' <summary>
    ''' Resets paging before the first page. Printing from the preview raises BeginPrint again, so
    ''' the printed copy restarts at row 0 and page 1 instead of continuing where the preview ended.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        PageNo = 1
    End Sub

    ''' <summary>
    ''' Shared entry point for all three reports; the caller must fill _viewDT first. Each case
    ''' zeroes the margins and forces landscape, then shows the printer dialog. Only on OK does it
    ''' open the preview, whose rendering raises the chosen document's BeginPrint and PrintPage
    ''' events. Cancelling the dialog ends without output.
    ''' </summary>
    Private Sub prtIchiran(ByVal prt As prtMode)
        ' Stopping on an empty table here is what lets the PrintPage handlers read _viewDT row 0
        ' without checking the count first.
        If _viewDT.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.Info, "データがありません。", "印刷内容無し", "", "")
            Exit Sub
        End If
        Dim tTable As New DataTable
        Dim mTitle As String = ""

        Select Case prt
            Case prtMode.KENMEI
                Me.PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
                Me.PrintDocument1.DefaultPageSettings.Margins.Left = 0
                Me.PrintDocument1.DefaultPageSettings.Margins.Right = 0
                Me.PrintDocument1.DefaultPageSettings.Margins.Top = 0
                Me.PrintDocument1.DefaultPageSettings.Landscape = True
                PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
                ' The dialog starts from the document's own settings. Only after OK are the chosen
                ' settings written back, so the preview and the later print both use the printer
                ' picked here.
                Me.PrintDialog1.PrinterSettings = Me.PrintDocument1.PrinterSettings
                If Me.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.PrintDocument1.PrinterSettings = Me.PrintDialog1.PrinterSettings
                    Me.PrintPreviewDialog1.Document = Me.PrintDocument1
                    Me.PrintPreviewDialog1.ShowDialog()
                End If
            Case prtMode.TSAKI
                Me.PrintDocument2.DefaultPageSettings.Margins.Bottom = 0
                Me.PrintDocument2.DefaultPageSettings.Margins.Left = 0
                Me.PrintDocument2.DefaultPageSettings.Margins.Right = 0
                Me.PrintDocument2.DefaultPageSettings.Margins.Top = 0
                Me.PrintDocument2.DefaultPageSettings.Landscape = True
                PrintDocument2.PrinterSettings.DefaultPageSettings.Landscape = True
                Me.PrintDialog1.PrinterSettings = Me.PrintDocument2.PrinterSettings
                If Me.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.PrintDocument2.PrinterSettings = Me.PrintDialog1.PrinterSettings
                    Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                    Me.PrintPreviewDialog1.ShowDialog()
                End If
            Case prtMode.SHAIN
                Me.PrintDocument3.DefaultPageSettings.Margins.Bottom = 0
                Me.PrintDocument3.DefaultPageSettings.Margins.Left = 0
                Me.PrintDocument3.DefaultPageSettings.Margins.Right = 0
                Me.PrintDocument3.DefaultPageSettings.Margins.Top = 0
                Me.PrintDocument3.DefaultPageSettings.Landscape = True
                PrintDocument3.PrinterSettings.DefaultPageSettings.Landscape = True
                Me.PrintDialog1.PrinterSettings = Me.PrintDocument3.PrinterSettings
                Me.PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True
                If Me.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.PrintDocument3.PrinterSettings = Me.PrintDialog1.PrinterSettings
                    Me.PrintPreviewDialog1.Document = Me.PrintDocument3
                    Me.PrintPreviewDialog1.ShowDialog()
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Same reset as for the project document, here for the staff list. Without it, a second run
    ''' would start from the row where the previous one stopped.
    ''' </summary>
    Private Sub PrintDocument3_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.BeginPrint
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        PageNo = 1
    End Sub
    ''' <summary>
    ''' 社員名簿データ一覧表印刷（別データファイル使用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        ' Each call draws one page. First it draws every element listed in the staff layout file,
        ' then staff rows starting at rowCnt, and it sets HasMorePages while rows remain.
        Dim FontSty As FontStyle
        Dim Px As StringAlignment
        Dim Py As StringAlignment ''--20090102
        Dim ItemHeight As Integer = 0
        ' An inclusive loop bound, so a page holds rows 0 through 27, 28 in all. At the 25-unit
        ' pitch the last row sits at y 102 + 27 × 25 = 777.
        Dim MaxCnt As Integer = 27
        Dim tTable As DataTable
        Dim prtFile As String = File_SHAIN
        Dim SkipSaki As Boolean
        ' A missing layout file shows a message and returns with HasMorePages left at its default
        ' of False, so the job ends on a blank page.
        If Not System.IO.File.Exists(prtFile) Then
            PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(社員情報一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        Else
            tTable = New DataTable
            ' The layout is reloaded on every page. A file that yields no rows is treated as
            ' damaged and ends the job the same way as a missing one.
            tTable = LoadFile(prtFile)
            If tTable.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(社員情報一覧表分)がこわれています。", "印刷エラー", "", "")
                Exit Sub
            Else
                '文字列の印刷
                Dim k As Integer
                Dim ixPOS, iyPOS As Integer ''--20090102
                Dim iMaxW, iMaxH As Integer ''--20090102
                Dim iFontSize As Integer ''--20090102
                Dim PrtTxt As String '印刷文字列
                For k = 0 To tTable.Rows().Count - 1
                    ' Prepending "0" turns an empty cell into "0", which converts to 0 when
                    ' assigned to the Integer. A value such as "120" becomes "0120", which is
                    ' still 120.
                    ixPOS = 0 & tTable.Rows(k).Item("colX").ToString 'X
                    iyPOS = 0 & tTable.Rows(k).Item("colY").ToString 'Y
                    PrtTxt = tTable.Rows(k).Item("colMOJI").ToString 'LINE BACK　印刷文字列
                    'IMG/で印刷文字列が始まる場合はファイル印刷とする
                    PrtTxt = PrtTxt.Replace("[PAGE]", "page." & PageNo)
                    '--20090212 文字列のPXPYに応じて印刷位置をずらす
                    Select Case tTable.Rows(k).Item("colPX").ToString 'PX
                        ' A colPX value other than these three leaves Px as the previous layout
                        ' row set it. On the first row that is Near, the zero value of a freshly
                        ' declared StringAlignment.
                        Case "Near"
                            Px = StringAlignment.Near
                        Case "Far"
                            Px = StringAlignment.Far
                        Case "Center"
                            Px = StringAlignment.Center
                    End Select
                    ' colPY is resolved the same way. It is passed to PrintString before Px,
                    ' matching the argument order used for the data rows below.
                    Select Case tTable.Rows(k).Item("colPY").ToString 'PY
                        Case "Near"
                            Py = StringAlignment.Near
                        Case "Far"
                            Py = StringAlignment.Far
                        Case "Center"
                            Py = StringAlignment.Center
                    End Select
                    '--20090212
                    iMaxW = 0 & tTable.Rows(k).Item("colW").ToString 'W（LINEだけ指定）
                    ' W and H mean a size for BACK, images and text. For LINE they are instead the
                    ' end point of the line.
                    iMaxH = 0 & tTable.Rows(k).Item("colH").ToString 'H
                    iFontSize = 0 & tTable.Rows(k).Item("colFontSize").ToString 'FONTSIZE
                    ' The style is reset for every layout row, so an unrecognised colType prints
                    ' regular rather than inheriting the previous row's style.
                    FontSty = FontStyle.Regular 'TYPE 
                    Select Case tTable.Rows(k).Item("colType").ToString
                        Case "通常"
                            FontSty = FontStyle.Regular
                        Case "斜体"
                            FontSty = FontStyle.Italic
                        Case "太字"
                            FontSty = FontStyle.Bold
                        Case "斜体＋太字"
                            FontSty = FontStyle.Bold Or FontStyle.Italic
                    End Select
                    ' The text itself picks the drawing: exactly "LINE" or "BACK" draws a shape,
                    ' and anything else is either an image or printed text.
                    Select Case PrtTxt '印刷文字列
                        Case "LINE"
                            Using linePen As New System.Drawing.Pen(System.Drawing.Color.Black, 0.5F)
                                ' With X=20, Y=90, W=1130 and H=90 this draws a horizontal rule
                                ' from x 20 to x 1130 at y 90.
                                e.Graphics.DrawLine(linePen, ixPOS, iyPOS, iMaxW, iMaxH)
                            End Using
                        Case "BACK"
                            Dim mycolor As SolidBrush = New SolidBrush(System.Drawing.Color.WhiteSmoke)
                            ' Elements are drawn in file order, so a BACK row must come before the
                            ' text meant to sit on top of its light grey fill.
                            e.Graphics.FillRectangle(mycolor, New System.Drawing.Rectangle(ixPOS, iyPOS, iMaxW, iMaxH))
                            mycolor.Dispose()
                        Case Else
                            ' The length test stops Substring(0, 3) from throwing on one- or
                            ' two-character texts, which go straight to PrintString.
                            If PrtTxt.Length > 2 Then
                                If PrtTxt.Substring(0, 3) = "IMG" Then
                                    ' The part between the first and second "/" is the image path,
                                    ' so "IMG/logo.png" loads logo.png relative to the current
                                    ' directory. The path itself therefore cannot contain "/".
                                    Using prtImg As System.Drawing.Image = System.Drawing.Image.FromFile(PrtTxt.Split("/").GetValue(1))
                                        e.Graphics.DrawImage(prtImg, ixPOS, iyPOS, iMaxW, iMaxH)
                                    End Using
                                Else
                                    PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                                End If
                            Else
                                PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                            End If
                    End Select
                Next

                Dim i As Integer
                SkipSaki = False
                ItemHeight = 0
                ' Assume another page follows. Only running past the last _viewDT row in the loop
                ' below clears this.
                e.HasMorePages = True
                For i = 0 To MaxCnt
                    Dim SyainID As String
                    Dim namae As String
                    Dim kana As String
                    Dim yubin As String
                    Dim jusho As String
                    Dim tel As String
                    Dim keitai As String
                    Dim email As String
                    Dim password As String
                    Dim mkengen As String
                    Dim dkengen As String
                    Dim bikou As String
                    Dim roumu As String
                    Dim shikakuFile As String
                    Dim kinkyu As String
                    Dim kenko As String
                    Dim menkyo As String
                    Dim birth As String
                    Dim busho As String
                    ' Every field is read through ToString, so a null cell prints as empty text
                    ' rather than failing.
                    SyainID = _viewDT.Rows.Item(rowCnt)("IID").ToString
                    namae = _viewDT.Rows.Item(rowCnt)("NAMAE").ToString
                    kana = _viewDT.Rows.Item(rowCnt)("KANA").ToString
                    yubin = _viewDT.Rows.Item(rowCnt)("YUBIN").ToString
                    ' Stored addresses use "<>" as the line separator; replacing it gives real
                    ' line breaks inside the address cell.
                    jusho = _viewDT.Rows.Item(rowCnt)("JUSHO").ToString.Replace("<>", vbNewLine)
                    tel = _viewDT.Rows.Item(rowCnt)("TEL").ToString
                    keitai = _viewDT.Rows.Item(rowCnt)("KEITAI").ToString
                    email = _viewDT.Rows.Item(rowCnt)("EMAIL").ToString
                    password = _viewDT.Rows.Item(rowCnt)("PASSWORD").ToString
                    mkengen = "なし"
                    dkengen = "なし"
                    If _viewDT.Rows.Item(rowCnt)("MKENGEN").ToString = "1" Then
                        mkengen = "あり"
                    End If
                    If _viewDT.Rows.Item(rowCnt)("DKENGEN").ToString = "1" Then
                        dkengen = "あり"
                    End If
                    bikou = _viewDT.Rows.Item(rowCnt)("BIKOU").ToString.Replace("<>", vbNewLine)
                    roumu = _viewDT.Rows.Item(rowCnt)("ROUMU").ToString
                    shikakuFile = _viewDT.Rows.Item(rowCnt)("SHIKAKUFILE").ToString
                    kinkyu = _viewDT.Rows.Item(rowCnt)("KINKYU").ToString
                    kenko = _viewDT.Rows.Item(rowCnt)("KENKO").ToString
                    menkyo = _viewDT.Rows.Item(rowCnt)("MENKYO").ToString
                    birth = _viewDT.Rows.Item(rowCnt)("BIRTH").ToString
                    busho = _viewDT.Rows.Item(rowCnt)("BUSHO").ToString
                    ' The column boxes touch edge to edge: each x plus its width is the next x
                    ' (20+60=80, 80+110=190, and so on), ending at 970+160=1130. Every cell is 24
                    ' high on a 25-unit pitch.
                    PrintString(e, SyainID, StringAlignment.Center, StringAlignment.Center, 20, 102 + ItemHeight, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 社員番号
                    PrintString(e, namae, StringAlignment.Center, StringAlignment.Near, 80, 102 + ItemHeight, 110, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 名前
                    PrintString(e, kana, StringAlignment.Center, StringAlignment.Near, 190, 102 + ItemHeight, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 フリガナ
                    PrintString(e, busho, StringAlignment.Center, StringAlignment.Near, 290, 102 + ItemHeight, 70, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 所属部署
                    ' Postcode and address share one cell, separated by a space.
                    PrintString(e, yubin & " " & jusho, StringAlignment.Center, StringAlignment.Near, 360, 102 + ItemHeight, 190, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 郵便番号 住所
                    PrintString(e, tel, StringAlignment.Center, StringAlignment.Near, 550, 102 + ItemHeight, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 TEL
                    PrintString(e, keitai, StringAlignment.Center, StringAlignment.Near, 640, 102 + ItemHeight, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 携帯
                    PrintString(e, kinkyu, StringAlignment.Center, StringAlignment.Near, 730, 102 + ItemHeight, 110, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 緊急連絡先
                    PrintString(e, email, StringAlignment.Center, StringAlignment.Near, 840, 102 + ItemHeight, 130, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 メールアドレス
                    PrintString(e, menkyo, StringAlignment.Center, StringAlignment.Near, 970, 102 + ItemHeight, 160, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 免許
                    ItemHeight += 25
                    rowCnt += 1
                    ' Passing the last index ends the job. With 60 rows, page 1 prints 0–27, page
                    ' 2 prints 28–55, and page 3 prints 56–59 and then clears HasMorePages.
                    ' Exactly 28 rows fit on one page, because rowCnt becomes 28, which is greater
                    ' than 27, right after the last row.
                    If rowCnt > _viewDT.Rows.Count - 1 Then
                        e.HasMorePages = False
                        Exit For
                    End If
                Next
                ' Incremented only after the rows, so the next page's [PAGE] shows the following
                ' number.
                PageNo += 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reset for the customer document, so every preview and every print from the preview starts at
    ''' row 0, page 1.
    ''' </summary>
    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        PageNo = 1
    End Sub
    ''' <summary>
    ''' 顧客名簿データ一覧表印刷（別データファイル使用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

        ' One customer-list page per call. It uses the same layout-file handling as the staff
        ' page, followed by up to 28 customer rows from rowCnt.
        Dim FontSty As FontStyle
        Dim Px As StringAlignment
        Dim Py As StringAlignment ''--20090102
        Dim ItemHeight As Integer = 0
        Dim MaxCnt As Integer = 27
        Dim tTable As DataTable
        Dim prtFile As String = File_TSAKI
        Dim SkipSaki As Boolean
        ' A missing or empty customer layout file stops the job with a message and no further
        ' pages.
        If Not System.IO.File.Exists(prtFile) Then
            PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(得意先情報一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        Else
            tTable = New DataTable
            tTable = LoadFile(prtFile)
            If tTable.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(得意先情報一覧表分)がこわれています。", "印刷エラー", "", "")
                Exit Sub
            Else
                '文字列の印刷
                Dim k As Integer
                Dim ixPOS, iyPOS As Integer ''--20090102
                Dim iMaxW, iMaxH As Integer ''--20090102
                Dim iFontSize As Integer ''--20090102
                Dim PrtTxt As String '印刷文字列
                For k = 0 To tTable.Rows().Count - 1
                    ' Blank X or Y cells become 0 through the leading "0" as explained for the
                    ' staff page; [PAGE] is the only placeholder here.
                    ixPOS = 0 & tTable.Rows(k).Item("colX").ToString 'X
                    iyPOS = 0 & tTable.Rows(k).Item("colY").ToString 'Y
                    PrtTxt = tTable.Rows(k).Item("colMOJI").ToString 'LINE BACK　印刷文字列
                    'IMG/で印刷文字列が始まる場合はファイル印刷とする
                    PrtTxt = PrtTxt.Replace("[PAGE]", "page." & PageNo)
                    '--20090212 文字列のPXPYに応じて印刷位置をずらす
                    Select Case tTable.Rows(k).Item("colPX").ToString 'PX
                        Case "Near"
                            Px = StringAlignment.Near
                        Case "Far"
                            Px = StringAlignment.Far
                        Case "Center"
                            Px = StringAlignment.Center
                    End Select
                    Select Case tTable.Rows(k).Item("colPY").ToString 'PY
                        Case "Near"
                            Py = StringAlignment.Near
                        Case "Far"
                            Py = StringAlignment.Far
                        Case "Center"
                            Py = StringAlignment.Center
                    End Select
                    '--20090212
                    iMaxW = 0 & tTable.Rows(k).Item("colW").ToString 'W（LINEだけ指定）
                    iMaxH = 0 & tTable.Rows(k).Item("colH").ToString 'H
                    iFontSize = 0 & tTable.Rows(k).Item("colFontSize").ToString 'FONTSIZE
                    FontSty = FontStyle.Regular 'TYPE 
                    Select Case tTable.Rows(k).Item("colType").ToString
                        Case "通常"
                            FontSty = FontStyle.Regular
                        Case "斜体"
                            FontSty = FontStyle.Italic
                        Case "太字"
                            FontSty = FontStyle.Bold
                        Case "斜体＋太字"
                            FontSty = FontStyle.Bold Or FontStyle.Italic
                    End Select
                    Select Case PrtTxt '印刷文字列
                        Case "LINE"
                            Using linePen As New System.Drawing.Pen(System.Drawing.Color.Black, 0.5F)
                                ' LINE again takes W and H as the end point of the line, not as
                                ' its length.
                                e.Graphics.DrawLine(linePen, ixPOS, iyPOS, iMaxW, iMaxH)
                            End Using
                        Case "BACK"
                            Dim mycolor As SolidBrush = New SolidBrush(System.Drawing.Color.WhiteSmoke)
                            e.Graphics.FillRectangle(mycolor, New System.Drawing.Rectangle(ixPOS, iyPOS, iMaxW, iMaxH))
                            mycolor.Dispose()
                        Case Else
                            If PrtTxt.Length > 2 Then
                                If PrtTxt.Substring(0, 3) = "IMG" Then
                                    Using prtImg As System.Drawing.Image = System.Drawing.Image.FromFile(PrtTxt.Split("/").GetValue(1))
                                        e.Graphics.DrawImage(prtImg, ixPOS, iyPOS, iMaxW, iMaxH)
                                    End Using
                                Else
                                    PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                                End If
                            Else
                                PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                            End If
                    End Select
                Next

                Dim i As Integer
                SkipSaki = False
                ItemHeight = 0
                ' Set before the loop so a full page asks for another; only exhausting _viewDT
                ' turns it off.
                e.HasMorePages = True
                For i = 0 To MaxCnt
                    Dim iidStr As String
                    Dim namae As String
                    Dim kana As String
                    Dim yubin As String
                    Dim jusho As String
                    Dim tel As String
                    Dim fax As String
                    Dim email As String
                    Dim busho As String
                    Dim url As String
                    Dim tanto As String
                    Dim bikou As String
                    Dim shiire As String
                    Dim gaichu As String

                    iidStr = _viewDT.Rows.Item(rowCnt)("IID").ToString
                    namae = _viewDT.Rows.Item(rowCnt)("NAMAE").ToString
                    kana = _viewDT.Rows.Item(rowCnt)("KANA").ToString

                    yubin = _viewDT.Rows.Item(rowCnt)("YUBIN").ToString
                    ' "<>" in address and remarks is the stored line separator and becomes a real
                    ' line break before printing.
                    jusho = _viewDT.Rows.Item(rowCnt)("JUSHO").ToString.Replace("<>", vbNewLine)
                    tel = _viewDT.Rows.Item(rowCnt)("TEL").ToString
                    fax = _viewDT.Rows.Item(rowCnt)("FAX").ToString
                    email = _viewDT.Rows.Item(rowCnt)("EMAIL").ToString
                    busho = _viewDT.Rows.Item(rowCnt)("BUSHO").ToString
                    url = _viewDT.Rows.Item(rowCnt)("URL").ToString
                    tanto = _viewDT.Rows.Item(rowCnt)("TANTO").ToString
                    bikou = _viewDT.Rows.Item(rowCnt)("BIKOU").ToString.Replace("<>", vbNewLine)
                    shiire = ""
                    gaichu = ""

                    ' Only the exact text "1" prints a ○ in the supplier column, and the
                    ' outsourcing flag below works the same way. Any other value, including null,
                    ' leaves the cell blank.
                    If _viewDT.Rows.Item(rowCnt)("SHIIRE").ToString = "1" Then
                        shiire = "○"
                    End If
                    If _viewDT.Rows.Item(rowCnt)("GAICHU").ToString = "1" Then
                        gaichu = "○"
                    End If
                    ' Columns again touch edge to edge, from 20+55=75 through 1030+100=1130. The
                    ' ID and the two flag columns use Center for the second alignment and the rest
                    ' use Near.
                    PrintString(e, iidStr, StringAlignment.Center, StringAlignment.Center, 20, 102 + ItemHeight, 55, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 ID
                    PrintString(e, namae, StringAlignment.Center, StringAlignment.Near, 75, 102 + ItemHeight, 155, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 名前
                    PrintString(e, kana, StringAlignment.Center, StringAlignment.Near, 230, 102 + ItemHeight, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 フリガナ
                    PrintString(e, busho, StringAlignment.Center, StringAlignment.Near, 320, 102 + ItemHeight, 75, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 部署
                    PrintString(e, tanto, StringAlignment.Center, StringAlignment.Near, 395, 102 + ItemHeight, 75, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 担当者
                    PrintString(e, yubin & " " & jusho, StringAlignment.Center, StringAlignment.Near, 470, 102 + ItemHeight, 140, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 郵便番号 住所
                    PrintString(e, tel, StringAlignment.Center, StringAlignment.Near, 610, 102 + ItemHeight, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 TEL
                    PrintString(e, fax, StringAlignment.Center, StringAlignment.Near, 670, 102 + ItemHeight, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 FAX
                    PrintString(e, email, StringAlignment.Center, StringAlignment.Near, 730, 102 + ItemHeight, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 メールアドレス
                    PrintString(e, url, StringAlignment.Center, StringAlignment.Near, 830, 102 + ItemHeight, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 ホームページ
                    PrintString(e, shiire, StringAlignment.Center, StringAlignment.Center, 930, 102 + ItemHeight, 50, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 仕入先
                    PrintString(e, gaichu, StringAlignment.Center, StringAlignment.Center, 980, 102 + ItemHeight, 50, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 外注業者
                    PrintString(e, bikou, StringAlignment.Center, StringAlignment.Near, 1030, 102 + ItemHeight, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '--20090102 備考
                    ItemHeight += 25
                    rowCnt += 1
                    ' Same end test as the staff page: the page on which rowCnt passes the last
                    ' index is the final one.
                    If rowCnt > _viewDT.Rows.Count - 1 Then
                        e.HasMorePages = False
                        Exit For
                    End If
                Next
                PageNo += 1
            End If
        End If

    End Sub


    ''' <summary>
    ''' 件名データ一覧表印刷（別データファイル使用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' One project-list page per call. It draws the project layout, including a date-range
        ' heading, then up to 28 submission rows, looking up each row's project name and amount as
        ' it goes.
        Dim FontSty As FontStyle
        Dim Px As StringAlignment
        Dim Py As StringAlignment ''--20090102
        Dim ItemHeight As Integer = 0
        Dim MaxCnt As Integer = 27
        Dim tTable As DataTable
        Dim prtFile As String = File_KENMEI
        Dim SkipSaki As Boolean
        If Not System.IO.File.Exists(prtFile) Then
            PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(件名一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        Else
            tTable = New DataTable
            tTable = LoadFile(prtFile)
            If tTable.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.Info, "印刷用情報ファイル(件名一覧表分)がこわれています。", "印刷エラー", "", "")
                Exit Sub
            Else
                '文字列の印刷
                Dim k As Integer
                Dim ixPOS, iyPOS As Integer ''--20090102
                Dim iMaxW, iMaxH As Integer ''--20090102
                Dim iFontSize As Integer ''--20090102
                Dim PrtTxt As String '印刷文字列
                For k = 0 To tTable.Rows().Count - 1
                    ixPOS = 0 & tTable.Rows(k).Item("colX").ToString 'X
                    iyPOS = 0 & tTable.Rows(k).Item("colY").ToString 'Y
                    PrtTxt = tTable.Rows(k).Item("colMOJI").ToString() 'LINE BACK　印刷文字列
                    ' The pickers are read at print time. Changing them after btnKenmei_Click
                    ' changes the printed heading but not the rows already placed in _viewDT.
                    Dim SDATE As String = dtpSTART.Value.ToString("yyyyMMdd")
                    Dim EDATE As String = dtpEND.Value.ToString("yyyyMMdd")
                    ' Slashes are inserted into the yyyyMMdd text to give yyyy/MM/dd.
                    SDATE = SDATE.Substring(0, 4) & "/" & SDATE.Substring(4, 2) & "/" & SDATE.Substring(6, 2)
                    EDATE = EDATE.Substring(0, 4) & "/" & EDATE.Substring(4, 2) & "/" & EDATE.Substring(6, 2)
                    'IMG/で印刷文字列が始まる場合はファイル印刷とする
                    PrtTxt = PrtTxt.Replace("[YMD]", "( " & SDATE & "～" & EDATE & "まで )")
                    ' The [YMD] placeholder, replaced just above, becomes "( start～end まで )" using
                    ' the slashed dates.
                    PrtTxt = PrtTxt.Replace("[PAGE]", "page." & PageNo)
                    '--20090212 文字列のPXPYに応じて印刷位置をずらす
                    Select Case tTable.Rows(k).Item("colPX").ToString 'PX
                        Case "Near"
                            Px = StringAlignment.Near
                        Case "Far"
                            Px = StringAlignment.Far
                        Case "Center"
                            Px = StringAlignment.Center
                    End Select
                    Select Case tTable.Rows(k).Item("colPY").ToString 'PY
                        Case "Near"
                            Py = StringAlignment.Near
                        Case "Far"
                            Py = StringAlignment.Far
                        Case "Center"
                            Py = StringAlignment.Center
                    End Select
                    '--20090212
                    iMaxW = 0 & tTable.Rows(k).Item("colW").ToString 'W（LINEだけ指定）
                    iMaxH = 0 & tTable.Rows(k).Item("colH").ToString 'H
                    iFontSize = 0 & tTable.Rows(k).Item("colFontSize").ToString 'FONTSIZE
                    FontSty = FontStyle.Regular 'TYPE 
                    Select Case tTable.Rows(k).Item("colType").ToString
                        Case "通常"
                            FontSty = FontStyle.Regular
                        Case "斜体"
                            FontSty = FontStyle.Italic
                        Case "太字"
                            FontSty = FontStyle.Bold
                        Case "斜体＋太字"
                            FontSty = FontStyle.Bold Or FontStyle.Italic
                    End Select
                    Select Case PrtTxt '印刷文字列
                        Case "LINE"
                            Using linePen As New System.Drawing.Pen(System.Drawing.Color.Black, 0.5F)
                                ' LINE uses W and H as end coordinates, exactly as on the other
                                ' two pages.
                                e.Graphics.DrawLine(linePen, ixPOS, iyPOS, iMaxW, iMaxH)
                            End Using
                        Case "BACK"
                            Dim mycolor As SolidBrush = New SolidBrush(System.Drawing.Color.WhiteSmoke)
                            e.Graphics.FillRectangle(mycolor, New System.Drawing.Rectangle(ixPOS, iyPOS, iMaxW, iMaxH))
                            mycolor.Dispose()
                        Case Else
                            If PrtTxt.Length > 2 Then
                                If PrtTxt.Substring(0, 3) = "IMG" Then
                                    Using prtImg As System.Drawing.Image = System.Drawing.Image.FromFile(PrtTxt.Split("/").GetValue(1))
                                        e.Graphics.DrawImage(prtImg, ixPOS, iyPOS, iMaxW, iMaxH)
                                    End Using
                                Else
                                    PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                                End If
                            Else
                                PrintString(e, PrtTxt, Py, Px, ixPOS, iyPOS, iMaxW, iMaxH, iFontSize, FontSty, False, "ＭＳ Ｐ明朝") '''--20090102
                            End If
                    End Select
                Next

                Dim i As Integer
                SkipSaki = False
                ItemHeight = 0
                ' Set before the loop so a full page asks for another; only running out of _viewDT
                ' rows clears it.
                e.HasMorePages = True
                For i = 0 To MaxCnt
                    Dim iidStr As String
                    Dim AedaStr As String
                    Dim Kenmei As String
                    Dim Kaishime As String
                    Dim Kingaku As String
                    Dim Tsaki As String
                    Dim MDate As String
                    Dim MTanto As String
                    Dim Sei As String
                    Dim TID As String
                    Dim prevprice As Decimal
                    Dim dr() As DataRow
                    Dim dr1() As DataRow
                    Dim dt As DataTable
                    ' Rows are read from _viewDT by rowCnt in its HYOUSHINO, MDATE, KENMEIID order,
                    ' and the end test below also uses _viewDT's row count.
                    iidStr = _viewDT.Rows(rowCnt)("KENMEIID").ToString
                    AedaStr = _viewDT.Rows(rowCnt)("KENMEIEDA").ToString
                    ' Looks up the master row by ID and branch number. Single quotes are doubled
                    ' so a quote inside either value stays within the filter literal. Only the
                    ' first match is used; with no match, the name and master amount cells print
                    ' empty.
                    dr1 = _dtKENMEI.Select("IID='" & iidStr.Replace("'", "''") & "' AND EDA='" & AedaStr.Replace("'", "''") & "'")
                    Kenmei = ""
                    Kingaku = ""
                    Sei = ""
                    If dr1.Length > 0 Then
                        Kenmei = dr1(0)("NAMAE").ToString
                        ' The master amount gets a backslash prefix in front of the PTS.CKanmaI
                        ' result.
                        Kingaku = "\" & PTS.CKanmaI(dr1(0)("KINGAKU").ToString)
                        Sei = ""
                    End If
                    Tsaki = _viewDT.Rows(rowCnt)("TSAKI").ToString
                    MDate = _viewDT.Rows(rowCnt)("MDATE").ToString
                    MTanto = _viewDT.Rows(rowCnt)("MTANTO").ToString
                    TID = _viewDT.Rows(rowCnt)("HYOUSHINO").ToString
                    ' A value of the form "A:B" prints only "B", and "A:B:C" also prints "B". A
                    ' value without a colon prints as stored.
                    If MTanto.Split(":").Length > 1 Then
                        MTanto = MTanto.Split(":").GetValue(1)
                    End If
                    Kaishime = ""
                    Kaishime = "登録無し"
                    prevprice = 0
                    dt = New DataTable
                    ' Fetched again for every printed row. The HS row whose ZID equals this
                    ' submission's HYOUSHINO supplies the amount column.
                    dt = pubModule.GetMainDT(iidStr, AedaStr)
                    dr = dt.Select("KID='HS' AND ZID='" & TID.Replace("'", "''") & "'")
                    If dr.Length > 0 Then
                        ' A numeric KINGAKU is used. When TANKA is also numeric it is subtracted,
                        ' so KINGAKU 11000 and TANKA 1000 give 10000; otherwise KINGAKU is used
                        ' alone. With no HS row or a non-numeric KINGAKU, the cell keeps "登録無し".
                        If IsNumeric(dr(0)("KINGAKU").ToString) Then
                            If IsNumeric(dr(0)("TANKA").ToString) Then
                                prevprice = CDec(dr(0)("KINGAKU").ToString) - CDec(dr(0)("TANKA").ToString) '都度伝票で消費税抜き加算の場合金額から消費税額を引く
                            Else
                                prevprice = dr(0)("KINGAKU").ToString
                            End If
                            Kaishime = "\" & PTS.CKanmaI(prevprice)
                        End If
                    End If

                    ' ID and branch are joined with "-". Columns touch from 20+90=110 through
                    ' 940+190=1130, with cells 20 high at y 105 on the 25-unit pitch.
                    PrintString(e, iidStr & "-" & AedaStr, StringAlignment.Center, StringAlignment.Center, 20, 105 + ItemHeight, 90, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 件名ID
                    PrintString(e, TID, StringAlignment.Center, StringAlignment.Center, 110, 105 + ItemHeight, 30, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 表紙No
                    PrintString(e, Kenmei, StringAlignment.Center, StringAlignment.Center, 140, 105 + ItemHeight, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 件名
                    PrintString(e, MDate, StringAlignment.Center, StringAlignment.Center, 400, 105 + ItemHeight, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 日付
                    PrintString(e, Tsaki, StringAlignment.Center, StringAlignment.Center, 480, 105 + ItemHeight, 220, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 顧客名（元請）
                    ' Both amount columns pass Far as the second alignment, the one layout rows
                    ' take from colPX, unlike the Center used by the other columns.
                    PrintString(e, Kaishime, StringAlignment.Center, StringAlignment.Far, 700, 105 + ItemHeight, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 金額
                    PrintString(e, MTanto, StringAlignment.Center, StringAlignment.Center, 780, 105 + ItemHeight, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 担当者
                    PrintString(e, Kingaku, StringAlignment.Center, StringAlignment.Far, 860, 105 + ItemHeight, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102 件名マスター金額
                    PrintString(e, Sei, StringAlignment.Center, StringAlignment.Center, 940, 105 + ItemHeight, 190, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝") '''--20090102
                    ItemHeight += 25
                    rowCnt += 1
                    ' Uses _viewDT's count like the other pages, so the last submission row ends
                    ' the job.
                    If rowCnt > _viewDT.Rows.Count - 1 Then
                        e.HasMorePages = False
                        Exit For
                    End If
                Next
                ' Advanced after the rows so the next page's [PAGE] shows the next number.
                PageNo += 1
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the rows of _dtTSAKIM, sorted by IID, into an empty clone of its schema. The print
    ''' order is therefore IID order, and _dtTSAKIM itself is left untouched.
    ''' </summary>
    Private Sub btnTsaki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTsaki.Click

        _viewDT = _dtTSAKIM.Clone
        Dim dr() As DataRow = _dtTSAKIM.Select("", "IID")
        For i As Integer = 0 To dr.Length - 1
            _viewDT.ImportRow(dr(i))
        Next
        prtIchiran(prtMode.TSAKI)

    End Sub

    ''' <summary>
    ''' Same as the customer button but over _dtSHAIN, again sorted by IID, for the staff list.
    ''' </summary>
    Private Sub btnShain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShain.Click

        _viewDT = _dtSHAIN.Clone
        Dim dr() As DataRow = _dtSHAIN.Select("", "IID")
        For i As Integer = 0 To dr.Length - 1
            _viewDT.ImportRow(dr(i))
        Next
        prtIchiran(prtMode.SHAIN)

    End Sub

    ''' <summary>
    ''' Builds the project report rows. It loads the masters and submissions for the picked range,
    ''' then keeps only the submissions whose master row exists and is not marked deleted.
    ''' </summary>
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click

        Dim qstr As String = ""
        Dim sqlst As String = ""
        Dim dr() As DataRow
        Dim cnt As Integer
        ' yyyyMMdd text sorts in date order, which the string comparisons in both queries rely on.
        Dim SDATE As String = dtpSTART.Value.ToString("yyyyMMdd")
        Dim MDATE As String = dtpEND.Value.ToString("yyyyMMdd")

        '件名マスター入力
        qstr = "SELECT KENMEIM WHERE YKIGEN >= '" & SDATE & "' and YKIGEN <= '" & MDATE & "'"
        ' Master rows are limited to those whose YKIGEN is in the same range. A submission whose
        ' master falls outside the range finds no match below and is dropped.
        _dtKENMEI = QueryDTData(qstr, sqlst)
        '件名提出情報入力
        qstr = "SELECT HYOUSHIM WHERE (MDATE >= '" & SDATE & "' and MDATE <= '" & MDATE & "') AND (DELMARK IS NULL OR DELMARK='')"
        ' When checked, submissions with a zero amount are also excluded.
        If chkZero.Checked Then
            qstr += " AND KINGAKU>0"
        End If
        qstr += " ORDER BY MDATE,KENMEIID"
        _dtHYOSHI = QueryDTData(qstr, sqlst)
        ' With no submissions the method returns before touching _viewDT, so it still holds the
        ' previous report's rows and nothing is printed.
        If _dtHYOSHI.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.Info, "指定の日付範囲には件名提出情報（表紙情報）がありません。", "表示データなし", "", "")
            Exit Sub
        End If
        _viewDT = _dtHYOSHI.Clone
        Dim IDSTR, EDASTR As String
        ' The local sort puts HYOUSHINO first, so this order, not the query's ORDER BY, decides
        ' the print order.
        dr = _dtHYOSHI.Select("", "HYOUSHINO,MDATE,KENMEIID")
        For cnt = 0 To dr.Length - 1

            IDSTR = ""
            EDASTR = ""
            IDSTR = dr(cnt)("KENMEIID").ToString
            EDASTR = dr(cnt)("KENMEIEDA").ToString
            Dim dr2() As DataRow
            ' If this drops every row, _viewDT ends up empty and prtIchiran reports that there is
            ' no data instead of previewing.
            dr2 = _dtKENMEI.Select("IID='" & IDSTR.Replace("'", "''") & "' AND EDA='" & EDASTR.Replace("'", "''") & "' AND (DELMARK IS NULL OR DELMARK='')")
            If dr2.Length > 0 Then
                _viewDT.ImportRow(dr(cnt))
            End If

        Next
        prtIchiran(prtMode.KENMEI)

    End Sub


End Class
