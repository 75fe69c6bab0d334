'Tests of the client's start as its user meets it, against the real server (ServerHost): the splash
'and its licence check, the initial setup, the login and its refusals, the SQL console, the main
'window, the system management dialog, and the main window's edit and window menus. They reach the
'client's module state and the forms' designer controls through ClientFormsTests' helpers.
Imports System.Reflection
Imports aldeDex
Imports C = Tests.ClientFormsTests

''' <summary>
''' Drives the client's real forms from the test thread and checks what a user would see at each
''' step of starting it. Anything that blocks on a modal box is begun with Ui.Start. The test then
''' answers the box with Ui.Answer or Box and waits for the action with Ui.Finish. OpenLogin,
''' EnterCode and LoginToMain build on one another to take a test from a fresh connection to the
''' main window. Module fields such as _Run_mode and _NoInterNet are shared by all tests, so a test
''' that changes them restores them in Finally.
''' </summary>
Public Class ClientStartTests
    ''' <summary>
    ''' Reads back the server settings that the initial setup writes, with GetPARAM("SERVER", …).
    ''' </summary>
    Private Shared ReadOnly PTS As New PTSClass2005.PTSClass()

    'The client's connection closed as a form closing closes it, so that the next form connects anew.
    Private Shared Sub Disconnect()
        ' FrmClosing is a shared method, so it is invoked with no target. It runs through Ui.Run
        ' because it acts on the client's UI state.
        Ui.Run(Sub() C.M.GetMethod("FrmClosing").Invoke(Nothing, Nothing))
    End Sub

    Private Shared Function Mode(name As String) As Object
        ' Parses the name against the declared type of the private _Run_mode field, so the tests
        ' need no compile-time reference to that enum type. A name that is not a member makes
        ' Enum.Parse throw.
        Return [Enum].Parse(C.M.GetField("_Run_mode", C.ANY).FieldType, name)
    End Function

    Private Shared Sub SetMode(name As String)
        C.SetVar("_Run_mode", Mode(name))
    End Sub

    'Answers a message box that opens while a modal dialog stays open (Ui.Answer takes the newest modal form).
    Private Shared Function Box(Optional result As DialogResult = DialogResult.OK) As String
        ' A form counts as the message box only if it is visible, its DialogResult is still None
        ' (so it has not been answered), and its type has a msgbox_text field. Checking all three
        ' lets the test tell the box apart from a modal dialog underneath it.
        Assert.True(C.Until(Function() Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible AndAlso f.DialogResult = DialogResult.None AndAlso f.GetType().GetField("msgbox_text", C.ANY) IsNot Nothing))), "no message box opened")
        Return Ui.Answer(result)
    End Function

    'frmLogin as ss1 opens it, on a fresh connection to the server.
    Private Shared Function OpenLogin() As frmLogin
        ' The server is started before the old connection is dropped, so the new frmLogin connects
        ' to a running server.
        ServerHost.Server()
        Disconnect()
        Return Ui.Run(Function()
                          Dim f As New frmLogin
                          f.Show()
                          Return f
                      End Function)
    End Function

    'Types a code and presses Enter in the code box: the answer is the one message box it shows.
    Private Shared Function EnterCode(login As frmLogin, code As String) As String
        C.SetText(C.Ctl(Of TextBox)(login, "TextBox1"), code)
        ' TextBox1_KeyDown is private and is reached by reflection with a built Enter key. It is
        ' started rather than run because the handler waits on its message box until Ui.Answer
        ' closes it.
        Dim ar = Ui.Start(Sub() login.GetType().GetMethod("TextBox1_KeyDown", C.ANY).Invoke(login, New Object() {login, New KeyEventArgs(Keys.Enter)}))
        Dim text As String = Ui.Answer()
        Ui.Finish(ar)
        Return text
    End Function

    'Logs in as the built-in administrator and declines the admin menu: the main window opens.
    Private Shared Function LoginToMain() As MDIMain
        Dim login = OpenLogin()
        ' Code "000" with password "000" is the built-in administrator. Answering No to the
        ' admin-menu question is what leads on to MDIMain.
        EnterCode(login, "000")
        C.SetText(C.Ctl(Of TextBox)(login, "TextBox2"), "000")
        Assert.Equal("管理用メニューを開きますか？", C.ClickBox(C.Ctl(Of Button)(login, "Button1"), DialogResult.No))
        Dim mdi = C.Opened(Of MDIMain)()
        ' Lets queued messages run before the caller inspects the newly opened main window.
        Ui.Pump()
        Return mdi
    End Function

    <Fact>
    Public Sub SplashChecksTheLicenceRunsAsTrialAndOpensLogin()
        ServerHost.Server()
        Disconnect()
        ' Forcing FULL first means the TEST asserted below can only have come from the splash's
        ' own licence check.
        SetMode("FULL")
        Ui.Run(Sub() Call New ss1().Show())
        Dim login = C.Opened(Of frmLogin)()
        Try
            Assert.Equal(Mode("TEST"), C.GetVar("_Run_mode"))
            ' The splash must have closed itself once it handed over to the login.
            Assert.Empty(Ui.Run(Function() Application.OpenForms.OfType(Of ss1)().ToArray()))
            Assert.EndsWith("業務管理システム", Ui.Run(Function() login.Text))
            Assert.Contains("社員コードを入力し", C.Ctl(Of Label)(login, "Label1").Text)
        Finally
            C.SetVar("_NoInterNet", False) 'as the splash found it offline; the other tests start online
            Ui.Run(Sub() login.Close())
        End Try
    End Sub

    <Fact>
    Public Sub WithoutSetteiLoginOpensInitialSetupWhichSavesTheServerForTheNextStart()
        Dim port As Integer = ServerHost.Server()
        Disconnect()
        Dim settei As String = Path.Combine(Application.StartupPath, "Settei.xml")
        ' With no Settei.xml, frmLogin finds no server settings and offers the initial setup
        ' instead of the login.
        File.Delete(settei)
        Try
            Dim ar = Ui.Start(Sub() Call New frmLogin().Show())
            Assert.StartsWith("初期設定フォームを開きます。", Ui.Answer())
            Dim dlg = C.Opened(Of frmIPdialog)()
            Assert.Equal("", C.Ctl(Of TextBox)(dlg, "txtIP").Text)
            C.SetText(C.Ctl(Of TextBox)(dlg, "txtIP"), "127.0.0.1")
            C.SetText(C.Ctl(Of TextBox)(dlg, "txtPORT"), port.ToString)
            Dim ar2 = Ui.Start(Sub() C.Ctl(Of Button)(dlg, "Button1").PerformClick())
            ' The first box asks to confirm the save. The second reports the update and the
            ' restart.
            Box(DialogResult.Yes)
            Assert.StartsWith("システムデータを更新しました。プログラムを再起動します。", Box())
            Ui.Finish(ar2)
            Ui.Finish(ar)
            ' After the restart message, no login window stays visible.
            Assert.Empty(Ui.Run(Function() Application.OpenForms.OfType(Of frmLogin)().Where(Function(x) x.Visible).ToArray()))
            Assert.Equal({"127.0.0.1", port.ToString}, {PTS.GetPARAM("SERVER", "IP"), PTS.GetPARAM("SERVER", "PORT")})

            'The next start connects.
            Dim login = OpenLogin()
            Assert.Contains("社員コードを入力し", C.Ctl(Of Label)(login, "Label1").Text)
            Ui.Run(Sub() login.Close())
        Finally
            ' Called again in Finally so that later tests find the server, however this test ends.
            ServerHost.Server()
        End Try
    End Sub

    <Fact>
    Public Sub AdministratorLogsInAndOpensTheAdminMenu()
        Dim login = OpenLogin()
        ' The expected title prefix is NAMAE of JISHAM row '001', or 未登録 when there is no such
        ' row. With no row, the title should read 未登録業務管理システム.
        Dim name As String = C.Sql("SELECT JISHAM WHERE IID='001'").Rows.Cast(Of DataRow).Select(Function(r) r("NAMAE").ToString).DefaultIfEmpty("未登録").First()
        Assert.Equal(name & "業務管理システム", Ui.Run(Function() login.Text))
        Assert.StartsWith("初期管理者ログインを行います。", EnterCode(login, "000"))
        Assert.Equal("管理者", C.Ctl(Of Label)(login, "lblName").Text)
        C.SetText(C.Ctl(Of TextBox)(login, "TextBox2"), "000")
        Assert.Equal("管理用メニューを開きますか？", C.ClickBox(C.Ctl(Of Button)(login, "Button1"), DialogResult.Yes))
        Dim menu = C.Opened(Of frmIPdialog)()
        ' _KanriSha starts with the code and the name, separated by a tab.
        Assert.StartsWith("000" & vbTab & "管理者", CStr(C.GetVar("_KanriSha")))
        Assert.True(C.Ctl(Of Button)(menu, "btnMENU").Enabled)
        C.ClickBox(C.Ctl(Of Button)(menu, "Button2"), DialogResult.Yes)
        ' Leaving the admin menu leaves the connection open, so it is closed here for the next
        ' test.
        Disconnect()
    End Sub

    <Fact>
    Public Sub LoginRefusesAnEmptyCodeAnUnknownCodeAndAWrongPassword()
        Dim login = OpenLogin()
        Try
            Dim ok = C.Ctl(Of Button)(login, "Button1")
            Assert.Equal("社員コードを入力してください。", EnterCode(login, ""))
            ' A refused code leaves the OK button disabled, both for the empty code and for the
            ' unknown one.
            Assert.False(Ui.Run(Function() ok.Enabled))
            Assert.Equal("該当データは存在しません。", EnterCode(login, "NOSUCH"))
            Assert.False(Ui.Run(Function() ok.Enabled))
            'Editing the code after Enter takes back the login until the new code is entered.
            EnterCode(login, "000")
            ' Shortening "000" to "00" after Enter disables OK again until Enter accepts a code
            ' anew.
            C.SetText(C.Ctl(Of TextBox)(login, "TextBox1"), "00")
            Assert.False(Ui.Run(Function() ok.Enabled))
            EnterCode(login, "000")
            C.SetText(C.Ctl(Of TextBox)(login, "TextBox2"), "999")
            Assert.Equal("登録してあるパスワードと一致しません！", C.ClickBox(ok))
            ' A wrong password must not open the main window.
            Assert.Empty(Ui.Run(Function() Application.OpenForms.OfType(Of MDIMain)().ToArray()))
        Finally
            Ui.Run(Sub() login.Close())
        End Try
    End Sub

    <Fact>
    Public Sub CodeSqlOpensTheConsoleWhichSendsEachLineToTheServer()
        Dim login = OpenLogin()
        Try
            C.SetText(C.Ctl(Of TextBox)(login, "TextBox1"), "SQL")
            Dim ar = Ui.Start(Sub() login.GetType().GetMethod("TextBox1_KeyDown", C.ANY).Invoke(login, New Object() {login, New KeyEventArgs(Keys.Enter)}))
            Assert.Equal("SQL送信フォームを起動します。", Ui.Answer())
            Dim console = C.Opened(Of frmSQL)()
            ' Two queries separated by an empty line. The answer below must begin with a
            ' ServerResult: line and contain HELLO. It must end with the No Response line that the
            ' query for a missing IID gives.
            C.SetText(C.Ctl(Of TextBox)(console, "txtSEND"), "SELECT AS" & vbCr & vbCr & "SELECT SHAIN WHERE IID='NOSUCH'")
            Dim send = Ui.Start(Sub() C.Ctl(Of Button)(console, "btnSEND").PerformClick())
            Assert.Equal("送信しました！", Box())
            Ui.Finish(send)
            Dim answer As String = Ui.Run(Function() C.Ctl(Of TextBox)(console, "txtRET").Text)
            Assert.StartsWith("ServerResult:", answer)
            Assert.Contains("HELLO", answer)
            Assert.EndsWith("ServerResult:No Response!!" & vbCrLf, answer)
            C.Click(C.Ctl(Of Button)(console, "btnClose"))
            Ui.Finish(ar)
            ' Closing the console must leave the shared connection's CloseForm flag unset.
            Assert.False(CType(C.GetVar("ServerTCP"), PTSClass2005.myTCPClass).CloseForm)
        Finally
            Ui.Run(Sub() login.Close())
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowOpensTheGuideLoadsItsCachesAndSaysByeOnClosing()
        Dim mdi = LoginToMain()
        Try
            Assert.NotEmpty(Ui.Run(Function() mdi.MdiChildren.OfType(Of frmInfomation)().ToArray()))
            For Each cache In {"_dtSHAIN", "_dtTSAKIM", "_dtRoumu", "_dtBUNRUI"}
                ' Each cache must have been loaded from the server: either it has an IID column or
                ' it has more than one column.
                Assert.True(CType(C.GetVar(cache), DataTable).Columns.Contains("IID") OrElse CType(C.GetVar(cache), DataTable).Columns.Count > 1, cache)
            Next
            Assert.True(Ui.Run(Function() C.Ctl(Of ToolStripItem)(mdi, "ToolStripButton1").Enabled))
            Assert.True(Ui.Run(Function() C.Ctl(Of ToolStripItem)(mdi, "ToolStripButton4").Enabled))
        Finally
            C.Finish(mdi)
        End Try
        Dim tcp As Object = C.GetVar("ServerTCP")
        ' After the main window closes, slot 0 of the connection's sessions is empty, which is
        ' what its goodbye on closing leaves behind.
        Assert.Null(CType(tcp, PTSClass2005.myTCPClass).ClientSession(0))
    End Sub

    <Fact>
    Public Sub SystemManagementSavesTheAdminAndTheLicenceCheckFallsBackToTrial()
        Dim mdi = LoginToMain()
        Dim login As frmLogin = Nothing
        Try
            'The admin row as an earlier save left it (the first save, which inserts it, also reports
            'the SELECT's "no such row" as a registration error).
            If C.Sql("SELECT SHAIN WHERE IID='000'").Rows.Count = 0 Then C.Sql("INSERT SHAIN (IID,NAMAE,PASSWORD,MKENGEN,DKENGEN) VALUES ('000','管理者','000','99','99')")
            Dim ar = Ui.Start(Sub() C.Ctl(Of ToolStripItem)(mdi, "ToolStripButton1").PerformClick())
            Assert.Equal("設定フォームを開きます。", Ui.Answer())
            Dim dlg = C.Opened(Of frmIPdialog)()
            ' As in the splash test, FULL is forced so that the TEST asserted after Button3 proves
            ' the licence check fell back to trial.
            SetMode("FULL")
            Dim ar2 = Ui.Start(Sub() C.Ctl(Of Button)(dlg, "Button3").PerformClick())
            Box(DialogResult.Yes)
            Assert.Contains("試用版で動作します。", Box())
            Ui.Finish(ar2)
            Assert.Equal(Mode("TEST"), C.GetVar("_Run_mode"))

            ' The apostrophe checks that the password survives the save into SHAIN verbatim, as
            ' asserted below.
            C.SetText(C.Ctl(Of TextBox)(dlg, "txtAdminPass"), "kan'ri1")
            ar2 = Ui.Start(Sub() C.Ctl(Of Button)(dlg, "Button1").PerformClick())
            Box(DialogResult.Yes)
            Assert.StartsWith("システムデータを更新しました。ウインドウを閉じます。", Box())
            Ui.Finish(ar2)
            Ui.Finish(ar)
            Dim admin = C.Sql("SELECT SHAIN WHERE IID='000'")
            Assert.Equal(1, admin.Rows.Count)
            Assert.Equal({"kan'ri1", "99", "99"}, {admin.Rows(0)("PASSWORD").ToString, admin.Rows(0)("MKENGEN").ToString, admin.Rows(0)("DKENGEN").ToString})
            'The administrator's login now asks for the saved password, not the built-in one.
            login = OpenLogin()
            EnterCode(login, "000")
            C.SetText(C.Ctl(Of TextBox)(login, "TextBox2"), "000")
            ' Once a SHAIN row for '000' exists, the built-in password "000" is refused.
            Assert.Equal("登録してあるパスワードと一致しません！", C.ClickBox(C.Ctl(Of Button)(login, "Button1")))
        Finally
            ' Removing the row brings back the built-in administrator that the other tests log in
            ' with.
            C.Sql("DELETE SHAIN WHERE IID='000'")
            C.Finish(mdi)
            If login IsNot Nothing Then Ui.Run(Sub() login.Close())
        End Try
    End Sub

    <Fact>
    Public Sub EditMenuActsOnTheActiveChildWindowListAndVersionBox()
        Dim mdi = LoginToMain()
        Try
            C.Menu(mdi, "tmnTSAKIM")
            Dim f = C.Child(Of FrmTsakiM)(mdi)
            Dim tb = C.Ctl(Of TextBox)(f, "txtJUSHO")
            ' The child is activated and the box focused so that the edit menu acts on this text
            ' box.
            Ui.Run(Sub()
                       f.Activate()
                       f.ActiveControl = tb
                       tb.Text = "東京都"
                       tb.SelectAll()
                   End Sub)
            C.Menu(mdi, "CopyToolStripMenuItem")
            Assert.Equal("東京都", Ui.Run(Function() Clipboard.GetText()))
            C.Menu(mdi, "CutToolStripMenuItem")
            Assert.Equal("", Ui.Run(Function() tb.Text))
            C.Menu(mdi, "PasteToolStripMenuItem")
            ' Two pastes after the cut emptied the box give the text twice, 東京都東京都.
            C.Menu(mdi, "PasteToolStripMenuItem")
            Assert.Equal("東京都東京都", Ui.Run(Function() tb.Text))
            C.Menu(mdi, "UndoToolStripMenuItem")
            ' Only a change is asserted, not the exact text that Undo restores.
            Assert.NotEqual("東京都東京都", Ui.Run(Function() tb.Text))

            Dim list = C.Ctl(Of ToolStripMenuItem)(mdi, "tsWINDOW")
            Dim titles = Ui.Run(Function()
                                    ' The window-list items are read while the dropdown is shown,
                                    ' and it is hidden again afterwards.
                                    list.ShowDropDown()
                                    Dim t = list.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
                                    list.HideDropDown()
                                    Return t
                                End Function)
            Assert.Contains(titles, Function(t) t.Contains(Ui.Run(Function() f.Text)))

            ' The version box is modal, so its click is started here and finished after OK closes
            ' it.
            Dim ar = Ui.Start(Sub() C.Ctl(Of ToolStripItem)(mdi, "VersionMenuItem").PerformClick())
            Dim about = C.Opened(Of AboutBox1)()
            Assert.EndsWith("のバージョン情報", Ui.Run(Function() about.Text))
            Assert.StartsWith("バージョン ", C.Ctl(Of Label)(about, "LabelVersion").Text)
            C.Click(C.Ctl(Of Button)(about, "OKButton"))
            Ui.Finish(ar)
        Finally
            C.Finish(mdi)
        End Try
    End Sub
End Class
