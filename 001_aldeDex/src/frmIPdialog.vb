Imports PTSClass2005
Imports System.Net
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32

''' <summary>
''' Setup dialog that edits the server IP and port, the encrypted login credentials kept in the
''' registry per program id, and the administrator row '000' in SHAIN. Flags set by the caller
''' decide which fields can be edited and where the dialog goes after a save.
''' </summary>
Public Class frmIPdialog

    '初期設定からログインにより呼ばれた場合["ログインエラー",""]
    Private _OpenMenu As Boolean
    ''' <summary>
    ''' When True, a successful save either restarts the program or offers to open the menu. When
    ''' False, the dialog just closes after saving.
    ''' </summary>
    Public Property OpenMenu() As Boolean
        Get
            Return _OpenMenu
        End Get
        Set(ByVal Value As Boolean)
            _OpenMenu = Value
        End Set
    End Property

    Private _NOIP As Boolean
    ''' <summary>
    ''' Set by the caller. Together with LoginErr, it disables the admin password and menu button on
    ''' load, skips the SHAIN write on save, and makes the save end in a restart.
    ''' </summary>
    Public Property NoIP() As Boolean
        Get
            Return _NOIP
        End Get
        Set(ByVal Value As Boolean)
            _NOIP = Value
        End Set
    End Property

    Private _LoginErr As Boolean
    ''' <summary>
    ''' Has the same effect as NoIP everywhere in this form; the two flags are always tested
    ''' together with Or.
    ''' </summary>
    Public Property LoginErr() As Boolean
        Get
            Return _LoginErr
        End Get
        Set(ByVal Value As Boolean)
            _LoginErr = Value
        End Set
    End Property

    Private _AdminData As String
    ''' <summary>
    ''' The value is kept as a String although the property is typed Object, so assigning it
    ''' converts implicitly. Load expects at least three tab-separated fields (id, name, password),
    ''' and btnMENU passes the whole string on to _KanriSha.
    ''' </summary>
    Public Property AdminData() As Object
        Get
            Return _AdminData
        End Get
        Set(ByVal Value As Object)
            _AdminData = Value
        End Set
    End Property

    Private Sub frmIPdialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    ''' <summary>
    ''' Only a save that set _isReboot makes closing call FrmClosing. Cancel and the menu path leave
    ''' it False, so closing then does nothing extra.
    ''' </summary>
    Private Sub frmIPdialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isReboot = True Then
            Call FrmClosing()
        End If
    End Sub

    ''' <summary>
    ''' True when no server IP was saved yet. In Button1's Finally it suppresses the database error
    ''' message for this first-time setup.
    ''' </summary>
    Private NewDialog As Boolean = False

    Private Sub frmIPdialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Button1 still refuses a blank admin password, so with either flag set the password can
        ' only come from AdminData.
        If _LoginErr Or _NOIP Then
            txtAdminPass.Enabled = False
            btnMENU.Enabled = False
        Else
            txtAdminPass.Enabled = True
            btnMENU.Enabled = True
        End If

        Try
            Dim ret As Boolean = False
            Dim ipEntry As IPAddress
            ' Every address of the local host is listed. The saved server IP is preselected only
            ' when it equals one of them as a string.
            Dim hostIPs As IPAddress() = Dns.GetHostAddresses(Dns.GetHostName())
            Dim hotIPSt(hostIPs.Length - 1) As String
            Dim jj As Integer
            Dim i As Integer = 0
            For Each ipEntry In hostIPs
                hotIPSt(i) = ipEntry.ToString
                i = i + 1
            Next

            ListBox1.Items.Clear()

            For jj = 0 To hotIPSt.Length - 1
                ListBox1.Items.Add(hotIPSt(jj))
            Next

            Dim s As String
            s = PTS.GetPARAM("SERVER", "IP", "")

            For jj = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(jj) = s Then
                    ListBox1.SelectedIndex = jj
                    Exit For
                End If
            Next
            txtIP.Text = s
            ' An empty saved IP marks first-time setup.
            If s = "" Then NewDialog = True
            txtPORT.Text = PTS.GetPARAM("SERVER", "PORT", "")

            ' If the key cannot be opened, the credential fields are left blank and Button1 will
            ' later store the defaults.
            Dim reg As RegistryKey = Registry.LocalMachine
            reg = reg.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")

            If reg Is Nothing Then
                ' キーが開けなかった時の処理
                txtMAILAD.Text = ""
                txtPASS.Text = ""
            Else
                Dim id As String = ""
                Dim ps As String = ""
                Dim strU As String = ""
                ' The decrypted text has the form "id?password?path", as written by Button1 and
                ' Button3. With fewer than three '?' parts, GetValue(2) throws; the outer Catch
                ' then shows the error and returns before the admin fields are filled.
                strU = PTS.RetCrypt(reg.GetValue("UID" & _PGID), True)
                Dim sngKey As String = ""
                If Not strU Is Nothing Or Not strU = "" Then
                    id = strU.Split("?").GetValue(0)
                    ps = strU.Split("?").GetValue(1)
                    sngKey = strU.Split("?").GetValue(2)
                End If
                ' Placeholder or blank values become the same default pair that Button1 and
                ' Button3 substitute when saving.
                If id = "NOLOGIN" Or id = "" Then id = "ixvemex"
                If ps = "NOPASS" Or ps = "" Then ps = "pts"
                txtMAILAD.Text = id
                txtPASS.Text = ps
            End If
            If Not reg Is Nothing Then reg.Close()


            ' If AdminData has fewer than three tab-separated fields or is Nothing, this throws
            ' and the Catch shows the exception text.
            Me.txtAdminID.Text = _AdminData.Split(vbTab).GetValue(0)
            Me.txtAdminName.Text = _AdminData.Split(vbTab).GetValue(1)
            Me.txtAdminPass.Text = _AdminData.Split(vbTab).GetValue(2)

        Catch ex As Exception
            PTS.ShowMsg(5, ex.ToString, "", "", "")
            Return
        End Try

    End Sub
    ''' <summary>
    ''' The order is: validate IP, port and admin password, then save the server settings, then the
    ''' SHAIN row, then the registry, then navigate. A failed check sets a flag and returns inside
    ''' Try, so the Finally block reports it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim res As DialogResult
        Dim msgd As String = ""
        msgd = "サーバー接続の構成とユーザー登録情報を保存してもよろしいですか？"
        msgd &= vbCrLf & "※上書きになりますので元には戻せません。"
        msgd &= vbCrLf
        res = MessageBox.Show(msgd, _
            "設定情報保存確認", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res <> DialogResult.Yes Then
            Return
        End If

        Dim vIP As String() = txtIP.Text.Split(".")
        Dim vIPf As Boolean = False
        Dim vPortf As Boolean = False
        Dim SQLErr As Boolean = False

        Dim sSQL As String = ""
        Dim rSt As String = ""

        Dim reg As RegistryKey = Nothing
        Dim sp As String

        Dim id As String
        Dim ps As String
        Dim unm As String = ""

        Dim ii As Integer
        sp = txtPORT.Text
        Try
            If vIP.Length <> 4 Then
                vIPf = True
                Return
            End If
            For ii = 0 To 3
                If Not IsNumeric(vIP(ii)) Then
                    vIPf = True
                    Return
                End If

                If ii = 0 And vIP(ii) <= 0 Then
                    vIPf = True
                    Return
                End If

                If vIP(ii) < 0 Or vIP(ii) > 255 Then
                    vIPf = True
                    Return
                End If
            Next

            ' The port must be numeric and between 1024 and 65535. For example, 80 is rejected and
            ' 8080 is accepted.
            If Not IsNumeric(txtPORT.Text) Then
                vPortf = True
                Return
            End If

            If txtPORT.Text < 1024 Or txtPORT.Text > 65535 Then
                vPortf = True
                Return
            End If

            If txtAdminPass.Text = "" Then
                PTS.ShowMsg(5, "管理者パスワードを入力してください。", "入力エラーです", "", "")
                Return
            End If

            ' The IP and port are written before any database call, so they stay saved even if the
            ' SHAIN write later fails.
            PTS.SetPARAM("SERVER", "IP", txtIP.Text, "")
            PTS.SetPARAM("SERVER", "PORT", txtPORT.Text, "")

            ' Only in normal mode is the admin row written. A SELECT on IID '000' picks UPDATE
            ' when a row exists and INSERT otherwise. A non-OK rSt only sets SQLErr, and the save
            ' continues to the registry step.
            If Not _LoginErr And Not _NOIP Then
                sSQL = "SELECT SHAIN WHERE IID='000'"
                Dim tb As New DataTable
                tb = QueryDTData(sSQL, rSt)
                If Not rSt = "OK" Then
                    SQLErr = True
                End If
                If tb.Rows.Count > 0 Then
                    ' Both statements carry the same column list and fixed values, including
                    ' authority '99' in MKENGEN and DKENGEN. The UPDATE differs only by its WHERE
                    ' clause. Single quotes in the password are doubled to keep the literal
                    ' intact.
                    sSQL = "UPDATE SHAIN (IID,NAMAE,KANA,PASSWORD,YUBIN,JUSHO,TEL,KEITAI,EMAIL,MKENGEN,DKENGEN,BIKOU,INDATE,UDATE) VALUES ("
                    sSQL &= "'000'"
                    sSQL &= ",'管理者'"
                    sSQL &= ",'かんりしゃ'"
                    sSQL &= ",'" & txtAdminPass.Text.Replace("'", "''") & "'"
                    sSQL &= ",'0000000'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'99'"
                    sSQL &= ",'99'"
                    sSQL &= ",''"
                    sSQL &= ",'2009/08/28 12:00:00'"
                    sSQL &= ",''"
                    sSQL &= ")"
                    sSQL &= " WHERE IID='000'"
                Else
                    sSQL = "INSERT SHAIN (IID,NAMAE,KANA,PASSWORD,YUBIN,JUSHO,TEL,KEITAI,EMAIL,MKENGEN,DKENGEN,BIKOU,INDATE,UDATE) VALUES ("
                    sSQL &= "'000'"
                    sSQL &= ",'管理者'"
                    sSQL &= ",'かんりしゃ'"
                    sSQL &= ",'" & txtAdminPass.Text.Replace("'", "''") & "'"
                    sSQL &= ",'0000000'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'--'"
                    sSQL &= ",'99'"
                    sSQL &= ",'99'"
                    sSQL &= ",''"
                    sSQL &= ",'2009/08/28 12:00:00'"
                    sSQL &= ",''"
                    sSQL &= ")"
                End If
                tb = QueryDTData(sSQL, rSt)
                If Not rSt = "OK" Then
                    SQLErr = True
                End If
            End If


            Dim fileName As String = Path.GetFileName(Application.ExecutablePath)
            ' ファイルに関する情報を取得する
            Dim newInfo As FileVersionInfo = _
                FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

            ' Under the patchUpdate key, the executable's file name maps to its file version, and
            ' "<name>\Path" maps to its full path.
            reg = Registry.LocalMachine
            reg = reg.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")

            ' 「SOFTWARE\（ベンダー名）\（ソフトウェア名）」の下に
            ' プログラム名をキーとする新しいキーを作成して、値を書き込む
            ' その値は「ファイルのバージョン」とする
            reg.SetValue(fileName, newInfo.FileVersion)
            reg.SetValue(fileName & "\Path", Application.ExecutablePath)

            ' PTSClass.dll is looked up beside the executable and recorded the same way. A failure
            ' here is only logged, so the save still continues.
            Try
                Dim strDir4 As String = Path.GetDirectoryName(Application.ExecutablePath)
                Dim newInfoc As FileVersionInfo = FileVersionInfo.GetVersionInfo(strDir4 & "\" & "PTSClass.dll")
                reg.SetValue("PTSClass.dll", newInfoc.FileVersion)
                reg.SetValue("PTSClass.dll" & "\Path", strDir4 & "\PTSClass.dll")
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
            End Try

            id = txtMAILAD.Text
            ps = txtPASS.Text
            ' Blank fields become the default pair before encryption, matching the substitution
            ' done on load.
            If id = "" Then id = "ixvemex"
            If ps = "" Then ps = "pts"

            ' The credentials are stored encrypted as "id?password?exepath" under "UID" plus the
            ' program id. Load and checkUser4 read this same value.
            reg.SetValue("UID" & _PGID, PTS.MakeCrypt(id & "?" & ps & "?" & Application.ExecutablePath, True))

            reg.Close()

            ' There are three outcomes. With OpenMenu and NoIP or LoginErr, _isReboot is set so
            ' that Close runs FrmClosing. With OpenMenu in normal mode, the form stays open and
            ' can open the menu through btnMENU. Without OpenMenu, the form simply closes.
            If OpenMenu Then
                If _NOIP Or _LoginErr Then
                    PTS.ShowMsg(6, "システムデータを更新しました。プログラムを再起動します。" & vbCrLf & _
                    "次回ログイン後は、管理者以外でログインする社員のデータを登録してください。", "データ登録完了です", "", "")
                    _isReboot = True

                    btnMENU.Enabled = False
                    Me.Close()
                Else
                    PTS.ShowMsg(6, "システムデータを更新しました。" & vbCrLf, "データ登録完了です", "", "")
                    _isReboot = False

                    btnMENU.Enabled = True
                    Dim resg As DialogResult


                    resg = MessageBox.Show(
                             "設定を終了し、メニューウインドウを開きますか？", "確認", _
                             MessageBoxButtons.YesNo)
                    If resg = Windows.Forms.DialogResult.Yes Then
                        btnMENU.PerformClick()
                    End If

                End If
            Else
                PTS.ShowMsg(6, "システムデータを更新しました。ウインドウを閉じます。", "データ登録完了です", "", "")
                _isReboot = False

                Me.Close()
            End If

        Catch ex As Exception
            PTS.ShowMsg(5, ex.Message, "登録エラー発生です", "", "")
            PTS.SaveLog(ex.ToString)

        Finally
            ' These messages appear only after a validation Return. The database error is not
            ' shown during first-time setup.
            If vIPf Then PTS.ShowMsg(5, "IPアドレスを正しく入力してください。例) 192.168.1.100", "入力エラーです", "", "")
            If vPortf Then PTS.ShowMsg(5, "ポート番号は、1024～65535までの数字で入力してください。", "入力エラーです", "", "")

            If SQLErr And Not Me.NewDialog Then
                PTS.ShowMsg(5, "データベース登録エラーです。" & rSt, "登録エラーです", "", "")
            End If

            ' reg is still Nothing when validation returned early, and may already be closed; the
            ' empty Catch absorbs the resulting exception.
            Try
                reg.Close()
            Catch ex As Exception

            End Try

        End Try
    End Sub


    ''' <summary>
    ''' Sets Cancel as the form's result. It leaves _isReboot unchanged, so closing calls FrmClosing
    ''' only if an earlier save set it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim res As DialogResult
        res = MessageBox.Show( _
        "システムデータを更新せずに終了します。ウインドウを閉じてもよろしいですか？", "キャンセル確認", _
        MessageBoxButtons.YesNo)
        If res = Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub btnSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL.Click
        Dim ff As Form = New frmSQL
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>
    ''' Clears _isReboot before Close so FormClosing skips FrmClosing. The main MDI window is shown
    ''' before this form closes.
    ''' </summary>
    Private Sub btnMENU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMENU.Click
        _KanriSha = Me.AdminData
        _isReboot = False
        Dim mf As New aldeDex.MDIMain '2012.06.19 クライアントMDI
        mf.Show()
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim res As DialogResult
        Dim msgd As String = ""
        Dim sSQL As String = ""
        '2012.06.19 eWeb登録システム対応
        Dim rSt As String = ""
        msgd = "入力した内容で、エグザンプルシステムズの「eWeb登録管理サーバー」から、ご購入時に登録いただいた内容を取得します。"
        msgd &= vbCrLf & "取得後、取得した情報を自社マスターに反映します。"
        msgd &= vbCrLf & "（実行後も「自社情報設定」で修正することが出来ます）"
        msgd &= vbCrLf & "接続を開始してよろしいですか？"

        res = MessageBox.Show(msgd, _
            "認証接続確認", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res <> DialogResult.Yes Then
            Return
        End If

        Dim reg As RegistryKey

        Dim id As String
        Dim ps As String

        ' The typed credentials are saved first, so checkUser4 sends exactly what is in the fields
        ' now.
        id = txtMAILAD.Text
        ps = txtPASS.Text
        If id = "" Then id = "ixvemex"
        If ps = "" Then ps = "pts"

        reg = Nothing
        Dim fileName As String = Path.GetFileName(Application.ExecutablePath)
        Dim newInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        reg = Registry.LocalMachine
        reg = reg.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")

        reg.SetValue("UID" & _PGID, PTS.MakeCrypt(id & "?" & ps & "?" & Application.ExecutablePath, True))
        reg.Close()

        '2012.06.19 eWeb登録システム対応
        Dim tb As DataTable = New DataTable
        Dim J_U_flg As String = ""
        tb = checkUser4()

        ' When the service returns nothing, rSt is still empty. The check below then fails, and
        ' the program switches to test mode.
        If tb Is Nothing OrElse tb.Rows.Count = 0 Then
            J_U_flg = "99"
        Else
            Dim tb2 As DataTable = New DataTable
            Dim JiWhere As String = ""
            ' Record '001' in JISHAM is updated if present and inserted otherwise, using the same
            ' column list; the WHERE clause is added only for the update.
            sSQL = "SELECT JISHAM WHERE IID='001'"
            tb2 = QueryDTData(sSQL, rSt)

            If tb2.Rows.Count > 0 Then
                sSQL = "UPDATE "
                JiWhere = "IID='001'"
            Else
                sSQL = "INSERT "
            End If
            sSQL &= "JISHAM (IID,NAMAE,YUBIN,JUSHO,TEL,EMAIL,RANK"
            sSQL &= ") VALUES ("
            sSQL &= "'001',"
            ' The returned values are inserted as they are, without quote doubling. JUSHO1 and
            ' JUSHO2 are joined into one JUSHO value.
            sSQL &= "'" & tb.Rows(0).Item("NAMAE").ToString & "',"
            sSQL &= "'" & tb.Rows(0).Item("YUBIN").ToString & "',"
            sSQL &= "'" & tb.Rows(0).Item("JUSHO1").ToString & tb.Rows(0).Item("JUSHO2").ToString & "',"
            sSQL &= "'" & tb.Rows(0).Item("TEL").ToString & "',"
            sSQL &= "'" & tb.Rows(0).Item("MAIL").ToString & "',"
            sSQL &= "'" & tb.Rows(0).Item("RANK").ToString & "'"
            sSQL &= ")"
            If Not JiWhere = "" Then
                sSQL &= " WHERE " & JiWhere
            End If
            tb2 = QueryDTData(sSQL, rSt)
        End If

        ' rSt holds the result of the last QueryDTData call, the JISHAM write. Anything but "OK"
        ' sets _Run_mode to TEST.
        If Not rSt = "OK" Then
            PTS.ShowMsg(5, "Err:" & rSt & "  登録情報を取得できませんでした。試用版で動作します。", "認証エラー", "", "")
            _Run_mode = RunMode.TEST
        Else
            PTS.ShowMsg(6, "自社情報更新しました。", "DB更新処理", "", "")
        End If

    End Sub


    ''' <summary>
    ''' Queries the user-check URL with the stored encrypted credentials and loads the XML reply
    ''' into a DataTable. It returns Nothing after a logged network or parse error.
    ''' </summary>
    Private Function checkUser4() As DataTable
        Dim pgID As String = _PGID
        Dim strErr As String = "NO"
        Dim ret As New DataTable
        Dim reg As RegistryKey = Registry.LocalMachine
        reg = reg.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")

        If reg Is Nothing Then
            strErr = "NOKEY"
            reg.Close()
            Return ret
        End If

        Dim dcrKey() As Byte
        Dim enckey As String

        Dim host_crypt As Boolean = False
        Dim pUserName As String = "ixvemex"
        Dim pPssWord As String = "pts"
        Dim jj As Integer

        enckey = ""
        ' GetValue returns Object, which is assigned to a Byte array, so the stored value must be
        ' the binary MakeCrypt output. If it is absent, the default pair is encrypted instead,
        ' with no path part.
        dcrKey = reg.GetValue("UID" & pgID)

        reg.Close()

        If dcrKey Is Nothing Then
            dcrKey = PTS.MakeCrypt(pUserName & "?" & pPssWord & "?", True)
        End If

        Dim sr As StreamReader = Nothing
        Dim stResp As Stream = Nothing

        Dim webReq As WebClient

        Dim uStr As String = ""
        ' Each byte becomes unpadded hex followed by an underscore. For example, bytes 10 and 255
        ' give "A_FF_".
        For jj = 0 To dcrKey.Length - 1
            uStr &= Hex(dcrKey(jj)).ToString & "_"
        Next

        webReq = New WebClient
        Try
            ' The request sends three query parameters: the hex string as id, "js" as m, and the
            ' program id as pid.
            stResp = webReq.OpenRead(_UserCheckDTURL & _
              "?id=" & uStr & "&m=js" & "&pid=" & pgID)
            ' DTDs are rejected and no external resources are resolved while the reply is parsed.
            ' ReadXml builds the table from the XML content.
            ret.ReadXml(XmlReader.Create(stResp, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing}))

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            ret = Nothing

        Finally
            If Not sr Is Nothing Then
                sr.Close()
            End If

            ' The response stream and the WebClient are released whether the read succeeded or
            ' not.
            If Not stResp Is Nothing Then
                stResp.Close()
            End If

            webReq.Dispose()

            If Not reg Is Nothing Then
                reg.Close()
            End If
        End Try

        Return ret

    End Function

End Class
