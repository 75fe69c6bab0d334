Imports PTSClass2005

Public Class frmLogin
    ''' <summary>
    ''' Set just before this form closes because it handed off to another form, so FormClosing skips
    ''' FrmClosing for that hand-off.
    ''' </summary>
    Dim isNextForm As Boolean = False
    ''' <summary>
    ''' Holds the password expected for the code last looked up with Enter in TextBox1, and
    ''' Button1_Click compares it against TextBox2; TextBox1_TextChanged clears it along with
    ''' MKENGEN.
    ''' </summary>
    Dim PASSWORD As String = ""
    Dim MKENGEN As String = ""
    Dim _isReboot As Boolean = False
    ''' <summary>
    ''' Set when the connection check in Load fails or reading a looked-up row throws; Button1_Click
    ''' then opens the admin menu without asking.
    ''' </summary>
    Dim _LoginErr As Boolean = False

    ''' <summary>
    ''' Enter in the code box looks the code up and loads PASSWORD, MKENGEN and the name; Button1
    ''' stays disabled until a lookup succeeds, so a login always follows a lookup.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        'ログインボタン取得処理
        If e.KeyCode = Keys.Enter Then
            Dim TANTOCD As String = Me.TextBox1.Text
            Dim PGPassword As String = Me.TextBox2.Text
            Dim SQLString As String = ""
            Dim MSG As String = ""
            If TANTOCD = "" Then
                PTS.ShowMsg(PTSClass.MsgType.Err1, "社員コードを入力してください。", "入力確認", "", "")
            ElseIf TANTOCD = "000" Then
                ' The code 000 is handled before any SHAIN lookup and enables TextBox2 itself,
                ' which Load disables when the connection check fails, so this admin login still
                ' works in that state.
                PTS.ShowMsg(PTSClass.MsgType.Msg, "初期管理者ログインを行います。" & vbCrLf & _
                                                                "パスワードを入力してください。", "", "", "")
                Me.lblName.Text = "管理者"
                PASSWORD = "000"
                'システム管理で管理者パスワードが登録されていれば、そのパスワードでログインする
                Dim dtAdmin As DataTable = QueryDTData("SELECT SHAIN WHERE IID='000'", MSG)
                ' If the query returns Nothing or no row, PASSWORD stays "000", so the admin logs
                ' in with 000 as the password.
                If dtAdmin IsNot Nothing AndAlso dtAdmin.Rows.Count > 0 Then PASSWORD = dtAdmin.Rows(0).Item("PASSWORD").ToString
                MKENGEN = "99"
                Me.TextBox2.Enabled = True
                Me.Button1.Enabled = True
                Me.TextBox2.Focus()
            Else
                ' Single quotes are doubled to keep the code inside the quoted literal, e.g. O'K
                ' becomes 'O''K'.
                SQLString = "SELECT SHAIN WHERE IID='" & TANTOCD.Replace("'", "''") & "' ORDER BY IID"
                Dim dt As New DataTable
                Dim errst As String = ""
                dt = QueryDTData(SQLString, errst)
                ' Returns silently, with Button1 unchanged, when the query gives no table.
                If dt Is Nothing Then Exit Sub
                Try
                    If dt.Rows.Count > 0 Then
                        Me.lblName.Text = dt.Rows(0).Item("NAMAE").ToString
                        PASSWORD = dt.Rows(0).Item("PASSWORD").ToString
                        MKENGEN = dt.Rows(0).Item("MKENGEN").ToString
                        Me.Button1.Enabled = True
                        Me.TextBox2.Focus()
                    Else
                        ' The SQL form opens only when no SHAIN row matches the code SQL; a
                        ' matching row takes the normal path.
                        If Me.TextBox1.Text = "SQL" Then
                            PTS.ShowMsg(PTSClass.MsgType.Msg, "SQL送信フォームを起動します。", "", "", "")
                            Dim openF As New frmSQL
                            openF.ShowDialog()
                            openF.Dispose()
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.Err1, errst, "ログインエラー", "", "")
                            Me.TextBox1.SelectAll()
                            Me.Button1.Enabled = False
                        End If
                    End If
                Catch ex As Exception
                    ' Marks the session so Button1_Click sends an admin login straight to the
                    ' menu.
                    _LoginErr = True
                    PTS.ShowMsg(PTSClass.MsgType.Err1, "データ取得エラーが発生しています。" & vbCrLf & _
                                                                "プログラムを再起動して下さい。", "処理エラー", "", "")
                    PTS.SaveLog(ex.ToString)
                End Try
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'メインMDIフォームを開く
        SUSER = Me.TextBox1.Text
        ' Checked before anything else, so a wrong password leaves _TANTOCD, _KanriSha and the
        ' button state as they were.
        If Not PASSWORD = Me.TextBox2.Text Then
            PTS.ShowMsg(PTSClass.MsgType.Err1, "登録してあるパスワードと一致しません！", "", "", "")
            Me.TextBox2.Focus()
            Exit Sub
        End If

        Me.Button1.Enabled = False
        _TANTOCD = Me.TextBox1.Text

        '管理用パスワードなら
        If MKENGEN = "99" Then
            ' Tabs are replaced with three spaces because tabs separate the fields; a name
            ' "A<tab>B" would otherwise split the record into four fields instead of three.
            Dim tcd As String = Me.TextBox1.Text.Replace(vbTab, "   ")
            Dim tname As String = Me.lblName.Text.Replace(vbTab, "   ")
            Dim tpw As String = Me.TextBox2.Text.Replace(vbTab, "   ")
            _KanriSha = tcd & vbTab & tname & vbTab & tpw

            Dim isOpenKanri As Boolean = False
            ' After a login error the admin menu opens without asking, since MDIMain would depend
            ' on the failed connection.
            If _LoginErr Then
                isOpenKanri = True
            Else
                Dim dm As Windows.Forms.DialogResult = MessageBox.Show("管理用メニューを開きますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dm = Windows.Forms.DialogResult.Yes Then
                    isOpenKanri = True
                End If
            End If
            If isOpenKanri Then
                'メニュー画面の表示を行うよう設定
                Dim openF As New frmIPdialog()
                openF.AdminData = tcd & vbTab & tname & vbTab & tpw
                openF.OpenMenu = True
                openF.NoIP = False
                openF.LoginErr = _LoginErr
                openF.Show()
                ' Set before Close so that FormClosing does not run FrmClosing while the next form
                ' is taking over.
                isNextForm = True
                Me.Close()
            Else
                Dim openF As New MDIMain
                openF.Show()
                isNextForm = True
                Me.Close()
            End If
        Else
            Dim openF As New MDIMain
            openF.Show()
            isNextForm = True
            Me.Close()
        End If
    End Sub

    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not isNextForm Then
            FrmClosing()
        End If
    End Sub

    ''' <summary>
    ''' pubNew returns "NOIP" when setup is needed, and the setup dialog opens instead of the login
    ''' screen; otherwise Load confirms the server answers before enabling input.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期設定
        Dim pubpc_id As String = pubNew(Me, Nothing)
        If pubpc_id = "NOIP" Then
            PTS.ShowMsg(PTSClass.MsgType.Msg, "初期設定フォームを開きます。" & vbCrLf & "IPアドレス・ユーザー情報を入力してください。", "初期設定が必要です", "", "")
            Dim openF As New frmIPdialog
            openF.AdminData = "000" & vbTab & "管理者" & vbTab & "000"
            openF.OpenMenu = True
            openF.NoIP = True
            openF.ShowDialog()
            isNextForm = True
            openF.Close()
            ' The form closes right after the setup dialog returns, so the login screen is never
            ' shown on this run.
            _isReboot = True
            Me.Close()
            Exit Sub
        End If
        Dim SQLStr As String = ""
        Dim errst As String = ""
        Dim dt As New DataTable
        Dim chk As Boolean = False
        ' Up to ten attempts; only a MES value of HELLO in the first row sets chk and stops the
        ' loop.
        For i As Integer = 0 To 9
            SQLStr = "SELECT AS"
            dt = QueryDTData(SQLStr, errst)
            ' An empty answer or an error reading the row calls FrmClosing and then pubNew again
            ' before the next attempt.
            If dt.Rows.Count > 0 Then
                Try
                    If dt.Rows(0).Item("MES").ToString = "HELLO" Then
                        chk = True
                        Exit For
                    End If
                Catch ex As Exception
                    'サーバーに接続されているがプログラムがソケットのオープンに失敗している
                    FrmClosing()
                    pubNew(Me, Nothing)
                End Try
            Else
                'サーバーと接続されていない
                FrmClosing()
                pubNew(Me, Nothing)
            End If
        Next
        If chk Then
            Try
                '自社マスタ取得
                SQLStr = "SELECT JISHAM WHERE IID='001'"
                ' The NAMAE of row 001 becomes the window title prefix, and 未登録 is used when no
                ' row exists.
                _dtJISHA = QueryDTData(SQLStr, errst)
                If _dtJISHA.Rows.Count > 0 Then
                    _PGNAME = _dtJISHA.Rows(0).Item("NAMAE").ToString
                Else
                    _PGNAME = "未登録"
                End If
                Me.Text = _PGNAME & "業務管理システム"
                '担当者入力処理
                Me.Label1.Text = "業務管理サーバーに接続します。" & vbCrLf
                Me.Label1.Text &= "社員コードを入力し"
                Me.Label1.Text &= "ENTERキーを押してください。" & vbCrLf
                Me.Label1.Text &= "(管理者ログインはパスワードが必要です)"
            Catch ex As Exception
                chk = False
            End Try
        End If
        ' chk is false if all ten attempts fail or the JISHAM step throws; only the code box stays
        ' usable, which leaves the 000 admin path open.
        If chk = False Then
            PTS.ShowMsg(PTSClass.MsgType.Err2, "データベースサーバーへの接続が失敗しました。" & vbCrLf & _
                                                        "ネットワーク環境、サーバープログラムの起動を確認して再設定してください。", "", "", "")
            Me.Label1.ForeColor = Color.Red
            Me.Label1.Text = "接続エラーが発生しています。" & vbCrLf
            Me.Label1.Text &= "一回終了して、再度実行してください。" & vbCrLf & vbCrLf
            Me.Label1.Text &= "続けて発生する場合は、サーバープログラムの再起動をしてください。"
            Me.TextBox1.Enabled = True
            Me.TextBox2.Enabled = False
            _LoginErr = True
        Else
            Me.lblName.Text = ""
            ' Prefills S and puts the caret after it, so the user types the rest of the code.
            Me.TextBox1.Text = "S"
            Me.TextBox1.Focus()
            Me.TextBox1.Select(1, 0)
        End If
        Me.Button1.Enabled = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Enter in the password box only moves focus to Button1, so the login needs a second Enter or
    ''' a click.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then Me.Button1.Focus()
    End Sub

    ''' <summary>
    ''' Any edit to the code throws away the previous lookup, so a password can never be checked
    ''' against another code's row.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Me.Button1.Enabled = False
        PASSWORD = ""
        MKENGEN = ""
    End Sub

End Class
