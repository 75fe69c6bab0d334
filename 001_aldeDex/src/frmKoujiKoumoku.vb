Imports PTSClass2005

''' <summary>
''' 工事項目（内訳）の選択: opened by MDIMain before estimate entry. It lists the work items of the
''' working project (the KK rows of MITU_&lt;ID&gt;-&lt;EDA&gt;, as BindKK gives them), lets the user add
''' one (a main item with a two-digit ID, or a sub-item with the parent's ID plus two digits), and
''' closes with OK and dtKK holding the project's work items in their order, which frmMITUMORI2
''' takes as dtKOUJIKOUMOKU. Cancel stops estimate entry.
''' </summary>
Public Class frmKoujiKoumoku

    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    Private _dtKK As New DataTable

    Public ReadOnly Property dtKK() As DataTable
        Get
            Return _dtKK
        End Get
    End Property

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim _wd As New Waitdialog
        _wd.Show()
        _wd.Refresh()
        pubNew(Me, Nothing)
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        Text = "工事項目（内訳）選択フォーム"
        lblKENMEI.Text = "(" & _KENMEIID & "-" & _KENMEIEDA & ")" & _SagyoKenmei

        ' The codes are the MODE values frmMITUMORI2 knows: A composite, B labour added, BETU
        ' listed on a separate sheet, anything else plain.
        cmbMODE.Items.Clear()
        cmbMODE.Items.Add("-:通常")
        cmbMODE.Items.Add("A:複合単価")
        cmbMODE.Items.Add("B:労務費追加")
        cmbMODE.Items.Add("BETU:別紙扱い")
        cmbMODE.SelectedIndex = 0

        BindKoumoku()
        _wd.Close()
    End Sub

    ''' <summary>Reads the project's work items and shows them.</summary>
    Private Sub BindKoumoku()
        Dim C As Integer = 0
        Dim HTB(99) As ColData
        HTB(C).setProperty("IID", "項目ID", 60, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("NAMAE", "工事項目名称", 220, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("OYAID", "親項目ID", 70, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("MODE", "計算区分", 70, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("KINGAKU", "金額", 100, ColData.TYPES.strRight, True, True, False)
        C += 1
        HTB(C).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        C += 1
        ReDim Preserve HTB(C - 1)

        Try
            ' BindMitumori creates the project's estimate table when it is missing.
            Dim dtMain As DataTable = BindMitumori(_KENMEIID, _KENMEIEDA)
            _dtKK = BindKK(dtMain, _KENMEIID, _KENMEIEDA)

            Dim DTT As New DataTable
            Dim T(HTB.Length - 1) As String
            Dim N(HTB.Length - 1) As String
            For C = 0 To HTB.Length - 1
                DTT.Columns.Add(HTB(C).COLNAME)
                T(C) = HTB(C).GetColText
                N(C) = HTB(C).COLNAME
            Next
            cmbOYA.Items.Clear()
            cmbOYA.Items.Add("-:なし（大項目）")
            For C = 0 To _dtKK.Rows.Count - 1
                Dim DTR As DataRow = DTT.NewRow
                DTR("IID") = _dtKK.Rows(C)("IID").ToString
                DTR("NAMAE") = _dtKK.Rows(C)("NAMAE").ToString
                DTR("OYAID") = _dtKK.Rows(C)("OYAID").ToString
                DTR("MODE") = _dtKK.Rows(C)("MODE").ToString
                DTR("KINGAKU") = PTS.CKanmaI(_dtKK.Rows(C)("KINGAKU").ToString)
                DTR("AUTONO") = _dtKK.Rows(C)("AUTONO").ToString
                DTT.Rows.Add(DTR)
                ' Only main items (two-digit IDs) can hold sub-items.
                If _dtKK.Rows(C)("IID").ToString.Length = 2 Then
                    cmbOYA.Items.Add(_dtKK.Rows(C)("IID").ToString & ":" & _dtKK.Rows(C)("NAMAE").ToString)
                End If
            Next
            cmbOYA.SelectedIndex = 0
            PTS.GridBind(DTT, DataGridView1, T, True, True, N, False, False, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "工事項目データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        If txtNAMAE.Text.Trim = "" Then
            PTS.ShowMsg(PTSClass.MsgType.Err, "工事項目名称を入力してください。", "登録処理エラー", "", "")
            txtNAMAE.Focus()
            Exit Sub
        End If

        Dim OYAID As String = cmbOYA.SelectedItem.ToString.Split(CChar(":")).GetValue(0).ToString
        If OYAID = "-" Then OYAID = ""
        Dim MODE As String = cmbMODE.SelectedItem.ToString.Split(CChar(":")).GetValue(0).ToString
        If MODE = "-" Then MODE = ""

        Try
            Dim dtRaw As DataTable = GetMainData(AddMode.KOUJI, _KENMEIID, _KENMEIEDA, Nothing)
            Dim NEWID As String = NextIID(dtRaw, OYAID)
            If NEWID = "" Then
                PTS.ShowMsg(PTSClass.MsgType.Err, "これ以上工事項目を追加できません。", "登録処理エラー", "", "")
                Exit Sub
            End If

            Dim MD As New MainData(AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
            MD.ZID = NEWID
            MD.NAMAE = QuoteText(txtNAMAE.Text.Trim)
            MD.ROOTNO = OYAID
            MD.TMPNO = MODE
            MD.SHAIN = _TANTOCD
            MD.KINGAKU = "0"
            MD.TANKA = "0"
            MD.INDATE = Now.ToString
            Dim RES As String = SetMainData(MD, "")
            If RES <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.Err, RES, Me.Text, "", "")
                Exit Sub
            End If
            AddToJunjo(dtRaw, NEWID)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
            Exit Sub
        End Try

        txtNAMAE.Text = ""
        BindKoumoku()
        PTS.ShowMsg(PTSClass.MsgType.Msg, "データ登録完了です。", "工事項目登録", "", "")
    End Sub

    ''' <summary>
    ''' The next free ID: two digits for a main item (01 to 89; 90 and up belong to the overheads),
    ''' or the parent's ID plus two digits for a sub-item. "" when none is left.
    ''' </summary>
    Private Shared Function NextIID(ByVal dtRaw As DataTable, ByVal OYAID As String) As String
        Dim MAXNO As Integer = 0
        Dim LIMIT As Integer = If(OYAID = "", 89, 99)
        For Each DR As DataRow In dtRaw.Rows
            Dim IID As String = DR("IID").ToString
            Dim NO As String = ""
            If OYAID = "" Then
                If IID.Length = 2 Then NO = IID
            ElseIf IID.Length = 4 AndAlso IID.StartsWith(OYAID) Then
                NO = IID.Substring(2)
            End If
            If IsNumeric(NO) AndAlso CInt(NO) <= LIMIT AndAlso CInt(NO) > MAXNO Then MAXNO = CInt(NO)
        Next
        If MAXNO >= LIMIT Then Return ""
        Return OYAID & (MAXNO + 1).ToString("00")
    End Function

    ''' <summary>
    ''' Where the project keeps its work-item order (the KK row with ZID 999, a comma list that
    ''' BindKK follows), the new ID joins it: a main item before the overheads (99..), a sub-item
    ''' at the end. Without that row every item is shown anyway.
    ''' </summary>
    Private Sub AddToJunjo(ByVal dtRaw As DataTable, ByVal NEWID As String)
        Dim DR() As DataRow = dtRaw.Select("IID='999'")
        If DR.Length = 0 Then Exit Sub

        Dim LIST As New List(Of String)
        For Each S As String In DR(0)("NAMAE").ToString.Split(CChar(","))
            If S <> "" Then LIST.Add(S)
        Next
        Dim POS As Integer = LIST.Count
        If NEWID.Length = 2 Then
            For I As Integer = 0 To LIST.Count - 1
                If LIST(I).StartsWith("99") Then
                    POS = I
                    Exit For
                End If
            Next
        End If
        LIST.Insert(POS, NEWID)

        Dim MD As New MainData(AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
        MD.NAMAE = String.Join(",", LIST.ToArray)
        MD.ZID = "999"
        Dim RES As String = SetMainData(MD, DR(0)("AUTONO").ToString)
        If RES <> "OK" Then
            PTS.ShowMsg(PTSClass.MsgType.Err, RES, Me.Text, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted literal of a server command.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>Choosing a row goes on to estimate entry, as 決定 does.</summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex < 0 OrElse Not TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            Exit Sub
        End If
        If DataGridView1.Columns(e.ColumnIndex).Name = "SEL" Then
            btnNext.PerformClick()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If _dtKK.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.Err, "工事項目がありません。工事項目を追加してください。", "工事項目選択エラー", "", "")
            txtNAMAE.Focus()
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtNAMAE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMAE.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub
End Class
