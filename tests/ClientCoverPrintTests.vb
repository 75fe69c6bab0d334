'Tests of the estimate's covers and printing in the running client against the real server: 表紙データ
'(frmHyoushi2: register, update, delete a cover, 再計算, image 参照, クリア), its 印刷メニュー (frmPrtDialog:
'previews of the cover with and without 表紙かがみ, the work items and the details in both frames, each from
'its layout file beside the exe; 印刷 to the PDF printer with the trial's sample mark) and the
'エクスポート to Excel (the Excel stand-in's file) and CSV.
Imports System.Drawing.Printing
Imports System.IO
Imports aldeDex
Imports C = Tests.ClientFormsTests

Public Class ClientCoverPrintTests

    'Two work items with one estimate line each (15,000 and 5,000), as the estimate form writes them,
    'and the company row that frmLogin caches.
    Private Shared Sub Seed(id As String)
        Dim t As String = "MITU_" & id & "-1"
        Dim err As String = ""
        If C.Sql("SELECT JISHAM WHERE IID='001'").Rows.Count = 0 Then C.Sql("INSERT JISHAM (IID,NAMAE,TEL) VALUES ('001','株式会社テスト建設','03-0000-0000')")
        C.SetVar("_dtJISHA", C.Sql("SELECT JISHAM WHERE IID='001'"))
        C.Sql("CREATE " & t & " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        For Each v In {"'KK','','','01','内装工事','','','','','KK','C','1',''", "'KK','','','02','外構工事','','','','','KK','C','2',''",
                       "'01','100','1001','Z0001','石膏ボード','t12.5','10','m2','1500','M','','1','1'",
                       "'02','100','1002','Z0002','縁石','W150','2','m','2500','M','','2','2'"}
            C.Sql("INSERT " & t & " (KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,HOJOMODE,TMPNO,VIEWNO,ROWNO) VALUES (" & v & ")", err)
            Assert.Equal("OK", err)
        Next
    End Sub

    Private Shared ReadOnly Settei As String = Path.Combine(Application.StartupPath, "Settei.xml")
    Private Shared _settei As Byte()

    'Opens 表紙データ for the project id from the menu, as its user does.
    Private Shared Function Covers(mdi As MDIMain, id As String) As frmHyoushi2
        _settei = File.ReadAllBytes(Settei)
        Seed(id)
        C.Menu(mdi, "ttHYOUSHI")
        Return C.Child(Of frmHyoushi2)(mdi)
    End Function

    'Closes the client and takes back the print settings (PRT, PRINTER) that the print menu saved.
    Private Shared Sub Finish(mdi As MDIMain)
        C.Finish(mdi)
        If _settei IsNot Nothing Then File.WriteAllBytes(Settei, _settei)
        _settei = Nothing
    End Sub

    Private Shared Sub Register(f As frmHyoushi2, hno As String, tsaki As String)
        C.SetText(C.Ctl(Of TextBox)(f, "txtHNO"), hno)
        C.SetText(C.Ctl(Of TextBox)(f, "txtTSAKI"), tsaki)
        C.SetText(C.Ctl(Of TextBox)(f, "txtNEBIKI"), "1000")
        Assert.Equal("登録終了です。", C.ClickBox(C.Ctl(Of Button)(f, "btnADD")))
    End Sub

    'On the UI thread: answers the open message box, if one is open (not the dialogs under it), and
    'returns its text.
    Private Shared Function Answer() As String
        Dim b = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.DialogResult = DialogResult.None AndAlso x.GetType().GetField("msgbox_text", C.ANY) IsNot Nothing)
        If b Is Nothing Then Return Nothing
        b.DialogResult = DialogResult.OK
        Return CStr(b.GetType().GetField("msgbox_text", C.ANY).GetValue(b))
    End Function

    'Answers the message box that opens and returns its text.
    Private Shared Function Box() As String
        Dim text As String = Nothing
        Assert.True(C.Until(Function()
                                text = Ui.Run(Function() Answer())
                                Return text IsNot Nothing
                            End Function), "no message box opened")
        Return text
    End Function

    'Presses OK in the print menu's printer dialog once it shows (the default printer), and returns
    'the preview that follows.
    Private Shared Function PrinterOK(p As frmPrtDialog) As PrintPreviewDialog
        Dim pd = C.Ctl(Of PrintDialog)(p, "PrintDialog1")
        Dim form As Func(Of Form) = Function() CType(GetType(PrintDialog).GetField("form", C.ANY).GetValue(pd), Form)
        Assert.True(C.Until(Function() Ui.Run(Function() form() IsNot Nothing AndAlso form().Visible)))
        Ui.Run(Sub() CType(GetType(PrintDialog).GetField("accept_button", C.ANY).GetValue(pd), Button).PerformClick())
        Dim d As PrintPreviewDialog = Nothing
        Assert.True(C.Until(Function()
                                d = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().FirstOrDefault(Function(x) x.Visible))
                                Return d IsNot Nothing
                            End Function), "no preview opened")
        Return d
    End Function

    'Closes the preview (the print menu shows its one preview dialog again for the next document).
    'Closing drops the preview's pages, and a paint before it hides prints the document again, so a
    'box that the page shows then is answered; once the preview is hidden, a box is the menu's next one.
    Private Shared Sub CloseView(d As PrintPreviewDialog)
        Ui.Run(Sub()
                   d.DialogResult = DialogResult.None
                   d.DialogResult = DialogResult.Cancel
               End Sub)
        Assert.True(C.Until(Function() Ui.Run(Function()
                                                  If d.Visible Then Answer()
                                                  Return Not d.Visible
                                              End Function)))
    End Sub

    'Opens the 印刷メニュー from the cover form (a modal dialog that the cover form disposes).
    Private Shared Function PrintMenu(f As frmHyoushi2, ByRef ar As IAsyncResult) As frmPrtDialog
        ar = Ui.Start(Sub() C.Ctl(Of Button)(f, "btnPreview").PerformClick())
        Return C.Opened(Of frmPrtDialog)()
    End Function

    'Goes through one document of 印刷プレビュー: its notice, the printer dialog, then the preview, whose
    'document is rendered page by page (as the preview does) before the preview is closed. Returns the
    'notice and the pages rendered.
    Private Shared Function Preview(p As frmPrtDialog) As String
        Dim notice As String = Box()
        Dim d = PrinterOK(p)
        Dim pages As Integer
        Dim ar = Ui.Start(Sub()
                              Dim pc As New PreviewPrintController
                              d.Document.PrintController = pc
                              d.Document.Print()
                              d.Document.PrintController = Nothing
                              pages = pc.GetPreviewPageInfo().Length
                          End Sub)
        Ui.Finish(ar)
        CloseView(d)
        Return notice & pages
    End Function

    Private Shared Sub Check(p As frmPrtDialog, ParamArray names() As String)
        Ui.Run(Sub()
                   For Each n In {"chkHYOSHI", "chkKAGAMI", "CHKKOUJI", "CHKSHOSAI", "rbBETSU", "rbLastKadd"}
                       Dim x = C.Ctl(Of Object)(p, n)
                       If TypeOf x Is CheckBox Then CType(x, CheckBox).Checked = names.Contains(n) Else CType(x, RadioButton).Checked = names.Contains(n)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub CoversAreRegisteredUpdatedAndDeletedInHyoushimAndTheEstimate()
        Dim mdi = C.Start("HS01")
        Try
            Dim f = Covers(mdi, "HS01")
            Dim kingaku = C.Ctl(Of TextBox)(f, "txtKINGAKU")
            Assert.Equal("20,000", Ui.Run(Function() kingaku.Text))
            C.SetText(kingaku, "0")
            C.Click(C.Ctl(Of Button)(f, "Button2"))
            Assert.Equal("20,000", Ui.Run(Function() kingaku.Text))

            Dim img As String = Path.Combine(Path.GetTempPath(), "logo_hs01.png")
            File.WriteAllBytes(img, {0})
            Dim ar = Ui.Start(Sub() C.Ctl(Of Button)(f, "btnImage").PerformClick())
            C.PickFile(C.Ctl(Of OpenFileDialog)(f, "OpenFileDialog1"), img)
            Ui.Finish(ar)
            Assert.Equal(img, Ui.Run(Function() C.Ctl(Of TextBox)(f, "txtImgPath1").Text))
            Register(f, "001", "甲商事")
            Register(f, "002", "乙商事")
            Assert.Equal("003", Ui.Run(Function() C.Ctl(Of TextBox)(f, "txtHNO").Text))

            Dim h = C.Sql("SELECT HYOUSHIM WHERE KENMEIID='HS01' ORDER BY HYOUSHINO")
            Assert.Equal({"001:甲商事:19,000", "002:乙商事:19,000"}, h.Rows.Cast(Of DataRow).Select(Function(r) r("HYOUSHINO").ToString & ":" & r("TSAKI").ToString & ":" & r("KINGAKU").ToString).ToArray())
            Dim hs = C.Sql("SELECT MITU_HS01-1 WHERE KID='HS' ORDER BY ZID")
            Assert.Equal(2, hs.Rows.Count)
            Assert.Equal({"001", "甲商事", "1000", "20,000", img}, {hs.Rows(0)("ZID").ToString, hs.Rows(0)("NAMAE").ToString, hs.Rows(0)("TANKA").ToString, hs.Rows(0)("KINGAKU").ToString, hs.Rows(0)("YOBI1").ToString})

            'SEL loads a cover; 登録 asks (No leaves it), then updates both rows in place.
            Dim grid = C.Ctl(Of DataGridView)(f, "DataGridView1")
            C.GridClick(grid, "SEL", "HYOUSHINO", "001")
            Assert.Equal("甲商事", Ui.Run(Function() C.Ctl(Of TextBox)(f, "txtTSAKI").Text))
            C.SetText(C.Ctl(Of TextBox)(f, "txtTSAKI"), "丙's商事")
            Assert.StartsWith("更新します。", C.ClickBox(C.Ctl(Of Button)(f, "btnADD"), DialogResult.No))
            Assert.Equal("甲商事", C.Sql("SELECT HYOUSHIM WHERE KENMEIID='HS01' AND HYOUSHINO='001'").Rows(0)("TSAKI").ToString)
            C.GridClick(grid, "SEL", "HYOUSHINO", "001")
            C.SetText(C.Ctl(Of TextBox)(f, "txtTSAKI"), "丙's商事")
            ar = Ui.Start(Sub() C.Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("登録終了です。", Ui.Answer())
            Ui.Finish(ar)
            Assert.Equal("丙's商事", C.Sql("SELECT HYOUSHIM WHERE KENMEIID='HS01' AND HYOUSHINO='001'").Rows(0)("TSAKI").ToString)
            Assert.Equal({"丙's商事", "乙商事"}, C.Sql("SELECT MITU_HS01-1 WHERE KID='HS' ORDER BY ZID").Rows.Cast(Of DataRow).Select(Function(r) r("NAMAE").ToString).ToArray())

            'DEL asks, then marks the cover deleted in both tables.
            ar = Ui.Start(Sub() C.GridClick(grid, "DEL", "HYOUSHINO", "002"))
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("削除しました。", Ui.Answer())
            Ui.Finish(ar)
            Assert.Equal("1", C.Sql("SELECT HYOUSHIM WHERE KENMEIID='HS01' AND HYOUSHINO='002'").Rows(0)("DELMARK").ToString)
            Assert.Equal({"001"}, C.Sql("SELECT MITU_HS01-1 WHERE KID='HS' AND (DELMARK IS NULL OR DELMARK='')").Rows.Cast(Of DataRow).Select(Function(r) r("ZID").ToString).ToArray())
            Assert.Equal(1, Ui.Run(Function() grid.Rows.Count))

            'クリア asks, then empties the cover's fields.
            ar = Ui.Start(Sub() C.Ctl(Of Button)(f, "btnClear").PerformClick())
            Assert.StartsWith("現在の内容をクリア", Ui.Answer(DialogResult.Yes))
            Ui.Finish(ar)
            Assert.Equal({"", "", "0"}, Ui.Run(Function() {C.Ctl(Of TextBox)(f, "txtTSAKI").Text, C.Ctl(Of TextBox)(f, "txtNEBIKI").Text, kingaku.Text}))
        Finally
            Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub PrintMenuPreviewsTheCoverTheWorkItemsAndTheDetailsFromTheirLayouts()
        Dim mdi = C.Start("HP01")
        Try
            Dim f = Covers(mdi, "HP01")
            C.SetText(C.Ctl(Of TextBox)(f, "txtTSAKI"), "甲商事")
            Dim ar As IAsyncResult = Nothing
            Dim p = PrintMenu(f, ar)
            'The cover with its letter (two pages), the work items, and the details in one frame.
            Check(p, "chkHYOSHI", "chkKAGAMI", "CHKKOUJI", "CHKSHOSAI", "rbLastKadd")
            Dim run = Ui.Start(Sub() C.Ctl(Of Button)(p, "btnPreview").PerformClick())
            Assert.Equal("表紙を印刷します。2", Preview(p))
            Assert.Equal("工事項目を印刷します。1", Preview(p))
            Assert.Equal("見積り明細を印刷します。1", Preview(p))
            Ui.Finish(run)
            'The cover alone, and the details with the separately aggregated costs in their own frame.
            Check(p, "chkHYOSHI", "CHKSHOSAI", "rbBETSU")
            run = Ui.Start(Sub() C.Ctl(Of Button)(p, "btnPreview").PerformClick())
            Assert.Equal("表紙を印刷します。1", Preview(p))
            Assert.Equal("見積り明細を印刷します。1", Preview(p))
            Ui.Finish(run)
            C.Click(C.Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar)
        Finally
            Finish(mdi)
        End Try
    End Sub
    'The PDF printer's files (cups-pdf writes them under the user's ~/PDF or its spool) written since t.
    Private Shared Function PrintedSince(t As Date) As String()
        Return {Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}.Where(Function(d) Directory.Exists(d)).
            SelectMany(Function(d) Directory.GetFiles(d, "*.pdf")).Where(Function(f) File.GetLastWriteTimeUtc(f) >= t AndAlso New FileInfo(f).Length > 0).ToArray()
    End Function

    <Fact>
    Public Sub PrintSendsTheDetailsToThePrinterWithTheTrialsSampleMark()
        Dim mdi = C.Start("HR01")
        Try
            Dim f = Covers(mdi, "HR01")
            Dim ar As IAsyncResult = Nothing
            Dim p = PrintMenu(f, ar)
            Check(p, "CHKSHOSAI", "rbLastKadd")
            Dim t As Date = Date.UtcNow.AddSeconds(-1)
            Dim run = Ui.Start(Sub() C.Ctl(Of Button)(p, "btnPreview").PerformClick())
            Box()
            'The preview's 印刷 prints its document on the chosen printer.
            Dim d = PrinterOK(p)
            Assert.Equal("PDF", Ui.Run(Function() d.Document.PrinterSettings.PrinterName))
            Dim job = Ui.Start(Sub() d.Document.Print())
            Ui.Finish(job)
            CloseView(d)
            Ui.Finish(run)
            C.Click(C.Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar)

            'Mono's printing draws little of the small text in its cells; the details' title and the mark show.
            Dim text As String = ""
            Assert.True(C.Until(Function()
                                    For Each pdf In PrintedSince(t)
                                        Dim pt = Process.Start(New ProcessStartInfo("pdftotext", pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                        text = pt.StandardOutput.ReadToEnd()
                                        pt.WaitForExit()
                                        If text.Contains("明") AndAlso text.Contains("サンプルです") Then Return True
                                    Next
                                    Return False
                                End Function), "no page of the details with the sample mark reached the printer")
        Finally
            Finish(mdi)
        End Try
    End Sub
    'エクスポート: picks the format, names the file in the save dialog and returns the closing message.
    Private Shared Function Export(p As frmPrtDialog, format As String, file As String) As String
        Ui.Run(Sub() C.Ctl(Of RadioButton)(p, format).Checked = True)
        Dim run = Ui.Start(Sub() C.Ctl(Of Button)(p, "Button1").PerformClick())
        C.PickFile(C.Ctl(Of SaveFileDialog)(p, "SaveFileDialog1"), file)
        Dim text As String = Box()
        Ui.Finish(run)
        Return text
    End Function

    <Fact>
    Public Sub ExportWritesTheCoverWorkItemsAndDetailsToExcelAndCsv()
        Dim mdi = C.Start("HX01")
        Try
            Dim f = Covers(mdi, "HX01")
            C.SetText(C.Ctl(Of TextBox)(f, "txtTSAKI"), "甲商事")
            C.SetText(C.Ctl(Of TextBox)(f, "txtNEBIKI"), "1000")
            Dim ar As IAsyncResult = Nothing
            Dim p = PrintMenu(f, ar)
            Check(p, "chkHYOSHI", "chkKAGAMI", "CHKKOUJI", "CHKSHOSAI", "rbLastKadd")
            Dim dir As String = Path.Combine(Path.GetTempPath(), "export_" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(dir)
            Assert.StartsWith("出力完了です ！", Export(p, "rbEXCEL", Path.Combine(dir, "HX01.xls")))
            Assert.StartsWith("出力完了です ！", Export(p, "rbCSV", Path.Combine(dir, "HX01.csv")))
            C.Click(C.Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar)
            'A cover with no discount (the form's default) exports as with 0.
            C.SetText(C.Ctl(Of TextBox)(f, "txtNEBIKI"), "")
            Dim ar2 As IAsyncResult = Nothing
            p = PrintMenu(f, ar2)
            Check(p, "chkHYOSHI", "CHKKOUJI")
            Assert.StartsWith("出力完了です ！", Export(p, "rbCSV", Path.Combine(dir, "HX01b.csv")))
            C.Click(C.Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar2)
            Assert.Contains("金額,""20,000""(税別)", File.ReadAllLines(Path.Combine(dir, "HX01b.csv")))
            'The Excel stand-in's file: a block per sheet, the cells tab-separated.
            Dim xls = File.ReadAllLines(Path.Combine(dir, "HX01.xls"))
            Assert.Equal({"表紙", "表紙2", "工事項目内訳", "明細"}, xls.Where(Function(l) l <> "" AndAlso Not l.Contains(vbTab)).ToArray())
            For Each cells In {"甲商事||殿", "金額| 19,000|(税別)", "'1．|内装工事|1|式|| 15,000", "|石膏ボード t12.5|10|m2|1,500|15,000|"}
                Assert.Contains(cells.Replace("|", vbTab), String.Join(vbLf, xls))
            Next
            Dim csv = File.ReadAllLines(Path.Combine(dir, "HX01.csv"))
            For Each l In {"工事名称,試験物件HX01", "金額,""19,000""(税別)", "2．,外構工事,,1,式,""5,000""", "合計,,,""19,000""", "石膏ボード,t12.5,""10"",""1,500"",""15,000"",", "総合計,""20,000"""}
                Assert.Contains(l, csv)
            Next
        Finally
            Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub PreviewReportsAMissingLayoutFile()
        Dim mdi = C.Start("HM01")
        Dim layout As String = Path.Combine(Application.StartupPath, "MITSUT.txt")
        Try
            Dim f = Covers(mdi, "HM01")
            Dim ar As IAsyncResult = Nothing
            Dim p = PrintMenu(f, ar)
            Check(p, "CHKSHOSAI", "rbLastKadd")
            File.Move(layout, layout & ".off")
            Dim run = Ui.Start(Sub() C.Ctl(Of Button)(p, "btnPreview").PerformClick())
            Box()
            Dim d = PrinterOK(p)
            'The preview renders the page; the page reports the missing file and ends the document.
            Dim job = Ui.Start(Sub()
                                   d.Document.PrintController = New PreviewPrintController
                                   d.Document.Print()
                               End Sub)
            Dim text As String = Nothing
            Dim limit As Date = Now.AddSeconds(30)
            Do Until job.IsCompleted OrElse Now > limit
                Dim t As String = Ui.Run(Function() Answer())
                If t IsNot Nothing Then text = t
                Threading.Thread.Sleep(100)
            Loop
            Ui.Finish(job)
            Assert.Equal("印刷用詳細情報ファイルが見つかりません。", text)
            CloseView(d)
            Ui.Finish(run)
            C.Click(C.Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar)
        Finally
            If File.Exists(layout & ".off") Then File.Move(layout & ".off", layout)
            Finish(mdi)
        End Try
    End Sub
End Class
