Imports PTSClass2005.PTSClass
Imports PTSClass2005.pcfControl
Imports System.Runtime.InteropServices
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class frmMITUMORI2

    ''' <summary>
    ''' Copies a cell edited in dgMITU into the matching _dtMain row and flags the line as changed.
    ''' The row is found by the work-item code selected in ComboBox1 together with the grid row's
    ''' ROWNO.
    ''' </summary>
    Private Sub dgMITU_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgMITU.CellValueChanged
        If isValueChg = True Then
            Dim cellNAME As String = ""
            Dim ROWNO As String = ""
            Dim dr() As DataRow
            Dim KGID As String
            KGID = ""
            If ComboBox1.SelectedIndex >= 0 Then
                ' Items are "code:name" text, and only the part before the first colon is kept.
                ' For example "K01:Foundation" gives "K01".
                KGID = ComboBox1.SelectedItem.ToString.Split(":"c).GetValue(0)
            End If
            ' With no work item selected, the method exits before the CHG flag is set, so the grid
            ' keeps the edited value while _dtMain does not.
            If KGID = "" Then
                PTS.ShowMsg(5, "工事項目が選択されていません。", "登録エラーです", "", "")
                Exit Sub
            End If
            cellNAME = dgMITU.Columns(e.ColumnIndex).Name
            If cellNAME = "ROWNO" Then
                PTS.ShowMsg(5, "行番号は編集できません。", "編集エラー", "", "")
                Exit Sub
            End If
            ' ROWNO is quoted in the filter below, so it is compared as text against _dtMain's
            ' ROWNO column.
            ROWNO = dgMITU.Rows(e.RowIndex).Cells("ROWNO").Value

            ' The cell's column name is used as the _dtMain column name, so every editable grid
            ' column needs a column of the same name in _dtMain. If no row matches, nothing is
            ' copied, but the CHG cell is still set below.
            dr = _dtMain.Select("KID='" & KGID & "' AND ROWNO='" & ROWNO & "'")
            If dr.Length > 0 Then
                dr(0).BeginEdit()
                dr(0)(cellNAME) = dgMITU.Rows(e.RowIndex).Cells(e.ColumnIndex).Value


                dr(0)("CHG") = "1"
                dr(0).EndEdit()
            End If
        End If
        '内部変更した場合は内部に戻す
        isValueChg = False
        ' isValueChg is False while the CHG cell is written, so the CellValueChanged this raises
        ' skips the copy to _dtMain and only runs the flag lines again.
        dgMITU.Rows(e.RowIndex).Cells("CHG").Value = "1"
        isValueChg = True
    End Sub

    ''' <summary>
    ''' Marks one estimate line as deleted, both in the per-project table named
    ''' MITU_&lt;_KENMEIID&gt;-&lt;_KENMEIEDA&gt; and in _dtMain. Rows whose ZID equals the line's
    ''' TMPNO get the same mark. The grid and total are then rebuilt. The Select needs one live row,
    ''' and if there is none, dr(0) throws to the caller.
    ''' </summary>
    Private Sub CallDelete(ByVal KGID As String, ByVal rowIDX As Integer)
        Dim dr() As DataRow
        Dim idx As Integer
        Dim zmID As String = ""
        Dim kname As String = ""
        Dim kshiyo As String = ""
        Dim strTMPNO As String

        ' Only rows whose DELMARK is still empty are matched, so a line that is already deleted is
        ' not found a second time.
        dr = _dtMain.Select("KID='" & KGID & "' AND ROWNO='" & rowIDX & "' AND (DELMARK IS NULL OR DELMARK='')")
        zmID = dr(0)("AUTONO").ToString

        kname = dr(0)("NAMAE").ToString
        kshiyo = dr(0)("KIKAKU").ToString
        strTMPNO = dr(0)("TMPNO").ToString

        ' Answering No leaves both the database and _dtMain untouched.
        If MessageBox.Show("システムID：" & zmID & "／行番号：" & rowIDX & "「" & kname & kshiyo & "」を削除します。よろしいですか？" & vbNewLine, "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim strSQL As String = ""
            Dim strACT As String = ""
            Dim dtA As New DataTable
            strSQL = "UPDATE"
            strSQL = strSQL & " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
            strSQL = strSQL & "DELMARK,UDATE) VALUES ("
            strSQL = strSQL & "'1','" & Now.ToString & "'"
            strSQL = strSQL & ")"
            strSQL = strSQL & " WHERE AUTONO=" & zmID

            ' QueryDTData reports success by setting strACT to "OK". Any other text is shown, and
            ' the method stops before _dtMain is changed.
            dtA = QueryDTData(strSQL, strACT)
            If strACT <> "OK" Then
                PTS.ShowMsg(5, strACT, Me.Text, "", "")
                Exit Sub
            End If
            ' The DELMARK change on the main row is held open until EndEdit, after the linked rows
            ' have been handled.
            dr(0).BeginEdit()
            dr(0)("DELMARK") = "1"

            '削除フラグセット
            For idx = 0 To _dtMain.Rows.Count - 1
                ' Linked rows are those whose ZID equals this line's TMPNO. An empty TMPNO skips
                ' the loop, so rows with a blank ZID are never marked.
                If strTMPNO <> "" AndAlso strTMPNO = _dtMain.Rows(idx)("ZID").ToString Then
                    strSQL = "UPDATE"
                    strSQL = strSQL & " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
                    strSQL = strSQL & "DELMARK,UDATE) VALUES ("
                    strSQL = strSQL & "'1','" & Now.ToString & "'"
                    strSQL = strSQL & ")"
                    strSQL = strSQL & " WHERE ZID='" & strTMPNO & "'"

                    dtA = QueryDTData(strSQL, strACT)
                    If strACT <> "OK" Then
                        PTS.ShowMsg(5, strACT, Me.Text, "", "")
                        Exit Sub
                    End If
                    ' The in-memory mark matches the database, so the rebind below hides the
                    ' linked rows as well.
                    _dtMain.Rows(idx)("DELMARK") = "1"
                End If
            Next

            dr(0).EndEdit()

            ' The grid is rebuilt for the same work item, and calTotal then recomputes the label
            ' without the removed line.
            SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, KGID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)
            Call calTotal()

        End If


    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The labour rate is the second colon field of the chosen item. For example "Worker:15000"
    ''' gives 15000. The recalculation is skipped until _IsInit is set, so filling the combo during
    ''' load does not run it.
    ''' </summary>
    Private Sub cmbROUMU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbROUMU.SelectedIndexChanged
        If cmbROUMU.SelectedIndex >= 0 Then
            txtROUMU.Text = cmbROUMU.SelectedItem.ToString.Split(":"c).GetValue(1)
            If _IsInit = True Then CalRoumuShori(-1)
        End If
    End Sub

    ''' <summary>
    ''' Works out the labour unit price from the quantity in txtBUGAKARI, the rate in txtROUMU and
    ''' the surcharge factor chosen in cmbBugakeHosei. These default to 0, 0 and 1 when missing.
    ''' CALMODE.ALL adds a second term that applies the factor after quantity and rate have been
    ''' rounded. Any other mode returns the first term alone.
    ''' </summary>
    Private Function CAL_ROUMU_LOCAL(ByVal CALMODES As CALMODE) As Decimal
        Dim d1 As Decimal = 0
        Dim KANSAN_ARI As Boolean = False
        Dim SURYOVAL As Decimal = 0
        Dim TANKAVAL As Decimal = 0
        Dim WARIMASIVAL As Decimal = 1

        If IsNumeric(txtBUGAKARI.Text) Then SURYOVAL = PTS.CKanmaDEC(txtBUGAKARI.Text, "", _TANKAKETA, MARUME.IKKAFUPPUKU)

        If IsNumeric(txtROUMU.Text) Then TANKAVAL = PTS.CKanmaDEC(txtROUMU.Text, "", _TANKAKETA, MARUME.IKKAFUPPUKU)
        If cmbBugakeHosei.SelectedIndex >= 0 Then
            ' The factor is the first colon field of the item. For example "1.2:20% extra" gives
            ' 1.2.
            WARIMASIVAL = cmbBugakeHosei.SelectedItem.ToString.Split(":"c).GetValue(0)
        End If
        If CALMODES = CALMODE.ALL Then
            d1 += CDec(PTS.CKanmaDEC(SURYOVAL * WARIMASIVAL, TANKAVAL, _TANKAKETA, MARUME.IKKAFUPPUKU)) + CDec(PTS.CKanmaDEC(PTS.CKanmaDEC(SURYOVAL, TANKAVAL, _TANKAKETA, MARUME.IKKAFUPPUKU), WARIMASIVAL, _TANKAKETA, MARUME.IKKAFUPPUKU))
        Else
            d1 += CDec(PTS.CKanmaDEC(SURYOVAL * WARIMASIVAL, TANKAVAL, _TANKAKETA, MARUME.IKKAFUPPUKU))
        End If
        Return d1
    End Function

    ''' <summary>
    ''' Reacts only to check-box or button cells in dgFUKUGO, and ignores the header row.
    ''' </summary>
    Private Sub dgFUKUGO_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFUKUGO.CellContentClick
        If TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Or TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
        Else
            Exit Sub
        End If
        If e.RowIndex = -1 Then Exit Sub
        Dim rCount As String = ""
        rCount = dgFUKUGO.Rows(e.RowIndex).Cells("ROWNO").Value
        Dim V4 As String = ""
        ' EditedFormattedValue gives the pending check state before it is committed, as "True" or
        ' "False". It is turned into the "1" or "0" that _dtFUKUGO stores.
        V4 = dgFUKUGO.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue

        Dim cellNAME As String
        Dim AllOFF As Boolean
        Dim idx As Integer
        Dim dr() As DataRow
        cellNAME = dgFUKUGO.Columns(e.ColumnIndex).Name
        If cellNAME = "CHK" Then
            '全ての行のチェックを外す
            If V4 = "True" Then
                V4 = "1"
            Else
                V4 = "0"
            End If
            Call DT_CHK_Check(_dtFUKUGO, CInt(rCount), True, V4) '----複合

            ' The grid is rebound from _dtFUKUGO, so it shows the CHK values as DT_CHK_Check left
            ' them.
            SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, False, True)

            ' AllOFF ends up True as soon as any row still has CHK "1". The clear prompt therefore
            ' appears only once no row is checked.
            AllOFF = False
            For idx = 0 To _dtFUKUGO.Rows.Count - 1
                If _dtFUKUGO.Rows(idx)("CHK").ToString = "1" Then
                    AllOFF = True
                    Exit For
                End If
            Next
            If AllOFF = False Then

                If MessageBox.Show("複合単価用の計算データをクリアしますか？", "クリア確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    txtH1.Text = "" : txtH2.Text = "" : txtH3.Text = ""
                End If

            End If
        ElseIf cellNAME = "SEL" Then
            ' This filter is numeric and unquoted, unlike the quoted ROWNO filters on _dtMain. It
            ' fills the same three factor boxes that CalFukugoShori prefills from.
            dr = _dtFUKUGO.Select("ROWNO=" & rCount)
            txtH1.Text = dr(0)("SURYO").ToString
            txtH2.Text = dr(0)("TANKA").ToString
            txtH3.Text = dr(0)("WARIMASI").ToString
            CalFukugoShori()
        End If
    End Sub

    ''' <summary>
    ''' Handles the labour grid. CHK flips the stored flag in _dtROUMUHI, and SEL loads a row's
    ''' quantity and rate into the labour inputs.
    ''' </summary>
    Private Sub dgROUMU_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgROUMU.CellContentClick
        If TypeOf Me.dgROUMU.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Or TypeOf Me.dgROUMU.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
        Else
            Exit Sub
        End If
        If e.RowIndex = -1 Then Exit Sub
        Dim rCount As String = ""
        rCount = dgROUMU.Rows(e.RowIndex).Cells("ROWNO").Value

        Dim idx As Integer
        Dim dr(), dr2() As DataRow
        Dim cellNAME As String
        Dim AllOFF As Boolean
        cellNAME = dgROUMU.Columns(e.ColumnIndex).Name

        If cellNAME = "CHK" Then
            ' The toggle reads the stored CHK value rather than the cell, and this grid is not
            ' rebound here.
            dr = _dtROUMUHI.Select("ROWNO=" & rCount)
            If dr.Length > 0 Then
                If dr(0)("CHK").ToString = "1" Then
                    dr(0)("CHK") = "0"
                    AllOFF = False
                    For idx = 0 To _dtROUMUHI.Rows.Count - 1
                        If _dtROUMUHI.Rows(idx)("CHK").ToString = "1" Then
                            AllOFF = True
                            Exit For
                        End If
                    Next
                    If AllOFF = False Then
                        If MessageBox.Show("労務歩掛り用の計算データをクリアしますか？", "クリア確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            txtROUMU.Text = "" : txtBUGAKARI.Text = ""
                        End If
                    End If
                Else
                    dr(0)("CHK") = "1"
                End If

            End If

        ElseIf cellNAME = "SEL" Then
            ' Same default rule as CalRoumuShori. The row's TANKA is used only if it is numeric,
            ' and otherwise the rate comes from the second field of the first cmbROUMU item.
            ' Without a matching row the quantity becomes "0".
            Dim dVal As String = "0"
            If _dtROUMUHI.Rows.Count > 0 Then
                dr2 = _dtROUMUHI.Select("ROWNO=" & rCount)
                If dr2.Length > 0 Then

                    If IsNumeric(dr2(0)("TANKA").ToString) Then dVal = dr2(0)("TANKA").ToString
                    txtBUGAKARI.Text = dr2(0)("SURYO").ToString
                Else
                    txtBUGAKARI.Text = "0"
                End If
            Else
                txtBUGAKARI.Text = "0"
            End If
            If dVal = "0" And cmbROUMU.Items(0).ToString.Split(":"c).Length > 1 Then
                dVal = cmbROUMU.Items(0).ToString.Split(":"c).GetValue(1)
            End If
            txtROUMU.Text = dVal
            ' Resetting the surcharge raises cmbBugakeHosei's handler, which recalculates, but
            ' only if the index actually changes from its previous value.
            cmbBugakeHosei.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Enter recalculates labour from the typed quantity. Because the box is not empty,
    ''' CalRoumuShori keeps the typed value instead of filling defaults.
    ''' </summary>
    Private Sub txtBUGAKARI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBUGAKARI.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If _IsInit = True Then CalRoumuShori(-1)
        End If
    End Sub

    Private Sub txtROUMU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROUMU.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If _IsInit = True Then CalRoumuShori(-1)
        End If
    End Sub

    ''' <summary>
    ''' Any edit to a price, quantity, factor or labour input clears _isCalOK. The next Leave from
    ''' txtSURYO or txtKINGAKU then runs CalAll again, and CalAll sets the flag back to True.
    ''' </summary>
    Private Sub ctrl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKINGAKU.TextChanged, txtSURYO.TextChanged, txtH3.TextChanged, txtH2.TextChanged, txtH1.TextChanged, txtROUMU.TextChanged, txtBUGAKARI.TextChanged
        _isCalOK = False
    End Sub

    ''' <summary>
    ''' With all three boxes empty, the next CalFukugoShori refills them from the first checked
    ''' composite row.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtH1.Text = ""
        txtH2.Text = ""
        txtH3.Text = ""
    End Sub

    ''' <summary>
    ''' Clearing both labour boxes lets the next CalRoumuShori refill them from the checked labour
    ''' row or from the defaults.
    ''' </summary>
    Private Sub btnCLS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLS2.Click
        txtBUGAKARI.Text = ""
        cmbBugakeHosei.SelectedIndex = 0
        txtROUMU.Text = ""
    End Sub

    Private Sub chkKKChg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKKChg.CheckedChanged
        If _IsInit = True Then SetKK(False)

    End Sub

    ''' <summary>
    ''' Handles the extra-cost grid. The CHK change is stored in _dtTUIKA, the grid is rebound, and
    ''' the extra-cost total is recalculated.
    ''' </summary>
    Private Sub dgTUIKA_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTUIKA.CellContentClick
        If TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Or TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
        Else
            Exit Sub
        End If
        If e.RowIndex = -1 Then Exit Sub
        Dim rCount As String = ""
        rCount = dgTUIKA.Rows(e.RowIndex).Cells("ROWNO").Value

        Dim dr() As DataRow
        Dim cellNAME As String

        cellNAME = dgTUIKA.Columns(e.ColumnIndex).Name

        If cellNAME = "CHK" Then

            dr = _dtTUIKA.Select("ROWNO=" & rCount)

            If dr.Length > 0 Then
                ' EditedFormattedValue is the uncommitted check state, so the table gets the value
                ' the user just clicked to.
                If dgTUIKA.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue = False Then
                    dr(0)("CHK") = "0"
                Else
                    dr(0)("CHK") = "1"
                End If
                SetDG_TUIKA(dgTUIKA, _dtTUIKA, False, False, True)

                CalTuikaShori()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens frmDG without blocking, handing it _dtMain, the selected work-item code ("-" when none
    ''' is selected) and the display settings. frmDG keeps a reference to this form in frmMAIN.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        frmD = New frmDG
        frmD.frmMAIN = Me
        frmD.DT = _dtMain
        Dim KID As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            KID = ComboBox1.SelectedItem.ToString.Split(":"c).GetValue(0)
        End If
        frmD.KID = KID
        frmD.SURYOKETA = _SURYOKETA
        frmD.TANKAKETA = _TANKAKETA
        frmD.AllView = CheckBox3.Checked
        frmD.hMode = _hMode
        frmD.sMode = _sMode
        frmD.Show()
        frmD.CallRefresh()
        frmD.Focus()
    End Sub

    ''' <summary>
    ''' Takes a table in place of _dtMain, then rebinds dgMITU for the selected work item and
    ''' recomputes the total.
    ''' </summary>
    Public Sub GetDT(ByVal DT As DataTable)
        _dtMain = DT
        Dim KID As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            KID = ComboBox1.SelectedItem.ToString.Split(":"c).GetValue(0)
        End If

        SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, KID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)
        Call calTotal()
    End Sub

    ''' <summary>
    ''' The work-item code stays "" only when ComboBox1 has no items. If it has items but none is
    ''' selected, the method warns and stops.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Dim KID As String = ""
        If ComboBox1.Items.Count > 0 Then
            If ComboBox1.SelectedIndex < 0 Then
                PTS.ShowMsg(5, "工事項目を選択してください。", "データ取得エラー", "", "")
                Exit Sub
            End If
            KID = ComboBox1.SelectedItem.ToString.Split(":"c).GetValue(0)
        End If
        If CheckBox3.Checked = True Then
            ' The only difference between the two calls is the last argument, which carries the
            ' checkbox state. The same state is passed to frmDG as AllView.
            SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, KID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, True)
        Else


            SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, KID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)

        End If


    End Sub

    Private Sub rbFUKUGO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFUKUGO.CheckedChanged
        ' CheckedChanged also fires when the radio is cleared, so the mode is changed only on the
        ' side that became checked.
        If rbFUKUGO.Checked Then
            _sMode = sMode.FUKUGO
            chgMode()
        End If
    End Sub
    ''' <summary>
    ''' Maps _sMode to the label text and to a one-letter code: A for composite, B for labour, C for
    ''' none. After init, the code is written into the MODE column of the _dtKOUJIKOUMOKU row whose
    ''' IID is _KGID.
    ''' </summary>
    Private Sub chgMode(Optional ByVal ctrlChg As Boolean = False)
        Dim ModeName As String = ""
        Dim ShortM As String = ""
        Select Case _sMode

            Case sMode.FUKUGO
                ' With ctrlChg True, the matching radio is ticked too. If this changes it, its
                ' handler calls chgMode again without ctrlChg, with the same _sMode.
                If ctrlChg = True Then rbFUKUGO.Checked = True
                ModeName = "複合単価モード"
                ShortM = "A"
            Case sMode.ROUMU
                If ctrlChg = True Then rbROUMU.Checked = True
                ModeName = "労務費追加モード"
                ShortM = "B"
            Case sMode.NOTUSE
                If ctrlChg = True Then rbNOT.Checked = True
                ModeName = "追加無しモード"
                ShortM = "C"
        End Select
        If _IsInit = True Then
            Dim MainDR() As DataRow
            MainDR = _dtKOUJIKOUMOKU.Select("IID='" & _KGID & "'")
            If MainDR.Length > 0 Then
                MainDR(0)("MODE") = ShortM
            End If
        End If
        lblSMode.Text = ModeName

    End Sub

    Private Sub rbROUMU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbROUMU.CheckedChanged
        If rbROUMU.Checked Then
            _sMode = sMode.ROUMU
            chgMode()

        End If
    End Sub


    Private Sub rbNOT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNOT.CheckedChanged
        If rbNOT.Checked Then
            _sMode = sMode.NOTUSE
            chgMode()

        End If
    End Sub
    ''' <summary>
    ''' Recalculates in a fixed order. Labour comes first because CalFukugoShori reads
    ''' lblROUMUTANKA, then extra cost, then composite. In FUKUGO mode the unit price is replaced by
    ''' the composite price.
    ''' </summary>
    Private Sub CalAll()
        ' An empty price becomes "0". This raises TextChanged and clears _isCalOK, which the last
        ' line sets back to True.
        If txtKINGAKU.Text = "" Then txtKINGAKU.Text = "0"
        lblTTANKA.Text = txtKINGAKU.Text
        CalRoumuShori(-1)

        CalTuikaShori()
        CalFukugoShori()

        If _sMode = sMode.FUKUGO Then
            lblTTANKA.Text = lblFUKUGOT.Text
        End If
        ' The three totals are rebuilt from the unit labels and txtSURYO with two digits. If the
        ' quantity is not numeric, the old totals stay as they were.
        If IsNumeric(txtSURYO.Text) Then
            lblRoumuTotal.Text = PTS.CKanmaDEC(lblROUMUT.Text, txtSURYO.Text, 2, MARUME.IKKAFUPPUKU)
            lblTuikaTotal.Text = PTS.CKanmaDEC(lblTUIKAT.Text, txtSURYO.Text, 2, MARUME.IKKAFUPPUKU)
            lblTGOUKEI.Text = PTS.CKanmaDEC(lblTTANKA.Text, txtSURYO.Text, 2, MARUME.IKKAFUPPUKU)
        Else

        End If
        _isCalOK = True
    End Sub

    ''' <summary>
    ''' After init, a change of surcharge recalculates the labour price.
    ''' </summary>
    Private Sub cmbBugakeHosei_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBugakeHosei.SelectedIndexChanged
        If _IsInit = True Then CalRoumuShori(-1)
    End Sub

    ''' <summary>
    ''' For each work item in ComboBox1, collects the AUTONO of its _dtMain rows in VIEWNO order,
    ''' for example "12,15,9". Rows with an empty ROWNO or ROWNO "99999" are skipped. The list is
    ''' stored in NAMAE of that item's ROWNO "99999" row, which is updated if it exists and inserted
    ''' if not.
    ''' </summary>
    Private Sub SetJUNJO()
        Dim StrSQL As String = ""
        Dim SelKG As String
        Dim StrMsg As String = ""
        Dim myData As New DataTable
        Dim dataExists As Boolean = False
        For idx As Integer = 0 To ComboBox1.Items.Count - 1

            SelKG = ComboBox1.Items(idx).ToString.Split(":"c).GetValue(0)
            Dim newJun As String = ""
            Dim AutoNO As Integer
            Dim ZUNO As String
            Dim dr0() As DataRow
            Dim zmCount As Integer
            ' The work is done only when _dtMain has more than five columns.
            If _dtMain.Columns.Count > 5 Then

                dr0 = _dtMain.Select("KID='" & SelKG & "'", "VIEWNO")
                For zmCount = 0 To dr0.Length - 1
                    ZUNO = dr0(zmCount)("ROWNO").ToString

                    AutoNO = CInt(dr0(zmCount)("AUTONO").ToString)

                    If ZUNO = "" Or ZUNO = "99999" Then
                    Else
                        If newJun <> "" Then newJun &= ","
                        newJun &= AutoNO
                    End If
                Next

                ' An item with no ordered rows writes nothing, so any stored order row for it is
                ' left as it was.
                If newJun <> "" Then
                    StrSQL = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
                    StrSQL &= " WHERE KID='" & SelKG & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"


                    myData = QueryDTData(StrSQL, StrMsg)
                    ' The not-found message counts as an empty result. Any other error stops the
                    ' whole loop, and items already handled keep what was written.
                    If StrMsg <> "OK" AndAlso StrMsg <> "該当データは存在しません。" Then
                        PTS.ShowMsg(5, StrMsg, Me.Text, "", "")
                        Exit Sub
                    End If
                    dataExists = False
                    If myData.Rows.Count > 0 Then
                        dataExists = True
                    End If
                    If dataExists = True Then
                        StrSQL = "UPDATE"
                    Else
                        StrSQL = "INSERT"
                    End If

                    StrSQL = StrSQL & " MITU_" & _KENMEIID & "-" & _KENMEIEDA

                    StrSQL &= " (KID,ROWNO,NAMAE) VALUES ("
                    StrSQL &= "'" & SelKG & "',"
                    StrSQL &= "'99999',"
                    StrSQL &= "'" & newJun & "'"
                    StrSQL &= ")"
                    If dataExists = True Then
                        StrSQL &= " WHERE KID='" & SelKG & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"
                    End If
                    myData = QueryDTData(StrSQL, StrMsg)
                    If StrMsg <> "OK" Then
                        PTS.ShowMsg(5, StrMsg, Me.Text, "", "")
                        Exit Sub
                    End If

                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Opens the search dialog with txtSearch's text and the category table, then loads the first
    ''' returned row into the entry controls.
    ''' </summary>
    Private Sub btnExpr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpr.Click
        Dim strExpr As String = ""

        Dim dt As DataTable
        strExpr = txtSearch.Text
        Dim FMA As New frmSS
        FMA.strEXpr = strExpr
        FMA.dtBUNRUI = _dtBUNRUI
        FMA.ShowDialog()
        dt = New DataTable
        dt = FMA.dtRET
        ' Nothing or an empty result leaves every control unchanged.
        If dt Is Nothing = False Then
            If dt.Rows.Count > 0 Then
                Dim rNO, rCD As String
                Dim idx As Integer
                Dim IID As String
                rNO = dt.Rows(0)("ROOTNO").ToString
                rCD = dt.Rows(0)("BUNRUICD").ToString
                IID = dt.Rows(0)("IID").ToString
                For idx = 0 To cmbBunrui1.Items.Count - 1
                    If cmbBunrui1.Items(idx).ToString.Split(":"c).GetValue(0) = rNO Then
                        ' Each selection raises its combo's handler when the index changes.
                        ' cmbBunrui1 rebuilds cmbBUNRUI2, and cmbBUNRUI2 rebuilds cmbZMASTER, so
                        ' each following loop searches the freshly built list.
                        cmbBunrui1.SelectedIndex = idx
                        Exit For
                    End If
                Next
                For idx = 0 To cmbBUNRUI2.Items.Count - 1
                    If cmbBUNRUI2.Items(idx).ToString.Split(":"c).GetValue(0) = rCD Then
                        cmbBUNRUI2.SelectedIndex = idx
                        Exit For
                    End If
                Next
                For idx = 0 To cmbZMASTER.Items.Count - 1
                    If cmbZMASTER.Items(idx).ToString.Split(":"c).GetValue(0) = IID Then
                        ' Selecting the master item runs its handler, which loads the side tables
                        ' and recalculates. The fields below then overwrite the controls with the
                        ' search row's values.
                        cmbZMASTER.SelectedIndex = idx
                        Exit For
                    End If
                Next
                txtIID.Text = IID
                txtSAGYONAME.Text = dt.Rows(0)("NAMAE").ToString
                txtKIKAKU.Text = dt.Rows(0)("KIKAKU").ToString
                txtTANI.Text = dt.Rows(0)("TANI").ToString
                txtKINGAKU.Text = dt.Rows(0)("TANKA").ToString
                lblROOTNO.Text = rNO
                lblBUNRUICD.Text = rCD
                lblTANKA.Text = dt.Rows(0)("TANKA").ToString
                ' Recalculates with the search row's price, then passes the root number to
                ' callBesshi.
                CalAll()
                callBesshi(rNO)
            End If

        End If
        ' The dialog is disposed only after dtRET has been read.
        FMA.Dispose()
    End Sub
    Private Sub lblHTOTAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHTOTAL.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
    End Sub

End Class
