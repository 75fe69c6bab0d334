' Stand-in written for this project for the maker's PTSClass2005 library, which can't be had.
' It holds only the members that aldeDex, dorbevelServer and serverVU call, written from those callers.
Imports System.Globalization
Imports System.Text

Namespace PTSClass2005

    Public Class PTSClass

        ''' <summary>
        ''' Kind of message box. The names are those the callers use; only the values 4 (delete
        ''' confirmation), 5 (error, OK) and 6 (information, OK) are given as literals by callers.
        ''' </summary>
        Public Enum MsgType
            ' Yes/No with the caller's own question
            Request = 2
            ' Yes/No: update or overwrite
            Update = 3
            確認 = 3
            YesNo = 3
            Yes_No = 3
            KakuninCan = 3
            Question = 3
            ' Yes/No: delete
            Delete = 4
            削除 = 4
            Del_Yes_No = 4
            Kakunin = 4
            YesNoQue = 4
            ' OK: error
            Err = 5
            [Error] = 5
            Err1 = 5
            Err2 = 5
            ErrMsg = 5
            ERR_MSG = 5
            ERR_SYSTEM = 5
            SystemError = 5
            ErrAlert = 5
            ErrKinou = 5
            NGErr = 5
            TYPE_ERR = 5
            AlarmErr = 5
            Critical = 5
            [Stop] = 5
            キャンセル = 5
            ' OK: information
            Info = 6
            InfMsg = 6
            InfoMsg = 6
            Infomation = 6
            Information = 6
            Msg = 6
            MsgBox = 6
            OK = 6
            OKOnly = 6
            Success = 6
            done = 6
            Kanryou = 6
            ErrOnly = 6
            標準 = 6
            動長 = 6
            others = 6
            Better = 6
            CancelOnly = 6
            ' OK: warning
            ExclamationErr = 7
            EXCL = 7
            ExcMsg = 7
            KEIKOKU = 7
            警告 = 7
            Important = 7
            強調 = 7
            KENSAKU = 7
            OnlyYES = 7
        End Enum

        ''' <summary>
        ''' Position CKanmaDEC rounds at: -2 hundreds, -1 tens, 0 and 1 whole units, 2 to 4 that
        ''' many decimals, 11 one decimal (1 is whole units, as CType(1, MARUMEKETA) is used for ROUND).
        ''' </summary>
        Public Enum MARUMEKETA
            MARUME100 = -2
            MARUME10 = -1
            ZERO = 0
            ROUND = 1
            DECI0 = 1
            一円 = 1
            KINGAKU = 1
            SURYOU = 1
            MARUMEDEFAULT = 1
            S00 = 1
            Comma = 1
            TWO = 2
            KETA2 = 2
            小数点第2 = 2
            FLOOR2 = 2
            SURYOU2 = 2
            KINGAKU2 = 2
            FLOOR3 = 3
            SURYOU3 = 3
            Comma3 = 3
            ROUNDDOWN3 = 3
            S4 = 4
            YONNYU = 4
            SYOSU4 = 4
            SYOUSU4KETA = 4
            KETA4 = 4
            小数点第4 = 4
            et_4 = 4
            FLOOR1 = 11
            SHOSU1 = 11
            KETA1 = 11
            SURYOU1 = 11
            Comma1 = 11
        End Enum

        ''' <summary>How CKanmaDEC rounds: half away from zero, or ROUNDDOWN (toward zero).</summary>
        Public Enum MARUME
            ROUND = 1
            四捨五入 = 1
            SISYAGONYU = 1
            IKKAFUPPUKU = 1
            F = 1
            ICHI = 1
            ROUNDDOWN = 2
        End Enum

        Private Shared ReadOnly _fileLock As New Object
        Private Shared ReadOnly _rnd As New Random

        Private _logFileName As String = ""
        Private _pgid As String = ""

        ''' <summary>Text box that AppendText writes to; Nothing sends those lines to the log file.</summary>
        Public textBoxLog As TextBox
        ''' <summary>Owner form of the message boxes.</summary>
        Public frm As Form

        ''' <summary>Log file of SaveLog; by default StartupPath\log\log_yyMMdd.txt.</summary>
        Public Property LogFileName() As String
            Get
                If String.IsNullOrEmpty(_logFileName) Then
                    Return Path.Combine(Path.Combine(Application.StartupPath, "log"), "log_" & Now.ToString("yyMMdd") & ".txt")
                End If
                Return _logFileName
            End Get
            Set(ByVal value As String)
                _logFileName = value
            End Set
        End Property

        Public Sub Init(ByVal pgid As String, ByVal owner As Form, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal extra As Object)
            _pgid = pgid
            If Not owner Is Nothing Then frm = owner
        End Sub

        ''' <summary>No update server can be reached here: there is nothing to update.</summary>
        Public Function AutoUpdate(ByRef errMes As String, ByVal pgid As String, ByVal exeName As String) As Boolean
            errMes = ""
            Return True
        End Function

#Region "Message box"

        Public Function ShowMsg(ByVal type As MsgType, Optional ByVal mes As String = "", Optional ByVal title As String = "", _
                                Optional ByVal detail1 As String = "", Optional ByVal detail2 As String = "") As DialogResult
            Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
            Dim icon As MessageBoxIcon
            Dim defButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
            Dim text As String = If(mes, "")
            Select Case CInt(type)
                Case 2
                    buttons = MessageBoxButtons.YesNo
                    icon = MessageBoxIcon.Question
                Case 3
                    buttons = MessageBoxButtons.YesNo
                    icon = MessageBoxIcon.Question
                    If text = "" Then text = "更新します。よろしいですか？"
                Case 4
                    buttons = MessageBoxButtons.YesNo
                    icon = MessageBoxIcon.Warning
                    defButton = MessageBoxDefaultButton.Button2
                    If text = "" Then text = "削除します。よろしいですか？"
                Case 5
                    icon = MessageBoxIcon.Error
                Case 7
                    icon = MessageBoxIcon.Exclamation
                Case Else
                    icon = MessageBoxIcon.Information
            End Select
            For Each d As String In New String() {detail1, detail2}
                If Not String.IsNullOrEmpty(d) Then text &= If(text = "", "", vbCrLf) & d
            Next
            Dim caption As String = If(String.IsNullOrEmpty(title), Application.ProductName, title)

            Dim owner As Form = frm
            If Not owner Is Nothing AndAlso (owner.IsDisposed OrElse Not owner.IsHandleCreated OrElse owner.InvokeRequired) Then
                owner = Nothing
            End If
            If owner Is Nothing Then
                Return MessageBox.Show(text, caption, buttons, icon, defButton)
            End If
            Return MessageBox.Show(owner, text, caption, buttons, icon, defButton)
        End Function

#End Region

#Region "Number formatting"

        ''' <summary>
        ''' value1 × value2 (value2 empty: × 1), rounded at keta by marume, with thousands commas
        ''' and no trailing zeros. Empty or non-numeric input gives "".
        ''' </summary>
        Public Function CKanmaDEC(ByVal value1 As Object, Optional ByVal value2 As Object = "", _
                                  Optional ByVal keta As MARUMEKETA = MARUMEKETA.ROUND, _
                                  Optional ByVal marume As MARUME = MARUME.ROUND) As String
            Dim v1, v2 As Decimal
            If Not ToDec(value1, v1) Then Return ""
            If IsEmptyValue(value2) Then
                v2 = 1D
            ElseIf Not ToDec(value2, v2) Then
                Return ""
            End If

            Dim digits As Integer
            Select Case CInt(keta)
                Case Is < 0
                    digits = CInt(keta)
                Case 0, 1
                    digits = 0
                Case 11
                    digits = 1
                Case Else
                    digits = Math.Min(CInt(keta), 20)
            End Select

            Dim v As Decimal = v1 * v2
            Dim scale As Decimal = 1D
            For i As Integer = 1 To Math.Abs(digits)
                scale *= 10D
            Next
            If digits >= 0 Then
                v = v * scale
            Else
                v = v / scale
            End If
            If marume = MARUME.ROUNDDOWN Then
                v = Decimal.Truncate(v)
            Else
                v = Decimal.Round(v, 0, MidpointRounding.AwayFromZero)
            End If
            If digits >= 0 Then
                v = v / scale
            Else
                v = v * scale
            End If
            If v = 0D Then v = 0D
            Dim fmt As String = "#,##0"
            If digits > 0 Then fmt &= "." & New String("#"c, digits)
            Return v.ToString(fmt, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Whole number (half away from zero) with thousands commas; empty input gives "".</summary>
        Public Function CKanmaI(ByVal value As Object) As String
            Dim v As Decimal
            If Not ToDec(value, v) Then Return ""
            v = Decimal.Round(v, 0, MidpointRounding.AwayFromZero)
            If v = 0D Then v = 0D
            Return v.ToString("#,##0", CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Thousands commas, keeping the decimals; empty input gives "".</summary>
        Public Function CKanmaS(ByVal value As Object) As String
            Dim v As Decimal
            If Not ToDec(value, v) Then Return ""
            Return v.ToString("#,##0." & New String("#"c, 28), CultureInfo.CurrentCulture)
        End Function

        Private Shared Function IsEmptyValue(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is DBNull OrElse value.ToString.Trim = ""
        End Function

        Private Shared Function ToDec(ByVal value As Object, ByRef result As Decimal) As Boolean
            If IsEmptyValue(value) Then Return False
            If TypeOf value Is String Then
                Return Decimal.TryParse(CStr(value).Trim, NumberStyles.Any, CultureInfo.CurrentCulture, result)
            End If
            Try
                result = Convert.ToDecimal(value, CultureInfo.CurrentCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Settings (Settei.xml beside the exe)"

        ''' <summary>
        ''' Value of key in section, or "" when the file, section or key is missing. The file is
        ''' fileName, or StartupPath\Settei.xml when fileName is "": &lt;Settei&gt;&lt;SECTION&gt;&lt;KEY&gt;value...
        ''' </summary>
        Public Function GetPARAM(ByVal section As String, ByVal key As String, Optional ByVal fileName As String = "") As String
            Try
                SyncLock _fileLock
                    Dim f As String = SetteiPath(fileName)
                    If Not File.Exists(f) Then Return ""
                    Dim doc As XDocument = XDocument.Load(f)
                    Dim sec As XElement = doc.Root.Element(Xml.XmlConvert.EncodeLocalName(section))
                    If sec Is Nothing Then Return ""
                    Dim k As XElement = sec.Element(Xml.XmlConvert.EncodeLocalName(key))
                    If k Is Nothing Then Return ""
                    Return k.Value
                End SyncLock
            Catch ex As Exception
                SaveLog("GetPARAM " & section & "/" & key & ": " & ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>Stores value (as text: Booleans as True/False) under section/key.</summary>
        Public Function SetPARAM(ByVal section As String, ByVal key As String, ByVal value As Object, Optional ByVal fileName As String = "") As Boolean
            Try
                SyncLock _fileLock
                    Dim f As String = SetteiPath(fileName)
                    Dim doc As XDocument
                    If File.Exists(f) Then
                        doc = XDocument.Load(f)
                    Else
                        doc = New XDocument(New XElement("Settei"))
                    End If
                    Dim secName As String = Xml.XmlConvert.EncodeLocalName(section)
                    Dim sec As XElement = doc.Root.Element(secName)
                    If sec Is Nothing Then
                        sec = New XElement(secName)
                        doc.Root.Add(sec)
                    End If
                    sec.SetElementValue(Xml.XmlConvert.EncodeLocalName(key), If(value Is Nothing, "", Convert.ToString(value, CultureInfo.InvariantCulture)))
                    doc.Save(f)
                End SyncLock
                Return True
            Catch ex As Exception
                SaveLog("SetPARAM " & section & "/" & key & ": " & ex.Message)
                Return False
            End Try
        End Function

        Private Shared Function SetteiPath(ByVal fileName As String) As String
            If String.IsNullOrEmpty(fileName) Then Return Path.Combine(Application.StartupPath, "Settei.xml")
            Return fileName
        End Function

#End Region

#Region "Log"

        ''' <summary>Appends "time::mes" to LogFileName. Thread-safe; never throws.</summary>
        Public Function SaveLog(ByVal mes As String) As Boolean
            Return LogWriter.Write(LogFileName, mes)
        End Function

        ''' <summary>Adds a line to textBoxLog, or to the log file when there is no text box.</summary>
        Public Sub AppendText(ByVal mes As String)
            Dim box As TextBox = textBoxLog
            If box Is Nothing OrElse box.IsDisposed Then
                SaveLog(mes)
                Return
            End If
            If box.InvokeRequired Then
                box.BeginInvoke(New Action(Of String)(AddressOf AppendText), mes)
                Return
            End If
            box.AppendText(mes & vbCrLf)
        End Sub

        Public Sub SetToolLabel(ByVal mes As String, ByVal label As ToolStripStatusLabel)
            If label Is Nothing Then Return
            Dim owner As ToolStrip = label.Owner
            If Not owner Is Nothing AndAlso owner.InvokeRequired Then
                owner.BeginInvoke(New Action(Of String, ToolStripStatusLabel)(AddressOf SetToolLabel), mes, label)
                Return
            End If
            label.Text = mes
        End Sub

#End Region

#Region "Controls"

        ''' <summary>Moves the focus to the next control in tab order (Enter key handlers).</summary>
        Public Sub NextFocus(ByVal sender As Object)
            Dim ctl As Control = TryCast(sender, Control)
            If ctl Is Nothing Then Return
            Dim container As Control = ctl.FindForm()
            If container Is Nothing Then container = ctl.Parent
            If container Is Nothing Then Return
            container.SelectNextControl(ctl, True, True, True, True)
        End Sub

        ''' <summary>
        ''' Binds dt to dg with the columns colNames (in that order), each set up from its spec
        ''' "header,width,type(W/I/S/M),readOnly,visible,autoWidth" in colSpecs. isSEL adds the button
        ''' column "SEL" at index 0, isCHK the check box column "CHK" (bound to column CHK of dt,
        ''' "1" when checked) before the data columns, isDEL the button column "DEL" at the end.
        ''' isReadOnly makes the whole grid read-only. flag9 is accepted as the callers pass it.
        ''' </summary>
        Public Sub GridBind(ByVal dt As DataTable, ByVal dg As DataGridView, ByVal colSpecs() As String, ByVal isSEL As Boolean, _
                            ByVal isReadOnly As Boolean, ByVal colNames() As String, Optional ByVal isDEL As Boolean = False, _
                            Optional ByVal isCHK As Boolean = False, Optional ByVal flag9 As Boolean = False)
            dg.DataSource = Nothing
            dg.Columns.Clear()
            dg.AutoGenerateColumns = False
            dg.AllowUserToAddRows = False

            If isSEL Then
                Dim sel As New DataGridViewButtonColumn
                sel.Name = "SEL"
                sel.HeaderText = ""
                sel.Text = "選択"
                sel.UseColumnTextForButtonValue = True
                sel.Width = 50
                dg.Columns.Add(sel)
            End If
            If isCHK Then
                If Not dt Is Nothing AndAlso Not dt.Columns.Contains("CHK") Then dt.Columns.Add("CHK")
                Dim chk As New DataGridViewCheckBoxColumn
                chk.Name = "CHK"
                chk.DataPropertyName = "CHK"
                chk.HeaderText = ""
                chk.TrueValue = "1"
                chk.FalseValue = "0"
                chk.Width = 30
                dg.Columns.Add(chk)
            End If

            For i As Integer = 0 To colNames.Length - 1
                Dim col As New DataGridViewTextBoxColumn
                col.Name = colNames(i)
                col.DataPropertyName = colNames(i)
                col.HeaderText = colNames(i)
                If Not colSpecs Is Nothing AndAlso i < colSpecs.Length AndAlso Not colSpecs(i) Is Nothing Then
                    Dim p() As String = colSpecs(i).Split(","c)
                    If p.Length >= 6 Then
                        Dim n As Integer = p.Length
                        col.HeaderText = String.Join(",", p, 0, n - 5)
                        Dim w As Integer
                        If Integer.TryParse(p(n - 5), w) Then col.Width = Math.Max(w, col.MinimumWidth)
                        Select Case p(n - 4).Trim
                            Case "W", "I", "S"
                                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End Select
                        col.ReadOnly = (p(n - 3).Trim = "True")
                        col.Visible = (p(n - 2).Trim = "True")
                        If p(n - 1).Trim = "True" Then col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    Else
                        col.HeaderText = colSpecs(i)
                    End If
                End If
                dg.Columns.Add(col)
            Next

            If isDEL Then
                Dim del As New DataGridViewButtonColumn
                del.Name = "DEL"
                del.HeaderText = ""
                del.Text = "削除"
                del.UseColumnTextForButtonValue = True
                del.Width = 50
                dg.Columns.Add(del)
            End If

            dg.ReadOnly = isReadOnly
            dg.DataSource = dt
        End Sub

#End Region

#Region "Crypt (same format as serverVU's frmDownload.RetCrypt / BRetCrypt)"

        ''' <summary>Shift-JIS bytes of mes, encrypted: 8 header bytes (key + 70), then the data.</summary>
        Public Function MakeCrypt(ByVal mes As String, ByVal isXor As Boolean) As Byte()
            If mes Is Nothing Then Return Nothing
            Return BMakeCrypt(Encoding.GetEncoding("SHIFT-JIS").GetBytes(mes), isXor)
        End Function

        Public Function RetCrypt(ByVal mes As Byte(), ByVal isXor As Boolean) As String
            If mes Is Nothing Then Return Nothing
            Return Encoding.GetEncoding("SHIFT-JIS").GetString(BRetCrypt(mes, isXor))
        End Function

        Public Function BMakeCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()
            Dim key(7) As Byte
            SyncLock _rnd
                For i As Integer = 0 To 7
                    key(i) = CByte(_rnd.Next(0, 186))
                Next
            End SyncLock
            Dim ret(mes.Length + 7) As Byte
            For i As Integer = 0 To 7
                ret(i) = CByte(key(i) + 70)
            Next
            Dim kIdx As Integer = 0
            For i As Integer = 8 To ret.Length - 1
                Dim k As Integer = If(i <= 16, key(kIdx), key(4 + kIdx))
                kIdx = (kIdx + 1) Mod 4
                If i Mod 2 = 0 Then
                    ret(i) = CByte((mes(i - 8) + k) Mod 256)
                Else
                    ret(i) = CByte((mes(i - 8) - k + 256) Mod 256)
                End If
            Next
            If isXor Then
                For i As Integer = 0 To ret.Length - 1
                    ret(i) = ret(i) Xor CByte(255)
                Next
            End If
            Return ret
        End Function

        Public Function BRetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()
            Dim b() As Byte = CType(mes.Clone(), Byte())
            If isXor Then
                For i As Integer = 0 To b.Length - 1
                    b(i) = b(i) Xor CByte(255)
                Next
            End If
            Dim k1(3), k2(3) As Byte
            For i As Integer = 0 To 3
                k1(i) = CByte(b(i) - 70)
                k2(i) = CByte(b(4 + i) - 70)
            Next
            Dim ret(b.Length - 9) As Byte
            Dim kIdx As Integer = 0
            For i As Integer = 8 To b.Length - 1
                Dim k As Integer = If(i <= 16, k1(kIdx), k2(kIdx))
                kIdx = (kIdx + 1) Mod 4
                If i Mod 2 = 0 Then
                    ret(i - 8) = CByte((b(i) - k + 256) Mod 256)
                Else
                    ret(i - 8) = CByte((b(i) + k) Mod 256)
                End If
            Next
            Return ret
        End Function

#End Region

    End Class

    ''' <summary>
    ''' The control characters the callers use through Imports PTSClass2005 (which hides VB's own
    ''' ControlChars, and that has no Bell): Bell is the server's field separator Chr(7).
    ''' </summary>
    Public NotInheritable Class ControlChars
        Public Const Bell As Char = ChrW(7)
        Public Const Tab As Char = ChrW(9)
        Public Const NewLine As String = vbCrLf

        Private Sub New()
        End Sub
    End Class

    ''' <summary>Appends timestamped lines to log files; one lock for all writers, never throws.</summary>
    Friend Module LogWriter
        Private ReadOnly _lock As New Object

        Public Function Write(ByVal fileName As String, ByVal mes As String) As Boolean
            Try
                SyncLock _lock
                    Dim dir As String = Path.GetDirectoryName(fileName)
                    If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                    Using sw As New StreamWriter(fileName, True, Encoding.Default)
                        sw.WriteLine(DateTime.Now & "::" & mes)
                    End Using
                End SyncLock
                Return True
            Catch
                Return False
            End Try
        End Function
    End Module

End Namespace
