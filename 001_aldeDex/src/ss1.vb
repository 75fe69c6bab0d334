Imports System.Windows.Forms
Imports PTSClass2005
Public NotInheritable Class ss1

#Region "プロパティ"
    '定数
    Private strTen As String = "" 'ステータスに追加する"."
    ''' <summary>
    ''' Text of the current startup stage. Each timer tick shows it followed by the growing row of
    ''' dots held in strTen.
    ''' </summary>
    Private strStatus As String = ""
    ''' <summary>
    ''' Counts timer ticks, and the update check starts on the fifth.
    ''' </summary>
    Private cnt As Integer = 0
    Private errMes As String = ""
    ''' <summary>
    ''' _update and _access mark the finished update and access checks. Each _isNext flag makes its
    ''' stage run only once even though the timer keeps ticking.
    ''' </summary>
    Private _update As Boolean = False
    Private _access As Boolean = False
    Private _isNext1 As Boolean = False
    Private _isNext2 As Boolean = False
    Private _isNext3 As Boolean = False
    Private crypt() As Byte

#End Region
#Region "メソッド"

    ''' <summary>
    ''' Label updates must run on the thread that created the form, so calls from other threads are
    ''' sent back into this method through Invoke.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblStatus.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.lblStatus.Text = [text]
        End If
    End Sub
