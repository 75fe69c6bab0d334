'Tests of the client's daily-report and cost jobs: 日報登録 (frmNIPPO), 外注実績登録 (frmGAICHU_NIPPO),
'集計確認 (frmSHUKIN) with its attendance-list print, and 工事原価確認 (frmGENKA_JIKKO) with its
'print and Excel output, each opened from the running client (MDIMain) against the real server
'(ServerHost) and checked by what the server then holds or what is printed or written. The helpers
'are those of ClientFormsTests.
Imports System.Drawing.Printing
Imports aldeDex
Imports Tests.ClientFormsTests

''' <summary>
''' Each test starts the client on a project id, seeds what it needs through Sql and SetVar, and
''' drives the form's controls on the UI thread through Ui.Run. It then reads back the server's rows
''' with Col or the grid's bound table with Rows. Where a click raises a confirmation, Ui.Start lets
''' the click run while the test answers each box with Ui.Answer in the order the form shows them,
''' and Ui.Finish waits for the handler to return. Every test ends in Finally with
''' ClientFormsTests.Finish, so a failed assertion still closes the client.
''' </summary>
Public Class ClientDailyCostTests
    ''' <summary>
    ''' Runs the query and turns each result row into the named columns joined by "|", in the
    ''' server's row order, so an expected array also checks the ORDER BY.
    ''' </summary>
    Private Shared Function Col(q As String, ParamArray names() As String) As String()
        Return Sql(q).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", names.Select(Function(n) r(n).ToString))).ToArray()
    End Function

    <Fact>
    Public Sub NippoRegistersTwoDaysThenUpdatesAndDeletes()
        Dim mdi = ClientFormsTests.Start("KN02", True)
        Try
            Menu(mdi, "ToolStripMenuItemNippouADD")
            Dim f = Child(Of frmNIPPO)(mdi)
            Dim d1 As New Date(Now.Year, Now.Month, 1)
            ' The report table is named by month, so the first of this month lands in NIPPO_yyMM
            ' of the current month, and both registered days share one table.
            Dim q As String = "SELECT NIPPO_" & d1.ToString("yyMM") & " WHERE KENMEIID='KN02' ORDER BY YMD"
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbShain").SelectedItem = "T01:日報太郎")
            ' A click before any work time is chosen must be refused with this message and must
            ' store nothing.
            Assert.Equal("作業時間を入力してください。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            ' The employee and both times are set again for each day, inside one UI call together
            ' with the date.
            For Each d In {d1, d1.AddDays(1)}
                Ui.Run(Sub()
                           Ctl(Of DateTimePicker)(f, "dtimeSAGYO").Value = d
                           Dim s = Ctl(Of ComboBox)(f, "cmbShain")
                           s.SelectedIndex = s.Items.IndexOf("T01:日報太郎")
                           Ctl(Of ComboBox)(f, "cmbSAGYOS").SelectedItem = "8:00"
                           Ctl(Of ComboBox)(f, "cmbSAGYOE").SelectedItem = "12:00"
                       End Sub)
                Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Next
            ' Both days must be stored under project KN02, in date order, as yyyyMMdd strings.
            Assert.Equal({d1.ToString("yyyyMMdd"), d1.AddDays(1).ToString("yyyyMMdd")}, Col(q, "YMD"))

            'SEL loads the second day's row; 登録 overwrites it after asking.
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            GridClick(grid, "SEL", "YMD", d1.AddDays(1).ToString("yyyyMMdd"))
            ' Selecting a row puts the form into update mode, which is what makes the next 登録 ask
            ' before overwriting.
            Assert.True(Ui.Run(Function() Ctl(Of CheckBox)(f, "chkUPDATE").Checked))
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbSAGYOE").SelectedItem = "17:00")
            ' The click is started without waiting, because the form blocks on the overwrite
            ' question until the test answers Yes, and then on the completion box.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)
            ' SAGYOT is the span of the chosen times: the first day stays 8:00 to 12:00, or 4, and
            ' the second becomes 8:00 to 17:00, or 9, with no break taken off.
            Assert.Equal({"4", "9"}, Col(q, "SAGYOT"))

            'DEL deletes the first day's row after asking.
            ar = Ui.Start(Sub() GridClick(grid, "DEL", "YMD", d1.ToString("yyyyMMdd")))
            Ui.Answer(DialogResult.Yes)
            Ui.Finish(ar)
            Assert.Equal({d1.AddDays(1).ToString("yyyyMMdd")}, Col(q, "YMD"))
        Finally
            ' Runs even when an assertion fails, so the next test starts from a closed client.
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub GaichuNippoRegistersOverwritesDeletesAndChangesProject()
        Dim mdi = ClientFormsTests.Start("KGN1")
        Try
            ' The two projects and the subcontractor are inserted only when KGN1 is absent, so
            ' repeated runs against the same server do not duplicate them.
            If Sql("SELECT KENMEIM WHERE IID='KGN1'").Rows.Count = 0 Then
                Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KGN1','1','外注邸','ｶﾞｲ')")
                Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KGN2','1','別邸','ﾍﾞ')")
                Sql("INSERT TSAKIM (IID,NAMAE,GAICHU) VALUES ('G01','山田工務店','1')")
            End If
            ' The client reads its subcontractor list from this variable, so it is refreshed from
            ' the server before the form builds its combo box.
            SetVar("_dtTSAKIM", Sql("SELECT TSAKIM WHERE AUTONO>0"))
            Menu(mdi, "tsmGAICHU_NIPPO")
            Dim f = Child(Of frmGAICHU_NIPPO)(mdi)
            Dim add = Ctl(Of Button)(f, "btnADD")
            ' With no work description typed, 登録 is refused with this message.
            Assert.Equal("登録する作業内容を入力してください。", ClickBox(add))
            ' Each entry is a description and an amount split at the colon. Both rows share the
            ' same subcontractor and a TIME of 3.
            For Each w In {"足場組立:50000", "足場解体:30000"}
                Ui.Run(Sub()
                           Dim g = Ctl(Of ComboBox)(f, "cmbGAICHU")
                           g.SelectedIndex = g.Items.IndexOf("G01:山田工務店")
                           Ctl(Of NumericUpDown)(f, "numTIME").Value = 3
                       End Sub)
                SetText(Ctl(Of TextBox)(f, "txtNAME"), w.Split(":"c)(0))
                SetText(Ctl(Of TextBox)(f, "txtKINGAKU"), w.Split(":"c)(1))
                Assert.Equal("データ登録完了です。", ClickBox(add))
            Next
            Dim q As String = "SELECT GNIPPO WHERE KENMEIID='KGN1' ORDER BY AUTONO"
            Assert.Equal({"足場組立", "足場解体"}, Col(q, "NAMAE"))
            Dim r = Sql(q).Rows(0)
            ' The first row also carries the subcontractor's code and name split into GCD and
            ' GNAME, the project name taken from KENMEIM and a TANTO of "000".
            Assert.Equal({"G01", "山田工務店", "3", "外注邸", "000"}, {r("GCD").ToString, r("GNAME").ToString, r("TIME").ToString, r("KENMEI").ToString, r("TANTO").ToString})

            '上書き登録 of the selected row.
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            GridClick(grid, "SEL", "NAMAE", "足場組立")
            ' SEL copies the stored amount back into the form, which the overwrite then edits.
            Assert.Equal("50000", Ui.Run(Function() Ctl(Of TextBox)(f, "txtKINGAKU").Text))
            SetText(Ctl(Of TextBox)(f, "txtKINGAKU"), "55000")
            Dim ar = Ui.Start(Sub() add.PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)
            ' The overwrite keeps the row in place by AUTONO order, so only the first amount
            ' changes, from 50000 to 55000.
            Assert.Equal({"55000", "30000"}, Col(q, "KINGAKU"))

            'DEL deletes the row.
            ar = Ui.Start(Sub() GridClick(grid, "DEL", "NAMAE", "足場解体"))
            Ui.Answer(DialogResult.Yes)
            Ui.Finish(ar)
            Assert.Equal({"足場組立"}, Col(q, "NAMAE"))

            '件名変更: the next row goes to the chosen project.
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnKenmei").PerformClick())
            ' The project picker is modal and opened from the click, so the test finds it among
            ' the open forms while the click is still running.
            Dim s = Opened(Of frmSelectKenmei)()
            Ui.Run(Sub() Ctl(Of ListBox)(s, "ListBox1").SelectedItem = "KGN2-1:別邸")
            Click(Ctl(Of Button)(s, "btnNext"))
            Ui.Finish(ar)
            Ui.Run(Sub() s.Dispose())
            ' After the picker, the form's project name shows the chosen project's NAMAE.
            Assert.Equal("別邸", Ui.Run(Function() Ctl(Of TextBox)(f, "txtKENMEI").Text))
            ' The apostrophes check that a name with quotes is stored through the SQL text exactly
            ' as typed.
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "養生 'A'")
            SetText(Ctl(Of TextBox)(f, "txtKINGAKU"), "8000")
            Assert.Equal("データ登録完了です。", ClickBox(add))
            ' Only the row registered after the change goes under KGN2. The earlier KGN1 row stays
            ' where it was.
            Assert.Equal({"別邸"}, Col("SELECT GNIPPO WHERE KENMEIID='KGN2'", "KENMEI"))
            Assert.Equal({"養生 'A'"}, Col("SELECT GNIPPO WHERE KENMEIID='KGN2'", "NAMAE"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    'A project with one estimate line (石膏ボード under 仕上材/ボード類), its daily reports in this month's
    'and last month's NIPPO tables, and a subcontract (GAICHU) line, as the forms would have stored them.
    Private Shared Sub CostProject(id As String)
        ' Sql fills err with the server's answer, and "OK" is what the asserts below expect from a
        ' successful INSERT.
        Dim err As String = ""
        ' The classification tree is seeded once, as a parent 301 named 仕上材 and its child 001
        ' named ボード類, and is reused on later runs.
        If Sql("SELECT BUNRUI WHERE ROOTNO='301'").Rows.Count = 0 Then
            Sql("INSERT BUNRUI (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE) VALUES ('301','','','仕上材','')")
            Sql("INSERT BUNRUI (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE) VALUES ('','301','001','','ボード類')")
        End If
        ' The client resolves classification names from _dtBUNRUI, so the variable is reloaded
        ' after any insert.
        SetVar("_dtBUNRUI", Sql("SELECT BUNRUI WHERE AUTONO>0"))
        ' The estimate table MITU_<id>-1 is created with the full column list the cost form reads.
        ' The header row KK comes first, and the single line then points at classification
        ' 301/001.
        Sql("CREATE MITU_" & id & "-1 KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        Sql("INSERT MITU_" & id & "-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','01','内装工事','KK')", err)
        Assert.Equal("OK", err)
        Sql("INSERT MITU_" & id & "-1 (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANI,TANKA,HOJOMODE,GENKAR,URINER,SURYOR,ROWNO,VIEWNO) VALUES ('01','301','001','Z0301','石膏ボード','10','枚','1000','M','0.8','1.2','1','1','1')", err)
        Assert.Equal("OK", err)
        ' When the probe SELECT answers ERR051, the month's table is created. Otherwise the
        ' existing table from an earlier run is reused.
        For Each mo In {Now, Now.AddMonths(-1)}
            Dim t As String = "NIPPO_" & mo.ToString("yyMM")
            Sql("SELECT " & t & " WHERE AUTONO=0", err)
            If err.Contains("ERR051") Then Sql("CREATE " & t & " YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,SAGYOS,SAGYOE,SAGYOT,SHIIRE,ROOTNO,BUNRUICD,KID,INDATE,UDATE")
        Next
        Dim ymd As String = Now.ToString("yyyyMM") & "01"
        ' This month holds a material report of 12 at 900, that is 10,800, and eight hours at
        ' 2500, that is 20,000. Last month holds four hours at 2500, that is 10,000, which only
        ' 別月データ取得 brings in.
        Sql("INSERT NIPPO_" & Now.ToString("yyMM") & " (YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,NAMAE,SURYO,TANI,TANKA,ROOTNO,BUNRUICD,KID,SHIIRE) VALUES ('" & ymd & "','Z:材料・作業','" & id & "','1','原価邸','T01:日報太郎','石膏ボード','12','枚','900','301','001','01','G01:山田工務店')", err)
        Assert.Equal("OK", err)
        Sql("INSERT NIPPO_" & Now.ToString("yyMM") & " (YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,NAMAE,SURYO,TANI,TANKA,SAGYOS,SAGYOE,SAGYOT) VALUES ('" & ymd & "','T:作業時間','" & id & "','1','原価邸','T01:日報太郎','作業時間','8','時間','2500','8:00','16:00','8')", err)
        Sql("INSERT NIPPO_" & Now.AddMonths(-1).ToString("yyMM") & " (YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,NAMAE,SURYO,TANI,TANKA,SAGYOS,SAGYOE,SAGYOT) VALUES ('" & Now.AddMonths(-1).ToString("yyyyMM") & "02','T:作業時間','" & id & "','1','原価邸','T01:日報太郎','作業時間','4','時間','2500','8:00','12:00','4')", err)
        Sql("SELECT GAICHU WHERE AUTONO=0", err)
        If err.Contains("ERR051") Then Sql("CREATE GAICHU KENMEIID,EDA,ROOTNO,BUNRUICD,NAMAE,KIKAKU,GAICHUCD,GAICHU,SURYO,TANKA,BIKOU,YOBI1,YOBI2,CHG,DELMARK,INDATE,UDATE")
        ' One subcontract line of 1 at 5000 gives the 外注金額 of 5,000 on the material's grouping.
        Sql("INSERT GAICHU (KENMEIID,EDA,ROOTNO,BUNRUICD,NAMAE,GAICHUCD,GAICHU,SURYO,TANKA) VALUES ('" & id & "','1','301','001','石膏ボード','G01','山田工務店','1','5000')", err)
        Assert.Equal("OK", err)
    End Sub

    ''' <summary>
    ''' Reads the grid's bound DataTable on the UI thread, with the named columns joined by "|". The
    ''' grid must be bound to a DataTable, or the cast fails.
    ''' </summary>
    Private Shared Function Rows(g As DataGridView, ParamArray cols() As String) As String()
        Return Ui.Run(Function() CType(g.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", cols.Select(Function(c) r(c).ToString))).ToArray())
    End Function

    <Fact>
    Public Sub GenkaShowsBudgetActualsAndDifferenceByGrouping()
        Dim mdi = ClientFormsTests.Start("KC01", True)
        Try
            CostProject("KC01")
            Menu(mdi, "ToolStripButton4")
            ' The cost form is not an MDI child here, so it is found among the application's open
            ' forms.
            Dim f = Opened(Of frmGENKA_JIKKO)()
            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
            Dim cols = {"NAMAE", "GENKA", "MITUMORI", "NIPPO", "GAICHUKINGAKU", "SA"}
            '見積原価, 提出金額, 完成工事原価 (this month's reports), 外注金額 and 差額, by 大分類, 小分類, then 全明細.
            Dim expect = {"|8,000|12,000|10,800|5,000|1,200", "|0|0|20,000|0|▲20,000"}
            Assert.Equal({"仕上材" & expect(0), "労務費" & expect(1)}, Rows(g, cols))
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup2").Checked = True)
            Click(Ctl(Of Button)(f, "btnSTART"))
            Assert.Equal({"ボード類" & expect(0), "労務費" & expect(1)}, Rows(g, cols))
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup3").Checked = True)
            Click(Ctl(Of Button)(f, "btnSTART"))
            Assert.Equal({"石膏ボード" & expect(0), "作業時間" & expect(1)}, Rows(g, cols))

            '別月データ取得 from last month adds that month's reports.
            Ui.Run(Sub() Ctl(Of DateTimePicker)(f, "dtpSTART").Value = Now.AddMonths(-1))
            Click(Ctl(Of Button)(f, "btnNIPPO"))
            ' Last month's four hours add 10,000 to labour, giving 30,000 and ▲30,000, while the
            ' material line is unchanged.
            Assert.Equal({"石膏ボード" & expect(0), "作業時間|0|0|30,000|0|▲30,000"}, Rows(g, cols))
            ' The total matches all 見積原価 less all 完成工事原価: 8,000 − (10,800 + 30,000) = −32,800.
            Assert.Equal("-32,800", Ui.Run(Function() Ctl(Of Label)(f, "lblSA_TOTAL").Text))
        Finally
            Ui.Run(Sub() Application.OpenForms.OfType(Of frmGENKA_JIKKO)().ToList().ForEach(Sub(x) x.Close()))
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    'Reports of the employee T01 on the 28th two months ago (work time of one project, material of
    'another from a supplier) and on the 1st of last month: a range over two monthly NIPPO tables.
    <Fact>
    Public Sub ShukinTotalsOverTwoMonthsAndPrintsTheAttendanceList()
        Dim mdi = ClientFormsTests.Start("KS01", True)
        Try
            ' The 28th two months back exists in every month, so the range always crosses from one
            ' monthly table into the next.
            Dim d1 = New Date(Now.AddMonths(-2).Year, Now.AddMonths(-2).Month, 28)
            Dim d2 = New Date(Now.AddMonths(-1).Year, Now.AddMonths(-1).Month, 1)
            Dim cols As String = " (YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,NAMAE,SURYO,TANKA,SAGYOS,SAGYOE,SAGYOT,SHIIRE) VALUES ('"
            ' Each value is the rest of an INSERT's VALUES list after the opening quote. It starts
            ' with the yyyyMMdd date, and cols supplies the column names.
            For Each v In {d1.ToString("yyyyMMdd") & "','T:作業時間','KS01','1','集計邸','T01:日報太郎','作業時間','8','2000','7:30','17:30','8','",
                           d1.ToString("yyyyMMdd") & "','Z:材料・作業','KS02','1','別件邸','T01:日報太郎','生コン','3','5000','','','','S01:東邦建材",
                           d2.ToString("yyyyMMdd") & "','T:作業時間','KS01','1','集計邸','T01:日報太郎','作業時間','4','1000','8:00','12:00','4','"}
                ' Characters 2 to 5 of yyyyMMdd are yyMM, which picks the month's NIPPO table for
                ' each row.
                Dim t As String = "NIPPO_" & v.Substring(2, 4)
                Dim err As String = ""
                Sql("SELECT " & t & " WHERE AUTONO=0", err)
                If err.Contains("ERR051") Then Sql("CREATE " & t & " YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,SAGYOS,SAGYOE,SAGYOT,SHIIRE,ROOTNO,BUNRUICD,KID,INDATE,UDATE")
                Sql("INSERT " & t & cols & v & "')", err)
                Assert.Equal("OK", err)
            Next
            Menu(mdi, "ToolStripMenuItemNippouHOSEI")
            Dim f = Child(Of frmSHUKIN)(mdi)
            Dim run = Ctl(Of Button)(f, "btnSTART")
            Ui.Run(Sub()
                       Ctl(Of DateTimePicker)(f, "dtpSTART").Value = d1
                       ' An end date one day before the start must be refused.
                       Ctl(Of DateTimePicker)(f, "dtpEND").Value = d1.AddDays(-1)
                   End Sub)
            Assert.Equal("日付の範囲を確認してください。", ClickBox(run))
            Ui.Run(Sub() Ctl(Of DateTimePicker)(f, "dtpEND").Value = d2)

            '集計表示実行: 総作業費用 and 総作業時間 by day, employee, supplier and project.
            Dim totals = Function(rb As String) As String()
                             Ui.Run(Sub() Ctl(Of RadioButton)(f, rb).Checked = True)
                             Click(run)
                             ' Rows are sorted so that the comparison does not depend on the order
                             ' the form groups them.
                             Return Rows(Ctl(Of DataGridView)(f, "dgSHUKEI2"), "KEY", "TOTAL", "TOTALTIME").OrderBy(Function(x) x).ToArray()
                         End Function
            ' The totals match summing TANKA and SAGYOT rather than SURYO × TANKA: on d1 the total
            ' is 2000 + 5000 = 7000 with 8 hours, and on d2 it is 1000 with 4.
            Assert.Equal({d1.ToString("yyyyMMdd") & "|7000|8", d2.ToString("yyyyMMdd") & "|1000|4"}, totals("rbDay"))
            Assert.Equal({"T01:日報太郎|8000|12"}, totals("rbSHAIN"))
            ' The work-time rows have no supplier, so they group under an empty key with 2000 +
            ' 1000 and 8 + 4 hours. The material row has no time, so its TOTALTIME is empty.
            Assert.Equal({"|3000|12", "S01:東邦建材|5000|"}, totals("rbSHIIRE"))
            Assert.Equal({"(KS01-1)集計邸|3000|12", "(KS02-1)別件邸|5000|"}, totals("rbKENMEI"))

            '出勤リスト印刷 of the start month, from the layout beside the exe wherever the client was started.
            Dim cwd As String = Environment.CurrentDirectory
            ' Moving the working directory away shows that the layout is found beside the
            ' executable, not relative to the current directory.
            Environment.CurrentDirectory = Path.GetTempPath()
            ' One second is taken off so that a PDF written within the same second as the click
            ' still counts as new.
            Dim since As Date = Date.UtcNow.AddSeconds(-1)
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnPRT").PerformClick())
            Try
                Assert.Equal(d1.Month & "月分の全社員の出勤リストを発行します。よろしいですか？", Ui.Answer(DialogResult.Yes))
                Dim pd = Ctl(Of PrintDialog)(f, "PrintDialog1")
                ' The print dialog opens modally from the running click, so the test waits until
                ' it is visible before pressing its button.
                Assert.True(Until(Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.Modal AndAlso x.Visible))))
                ' The dialog's OK button is a private field, so it is read by reflection with the
                ' ANY flags and clicked.
                Ui.Run(Sub() CType(GetType(PrintDialog).GetField("accept_button", ANY).GetValue(pd), Button).PerformClick())
                Dim d = Opened(Of PrintPreviewDialog)()
                'The preview's pages, rendered as the preview renders them, from the layout's rows.
                Dim pc As New PreviewPrintController
                ' The preview controller renders the pages in memory, so the page count can be
                ' read from GetPreviewPageInfo.
                Ui.Run(Sub() d.Document.PrintController = pc)
                Ui.Finish(Ui.Start(Sub() d.Document.Print()))
                ' One page per five employees, rounded up: for 7 employees, (7 + 4) \ 5 = 2 pages.
                Assert.Equal((CType(GetVar("_dtSHAIN"), DataTable).Rows.Count + 4) \ 5, pc.GetPreviewPageInfo().Length)
                Assert.Equal(36, Field(Of DataTable)(f, "dtFILE").Rows.Count)
                'Its 印刷 sends them to the printer.
                Ui.Run(Sub() d.Document.PrintController = New StandardPrintController)
                Ui.Finish(Ui.Start(Sub() d.Document.Print()))
                Ui.Run(Sub() d.DialogResult = DialogResult.Cancel)
                Ui.Finish(ar)
            Finally
                ' Restored before the PDF search, so later tests see the original directory.
                Environment.CurrentDirectory = cwd
            End Try
            'The page reaches the PDF printer (whose text Mono's printing leaves to the first employee's name).
            Dim first As String = CType(GetVar("_dtSHAIN"), DataTable).Rows(0)("NAMAE").ToString
            Dim text As String = ""
            Assert.True(Until(Function()
                                  ' PDFs are sought in the two CUPS-PDF output folders that exist,
                                  ' newer than the click, and Until retries while the spooler is
                                  ' still writing.
                                  For Each pdf In {Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}.Where(Function(x) Directory.Exists(x)).SelectMany(Function(x) Directory.GetFiles(x, "*.pdf")).Where(Function(x) File.GetLastWriteTimeUtc(x) >= since)
                                      ' pdftotext with "-" writes the extracted text to standard
                                      ' output, which is read to the end before waiting for the
                                      ' process.
                                      Dim pt = Process.Start(New ProcessStartInfo("pdftotext", pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                      text = pt.StandardOutput.ReadToEnd()
                                      pt.WaitForExit()
                                      If text.Contains(first) Then Return True
                                  Next
                                  Return False
                              End Function), "no attendance list reached the printer")
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub GenkaSavesFreeInformationFromTheFormAndTheGrid()
        Dim mdi = ClientFormsTests.Start("KC02", True)
        Try
            CostProject("KC02")
            Menu(mdi, "ToolStripButton4")
            Dim f = Opened(Of frmGENKA_JIKKO)()
            Dim add = Ctl(Of Button)(f, "btnKIJI_ADD")
            ' Before a grouping is shown there is no classification to register against, and the
            ' click is refused with this message.
            Assert.Equal("登録する分類を選択してください。", ClickBox(add))
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup3").Checked = True)
            Click(Ctl(Of Button)(f, "btnSTART"))

            'フリー情報登録 of the second line (作業時間): 実行予算額, 増減 and a note.
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbBUNRUI2").SelectedItem = "作業時間")
            ' txtYGAIF and txtYGAIB are stored as JIKKO1 and JIKKO2, and txtZOGEN as ZOGEN.
            SetText(Ctl(Of TextBox)(f, "txtYGAIF"), "25000")
            SetText(Ctl(Of TextBox)(f, "txtYGAIB"), "22000")
            SetText(Ctl(Of TextBox)(f, "txtZOGEN"), "-3000")
            SetText(Ctl(Of TextBox)(f, "txtKIJI"), "応援1名")
            Dim ar = Ui.Start(Sub() add.PerformClick())
            Assert.StartsWith("登録分類データにフリー入力のデータを登録します。", Ui.Answer(DialogResult.Yes))
            Assert.Equal("登録しました。", Ui.Answer())
            Ui.Finish(ar)
            Dim q As String = "SELECT JK_KIJI WHERE KENMEIID='KC02' ORDER BY AUTONO"
            ' The labour line is saved with ROOTNO and BUNRUICD both 8000, as the form assigns
            ' them to 作業時間.
            Assert.Equal({"8000|8000|作業時間|25000|22000|-3000|応援1名"}, Col(q, "ROOTNO", "BUNRUICD", "NAMAE", "JIKKO1", "JIKKO2", "ZOGEN", "KIJI"))

            'Editing a cell of the grid saves its line (石膏ボード) too; 表示 shows what is saved.
            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
            ' Setting the cell's value is enough to save the line at once, with no button. The row
            ' is added with empty budget fields and the note in KIJI.
            Ui.Run(Sub() g.Rows(0).Cells("BIKOU").Value = "搬入済")
            Assert.Equal({"8000|8000|作業時間|25000|22000|-3000|応援1名", "301|001|石膏ボード||||搬入済"}, Col(q, "ROOTNO", "BUNRUICD", "NAMAE", "JIKKO1", "JIKKO2", "ZOGEN", "KIJI"))
            Click(Ctl(Of Button)(f, "btnSTART"))
            ' After reloading, saved amounts show with thousands separators, and KIJI appears in
            ' the grid's BIKOU column.
            Assert.Equal({"石膏ボード|||搬入済", "作業時間|25,000|22,000|応援1名"}, Rows(g, "NAMAE", "JIKKO1", "JIKKO2", "BIKOU"))
        Finally
            Ui.Run(Sub() Application.OpenForms.OfType(Of frmGENKA_JIKKO)().ToList().ForEach(Sub(x) x.Close()))
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub GenkaPreviewsFromItsLayoutAndWritesExcel()
        Dim mdi = ClientFormsTests.Start("KC03", True)
        Try
            CostProject("KC03")
            Menu(mdi, "ToolStripButton4")
            Dim f = Opened(Of frmGENKA_JIKKO)()
            '印刷: the printer dialog, then the preview of every line from GSHUKEI.txt beside the exe, with
            'no printer saved by an earlier print.
            SetVar("PrinterName_SHOSAI", "")
            SetVar("PrinterName_HYOUSHI", "")
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "Button1").PerformClick())
            Dim pd = Ctl(Of PrintDialog)(f, "PrintDialog1")
            Assert.True(Until(Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.Modal AndAlso x.Visible))))
            Ui.Run(Sub() CType(GetType(PrintDialog).GetField("accept_button", ANY).GetValue(pd), Button).PerformClick())
            Dim d = Opened(Of PrintPreviewDialog)()
            Dim pc As New PreviewPrintController
            Ui.Run(Sub() d.Document.PrintController = pc)
            Ui.Finish(Ui.Start(Sub() d.Document.Print()))
            ' With one material and one labour line, the whole preview fits on a single page.
            Assert.Equal(1, pc.GetPreviewPageInfo().Length)
            Assert.Equal(2, Field(Of Integer)(f, "_intK"))
            Ui.Run(Sub() d.DialogResult = DialogResult.Cancel)
            Ui.Finish(ar)

            'EXCEL: the file chosen in the save dialog, written through Excel (its stand-in writes the cells as text).
            Dim xls As String = Path.Combine(Path.GetTempPath(), "genka_KC03.xls")
            If File.Exists(xls) Then File.Delete(xls)
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "Button2").PerformClick())
            Dim sd = Ctl(Of SaveFileDialog)(f, "SaveFileDialog1")
            Assert.True(Until(Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.Modal AndAlso x.Visible))))
            Ui.Run(Sub()
                       ' The save dialog's file name box and save button are private fields, so
                       ' the path is typed and the button pressed by reflection.
                       CType(GetType(FileDialog).GetField("fileNameComboBox", ANY).GetValue(sd), ComboBox).Text = xls
                       CType(GetType(FileDialog).GetField("openSaveButton", ANY).GetValue(sd), Button).PerformClick()
                   End Sub)
            Assert.StartsWith("出力完了です ！", Ui.Answer())
            Ui.Finish(ar)
            ' Each line is split on tabs and its empty cells are dropped, so the assertions
            ' compare only the filled cells joined by "|".
            Dim lines = File.ReadAllLines(xls).Select(Function(l) String.Join("|", l.Split(ControlChars.Tab).Where(Function(c) c <> ""))).ToArray()
            Assert.Contains("件 名　試験物件KC03", lines)
            ' The cells are in this order: number, 大分類, 見積原価 8,000, 外注金額 5,000 and this month's
            ' 完成工事原価 10,800.
            Assert.Contains("1|仕上材|8,000|5,000|10,800", lines)
            Assert.Contains("2|労務費|0|0|20,000", lines)
            ' The subcontractor's line of the export carries its name and two flag cells.
            Assert.Contains("山田工務店|有|無", lines)
        Finally
            ' The cost form was opened outside the MDI children, so it is closed on the UI thread
            ' before the client is finished.
            Ui.Run(Sub() Application.OpenForms.OfType(Of frmGENKA_JIKKO)().ToList().ForEach(Sub(x) x.Close()))
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
End Class
