Imports System.IO
Imports Microsoft.Win32
Imports pubModule

''' <summary>
''' Lists update files offered by a server and downloads the ones the user checks into the program's
''' startup folder. _retURL is the only state shared between the two button handlers: Button3_Click
''' fills it through checkUser2, and Button1_Click reads it as the base download address, so the
''' list must be loaded before a download can work.
''' </summary>
Public Class frmDownload

    ''' <summary>
    ''' SFILE and LFILE are the same name. The list file is saved locally under SFILE, and any list
    ''' line naming LFILE is skipped, so the list never offers itself for download.
    ''' </summary>
    Private Const SFILE As String = "dldata2.pt2"
    Private Const LFILE As String = "dldata2.pt2"
    Private UpDateCheckURL As String = "http://update.example/pgupdate/"
    Private loginCheckURL As String = "http://update.example/pgupdate/userCheck.aspx?pid="
    ''' <summary>
    ''' Base URL taken from the third '*'-separated field of the user-check reply. It is left empty
    ''' when the reply has no such field, and Button3_Click then refuses to continue.
    ''' </summary>
    Private _retURL As String = ""

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim ret As Boolean = True
        Dim msg As String = ""
        ' Each checked item's text was built in Button3_Click as "name<TAB>(size)", so it is split
        ' on the tab to recover the name and the listed byte count.
        For i As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1

            lblCnt.Text = CType((i + 1), String)
            Dim lName() As String = CheckedListBox1.CheckedItems(i).ToString.Split(vbTab)
            Dim fileName As String = lName(0)

            ' The server copy is requested with a .pt2 extension, but it is saved under the listed
            ' name. For example, "app.exe" is fetched as "app.pt2" and written locally as app.exe.
            Dim LocalFileName As String = Path.ChangeExtension(fileName, ".pt2")
            ' Strips the parentheses added for display; the resulting byte count becomes the
            ' progress bar maximum.
            Dim FL As Integer = CType(lName(1).Replace("(", "").Replace(")", ""), Integer)

            Dim stream As Stream = Nothing
            Dim reader As BinaryReader = Nothing
            Dim writer As BinaryWriter
            Dim outFile As FileStream = Nothing
            Dim UPFileURL As String
            Dim httpreq As New System.Net.WebClient
            writer = Nothing
            Try
                'ローカルファイルストリームの準備
                Dim TargetFile As String = ResolveInStartupPath(fileName)
                Dim URLStr As String = _retURL
                lblMaxLen.Text = FL.ToString("#,##0")
                ProgressBar1.Maximum = FL
                Me.Refresh()
                Dim bytBuffer() As Byte
                ReDim bytBuffer(40968)
                UPFileURL = URLStr & "/" & LocalFileName

                stream = httpreq.OpenRead(UPFileURL)
                reader = New BinaryReader(stream)

                outFile = New FileStream(TargetFile, FileMode.Create)
                writer = New BinaryWriter(outFile)
                Dim SetLen As Long = 0
                ' Reads in 40968-byte chunks. ReadBytes returns an empty array at end of stream,
                ' and that ends the loop.
                bytBuffer = reader.ReadBytes(40968)
                While bytBuffer.Length > 0
                    ' Every chunk is passed through PTS.BRetCrypt with True before it is written,
                    ' so the local file holds the transformed bytes rather than the raw download.
                    writer.Write(PTS.BRetCrypt(bytBuffer, True))
                    SetLen += bytBuffer.Length
                    bytBuffer = reader.ReadBytes(40968)
                    ' Clamps the running total to the maximum, because setting ProgressBar.Value
                    ' above Maximum throws; this matters when the actual download is larger than
                    ' the listed size.
                    If SetLen >= ProgressBar1.Maximum Then SetLen = ProgressBar1.Maximum
                    ProgressBar1.Value = CType(SetLen, Integer)
                    ProgressBar1.Refresh()
                    lblLength.Text = SetLen.ToString("#,##0")
                    Me.Update()
                    ' Lets the form repaint and process input during the download, since the loop
                    ' runs on the UI thread.
                    Application.DoEvents()
                    Me.Refresh()
                End While
                If Not writer Is Nothing Then writer.Close()
                If Not outFile Is Nothing Then outFile.Close()
                If Not stream Is Nothing Then stream.Close()
                If Not reader Is Nothing Then reader.Close()
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
                msg = ex.Message
                ret = False
                Exit For
            Finally
                If Not writer Is Nothing Then writer.Close()
                If Not outFile Is Nothing Then outFile.Close()
                If Not stream Is Nothing Then stream.Close()
                If Not reader Is Nothing Then reader.Close()
                If Not httpreq Is Nothing Then httpreq.Dispose()
            End Try
        Next
        If ret = True Then
            PTS.ShowMsg(6, "ダウンロード完了です。" & vbCrLf & _
                        "システム関係のファイルがある場合は、プログラムの再起動が必要です。", "ダウンロード完了", "", "")
        Else
            PTS.ShowMsg(5, "ダウンロードに失敗しました。" & vbCrLf & msg, "ダウンロードエラー", "", "")
        End If
    End Sub
    ''' <summary>
    ''' Builds an absolute path for a file name inside the startup folder.
    ''' </summary>
    Private Function ResolveInStartupPath(ByVal name As String) As String
        Dim baseDir As String = Path.GetFullPath(Application.StartupPath)
        ' A trailing separator is added so the prefix test cannot match a sibling folder, such as
        ' "app2" when the base is "app".
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then baseDir &= Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(baseDir & name)
        ' A name such as "..\x.dll" resolves above the base, so it fails this case-insensitive
        ' prefix test and throws.
        If Not fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("ファイル名が不正です: " & name)
        End If
        Return fullPath
    End Function
    '2009.08.27 ver1.0.4 専用バージョンの為、ユーザーチェックを行う
    Private Function checkUser(ByVal IID As String, ByVal PASS As String, ByVal URL As String) As Boolean
        Dim reader As StreamReader = Nothing
        Dim stream As Stream = Nothing
        Dim retVal As String = ""
        Dim ret As Boolean = False
        Dim httpreq As New System.Net.WebClient
        Try
            stream = httpreq.OpenRead(URL & "&userid=" & IID & "&pass=" & PASS & "&dl=DL")
            reader = New StreamReader(stream)

            retVal = reader.ReadToEnd
            ' The reply is split on '*', and field 1 must be "OK". For a reply "a*OK*base",
            ' _retURL becomes "base". A reply with no '*' makes GetValue(1) throw, which is
            ' logged, shown in a message box, and returns False.
            Select Case retVal.Split("*"c).GetValue(1)
                Case "OK"
                    If retVal.Split("*"c).Length > 2 Then
                        Me._retURL = CType(retVal.Split("*"c).GetValue(2), String)
                    Else
                        _retURL = ""
                    End If
                    ret = True
            End Select
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            MessageBox.Show(ex.Message, Me.Text)
        Finally
            If Not reader Is Nothing Then reader.Close()
            If Not stream Is Nothing Then stream.Close()
        End Try
        Return ret
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim reg As RegistryKey = Registry.LocalMachine
        reg = reg.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        If reg Is Nothing Then
            MessageBox.Show("Err-00:更新に必要なデータを取得出来ませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim ret As Boolean = False
        Dim UPFileURL As String = "gp"
        Dim LocalFileName As String = "gp"
        Dim upDlg As String = ""
        ' The registry value "UID" + _PGID is read as a byte array, and its hex form is used by
        ' checkUser2 as the identity.
        upDlg = PTS.RetCrypt(CType(reg.GetValue("UID" + _PGID), Byte()), True)
        ret = checkUser2(CType(reg.GetValue("UID" + _PGID), Byte()), loginCheckURL & _PGID)

        ' Stops unless the check succeeded and supplied a base URL, because every later download
        ' is built from _retURL.
        If ret = False Or _retURL = "" Then
            reg.Close()
            MessageBox.Show("Err-01:更新に必要なデータを取得出来ませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim reader As StreamReader = Nothing
        Try
            CheckedListBox1.Items.Clear()
            Dim URLStr As String = ""
            URLStr = _retURL

            Dim httpreq As New System.Net.WebClient

            ' The list file is written into the startup folder, replacing any previous copy, and
            ' is then read line by line below.
            httpreq.DownloadFile(URLStr & "/" & SFILE, Application.StartupPath & "\" & SFILE)

            httpreq.Dispose()

            Dim [cType] As Integer = 0 ' PG
            reader = File.OpenText(Application.StartupPath & "\" & SFILE)
            Dim line As String = reader.ReadLine
            Dim UpFlg As Boolean
            Dim fName As String
            Dim chkDay As String
            Dim UPFL As String
            Do While Not line Is Nothing
                UpFlg = False

                ' Each line is tab-separated. Fields 0 and 1 are concatenated into the file name
                ' (e.g. "app" + ".exe"), field 2 is the server timestamp, and field 3 is the size.
                fName = line.Split(vbTab).GetValue(0) & line.Split(vbTab).GetValue(1)
                chkDay = line.Split(vbTab).GetValue(2)
                UPFL = line.Split(vbTab).GetValue(3)
                If fName = LFILE Then
                Else
                    If File.Exists(Application.StartupPath & "\" & fName) Then
                        Dim fileinf As New System.IO.FileInfo(Application.StartupPath & "\" & fName)
                        ' This is a string comparison. It orders times correctly only because both
                        ' sides use the fixed-width yyyyMMddHHmmss form, so a later server stamp
                        ' sorts after an older local write time and pre-checks the file.
                        If chkDay > fileinf.LastWriteTime.ToString("yyyyMMddHHmmss") Then
                            UpFlg = True
                        Else
                            UpFlg = False
                        End If
                    Else
                        ' A file that is missing locally is always pre-checked.
                        UpFlg = True
                    End If

                    ' The item text format is what Button1_Click splits back into name and size.
                    CheckedListBox1.Items.Add(fName & vbTab & "(" & CInt(UPFL).ToString("#,##0") & ")", UpFlg)

                End If

                line = reader.ReadLine
            Loop
            Button1.Enabled = True
        Catch ex As System.IO.IOException
            MessageBox.Show("Err-02:更新に必要なデータを取得出来ませんでした。" & ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PTS.SaveLog(ex.ToString)
        Catch ex As Exception
            MessageBox.Show("Err-03:更新に必要なデータを取得出来ませんでした。" & ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PTS.SaveLog(ex.ToString)
        Finally
            If Not reader Is Nothing Then reader.Close()
            reg.Close()
        End Try
        ' Shows the initial count of pre-checked items.
        lblMaxCnt.Text = CheckedListBox1.CheckedItems.Count

    End Sub

    ''' <summary>
    ''' ItemCheck fires before CheckedItems is updated, so the count is adjusted by the pending
    ''' change. For example, with 3 checked items, checking one more shows 4 rather than 3.
    ''' </summary>
    Private Sub CheckedListBox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        Dim cnt As Integer = CheckedListBox1.CheckedItems.Count
        If e.CurrentValue = CheckState.Unchecked AndAlso e.NewValue <> CheckState.Unchecked Then cnt += 1
        If e.CurrentValue <> CheckState.Unchecked AndAlso e.NewValue = CheckState.Unchecked Then cnt -= 1
        lblMaxCnt.Text = CType(cnt, String)
    End Sub

    Private Sub CheckedListBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckedListBox1.MouseDoubleClick
        lblMaxCnt.Text = CType(CheckedListBox1.CheckedItems.Count, String)
    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        lblMaxCnt.Text = CType(CheckedListBox1.CheckedItems.Count, String)
    End Sub
    '2009.08.28 ver1.0.4 専用バージョンの為、ユーザーチェックを行う
    Private Function checkUser2(ByVal IID As Byte(), ByVal URL As String) As Boolean
        Dim reader As StreamReader = Nothing
        Dim stream As Stream = Nothing
        Dim retVal As String = ""
        ' Encodes the identity bytes as unpadded hex, each followed by an underscore. For example,
        ' bytes 0x0A and 0xFF give "A_FF_".
        For i As Integer = 0 To IID.Length - 1
            retVal += Hex(IID(i)).ToString + "_"
        Next
        Dim ret As Boolean = False
        Dim httpreq As New System.Net.WebClient
        Try
            stream = httpreq.OpenRead(URL & "&id=" & retVal & "&dl=DL")
            reader = New StreamReader(stream)

            retVal = reader.ReadToEnd
            ' Parses the reply the same way as checkUser, but failures are only logged, so the
            ' caller shows its own error message.
            Select Case retVal.Split("*"c).GetValue(1)
                Case "OK"
                    If retVal.Split("*"c).Length > 2 Then
                        Me._retURL = CType(retVal.Split("*"c).GetValue(2), String)
                    Else
                        _retURL = ""
                    End If
                    ret = True
            End Select
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        Finally
            If Not reader Is Nothing Then reader.Close()
            If Not stream Is Nothing Then stream.Close()
        End Try
        Return ret
    End Function
End Class