#End Region

    Public WriteOnly Property Status() As String
        Set(ByVal value As String)
            SetText(value)
        End Set
    End Property

    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    Private Sub ss1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        If pubDoKaitai Then
            ApplicationTitle.Text += vbCrLf & " 解体工事"
        Else
            ApplicationTitle.Text += vbCrLf & " 電気工事"
        End If

        ' Version.Text is used as a format string, with major, minor, build and revision filling
        ' slots 0 to 3.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
        Copyright.Text = My.Application.Info.Copyright
        Dim StartUpdatePath As String = System.Windows.Forms.Application.StartupPath
        Dim exepath As String = StartUpdatePath & "\patchupdate.exe"
        Dim uid As String = ""
        Dim pass As String = ""
        Dim newexefile As String = StartUpdatePath & "\patchupdate.exetmp"
        ' A pending patchupdate.exetmp replaces patchupdate.exe by deleting the old file and
        ' copying the new one over it, and the tmp file is left in place.
        If System.IO.File.Exists(newexefile) Then 'exeのアップデート
            System.IO.File.Delete(exepath)
            System.IO.File.Copy(newexefile, exepath, True)
        End If
        ' Ticks every 200 ms, so the update check on the fifth tick starts about one second after
        ' load.
        Timer1.Interval = 200
        Timer1.Enabled = True
        Activate()
        strStatus = "Checking UpdateServer"
    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '再帰して,"..."を設定
        strTen += "."
        SetText(strStatus & strTen)
        cnt += 1
        ' Runs the automatic update once. On failure the error is shown and only an OK answer lets
        ' startup go on; any other answer leaves _update False, so the later stages never run.
        If (cnt = 5 And Not _update) And Not _isNext1 Then
            _isNext1 = True
            If Not PTS.AutoUpdate(errMes, "dorbevel", System.IO.Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)) Then
                Dim result As DialogResult = PTS.ShowMsg(PTSClass.MsgType.TYPE_ERR, errMes, "アップデートエラーです", "", "")
                If result = System.Windows.Forms.DialogResult.OK Then
                    _update = True
                End If
                pubModule.pubUSEROK = False
            Else
                pubModule.pubUSEROK = True
                _update = True
            End If
        End If
        If _update And Not _isNext2 Then
            Dim _PGID As String = "pts"
            Dim _CloseX As Integer = 300
            Dim _CloseY As Integer = 800
            Dim _CloseW As Integer = 900
            Dim _Status As String = "00"
            ' Builds the program ID by concatenation: "pts" & "00" & "300" & "800" & "900" & "4"
            ' gives "pts003008009004".
            _PGID = _PGID & _Status & CType(_CloseX, String) & CType(_CloseY, String) & CType(_CloseW, String) & "4"
            PTS.Init(_PGID, Me, False, False, Nothing)
            strStatus = "Checking UserAccess"
            _isNext2 = True
            Dim _Jisya As String = ""
            ' "99" means the user check could not complete.
            _Jisya = checkUser3() 'オフラインの場合委員会
            If _Jisya = "99" Then
                Threading.Thread.Sleep(300)
                ' checkUser3 sets _NoInterNet when its request fails. The second call therefore
                ' happens only when the first returned "99" without that flag, as when the
                ' registry key is missing.
                If Not _NoInterNet Then
                    _Jisya = checkUser3() '委員会の場合
                End If
                If _Jisya = "99" Then
                    Dim strSQL As String = ""
                    Dim errmsg As String = ""
                    Dim dt As New DataTable
                    Dim bl As Boolean = False
                    ' Sends the probe query up to ten times and stops at the first row whose MES
                    ' column is "HELLO". An empty result calls FrmClosing and pubNew before the
                    ' next try.
                    For i As Integer = 0 To 9
                        strSQL = "SELECT AS"
                        dt = QueryDTData(strSQL, errmsg)
                        If dt.Rows.Count > 0 Then
                            Try
                                If dt.Rows(0)("MES").ToString = "HELLO" Then
                                    bl = True
                                    Exit For
                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            FrmClosing()
                            pubNew(Me, Nothing)
                        End If
                    Next
                    strSQL = "SELECT JISHAM WHERE IID='001'"
                    dt = QueryDTData(strSQL, errmsg)
                    ' The RANK column of the first row becomes the access code. With no row the
                    ' code falls back to "99", and an error message containing "NG:" is reported
                    ' to the user.
                    If dt.Rows.Count > 0 Then
                        _Jisya = dt.Rows(0)("RANK").ToString
                    Else
                        If errmsg.IndexOf("NG:") >= 0 Then
                            PTS.ShowMsg(PTSClass.MsgType.TYPE_ERR, "通信エラーが発生しました。プログラムを再起動してください。", "データ取得エラー", "", "")
                        End If
                        _Jisya = "99"
                    End If
                End If
            End If
            ' Maps the access code to the run mode. "0" and any unknown code give TEST, and "99"
            ' also marks the program as offline.
            Select Case _Jisya
                Case "0"
                    _Run_mode = RunMode.TEST
                Case "1"
                    _Run_mode = RunMode.MITUMORI
                Case "2"
                    _Run_mode = RunMode.FULL
                Case "3"
                    _Run_mode = RunMode.KANCHO
                Case Else '99の場合
                    _Run_mode = RunMode.TEST
                    If _Jisya = "99" Then
                        _NoInterNet = True
                    End If
            End Select
            _access = True
        End If

        ' Runs once both checks are done: it stops the timer so no further stage starts, shows the
        ' login form and closes this splash form.
        If _update And _access And Not _isNext3 Then
            Timer1.Enabled = False
            _isNext3 = True
            Dim frm As New frmLogin
            frm.Show()
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Returns the access code from the web user check, or "99" when the registry key is missing or
    ''' the request fails.
    ''' </summary>
    Private Function checkUser3() As String
        Dim pid As String = pubModule._PGID
        Dim ret As String = "NO"
        Dim x As String = "99"
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        reg = reg.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        If reg Is Nothing Then
            ret = "NOKEY"
        Else
            Dim mustUpdate As Boolean = False
            Dim uid As String = "pts"
            Dim pass As String = "pts"
            Dim crypt As String = ""
            ' The stored ID is read as raw bytes under a value name made of "UID" plus the program
            ' ID. When that value is absent, a default from PTS.MakeCrypt is used.
            Dim bCrypt As Byte() = CType(reg.GetValue("UID" & pid), Byte())
            reg.Close()
            If bCrypt Is Nothing Then
                bCrypt = PTS.MakeCrypt("pts?pts?", True)
            End If
            Dim sr As System.IO.StreamReader = Nothing
            Dim s As System.IO.Stream = Nothing
            crypt = ""
            ' Each byte becomes uppercase hex without a leading zero, followed by an underscore,
            ' so bytes 10 and 255 give "A_FF_".
            For i As Integer = 0 To bCrypt.Length - 1
                crypt = crypt & Hex(bCrypt(i)).ToString & "_"
            Next

            Dim wc As New System.Net.WebClient
            Try
                s = wc.OpenRead(_UserCheckURL & "?id=" & crypt & "&m=rm&pid=" & pid)
                sr = New System.IO.StreamReader(s)
                crypt = sr.ReadToEnd
                ' The reply is split on "*". If field 1 is "OK" and a third field exists, that
                ' field is the code; "OK" alone or any other field 1 gives "0". A reply without
                ' "*" throws on GetValue(1) and ends in the catch as "99".
                If crypt.Split("*"c).GetValue(1) = "OK" Then
                    If crypt.Split("*"c).Length > 2 Then
                        x = crypt.Split("*"c).GetValue(2)
                    Else
                        x = "0"
                    End If
                Else
                    x = "0"
                End If

            Catch ex As Exception
                x = "99"
                _NoInterNet = True
            Finally
                If sr IsNot Nothing Then
                    sr.Close()
                End If
                If s IsNot Nothing Then
                    s.Close()
                End If
                wc.Dispose()
                If reg IsNot Nothing Then reg.Close()
            End Try
        End If
        Return x
    End Function
End Class
