''' <summary>
''' Updates a server program's files. Button3's handler reads an ID from the local-machine registry
''' and sends it as hex to a check page through checkUser2, which stores the download base returned
''' by the server in _retURL. It then fetches each slot's .pt2 name from that base and decodes it
''' block by block with BRetCrypt. The results are held in memory and written over the installed
''' files only if every download succeeded. Button1_Click runs the same decode from local .pt2 files
''' straight to disk, and both routines share the path arrays filled at load.
''' </summary>
Public Class frmDownload

	''' <summary>
	''' Ten slots (0 to 9) so the loops can cover up to ten files; the Load handler fills only 0 and
	''' 1, and the rest stay Nothing, which the loops skip.
	''' </summary>
	Dim FileNames(9) As String
	''' <summary>
	''' Encoded source for each slot: same folder and base name as the target but with a .pt2
	''' extension, e.g. dorbevelServer.pt2; Button3 also uses its file name as the name to fetch
	''' from the server.
	''' </summary>
	Dim newFile(9) As String
	''' <summary>
	''' Destination path each decoded file is written to, replacing the installed copy.
	''' </summary>
	Dim oldFile(9) As String
	Private Const SVRFILE As String = "dorbevelServer.exe"
	Private Const DLLFILE As String = "ValnoRix.dll"
	Private Const _PGID As String = "dorbevel"
	Dim UpDateCheckURL As String = "http://www.ixvemex.example/pgupdate/"
	Dim loginCheckURL As String = "http://www.ixvemex.example/pgupdate/userCheck.aspx?pid="
	''' <summary>
	''' Download base returned by the server; set by checkUser and checkUser2 and read by
	''' Button3_Click, so a check must run before any download. Empty means the reply had no third
	''' field.
	''' </summary>
	Dim _retURL As String = ""
	Private Sub frmDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FileNames(0) = SVRFILE
		FileNames(1) = DLLFILE
		newFile(0) = System.IO.Path.ChangeExtension(Application.StartupPath & "\" & SVRFILE, ".pt2")
		newFile(1) = System.IO.Path.ChangeExtension(Application.StartupPath & "\" & DLLFILE, ".pt2")
		oldFile(0) = Application.StartupPath & "\" & SVRFILE
		oldFile(1) = Application.StartupPath & "\" & DLLFILE
	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		Me.Close()
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim isComp As Boolean = True
		Dim retErr As String = ""
		Dim i As Integer = 0
		Do
			' VB compares Nothing as equal to "", so unfilled slots 2 to 9 are skipped here.
			If newFile(i) = "" Then

			Else
				' The progress bar scale is the encoded file's byte count.
				Dim fileSize As Integer = CInt((New System.IO.FileInfo(newFile(i))).Length)

				Dim Reader As System.IO.BinaryReader = Nothing
				Dim readStream As System.IO.Stream = Nothing
				Dim WriteStream As System.IO.FileStream = Nothing
				Dim wClient As New System.Net.WebClient
				Dim wFS As System.IO.FileStream = Nothing
				Dim wBW As System.IO.BinaryWriter = Nothing
				Try
					Me.ProgressBar1.Maximum = fileSize
					Me.Refresh()
					Dim buff() As Byte
					ReDim buff(4096)
					'.exe等をダウンロードし、バイナリで開く
					readStream = New System.IO.FileStream(newFile(i), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
					Reader = New System.IO.BinaryReader(readStream)

					wFS = New System.IO.FileStream(oldFile(i), System.IO.FileMode.Create)
					wBW = New System.IO.BinaryWriter(wFS)
					Dim ReadSize As Long = 0

					'ファイルを4kずつ読み込んでいきながらダウンロードし書き込む
					buff = Reader.ReadBytes(4096)
					' Each 4096-byte block is decoded on its own, so every block carries its own
					' 8-byte key header and yields 8 fewer bytes; a last block shorter than 8
					' bytes makes BRetCrypt throw, ending that file with an error.
					Do While buff.Length > 0
						wBW.Write(BRetCrypt(buff, True))
						ReadSize += buff.Length
						buff = Reader.ReadBytes(4096)
						' ReadSize counts encoded input bytes, so it reaches the file length
						' exactly at the end; the clamp keeps Value within Maximum, since a larger
						' Value throws.
						If ReadSize >= Me.ProgressBar1.Maximum Then
							ReadSize = Me.ProgressBar1.Maximum
						End If
						Me.ProgressBar1.Value = CInt(ReadSize)
						Me.ProgressBar1.Refresh

						Me.Update()
						' Lets the form repaint and handle input while the copy runs on the UI
						' thread.
						Windows.Forms.Application.DoEvents()
						Me.Refresh()
					Loop
					'閉じる
					If Not wBW Is Nothing Then
						wBW.Close()
					End If
					If Not wFS Is Nothing Then
						wFS.Close()
					End If
					If Not WriteStream Is Nothing Then
						WriteStream.Close()
					End If
					If Not readStream Is Nothing Then
						readStream.Close()
					End If
					If Not Reader Is Nothing Then
						Reader.Close()
					End If

				Catch ex As Exception
					' Only the latest failure's message is kept; the loop still moves on to the
					' next slot, and any failure switches the final message to the error one.
					retErr = ex.Message
					isComp = False
				Finally
					'閉じる
					If Not wBW Is Nothing Then
						wBW.Close()
					End If
					If Not wFS Is Nothing Then
						wFS.Close()
					End If
					If Not WriteStream Is Nothing Then
						WriteStream.Close()
					End If
					If Not readStream Is Nothing Then
						readStream.Close()
					End If
					If Not Reader Is Nothing Then
						Reader.Close()
					End If
					If Not wClient Is Nothing Then
						wClient.Dispose()
					End If
				End Try


			End If
			i += 1
		Loop Until i > 9
		If isComp = True Then
			MessageBox.Show("サーバプログラムのインストール完了です。" & vbCrLf & "システム関係のファイルがある場合は、プログラムの再起動が必要です。", "ダウンロード完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Else
			MessageBox.Show("インストールに失敗しました。" & vbCrLf & retErr, "ダウンロードエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub

	Private Function checkUser(ByVal IID As String, ByVal PASS As String, ByVal URL As String) As Boolean
		Dim SR As System.IO.StreamReader = Nothing
		Dim st As System.IO.Stream = Nothing
		Dim retStr As String = ""
		Dim uflg As Boolean = False
		Dim wClient As New System.Net.WebClient
		Try
			' Credentials are appended as query parameters, so the URL passed in must already
			' contain a "?" part.
			st = wClient.OpenRead(URL & "&userid=" & IID & "&pass=" & PASS & "&dl=DL")
			SR = New System.IO.StreamReader(st)
			retStr = SR.ReadToEnd()
			' The reply is split on "*": field 1 must be exactly "OK", and field 2, if present,
			' becomes the download base; e.g. "x*OK*base" sets _retURL to "base". A reply with no
			' "*" throws here and ends as False.
			If retStr.Split("*"c).GetValue(1) = "OK" Then
				If retStr.Split("*"c).Length > 2 Then
					_retURL = retStr.Split("*"c).GetValue(2)
				Else
					_retURL = ""
				End If
				uflg = True
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, Me.Text)
		Finally
			If Not SR Is Nothing Then
				SR.Close()
			End If
			If Not st Is Nothing Then
				st.Close()
			End If
		End Try
		Return uflg
	End Function

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		'ローカルマシンのレジストリキーを開く
		Dim rkCU As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
		rkCU = rkCU.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
		Dim isComp As Boolean = False
		Dim retErr As String = ""
		If rkCU Is Nothing Then
			'開けなかった時はnothingが返される
			MessageBox.Show("Err-00:更新に必要なデータを取得出来ませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return
		End If
		'値を取得する
		Dim valStr As String = "gp"
		Dim valPass As String = "gp"
		Dim uidStr As String = ""
		uidStr = RetCrypt(CType(rkCU.GetValue("UIDesys"), Byte()), True)
		' The program id fills the pid parameter of the check URL; the raw registry bytes become
		' the id parameter.
		Dim uflg As Boolean = Me.checkUser2(CType(rkCU.GetValue("UIDesys"), Byte()), Me.loginCheckURL & _PGID)
		' Both a positive answer and a non-empty base are needed; otherwise the key is closed and
		' nothing is downloaded.
		If uflg = False Or _retURL = "" Then
			MessageBox.Show("Err-01:更新に必要なデータを取得出来ませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			rkCU.Close()
			Exit Sub
		End If

		Dim sr As System.IO.StreamReader = Nothing
		Try
			'URL となる文字列を設定。
			isComp = False
			Dim devURL As String = ""
			devURL = _retURL
			' Decoded bytes per slot, kept in memory so disk is written only after every slot has
			' downloaded.
			Dim dlData(9)() As Byte
			Dim i As Integer = 0
			Do
				If newFile(i) = "" Then

				Else
					Dim fname As String = System.IO.Path.GetFileName(newFile(i))
					' The server name is the .pt2 file name, e.g. the base followed by
					' "/dorbevelServer.pt2".
					Dim webURL As String = devURL & "/" & fname

					Dim Reader As System.IO.BinaryReader = Nothing
					Dim readStream As System.IO.Stream = Nothing
					Dim WriteStream As System.IO.FileStream = Nothing
					Dim wClient As New System.Net.WebClient
					Dim wFS As System.IO.FileStream = Nothing
					Dim wBW As System.IO.BinaryWriter = Nothing
					Try
						' Progress here counts slots, not bytes: Maximum 9, with Value set to the
						' slot index after each pass.
						Me.ProgressBar1.Maximum = 9
						Me.Refresh()
						Dim buff() As Byte
						ReDim buff(40968)
						'.exe等をダウンロードし、バイナリで開く
						readStream = wClient.OpenRead(webURL)
						Reader = New System.IO.BinaryReader(readStream)

						' Writes into a MemoryStream rather than a file, so a failed download
						' leaves the installed files untouched.
						wBW = New System.IO.BinaryWriter(New System.IO.MemoryStream())
						Dim ReadSize As Long = 0

						'ファイルを40kずつ読み込んでいきながらダウンロードし書き込む
						buff = Reader.ReadBytes(40968)
						' As in Button1_Click, each 40968-byte block is decoded separately with
						' its own 8-byte header, so the decode only matches data encoded in blocks
						' of that size.
						Do While buff.Length > 0
							wBW.Write(BRetCrypt(buff, True))
							buff = Reader.ReadBytes(40968)
							If ReadSize >= Me.ProgressBar1.Maximum Then
								ReadSize = Me.ProgressBar1.Maximum
							End If
						Loop
						wBW.Flush()
						' Flushed first so every written byte is in the MemoryStream before it is
						' copied out.
						dlData(i) = CType(wBW.BaseStream, System.IO.MemoryStream).ToArray()
						'閉じる
						If Not wBW Is Nothing Then
							wBW.Close()
						End If
						If Not wFS Is Nothing Then
							wFS.Close()
						End If
						If Not WriteStream Is Nothing Then
							WriteStream.Close()
						End If
						If Not readStream Is Nothing Then
							readStream.Close()
						End If
						If Not Reader Is Nothing Then
							Reader.Close()
						End If
					Catch ex As Exception
						retErr = ex.Message
						isComp = False
					Finally
						'閉じる
						If Not wBW Is Nothing Then
							wBW.Close()
						End If
						If Not wFS Is Nothing Then
							wFS.Close()
						End If
						If Not WriteStream Is Nothing Then
							WriteStream.Close()
						End If
						If Not readStream Is Nothing Then
							readStream.Close()
						End If
						If Not Reader Is Nothing Then
							Reader.Close()
						End If
						If Not wClient Is Nothing Then
							wClient.Dispose()
						End If
					End Try
				End If
				Me.ProgressBar1.Value = i
				Me.ProgressBar1.Refresh
				Me.Update()
				Windows.Forms.Application.DoEvents()
				Me.Refresh()
				i += 1
			Loop Until i > 9
			' Files are written only when no slot failed; a write error part way through leaves
			' earlier files already replaced and is reported by the IOException catch.
			If retErr = "" Then
				For j As Integer = 0 To 9
					If Not dlData(j) Is Nothing Then
						System.IO.File.WriteAllBytes(oldFile(j), dlData(j))
					End If
				Next
			End If
			' Reached only without an exception; either outer catch leaves isComp False.
			isComp = (retErr = "")
		Catch ex As System.IO.IOException
			MessageBox.Show("Err-02:更新に必要なデータを取得出来ませんでした。" & ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.SaveLog(ex.ToString)
		Catch ex As Exception
			MessageBox.Show("Err-03:更新に必要なデータを取得出来ませんでした。" & ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.SaveLog(ex.ToString)
		Finally
			If Not sr Is Nothing Then
				sr.Close()
			End If
			' Closed in Finally so the key is released on every path once the check has passed.
			rkCU.Close()
		End Try

		If isComp = True Then
			MessageBox.Show("ダウンロード完了です。", "ダウンロード完了")
		Else
			MessageBox.Show("ダウンロードに失敗しました。" & retErr, "ダウンロードエラー")
		End If
	End Sub

	Private Function checkUser2(ByVal IID() As Byte, ByVal URL As String) As Boolean
		Dim SR As System.IO.StreamReader = Nothing
		Dim st As System.IO.Stream = Nothing
		Dim retStr As String = ""
		Dim uflg As Boolean = False
		Dim wClient As New System.Net.WebClient
		' Each ID byte becomes unpadded hex followed by "_", e.g. bytes 10 and 255 give "A_FF_".
		For i As Integer = 0 To IID.Length - 1
			retStr &= Hex(IID(i)).ToString & "_"
		Next
		Try
			st = wClient.OpenRead(URL & "&id=" & retStr & "&dl=DL")
			SR = New System.IO.StreamReader(st)
			retStr = SR.ReadToEnd()
			If retStr.Split("*"c).GetValue(1) = "OK" Then
				If retStr.Split("*"c).Length > 2 Then
					_retURL = retStr.Split("*"c).GetValue(2)
				Else
					_retURL = ""
				End If
				uflg = True
			End If
		Catch ex As Exception
			' Errors are logged, not shown; the caller sees False and shows its own message.
			SaveLog(ex.ToString)
		Finally
			If Not SR Is Nothing Then
				SR.Close()
			End If
			If Not st Is Nothing Then
				st.Close()
			End If
		End Try
		Return uflg
	End Function

	''' <summary>
	''' Decodes one block. With isXor each byte is inverted first, changing the caller's array in
	''' place. The first 8 bytes, each less 70, form two 4-byte keys. Indexes 8 to 16 use the first
	''' key and later ones the second, while the key index cycles 0 to 3 without reset. Even indexes
	''' subtract the key byte and odd ones add it, wrapping mod 256: byte 10 at index 8 with key 30
	''' gives 236, and byte 250 at index 9 with key 10 gives 4.
	''' </summary>
	Public Function BRetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()

		Dim baseStr As Byte() = mes
		If isXor = True Then
			For i As Integer = 0 To baseStr.Length - 1
				baseStr(i) = baseStr(i) Xor 255
			Next
		End If
		Dim baseX1() As Byte = New Byte(3) {}
		Dim baseX2() As Byte = New Byte(3) {}
		' Each header byte must be at least 70 after the XOR; under VB's default overflow checking
		' a smaller one throws when narrowed to Byte.
		baseX1(0) = baseStr(0) - 70
		baseX1(1) = baseStr(1) - 70
		baseX1(2) = baseStr(2) - 70
		baseX1(3) = baseStr(3) - 70
		baseX2(0) = baseStr(4) - 70
		baseX2(1) = baseStr(5) - 70
		baseX2(2) = baseStr(6) - 70
		baseX2(3) = baseStr(7) - 70

		' An upper bound of Length - 9 gives Length - 8 elements, so an 8-byte input returns an
		' empty array and shorter input has already thrown.
		Dim retByte() As Byte = New Byte(baseStr.Length - 9) {}
		Dim baseI As Integer = 0
		Dim kIdx As Integer
		Dim kJ As Integer
		Dim cS As Integer
		Dim cT As Integer
		For baseI = 8 To baseStr.Length - 1
			If baseI <= 16 Then
				cS = baseX1(kIdx)
			Else
				cS = baseX2(kIdx)
			End If
			kIdx += 1
			If kIdx >= 4 Then
				kIdx = 0
			End If
			kJ = baseStr(baseI)
			If (baseI Mod 2) = 0 Then
				'baseI偶数は引き算
				cT = kJ - cS
				If cT < 0 Then
					cT = cT + 256
				End If
			Else
				'奇数はプラス
				cT = kJ + cS
				If cT > 255 Then
					cT = cT - 256
				End If
			End If
			retByte(baseI - 8) = CType(cT, Byte)
		Next
		Return retByte
	End Function

	''' <summary>
	''' Same decode as BRetCrypt on a whole buffer, returning the result as Shift-JIS text; Nothing
	''' input returns Nothing.
	''' </summary>
	Public Function RetCrypt(ByVal mes As Byte(), ByVal isXor As Boolean) As String
		If mes Is Nothing Then
			Return Nothing
		End If
		Dim baseStr As Byte() = mes
		If isXor = True Then
			For i As Integer = 0 To baseStr.Length - 1
				baseStr(i) = baseStr(i) Xor 255
			Next
		End If
		Dim baseX1() As Byte = New Byte(3) {}
		Dim baseX2() As Byte = New Byte(3) {}
		baseX1(0) = baseStr(0) - 70
		baseX1(1) = baseStr(1) - 70
		baseX1(2) = baseStr(2) - 70
		baseX1(3) = baseStr(3) - 70
		baseX2(0) = baseStr(4) - 70
		baseX2(1) = baseStr(5) - 70
		baseX2(2) = baseStr(6) - 70
		baseX2(3) = baseStr(7) - 70

		Dim retByte() As Byte = New Byte(baseStr.Length - 9) {}
		Dim baseI As Integer = 0
		Dim kIdx As Integer
		Dim kJ As Integer
		Dim cS As Integer
		Dim cT As Integer
		For baseI = 8 To baseStr.Length - 1
			If baseI <= 16 Then
				cS = baseX1(kIdx)
			Else
				cS = baseX2(kIdx)
			End If
			kIdx += 1
			If kIdx >= 4 Then
				kIdx = 0
			End If
			kJ = baseStr(baseI)
			If (baseI Mod 2) = 0 Then
				'baseI偶数は引き算
				cT = kJ - cS
				If cT < 0 Then
					cT = cT + 256
				End If
			Else
				'奇数はプラス
				cT = kJ + cS
				If cT > 255 Then
					cT = cT - 256
				End If
			End If
			retByte(baseI - 8) = CType(cT, Byte)
		Next
		Dim retStr As String = ""

		retStr = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(retByte)
		Return retStr
	End Function

	Public Function SaveLog(ByVal mes As String) As Boolean
		Dim sw As System.IO.StreamWriter = Nothing
		Try
			' One file per day under the log folder, opened for appending; if the folder is absent
			' the constructor throws and the function returns False.
			sw = New System.IO.StreamWriter(Application.StartupPath & "\log\log_vupg_" & Now.ToString("yyyyMMdd") & ".txt", True, System.Text.Encoding.Default)
			Dim dtNow As DateTime = DateTime.Now
			sw.WriteLine(dtNow & "::" & mes)
			SaveLog = True
		Catch
			SaveLog = False
		Finally
			If Not sw Is Nothing Then
				sw.Close()
			End If
		End Try
	End Function
End Class
