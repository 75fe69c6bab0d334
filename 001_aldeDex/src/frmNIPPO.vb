Imports PTSClass2005

''' <summary>
''' 日報登録: the daily work report of the working project. Each report row goes to the monthly
''' table NIPPO_yyMM of its work date (created on first use), with the columns that 集計確認
''' (frmSHUKIN) and 工事原価確認 (frmGENKA_JIKKO) read: YMD as yyyyMMdd, TANTO and SHIIRE as
''' "IID:NAMAE", SAGYOS/SAGYOE as "H:mm", SAGYOT in hours, and SURYO times TANKA as the cost.
''' A 作業時間 row is the employee's work time: NAMAE 作業時間, SURYO the hours, TANKA the hourly
''' labour rate. A 材料・作業 row is a material or item, usually picked from the master.
''' </summary>
Public Class frmNIPPO

    ''' <summary>
    ''' The first letter of each MODE value matters: the SEL branch of the grid handler switches the
    ''' form to work-time mode when the stored MODE starts with "T".
    ''' </summary>
    Private Const MODE_SAGYO As String = "T:作業時間"
    Private Const MODE_ZAIRYO As String = "Z:材料・作業"
    ''' <summary>
    ''' Stored as NAMAE on work-time rows; ChgMode clears txtNAMAE on a switch to material mode only
    ''' while it still holds this exact text, so a name the user typed survives.
    ''' </summary>
    Private Const SAGYO_NAME As String = "作業時間"

    ''' <summary>
    ''' The project key that filters the list and loads the work items; Init copies it from the
    ''' shared current project, and btnKenmei_Click replaces it.
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    Private _dtNIPPO As New DataTable
    ''' <summary>
    ''' True only while frm_Load runs, so dtimeSAGYO_ValueChanged does not query during setup;
    ''' InitOriginal loads the list itself at the end.
    ''' </summary>
    Private _IsOpen As Boolean
    ' The month (yyMM) whose table the list shows, and the month of the row loaded for overwriting.
    Private _shownYM As String = ""
    ''' <summary>
    ''' Set from the YMD of the row picked with SEL and cleared by clearCtrl; CallExec compares it
    ''' with the month of the work date to decide whether an update must move the row to another
    ''' table.
    ''' </summary>
    Private _selYM As String = ""

    ''' <summary>
    ''' Must run before InitOriginal, because getKENMEI and GetNIPPODATA read _KENMEIID and
    ''' _KENMEIEDA, which are set here.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)

        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        txtKenmeiID.Text = _KENMEIID
        txtKENMEIEDA.Text = _KENMEIEDA
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _IsOpen = True
        ' The wait dialog stays up and the form stays disabled while the combos and the month list
        ' load.
        Dim f As New Waitdialog
        f.Show()
        f.Refresh()
        Me.Enabled = False
        Call Init()
        Call InitOriginal()
        Me.Enabled = True
        f.Close()
        _IsOpen = False
    End Sub

    Private Sub InitOriginal()
        Me.Text = "～日報データ登録フォーム～"
        Dim I As Integer

        ' Items use the same "IID:NAMAE" text that CallExec stores as TANTO, so the SEL branch can
        ' find a stored value again by its text.
        cmbShain.Items.Clear()
        For I = 0 To _dtSHAIN.Rows.Count - 1
            cmbShain.Items.Add(_dtSHAIN.Rows(I).Item("IID").ToString & ":" & _dtSHAIN.Rows(I).Item("NAMAE").ToString)
        Next
        cmbSHIIRE.Items.Clear()
        cmbSHIIRE.Items.Add("-:指定無し")
        ' Only master rows flagged SHIIRE='1' are offered, in IID order; index 0, "-:指定無し", means
        ' no supplier, and CallExec stores an empty SHIIRE for it.
        If _dtTSAKIM.Columns.Contains("SHIIRE") Then
            Dim dtRow() As DataRow = _dtTSAKIM.Select("SHIIRE='1'", "IID")
            For I = 0 To dtRow.Length - 1
                cmbSHIIRE.Items.Add(dtRow(I).Item("IID").ToString & ":" & dtRow(I).Item("NAMAE").ToString)
            Next
        End If
        ' Quarter hours, the steps that the attendance print of 集計確認 converts.
        cmbSAGYOS.Items.Clear()
        cmbSAGYOE.Items.Clear()
        cmbSAGYOS.Items.Add("")
        cmbSAGYOE.Items.Add("")
        ' The loop builds 96 entries after the empty one: I\4 is the hour and (I Mod 4)*15 the
        ' minute, so I=37 gives "9:15" and I=95 gives "23:45"; ToMinutes returns -1 for the empty
        ' entry at index 0.
        For I = 0 To 24 * 4 - 1
            Dim T As String = (I \ 4).ToString & ":" & ((I Mod 4) * 15).ToString("00")
            cmbSAGYOS.Items.Add(T)
            cmbSAGYOE.Items.Add(T)
        Next
        Tanni_Bind(cmbTANI, False)

        ' The order matters: cmbKOUJI must be filled before clearCtrl selects its first item, and
        ' clearCtrl sets the employee and mode before the list loads.
        getKENMEI()
        clearCtrl()
        GetNIPPODATA()
    End Sub

    ''' <summary>The work items of the project, for the 工事項目 choice.</summary>
    Private Sub getKENMEI()
        cmbKOUJI.Items.Clear()
        cmbKOUJI.Items.Add("-:指定無し")
        ' If loading fails, the combo still holds "-:指定無し", and index 0 is selected after the Try
        ' either way.
        Try
            Dim DTMitumori As DataTable = BindMitumori(_KENMEIID, _KENMEIEDA)
            Dim DTKK As DataTable = BindKK(DTMitumori, _KENMEIID, _KENMEIEDA)
            For I As Integer = 0 To DTKK.Rows.Count - 1
                cmbKOUJI.Items.Add(DTKK.Rows(I).Item("IID").ToString & ":" & DTKK.Rows(I).Item("NAMAE").ToString)
            Next
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.強調, ex.ToString, "件名データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
        cmbKOUJI.SelectedIndex = 0
    End Sub

    ''' <summary>Lists this project's rows of the month shown in 作業日.</summary>
    Private Sub GetNIPPODATA()
        Dim msg As String = ""
        Dim sql As String = ""
        ' The month is recorded so that the date handler reloads only on a month change and the
        ' DEL branch deletes from the table that is actually shown.
        _shownYM = dtimeSAGYO.Value.ToString("yyMM")
        sql = "SELECT NIPPO_" & _shownYM
        sql &= " WHERE KENMEIID='" & QuoteText(_KENMEIID) & "' AND KENMEIEDA='" & QuoteText(_KENMEIEDA) & "'"
        sql &= " ORDER BY YMD"
        _dtNIPPO = QueryDTData(sql, msg)

        Dim dtRow() As DataRow
        ' Rows are sorted by YMD and AUTONO only when the result has a YMD column; otherwise they
        ' go to the grid unsorted.
        If _dtNIPPO.Columns.Contains("YMD") Then
            dtRow = _dtNIPPO.Select("", "YMD,AUTONO")
        Else
            dtRow = _dtNIPPO.Select("")
        End If
        SetDG_NIPPO(dtRow, DataGridView1, True, True)
    End Sub

    Private Sub dtimeSAGYO_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtimeSAGYO.ValueChanged
        If _IsOpen Then Exit Sub
        ' A date change within the same yyMM keeps the current list; only a change of month
        ' queries another table.
        If dtimeSAGYO.Value.ToString("yyMM") <> _shownYM Then
            GetNIPPODATA()
        End If
    End Sub

    Private Sub rbSAGYO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSAGYO.CheckedChanged
        ChgMode()
    End Sub

    ''' <summary>A work-time row takes start, end and hours; a material row takes the item fields.</summary>
    Private Sub ChgMode()
        Dim isSAGYO As Boolean = rbSAGYO.Checked
        cmbSAGYOS.Enabled = isSAGYO
        cmbSAGYOE.Enabled = isSAGYO
        numSAGYOT.Enabled = isSAGYO
        btnZAIRYO.Enabled = Not isSAGYO
        txtNAMAE.Enabled = Not isSAGYO
        txtKIKAKU.Enabled = Not isSAGYO
        txtSURYO.Enabled = Not isSAGYO
        cmbTANI.Enabled = Not isSAGYO
        cmbSHIIRE.Enabled = Not isSAGYO
        ' Work-time mode fills the fixed values CallExec writes for such rows and takes the unit
        ' price from the employee's labour rate.
        If isSAGYO Then
            lblZID.Text = ""
            lblROOTNO.Text = ""
            lblBUNRUICD.Text = ""
            txtNAMAE.Text = SAGYO_NAME
            txtKIKAKU.Text = ""
            cmbTANI.Text = "時間"
            txtSURYO.Text = numSAGYOT.Value.ToString("0.##")
            If cmbSHIIRE.Items.Count > 0 Then cmbSHIIRE.SelectedIndex = 0
            SetRoumuTanka()
        Else
            ' Only values left over from work-time mode are cleared, so the user's own name and
            ' unit stay; the times and hours are zeroed so that a later switch back starts empty.
            If txtNAMAE.Text = SAGYO_NAME Then txtNAMAE.Text = ""
            If cmbTANI.Text = "時間" Then cmbTANI.Text = ""
            txtSURYO.Text = ""
            txtTANKA.Text = ""
            cmbSAGYOS.SelectedIndex = 0
            cmbSAGYOE.SelectedIndex = 0
            numSAGYOT.Value = 0
        End If
    End Sub

    ''' <summary>For a work-time row the unit price is the employee's labour rate (SHAIN.ROUMU).</summary>
    Private Sub SetRoumuTanka()
        ' The IID part of the selected "IID:NAMAE" item finds the employee, whose ROUMU value is
        ' the IID of a _dtRoumu row giving TANKA. If a column or row is missing, txtTANKA keeps
        ' its previous value.
        If Not rbSAGYO.Checked OrElse cmbShain.SelectedIndex < 0 Then Exit Sub
        Dim IID As String = cmbShain.SelectedItem.ToString.Split(CChar(":")).GetValue(0).ToString
        If Not _dtSHAIN.Columns.Contains("ROUMU") OrElse Not _dtRoumu.Columns.Contains("TANKA") Then Exit Sub
        Dim DR() As DataRow = _dtSHAIN.Select("IID='" & QuoteText(IID) & "'")
        If DR.Length = 0 Then Exit Sub
        Dim DRR() As DataRow = _dtRoumu.Select("IID='" & QuoteText(DR(0)("ROUMU").ToString) & "'")
        If DRR.Length > 0 Then
            txtTANKA.Text = DRR(0)("TANKA").ToString
        End If
    End Sub

    Private Sub cmbShain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbShain.SelectedIndexChanged
        SetRoumuTanka()
    End Sub

    Private Sub cmbSAGYO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSAGYOS.SelectedIndexChanged, cmbSAGYOE.SelectedIndexChanged
        ' Hours come from the two times: for 8:00 and 17:30 the values are 480 and 1050 minutes,
        ' and 570/60 = 9.5. When either time is empty, or the end is not after the start, the
        ' hours are left as they are, so a value typed by hand stays.
        Dim S As Integer = ToMinutes(cmbSAGYOS.Text)
        Dim E2 As Integer = ToMinutes(cmbSAGYOE.Text)
        If S >= 0 AndAlso E2 > S Then
            numSAGYOT.Value = CDec(E2 - S) / 60
        End If
    End Sub

    Private Sub numSAGYOT_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSAGYOT.ValueChanged
        ' Keeps the quantity equal to the hours in work-time mode; "0.##" writes 9.5 as "9.5" and
        ' 9.25 as "9.25".
        If rbSAGYO.Checked Then txtSURYO.Text = numSAGYOT.Value.ToString("0.##")
    End Sub

    ''' <summary>"H:mm" as minutes, -1 when empty.</summary>
    Private Shared Function ToMinutes(ByVal HM As String) As Integer
        ' "9:15" gives 9*60+15 = 555; an empty string splits into one part, so it returns -1.
        Dim P() As String = HM.Split(CChar(":"))
        If P.Length <> 2 OrElse Not IsNumeric(P(0)) OrElse Not IsNumeric(P(1)) Then Return -1
        Return CInt(P(0)) * 60 + CInt(P(1))
    End Function

    ''' <summary>
    ''' The picker gets the selected work item's ID, which is empty when none is selected. Only the
    ''' first returned row is used, and its SURYO replaces the quantity only when it is numeric and
    ''' not zero, so a quantity already typed is kept.
    ''' </summary>
    Private Sub btnZAIRYO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZAIRYO.Click
        Dim frm As New frmZairyoSelect
        frm.KoujiKoumokuID = KoujiID()
        frm.isNIPPO = True
        frm.ShowDialog()
        Dim dt As DataTable = frm.dtRET
        frm.Dispose()
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        lblZID.Text = dt.Rows(0)("IID").ToString
        txtNAMAE.Text = dt.Rows(0)("NAMAE").ToString
        txtKIKAKU.Text = dt.Rows(0)("KIKAKU").ToString
        cmbTANI.Text = dt.Rows(0)("TANI").ToString
        If IsNumeric(dt.Rows(0)("SURYO").ToString) AndAlso CDec(dt.Rows(0)("SURYO").ToString) <> 0 Then
            txtSURYO.Text = dt.Rows(0)("SURYO").ToString
        End If
        txtTANKA.Text = dt.Rows(0)("TANKA").ToString
        lblROOTNO.Text = dt.Rows(0)("ROOTNO").ToString
        lblBUNRUICD.Text = dt.Rows(0)("BUNRUICD").ToString
    End Sub

    Private Function KoujiID() As String
        ' Index 0 is "-:指定無し" and gives an empty KID; otherwise the IID before the colon is stored
        ' as KID.
        If cmbKOUJI.SelectedIndex <= 0 Then Return ""
        Return cmbKOUJI.SelectedItem.ToString.Split(CChar(":")).GetValue(0).ToString
    End Function

    Private Sub btnADD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnADD.Click
        If cmbShain.SelectedIndex < 0 Then
            PTS.ShowMsg(PTSClass.MsgType.強調, "作業担当者を選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        ' Work-time rows need hours greater than zero; material rows need a name and a numeric
        ' quantity. Either kind may leave the unit price empty, and it is then stored as 0.
        If rbSAGYO.Checked Then
            If numSAGYOT.Value <= 0 Then
                PTS.ShowMsg(PTSClass.MsgType.強調, "作業時間を入力してください。", "登録処理エラー", "", "")
                Exit Sub
            End If
        Else
            If txtNAMAE.Text.Trim = "" Then
                PTS.ShowMsg(PTSClass.MsgType.強調, "登録する作業内容を入力してください。", "登録処理エラー", "", "")
                Exit Sub
            End If
            If Not IsNumeric(txtSURYO.Text) Then
                PTS.ShowMsg(PTSClass.MsgType.強調, "数量を入力してください。", "登録処理エラー", "", "")
                Exit Sub
            End If
        End If
        If txtTANKA.Text <> "" AndAlso Not IsNumeric(txtTANKA.Text) Then
            PTS.ShowMsg(PTSClass.MsgType.強調, "単価は数値で入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If CallExec() Then
            PTS.ShowMsg(PTSClass.MsgType.標準, "データ登録完了です。", "日報登録", "", "")
        End If
    End Sub

    Private Function CallExec() As Boolean
        Dim msg As String = ""
        Dim sql As String = ""
        Dim dt As DataTable
        ' The table comes from the work date, not from _shownYM, so a row dated in another month
        ' goes to that month's table; the list then reloads for that month as well.
        Dim YM As String = dtimeSAGYO.Value.ToString("yyMM")
        Dim TBL As String = "NIPPO_" & YM
        Dim updID As String = lblAUTONO.Text
        ' An update needs a loaded row in lblAUTONO and chkUPDATE still ticked; unticking it turns
        ' the save into an insert of a new row with the same values.
        Dim updateFlg As Boolean = (updID <> "" And chkUPDATE.Checked)
        Dim isSAGYO As Boolean = rbSAGYO.Checked

        Dim SHIIRE As String = ""
        If Not isSAGYO AndAlso cmbSHIIRE.SelectedIndex > 0 Then SHIIRE = cmbSHIIRE.SelectedItem.ToString
        Dim TANKA As String = txtTANKA.Text.Replace(",", "")
        If TANKA = "" Then TANKA = "0"

        Try
            '月別テーブルがなければ作成
            sql = "SELECT " & TBL & " WHERE AUTONO=0"
            dt = QueryDTData(sql, msg)
            If msg.IndexOf("ERR051") > -1 Then
                sql = "CREATE " & TBL
                sql &= " YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA"
                sql &= ",SAGYOS,SAGYOE,SAGYOT,SHIIRE,ROOTNO,BUNRUICD,KID,INDATE,UDATE"
                dt = QueryDTData(sql, msg)
                If msg <> "OK" Then
                    PTS.ShowMsg(PTSClass.MsgType.強調, msg, Me.Text, "", "")
                    Return False
                End If
            End If

            If updateFlg Then
                If PTS.ShowMsg(PTSClass.MsgType.確認, "", "", "システムID:" & updID, txtNAMAE.Text) <> Windows.Forms.DialogResult.Yes Then
                    Return False
                End If
                ' When the date of a loaded row has moved to another month, the row is deleted
                ' from its old table, and the write below becomes an insert into the new month's
                ' table.
                If _selYM <> YM Then
                    ' The date moved to another month: the row moves to that month's table.
                    dt = QueryDTData("DELETE NIPPO_" & _selYM & " WHERE AUTONO=" & updID, msg)
                    If msg <> "OK" Then
                        PTS.ShowMsg(PTSClass.MsgType.強調, msg, Me.Text, "", "")
                        Return False
                    End If
                    updateFlg = False
                End If
            End If

            ' The values must follow the column list. A work-time row stores empty ZID and KIKAKU,
            ' the fixed name, the hours as both SURYO and SAGYOT, and 時間 as the unit, with empty
            ' supplier fields. A material row leaves SAGYOS, SAGYOE and SAGYOT empty.
            sql = If(updateFlg, "UPDATE", "INSERT")
            sql &= " " & TBL
            sql &= " (YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,SAGYOS,SAGYOE,SAGYOT,SHIIRE,ROOTNO,BUNRUICD,KID) VALUES ("
            sql &= "'" & dtimeSAGYO.Value.ToString("yyyyMMdd") & "',"
            sql &= "'" & If(isSAGYO, MODE_SAGYO, MODE_ZAIRYO) & "',"
            sql &= "'" & QuoteText(txtKenmeiID.Text) & "',"
            sql &= "'" & QuoteText(txtKENMEIEDA.Text) & "',"
            sql &= "'" & QuoteText(txtKENMEI.Text) & "',"
            sql &= "'" & QuoteText(cmbShain.SelectedItem.ToString) & "',"    '担当者 IID:NAMAE
            If isSAGYO Then
                sql &= "'',"
                sql &= "'" & SAGYO_NAME & "',"
                sql &= "'',"
                sql &= "'" & numSAGYOT.Value.ToString("0.##") & "',"
                sql &= "'時間',"
                sql &= "'" & QuoteText(TANKA) & "',"
                sql &= "'" & cmbSAGYOS.Text & "',"
                sql &= "'" & cmbSAGYOE.Text & "',"
                sql &= "'" & numSAGYOT.Value.ToString("0.##") & "',"
                sql &= "'','','',"
            Else
                sql &= "'" & QuoteText(lblZID.Text) & "',"
                sql &= "'" & QuoteText(txtNAMAE.Text.Trim) & "',"
                sql &= "'" & QuoteText(txtKIKAKU.Text) & "',"
                sql &= "'" & QuoteText(txtSURYO.Text.Replace(",", "")) & "',"
                sql &= "'" & QuoteText(cmbTANI.Text) & "',"
                sql &= "'" & QuoteText(TANKA) & "',"
                sql &= "'','','',"
                sql &= "'" & QuoteText(SHIIRE) & "',"                          '仕入先 IID:NAMAE
                sql &= "'" & QuoteText(lblROOTNO.Text) & "',"
                sql &= "'" & QuoteText(lblBUNRUICD.Text) & "',"
            End If
            sql &= "'" & QuoteText(KoujiID()) & "')"
            If updateFlg Then
                sql &= " WHERE AUTONO=" & updID
            End If

            dt = QueryDTData(sql, msg)
            If msg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.強調, msg, Me.Text, "", "")
                Return False
            End If
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.強調, ex.ToString, Me.Text, "", "")
            Return False
        End Try

        ' After a successful write the update state is cleared, so the next save inserts; the list
        ' is reloaded for the work date's month.
        lblAUTONO.Text = ""
        chkUPDATE.Checked = False
        GetNIPPODATA()
        Return True
    End Function

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only button cells of data rows act; header clicks and other columns are ignored.
        If e.RowIndex = -1 OrElse Not TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            Exit Sub
        End If

        Dim ROW As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        Dim id As String = ROW.Cells("AUTONO").Value.ToString
        Dim colN As String = DataGridView1.Columns(e.ColumnIndex).Name

        If colN = "SEL" Then
            Dim ymd As String = ROW.Cells("YMD").Value.ToString
            ' YMD is yyyyMMdd, so characters 2 to 5 give the yyMM suffix of the table the row came
            ' from.
            _selYM = ymd.Substring(2, 4)
            dtimeSAGYO.Value = New Date(CInt(ymd.Substring(0, 4)), CInt(ymd.Substring(4, 2)), CInt(ymd.Substring(6, 2)))
            ' Changing the radio runs ChgMode through rbSAGYO's CheckedChanged, which resets the
            ' input fields, so the row's values are loaded only after the mode is set.
            If ROW.Cells("MODE").Value.ToString.StartsWith("T") Then
                rbSAGYO.Checked = True
            Else
                rbZAIRYO.Checked = True
            End If
            cmbShain.SelectedIndex = GetComboINdex(cmbShain, ROW.Cells("TANTO").Value.ToString)
            Dim K As Integer = -1
            If ROW.Cells("KID").Value.ToString <> "" Then K = GetComboINdex(cmbKOUJI, ROW.Cells("KID").Value.ToString)
            ' A KID not found among the current work items falls back to index 0, "-:指定無し".
            cmbKOUJI.SelectedIndex = If(K < 0, 0, K)
            If rbSAGYO.Checked Then
                ' A stored time that is not in the list selects the empty entry; the stored SAGYOT
                ' is then applied over any hours computed from the two times.
                cmbSAGYOS.SelectedIndex = Math.Max(0, cmbSAGYOS.Items.IndexOf(ROW.Cells("SAGYOS").Value.ToString))
                cmbSAGYOE.SelectedIndex = Math.Max(0, cmbSAGYOE.Items.IndexOf(ROW.Cells("SAGYOE").Value.ToString))
                If IsNumeric(ROW.Cells("SAGYOT").Value.ToString) Then numSAGYOT.Value = CDec(ROW.Cells("SAGYOT").Value.ToString)
            Else
                lblZID.Text = ROW.Cells("ZID").Value.ToString
                txtNAMAE.Text = ROW.Cells("NAMAE").Value.ToString
                txtKIKAKU.Text = ROW.Cells("KIKAKU").Value.ToString
                txtSURYO.Text = ROW.Cells("SURYO").Value.ToString
                cmbTANI.Text = ROW.Cells("TANI").Value.ToString
                Dim S As Integer = -1
                If ROW.Cells("SHIIRE").Value.ToString <> "" Then S = GetComboINdex(cmbSHIIRE, ROW.Cells("SHIIRE").Value.ToString)
                cmbSHIIRE.SelectedIndex = If(S < 0, 0, S)
                lblROOTNO.Text = ROW.Cells("ROOTNO").Value.ToString
                lblBUNRUICD.Text = ROW.Cells("BUNRUICD").Value.ToString
            End If
            ' The stored unit price is set last, so it overrides the labour rate that
            ' SetRoumuTanka filled in when the employee and the mode changed.
            txtTANKA.Text = ROW.Cells("TANKA").Value.ToString
            lblAUTONO.Text = id
            chkUPDATE.Checked = True

        ElseIf colN = "DEL" Then
            Dim sagyoName As String = ROW.Cells("NAMAE").Value.ToString
            If PTS.ShowMsg(PTSClass.MsgType.削除, "", "", "システムID：" & id, sagyoName) = Windows.Forms.DialogResult.Yes Then
                Dim msg As String = ""
                ' Deletes from the table of the month on display, which is the table the grid row
                ' came from; if that row was loaded for overwriting, the inputs are cleared too.
                QueryDTData("DELETE NIPPO_" & _shownYM & " WHERE AUTONO=" & id, msg)
                If msg <> "OK" Then
                    PTS.ShowMsg(PTSClass.MsgType.強調, msg, Me.Text, "", "")
                End If
                If lblAUTONO.Text = id Then clearCtrl()
                GetNIPPODATA()
            End If
        End If
    End Sub

    Private Sub btnKenmei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKenmei.Click
        ' A different project needs its own work items and its own list, and any loaded row of the
        ' old project is dropped.
        Dim f As New frmSelectKenmei
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtKenmeiID.Text = f.KENMEIID
            txtKENMEIEDA.Text = f.KENMEIEDA
            txtKENMEI.Text = f.KENMEINAME
            _KENMEIID = f.KENMEIID
            _KENMEIEDA = f.KENMEIEDA
            getKENMEI()
            clearCtrl()
            GetNIPPODATA()
        End If
    End Sub

    ''' <summary>
    ''' Resets the update state. The employee is kept if one is already chosen, or else set to
    ''' _TANTOCD. The form always ends in work-time mode with ChgMode applied, either called
    ''' directly or run through the CheckedChanged handler.
    ''' </summary>
    Private Sub clearCtrl()
        lblAUTONO.Text = ""
        chkUPDATE.Checked = False
        _selYM = ""
        numSAGYOT.Value = 0
        cmbSAGYOS.SelectedIndex = 0
        cmbSAGYOE.SelectedIndex = 0
        If cmbKOUJI.Items.Count > 0 Then cmbKOUJI.SelectedIndex = 0
        If cmbSHIIRE.Items.Count > 0 Then cmbSHIIRE.SelectedIndex = 0
        If cmbShain.SelectedIndex < 0 Then
            cmbShain.SelectedIndex = GetComboINdex(cmbShain, _TANTOCD)
        End If
        If rbSAGYO.Checked Then
            ChgMode()
        Else
            rbSAGYO.Checked = True
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        clearCtrl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted literal of a server command.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        ' "a'b" becomes "a''b", so the quote stays inside the quoted literal of the command.
        Return value.Replace("'", "''")
    End Function
End Class
