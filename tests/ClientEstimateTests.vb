'Tests of the client's estimate jobs: 見積り登録 (frmMITUMORI2 with frmZairyoSelect, frmSS, frmDG,
'簡易プレビュー and 件名変更), 実行予算額調整 (frmKakeritsu) and 外注予算登録 (frmGAICHU_MITU), each from
'MDIMain's menu against the real server (ServerHost), checked by what the server then holds. The
'helpers are those of ClientFormsTests.
Imports Tests.ClientFormsTests
Imports aldeDex

''' <summary>
''' Every test here starts the client on a project ID with ClientFormsTests.Start and ends it in its
''' Finally block, so a failed assertion still closes the client before the next test starts.
''' </summary>
Public Class ClientEstimateTests
    'A master category 401 / 001 with two items, a unit, a labour rate, and a work item 01 in the project's estimate table.
    Private Shared Sub Seed(id As String)
        Dim err As String = ""
        ' The master rows are written only when category 401 is absent, so Seed can run again for
        ' another project (KA02, KE03) without duplicating them.
        If Sql("SELECT BUNRUI WHERE ROOTNO='401'").Rows.Count = 0 Then
            ' A root row (ROOTNO 401, empty OYAID) and a child row under it (OYAID 401, BUNRUICD
            ' 001) form the two-level tree that the tests later pick with the prefixes "401:" and
            ' "001:".
            Sql("INSERT BUNRUI (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1) VALUES ('401','','','仕上材','','')")
            Sql("INSERT BUNRUI (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1) VALUES ('','401','001','','ボード','')")
            ' The item IID is the root, the category and MID joined: 401 & 001 & 0001 gives
            ' 4010010001.
            Sql("INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA) VALUES ('401','仕上材','001','4010010001','0001','石膏ボード','t12.5','枚','600')")
            Sql("INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA) VALUES ('401','仕上材','001','4010010002','0002','ケイカル板','t6','枚','900')", err)
            ' The labour rate sits under ROOTNO 900, which is exactly what the _dtRoumu query
            ' below selects.
            Sql("INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,TANKA) VALUES ('900','労務費','01','00040','0040','内装工','16000')", err)
            Assert.Equal("OK", err)
        End If
        'The caches MDIMain fills at its start (categories, labour rates).
        SetVar("_dtBUNRUI", Sql("SELECT BUNRUI WHERE AUTONO>0"))
        ' Start runs before Seed in every test, so the caches filled at start lack these rows
        ' until they are set again here.
        SetVar("_dtRoumu", Sql("SELECT ZMASTER WHERE ROOTNO='900' ORDER BY IID"))
        ' The probe asks for AUTONO=0 and so reads no rows; only an ERR051 answer leads to the
        ' CREATE, so Seed also works on a project whose table already exists.
        Sql("SELECT MITU_" & id & "-1 WHERE AUTONO=0", err)
        If err.Contains("ERR051") Then Sql("CREATE MITU_" & id & "-1 KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        ' The work item row has KID 'KK' and ZID 01; estimate lines point at it through KID '01',
        ' as the asserted rows below show.
        Sql("INSERT MITU_" & id & "-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','01','内装工事','KK')", err)
        Assert.Equal("OK", err)
    End Sub

    'Clicks a grid's button cell in row r.
    Private Shared Sub GridClick(g As DataGridView, button As String, r As Integer)
        ' OnCellContentClick is protected, so reflection raises it on the UI thread with the
        ' button column's index and row r, and the grid's content-click handlers run as for a
        ' user's click.
        Ui.Run(Sub() g.GetType().GetMethod("OnCellContentClick", ANY).Invoke(g, New Object() {New DataGridViewCellEventArgs(g.Columns(button).Index, r)}))
    End Sub

    Private Shared Function Rows(q As String, ParamArray cols() As String) As String()
        ' Each row becomes its chosen columns joined by ":"; for example, SURYO and KINGAKU of the
        ' edited line give "4:3,600".
        Return Sql(q).Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", cols.Select(Function(c) r(c).ToString))).ToArray()
    End Function

    'Clicks b, which opens the project chooser, and chooses the project key ("ID-EDA") there.
    Private Shared Sub ChooseProject(b As Button, key As String)
        ' The chooser is modal, so the click runs through Ui.Start and this thread drives
        ' frmSelectKenmei until btnNext returns control.
        Dim ar = Ui.Start(Sub() b.PerformClick())
        Dim sk = Opened(Of frmSelectKenmei)()
        ' The ":" after the key keeps "KA02-1" from matching an item such as "KA02-10".
        Pick(Ctl(Of ListBox)(sk, "ListBox1"), key & ":")
        Click(Ctl(Of Button)(sk, "btnNext"))
        Ui.Finish(ar)
        Done(sk)
    End Sub

    Private Shared Sub Pick(c As ListControl, prefix As String)
        Ui.Run(Sub()
                   ' ListControl has no Items collection, so the list is read through the concrete
                   ' ComboBox or ListBox.
                   Dim items = If(TypeOf c Is ComboBox, CType(c, ComboBox).Items.Cast(Of Object), CType(c, ListBox).Items.Cast(Of Object))
                   ' FindIndex gives -1 when no item has the prefix, and setting SelectedIndex to
                   ' -1 clears the selection instead of throwing.
                   c.SelectedIndex = items.ToList().FindIndex(Function(i) i.ToString.StartsWith(prefix))
               End Sub)
    End Sub

    <Fact>
    Public Sub EstimateEntryAddsEditsDeletesReordersAndSavesLines()
        Dim mdi = ClientFormsTests.Start("KE01")
        Try
            Seed("KE01")
            Dim est = Estimate(mdi)
            Dim add = Ctl(Of Button)(est, "btnListAdd")
            ShowTab(add)
            ' With no detail name entered, the first add is refused with a box before anything
            ' reaches the server.
            Assert.Equal("詳細名称が入力されていません。", ClickBox(add))

            'A line picked through the category and item combos.
            Pick(Ctl(Of ComboBox)(est, "cmbBunrui1"), "401:")
            ' The combos are chosen in order (category, sub-category, item), each by its key
            ' prefix; the quantity of 10 at the item's price of 600 is stored as 6,000 below.
            Pick(Ctl(Of ComboBox)(est, "cmbBUNRUI2"), "001:")
            Pick(Ctl(Of ComboBox)(est, "cmbZMASTER"), "4010010001:")
            SetText(Ctl(Of TextBox)(est, "txtSURYO"), "10")
            Click(add)
            'One through データ選択ウインドウ: category tree, sub-category, item, quantity, 送信.
            Dim pickWin = Ctl(Of Button)(est, "btnGetMaster")
            ShowTab(pickWin)
            ' frmZairyoSelect is modal, so it is opened through Ui.Start and finished only after
            ' 送信 (btnADD) has closed it.
            Dim ar = Ui.Start(Sub() pickWin.PerformClick())
            Dim z = Opened(Of frmZairyoSelect)()
            Ui.Run(Sub()
                       Dim tv = Ctl(Of TreeView)(z, "TreeView1")
                       tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith("401:"))
                   End Sub)
            ' Row 0 is the only sub-category seeded under 401 (001 ボード).
            GridClick(Ctl(Of DataGridView)(z, "dgBUNRUI2"), "SID", 0)
            Dim last = Ctl(Of DataGridView)(z, "dgLAST")
            ' The item row is found by its IID rather than by position, so the test does not
            ' depend on the grid's order.
            GridClick(last, "SEL", Ui.Run(Function() last.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("IID").Value) = "4010010002").Index))
            SetText(Ctl(Of TextBox)(z, "txtSURYO"), "3")
            Click(Ctl(Of Button)(z, "btnADD"))
            Ui.Finish(ar)
            Assert.Equal({"4010010002", "ケイカル板", "3", "900"}, Ui.Run(Function() {Ctl(Of TextBox)(est, "txtIID").Text, Ctl(Of TextBox)(est, "txtSAGYONAME").Text, Ctl(Of TextBox)(est, "txtSURYO").Text, Ctl(Of TextBox)(est, "txtKINGAKU").Text}))
            Click(add)
            Dim t As String = "MITU_KE01-1"
            ' Only HOJOMODE 'M' rows are lines, which leaves out the 'KK' work item row; KINGAKU
            ' is stored formatted, so 3 × 900 is "2,700".
            Assert.Equal({"01:4010010001:石膏ボード:10:600:6,000", "01:4010010002:ケイカル板:3:900:2,700"}, Rows("SELECT " & t & " WHERE HOJOMODE='M' ORDER BY AUTONO", "KID", "ZID", "NAMAE", "SURYO", "TANKA", "KINGAKU"))

            'One through 検索 (frmSS); an empty search word is refused first.
            Dim search = Ctl(Of Button)(est, "btnExpr")
            ar = Ui.Start(Sub() search.PerformClick())
            ' The empty search word is refused by a box before frmSS appears.
            Assert.Equal("検索語句を入力してください。", Ui.Answer())
            Dim ss = Opened(Of frmSS)()
            SetText(Ctl(Of TextBox)(ss, "txtNAME"), "石膏")
            Click(Ctl(Of Button)(ss, "Button1"))
            Dim sg = Ctl(Of DataGridView)(ss, "DataGridView1")
            Dim found = Cells(sg, "IID")
            Assert.Contains("4010010001", found)
            ' Clicking SEL raises a question box, so the click runs through Ui.Start; Yes closes
            ' the search window, and the inner click is finished before the outer search button.
            Dim ar2 = Ui.Start(Sub() GridClick(sg, "SEL", Array.IndexOf(found, "4010010001")))
            Assert.Equal("検索ウインドウを閉じますか？", Ui.Answer(DialogResult.Yes))
            Ui.Finish(ar2)
            Ui.Finish(ar)
            SetText(Ctl(Of TextBox)(est, "txtSURYO"), "5")
            Click(add)
            Dim mitu = Ctl(Of DataGridView)(est, "dgMITU")
            ' The grid holds the three added lines in the order they were added.
            Assert.Equal({"石膏ボード", "ケイカル板", "石膏ボード"}, Ui.Run(Function() mitu.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NAMAE").Value)).ToArray()))

            'Edit: 選択 loads the line, 見積り登録 overwrites it after a question.
            GridClick(mitu, "SEL", 1)
            Assert.Equal("4010010002", Ctl(Of TextBox)(est, "txtIID").Text)
            SetText(Ctl(Of TextBox)(est, "txtSURYO"), "4")
            ar = Ui.Start(Sub() add.PerformClick())
            Assert.StartsWith("データ選択後の修正データです。", Ui.Answer(DialogResult.Yes))
            Ui.Finish(ar)
            ' Only one live row remains for that item, so the line was overwritten rather than
            ' added: 4 × 900 = 3,600.
            Assert.Equal({"4:3,600"}, Rows("SELECT " & t & " WHERE ZID='4010010002' AND (DELMARK IS NULL OR DELMARK='')", "SURYO", "KINGAKU"))
            'Delete: the grid's 削除 marks the line deleted.
            ar = Ui.Start(Sub() GridClick(mitu, "DEL", 0))
            ' The question names the line by its name followed by its spec, as "石膏ボードt12.5", taken
            ' from the master row seeded above.
            Assert.EndsWith("「石膏ボードt12.5」を削除します。よろしいですか？" & vbNewLine, Ui.Answer(DialogResult.Yes))
            Ui.Finish(ar)
            Dim live = "SELECT " & t & " WHERE HOJOMODE='M' AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
            ' The deleted row stays in the table with DELMARK set; the live query leaves it out,
            ' which keeps ケイカル板 and the later 石膏ボード in AUTONO order.
            Assert.Equal({"ケイカル板", "石膏ボード"}, Rows(live, "NAMAE"))
            'Reorder: ↑ on the last line; the order is saved when the form closes.
            Ui.Run(Sub() mitu.Rows(1).Selected = True)
            Dim up = Ctl(Of Button)(est, "btnUP")
            ShowTab(up)
            Click(up)
            Assert.Equal({"石膏ボード", "ケイカル板"}, Ui.Run(Function() mitu.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NAMAE").Value)).ToArray()))
            'The mode radios set the work item's calculation mode.
            Dim roumu = Ctl(Of RadioButton)(est, "rbROUMU")
            ShowTab(roumu)
            Ui.Run(Sub() roumu.Checked = True)
            Assert.Equal("労務費追加モード", Ctl(Of Label)(est, "lblSMode").Text)
            Click(Ctl(Of Button)(est, "btnClose"))
            Dim ids = Rows(live, "AUTONO")
            ' On close, the order is saved as a KID 01, ROWNO 99999 row whose NAMAE lists AUTONOs
            ' by commas in display order: live AUTONO order is ケイカル板 (ids(0)), 石膏ボード (ids(1)), and
            ' after ↑ the display gives ids(1),ids(0).
            Assert.Equal({ids(1) & "," & ids(0)}, Rows("SELECT " & t & " WHERE KID='01' AND ROWNO='99999'", "NAMAE"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    'Two estimate lines of the project, as 見積り登録 writes them.
    Private Shared Sub Lines(id As String)
        Dim err As String = ""
        For Each v In {"'4010010001','石膏ボード','10','600','6000','1'", "'4010010002','ケイカル板','3','900','2700','2'"}
            ' Both lines hang on work item 01 in category 401/001 with plain KINGAKU figures, 10 ×
            ' 600 = 6000 and 3 × 900 = 2700, and ROWNO 1 and 2.
            Sql("INSERT MITU_" & id & "-1 (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANKA,KINGAKU,ROWNO,VIEWNO,TANI,HOJOMODE) VALUES ('01','401','001'," & v & ",'1','枚','M')", err)
            Assert.Equal("OK", err)
        Next
    End Sub

    Private Shared Function Cells(g As DataGridView, col As String) As String()
        ' Cell values are read on the UI thread and returned as strings in row order.
        Return Ui.Run(Function() g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(col).Value.ToString).ToArray())
    End Function

    <Fact>
    Public Sub KakeritsuFiltersSetsRatesRecalculatesSavesDeletesAndReadsKOUJIK()
        Dim mdi = ClientFormsTests.Start("KA01")
        Try
            Seed("KA01")
            Lines("KA01")
            Menu(mdi, "ttKAKERITSU")
            Dim f = Child(Of frmKakeritsu)(mdi)
            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
            Assert.Equal({"石膏ボード", "ケイカル板"}, Cells(g, "NAMAE"))
            'Filter by category and back.
            Pick(Ctl(Of ComboBox)(f, "cmbSBUNRUI"), "001:")
            ' Both seeded lines are in sub-category 001 and work item 01, so each filter must keep
            ' two rows.
            Assert.Equal(2, Ui.Run(Function() g.Rows.Count))
            Pick(Ctl(Of ComboBox)(f, "cmbKOJIKOUMOKU"), "01:")
            Assert.Equal(2, Ui.Run(Function() g.Rows.Count))
            'A rate typed in the grid; closing before saving asks, and No keeps the form.
            Ui.Run(Sub()
                       ' The rates are typed into the grid only; nothing is on the server until
                       ' 登録.
                       g.Rows(0).Cells("GENKAR").Value = "0.8"
                       g.Rows(1).Cells("URINER").Value = "1.2"
                   End Sub)
            ' Closing with unsaved edits asks first, and No leaves the form open with its edits.
            Assert.StartsWith("データの修正・追加がありますがサーバーに登録していません。", ClickBox(Ctl(Of Button)(f, "btnClose"), DialogResult.No))
            '諸経費・管理費: an overhead (9900) of 10% over the work and one (9010) of 5% on each work item (frmADD_Keihi); 再計算 prices them.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnBUNRUIADD").PerformClick())
            Dim kh = Opened(Of frmADD_Keihi)()
            Ui.Run(Sub()
                       ' The overheads are ticked in the DataTable behind the grid; CHK "1"
                       ' selects a row and RITSU is a percentage.
                       Dim keihi = CType(Ctl(Of DataGridView)(kh, "DataGridView1").DataSource, DataTable)
                       Dim r = keihi.Select("BUNRUICD='9900'")(0)
                       r("CHK") = "1" : r("RITSU") = "10"
                       r = keihi.Select("BUNRUICD='9010'")(0)
                       r("CHK") = "1" : r("RITSU") = "5"
                   End Sub)
            Click(Ctl(Of Button)(kh, "btnADD"))
            Ui.Finish(ar)
            Assert.Equal("計算処理が終了しました。", ClickBox(Ctl(Of Button)(f, "btnReCal")))
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            ' Saving asks three boxes in turn: the confirmation, then completion with the
            ' optimisation question (answered Yes), then the optimisation's end.
            Assert.StartsWith("掛率データをサーバーへ登録します。", Ui.Answer())
            Assert.StartsWith("データ登録完了です。" & vbCrLf & "最適化処理を実行しますか？", Ui.Answer(DialogResult.Yes))
            Assert.Equal("最適化終了です。", Ui.Answer())
            Ui.Finish(ar)
            Dim t = "SELECT MITU_KA01-1 WHERE HOJOMODE='M' AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
            ' Percentages are stored as fractions (10 → 0.1, 5 → 0.05); the rates typed earlier
            ' (GENKAR 0.8, URINER 1.2) are kept, and untouched rates read 1.
            Assert.Equal({"石膏ボード:0.8:1", "ケイカル板:1:1.2", "交通運搬費:0.05:0.05", "共通仮設費:0.1:0.1"}, Rows(t, "NAMAE", "GENKAR", "URINER"))
            'The overhead is saved as a line and as a work item.
            Assert.Equal({"9900:9900:共通仮設費:0.1:870", "KK::共通仮設費::0.1"}, Rows("SELECT MITU_KA01-1 WHERE ZID='9900'", "KID", "BUNRUICD", "NAMAE", "URINER", "TANKA"))
            'The grid's 削除 marks a saved line deleted.
            ar = Ui.Start(Sub() GridClick(g, "DEL", 0))
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("削除しました。", Ui.Answer())
            Ui.Finish(ar)
            Assert.Equal({"ケイカル板", "交通運搬費", "共通仮設費"}, Rows(t, "NAMAE"))
            '件名選択 reads the chosen project's work items from KOUJIK.
            Sql("INSERT KENMEIM (IID,EDA,NAMAE) VALUES ('KA02','1','別予算邸')")
            Sql("INSERT KOUJIK (KENMEIID,EDA,MODE,IID,OYAID,NAMAE) VALUES ('KA02','1','S','05','','外構工事')")
            ' KA02 has no estimate table yet, so Seed creates it and adds its own work item 01,
            ' next to the 05 item inserted below.
            Seed("KA02")
            Sql("INSERT MITU_KA02-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','05','外構工事','KK')")
            Sql("INSERT MITU_KA02-1 (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANKA,KINGAKU,ROWNO,VIEWNO,TANI,HOJOMODE) VALUES ('05','401','001','4010010002','外構ブロック','5','900','4500','1','1','枚','M')")
            ChooseProject(Ctl(Of Button)(f, "btnKenmei"), "KA02-1")
            'The grid, and what 登録 writes, are now the chosen project's lines.
            Assert.Equal({"外構ブロック"}, Cells(g, "NAMAE"))
            ' Only 05 is listed although the estimate table also holds work item 01, which shows
            ' the combo is filled from KOUJIK.
            Assert.Equal({"05:外構工事"}, Ui.Run(Function() Ctl(Of ComboBox)(f, "cmbKOJIKOUMOKU").Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray()))
            Assert.Equal("KA02", Ctl(Of TextBox)(f, "txtKenmeiID").Text)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub GaichuShowsByCategoryRegistersABudgetAndItsFilesSelectsAndChangesProject()
        Dim mdi = ClientFormsTests.Start("KG01")
        Try
            Seed("KG01")
            Lines("KG01")
            ' A third line for the same item, 2 × 600 = 1200, so the per-item view must total 6000
            ' + 1200 = 7,200.
            Sql("INSERT MITU_KG01-1 (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANKA,KINGAKU,ROWNO,VIEWNO,TANI,HOJOMODE) VALUES ('01','401','001','4010010001','石膏ボード','2','600','1200','3','1','枚','M')")
            Sql("INSERT TSAKIM (IID,NAMAE,GAICHU) VALUES ('G901','左官工業','1')")
            ' The outsourcer row is inserted after Start has filled _dtTSAKIM, so the cache is set
            ' again for cmbGAICHU to list G901.
            SetVar("_dtTSAKIM", Sql("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID"))
            Menu(mdi, "tsmGAICHU_MITU")
            Dim f = Child(Of frmGAICHU_MITU)(mdi)
            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
            '表示 by 大分類, 小分類 and 全明細.
            Assert.Equal({"仕上材"}, Cells(g, "OYANAME"))
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup2").Checked = True)
            Click(Ctl(Of Button)(f, "btnSTART"))
            Assert.Equal({"ボード"}, Cells(g, "OYANAME"))
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup3").Checked = True)
            Click(Ctl(Of Button)(f, "btnSTART"))
            Assert.Equal({"石膏ボード", "ケイカル板"}, Cells(g, "NAMAE"))
            Assert.Equal({"7,200", "2,700"}, Cells(g, "MITUMORI"))
            ' Back at 大分類, the budget is registered against category 401, stored with BUNRUICD "-"
            ' as asserted below.
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbGroup1").Checked = True)

            Dim reg = Ctl(Of Button)(f, "btnGAICHU")
            ' The checks run in order: name first, then amount.
            Assert.Equal("外注名称を選択してください。", ClickBox(reg))
            Pick(Ctl(Of ComboBox)(f, "cmbGAICHU"), "G901:")
            Assert.Equal("金額を入力してください。", ClickBox(reg))
            SetText(Ctl(Of TextBox)(f, "txtGAICHU"), "5000")
            SetText(Ctl(Of TextBox)(f, "txtMITU_File"), "/tmp/mitu.pdf")
            SetText(Ctl(Of TextBox)(f, "txtCHUMON_File"), "/tmp/chumon.pdf")
            Dim ar = Ui.Start(Sub() reg.PerformClick())
            Assert.StartsWith("分類データに外注名称と外注金額を登録します。", Ui.Answer(DialogResult.Yes))
            Assert.Equal("登録しました", Ui.Answer())
            Ui.Finish(ar)
            ' Ordered by ROOTNO, a "0"/"0" row carrying only the two file paths in YOBI1/YOBI2
            ' comes before the category row, which carries TANKA 5000 and no files.
            Assert.Equal({"0:0:G901:左官工業::/tmp/mitu.pdf:/tmp/chumon.pdf", "401:-:G901:左官工業:5000::"}, Rows("SELECT GAICHU WHERE KENMEIID='KG01' ORDER BY ROOTNO", "ROOTNO", "BUNRUICD", "GAICHUCD", "GAICHU", "TANKA", "YOBI1", "YOBI2"))
            'The 大分類 view shows the budget beside the category's estimate.
            Assert.Equal({"左官工業:5,000"}, Ui.Run(Function() g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("GAICHU").Value.ToString & ":" & r.Cells("TANKA").Value.ToString).ToArray()))
            '選択 loads a saved budget row back into the fields.
            SetText(Ctl(Of TextBox)(f, "txtGAICHU"), "")
            GridClick(Ctl(Of DataGridView)(f, "dgGAICHU"), "SEL", 0)
            Assert.Equal("5,000", Ctl(Of TextBox)(f, "txtGAICHU").Text)
            '別件名選択
            Sql("INSERT KENMEIM (IID,EDA,NAMAE) VALUES ('KG02','1','別外注邸')")
            ChooseProject(Ctl(Of Button)(f, "btnKenmei"), "KG02-1")
            Assert.Equal("KG02", Ctl(Of TextBox)(f, "txtKenmeiID").Text)
            ' KG02 has no budgets, so the budget grid is empty after the switch.
            Assert.Equal(0, Ui.Run(Function() Ctl(Of DataGridView)(f, "dgGAICHU").Rows.Count))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
    <Fact>
    Public Sub EstimateEntryBigGridHandsEditsBackPreviewsDetailsAndChangesProject()
        Dim mdi = ClientFormsTests.Start("KE02")
        Try
            Seed("KE02")
            Lines("KE02")
            ' The company row is put into the cache before the estimate form opens, for the
            ' preview below.
            SetVar("_dtJISHA", Sql("SELECT JISHAM WHERE IID='001'"))
            Dim est = Estimate(mdi)
            Dim mitu = Ctl(Of DataGridView)(est, "dgMITU")
            '拡大グリッド表示: a name edited there comes back to the estimate's grid with 修正を反映.
            Click(Ctl(Of Button)(est, "Button6"))
            Dim dg = Opened(Of frmDG)()
            Ui.Run(Sub() Ctl(Of DataGridView)(dg, "dgMITU").Rows(1).Cells("NAMAE").Value = "ケイカル板（耐火）")
            Assert.Equal("データを更新しました。", ClickBox(Ctl(Of Button)(dg, "btnADD")))
            Assert.Equal({"石膏ボード", "ケイカル板（耐火）"}, Cells(mitu, "NAMAE"))
            Click(Ctl(Of Button)(dg, "btnClose"))
            Done(dg)

            '簡易プレビュー: the details page, from MITSUT.txt, as the preview renders it.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(est, "Button2").PerformClick())
            Dim p = Opened(Of frmPrtDialog)()
            Ui.Run(Sub() Ctl(Of CheckBox)(p, "CHKSHOSAI").Checked = True)
            Dim ar2 = Ui.Start(Sub() Ctl(Of Button)(p, "btnPreview").PerformClick())
            Assert.Equal("見積り明細を印刷します。", Ui.Answer())
            Dim pd = Ctl(Of PrintDialog)(p, "PrintDialog1")
            ' The print dialog opens inside btnPreview's handler, so the test waits for a visible
            ' modal form other than p.
            Assert.True(Until(Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.Modal AndAlso x.Visible AndAlso x IsNot p))))
            ' The print dialog's OK button is reached through its private accept_button field and
            ' clicked.
            Ui.Run(Sub() CType(GetType(PrintDialog).GetField("accept_button", ANY).GetValue(pd), Button).PerformClick())
            Dim pv = Opened(Of PrintPreviewDialog)()
            ' The document is printed into an off-screen PreviewPrintController to count its
            ' pages; the controller is reset to Nothing afterwards so later printing from the
            ' dialog does not use it.
            Dim pages = Ui.Run(Function()
                                   Dim pc As New Drawing.Printing.PreviewPrintController
                                   pv.Document.PrintController = pc
                                   pv.Document.Print()
                                   pv.Document.PrintController = Nothing
                                   Return pc.GetPreviewPageInfo().Length
                               End Function)
            ' The two lines of details fit on one page.
            Assert.Equal(1, pages)
            ' Setting DialogResult closes the preview, which lets btnPreview's handler (ar2)
            ' return before the dialog itself is closed.
            Ui.Run(Sub() pv.DialogResult = DialogResult.Cancel)
            Ui.Finish(ar2)
            Click(Ctl(Of Button)(p, "btnClose"))
            Ui.Finish(ar)

            '件名変更 switches to another project and its work items.
            Sql("INSERT KENMEIM (IID,EDA,NAMAE) VALUES ('KE03','1','変更先邸')")
            ' Seed gives KE03 a table holding only its 'KK' work item with no 'M' lines, so the
            ' grid is empty after the switch.
            Seed("KE03")
            ChooseProject(Ctl(Of Button)(est, "btnKenmei"), "KE03-1")
            Assert.Equal({"KE03", "変更先邸"}, Ui.Run(Function() {Ctl(Of Label)(est, "lblKENMEIID").Text, Ctl(Of TextBox)(est, "txtKENMEI").Text}))
            Assert.Empty(Cells(mitu, "NAMAE"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
End Class
