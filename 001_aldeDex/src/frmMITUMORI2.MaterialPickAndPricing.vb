' Lets the user choose a material master row and price it on the estimate form, and shows the
' running totals of the estimate grids. A material is reached in one of two ways: through the
' cmbBunrui1 → cmbBUNRUI2 → cmbZMASTER cascade, or by typing an ID into txtIID and pressing Enter.
' Both paths resolve the row from _dtMASTER and copy its fields into the entry controls and the
' lblROOTNO/lblBUNRUICD labels. The cmbZMASTER path then loads the labour, additional and compound
' side tables for that ID and recalculates. The remaining handlers pass the current entry fields
' to dialogs, run the print preview, delete a detail row, or recompute the labour and compound
' prices from the side tables.
Option Strict Off
Option Explicit On
Imports PTSClass2005
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums the numeric VIEWKINGAKU cells of dgMITU's table into the item total and the numeric
    ''' KINGAKU cells of DGHLISTALL's table into the work total; blank or non-numeric cells are
    ''' skipped, and an unbound grid adds nothing. For example, item cells 1200 and 300 plus one
    ''' work cell 500 show the grand total 2000 followed by 1500 and 500 in brackets. In FUKUGO mode
    ''' the work total is left out: the item total is shown twice, followed by "/ 0".
    ''' </summary>
    Private Sub calTotal()
        Dim dt As New DataTable
        Dim lp1 As Integer
        Dim bukkenTotal As Decimal = 0
        Dim sagyokuTotal As Decimal = 0

        dt = CType(dgMITU.DataSource, DataTable)
        If dt Is Nothing Then
        Else
            For lp1 = 0 To dt.Rows.Count - 1
                If IsNumeric(dt.Rows(lp1).Item("VIEWKINGAKU").ToString) Then
                    bukkenTotal = bukkenTotal + CType(dt.Rows(lp1).Item("VIEWKINGAKU").ToString, Double)
                End If
            Next
        End If
        dt = CType(DGHLISTALL.DataSource, DataTable)
        If dt Is Nothing Then

        Else
            For lp1 = 0 To dt.Rows.Count - 1
                If IsNumeric(dt.Rows(lp1).Item("KINGAKU").ToString) Then
                    sagyokuTotal = sagyokuTotal + CType(dt.Rows(lp1).Item("KINGAKU").ToString, Double)
                End If
            Next
        End If


        If _sMode = sMode.FUKUGO Then
            lblHTOTal.Text = PTS.CKanmaDEC(bukkenTotal, "", _TANKAKETA) & " ( " & PTS.CKanmaDEC(bukkenTotal, "", _TANKAKETA) & "/ 0 )"
        Else
            lblHTOTal.Text = PTS.CKanmaDEC(bukkenTotal + sagyokuTotal, "", _TANKAKETA) & " ( " & PTS.CKanmaDEC(bukkenTotal, "", _TANKAKETA) & "/ " & PTS.CKanmaDEC(sagyokuTotal, "", _TANKAKETA) & ")"
        End If


    End Sub

    ''' <summary>
    ''' Fills the entry controls either from a grid row (LIST) or from the master by ID (ZMASTER),
    ''' then refreshes the totals. In LIST mode BUNRUICD is never read, so lblBUNRUICD is cleared.
    ''' Quantity and remarks come only from a grid row, so a ZMASTER lookup blanks them.
    ''' </summary>
    Private Sub SetCtrl(ByVal IID As String, ByVal MODES As SetMode, Optional ByVal lRows As DataGridViewRow = Nothing)
        Dim _tbl As New DataTable
        Dim rows() As DataRow = Nothing
        Dim Idx As Integer
        Dim ID As String = ""
        Dim FCOUNT As String = ""
        Dim NAME As String = ""
        Dim KIKAKU As String = ""
        Dim TANI As String = ""
        Dim TANKA As String = ""
        Dim ROUMUHI As String = ""
        Dim BIKOU As String = ""
        Dim ROOTNO As String = ""
        Dim SURYO As String = ""
        Dim BUNRUICD As String = ""

        Try
            Select Case MODES
                Case SetMode.LIST
                    IID = lRows.Cells("MID").Value
                    NAME = lRows.Cells("NAMAE").Value
                    KIKAKU = lRows.Cells("KIKAKU").Value
                    TANI = lRows.Cells("TANI").Value
                    TANKA = lRows.Cells("TANKA").Value
                    SURYO = lRows.Cells("SURYO").Value
                    BIKOU = lRows.Cells("BIKOU").Value
                    ROOTNO = lRows.Cells("ROOTNO").Value
                Case SetMode.ZMASTER
                    ' _dtMASTER with no columns has never been loaded, and calling Select on it is
                    ' skipped.
                    If _dtMASTER.Columns.Count > 0 Then
                        rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
                    Else
                        rows = Nothing
                    End If
                    ' On a cache miss the ID is fetched by GetMasterDATA_ID. The row is then read
                    ' again from _dtMASTER, not from _tbl; _tbl only decides whether the ID exists
                    ' at all.
                    If rows Is Nothing OrElse rows.Length = 0 Then
                        _tbl = GetMasterDATA_ID(IID)

                        If _tbl.Rows.Count > 0 Then
                            rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "入力したIDに該当する材料データが存在しません。", "入力エラー")
                            Exit Sub
                        End If

                    End If
                    NAME = rows(0)("NAMAE").ToString
                    KIKAKU = rows(0)("KIKAKU").ToString
                    TANI = rows(0)("TANI").ToString
                    TANKA = rows(0)("TANKA").ToString
                    ROOTNO = rows(0)("ROOTNO").ToString
                    BUNRUICD = rows(0)("BUNRUICD").ToString

            End Select
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, ex.Message, "データ選択エラー")
            Exit Sub
        End Try

        txtIID.Text = IID
        txtSAGYONAME.Text = NAME
        txtKIKAKU.Text = KIKAKU
        txtKINGAKU.Text = TANKA
        txtSURYO.Text = SURYO
        txtBIKOU.Text = BIKOU
        lblROOTNO.Text = ROOTNO
        lblBUNRUICD.Text = BUNRUICD

        ' Selects the unit whose text equals the record's unit. If no item matches, cmbTANI keeps
        ' its current selection.
        For Idx = 0 To cmbTANI.Items.Count - 1
            If TANI = cmbTANI.Items(Idx).ToString Then
                cmbTANI.SelectedIndex = Idx
                Exit For
            End If
        Next

        calTotal()


    End Sub


    ''' <summary>
    ''' Pressing Enter in the ID box runs the same master lookup as choosing from cmbZMASTER, but it
    ''' does not load the side tables or call CalAll.
    ''' </summary>
    Private Sub txtIID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIID.KeyDown
        If e.KeyCode = Keys.Enter Then
            SetCtrl(txtIID.Text, SetMode.ZMASTER)

        End If
    End Sub

    ''' <summary>
    ''' Lists the master materials of the chosen sub-category. Each cmbZMASTER item is
    ''' "IID:NAMAE:KIKAKU:TANKA:TANI:MID", and only the first field is read back when an item is
    ''' picked.
    ''' </summary>
    Private Sub cmbBUNRUI2_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged

        If cmbBUNRUI2.SelectedIndex > -1 Then

            Dim t As DataTable
            Dim Idx As Integer
            Dim BUNRUICD As String
            Dim ROOTNO As String

            ' Combo items are "code:name"; the text before the first colon is the key, so an item
            ' "12:Pipes" yields "12".
            ROOTNO = cmbBunrui1.Items(cmbBunrui1.SelectedIndex).ToString.Split(":").GetValue(0)
            BUNRUICD = cmbBUNRUI2.Items(cmbBUNRUI2.SelectedIndex).ToString.Split(":").GetValue(0)

            t = New DataTable
            t = GetMasterDATA(BUNRUICD, ROOTNO, False)
            cmbZMASTER.Items.Clear()
            For Idx = 0 To t.Rows.Count - 1
                cmbZMASTER.Items.Add(t.Rows(Idx).Item("IID").ToString & ":" & t.Rows(Idx).Item("NAMAE").ToString & ":" & t.Rows(Idx).Item("KIKAKU").ToString & ":" & t.Rows(Idx).Item("TANKA").ToString & ":" & t.Rows(Idx).Item("TANI").ToString & ":" & t.Rows(Idx).Item("MID").ToString)
            Next
            ' Clearing the selection leaves cmbZMASTER's handler idle until the user picks a
            ' material.
            cmbZMASTER.SelectedIndex = -1
            lblBUNRUICD.Text = BUNRUICD

        End If

    End Sub

    ''' <summary>
    ''' Resets the entry controls through clsCtrl and lists the sub-categories whose OYAID equals
    ''' the chosen parent code, sorted by BUNRUICD. The parent code also becomes lblROOTNO.
    ''' </summary>
    Private Sub cmbBunrui1_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBunrui1.SelectedIndexChanged

        If cmbBunrui1.SelectedIndex > -1 Then

            Dim strSelect As String
            Dim rows() As DataRow
            Dim Idx As Integer
            Dim OYAID As String

            clsCtrl()
            OYAID = cmbBunrui1.Items(cmbBunrui1.SelectedIndex).ToString.Split(":").GetValue(0)

            strSelect = "OYAID='" & OYAID & "'"

            rows = _dtBUNRUI.Select(strSelect, "BUNRUICD")
            cmbBUNRUI2.Items.Clear()

            For Idx = 0 To rows.Length - 1
                cmbBUNRUI2.Items.Add(rows(Idx).Item("BUNRUICD").ToString & ":" & rows(Idx).Item("NAMAE").ToString)
            Next

            lblROOTNO.Text = OYAID

            ' Setting -1 makes cmbBUNRUI2's handler skip its body, so cmbZMASTER is refilled only
            ' after the user chooses a sub-category.
            cmbBUNRUI2.SelectedIndex = -1

        End If

    End Sub
    ''' <summary>
    ''' Loads the labour, additional and compound side tables (_dtROUMUHI, _dtTUIKA, _dtFUKUGO) for
    ''' the material in txtIID. Errors are shown and logged but not rethrown.
    ''' </summary>
    Private Function GetHojoData() As Boolean

        Dim EDANO As String
        Dim ROOTNO As String
        Dim BUNRUICD As String

        Try

            BUNRUICD = ""
            ROOTNO = ""
            EDANO = ""

            EDANO = txtIID.Text

            If cmbBunrui1.SelectedIndex >= 0 Then
                ROOTNO = cmbBunrui1.SelectedItem.ToString.Split(":").GetValue(0).ToString
            End If
            If cmbBUNRUI2.SelectedIndex >= 0 Then
                ' A selected sub-category is passed as "code(parent)"; for example code 12 under
                ' parent 3 becomes "12(3)". The label fallback below passes the bare code without
                ' the bracketed parent.
                BUNRUICD = cmbBUNRUI2.SelectedItem.ToString.Split(":").GetValue(0).ToString & "(" & ROOTNO & ")"

            End If

            ' When the combos are unselected, for example after an Enter lookup, the codes come
            ' from the labels that the lookup filled.
            If ROOTNO = "" Then
                ROOTNO = lblROOTNO.Text
            End If
            If BUNRUICD = "" Then
                BUNRUICD = lblBUNRUICD.Text
            End If

            ' With either code missing, no side tables are loaded; the user is only warned that a
            ' detail whose ID is not in the registered master may not reach daily reports or
            ' summaries.
            If ROOTNO = "" Or BUNRUICD = "" Then
                PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "登録マスターに無いIDの明細です。日報、集計などに反映されない可能性があります。", "明細情報取得エラー")
            Else
                Bind_HOJO_DT("", EDANO, BUNRUICD, ROOTNO, _dtROUMUHI, _dtTUIKA, _dtFUKUGO)
            End If

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, ex.Message, "データ選択エラー")
            PTS.SaveLog(ex.ToString)
        End Try


    End Function
    ''' <summary>
    ''' Binds each side table to its grid. It must run after GetHojoData has filled the tables.
    ''' </summary>
    Private Sub setHojoDT_DG()
        SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, False, True)
        SetDG_TUIKA(dgTUIKA, _dtTUIKA, False, False, True)
        SetDG_ROUMU(dgROUMU, _dtROUMUHI, True, False, True)

    End Sub
    ''' <summary>
    ''' Computes the labour unit price. Idx selects a row of _dtROUMUHI by its ROWNO value, and -1
    ''' means "use the first row whose CHK is 1".
    ''' </summary>
    Private Sub CalRoumuShori(ByVal Idx As Integer)
        Dim RowNo As Integer
        Dim strTanka As String
        Dim rows() As DataRow

        If Idx = -1 Then
            For RowNo = 0 To _dtROUMUHI.Rows.Count - 1
                If _dtROUMUHI.Rows(RowNo)("CHK").ToString = "1" Then
                    ' If no row is checked, Idx stays -1. The Select below then finds nothing and
                    ' the factor becomes "0".
                    Idx = CType(_dtROUMUHI.Rows(RowNo)("ROWNO").ToString, Integer)

                    Exit For

                End If
            Next
        End If
        ' Defaults are seeded only when both the labour price and the factor boxes are empty, so
        ' values the user typed are never overwritten.
        If txtROUMU.Text = "" And txtBUGAKARI.Text = "" Then
            strTanka = "0"

            If _dtROUMUHI.Rows.Count > 0 Then
                rows = _dtROUMUHI.Select("ROWNO=" & Idx)

                If rows.Length > 0 Then


                    If IsNumeric(rows(0)("TANKA").ToString) Then
                        strTanka = rows(0)("TANKA").ToString

                    End If
                    txtBUGAKARI.Text = rows(0)("SURYO").ToString

                Else
                    txtBUGAKARI.Text = "0"
                End If
            Else
                txtBUGAKARI.Text = "0"
            End If

            ' If the row gave no price, the second field of cmbROUMU's first item is used; for
            ' example "A:2500" gives "2500".
            If strTanka = "0" And cmbROUMU.Items(0).ToString.Split(":").Length > 1 Then

                strTanka = cmbROUMU.Items(0).ToString.Split(":").GetValue(1)
            End If

            txtROUMU.Text = strTanka
        Else

        End If
        Dim DTankas As Decimal = 0
        ' The same computed labour price is shown in all three labour labels.
        DTankas = CAL_ROUMU_LOCAL(CALMODE.ROUMU)
        lblROUMUTANKA.Text = PTS.CKanmaDEC(DTankas, "", _TANKAKETA)
        lblROUMU2.Text = PTS.CKanmaDEC(DTankas, "", _TANKAKETA)
        lblROUMUT.Text = PTS.CKanmaDEC(DTankas, "", _TANKAKETA)

    End Sub
    ''' <summary>
    ''' Shows the additional-cost total computed from _dtTUIKA and lblTTANKA, rounded with the
    ''' MARUMEKETA.TWO setting.
    ''' </summary>
    Private Sub CalTuikaShori()

        lblTUIKAT.Text = PTS.CKanmaDEC(GetCalTuika(_dtTUIKA, lblTTANKA.Text), , PTSClass2005.PTSClass.MARUMEKETA.TWO)

    End Sub

    ''' <summary>
    ''' Loads the chosen material into the entry controls, then its side tables and grids,
    ''' recalculates everything, and moves focus to the quantity. The order matters: GetHojoData
    ''' reads txtIID and the code labels, so those must be set first.
    ''' </summary>
    Private Sub cmbZMASTER_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZMASTER.SelectedIndexChanged

        If cmbZMASTER.SelectedIndex > -1 Then

            Dim str As String
            Dim rows() As DataRow
            Dim Idx As Integer
            Dim tmp() As String
            Dim IID As String
            Dim NAME As String
            Dim KIKAKU As String
            Dim TANI As String
            Dim TANKA As String
            Dim _tbl As DataTable

            str = cmbZMASTER.Items(cmbZMASTER.SelectedIndex).ToString
            tmp = str.Split(":")

            IID = tmp(0)
            If _dtMASTER.Columns.Count > 0 Then

                rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
            Else
                rows = Nothing
            End If


            ' Same cache-miss handling as SetCtrl. This code has no Try, so any exception here
            ' goes straight to the caller of the event.
            If rows Is Nothing OrElse rows.Length = 0 Then
                _tbl = New DataTable
                _tbl = GetMasterDATA_ID(IID)

                If _tbl.Rows.Count > 0 Then
                    rows = _dtMASTER.Select("IID='" & IID & "'", "MID")
                Else
                    PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "入力したIDに該当する材料データが存在しません。", "入力エラー")
                    Exit Sub
                End If

            End If

            NAME = rows(0)("NAMAE").ToString
            KIKAKU = rows(0)("KIKAKU").ToString
            TANI = rows(0)("TANI").ToString
            TANKA = rows(0)("TANKA").ToString

            txtIID.Text = IID
            txtSAGYONAME.Text = NAME
            ' The spec text stores line breaks as "<>"; they are turned into real line breaks for
            ' the multiline box.
            txtKIKAKU.Text = KIKAKU.Replace("<>", vbCrLf)
            txtKINGAKU.Text = TANKA
            txtSURYO.Text = "0"
            txtBIKOU.Text = ""

            lblROOTNO.Text = rows(0)("ROOTNO").ToString
            lblBUNRUICD.Text = rows(0)("BUNRUICD").ToString

            ' Index 0 is the default unit when none of the items matches the record's unit. Each
            ' change also copies the unit into txtTANI through cmbTANI's handler.
            cmbTANI.SelectedIndex = 0

            For Idx = 0 To cmbTANI.Items.Count - 1

                If TANI = cmbTANI.Items(Idx).ToString Then
                    cmbTANI.SelectedIndex = Idx
                    Exit For

                End If

            Next

            GetHojoData()

            setHojoDT_DG()


            CalAll()

            txtSURYO.Focus()
            txtSURYO.SelectAll()

        End If

    End Sub

    ''' <summary>
    ''' Opens the auxiliary-item registration dialog for the loaded material, together with its
    ''' parent and category names and _dtHOJO. The guard rejects an empty ID and the "---"
    ''' placeholder.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dlg As frmHOJOGenkaAdd
        If txtIID.Text = "---" Or txtIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "補助項目を登録するマスターデータを選択後、「補助項目追加」をクリックしてください。", "補助項目追加エラー")
            Exit Sub
        End If
        dlg = New frmHOJOGenkaAdd
        dlg.ZMASTER_ID = txtIID.Text
        dlg.ZMASTER_KIKAKU = txtKIKAKU.Text
        dlg.ZMASTER_NAME = txtSAGYONAME.Text
        dlg.BUNRUI_CD = lblBUNRUICD.Text
        dlg.ROOT_NO = lblROOTNO.Text
        dlg.ZMASTER_TANKA = txtKINGAKU.Text
        dlg.ZMASTER_TANI = txtTANI.Text

        ' The parent name is taken from the first _dtBUNRUI row whose ROOTNO equals lblROOTNO; if
        ' there is no match, ZMASTER_RNAME is left unset.
        Dim dr() As DataRow = _dtBUNRUI.Select("ROOTNO='" & lblROOTNO.Text & "'", "")
        If dr.Length > 0 Then
            dlg.ZMASTER_RNAME = dr(0)("OYANAME").ToString
        End If
        dr = _dtBUNRUI.Select("OYAID='" & lblROOTNO.Text & "' AND BUNRUICD='" & lblBUNRUICD.Text & "'", "")
        If dr.Length > 0 Then
            dlg.ZMASTER_BNAME = dr(0)("NAMAE").ToString
        End If
        dlg.HOJOTBL = _dtHOJO
        dlg.ShowDialog()
        dlg.Dispose()

    End Sub

    ''' <summary>
    ''' Only an OK result changes the project: its ID and branch go into both the labels and the
    ''' _KENMEIID/_KENMEIEDA fields, which the print preview reads.
    ''' </summary>
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click

        Dim _frm As New frmSelectKenmei

        If _frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblKENMEIID.Text = _frm.KENMEIID
            lblKENMEIEDA.Text = _frm.KENMEIEDA
            txtKENMEI.Text = _frm.KENMEINAME
            _KENMEIID = _frm.KENMEIID
            _KENMEIEDA = _frm.KENMEIEDA
            SetKK(True)
        End If

    End Sub

    ''' <summary>
    ''' Edits name, spec and price in a dialog. The three values are copied back whatever the dialog
    ''' result, and the price copy also updates lblTANKA through TextChanged.
    ''' </summary>
    Private Sub btnTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTanka.Click
        If txtIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "材料マスターデータを選択してから実行してください。", "エラーです！")
            Exit Sub
        End If
        Dim d As New frmTanka
        d.ZID = txtIID.Text
        d.ZNAME = txtSAGYONAME.Text
        d.ZKIKAKU = txtKIKAKU.Text
        d.ZTANKA = txtKINGAKU.Text
        d.ShowDialog()
        txtSAGYONAME.Text = d.ZNAME
        txtKIKAKU.Text = d.ZKIKAKU
        txtKINGAKU.Text = d.ZTANKA
        d.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps txtTANI equal to the chosen unit; Button3 sends txtTANI as the dialog's unit.
    ''' </summary>
    Private Sub cmbTANI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTANI.SelectedIndexChanged
        txtTANI.Text = cmbTANI.SelectedItem
    End Sub

    ''' <summary>
    ''' Opens eDataWeb with the same material and category fields as Button3, without price, unit or
    ''' the auxiliary table.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim tDr() As DataRow
        Dim d As New eDataWeb
        d.ZMASTER_ID = txtIID.Text
        d.ZMASTER_KIKAKU = txtKIKAKU.Text
        d.ZMASTER_NAME = txtSAGYONAME.Text
        d.BUNRUI_CD = lblBUNRUICD.Text
        d.ROOT_NO = lblROOTNO.Text
        tDr = _dtBUNRUI.Select("ROOTNO='" & lblROOTNO.Text & "'", "")
        If tDr.Length > 0 Then
            d.ZMASTER_RNAME = tDr(0)("OYANAME").ToString
        End If
        ' Like Button3, this lookup filters on both parent and code, because codes may repeat
        ' under different parents.
        tDr = _dtBUNRUI.Select("OYAID='" & lblROOTNO.Text & "' AND BUNRUICD='" & lblBUNRUICD.Text & "'", "")
        If tDr.Length > 0 Then
            d.ZMASTER_BNAME = tDr(0)("NAMAE").ToString
        End If
        d.ShowDialog()
        d.Dispose()
    End Sub

    ''' <summary>
    ''' _isCalOK is shared by both Leave handlers. Once either of them sets it, both skip CalAll
    ''' until the flag is False again.
    ''' </summary>
    Private Sub txtSURYO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSURYO.Leave
        If _isCalOK Then

            Exit Sub
        End If
        _isCalOK = True

        CalAll()


    End Sub

    ''' <summary>
    ''' Builds the print preview for the current project. It is refused while _dtMain is empty, and
    ''' the detail rows are reloaded from the project ID and branch, not from the grid.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim rows() As DataRow = Nothing
        Dim CkCol As String

        CkCol = ""
        _ViewDT.Clear()
        If _dtMain.Rows.Count <= 0 Then
            PTS.ShowMsg(PTSClass.MsgType.KEIKOKU, "見積り内容がありません！", "印刷プレビュー")
            Exit Sub
        End If


        Dim frm As New frmPrtDialog
        frm.TEISHUTUSAKI = ""

        frm.KENMEIID = _KENMEIID
        frm.EDA = _KENMEIEDA
        frm.KENMEINAME = txtKENMEI.Text


        Dim dtMain As DataTable
        Dim dtSub As DataTable

        dtMain = New DataTable
        dtMain = GetMainDT(_KENMEIID, _KENMEIEDA)
        dtSub = New DataTable
        dtSub = GetMainData(AddMode.MITUMORI, _KENMEIID, _KENMEIEDA, dtMain)

        frm.dtHYOUSHI = Nothing
        frm.dtKoujiKoumoku = _dtKOUJIKOUMOKU

        frm.dtShosai = dtSub


        ' "M" selects the preview layout for this form; no cover table is supplied.
        frm.VIEWMODE = "M"

        frm.ShowDialog()
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the detail row loaded into the entry area. lblAUTONO is empty until a row has been
    ''' taken from a grid.
    ''' </summary>
    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        Try
            If lblAUTONO.Text = "" Then
                PTS.ShowMsg(PTSClass.MsgType.KEIKOKU, "データグリッドから取得後クリックしてください", "データ未選択です！")
                Exit Sub
            End If

            Dim RowNo As Integer
            Dim sCol As String

            RowNo = CType(lblRowNo.Text, Integer)
            ' The text before the colon of ComboBox1's item names the target passed to CallDelete,
            ' together with the row number in lblRowNo.
            sCol = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)

            CallDelete(sCol, CType(lblRowNo.Text, Integer))
            clsCtrl()
            ' Marks the view as changed after the row is removed and the entry controls are
            ' cleared.
            _isViewChg = True

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.KENSAKU, "データ取得エラーです。再度選択してください。", Text)
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Computes the compound unit prices. RK is read from lblROUMUTANKA, so the labour price must
    ''' already be shown, and KF comes from the entry price.
    ''' </summary>
    Private Sub CalFukugoShori()
        Dim RowNo As Integer
        Dim KIN As String
        Dim RT As String
        Dim RK As Decimal = 0
        Dim RS As Decimal = 0
        Dim RG As Decimal = 0
        Dim RZ As Decimal = 0
        Dim KZ As Decimal = 0
        Dim KF As Decimal = 0
        Dim KS As String
        Dim KG As Decimal = 0

        RT = lblROUMUTANKA.Text
        KIN = txtKINGAKU.Text
        KS = txtSURYO.Text

        If IsNumeric(RT) Then
            RK = CType(RT, Decimal)
        End If

        If IsNumeric(KIN) Then
            KF = CType(KIN, Decimal)
        End If
        If IsNumeric(KS) Then
            KZ = CType(KS, Decimal)
        End If
        ' The three compound boxes are filled from the first checked _dtFUKUGO row (quantity,
        ' price, surcharge) only while all three are empty.
        If txtH1.Text = "" And txtH2.Text = "" And txtH3.Text = "" Then
            For RowNo = 0 To _dtFUKUGO.Rows.Count - 1
                If _dtFUKUGO.Rows(RowNo)("CHK").ToString = "1" Then
                    txtH1.Text = _dtFUKUGO.Rows(RowNo)("SURYO").ToString
                    txtH2.Text = _dtFUKUGO.Rows(RowNo)("TANKA").ToString
                    txtH3.Text = _dtFUKUGO.Rows(RowNo)("WARIMASI").ToString
                    Exit For
                End If
            Next
        Else

        End If

        ' A blank or non-numeric surcharge, quantity or price counts as 1, so an empty box leaves
        ' that factor neutral instead of zeroing the price.
        If IsNumeric(txtH3.Text) Then
            RG = CType(txtH3.Text, Decimal)
        Else
            RG = 1
        End If

        If IsNumeric(txtH1.Text) Then
            RS = CType(txtH1.Text, Decimal)
        Else
            RS = 1
        End If

        If IsNumeric(txtH2.Text) Then
            RZ = CType(txtH2.Text, Decimal)
        Else
            RZ = 1
        End If

        ' lbl1 uses only the quantity factor, lbl2 adds the price factor, and lbl3 adds the labour
        ' price and surcharge. The final compound price is lbl3 rounded with the ZERO setting.
        lbl1.Text = PTS.CKanmaDEC(GetCalTanka(KF, 0, 1, RS, 1), , _TANKAKETA)
        lbl2.Text = PTS.CKanmaDEC(GetCalTanka(KF, 0, 1, RS, RZ), , _TANKAKETA)
        lbl3.Text = PTS.CKanmaDEC(GetCalTanka(KF, RK, RG, RS, RZ), , _TANKAKETA)
        lblFUKUGOT.Text = PTS.CKanmaDEC(lbl3.Text, , PTSClass2005.PTSClass.MARUMEKETA.ZERO)
        lblFUKUGO.Text = lblFUKUGOT.Text

    End Sub

    ''' <summary>
    ''' Uses the same shared _isCalOK gate as txtSURYO_Leave.
    ''' </summary>
    Private Sub txtKINGAKU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKINGAKU.Leave
        If _isCalOK Then

            Exit Sub
        End If
        _isCalOK = True

        CalAll()

    End Sub
    ''' <summary>
    ''' Mirrors the price into lblTANKA on every edit, without recalculating.
    ''' </summary>
    Private Sub txtKINGAKU_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtKINGAKU.TextChanged
        lblTANKA.Text = txtKINGAKU.Text

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when it is attached with AddHandler. It copies
    ''' lblROUMUT into lblROUMUTANKA, the value CalFukugoShori reads.
    ''' </summary>
    Private Sub lblROUMU_TextChanged(sender As System.Object, e As System.EventArgs)

        lblROUMUTANKA.Text = lblROUMUT.Text

    End Sub
End Class
