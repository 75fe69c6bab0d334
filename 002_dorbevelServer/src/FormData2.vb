Option Strict On
Option Explicit On

Imports PTSClass2005
''' <summary>
''' データ修正「通常読み込み」：db フォルダのテーブルを選び、そのデータファイルから通常の形式で
''' 読み込み直して（Form1.DataReload）、読み込んだ内容を表示する。
''' </summary>
Public Class FormData2

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub FormData2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every .pts file in the db folder is offered by its name without extension, except names
        ' ending in _I.pts, compared without regard to case.
        For Each f As String In IO.Directory.GetFiles(Application.StartupPath & "\db", "*.pts")
            If Not f.EndsWith("_I.pts", StringComparison.OrdinalIgnoreCase) Then cmbTable.Items.Add(IO.Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    Private Sub btnEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXEC.Click
        If cmbTable.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.Err, "読み込むテーブルを選択してください。", "ファイル読み込みエラー", "", "")
            Exit Sub
        End If
        Dim jurnal As String = ""
        ' Jurnal_ADD_File(True) is called before the table is reloaded. The reloaded table is then
        ' read back through getSelect with a query made of SELECT and the table name, each
        ' followed by a line feed.
        Form1.Jurnal_ADD_File(True)
        Form1.DataReload(cmbTable.Text)
        Dim recD As DataTable = Form1.getSelect("SELECT" & vbLf & cmbTable.Text & vbLf, jurnal)
        DataGridView1.DataSource = recD
        ' The "#,##0" format groups thousands, so 12345 rows shows as "12,345件".
        lblCNT.Text = recD.Rows.Count.ToString("#,##0") & "件"
        PTS.ShowMsg(PTSClass.MsgType.Info, "読み込み終了です！(" & recD.Rows.Count & "件)", "通常読み込み", "", "")
    End Sub
End Class
