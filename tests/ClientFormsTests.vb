'Tests of the client's five forms that the first commit lacked (frmJisha, frmKoujiKoumoku, frmNIPPO,
'frmADD_Keihi, eDataWeb), each opened by its real caller in the running client (MDIMain, frmMITUMORI2,
'frmKakeritsu) against the real server (ServerHost). The client's module state (the logged-in user,
'the working project) is set as frmLogin and frmSelectKenmei set it; the project is locked, so the
'menus go straight on without the project chooser.
Imports System.Reflection
Imports System.Threading
Imports aldeDex

Public Class ClientFormsTests
    ''' <summary>
    ''' The pubModule type is looked up by name once, from the client assembly that holds MDIMain.
    ''' GetVar, SetVar, Sql, Start and the KenmeiFilters seed reach the client's module state and
    ''' commands through it.
    ''' </summary>
    Friend Shared ReadOnly M As Type = GetType(MDIMain).Assembly.GetType("aldeDex.pubModule")
    ''' <summary>
    ''' Every reflection lookup here uses these flags, so private and protected members, static or
    ''' instance, are found as well as public ones.
    ''' </summary>
    Friend Const ANY As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance

    ''' <summary>
    ''' Reads a static field of pubModule, with Nothing as the target. A name that is not found
    ''' makes GetField return Nothing, so the call then fails with a NullReferenceException instead
    ''' of returning a value.
    ''' </summary>
    Friend Shared Function GetVar(name As String) As Object
        Return M.GetField(name, ANY).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' Writes a static field of pubModule as the login and project chooser would. Start uses it to
    ''' put the user and the locked working project in place before the main window opens.
    ''' </summary>
    Friend Shared Sub SetVar(name As String, value As Object)
        M.GetField(name, ANY).SetValue(Nothing, value)
    End Sub

    'A server command through the client's own pubModule.QueryDTData.
    Friend Shared Function Sql(q As String, Optional ByRef errMes As String = "") As DataTable
        ' The second slot of the argument array is QueryDTData's ByRef error text. Reflection
        ' copies the value the method wrote back into the array, which is why args(1) is read
        ' after the call. On a successful insert the tests expect it to read "OK".
        Dim args() As Object = {q, ""}
        Dim dt As DataTable = Ui.Run(Function() CType(M.GetMethod("QueryDTData").Invoke(Nothing, args), DataTable))
        errMes = CStr(args(1))
        Return dt
    End Function

    'The cover table, as the cover form (frmHyoushi2) makes it at its first cover.
    Friend Shared Sub CoverTable()
        Dim err As String = ""
        ' The probe selects only AUTONO 0, so its rows don't matter; only its error text is read.
        ' An error containing ERR051 leads to creating the table with the columns the cover rows
        ' use. Otherwise the probe is all that happens, so repeated calls are harmless.
        Sql("SELECT HYOUSHIM WHERE AUTONO=0", err)
        If err.Contains("ERR051") Then Sql("CREATE HYOUSHIM KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKICD,TSAKI,TSAKITANTO,MTANTO,KINGAKU,DELMARK")
    End Sub

    'A control (or menu item) of a form by its designer name.
    Friend Shared Function Ctl(Of T)(f As Object, name As String) As T
        ' Designer controls are read as properties, found with ANY so non-public ones count too. A
        ' wrong name gives a NullReferenceException rather than a Nothing result.
        Return Ui.Run(Function() CType(f.GetType().GetProperty(name, ANY).GetValue(f), T))
    End Function

    ''' <summary>
    ''' Reads a form's field by name, for data a form keeps in fields rather than in controls, such
    ''' as frmKakeritsu's _dtMAIN.
    ''' </summary>
    Friend Shared Function Field(Of T)(f As Object, name As String) As T
        Return Ui.Run(Function() CType(f.GetType().GetField(name, ANY).GetValue(f), T))
    End Function

    ''' <summary>
    ''' Polls what up to 150 times with a 100 ms sleep between tries, so about 15 seconds plus the
    ''' time of the checks. It returns True at the first check that passes and False when every try
    ''' failed, which callers turn into a failed assertion.
    ''' </summary>
    Friend Shared Function Until(what As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 150
            If what() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    'The visible open form of type T (a modal dialog, or an MDI child).
    Friend Shared Function Opened(Of T As Form)() As T
        ' Each poll takes the last visible form of type T in Application.OpenForms, so a form that
        ' is created but still hidden is not returned. After the tries run out, the assertion
        ' fails with the type's name.
        Dim f As T = Nothing
        Assert.True(Until(Function()
                              f = Ui.Run(Function() Application.OpenForms.OfType(Of T)().LastOrDefault(Function(x) x.Visible))
                              Return f IsNot Nothing
                          End Function), GetType(T).Name & " did not open")
        Return f
    End Function

    'Clicks a button whose work ends in one message box, answers it and returns its text.
    Friend Shared Function ClickBox(b As Button, Optional result As DialogResult = DialogResult.OK) As String
        ' The click is started and left running, then the single box it raises is answered with
        ' result, and only then is the click finished. This order is needed because a click
        ' handler that shows a modal box does not return until that box is closed.
        Dim ar = Ui.Start(Sub() b.PerformClick())
        Dim text As String = Ui.Answer(result)
        Ui.Finish(ar)
        Return text
    End Function

    'Chooses file in the file chooser d that a running click opened: the chooser takes a file only
    'through its own open button (closed otherwise, it cancels).
    Friend Shared Sub PickFile(d As FileDialog, file As String)
        ' The chooser form is read first from FileDialog's private field "form", so that the wait
        ' can check its visibility before anything is typed. "fileNameComboBox" and
        ' "openSaveButton" are further private fields reached the same way.
        Dim chooser As Form = Ui.Run(Function() CType(GetType(FileDialog).GetField("form", ANY).GetValue(d), Form))
        Assert.True(Until(Function() Ui.Run(Function() chooser.Visible)), "the file chooser did not open")
        Ui.Run(Sub()
                   ' The name is typed and the open button clicked in one step, with no poll
                   ' between them.
                   CType(GetType(FileDialog).GetField("fileNameComboBox", ANY).GetValue(d), ComboBox).Text = file
                   CType(GetType(FileDialog).GetField("openSaveButton", ANY).GetValue(d), Button).PerformClick()
               End Sub)
    End Sub

    'Disposes a closed dialog that its caller leaves undisposed (Mono's finalizer of a dialog whose
    'owner is disposed ends the run).
    Friend Shared Sub Done(f As Form)
        ' Callers dispose a dialog only after finishing the click that showed it, when the dialog
        ' is already closed, as Estimate does with the work-item chooser.
        Ui.Run(Sub() f.Dispose())
    End Sub

    'Brings the tab that holds control c to the front, so that it can be clicked.
    Friend Shared Sub ShowTab(c As Control)
        Ui.Run(Sub()
                   ' Starts from c's parent and climbs until it meets a TabPage or runs out of
                   ' parents. A control on no tab is left as it is, and the TabPage's parent is
                   ' cast to TabControl.
                   Dim p As Control = c.Parent
                   Do Until p Is Nothing OrElse TypeOf p Is TabPage
                       p = p.Parent
                   Loop
                   If p IsNot Nothing Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
               End Sub)
    End Sub

    'Answers the newest message box above the modal form parent (Ui.Answer could meet the parent
    'itself while the box's work waits on the server) and returns its text.
    Friend Shared Function Box(parent As Form, Optional result As DialogResult = DialogResult.OK) As String
        Dim text As String = Nothing
        Assert.True(Until(Function()
                              text = Ui.Run(Function()
                                                ' The box is the last visible modal form that is not
                                                ' parent. Leaving parent out matters because the
                                                ' modal parent passes the same test while the box
                                                ' has not opened yet.
                                                Dim b = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x IsNot parent)
                                                If b Is Nothing Then Return Nothing
                                                ' The text comes from msgbox_text when the form has
                                                ' such a field, otherwise from its caption. Setting
                                                ' DialogResult on a modal form closes it, so the box
                                                ' is answered in the same step in which its text is
                                                ' read.
                                                Dim fld = b.GetType().GetField("msgbox_text", ANY)
                                                b.DialogResult = result
                                                Return If(fld IsNot Nothing, CStr(fld.GetValue(b)), b.Text)
                                            End Function)
                              ' An empty text still counts as found; only Nothing, meaning no box
                              ' yet, makes the poll go on.
                              Return text IsNot Nothing
                          End Function), "no message box opened")
        Return text
    End Function

    'Opens 見積り登録 from the menu, through the work-item chooser.
    Friend Shared Function Estimate(mdi As MDIMain) As frmMITUMORI2
        ' The menu click is left running because the work-item chooser it opens is modal; the
        ' click ends only after btnNext closes the chooser.
        Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
        Dim k = Opened(Of frmKoujiKoumoku)()
        Click(Ctl(Of Button)(k, "btnNext"))
        Ui.Finish(ar)
        Done(k)
        ' The estimate form opens as an MDI child, so it is looked for among the main window's
        ' children, not among modal forms.
        Return Child(Of frmMITUMORI2)(mdi)
    End Function

    'Clicks a grid's button cell (SEL, DEL) in the row whose column key holds value, as the user does.
    Friend Shared Sub GridClick(g As DataGridView, button As String, key As String, value As String)
        Ui.Run(Sub()
                   ' The row is the first whose key cell equals value as a string; when no row
                   ' matches, First throws an InvalidOperationException.
                   Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(key).Value) = value)
                   Dim a As New DataGridViewCellEventArgs(g.Columns(button).Index, r.Index)
                   ' OnCellContentClick is protected, so it is invoked by reflection with the
                   ' button column's index and the row's index. This raises CellContentClick as a
                   ' mouse click on that cell would, without the cell needing to be on screen.
                   g.GetType().GetMethod("OnCellContentClick", ANY).Invoke(g, New Object() {a})
               End Sub)
    End Sub

    Friend Shared Sub Click(b As Button)
        Ui.Run(Sub() b.PerformClick())
    End Sub

    Friend Shared Sub SetText(c As Control, text As String)
        Ui.Run(Sub() c.Text = text)
    End Sub

    'Logs the client in as the user 000 on a fresh connection, with a project locked as the working
    'project, seeds what the test needs, and opens the main window (its default instance, as frmLogin opens it).
    Friend Shared Function Start(projectID As String, Optional employee As Boolean = False, Optional seed As Action = Nothing) As MDIMain
        ServerHost.Server()
        Ui.Run(Sub()
                   Try
                       ' FrmClosing runs first, to drop what an earlier test left in the module.
                       ' An exception inside it arrives wrapped in a TargetInvocationException and
                       ' is ignored, so a failure there does not stop the fresh start.
                       M.GetMethod("FrmClosing").Invoke(Nothing, Nothing)
                   Catch ex As TargetInvocationException
                   End Try
                   ' pubNew runs after FrmClosing, with both of its arguments Nothing.
                   M.GetMethod("pubNew").Invoke(Nothing, New Object() {Nothing, Nothing})
               End Sub)
        ' T01 is inserted only when absent, so every test that asks for an employee can share the
        ' same server. It gets an empty password and MKENGEN '0', DKENGEN '1'.
        If employee AndAlso Sql("SELECT SHAIN WHERE IID='T01'").Rows.Count = 0 Then
            Dim err As String = ""
            Sql("INSERT SHAIN (IID,NAMAE,PASSWORD,MKENGEN,DKENGEN) VALUES ('T01','日報太郎','','0','1')", err)
            Assert.Equal("OK", err)
        End If
        ' The seed runs after the fresh start but before the module variables and the main window,
        ' so its data is already on the server when the window first reads it.
        If seed IsNot Nothing Then seed()
        ' These are the values login and the project chooser would set: user 000, lock on, branch
        ' "1", and a name built from the ID. For example, KK01 gives 試験物件KK01, and its estimate
        ' table is MITU_KK01-1.
        SetVar("_TANTOCD", "000")
        SetVar("_Kenmei_lock", True)
        SetVar("_SagyoKenmeiID", projectID)
        SetVar("_SagyoKenmeiEDA", "1")
        SetVar("_SagyoKenmei", "試験物件" & projectID)
        ' My.Forms is reached by reflection on the generated My.MyProject type. Its MDIMain
        ' property returns the default instance, the same object the client's own code reaches as
        ' MDIMain.
        Dim forms As Object = GetType(MDIMain).Assembly.GetType("aldeDex.My.MyProject").GetProperty("Forms", ANY).GetValue(Nothing)
        Dim mdi As MDIMain = Ui.Run(Function()
                                        Dim f As MDIMain = CType(forms.GetType().GetProperty("MDIMain", ANY).GetValue(forms), MDIMain)
                                        f.Show()
                                        Return f
                                    End Function)
        Ui.Pump()
        Return mdi
    End Function

    'Closes the main window as its user does; a form that asks before closing is answered Yes.
    Friend Shared Sub Finish(mdi As MDIMain)
        ' Every open modal form is cancelled before Close, so a dialog that a failed test left
        ' open does not hold the main window open.
        Dim ar = Ui.Start(Sub()
                              For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                  If f.Modal Then f.DialogResult = DialogResult.Cancel
                              Next
                              mdi.Close()
                          End Sub)
        ' While the close is still running, the newest visible modal form is answered Yes every
        ' 300 ms, until the close returns.
        Do Until ar.AsyncWaitHandle.WaitOne(300)
            Ui.Run(Sub()
                       Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                       If box IsNot Nothing Then box.DialogResult = DialogResult.Yes
                   End Sub)
        Loop
        Ui.Finish(ar)
        Ui.Pump()
    End Sub

    Friend Shared Sub Menu(mdi As MDIMain, name As String)
        Dim item As ToolStripItem = Ctl(Of ToolStripItem)(mdi, name)
        Ui.Run(Sub() item.PerformClick())
    End Sub

    ''' <summary>
    ''' Waits for the first MDI child of type T; if two of that type were open, the older one would
    ''' be returned.
    ''' </summary>
    Friend Shared Function Child(Of T As Form)(mdi As MDIMain) As T
        Dim f As T = Nothing
        Assert.True(Until(Function()
                              f = Ui.Run(Function() mdi.MdiChildren.OfType(Of T)().FirstOrDefault())
                              Return f IsNot Nothing
                          End Function), GetType(T).Name & " did not open")
        Return f
    End Function

    <Fact>
    Public Sub JishaOverwritesTheCompanyRowAndTheCacheFollows()
        Dim mdi = Start("KJ01")
        Try
            ' The company row '001' is replaced with one that has a known old name. The form then
            ' opens showing that name, and the later save is an overwrite.
            Sql("DELETE JISHAM WHERE IID='001'")
            Dim err As String = ""
            Sql("INSERT JISHAM (IID,NAMAE) VALUES ('001','旧社名')", err)
            Assert.Equal("OK", err)
            Menu(mdi, "tmnJISHA")
            Dim f = Child(Of frmJisha)(mdi)
            Assert.Equal("旧社名", Ctl(Of TextBox)(f, "txtNAMAE").Text)

            SetText(Ctl(Of TextBox)(f, "txtNAMAE"), "")
            ' An empty name is refused with a message and nothing is written.
            Assert.Equal("社名を入力してください。", ClickBox(Ctl(Of Button)(f, "btnADD")))

            SetText(Ctl(Of TextBox)(f, "txtNAMAE"), "株式会社テスト建設")
            SetText(Ctl(Of TextBox)(f, "txtDAIHYO"), "代表 太郎")
            SetText(Ctl(Of TextBox)(f, "txtFAX"), "03-0000-0001")
            Ui.Run(Sub() Ctl(Of CheckBox)(f, "chkCHK2").Checked = True)
            'Overwriting asks first, then reports.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "btnADD").PerformClick())
            Ui.Answer(DialogResult.Yes)
            Assert.Equal("データ登録完了です。", Ui.Answer())
            Ui.Finish(ar)

            Dim dt = Sql("SELECT JISHAM WHERE IID='001'")
            ' Exactly one row after the save shows the overwrite replaced the row rather than
            ' adding a second one.
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("株式会社テスト建設", dt.Rows(0)("NAMAE").ToString)
            Assert.Equal("代表 太郎", dt.Rows(0)("DAIHYO").ToString)
            Assert.Equal("03-0000-0001", dt.Rows(0)("FAX").ToString)
            ' CHK1 was never ticked and reads empty, while the ticked chkCHK2 is stored as "1".
            Assert.Equal("", dt.Rows(0)("CHK1").ToString)
            Assert.Equal("1", dt.Rows(0)("CHK2").ToString)
            'What the cover sheet and the print dialog read, and the name in the titles, follow.
            Assert.Equal("代表 太郎", CType(GetVar("_dtJISHA"), DataTable).Rows(0)("DAIHYO").ToString)
            Assert.Equal("株式会社テスト建設", CStr(GetVar("_PGNAME")))
        Finally
            Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub KoujiKoumokuAddsAWorkItemAndHandsTheItemsToEstimateEntry()
        Dim mdi = Start("KK01")
        Try
            ' With the project locked, the estimate menu goes straight to the modal work-item
            ' chooser, so this click stays running until btnNext closes it.
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
            Dim f = Opened(Of frmKoujiKoumoku)()
            ' While the project's estimate table holds no work item, 次へ is refused.
            Assert.StartsWith("工事項目がありません", ClickBox(Ctl(Of Button)(f, "btnNext")))
            Assert.Equal("工事項目名称を入力してください。", ClickBox(Ctl(Of Button)(f, "btnADD")))

            SetText(Ctl(Of TextBox)(f, "txtNAMAE"), "基礎工事")
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            'A sub-item under it takes the parent's ID plus two digits.
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbOYA").SelectedIndex = 1)
            SetText(Ctl(Of TextBox)(f, "txtNAMAE"), "掘削")
            Ui.Run(Sub() Ctl(Of ComboBox)(f, "cmbMODE").SelectedIndex = 2)
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))

            ' The table name joins the project ID and the branch set by Start: KK01 and 1 give
            ' MITU_KK01-1. Rows with KID 'KK' are the work items, so 基礎工事 gets ZID 01 and its
            ' child gets 01 followed by 01, that is 0101.
            Dim kk = Sql("SELECT MITU_KK01-1 WHERE KID='KK' ORDER BY ZID")
            Assert.Equal({"01", "0101"}, kk.Rows.Cast(Of DataRow).Select(Function(r) r("ZID").ToString).ToArray())
            Assert.Equal("掘削", kk.Rows(1)("NAMAE").ToString)
            Assert.Equal("01", kk.Rows(1)("ROOTNO").ToString)
            Assert.Equal("B", kk.Rows(1)("TMPNO").ToString)

            Click(Ctl(Of Button)(f, "btnNext"))
            Ui.Finish(ar)
            Dim est = Child(Of frmMITUMORI2)(mdi)
            ' The estimate form's dtKOUJIKOUMOKU is read to check that both items arrived: the top
            ' item with an empty OYAID, the child with OYAID 01.
            Dim items = Ui.Run(Function() est.dtKOUJIKOUMOKU.Rows.Cast(Of DataRow).Select(Function(r) r("IID").ToString & ":" & r("OYAID").ToString & ":" & r("NAMAE").ToString).ToArray())
            Assert.Equal({"01::基礎工事", "0101:01:掘削"}, items)
        Finally
            Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub KoujiKoumokuCancelStopsEstimateEntry()
        Dim mdi = Start("KK02")
        Try
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
            Dim f = Opened(Of frmKoujiKoumoku)()
            ' 戻る closes the chooser and ends the menu click, and no estimate form is opened.
            Click(Ctl(Of Button)(f, "btnBack"))
            Ui.Finish(ar)
            Assert.Empty(Ui.Run(Function() mdi.MdiChildren.OfType(Of frmMITUMORI2)().ToArray()))
        Finally
            Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub NippoRegistersWorkTimeAndMaterialThatTheSummaryReads()
        ' employee is True so that T01 exists for the staff combo.
        Dim mdi = Start("KN01", True)
        Try
            Menu(mdi, "ToolStripMenuItemNippouADD")
            Dim f = Child(Of frmNIPPO)(mdi)
            ' Reports are kept in one table per month, NIPPO_ followed by today's two-digit year
            ' and month.
            Dim table As String = "NIPPO_" & Now.ToString("yyMM")
            Ui.Run(Sub()
                       Dim s = Ctl(Of ComboBox)(f, "cmbShain")
                       ' The combo item is the employee ID and name joined by a colon, the same
                       ' text later stored in TANTO.
                       s.SelectedIndex = s.Items.IndexOf("T01:日報太郎")
                       Ctl(Of ComboBox)(f, "cmbSAGYOS").SelectedItem = "8:00"
                       Ctl(Of ComboBox)(f, "cmbSAGYOE").SelectedItem = "17:30"
                   End Sub)
            SetText(Ctl(Of TextBox)(f, "txtTANKA"), "2500")
            ' The first save, in the mode the form opens in, records work time; its row is named
            ' 作業時間.
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))

            Ui.Run(Sub() Ctl(Of RadioButton)(f, "rbZAIRYO").Checked = True)
            ' Material mode needs a name; the price still in the box from the first entry is not
            ' enough.
            Assert.Equal("登録する作業内容を入力してください。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            SetText(Ctl(Of TextBox)(f, "txtNAMAE"), "生コン")
            SetText(Ctl(Of TextBox)(f, "txtSURYO"), "3")
            SetText(Ctl(Of ComboBox)(f, "cmbTANI"), "m3")
            ' The thousands separator is dropped on save, so 12,000 is stored as 12000.
            SetText(Ctl(Of TextBox)(f, "txtTANKA"), "12,000")
            Assert.Equal("データ登録完了です。", ClickBox(Ctl(Of Button)(f, "btnADD")))

            Dim dt = Sql("SELECT " & table & " WHERE KENMEIID='KN01' ORDER BY AUTONO")
            Assert.Equal(2, dt.Rows.Count)
            Dim t = dt.Rows(0)
            Assert.Equal(Now.ToString("yyyyMMdd"), t("YMD").ToString)
            Assert.Equal("T01:日報太郎", t("TANTO").ToString)
            Assert.Equal("作業時間", t("NAMAE").ToString)
            ' 8:00 to 17:30 is 9.5 hours, stored both as SAGYOT and as the quantity SURYO, with
            ' the hourly price 2500.
            Assert.Equal({"8:00", "17:30", "9.5", "9.5", "2500"}, {t("SAGYOS").ToString, t("SAGYOE").ToString, t("SAGYOT").ToString, t("SURYO").ToString, t("TANKA").ToString})
            Dim z = dt.Rows(1)
            ' The material row has no work time and carries branch 1 of the working project.
            Assert.Equal({"生コン", "3", "m3", "12000", "", "1"}, {z("NAMAE").ToString, z("SURYO").ToString, z("TANI").ToString, z("TANKA").ToString, z("SAGYOT").ToString, z("KENMEIEDA").ToString})

            '集計確認 lists the month's reports.
            Menu(mdi, "ToolStripMenuItemNippouHOSEI")
            Dim s2 = Child(Of frmSHUKIN)(mdi)
            Dim grid = Ctl(Of DataGridView)(s2, "DataGridView1")
            ' The summary's grid data is filtered to this project, because other tests' reports
            ' can share the month's table.
            Assert.Equal(2, Ui.Run(Function() CType(grid.DataSource, DataTable).Select("KENMEIID='KN01'").Length))
        Finally
            Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub KeihiHandsOverheadRatesBackToTheBudgetForm()
        Dim mdi = Start("KH01")
        Try
            Menu(mdi, "ttKAKERITSU")
            Dim k = Child(Of frmKakeritsu)(mdi)
            ' frmKakeritsu is an MDI child, but btnBUNRUIADD opens frmADD_Keihi modally, so this
            ' click stays running until the dialog closes.
            Dim ar = Ui.Start(Sub() Ctl(Of Button)(k, "btnBUNRUIADD").PerformClick())
            Dim f = Opened(Of frmADD_Keihi)()
            ' The dialog's grid is edited through its DataTable, setting CHK, RITSU and NAMAE as
            ' ticking and typing in the grid would.
            Dim rows = Ui.Run(Function() CType(Ctl(Of DataGridView)(f, "DataGridView1").DataSource, DataTable))
            Ui.Run(Sub()
                       Dim r = rows.Select("BUNRUICD='9900'")(0)
                       r("CHK") = "1" : r("RITSU") = "10"
                       r = rows.Select("BUNRUICD='9020'")(0)
                       r("CHK") = "1" : r("NAMAE") = "" : r("RITSU") = "3"
                   End Sub)
            ' A single ticked row with an empty name blocks the whole save, including the valid
            ' 9900 row.
            Assert.StartsWith("名称を入力してください。", ClickBox(Ctl(Of Button)(f, "btnADD")))
            ' Unticking 9020 leaves only 9900 ticked, and the add then closes the dialog, which
            ' ends the running click.
            Ui.Run(Sub() rows.Select("BUNRUICD='9020'")(0)("CHK") = "0")
            Click(Ctl(Of Button)(f, "btnADD"))
            Ui.Finish(ar)

            Dim main = Field(Of DataTable)(k, "_dtMAIN")
            Dim line = Ui.Run(Function() main.Select("BUNRUICD='9900'"))
            Assert.Single(line)
            ' The rate 10 comes back as 0.1 (10 / 100) in both GENKAR and URINER. The name 共通仮設費
            ' comes from the dialog's own row, DELMARK stays empty and CHG is "1".
            Assert.Equal({"共通仮設費", "0.1", "0.1", "", "1"}, {line(0)("NAMAE").ToString, line(0)("GENKAR").ToString, line(0)("URINER").ToString, line(0)("DELMARK").ToString, line(0)("CHG").ToString})
            Dim kk = Field(Of DataTable)(k, "_dtKOUJIKOUMOKU")
            ' The same category also joins the budget form's work items, with MODE "S".
            Assert.Equal("S", Ui.Run(Function() kk.Select("IID='9900'")(0)("MODE").ToString))
        Finally
            Finish(mdi)
        End Try
    End Sub

    <Fact>
    Public Sub EDataWebShowsTheMaterialOfTheEstimateAndTheAbsentService()
        Dim mdi = Start("KW01")
        Try
            Dim err As String = ""
            ' The estimate table is created only if the probe reports ERR051. One work item is
            ' then added, so that the chooser's btnNext goes on instead of refusing.
            Sql("SELECT MITU_KW01-1 WHERE AUTONO=0", err)
            If err.Contains("ERR051") Then Sql("CREATE MITU_KW01-1 KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
            Sql("INSERT MITU_KW01-1 (KID,ZID,NAMAE,HOJOMODE) VALUES ('KK','01','内装工事','KK')", err)
            Assert.Equal("OK", err)
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ttMITUMORI").PerformClick())
            Click(Ctl(Of Button)(Opened(Of frmKoujiKoumoku)(), "btnNext"))
            Ui.Finish(ar)
            Dim est = Child(Of frmMITUMORI2)(mdi)
            SetText(Ctl(Of TextBox)(est, "txtIID"), "Z0001")
            SetText(Ctl(Of TextBox)(est, "txtSAGYONAME"), "石膏ボード")
            SetText(Ctl(Of TextBox)(est, "txtKIKAKU"), "t12.5")

            'The button sits on the estimate form's fifth tab.
            Ui.Run(Sub()
                       Dim tab = Ctl(Of TabPage)(est, "TabPage5")
                       CType(tab.Parent, TabControl).SelectedTab = tab
                   End Sub)
            ' Button1 shows eDataWeb modally, so its click is left running until btnClose.
            ar = Ui.Start(Sub() Ctl(Of Button)(est, "Button1").PerformClick())
            Dim w = Opened(Of eDataWeb)()
            ' The dialog opens with the ID, name and spec typed into the estimate form.
            Assert.Equal({"Z0001", "石膏ボード", "t12.5"}, Ui.Run(Function() {Ctl(Of TextBox)(w, "txtIID").Text, Ctl(Of TextBox)(w, "txtNAME").Text, Ctl(Of TextBox)(w, "txtKIKAKU").Text}))
            ' With no service to reach, the status label reports 接続先がない.
            Assert.Contains("接続先がない", Ui.Run(Function() Ctl(Of Label)(w, "lblSTATUS").Text))
            Click(Ctl(Of Button)(w, "btnClose"))
            Ui.Finish(ar)
        Finally
            Finish(mdi)
        End Try
    End Sub
End Class
