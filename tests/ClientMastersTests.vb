'Tests of the client's master and project jobs (社員, 得意先, 材料, 労務費, 別単価, 補助項目, 物件管理, 件名選択),
'each through its real form opened from the running client (MDIMain) against the real server (ServerHost),
'and checked by what the server then holds (the client's own QueryDTData). The helpers are those of
'ClientFormsTests.
Imports System.Reflection
Imports System.Threading
Imports aldeDex
Imports Tests.ClientFormsTests

''' <summary>
''' Every test starts the client through ClientFormsTests.Start with its own project ID and closes
''' it through ClientFormsTests.Finish in Finally. A failing assertion therefore still closes the
''' main window and its dialogs.
''' </summary>
Public Class ClientMastersTests
    Private Shared Function GridBox(g As DataGridView, button As String, key As String, value As String, Optional result As DialogResult = DialogResult.OK) As String
        Dim ar = Ui.Start(Sub() GridClick(g, button, key, value))
        Dim text As String = Ui.Answer(result)
        Ui.Finish(ar)
        Return text
    End Function

    ''' <summary>
    ''' Works like ClickBox, but finds the box through Box, which skips the modal dialog parent that
    ''' holds the button. That is needed for buttons on modal dialogs, which would otherwise be
    ''' taken for the box.
    ''' </summary>
    Private Shared Function ClickAbove(parent As Form, b As Button, Optional result As DialogResult = DialogResult.OK) As String
        Dim ar = Ui.Start(Sub() b.PerformClick())
        Dim text As String = Box(parent, result)
        Ui.Finish(ar)
        Return text
    End Function

    'A grid's DEL in the row of IID id, answered Yes; returns the message that follows.
    Private Shared Function GridDelete(g As DataGridView, id As String) As String
        ' DEL raises two boxes in turn: the question, answered Yes, and then the result message,
        ' whose text is returned.
        Dim ar = Ui.Start(Sub() GridClick(g, "DEL", "IID", id))
        Ui.Answer(DialogResult.Yes)
        Dim text As String = Ui.Answer()
        Ui.Finish(ar)
        Return text
    End Function

    'The values of the columns cols, joined, of each row that the query answers.
    Private Shared Function Column(q As String, ParamArray cols() As String) As String()
        ' The values are joined with no separator, so ROOTNO 101 and OYANAME 内装材 give "101内装材". An
        ' unknown column name throws.
        Return Sql(q).Rows.Cast(Of DataRow)().Select(Function(r) String.Concat(cols.Select(Function(c) r(c).ToString))).ToArray()
    End Function

    'A labour-rate category (BUNRUI under OYAID 900), as 材料マスター registers it, for diaROUMU's combo.
    Private Shared Sub RoumuCategory()
        ' The row is inserted only when absent, so every test that needs the category can seed it
        ' without making duplicates.
        If Sql("SELECT BUNRUI WHERE OYAID='900' AND BUNRUICD='01'").Rows.Count = 0 Then
            Dim err As String = ""
            Sql("INSERT BUNRUI (ROOTNO,OYAID,BUNRUICD,NAMAE) VALUES ('','900','01','大工')", err)
            Assert.Equal("OK", err)
        End If
    End Sub

    <Fact>
    Public Sub RoumuRegistersUpdatesAndDeletesLabourRates()
        Dim mdi = ClientFormsTests.Start("KR01", seed:=AddressOf RoumuCategory)
        Try
            ' The labour-rate master is a modal dialog, so its menu click stays running until
            ' Button1 closes the dialog at the end.
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "RoumuToolStripMenuItem").PerformClick())
            Dim f = Opened(Of diaROUMU)()
            ' The checks run in a fixed order: price, then name, then category. Each click with
            ' one more field filled reaches the next message.
            Assert.Equal("単価を入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            SetText(Ctl(Of TextBox)(f, "txtTANKA"), "18000")
            Assert.Equal("名称を入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            SetText(Ctl(Of TextBox)(f, "txtName"), "大工 常用")
            ' ID 12 is stored padded: IID 00012 and MID 0012, as the assertion below shows; 13
            ' likewise gives 00013 and 0013.
            SetText(Ctl(Of TextBox)(f, "txtID"), "12")
            Assert.Equal("分類IDを選択してください。", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbBUNRUI").SelectedItem = "01")
            Assert.Equal("登録しました。", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            SetText(Ctl(Of TextBox)(f, "txtID"), "13")
            SetText(Ctl(Of TextBox)(f, "txtName"), "手元")
            SetText(Ctl(Of TextBox)(f, "txtTANKA"), "12000")
            Assert.Equal("登録しました。", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            'The same ID again is an update, after a question.
            SetText(Ctl(Of TextBox)(f, "txtID"), "00012")
            SetText(Ctl(Of TextBox)(f, "txtName"), "大工 常用")
            SetText(Ctl(Of TextBox)(f, "txtTANKA"), "20000")
            Dim ar2 = Ui.Start(Sub() Ctl(Of Button)(f, "btnHOJOADD").PerformClick())
            Box(f, DialogResult.Yes)
            Assert.Equal("登録しました。", Box(f))
            Ui.Finish(ar2)
            ' Only IDs below 00020 are compared. This leaves out the 00020 rate that the employee
            ' test seeds under the same ROOTNO 900.
            Assert.Equal({"00012:0012:01:大工 常用:20000", "00013:0013:01:手元:12000"}, Sql("SELECT ZMASTER WHERE ROOTNO='900' ORDER BY IID").Rows.Cast(Of DataRow).Where(Function(r) r("IID").ToString < "00020").Select(Function(r) r("IID").ToString & ":" & r("MID").ToString & ":" & r("BUNRUICD").ToString & ":" & r("NAMAE").ToString & ":" & r("TANKA").ToString).ToArray())
            'Delete key on a selected row.
            Dim lv = Ctl(Of ListView)(f, "ListView1")
            ' Selecting the item and invoking the protected OnKeyDown happen in one started step,
            ' because the Delete key raises a question box that must be answered from outside.
            Dim ar3 = Ui.Start(Sub()
                                   lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "00013").Selected = True
                                   lv.GetType().GetMethod("OnKeyDown", ANY).Invoke(lv, New Object() {New KeyEventArgs(Keys.Delete)})
                               End Sub)
            Box(f, DialogResult.Yes)
            Ui.Finish(ar3)
            Assert.Empty(Sql("SELECT ZMASTER WHERE ROOTNO='900' AND IID='00013'").Rows)
            Assert.Single(Sql("SELECT ZMASTER WHERE ROOTNO='900' AND IID='00012'").Rows)
            ' The deleted item leaves the dialog's list as well as the server.
            Assert.DoesNotContain("00013", Ui.Run(Function() lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
            ' Button1 closes the dialog, which ends the menu click started at the beginning.
            Click(Ctl(Of Button)(f, "Button1"))
            Ui.Finish(ar)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub ShainRegistersUpdatesAndDeletesEmployees()
        ' The seed adds the category and the labour rate 00020, so that cmbRoumu offers the item
        ' 15000(左官)／00020: price, name in brackets, then ID.
        Dim mdi = ClientFormsTests.Start("KS01", seed:=Sub()
                                    RoumuCategory()
                                    If Sql("SELECT ZMASTER WHERE ROOTNO='900' AND IID='00020'").Rows.Count = 0 Then
                                        Sql("INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,TANKA) VALUES ('900','労務費','01','00020','0020','左官','15000')")
                                    End If
                                End Sub)
        Try
            Menu(mdi, "tmnShain")
            Dim f = Child(Of frmShain)(mdi)
            SetText(Ctl(Of TextBox)(f, "txtID"), "S901")
            ' The apostrophe in the name checks that a quote survives the save and the reload by
            ' SEL.
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "山田'太郎")
            SetText(Ctl(Of TextBox)(f, "txtPASS"), "pw1")
            Ui.Run(Sub()
                       Dim c = Ctl(Of ComboBox)(f, "cmbRoumu")
                       c.SelectedIndex = c.Items.IndexOf("15000(左官)／00020")
                   End Sub)
            Assert.Equal("登録しました。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            SetText(Ctl(Of TextBox)(f, "txtID"), "S902")
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "鈴木花子")
            Assert.Equal("登録しました。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            ' SEL loads S901 back into the form, so the next btnADD is an update of that ID.
            GridClick(grid, "SEL", "IID", "S901")
            Assert.Equal("山田'太郎", Ctl(Of TextBox)(f, "txtNAME").Text)
            Assert.Equal("15000(左官)／00020", Ui.Run(Function() Ctl(Of ComboBox)(f, "cmbRoumu").SelectedItem.ToString))
            SetText(Ctl(Of TextBox)(f, "txtTEL"), "03-1111-2222")
            '参照 picks the path of a qualification file.
            Dim licence As String = Path.Combine(Application.StartupPath, "Tests.dll")
            ' btnFILE shows the modal chooser, so its click runs while PickFile fills in the
            ' chooser and confirms it.
            Dim pick = Ui.Start(Sub() Ctl(Of Button)(f, "btnFILE").PerformClick())
            PickFile(Ctl(Of OpenFileDialog)(f, "OpenFileDialog1"), licence)
            Ui.Finish(pick)
            Assert.Equal(licence, Ctl(Of TextBox)(f, "txtFile").Text)
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("修正しました。", Ui.Answer())
            Ui.Finish(ar)
            Dim dt = Sql("SELECT SHAIN WHERE IID='S901'")
            ' The combo choice is stored as the rate's ID 00020 in ROUMU, and the picked path in
            ' SHIKAKUFILE. The row count of 1 shows the update did not add a second S901.
            Assert.Equal({"山田'太郎", "pw1", "03-1111-2222", "00020", licence}, {dt.Rows(0)("NAMAE").ToString, dt.Rows(0)("PASSWORD").ToString, dt.Rows(0)("TEL").ToString, dt.Rows(0)("ROUMU").ToString, dt.Rows(0)("SHIKAKUFILE").ToString})
            Assert.Equal(1, dt.Rows.Count)

            ' Deleting S902 through its grid row leaves S901 in place.
            Assert.Equal("削除しました。", GridDelete(grid, "S902"))
            Assert.Empty(Sql("SELECT SHAIN WHERE IID='S902'").Rows)
            Assert.Single(Sql("SELECT SHAIN WHERE IID='S901'").Rows)

            '編集 opens the labour-rate master.
            Dim ar3 = Ui.Start(Sub() Ctl(Of Button)(f, "btnRoumuTanka").PerformClick())
            Click(Ctl(Of Button)(Opened(Of diaROUMU)(), "Button1"))
            Ui.Finish(ar3)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub TsakiMRegistersFiltersUpdatesDeletesWithinTheTrialLimit()
        ' The seed clears every customer with AUTONO above 0, so the trial count starts at zero.
        ' The checks below also read only rows with AUTONO above 0.
        Dim mdi = ClientFormsTests.Start("KT01", seed:=Sub() Sql("DELETE TSAKIM WHERE AUTONO>0"))
        Try
            Menu(mdi, "tmnTSAKIM")
            Dim f = Child(Of FrmTsakiM)(mdi)
            SetText(Ctl(Of TextBox)(f, "txtID"), "T001")
            ' The apostrophe checks that quotes round-trip through save and SEL.
            SetText(Ctl(Of TextBox)(f, "txtName"), "青木's工務店")
            SetText(Ctl(Of TextBox)(f, "txtFURIGANA"), "ｱｵｷ")
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            SetText(Ctl(Of TextBox)(f, "txtID"), "T002")
            SetText(Ctl(Of TextBox)(f, "txtName"), "加藤建材")
            SetText(Ctl(Of TextBox)(f, "txtFURIGANA"), "ｶﾄｳ")
            Ui.Run(Sub() Ctl(Of CheckBox)(f, "chkSHIIRE").Checked = True)
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            'In trial mode (RunMode.TEST) a third customer is refused.
            SetText(Ctl(Of TextBox)(f, "txtID"), "T003")
            SetText(Ctl(Of TextBox)(f, "txtName"), "佐藤設備")
            ' The limit is two customers. With T001 and T002 saved, the third is refused and
            ' nothing is written, as the ID list that follows shows.
            Assert.Equal("試用版ご利用の場合、得意先登録数は２件までになります。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Assert.Equal({"T001", "T002"}, Column("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", "IID"))
            Assert.Equal("1", Sql("SELECT TSAKIM WHERE IID='T002'").Rows(0)("SHIIRE").ToString)

            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            SetText(Ctl(Of TextBox)(f, "txtFKANA"), "ｶ")
            ' The kana filter ｶ keeps only T002 (ｶﾄｳ). Clearing the box and filtering again brings
            ' every customer back for the SEL clicks below.
            Click(Ctl(Of Button)(f, "btnFilter"))
            Assert.Equal({"T002"}, Ui.Run(Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IID").Value)).ToArray()))
            SetText(Ctl(Of TextBox)(f, "txtFKANA"), "")
            Click(Ctl(Of Button)(f, "btnFilter"))
            'クリア after SEL of a supplier leaves no tick for the next new customer.
            GridClick(grid, "SEL", "IID", "T002")
            Click(Ctl(Of Button)(f, "btnClear"))
            Assert.False(Ui.Run(Function() Ctl(Of CheckBox)(f, "chkSHIIRE").Checked))

            ' Deleting T002 brings the count back to one, under the limit.
            Assert.Equal("削除しました。", GridDelete(grid, "T002"))
            Assert.Equal({"T001"}, Column("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", "IID"))
            'Under the limit again, a customer can be updated and added.
            GridClick(grid, "SEL", "IID", "T001")
            Assert.Equal("青木's工務店", Ctl(Of TextBox)(f, "txtName").Text)
            SetText(Ctl(Of TextBox)(f, "txtTEL"), "06-1234-5678")
            ' T001 exists, so the save asks before overwriting. The kana ｱｵｷ typed at registration
            ' is still stored in KANA afterwards.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)
            Dim t1 = Sql("SELECT TSAKIM WHERE IID='T001'")
            Assert.Equal(1, t1.Rows.Count)
            Assert.Equal({"青木's工務店", "ｱｵｷ", "06-1234-5678"}, {t1.Rows(0)("NAMAE").ToString, t1.Rows(0)("KANA").ToString, t1.Rows(0)("TEL").ToString})

            Click(Ctl(Of Button)(f, "btnClear"))
            SetText(Ctl(Of TextBox)(f, "txtID"), "T003")
            SetText(Ctl(Of TextBox)(f, "txtName"), "佐藤設備")
            ' With T001 alone stored, a second customer fits within the limit again.
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Assert.Equal({"T001", "T003"}, Column("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", "IID"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    'Selects the list item that starts with text and double-clicks it (or presses a key on it).
    Private Shared Sub ListPick(l As ListBox, text As String, Optional key As Keys = Keys.None)
        ' FindIndex gives -1 when no item starts with text, which clears the selection rather than
        ' throwing.
        l.SelectedIndex = l.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString.StartsWith(text))
        If key = Keys.None Then
            ' OnDoubleClick and OnKeyDown are protected, so they are invoked by reflection.
            ' Callers run this inside Ui.Run, or as the action of Ask when a box follows.
            l.GetType().GetMethod("OnDoubleClick", ANY).Invoke(l, New Object() {EventArgs.Empty})
        Else
            l.GetType().GetMethod("OnKeyDown", ANY).Invoke(l, New Object() {New KeyEventArgs(key)})
        End If
    End Sub

    ''' <summary>
    ''' Starts a and answers one box per entry of results, in order, returning the text of the last
    ''' box. With no results it finishes straight away and returns an empty string.
    ''' </summary>
    Private Shared Function Ask(parent As Form, a As Action, ParamArray results() As DialogResult) As String
        Dim ar = Ui.Start(a)
        Dim text As String = ""
        For Each r In results
            text = Box(parent, r)
        Next
        Ui.Finish(ar)
        Return text
    End Function

    <Fact>
    Public Sub ZairyoMasterKeepsCategoriesAndItems()
        Dim mdi = ClientFormsTests.Start("KZ01")
        Try
            ' frmAdd_OYA is modal, so the menu click runs until btnClose.
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "tmnZAIRYOM").PerformClick())
            Dim f = Opened(Of frmAdd_OYA)()
            ' A root ID must be three digits. With every box empty, the ID is refused first, and
            ' once the ID is filled, the empty name is refused.
            Assert.Equal("IDを3桁で入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnROOTADD")))
            SetText(Ctl(Of TextBox)(f, "txtROOTNO"), "101")
            Assert.Equal("名称を入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnROOTADD")))
            SetText(Ctl(Of TextBox)(f, "txtROOTNAME"), "内装材")
            Assert.Equal("データ「内装材」を新規追加します。よろしいですか？", ClickAbove(f, Ctl(Of Button)(f, "btnROOTADD"), DialogResult.Yes))
            SetText(Ctl(Of TextBox)(f, "txtROOTNO"), "102")
            SetText(Ctl(Of TextBox)(f, "txtROOTNAME"), "外装")
            ' 102 is saved as 外装, then saved again under the same ID as 外装材. The dialog reports
            ' the second save as an overwrite of 102 外装.
            ClickAbove(f, Ctl(Of Button)(f, "btnROOTADD"), DialogResult.Yes)
            SetText(Ctl(Of TextBox)(f, "txtROOTNAME"), "外装材")
            Assert.StartsWith("登録済みデータの「102 外装」を", ClickAbove(f, Ctl(Of Button)(f, "btnROOTADD"), DialogResult.Yes))
            ' Only roots starting with 10 are compared, so roots left by other runs do not matter.
            Assert.Equal({"101内装材", "102外装材"}, Column("SELECT BUNRUI WHERE OYAID='' AND AUTONO>0 ORDER BY ROOTNO", "ROOTNO", "OYANAME").Where(Function(n) n.StartsWith("10")).ToArray())

            Dim roots = Ctl(Of ListBox)(f, "lstROOT")
            ' Double-clicking 101 makes it the root under which the categories that follow are
            ' added.
            Ui.Run(Sub() ListPick(roots, "101:"))
            SetText(Ctl(Of TextBox)(f, "txtBUNRUIID"), "001")
            Assert.Equal("分類の名称を入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnBUNRUIADD")))
            SetText(Ctl(Of TextBox)(f, "txtBUNRUINAME"), "ボード")
            ClickAbove(f, Ctl(Of Button)(f, "btnBUNRUIADD"), DialogResult.Yes)
            SetText(Ctl(Of TextBox)(f, "txtBUNRUIID"), "002")
            SetText(Ctl(Of TextBox)(f, "txtBUNRUINAME"), "クロス")
            ClickAbove(f, Ctl(Of Button)(f, "btnBUNRUIADD"), DialogResult.Yes)
            Assert.Equal({"001:ボード", "002:クロス"}, Sql("SELECT BUNRUI WHERE OYAID='101' ORDER BY BUNRUICD").Rows.Cast(Of DataRow).Select(Function(r) r("BUNRUICD").ToString & ":" & r("NAMAE").ToString).ToArray())

            Dim subs = Ctl(Of ListBox)(f, "lstBUNRUI")
            Ui.Run(Sub() ListPick(subs, "001:"))
            SetText(Ctl(Of TextBox)(f, "txtSHOSAIID"), "10100")
            ' 10100 has five digits and is refused; 1010010001 has ten.
            Assert.Equal("詳細データIDを7桁以上で入力してください。", ClickAbove(f, Ctl(Of Button)(f, "btnSADD")))
            SetText(Ctl(Of TextBox)(f, "txtSHOSAIID"), "1010010001")
            SetText(Ctl(Of TextBox)(f, "txtSNAME"), "石膏ボード")
            SetText(Ctl(Of TextBox)(f, "txtSKIKAKU"), "t12.5")
            SetText(Ctl(Of TextBox)(f, "txtSTANI"), "枚")
            SetText(Ctl(Of TextBox)(f, "txtSTANKA"), "580")
            Ui.Run(Sub() Ctl(Of CheckBox)(f, "chkAUTO").Checked = True)
            ClickAbove(f, Ctl(Of Button)(f, "btnSADD"), DialogResult.Yes)
            'ID加算 moves the ID on by one in its last four digits.
            Assert.Equal("1010010002", Ctl(Of TextBox)(f, "txtSHOSAIID").Text)
            SetText(Ctl(Of TextBox)(f, "txtSNAME"), "ケイカル板")
            ClickAbove(f, Ctl(Of Button)(f, "btnSADD"), DialogResult.Yes)
            SetText(Ctl(Of TextBox)(f, "txtSHOSAIID"), "1010010001")
            SetText(Ctl(Of TextBox)(f, "txtSNAME"), "石膏ボード")
            SetText(Ctl(Of TextBox)(f, "txtSTANKA"), "600")
            Assert.StartsWith("登録済みデータの「1010010001 石膏ボード」を", ClickAbove(f, Ctl(Of Button)(f, "btnSADD"), DialogResult.Yes))
            ' MID is the last four digits of IID, and OYANAME is the root's name. The overwrite
            ' changed the price of 1010010001 to 600, while 1010010002 keeps 580.
            Assert.Equal({"1010010001:0001:内装材:石膏ボード:t12.5:枚:600", "1010010002:0002:内装材:ケイカル板:t12.5:枚:580"},
                         Sql("SELECT ZMASTER WHERE ROOTNO='101' AND BUNRUICD='001' ORDER BY IID").Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", {"IID", "MID", "OYANAME", "NAMAE", "KIKAKU", "TANI", "TANKA"}.Select(Function(c) r(c).ToString))).ToArray())
            ' dgLAST lists both saved items.
            Assert.Equal(2, Ui.Run(Function() CType(Ctl(Of DataGridView)(f, "dgLAST").DataSource, DataTable).Rows.Count))

            SetText(Ctl(Of TextBox)(f, "txtSHOSAIID"), "1010010002")
            ' btnDEL deletes the item whose ID is in txtSHOSAIID, here 1010010002.
            ClickAbove(f, Ctl(Of Button)(f, "btnDEL"), DialogResult.Yes)
            Assert.Equal({"1010010001"}, Column("SELECT ZMASTER WHERE ROOTNO='101' AND BUNRUICD='001' ORDER BY IID", "IID"))
            ' Delete on a list item asks once; answered Yes, it removes category 002. The same on
            ' root 102 leaves no BUNRUI row with ROOTNO 102.
            Ask(f, Sub() ListPick(subs, "002:", Keys.Delete), DialogResult.Yes)
            Assert.Equal({"001"}, Column("SELECT BUNRUI WHERE OYAID='101' ORDER BY BUNRUICD", "BUNRUICD"))
            Ask(f, Sub() ListPick(roots, "102:", Keys.Delete), DialogResult.Yes)
            Assert.Empty(Sql("SELECT BUNRUI WHERE ROOTNO='102'").Rows)
            Click(Ctl(Of Button)(f, "btnClose"))
            Ui.Finish(ar)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    'Opens 見積り登録 (frmMITUMORI2) for the locked project id, whose estimate table gets one work item.
    Private Shared Function Estimate(mdi As MDIMain, id As String) As frmMITUMORI2
        Dim err As String = ""
        ' The table is probed and created as in the eDataWeb test. Each call inserts one more KK
        ' work item, which is enough for the chooser's btnNext to go on.
        Sql("SELECT MITU_" & id & "-1 WHERE AUTONO=0", err)
        If err.Contains("ERR051") Then Sql("CREATE MITU_" & id & "-1 KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        Sql("INSERT MITU_" & id & "-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','01','内装工事','KK')", err)
        Assert.Equal("OK", err)
        Return ClientFormsTests.Estimate(mdi)
    End Function

    <Fact>
    Public Sub TankaListsAddsDeletesAndAppliesAPriceToTheEstimate()
        Dim mdi = ClientFormsTests.Start("KB01")
        Try
            Dim est = Estimate(mdi, "KB01")
            Dim btn = Ctl(Of Button)(est, "btnTanka")
            ShowTab(btn)
            ' With no master item in txtIID, the dialog does not open and only the message
            ' appears.
            Assert.Equal("材料マスターデータを選択してから実行してください。", ClickBox(btn))
            SetText(Ctl(Of TextBox)(est, "txtIID"), "Z0101")
            SetText(Ctl(Of TextBox)(est, "txtSAGYONAME"), "石膏ボード")
            SetText(Ctl(Of TextBox)(est, "txtKIKAKU"), "t9.5")
            SetText(Ctl(Of TextBox)(est, "txtKINGAKU"), "500")
            ' frmTanka is modal, so the click stays running until btnADD closes it.
            Dim ar = Ui.Start(Sub() btn.PerformClick())
            Dim f = Opened(Of frmTanka)()
            ' The dialog starts from the estimate's ID, name and amount; txtKINGAKU's 500 shows as
            ' the price.
            Assert.Equal({"Z0101", "石膏ボード", "500"}, Ui.Run(Function() {Ctl(Of Label)(f, "lblZID").Text, Ctl(Of TextBox)(f, "txtNAMAE").Text, Ctl(Of TextBox)(f, "txtTanka").Text}))
            SetText(Ctl(Of TextBox)(f, "txtTanka"), "480")
            SetText(Ctl(Of TextBox)(f, "txtSETUMEI"), "A社")
            Click(Ctl(Of Button)(f, "btnListAdd"))
            SetText(Ctl(Of TextBox)(f, "txtTanka"), "450")
            SetText(Ctl(Of TextBox)(f, "txtSETUMEI"), "B社")
            Click(Ctl(Of Button)(f, "btnListAdd"))
            ' Each list entry becomes a TANKATBL row for ZID Z0101, with its price and note plus
            ' the name and spec taken from the estimate. AUTONO order is the order of entry.
            Assert.Equal({"480:A社:石膏ボード:t9.5", "450:B社:石膏ボード:t9.5"}, Sql("SELECT TANKATBL WHERE ZID='Z0101' ORDER BY AUTONO").Rows.Cast(Of DataRow).Select(Function(r) r("TANKA").ToString & ":" & r("SETUMEI").ToString & ":" & r("NAMAE").ToString & ":" & r("KIKAKU").ToString).ToArray())
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            Assert.Equal(2, Ui.Run(Function() grid.Rows.Count))

            ' DEL raises a question, answered Yes, and then the result, answered OK, whose text
            ' Ask returns.
            Assert.Equal("削除しました。", Ask(f, Sub() GridClick(grid, "DEL", "SETUMEI", "B社"), DialogResult.Yes, DialogResult.OK))
            Assert.Equal({"A社"}, Column("SELECT TANKATBL WHERE ZID='Z0101' ORDER BY AUTONO", "SETUMEI"))
            Assert.Equal(1, Ui.Run(Function() grid.Rows.Count))

            GridClick(grid, "SEL", "SETUMEI", "A社")
            ' SEL fills the dialog with A社's price. Answering Yes closes the dialog and writes 480
            ' into the estimate's txtKINGAKU.
            Assert.Equal("データを適用します。ウインドウを閉じますか？", ClickAbove(f, Ctl(Of Button)(f, "btnADD"), DialogResult.Yes))
            Ui.Finish(ar)
            Assert.Equal("480", Ctl(Of TextBox)(est, "txtKINGAKU").Text)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    Private Shared Function LiveProjects() As DataRow()
        ' A project is live when its DELMARK is null or empty, so soft-deleted ones are left out;
        ' the rows are ordered by IID.
        Return Sql("SELECT KENMEIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='') ORDER BY IID").Rows.Cast(Of DataRow)().ToArray()
    End Function

    'Opens 物件管理業務 with no live project on the server (earlier ones soft-deleted).
    Private Shared Function Kenmei(mdi As MDIMain) As frmKenmei
        Menu(mdi, "toolBtnKenmei")
        Return Child(Of frmKenmei)(mdi)
    End Function

    Private Shared Sub NoProjects()
        ' Every project with AUTONO above 0 is soft-deleted, so trial counts start from zero live
        ' projects.
        Sql("UPDATE KENMEIM (DELMARK) VALUES ('1') WHERE AUTONO>0")
    End Sub

    ''' <summary>
    ''' Types a name and kana, saves the new project and checks for the success message.
    ''' </summary>
    Private Shared Sub AddProject(f As frmKenmei, name As String, kana As String)
        SetText(Ctl(Of TextBox)(f, "txtNAME"), name)
        SetText(Ctl(Of TextBox)(f, "txtFURIGANA"), kana)
        Assert.Equal("件名情報を登録しました。", ClickBox(Ctl(Of Button)(f, "btnADD")))
    End Sub

    <Fact>
    Public Sub KenmeiRegistersWithAutoIDFiltersUpdatesSoftDeletesWithinTheTrialLimit()
        Dim mdi = ClientFormsTests.Start("KM00", seed:=AddressOf NoProjects)
        Try
            Dim f = Kenmei(mdi)
            ' Automatic IDs are on when the form opens.
            Assert.True(Ctl(Of CheckBox)(f, "chkAuto").Checked)
            AddProject(f, "東邸新築", "ﾋｶﾞｼ")
            AddProject(f, "西邸改修", "ﾆｼ")
            Dim rows = LiveProjects()
            Assert.Equal(2, rows.Length)
            Dim ym As String = "K" & Now.ToString("yyMM")
            ' An automatic ID is K, the two-digit year and month, then four digits. The second is
            ' the first plus one: a first ending 0007 gives a second ending 0008, since
            ' Substring(5) takes the digits after K and the year-month.
            Assert.Matches("^" & ym & "\d{4}$", rows(0)("IID").ToString)
            Assert.Equal(ym & (CInt(rows(0)("IID").ToString.Substring(5)) + 1).ToString("0000"), rows(1)("IID").ToString)
            ' The new project is branch 1 and records the logged-in user 000 that Start set.
            Assert.Equal({"東邸新築", "1", "000"}, {rows(0)("NAMAE").ToString, rows(0)("EDA").ToString, rows(0)("SHAIN").ToString})
            Dim west As String = rows(1)("IID").ToString
            'Each project gets its estimate table.
            Dim err As String = ""
            ' Probing the new project's estimate table gives no ERR text, so registering the
            ' project created its table.
            Sql("SELECT MITU_" & west & "-1 WHERE AUTONO=0", err)
            Assert.DoesNotContain("ERR", err)

            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            ' The kana filter ﾆ keeps only 西邸改修 (ﾆｼ).
            SetText(Ctl(Of TextBox)(f, "txtF_KENMEI"), "ﾆ")
            Click(Ctl(Of Button)(f, "btnF_KENMEI"))
            Assert.Equal({west}, Ui.Run(Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IID").Value)).ToArray()))
            SetText(Ctl(Of TextBox)(f, "txtF_KENMEI"), "")
            Click(Ctl(Of Button)(f, "btnF_KENMEI"))

            ' NEBIKI is written on the server behind the form's back. After SEL and save it is
            ' still 5000, so saving keeps that value.
            Sql("UPDATE KENMEIM (NEBIKI) VALUES ('5000') WHERE IID='" & west & "'")
            GridClick(grid, "SEL", "IID", west)
            Assert.Equal("西邸改修", Ctl(Of TextBox)(f, "txtNAME").Text)
            SetText(Ctl(Of TextBox)(f, "txtBIKOU"), "二階建て")
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("件名情報を登録しました。", Ui.Answer())
            Ui.Finish(ar)
            Dim saved = Sql("SELECT KENMEIM WHERE IID='" & west & "'").Rows(0)
            Assert.Equal({"二階建て", "5000"}, {saved("BIKOU").ToString, saved("NEBIKI").ToString})
            'A save that the server refuses (a remark on two lines) keeps what was typed.
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "中邸")
            SetText(Ctl(Of TextBox)(f, "txtBIKOU"), "一行目" & vbCrLf & "二行目")
            ' The two-line remark makes the server answer with an ERR message, and the form still
            ' holds the typed name. btnClear then discards the typing, so only the two projects
            ' stay live.
            Assert.StartsWith("ERR", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Assert.Equal("中邸", Ctl(Of TextBox)(f, "txtNAME").Text)
            Click(Ctl(Of Button)(f, "btnClear"))
            Assert.Equal(2, LiveProjects().Length)

            'A project with no estimate rows is deleted too (soft: DELMARK).
            Assert.Equal("削除しました。", GridDelete(grid, west))
            Assert.Equal("1", Sql("SELECT KENMEIM WHERE IID='" & west & "'").Rows(0)("DELMARK").ToString)
            Assert.Equal(1, LiveProjects().Length)
            Assert.DoesNotContain(west, Ui.Run(Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IID").Value)).ToArray()))

            'In trial mode (RunMode.体験, the same as TEST) a fourth project is refused.
            AddProject(f, "南邸", "ﾐﾅﾐ")
            AddProject(f, "北邸", "ｷﾀ")
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "中邸")
            Assert.Equal("試用版ご利用の場合、件名登録数は３件までになります。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            Assert.Equal(3, LiveProjects().Length)

            'The + buttons open the customer and employee masters.
            Click(Ctl(Of Button)(f, "btnJUCHUADD"))
            Child(Of FrmTsakiM)(mdi)
            Click(Ctl(Of Button)(f, "btnTANTOADD"))
            Child(Of frmShain)(mdi)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub KenmeiCopyMakesABranchOrANewIDWithItsCoverAndEstimateRows()
        Dim mdi = ClientFormsTests.Start("KM00", seed:=AddressOf NoProjects)
        Try
            Dim f = Kenmei(mdi)
            ' The apostrophe in the name checks that quotes survive the copy.
            AddProject(f, "copy元's邸", "ｺﾋﾟｰ")
            Dim src As String = LiveProjects()(0)("IID").ToString
            Dim err As String = ""
            'A deleted branch 2, so that the copy of the shown branch 1 gets branch 3.
            Sql("INSERT KENMEIM (IID,EDA,NAMAE,DELMARK) VALUES ('" & src & "','2','削除済み','1')")
            Sql("INSERT MITU_" & src & "-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','01','内装工事','KK')", err)
            Assert.Equal("OK", err)
            CoverTable()
            ' Branch 1 gets two covers, which each copy must carry over in HYOUSHINO order.
            Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,TSAKI,KINGAKU) VALUES ('" & src & "','1','1','青木工務店','1000')", err)
            Assert.Equal("OK", err)
            Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,TSAKI,KINGAKU) VALUES ('" & src & "','1','2','北建設','2000')", err)
            Assert.Equal("OK", err)

            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            GridClick(grid, "SEL", "IID", src)
            'Yes: a new branch number.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnCOPY").PerformClick())
            ' The first question, answered Yes, copies to a new branch of the same ID.
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("コピー終了です。", Ui.Answer())
            Ui.Finish(ar)
            Dim b = Sql("SELECT KENMEIM WHERE IID='" & src & "' AND EDA='3'")
            Assert.Equal("copy元's邸", b.Rows(0)("NAMAE").ToString)
            ' A branch's estimate table is MITU_, the ID, a hyphen and the branch, so the copied
            ' work item is read from the table ending -3.
            Assert.Equal({"内装工事"}, Column("SELECT MITU_" & src & "-3 WHERE AUTONO>0", "NAMAE"))
            Assert.Equal({"青木工務店", "北建設"}, Column("SELECT HYOUSHIM WHERE KENMEIID='" & src & "' AND KENMEIEDA='3' ORDER BY HYOUSHINO", "TSAKI"))

            'No, then Yes: a new ID.
            GridClick(grid, "SEL", "IID", src)
            ' SEL again with the branch box set to 1, so that branch 1 is again the source.
            SetText(Ctl(Of TextBox)(f, "txtEDA"), "1")
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnCOPY").PerformClick())
            ' No to the branch question leads to a second question, and Yes there copies to a new
            ' ID.
            Ui.Answer(DialogResult.No)
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("コピー終了です。", Ui.Answer())
            Ui.Finish(ar)
            Dim ids = LiveProjects().Select(Function(r) r("IID").ToString & "-" & r("EDA").ToString).ToArray()
            ' The new ID is the source's number plus one in the same year-month: a source ending
            ' 0001 gives one ending 0002.
            Dim newID As String = "K" & Now.ToString("yyMM") & (CInt(src.Substring(5)) + 1).ToString("0000")
            Assert.Contains(newID & "-1", ids)
            Assert.Equal({"内装工事"}, Column("SELECT MITU_" & newID & "-1 WHERE AUTONO>0", "NAMAE"))
            Assert.Equal({"青木工務店", "北建設"}, Column("SELECT HYOUSHIM WHERE KENMEIID='" & newID & "' AND KENMEIEDA='1' ORDER BY HYOUSHINO", "TSAKI"))

            'A cleared form has nothing to copy.
            Click(Ctl(Of Button)(f, "btnClear"))
            ' After クリア the copy asks once and, answered Yes, writes nothing. The live projects
            ' stay at three: the source's branches 1 and 3, and the new ID's branch 1.
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnCOPY").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Ui.Finish(ar)
            Assert.Equal(3, LiveProjects().Length)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub KenmeiFiltersOnEveryProjectsCoversByRecipientAndEstimator()
        Dim mdi = ClientFormsTests.Start("KF00", employee:=True, seed:=Sub()
                                    NoProjects()
                                    Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KF001','1','東邸新築','ﾋｶﾞｼ')")
                                    Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KF002','1','西邸改修','ﾆｼ')")
                                    ' Each entry holds an ID and a name with the quotes between
                                    ' them. The first three characters give the ID for the check,
                                    ' and the whole entry fills the VALUES list, e.g.
                                    ' ('F01','青木工務店').
                                    For Each t In {"F01','青木工務店", "F02','北建設"}
                                        If Sql("SELECT TSAKIM WHERE IID='" & t.Substring(0, 3) & "'").Rows.Count = 0 Then Sql("INSERT TSAKIM (IID,NAMAE) VALUES ('" & t & "')")
                                    Next
                                    CoverTable()
                                    'The covers as 表紙 writes them: the recipient's code and name, the estimator's combo item,
                                    'in HYOUSHIM and, for 東邸新築, as the HS row of its estimate table.
                                    Ui.Run(Function() M.GetMethod("GetMainDT").Invoke(Nothing, {"KF001", "1"}))
                                    ' The HS row keeps the recipient's name in NAMAE, the
                                    ' recipient's code in SURYO and the estimator's combo item in
                                    ' H1.
                                    Sql("INSERT MITU_KF001-1 (KID,ZID,NAMAE,SURYO,H1) VALUES ('HS','1','青木工務店','F01','T01:日報太郎')")
                                    Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,TSAKICD,TSAKI,MTANTO) VALUES ('KF001','1','1','F01','青木工務店','T01:日報太郎')")
                                    Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,TSAKICD,TSAKI,MTANTO) VALUES ('KF002','1','1','F02','北建設','T02:鈴木花子')")
                                End Sub)
        Try
            Dim f = Kenmei(mdi)
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            Dim covers = Ctl(Of DataGridView)(f, "dgHYOUSHI")
            Dim tsaki = Ctl(Of ComboBox)(f, "cmbTSAKI")
            Dim tanto = Ctl(Of ComboBox)(f, "cmbF_TANTO")
            ' The text of the combo item that stands for no filter.
            Const NONE As String = "-:絞り込みなし"
            ' Sets both combos by item text, where IndexOf gives -1 for an absent text and so
            ' clears the choice. It then runs the filter and returns the IDs in grid order.
            Dim listed = Function(recipient As String, estimator As String)
                             Ui.Run(Sub()
                                        tsaki.SelectedIndex = tsaki.Items.IndexOf(recipient)
                                        tanto.SelectedIndex = tanto.Items.IndexOf(estimator)
                                    End Sub)
                             Click(Ctl(Of Button)(f, "btnF_KENMEI"))
                             Return Ui.Run(Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IID").Value)).ToArray())
                         End Function
            Assert.Equal({"KF002"}, listed("F02:北建設", NONE))
            ' With no filter, both projects are listed, KF002 first.
            Assert.Equal({"KF002", "KF001"}, listed(NONE, NONE))
            '東邸新築 shown with SEL: its cover grid keeps its own cover, and the filter still reads every project's.
            GridClick(grid, "SEL", "IID", "KF001")
            Assert.Equal({"KF002"}, listed("F02:北建設", NONE))
            ' The estimator T01:日報太郎 keeps only KF001, whose covers name that estimator.
            Assert.Equal({"KF001"}, listed(NONE, "T01:日報太郎"))
            ' After the filters, the cover grid still shows KF001's own cover.
            Assert.Equal("青木工務店", Ui.Run(Function() CStr(covers.Rows(0).Cells("TSAKI").Value)))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub SelectKenmeiFiltersLocksChoosesAndMDIMainUnlocks()
        Dim mdi = ClientFormsTests.Start("KL00", employee:=True, seed:=Sub()
                                    NoProjects()
                                    Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KL001','1','東邸','ﾋｶﾞｼ')")
                                    Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KL002','2','西邸','ﾆｼ')")
                                    If Sql("SELECT TSAKIM WHERE IID='L01'").Rows.Count = 0 Then Sql("INSERT TSAKIM (IID,NAMAE) VALUES ('L01','北建設')")
                                    CoverTable()
                                    'A cover of 西邸 as 表紙 writes it: the recipient's code and name, the estimator's combo item.
                                    Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,TSAKICD,TSAKI,MTANTO) VALUES ('KL002','2','1','L01','北建設','T01:日報太郎')")
                                End Sub)
        Try
            ' With the lock off, the estimate menu first opens frmSelectKenmei modally, so the
            ' click is left running.
            SetVar("_Kenmei_lock", False)
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
            Dim f = Opened(Of frmSelectKenmei)()
            Dim list = Ctl(Of ListBox)(f, "ListBox1")
            Dim shown = Function() Ui.Run(Function() list.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray())
            ' Items read as ID-branch:name, with KL002 (branch 2) listed before KL001.
            Assert.Equal({"KL002-2:西邸", "KL001-1:東邸"}, shown())
            'A recipient, then also an estimator, leaves the project with such a cover.
            Dim tsaki = Ctl(Of ComboBox)(f, "cmbTSAKI")
            Dim tanto = Ctl(Of ComboBox)(f, "cmbTANTO")
            Ui.Run(Sub() tsaki.SelectedIndex = tsaki.Items.IndexOf("L01:北建設"))
            Assert.Equal({"KL002-2:西邸"}, shown())
            Ui.Run(Sub() tanto.SelectedIndex = tanto.Items.IndexOf("T01:日報太郎"))
            Assert.Equal({"KL002-2:西邸"}, shown())
            ' After Button2 and btnTANTO, the kana search alone decides the list: KL001, which the
            ' recipient filter had excluded, comes back.
            Click(Ctl(Of Button)(f, "Button2"))
            Click(Ctl(Of Button)(f, "btnTANTO"))
            Dim kana = Ctl(Of TextBox)(f, "txtFURIGANA")
            Ui.Run(Sub()
                       kana.Text = "ﾋ"
                       ' Enter on the kana box runs the search. OnKeyDown is protected, so it is
                       ' invoked by reflection.
                       kana.GetType().GetMethod("OnKeyDown", ANY).Invoke(kana, New Object() {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            Assert.Equal({"KL001-1:東邸"}, shown())
            ' Ticking chkLock sets _Kenmei_lock at once, before 次へ.
            Ui.Run(Sub() Ctl(Of CheckBox)(f, "chkLock").Checked = True)
            Assert.True(CBool(GetVar("_Kenmei_lock")))
            ' 次へ opens the work-item chooser. 戻る there ends the menu click without an estimate
            ' form, yet the chosen project stays set, as the module variables show.
            Click(Ctl(Of Button)(f, "btnNext"))
            Dim k = Opened(Of frmKoujiKoumoku)()
            Click(Ctl(Of Button)(k, "btnBack"))
            Ui.Finish(ar)
            ' Both dialogs are disposed only after the click has ended.
            Done(f)
            Done(k)
            Assert.Equal({"KL001", "1", "東邸"}, {CStr(GetVar("_SagyoKenmeiID")), CStr(GetVar("_SagyoKenmeiEDA")), CStr(GetVar("_SagyoKenmei"))})
            ' The main window's caption now carries the chosen project's name in brackets.
            Assert.StartsWith("e-システム.net[東邸]", Ui.Run(Function() mdi.Text))
            Dim lockBtn = Ctl(Of ToolStripItem)(mdi, "tsBtnKLock")
            Assert.Equal("件名ロック中", Ui.Run(Function() lockBtn.Text))

            '件名ロック解除: the next job asks for the project again.
            Ui.Run(Sub() lockBtn.PerformClick())
            Assert.False(CBool(GetVar("_Kenmei_lock")))
            Assert.Equal("件名ロック解除中", Ui.Run(Function() lockBtn.Text))
            ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
            f = Opened(Of frmSelectKenmei)()
            kana = Ctl(Of TextBox)(f, "txtFURIGANA")
            Ui.Run(Sub()
                       ' ﾝ matches no project, so 次へ with an empty list asks for a choice.
                       kana.Text = "ﾝ"
                       kana.GetType().GetMethod("OnKeyDown", ANY).Invoke(kana, New Object() {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            Assert.Equal("リストから件名を選択して下さい。", ClickAbove(f, Ctl(Of Button)(f, "btnNext")))
            ' 戻る ends the click with the lock still off and no estimate form open.
            Click(Ctl(Of Button)(f, "btnBack"))
            Ui.Finish(ar)
            Done(f)
            Assert.False(CBool(GetVar("_Kenmei_lock")))
            Assert.Empty(Ui.Run(Function() mdi.MdiChildren.OfType(Of frmMITUMORI2)().ToArray()))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    '補助項目編集 from 見積り登録 for the master item (内装材 301/001); ar is the open dialog's click.
    Private Shared Function Hojo(mdi As MDIMain, id As String, item As String, ByRef ar As IAsyncResult) As frmHOJOGenkaAdd
        ' Estimate also seeds the project's work item, so the chooser goes straight on.
        Dim est = Estimate(mdi, id)
        Dim btn = Ctl(Of Button)(est, "Button3")
        ShowTab(btn)
        ' Without a master item in the estimate fields, the dialog is refused.
        Assert.StartsWith("補助項目を登録するマスターデータを選択後", ClickBox(btn))
        SetText(Ctl(Of TextBox)(est, "txtIID"), item)
        SetText(Ctl(Of TextBox)(est, "txtSAGYONAME"), "石膏ボード")
        SetText(Ctl(Of TextBox)(est, "txtKINGAKU"), "1000")
        'As picking the master item sets them.
        SetText(Ctl(Of Label)(est, "lblROOTNO"), "301")
        SetText(Ctl(Of Label)(est, "lblBUNRUICD"), "001")
        ' The dialog is modal. ar goes back to the caller, which finishes it after closing the
        ' dialog with Button1.
        ar = Ui.Start(Sub() btn.PerformClick())
        Return Opened(Of frmHOJOGenkaAdd)()
    End Function

    <Fact>
    Public Sub HojoAddsDeletesSavesToHOJOTBLAndAsksBeforeDroppingChanges()
        ' The master item Z0301 under root 301 and category 001 matches what Hojo puts into the
        ' estimate's fields and labels.
        Dim mdi = ClientFormsTests.Start("KH10", seed:=Sub() Sql("INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,TANKA) VALUES ('301','内装材','001','Z0301','0301','石膏ボード','1000')"))
        Try
            Dim ar As IAsyncResult = Nothing
            Dim f = Hojo(mdi, "KH10", "Z0301", ar)
            ' rbHANI3 selects the range stored as HANI 3.
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbHANI3").Checked = True)
            Dim add = Ctl(Of Button)(f, "btnTUIKA")
            ' All three number boxes are emptied, so the first add is refused. The price alone
            ' then passes the number check but not the name check.
            For Each n In {"txtTUIKATANKA", "txtTUIKASURYO", "txtTUIKAMASHI"}
                SetText(Ctl(Of TextBox)(f, n), "")
            Next
            Assert.Equal("最低1個は数値を入力してください", ClickAbove(f, add))
            SetText(Ctl(Of TextBox)(f, "txtTUIKATANKA"), "300")
            Assert.Equal("登録名称を入力してください", ClickAbove(f, add))
            SetText(Ctl(Of TextBox)(f, "txtTourokuNAME"), "運搬費")
            SetText(Ctl(Of TextBox)(f, "txtTUIKASURYO"), "2")
            ' An add only puts a row in the dialog's grid, and lblUD then reads 1; nothing reaches
            ' HOJOTBL until btnHOJOADD.
            Click(add)
            Assert.Equal("1", Ctl(Of Label)(f, "lblUD").Text)
            ' The second row reuses the price 300 and quantity 2 still in the boxes.
            SetText(Ctl(Of TextBox)(f, "txtTourokuNAME"), "足場費")
            Click(add)
            Assert.Equal("補助用追加修正データの登録完了です!", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            Dim h = Sql("SELECT HOJOTBL WHERE OYAID='Z0301'")
            Assert.Equal(2, h.Rows.Count)
            ' Both rows are saved for OYAID Z0301, in the order they were added.
            Assert.Equal("足場費", h.Rows(1)("TNAME").ToString)
            Assert.Equal({"3", "運搬費", "300", "2"}, {h.Rows(0)("HANI").ToString, h.Rows(0)("TNAME").ToString, h.Rows(0)("TANKA").ToString, h.Rows(0)("SURYO").ToString})

            'An unsaved addition: closing asks, and No keeps the form open.
            SetText(Ctl(Of TextBox)(f, "txtTourokuNAME"), "養生費")
            Click(add)
            Dim close = Ctl(Of Button)(f, "Button1")
            Assert.StartsWith("データの修正・追加がありますがサーバーに登録していません。", ClickAbove(f, close, DialogResult.No))
            Assert.True(Ui.Run(Function() f.Visible))
            'DEL marks a saved row; the next 登録する deletes it and saves the new one.
            Ask(f, Sub() GridClick(Ctl(Of DataGridView)(f, "dgTUIKA"), "DEL", "TNAME", "運搬費"), DialogResult.Yes)
            Assert.Equal("補助用追加修正データの登録完了です!", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            Assert.Equal({"足場費", "養生費"}, Column("SELECT HOJOTBL WHERE OYAID='Z0301'", "TNAME"))
            ' Everything is saved now, so Button1 closes the dialog with no question, ending the
            ' click.
            Click(close)
            Ui.Finish(ar)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub HojoSavesACompositeForTheMajorCategoryAndBrowsesTheMasterItems()
        ' A format with four slots for IID, MID, name and price, used for two items under 301/001.
        Dim master = "INSERT ZMASTER (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,TANKA) VALUES ('301','内装材','001','{0}','{1}','{2}','{3}')"
        Dim mdi = ClientFormsTests.Start("KH20", seed:=Sub()
                                                          Sql(String.Format(master, "Z0311", "0311", "石膏ボード", "1000"))
                                                          Sql(String.Format(master, "Z0312", "0312", "合板", "2000"))
                                                      End Sub)
        Try
            Dim ar As IAsyncResult = Nothing
            Dim f = Hojo(mdi, "KH20", "Z0311", ar)
            ' rbHANI1 gives HANI 1 on the saved row.
            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbHANI1").Checked = True)
            Dim add = Ctl(Of Button)(f, "btnFUKUGO")
            ' txtH1 holds 1.5, which the composite row stores as SURYO.
            SetText(Ctl(Of TextBox)(f, "txtH1"), "1.5")
            SetText(Ctl(Of TextBox)(f, "txtFUKUGO"), "")
            Assert.Equal("複合単価の登録名称を入力してください", ClickAbove(f, add))
            SetText(Ctl(Of TextBox)(f, "txtFUKUGO"), "諸経費")
            Click(add)
            Assert.Equal("補助用追加修正データの登録完了です!", ClickAbove(f, Ctl(Of Button)(f, "btnHOJOADD")))
            Dim h = Sql("SELECT HOJOTBL WHERE TNAME='諸経費'")
            ' The composite row gets MODES "F" and the root 301 of the master item.
            Assert.Equal({"1", "F", "301", "1.5"}, {h.Rows(0)("HANI").ToString, h.Rows(0)("MODES").ToString, h.Rows(0)("ROOTNO").ToString, h.Rows(0)("SURYO").ToString})
            '次へ and 前へ step through the master items by their number.
            Click(Ctl(Of Button)(f, "btnNext"))
            Assert.Equal("Z0312", Ctl(Of TextBox)(f, "txtZID").Text)
            Click(Ctl(Of Button)(f, "btnBack"))
            Assert.Equal("Z0311", Ctl(Of TextBox)(f, "txtZID").Text)
            Click(Ctl(Of Button)(f, "Button1"))
            Ui.Finish(ar)
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
End Class
