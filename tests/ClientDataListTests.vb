'Tests of the client's data jobs (データ処理: backup to .pts files and restore, frmData) and its list
'printing (一覧表印刷: employees, customers and projects previewed from their layout files, frmIchiran),
'each through its real form opened from the running client (MDIMain) against the real server
'(ServerHost), checked by the files written, what the server then holds, and the pages rendered. The
'helpers are those of ClientFormsTests.
Imports aldeDex
Imports Tests.ClientFormsTests

Public Class ClientDataListTests
    'A project with a cover sheet (HYOUSHIM) and an estimate table of the given number of lines.
    Private Shared Sub Project(id As String, lines As Integer)
        Dim err As String = ""
        CoverTable()
        Sql("INSERT KENMEIM (IID,EDA,NAMAE,YKIGEN,KINGAKU,TKINGAKU,DELMARK) VALUES ('" & id & "','1','" & id & "邸','" & Now.ToString("yyyyMMdd") & "','5000','5000','')", err)
        Assert.Equal("OK", err)
        Sql("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKI,MTANTO,KINGAKU) VALUES ('" & id & "','1','1','" & Now.ToString("yyyyMMdd") & "','青木工務店','000:管理者','5000')", err)
        Assert.Equal("OK", err)
        Sql("CREATE MITU_" & id & "-1 KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        For i As Integer = 1 To lines
            Sql("INSERT MITU_" & id & "-1 (KID,ZID,NAMAE,SURYO,TANKA,KINGAKU,VIEWNO) VALUES ('','Z0" & i & "','材料" & i & "','2','1000','2000','" & i & "')", err)
            Assert.Equal("OK", err)
        Next
    End Sub

    'Opens データ処理 (modal) from the main window.
    Private Shared Function OpenData(mdi As MDIMain, ByRef ar As IAsyncResult) As frmData
        ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "toolBtnData").PerformClick())
        Return Opened(Of frmData)()
    End Function

    'Closes the modal form that ar opened and disposes it with its dialogs (the caller leaves them undisposed).
    Private Shared Sub Close(f As Form, ar As IAsyncResult, ParamArray dialogs() As String)
        Click(Ctl(Of Button)(f, "btnClose"))
        Ui.Finish(ar)
        Ui.Run(Sub()
                   For Each d As String In dialogs
                       Ctl(Of IDisposable)(f, d).Dispose()
                   Next
                   f.Dispose()
               End Sub)
    End Sub

    'Ticks the projects ids in the list, chooses the folder dir and answers the retire question.
    Private Shared Sub Backup(f As frmData, dir As String, retire As DialogResult, ParamArray ids() As String)
        Ui.Run(Sub()
                   Dim l = Ctl(Of CheckedListBox)(f, "CheckedListBox1")
                   For i As Integer = 0 To l.Items.Count - 1
                       Dim item As String = l.Items(i).ToString
                       l.SetItemChecked(i, ids.Any(Function(id) item.StartsWith(id & "-1:")))
                   Next
                   Ctl(Of FolderBrowserDialog)(f, "FolderBrowserDialog1").SelectedPath = dir
               End Sub)
        Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "Button1").PerformClick())
        Box(f, DialogResult.OK)
        Box(f, retire)
        Ui.Finish(ar)
    End Sub

    Private Shared Function Folder(name As String) As String
        Dim dir As String = Path.Combine(Application.StartupPath, name)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    <Fact>
    Public Sub BackupWritesTheTickedProjectsAndRetiresThemOnRequest()
        Dim mdi = ClientFormsTests.Start("KD01")
        Dim ar As IAsyncResult = Nothing
        Try
            Project("KD01", 2)
            Project("KD02", 1)
            Dim dir As String = Folder("backup1")
            Dim f = OpenData(mdi, ar)
            'Nothing ticked: no folder is asked for and nothing is written.
            Dim ar2 = Ui.Start(Sub() Ctl(Of Button)(f, "Button1").PerformClick())
            Ui.Finish(ar2, 5)
            Backup(f, dir, DialogResult.No, "KD01", "KD02")
            Assert.Equal({"KD01-1.pts", "KD02-1.pts"}, Directory.GetFiles(dir).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
            Assert.Equal("", Sql("SELECT KENMEIM WHERE IID='KD02'").Rows(0)("DELMARK").ToString)

            'Retiring marks the project and its cover deleted, and the list leaves it out.
            Backup(f, Folder("backup2"), DialogResult.Yes, "KD02")
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "backup2", "KD02-1.pts")))
            Assert.Equal("1", Sql("SELECT KENMEIM WHERE IID='KD02'").Rows(0)("DELMARK").ToString)
            Assert.Equal("1", Sql("SELECT HYOUSHIM WHERE KENMEIID='KD02'").Rows(0)("DELMARK").ToString)
            Assert.Equal("", Sql("SELECT KENMEIM WHERE IID='KD01'").Rows(0)("DELMARK").ToString)
            Dim items = Ui.Run(Function() Ctl(Of CheckedListBox)(f, "CheckedListBox1").Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray())
            Assert.Contains("KD01-1:KD01邸", items)
            Assert.DoesNotContain(items, Function(i) i.StartsWith("KD02-"))
            Close(f, ar, "FolderBrowserDialog1", "OpenFileDialog1")
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    'Chooses the backup file and answers the restore's boxes in turn; returns the last box's text.
    Private Shared Function Restore(f As frmData, file As String, ParamArray answers() As DialogResult) As String
        Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, "Button2").PerformClick())
        PickFile(Ctl(Of OpenFileDialog)(f, "OpenFileDialog1"), file)
        Dim text As String = ""
        For Each a As DialogResult In answers
            text = Box(f, a)
        Next
        Ui.Finish(ar)
        Return text
    End Function

    Private Shared Function Lines(id As String) As String()
        Return Sql("SELECT MITU_" & id & "-1 WHERE AUTONO>0 ORDER BY VIEWNO").Rows.Cast(Of DataRow).Select(Function(r) r("ZID").ToString & ":" & r("NAMAE").ToString & ":" & r("KINGAKU").ToString).ToArray()
    End Function

    <Fact>
    Public Sub RestoreKeepsAFreeIDOrTakesANewOneAndRefusesADamagedFile()
        Dim mdi = ClientFormsTests.Start("KR01")
        Dim ar As IAsyncResult = Nothing
        Try
            Project("KR01", 2)
            Project("KR02", 1)
            Sql("UPDATE KENMEIM (NAMAE) VALUES ('KR01''s邸') WHERE IID='KR01'")
            Dim dir As String = Folder("backup3")
            Dim f = OpenData(mdi, ar)
            Backup(f, dir, DialogResult.No, "KR01", "KR02")
            'KR01 is gone from the server: restored under its own ID.
            Sql("DELETE KENMEIM WHERE IID='KR01'")
            Sql("DELETE HYOUSHIM WHERE KENMEIID='KR01'")
            Sql("DELETE MITU_KR01-1 WHERE AUTONO>0")
            Assert.Equal("バックアップデータの復元終了です。", Restore(f, Path.Combine(dir, "KR01-1.pts"), DialogResult.Yes, DialogResult.OK))
            Assert.Equal("KR01's邸", Sql("SELECT KENMEIM WHERE IID='KR01' AND EDA='1'").Rows(0)("NAMAE").ToString)
            Assert.Equal({"青木工務店"}, Sql("SELECT HYOUSHIM WHERE KENMEIID='KR01'").Rows.Cast(Of DataRow).Select(Function(r) r("TSAKI").ToString).ToArray())
            Assert.Equal({"Z01:材料1:2000", "Z02:材料2:2000"}, Lines("KR01"))

            'KR02 still stands: its own ID is refused, a new K yyMM#### ID is taken.
            Assert.StartsWith("件名データに、同じＩＤ「KR02-1", Restore(f, Path.Combine(dir, "KR02-1.pts"), DialogResult.Yes, DialogResult.OK))
            Assert.Equal("バックアップデータの復元終了です。", Restore(f, Path.Combine(dir, "KR02-1.pts"), DialogResult.No, DialogResult.Yes, DialogResult.OK))
            Dim k = Sql("SELECT KENMEIM WHERE NAMAE='KR02邸'").Rows.Cast(Of DataRow).Select(Function(r) r("IID").ToString & "-" & r("EDA").ToString).Where(Function(i) i <> "KR02-1").ToArray()
            Assert.Single(k)
            Assert.Matches("^K" & Now.ToString("yyMM") & "\d{4}-1$", k(0))
            Dim id As String = k(0).Split("-"c)(0)
            Assert.Single(Sql("SELECT HYOUSHIM WHERE KENMEIID='" & id & "'").Rows)
            Assert.Equal({"Z01:材料1:2000"}, Lines(id))

            'A file cut after its header record is refused.
            Dim bad As String = Path.Combine(dir, "bad.pts")
            Dim bytes = File.ReadAllBytes(Path.Combine(dir, "KR01-1.pts"))
            File.WriteAllBytes(bad, bytes.Take(4 + BitConverter.ToInt32(bytes, 0)).ToArray())
            Assert.StartsWith("バックアップファイルが破損しています。", Restore(f, bad, DialogResult.OK))
            Close(f, ar, "FolderBrowserDialog1", "OpenFileDialog1")
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub

    'Clicks a list's 印刷プレビュー, takes the printer and waits until the preview has rendered every
    'row of the list (rowCnt, the printed-row counter); returns the number of rows.
    Private Shared Function Preview(f As frmIchiran, button As String) As Integer
        Dim ar = Ui.Start(Sub() Ctl(Of Button)(f, button).PerformClick())
        Box(f, DialogResult.OK)
        Dim p = Opened(Of PrintPreviewDialog)()
        Dim rows As Integer = Field(Of DataTable)(f, "_viewDT").Rows.Count
        Assert.True(Until(Function() Field(Of Integer)(f, "rowCnt") = rows), button & ": not every row was rendered")
        Ui.Run(Sub() p.Close())
        Ui.Finish(ar)
        Return rows
    End Function

    <Fact>
    Public Sub ListsOfEmployeesCustomersAndProjectsArePreviewedFromTheirLayouts()
        ServerHost.Server()
        Ui.Run(Sub() M.GetMethod("pubNew").Invoke(Nothing, New Object() {Nothing, Nothing}))
        For Each s In {"L01','一覧一郎", "L02','一覧二郎"}
            If Sql("SELECT SHAIN WHERE IID='" & s.Substring(0, 3) & "'").Rows.Count = 0 Then Sql("INSERT SHAIN (IID,NAMAE,PASSWORD) VALUES ('" & s & "','')")
        Next
        For Each s In {"L01','一覧工務店", "L02','一覧建材"}
            If Sql("SELECT TSAKIM WHERE IID='" & s.Substring(0, 3) & "'").Rows.Count = 0 Then Sql("INSERT TSAKIM (IID,NAMAE,SHIIRE) VALUES ('" & s & "','1')")
        Next
        Project("KL01", 0)
        Project("KL02", 0)
        Dim mdi = ClientFormsTests.Start("KL01")
        Try
            Dim ar = Ui.Start(Sub() Ctl(Of ToolStripItem)(mdi, "ToolBtnIchiran").PerformClick())
            Dim f = Opened(Of frmIchiran)()
            Assert.True(Preview(f, "btnShain") >= 2)
            Assert.True(Preview(f, "btnTsaki") >= 2)
            Assert.True(Preview(f, "btnKenmei") >= 2)
            Assert.Contains("KL02", Ui.Run(Function() Field(Of DataTable)(f, "_viewDT").Rows.Cast(Of DataRow).Select(Function(r) r("KENMEIID").ToString).ToArray()))
            'A date range with no cover sheets prints nothing.
            Ui.Run(Sub()
                       Ctl(Of DateTimePicker)(f, "dtpSTART").Value = New Date(2001, 1, 1)
                       Ctl(Of DateTimePicker)(f, "dtpEND").Value = New Date(2001, 1, 31)
                   End Sub)
            Dim ar2 = Ui.Start(Sub() Ctl(Of Button)(f, "btnKenmei").PerformClick())
            Assert.Equal("指定の日付範囲には件名提出情報（表紙情報）がありません。", Box(f, DialogResult.OK))
            Ui.Finish(ar2)
            Close(f, ar, "PrintDialog1", "PrintPreviewDialog1")
        Finally
            ClientFormsTests.Finish(mdi)
        End Try
    End Sub
End Class
