' Builds an estimate report from this dialog's data and writes it either to an Excel workbook
' through COM interop or to a CSV file. Button1_Click converts the detail table according to the
' chosen grouping mode and copies header values from the first row of _dtHyoushi into MITU. It
' then asks for a target path and hands off to To_Excel or To_CSV. To_Excel creates and saves an
' empty workbook, then adds one sheet for each checked section and fills it through routines that
' draw on the active sheet. It removes the default sheets before saving. LoadExcelRC turns a
' tab-separated layout file into MODE/RC/CAL rows, the same columns hyoushi filters on _dtRC to
' size rows and columns.
Imports PTSClass2005
Imports PTSClass2005.PTSClass
Imports System.IO
Imports System.Text
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    ' privateメンバー
    '---------------------------------------------------------------------------

    'EXCEL出力用

    'サブルーチン名：Button1_Click
    '
    '処理説明　：帳票出力ボタンが押されたときの処理

    Private Sub Button1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles Button1.Click

        '詳細内訳データを出力モード別に変換　->_ViewDT
        Dim i_dt As New DataTable
        ' The four radio buttons pick the grouping mode. The first two call retViewDT with True
        ' and the last two with False, and GetShosaiDT then orders the result by that mode. If
        ' none is checked, _ViewDT keeps whatever it held before.
        If rbBETSU.Checked = True Then
            'データの実体ないテーブルを作成
            i_dt = retViewDT(Me._dtShosai, Me._dtKoujiKoumoku, HOJOMODE.URINE, True, Me._SURYOKETA, Me._TANKAKETA, Nothing)
            '出力モードライブラリによるソート
            _ViewDT = GetShosaiDT(i_dt, _ShuKeiMode.BETU, _HViewDT)
        ElseIf rbLastKadd.Checked = True Then
            'データの実体ないテーブルを作成
            i_dt = retViewDT(Me._dtShosai, Me._dtKoujiKoumoku, HOJOMODE.URINE, True, Me._SURYOKETA, Me._TANKAKETA, Nothing)
            '出力モードライブラリによるソート
            _ViewDT = GetShosaiDT(i_dt, _ShuKeiMode.LAST, _HViewDT)
        ElseIf rbMEISAI.Checked = True Then

            i_dt = retViewDT(Me._dtShosai, Me._dtKoujiKoumoku, HOJOMODE.URINE, False, Me._SURYOKETA, Me._TANKAKETA, Nothing)
            _ViewDT = GetShosaiDT(i_dt, _ShuKeiMode.MEISAI, _HViewDT)
        ElseIf rbNo.Checked = True Then

            i_dt = retViewDT(Me._dtShosai, Me._dtKoujiKoumoku, HOJOMODE.URINE, False, Me._SURYOKETA, Me._TANKAKETA, Nothing)
            _ViewDT = GetShosaiDT(i_dt, _ShuKeiMode.NO, _HViewDT)
        End If

        '出力データ取得 
        Dim kenmeiid, eda As String
        Dim kenmeiname, kenmeijusho As String
        Dim khyoushino, text4, kouki, DS_TEXT2, hyoushiTanto, mail, bikou1, bikou2 As String
        Dim ds_text10, imgfilename1, imgfileName2, nebiki, shoukei As String
        Dim shamei, daihyou, ds_text5, ds_text6, ds_text7, ds_text8, bikoum1, bikoum2, bikoum3 As String
        Dim ViewKOUMOKU As String
        Dim ZEIUSE As String
        Dim TotalKingaku As String

        ' Only the first row of _dtHyoushi is read, so an empty table makes Rows(0) throw before
        ' any save dialog appears.
        kenmeiid = _dtHyoushi.Rows(0).Item("KENMEIID").ToString
        eda = _dtHyoushi.Rows(0).Item("EDA").ToString
        kenmeiname = _dtHyoushi.Rows(0).Item("KENMEINAME").ToString
        kenmeijusho = _dtHyoushi.Rows(0).Item("KENMEIJUSHO").ToString
        khyoushino = _dtHyoushi.Rows(0).Item("HYOUSHINO").ToString
        text4 = _dtHyoushi.Rows(0).Item("MDATE").ToString
        ZEIUSE = _dtHyoushi.Rows(0).Item("YUKOKGN").ToString
        kouki = _dtHyoushi.Rows(0).Item("KOUKIS").ToString
        DS_TEXT2 = _dtHyoushi.Rows(0).Item("KOUKIE").ToString
        bikou1 = _dtHyoushi.Rows(0).Item("KBIKOU1").ToString
        bikou2 = _dtHyoushi.Rows(0).Item("KBIKOU2").ToString
        hyoushiTanto = _dtHyoushi.Rows(0).Item("AITETANTO").ToString
        ds_text10 = _dtHyoushi.Rows(0).Item("TSAKI").ToString
        imgfilename1 = _dtHyoushi.Rows(0).Item("IMG1").ToString
        imgfileName2 = _dtHyoushi.Rows(0).Item("IMG2").ToString
        nebiki = _dtHyoushi.Rows(0).Item("NEBIKI").ToString
        shoukei = _dtHyoushi.Rows(0).Item("KINGAKU").ToString
        TotalKingaku = _dtHyoushi.Rows(0).Item("TotalKingaku").ToString
        shamei = _dtHyoushi.Rows(0).Item("SHAMEI").ToString
        daihyou = _dtHyoushi.Rows(0).Item("DAIHYO").ToString
        ds_text5 = _dtHyoushi.Rows(0).Item("YUBIN").ToString
        ds_text6 = _dtHyoushi.Rows(0).Item("JUSHO").ToString
        ds_text7 = _dtHyoushi.Rows(0).Item("TEL").ToString
        ds_text8 = _dtHyoushi.Rows(0).Item("FAX").ToString
        mail = _dtHyoushi.Rows(0).Item("MAIL").ToString
        bikoum1 = _dtHyoushi.Rows(0).Item("HP").ToString
        bikoum2 = _dtHyoushi.Rows(0).Item("BIKOU1").ToString
        bikoum3 = _dtHyoushi.Rows(0).Item("BIKOU2").ToString
        ViewKOUMOKU = _dtHyoushi.Rows(0).Item("ViewKOUMOKU").ToString


        '見積情報クラスへのユーザー入力による取得値の取り込み
        '------------------------------------------------------------
        '見積情報クラス(MITU)へデータの授受……今後EXCEL出力はこのクラスの内容を
        '使用して行うことにする。 2007.07.26

        '基本情報の取り込み
        MITU.KENMEIID = _KENMEIID & "-" & _EDA
        ' The name comes from the _KENMEINAME field rather than the KENMEINAME column read above.
        ' The same field also seeds the default file name offered below.
        MITU.KENMEI = _KENMEINAME
        MITU.KENMEIJUSHO = kenmeijusho  '工事場所
        MITU.KENMEIBIKOU = bikou1       '工事場所備考

        MITU.TSAKI = ds_text10          '見積先名
        ' The recipient comes from the AiteTanto member, not from the AITETANTO column. That
        ' column's value, held in hyoushiTanto, goes to JISHATANTO instead.
        MITU.TSAKITANTO = AiteTanto     '見積先宛名
        MITU.NEBIKI = nebiki            '値引額
        MITU.SHOKEI = shoukei           '消費税を含まない見積合計（小計）
        MITU.MITUDATE = text4           '見積日付
        MITU.JISHATANTO = hyoushiTanto  '自社担当者

        ' YUKOKIGEN takes the YUKOKGN column held in ZEIUSE, while MITU.ZEIUSE itself is set from
        ' the checkbox.
        MITU.YUKOKIGEN = ZEIUSE         '有効期限

        MITU.ZEIUSE = chkSHOHIZEI.Checked

        '詳細シートの出力
        '------------------
        If rbEXCEL.Checked = True Then
            ' Any choice other than rbEXCEL falls to the CSV branch. Cancelling either dialog
            ' leaves MITU and _ViewDT already updated but writes no file.
            SaveFileDialog1.Filter = "xlsファイル|*.xls|すべてのファイル|*.*"
            SaveFileDialog1.FileName = _KENMEINAME & ".xls"
            Dim res As DialogResult = SaveFileDialog1.ShowDialog()
            If res <> DialogResult.OK Then
                Exit Sub
            End If
            Call To_Excel(SaveFileDialog1.FileName)
        Else
            SaveFileDialog1.Filter = "csvファイル|*.csv|すべてのファイル|*.*"
            SaveFileDialog1.FileName = _KENMEINAME & ".csv"
            Dim res As DialogResult = SaveFileDialog1.ShowDialog()
            If res <> DialogResult.OK Then
                Exit Sub
            End If
            '処理待ちダイアログボックスを表示
            '-----------------------------------
            Dim wd As Waitdialog = New Waitdialog()
            ' Show is modeless, so the wait dialog stays visible while To_CSV runs on the same
            ' thread. It is closed and disposed only after To_CSV returns.
            wd.Show()
            Call To_CSV(SaveFileDialog1.FileName)
            wd.Close()
            wd.Dispose()
            '-------------------------------------------------

        End If


    End Sub

    ''' <summary>
    ''' Reads a tab-separated layout file in the system default ANSI encoding. If the read fails,
    ''' the error is reported and only the lines read so far are kept. An empty or unreadable file
    ''' returns a table with no columns at all.
    ''' </summary>
    Public Function LoadExcelRC(ByVal FileName As String) As DataTable
        Dim texts As ArrayList = New ArrayList()
        Dim Dt As DataTable
        Dim i As Integer
        Dim sr As StreamReader = Nothing
        i = 0


        ' sr starts as Nothing, so the Finally block closes the reader only when the constructor
        ' got as far as opening the file.
        Try

            'ファイルを開く
            sr = New System.IO.StreamReader( _
                FileName, _
                System.Text.Encoding.Default)


            Dim s As String

            s = sr.ReadLine()
            While Not s Is Nothing
                texts.Add(s)
                s = sr.ReadLine()
            End While

        Catch ex As Exception
            'ファイルを開くのに失敗したとき
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERR_SYSTEM, ex.Message, "データ取得エラーです", , )
            PTS.SaveLog(ex.ToString())

        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try


        Dt = New DataTable

        '.xlsfileのIOの場合

        If texts.Count > 0 Then
            ' The three columns exist only when at least one line was read. A Select filter naming
            ' MODE therefore fails on the table returned for an empty or unreadable file.
            Dt.Columns.Add("MODE")
            Dt.Columns.Add("RC")
            Dt.Columns.Add("CAL")
            For i = 0 To texts.Count - 1
                ' A line needs at least two tab-separated fields (mode and RC); one with fewer is
                ' skipped. Every field after the second becomes its own row. For example,
                ' "H1<TAB>R<TAB>20<TAB>15" gives two rows: (H1, R, 20) and (H1, R, 15).
                Dim tabtext() As String = texts(i).split(ControlChars.Tab)
                If tabtext.Length < 2 Then Continue For
                Dim mode As String = tabtext(0)
                Dim rc As String = tabtext(1)

                ' CAL values are stored as text. Turning them into numbers is left to readers such
                ' as hyoushi.
                For j As Integer = 2 To tabtext.Length - 1
                    Dim tagdr As DataRow
                    tagdr = Dt.NewRow
                    tagdr("MODE") = mode
                    tagdr("RC") = rc
                    tagdr("CAL") = tabtext(j)
                    Dt.Rows.Add(tagdr)
                Next

            Next
        End If

        Return Dt

    End Function


    'サブルーチン名：To_Excel(fileName As String)

    '処理説明　：帳票出力の実行

    Sub To_Excel(ByVal fileName As String)

        ' The outer Finally restores the cursor, and it also runs on the early Exit Sub after a
        ' failed save.
        Me.Cursor = Cursors.WaitCursor

        Try

        lblSTATUS.Text = "Excelオブジェクト作成開始..."
        ProgressBar1.Value = 5

        'EXCELオブジェクトを開く

        OpenExcel()
        Me.Refresh()

        lblSTATUS.Text = "Excelオブジェクト作成終了..."
        ProgressBar1.Value = 10

        With _ExcelApp
            Try
                ' Saving the empty workbook first fixes its path, so the Close(True) further down
                ' writes the finished sheets into fileName. A failure here is reported to the user
                ' as a leftover Excel process.
                .Workbooks.Add().SaveAs(fileName)

            Catch ex As Exception
                PTS.ShowMsg(MsgType.Err, _
                            "EXCELが正常に終了していない可能性があります。" & vbNewLine & _
                            "タスクマネージャーで残っているEXCELのプロセスを終了してください。", _
                            "EXCEL出力エラー", "", "")
                Try
                    CloseExcel()
                Catch ex2 As Exception
                End Try
                Exit Sub
            End Try

            If CHKSHOSAI.Checked = True Then  '明細にチェックがついていれば

                lblSTATUS.Text = "詳細データ出力中..."
                ProgressBar1.Value = 20
                Me.Refresh()

                ' Worksheets.Add inserts before the active sheet and activates the new one, so
                ' tabs end up in reverse order of creation. With every box checked they read 表紙,
                ' 表紙2, 工事項目内訳, 明細. The explicit Select keeps the sheet routines on the intended
                ' sheet, since hyoushi, for one, works on _ExcelApp.ActiveSheet.
                .ActiveWorkbook.Worksheets.Add().Name = "明細"
                .Worksheets("明細").Select()
                Call meisai()
            End If

            If CHKKOUJI.Checked = True Then  '工事項目にチェックがついていれば

                lblSTATUS.Text = "工事項目データ出力中..."
                ProgressBar1.Value = 50
                Me.Refresh()

                .ActiveWorkbook.Worksheets.Add().Name = "工事項目内訳"
                .Worksheets("工事項目内訳").Select()
                Call Koumoku()
            End If


            '表紙データを２枚走らせる
            If chkHYOSHI.Checked = True Then


                lblSTATUS.Text = "表紙データ出力中..."
                ProgressBar1.Value = 80
                Me.Refresh()

                .ActiveWorkbook.Worksheets.Add().Name = "表紙2"
                .Worksheets("表紙2").Select()

                Call hyoushi2()   '表紙出力

                ' The cover letter sheet can only be produced together with 表紙2, because chkKAGAMI
                ' is tested inside the chkHYOSHI branch.
                If chkKAGAMI.Checked = True Then
                    .ActiveWorkbook.Worksheets.Add().Name = "表紙"

                    lblSTATUS.Text = "表紙かがみデータ出力中..."
                    ProgressBar1.Value = 90
                    Me.Refresh()
                    .Worksheets("表紙").Select()
                    Call hyoushi() '表紙かがみを出力
                End If

            End If

            '要らないshee1,2,3を削除する
            '     現在不要なシートはアクティブシートの次にある
            .Application.DisplayAlerts = False
            ' DisplayAlerts is off so Delete does not stop for a confirmation prompt. Each name
            ' gets a fresh pass over Worksheets, and the inner loop exits right after a delete, so
            ' iteration never continues over a collection that has just changed. A name the new
            ' workbook does not have is simply skipped.
            For Each sheetName As String In New String() {"Sheet1", "Sheet2", "Sheet3"}
                For Each ws As Excel.Worksheet In .Worksheets
                    If ws.Name = sheetName Then
                        ws.Delete() '不要シートを削除する
                        Exit For
                    End If
                Next
            Next
            .Application.DisplayAlerts = True

            ' Close(True) saves the sheets into the path fixed by the earlier SaveAs.
            .ActiveWorkbook.Close(True)
            Me.Refresh()
        End With

        lblSTATUS.Text = "Excelオブジェクト解放中です..."
        ProgressBar1.Value = 95
        Me.Refresh()

        ' CloseExcel runs only after the workbook is closed. On any failure, the Catch below calls
        ' it as well.
        CloseExcel()

        lblSTATUS.Text = "出力終了しました！"
        ProgressBar1.Value = 100

        PTS.ShowMsg(PTSClass.MsgType.CancelOnly, "出力完了です ！", "", "エクスポート処理", "")

        Catch ex As Exception
            ' Errors from the cleanup itself are swallowed, so Throw re-raises the original
            ' exception with its stack intact.
            Try
                CloseExcel()
            Catch ex2 As Exception
            End Try
            Throw
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Lays out the cover letter sheet on the active worksheet. Row heights and column widths come
    ''' from the H1 entries of _dtRC, followed by A4 landscape page setup, alignment of several
    ''' label ranges, fixed texts, company and estimate texts, and bottom borders on four ranges.
    ''' </summary>
    Private Sub hyoushi()
        Dim txtRangeStart As String
        Dim Fx(100), FY(100) As Integer


        '' "表紙"

        Dim RCrowH() As DataRow = _dtRC.Select("MODE='H1'")
        ' Rows whose RC is "R" fill Fx in the order they appear, and every other RC value fills
        ' FY, each with its own counter. CAL is converted from text to Integer on assignment, so a
        ' non-numeric CAL throws here.
        Dim wCount As Integer = 0
        Dim hCount As Integer = 0
        For k As Integer = 0 To RCrowH.Length - 1

            If RCrowH(k).Item("RC").ToString = "R" Then
                Fx(wCount) = RCrowH(k).Item("CAL").ToString
                wCount += 1
            Else
                FY(hCount) = RCrowH(k).Item("CAL").ToString
                hCount += 1
            End If

        Next k

        '既存の方法ではFxの数を72より小さくしていたら、配列の長さが72に固定されているため
        'おかしな結果になっていた
        With _ExcelApp
            ' oSheet is the sheet To_Excel selected just before the call. The .Cells calls in this
            ' With block go through _ExcelApp and so address that same active sheet.
            Dim oSheet As Excel.Worksheet = CType(_ExcelApp.ActiveSheet, Excel.Worksheet)
            With oSheet.PageSetup
                .Orientation = Excel.XlPageOrientation.xlLandscape
                .PaperSize = Excel.XlPaperSize.xlPaperA4

                ' Margins are given in points.
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With
            ' The loop stops at the first zero in Fx, so column widths are applied only for as
            ' many columns as there are row heights. Example: three R entries (20, 15, 15) and
            ' five others set rows 1 to 3 to heights 20, 15, 15 and columns 1 to 3 from FY(0) to
            ' FY(2), while columns 4 and 5 keep their default width. A zero FY leaves that column
            ' unchanged.
            For k As Integer = 0 To 99
                If Fx(k) = 0 Then Exit For
                oSheet.Rows(k + 1).Rowheight = Fx(k)
                If FY(k) > 0 Then
                    oSheet.Columns(k + 1).ColumnWidth = FY(k)
                End If
            Next k

            ' Each range string joins two absolute cell addresses with a colon. For example,
            ' Cells(4, 1) and Cells(4, 2) give "$A$4:$B$4".
            txtRangeStart = .Cells(4, 1).address & ":" & _
                        .Cells(4, 2).address
            FormatRange(txtRangeStart, _
                    Excel.XlHAlign.xlHAlignDistributed, _
                    Excel.XlVAlign.xlVAlignCenter)

            txtRangeStart = .Cells(6, 3).address & ":" & _
                        .Cells(6, 5).address
            FormatRange(txtRangeStart, _
                    Excel.XlHAlign.xlHAlignDistributed, _
                    Excel.XlVAlign.xlVAlignBottom)

            txtRangeStart = .Cells(12, 1).address & ":" & _
                        .Cells(13, 1).address
            FormatRange(txtRangeStart, _
                    Excel.XlHAlign.xlHAlignDistributed, _
                    Excel.XlVAlign.xlVAlignCenter)

            txtRangeStart = .Cells(15, 1).address & ":" & _
                        .Cells(17, 5).address
            FormatRange(txtRangeStart, _
                    Excel.XlHAlign.xlHAlignLeft, _
                    Excel.XlVAlign.xlVAlignBottom)

            txtRangeStart = .Cells(21, 1).address & ":" & _
                        .Cells(21, 7).address
            FormatRange(txtRangeStart, _
                    Excel.XlHAlign.xlHAlignCenter, _
                    Excel.XlVAlign.xlVAlignBottom)

            Font_making("御見積書", "ＭＳ Ｐ明朝", 28, 2, 2, True, _
                    Excel.XlHAlign.xlHAlignDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making("殿", "ＭＳ Ｐ明朝", 18, 4, 3, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making("工事名", "ＭＳ Ｐ明朝", 12, 12, 1, True, _
                    Excel.XlHAlign.xlHAlignDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The company block is taken from jisha. The project name, date and addressee below
            ' come from MITU, which Button1_Click filled before the export started.
            Font_making(jisha.Sonota1, "ＭＳ Ｐ明朝", 18, 9, 7, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 22, 11, 7, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 13, 7, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Postal code and address are joined with a full-width space (U+3000).
            Font_making(jisha.yuubin + ChrW(&H3000) + jisha.address, _
                                       "ＭＳ Ｐ明朝", 10, 15, 7, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.tel, "ＭＳ Ｐ明朝", 12, 17, 7, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making(jisha.Sonota2, "ＭＳ Ｐ明朝", 11, 21, 1, False, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, _
                    Excel.XlHAlign.xlHAlignLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 12, 6, 3, True, _
                    Excel.XlHAlign.xlHAlignCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.TSAKI, "ＭＳ Ｐ明朝", 16, 4, 1, True, _
                    Excel.XlHAlign.xlHAlignDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Four bottom borders follow, each drawn on the range built just before it. The last
            ' one, on row 19, is thick and the others are medium.
            txtRangeStart = .Cells(4, 1).address & ":" & _
                        .Cells(4, 3).address
            Draw_line(txtRangeStart, _
            CType(Excel.Constants.xlBottom, XlBordersIndex), XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)


            txtRangeStart = .Cells(12, 1).address

            Draw_line(txtRangeStart, _
            CType(Excel.Constants.xlBottom, XlBordersIndex), XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            txtRangeStart = .Cells(17, 1).address & ":" & _
                        .Cells(17, 5).address

            Draw_line(txtRangeStart, _
            CType(Excel.Constants.xlBottom, XlBordersIndex), XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            txtRangeStart = .Cells(19, 1).address & ":" & _
                        .Cells(19, 7).address

            Draw_line(txtRangeStart, _
            CType(Excel.Constants.xlBottom, XlBordersIndex), XlLineStyle.xlContinuous, XlBorderWeight.xlThick)

            ' Selecting A1 leaves the cursor at the top-left of the sheet when the saved workbook
            ' is opened.
            .Cells(1, 1).Select()
        End With

    End Sub

End Class
