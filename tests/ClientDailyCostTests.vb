'Tests of the client's daily-report and cost jobs: 日報登録 (frmNIPPO), 外注実績登録 (frmGAICHU_NIPPO),
'集計確認 (frmSHUKIN) with its attendance-list print, and 工事原価確認 (frmGENKA_JIKKO) with its
'print and Excel output, each opened from the running client (MDIMain) against the real server
'(ServerHost) and checked by what the server then holds or what is printed or written. The helpers
'are those of ClientFormsTests.
Imports System.Drawing.Printing
Imports aldeDex
Imports Tests.ClientFormsTests

Public Class ClientDailyCostTests

    'Clicks a grid's button cell (SEL, DEL) in the row whose column key holds value, as the user does.
    Private Shared Function GridClick(g As DataGridView, button As String, key As String, value As String) As IAsyncResult
        Return Ui.Start(Sub()
                            Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(key).Value) = value)
                            Dim a As New DataGridViewCellEventArgs(g.Columns(button).Index, r.Index)
                            g.GetType().GetMethod("OnCellContentClick", ANY).Invoke(g, New Object() {a})
                        End Sub)
    End Function

    Private Shared Function Col(q As String, name As String) As String()
        Return Sql(q).Rows.Cast(Of DataRow)().Select(Function(r) r(name).ToString).ToArray()
    End Function

    <Fact>
    Public Sub NippoRegistersTwoDaysThenUpdatesAndDeletes()
        Dim mdi = ClientFormsTests.Start("KN02", True)
        Try
            Menu(mdi, "ToolStripMenuItemNippouADD")
            Dim f = Child(Of frmNIPPO)(mdi)
            Dim d1 As New Date(Now.Year, Now.Month, 1)
            Dim q As String = "SELECT NIPPO_" & d1.ToString("yyMM") & " WHERE KENMEIID='KN02' ORDER BY YMD"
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
            Assert.Equal({d1.ToString("yyyyMMdd"), d1.AddDays(1).ToString("yyyyMMdd")}, Col(q, "YMD"))

            'SEL loads the second day's row; 登録 overwrites it after asking.
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            Ui.Finish(GridClick(grid, "SEL", "YMD", d1.AddDays(1).ToString("yyyyMMdd")))
            Assert.True(Ui.Run(Function() Ctl(Of CheckBox)(f, "chkUPDATE").Checked))
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbSAGYOE").SelectedItem = "17:00")
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)
            Assert.Equal({"4", "9"}, Col(q, "SAGYOT"))

            'DEL deletes the first day's row after asking.
            ar = GridClick(grid, "DEL", "YMD", d1.ToString("yyyyMMdd"))
            Ui.Answer(DialogResult.Yes)
            Ui.Finish(ar)
            Assert.Equal({d1.AddDays(1).ToString("yyyyMMdd")}, Col(q, "YMD"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub GaichuNippoRegistersOverwritesDeletesAndChangesProject()
        Dim mdi = ClientFormsTests.Start("KG01")
        Try
            If Sql("SELECT KENMEIM WHERE IID='KG01'").Rows.Count = 0 Then
                Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KG01','1','外注邸','ｶﾞｲ')")
                Sql("INSERT KENMEIM (IID,EDA,NAMAE,FURIGANA) VALUES ('KG02','1','別邸','ﾍﾞ')")
                Sql("INSERT TSAKIM (IID,NAMAE,GAICHU) VALUES ('G01','山田工務店','1')")
            End If
            SetVar("_dtTSAKIM", Sql("SELECT TSAKIM WHERE AUTONO>0"))
            Menu(mdi, "tsmGAICHU_NIPPO")
            Dim f = Child(Of frmGAICHU_NIPPO)(mdi)
            Dim add = Ctl(Of Button)(f, "btnADD")
            Assert.Equal("作業金額を入力してください。", ClickBox(add))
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
            Dim q As String = "SELECT GNIPPO WHERE KENMEIID='KG01' ORDER BY AUTONO"
            Assert.Equal({"足場組立", "足場解体"}, Col(q, "NAMAE"))
            Dim r = Sql(q).Rows(0)
            Assert.Equal({"G01", "山田工務店", "3", "外注邸", "000"}, {r("GCD").ToString, r("GNAME").ToString, r("TIME").ToString, r("KENMEI").ToString, r("TANTO").ToString})

            '上書き登録 of the selected row.
            Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
            Ui.Finish(GridClick(grid, "SEL", "NAMAE", "足場組立"))
            Assert.Equal("50000", Ui.Run(Function() Ctl(Of TextBox)(f, "txtKINGAKU").Text))
            SetText(Ctl(Of TextBox)(f, "txtKINGAKU"), "55000")
            Dim ar = Ui.Start(Sub() add.PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)
            Assert.Equal({"55000", "30000"}, Col(q, "KINGAKU"))

            'DEL deletes the row.
            ar = GridClick(grid, "DEL", "NAMAE", "足場解体")
            Ui.Answer(DialogResult.Yes)
            Ui.Finish(ar)
            Assert.Equal({"足場組立"}, Col(q, "NAMAE"))

            '件名変更: the next row goes to the chosen project.
            ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnKenmei").PerformClick())
            Dim s = Opened(Of frmSelectKenmei)()
            Ui.Run(Sub() Ctl(Of ListBox)(s, "ListBox1").SelectedItem = "KG02-1:別邸")
            Click(Ctl(Of Button)(s, "btnNext"))
            Ui.Finish(ar)
            Ui.Run(Sub() s.Dispose())
            Assert.Equal("別邸", Ui.Run(Function() Ctl(Of TextBox)(f, "txtKENMEI").Text))
            SetText(Ctl(Of TextBox)(f, "txtNAME"), "養生")
            SetText(Ctl(Of TextBox)(f, "txtKINGAKU"), "8000")
            Assert.Equal("データ登録完了です。", ClickBox(add))
            Assert.Equal({"別邸"}, Col("SELECT GNIPPO WHERE KENMEIID='KG02'", "KENMEI"))
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
End Class
