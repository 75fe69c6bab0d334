''' <summary>
''' Keeps the outsourced-work records of the GNIPPO table for one project, identified by the ID and
''' branch text boxes, and lets the user add, edit and delete them through a grid and a set of input
''' controls. On load, Init copies the shared project values into those boxes and InitOriginal fills
''' the category and vendor combos, reloads the rows and clears the inputs. GetNIPPODATA reads the
''' rows into _dtNIPPO and SetDG_GAINIPPO shows only the current project's rows in DataGridView1. A
''' grid SEL click copies a row into the inputs and sets lblAUTONO and chkUPDATE, and btnADD then
''' calls CallExec, which updates that row when both are set and inserts a new row otherwise. Every
''' read and write goes through pubModule.QueryDTData as a command string, and its msg output
''' reports the result.
''' </summary>
Public Class frmGAICHU_NIPPO

    Public Property dtKOUJIKOUMOKU As New DataTable
    Dim _MITU As New DataTable
    ''' <summary>
    ''' Holds the last GNIPPO query result from GetNIPPODATA, and SetDG_GAINIPPO filters it by the
    ''' current project.
    ''' </summary>
    Dim _dtNIPPO As New DataTable

    Dim _ColName() As String
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    ''' <summary>
    ''' True only while frm_Load runs Init and InitOriginal.
    ''' </summary>
    Private _IsOpen As Boolean
    ''' <summary>
    ''' CallExec resets this to False at its start and sets it True only when the write returns
    ''' "OK"; btnADD reads it to decide whether to show the completion message.
    ''' </summary>
    Private _execOK As Boolean = False

    ''' <summary>
    ''' Set after loading to the picker date formatted as yyyyMM and read as an integer, which is
    ''' year times 100 plus month.
    ''' </summary>
    Dim _sagyoYM As Integer = 0

    Dim isD As Boolean = False

    ''' <summary>
    ''' Copies the shared project name, ID and branch into the fields and text boxes; it must run
    ''' before InitOriginal because getKENMEI and the grid filter read txtKenmeiID and txtKENMEIEDA.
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

    Private Sub frmNIPPO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmNIPPO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub

    ''' <summary>
    ''' The form stays disabled behind a wait dialog while both init steps run, then is re-enabled
    ''' and the dialog is closed.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized

        _IsOpen = True

        Dim f As New Waitdialog
        f.Show()
        f.Refresh()
        Me.Enabled = False

        Call Init()
        Call InitOriginal()
        Me.Enabled = True
        f.Close()
        _IsOpen = False

        _sagyoYM = CInt(dtimeSAGYO.Value.ToString("yyyyMM"))
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' Header clicks (row -1) and clicks on non-button columns are ignored.
        If Not TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn OrElse e.RowIndex = -1 Then
            Exit Sub
        End If

        Dim id As String = ""
        Dim naiyou As String = ""
        Dim msg As String = ""

        Dim dt As New DataTable

        id = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

        Dim colN As String = DataGridView1.Columns(e.ColumnIndex).Name

        If colN = "SEL" Then
            lblAUTONO.Text = id
            If cmbGAICHU.Items.Count > 0 Then
                ' GCD may hold "code:name", so only the text before the first colon is used to
                ' find the combo entry. Changing the selection fires
                ' cmbGAICHU_SelectedIndexChanged, which overwrites txtGAINAME; the row's own GNAME
                ' is written afterwards.
                cmbGAICHU.SelectedIndex = pubModule.GetComboINdex(cmbGAICHU, DataGridView1.Rows(e.RowIndex).Cells("GCD").Value.ToString.Split(CChar(":")).GetValue(0))
            End If
            Dim ymd As String = DataGridView1.Rows(e.RowIndex).Cells("YMD").Value
            Dim str As String = ""

            ' YMD is expected as eight digits yyyyMMdd, which are rebuilt as "yyyy/MM/dd 0:00:00"
            ' so CDate can parse them.
            str = ymd.Substring(0, 4) & "/" & ymd.Substring(4, 2) & "/" & ymd.Substring(6, 2) & " 0:00:00"
            dtimeSAGYO.Value = CDate(str)

            txtGAINAME.Text = DataGridView1.Rows(e.RowIndex).Cells("GNAME").Value
            txtNAME.Text = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
            txtBIKOU.Text = DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value
            txtKINGAKU.Text = DataGridView1.Rows(e.RowIndex).Cells("KINGAKU").Value
            ' Checking this box, together with the AUTONO now in lblAUTONO, makes the next btnADD
            ' update this row instead of inserting a new one.
            chkUPDATE.Checked = True
            numTIME.Value = DataGridView1.Rows(e.RowIndex).Cells("TIME").Value

        ElseIf colN = "DEL" Then
            Dim sagyoName As String = ""
            sagyoName = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
            ' The row is deleted only after the user answers Yes, and the grid is then reloaded
            ' from the table.
            If pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.削除, "", "", "システムID：" & id, sagyoName) = Windows.Forms.DialogResult.Yes Then
                dt = pubModule.QueryDTData("DELETE GNIPPO WHERE AUTONO=" & id, msg)
                GetNIPPODATA()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks vendor, work content and amount in that order and stops at the first missing one. The
    ''' completion message appears only when CallExec reports success.
    ''' </summary>
    Private Sub btnADD_Click(sender As Object, e As EventArgs) Handles btnADD.Click
        If cmbGAICHU.SelectedIndex < 0 Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, "登録する外注コードを選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If txtNAME.Text = "" Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, "登録する作業内容を入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If txtKINGAKU.Text = "" Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, "作業金額を入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        CallExec()
        If _execOK Then
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.標準, "データ登録完了です。", "外注実績登録", "", "")
        End If

    End Sub

    ''' <summary>
    ''' Order matters: getKENMEI rebuilds cmbBUNRUI, the vendor combo is bound and set to its first
    ''' entry, the rows are loaded, and clearCtrl resets the inputs last.
    ''' </summary>
    Private Sub InitOriginal()
        lblAUTONO.Text = ""

        Me.Text = "～外注実績データ登録フォーム～"

        Dim ms As String = ""
        Dim sql As String = ""

        getKENMEI()


        Call pubModule.BindGAICHU(cmbGAICHU)
        cmbGAICHU.SelectedIndex = 0

        GetNIPPODATA()
        clearCtrl()
    End Sub


    ''' <summary>
    ''' Writes the input controls to GNIPPO as one row, as an UPDATE of the selected AUTONO or an
    ''' INSERT, then reloads the grid.
    ''' </summary>
    Private Sub CallExec()

        Dim msg As String = ""
        Dim sql As String = ""
        Dim dt As New DataTable
        Dim naiyou As String = ""
        Dim updateFlg As Boolean
        Dim updID As String
        _execOK = False


        Dim kenmei As String = ""
        Dim iid As String = txtKenmeiID.Text
        Dim eda As String = txtKENMEIEDA.Text
        Dim tantou As String = pubModule._TANTOCD
        Dim forCD As String = ""
        Dim forNA As String = ""
        Dim nai As String = ""

        Dim kin As String = ""
        Dim ymd As String = ""
        Dim bunrui As String = ""
        Dim mokuhyou As String = ""
        Dim mokuhyou2 As String = ""
        Dim point As String = ""
        Dim TIME As String = ""
        Dim JIKAN As String = ""


        ymd = dtimeSAGYO.Value.ToString("yyyyMMdd")
        kenmei = txtKENMEI.Text
        naiyou = txtNAME.Text
        Dim s As String = cmbGAICHU.SelectedItem.ToString
        ' The combo item is "code:name", and only the code before the first colon is stored as
        ' GCD.
        forCD = s.Split(CChar(":")).GetValue(0)
        forNA = txtGAINAME.Text
        nai = txtBIKOU.Text
        kin = txtKINGAKU.Text
        TIME = numTIME.Value

        ' ROOTNO stays empty when no category is selected. The placeholder at index 0 yields "-".
        If cmbBUNRUI.SelectedIndex >= 0 Then
            Dim R As String = cmbBUNRUI.SelectedItem.ToString
            bunrui = R.Split(CChar(":")).GetValue(0)
        End If


        ' The full GNIPPO result is kept in dt because the update path later looks up the edited
        ' row's INDATE in it.
        sql = "SELECT GNIPPO"
        dt = pubModule.QueryDTData(sql, msg)

        ' When the reply contains "ERR051", a CREATE command with the full column list is sent
        ' before the write.
        If msg.IndexOf("ERR051") > -1 Then
            sql = "CREATE GNIPPO"
            sql &= " YMD,KENMEIID,KENMEIEDA,KENMEI,TANTO,ROOTNO,GCD,GNAME,NAMAE,KINGAKU,TIME,BIKOU,YOBI1,YOBI2,YOBI3,YOBI4,INDATE,UDATE"
            dt = pubModule.QueryDTData(sql, msg)
        End If
        updateFlg = False
        updID = lblAUTONO.Text

        ' An update needs both a selected row and the checked box; clearing the box turns an
        ' edited row into a new insert.
        If updID <> "" And chkUPDATE.Checked Then
            updateFlg = True
        End If

        '登録 or 更新
        Try
            If updateFlg Then
                ' Declining returns at once and skips the reset and reload at the end, so
                ' lblAUTONO keeps the selected ID.
                If pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.確認, "", "", "システムID:" & updID, naiyou) <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If
                sql = "UPDATE"
            Else
                sql = "INSERT"
            End If
            sql &= " GNIPPO"
            ' INSERT and UPDATE share this column list, and the 18 values below follow its order
            ' exactly. Single quotes in free text are doubled.
            sql &= " (YMD,KENMEIID,KENMEIEDA,KENMEI,TANTO,ROOTNO,GCD,GNAME,NAMAE,KINGAKU,TIME,BIKOU,YOBI1,YOBI2,YOBI3,YOBI4,INDATE,UDATE) VALUES ("
            sql &= "'" & ymd & "',"
            sql &= "'" & iid.Replace("'", "''") & "',"
            sql &= "'" & eda & "',"
            sql &= "'" & kenmei.Replace("'", "''") & "',"
            sql &= "'" & tantou & "',"
            sql &= "'" & bunrui & "',"

            sql &= "'" & forCD & "',"  '外注ｺｰﾄﾞ
            sql &= "'" & forNA.Replace("'", "''") & "',"  '外注名称
            sql &= "'" & naiyou.Replace("'", "''") & "',"  '作業内容
            sql &= "'" & kin.Replace("'", "''") & "',"  '金額
            sql &= "'" & TIME & "',"  '作業時間
            ' Line breaks in the remarks are stored as "<>".
            sql &= "'" & nai.Replace(vbCrLf, "<>").Replace("'", "''") & "'," '備考
            ' YOBI1 to YOBI4 are written from locals that are never assigned, so they always hold
            ' empty strings.
            sql &= "'" & mokuhyou & "',"
            sql &= "'" & mokuhyou2 & "',"
            sql &= "'" & point & "',"
            sql &= "'" & JIKAN & "',"

            If updateFlg Then
                Dim dRow() As DataRow
                ' The update keeps the row's original INDATE from the earlier full read and stamps
                ' UDATE with the current time.
                dRow = dt.Select("AUTONO=" & updID)
                sql &= "'" & dRow(0).Item("INDATE").ToString() & "',"
                sql &= "'" & Now.ToString() & "')"
                sql &= " WHERE AUTONO=" & updID
            Else
                ' A new row gets the current time as INDATE and an empty UDATE.
                sql &= "'" & Now.ToString() & "',"
                sql &= "'')"
            End If

            dt = pubModule.QueryDTData(sql, msg)
            ' Only the exact reply "OK" counts as success. Any other text is shown to the user.
            If msg <> "OK" Then
                pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, msg, Me.Text, "", "")
            Else
                _execOK = True
            End If

        Catch ex As Exception
            pubModule.PTS.SaveLog(ex.ToString)
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, ex.ToString, Me.Text, "", "")
        End Try

        ' This runs after success or failure (not after a declined update). It drops the row
        ' selection but leaves the input values in place.
        lblAUTONO.Text = ""
        GetNIPPODATA()
        calTotal()
    End Sub

    Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ViewKingaku()
        End If
    End Sub

    Private Sub ViewKingaku()
    End Sub

    Private Sub calTotal()

    End Sub
    ''' <summary>
    ''' Pressing Enter in the amount box moves focus to btnADD so the entry can be registered next.
    ''' </summary>
    Private Sub txtKINGAKU_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ViewKingaku()
            Me.btnADD.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter in the ID box looks up the project again with the current ID and branch.
    ''' </summary>
    Private Sub txtKenmeiID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKenmeiID.KeyDown
        If e.KeyCode = Keys.Enter Then
            getKENMEI()
        End If
    End Sub
    ''' <summary>
    ''' Looks up the project by IID and EDA. On a match it sets the name and rebuilds the category
    ''' combo from the estimate data. With no match it shows a message and leaves the name and combo
    ''' unchanged. The grid is not refreshed here.
    ''' </summary>
    Private Sub getKENMEI()
        Dim msg As String = ""
        Dim sql As String = ""
        Dim iid As String = ""
        Dim eda As String = ""
        Dim dt As New DataTable

        iid = txtKenmeiID.Text
        eda = txtKENMEIEDA.Text

        sql = "SELECT KENMEIM WHERE IID='" & iid.Replace("'", "''") & "' AND EDA='" & eda.Replace("'", "''") & "'"
        dt = pubModule.QueryDTData(sql, msg)

        If dt.Rows.Count > 0 Then
            txtKENMEI.Text = dt.Rows(0).Item("NAMAE").ToString

            Dim DTMitumori As New DataTable
            Dim DTKK As New DataTable

            ' The estimate table, its KK table and the recalculated view are built in sequence,
            ' each from the previous result. The grouping call then fills DTBUNRUI3, which
            ' supplies the combo entries.
            DTMitumori = pubModule.BindMitumori(iid, eda, Nothing, Nothing, Nothing, False)
            DTKK = pubModule.BindKK(DTMitumori, iid, eda, Nothing, Nothing, pubModule.HOJOMODE.MOTONE, PTSClass2005.PTSClass.MARUMEKETA.一円, PTSClass2005.PTSClass.MARUMEKETA.一円)
            DTMitumori = pubModule.retViewDT(DTMitumori, DTKK, pubModule.HOJOMODE.MOTONE, True, PTSClass2005.PTSClass.MARUMEKETA.一円, PTSClass2005.PTSClass.MARUMEKETA.一円, Nothing)


            Dim dRow() As DataRow
            dRow = DTMitumori.Select("", "")

            Dim DTBUNRUI As New DataTable
            Dim DTBUNRUI2 As New DataTable
            Dim DTBUNRUI3 As New DataTable
            DTBUNRUI = pubModule.pubGroupBunrui(dRow, DTKK, Nothing, Nothing, Nothing, Nothing, DTBUNRUI2, DTBUNRUI3)
            cmbBUNRUI.Items.Clear()

            ' The placeholder is always index 0, which cmbBUNRUI_SelectedIndexChanged ignores.
            cmbBUNRUI.Items.Add("-:選択無し")

            Dim itemName As String = ""
            For i As Integer = 0 To DTBUNRUI3.Rows.Count - 1
                itemName = ""
                ' Each entry is "ROOTNO:NAMAE", and both readers split it on the colon.
                itemName = DTBUNRUI3.Rows(i).Item("ROOTNO").ToString & ":"
                itemName &= DTBUNRUI3.Rows(i).Item("NAMAE").ToString
                cmbBUNRUI.Items.Add(itemName)
            Next

        Else
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, "入力の件名IDに該当する件名がありません。 " & msg, "件名データ取得エラー", "", "")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The project fields change and reload only when the selector closes with OK.
    ''' </summary>
    Private Sub btnKenmei_Click(sender As Object, e As EventArgs) Handles btnKenmei.Click
        Using f As New frmSelectKenmei
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtKenmeiID.Text = f.KENMEIID
                txtKENMEIEDA.Text = f.KENMEIEDA
                Call getKENMEI()
            End If
        End Using
    End Sub

    Private Sub GetNIPPODATA()

        Dim msg As String = ""
        Dim sql As String = ""
        Dim colName As String = ""
        Dim dt As New DataTable

        colName = "GNIPPO"
        sql = "SELECT " & colName & " WHERE AUTONO>0 ORDER BY YMD"
        _dtNIPPO = pubModule.QueryDTData(sql, msg)

        ' With no result the grid keeps its previous contents.
        If _dtNIPPO Is Nothing Then
            Exit Sub
        End If

        ' With fewer than three columns the expected columns are added, so the KENMEIID/KENMEIEDA
        ' filter in SetDG_GAINIPPO can still run and shows an empty grid.
        If _dtNIPPO.Columns.Count < 3 Then
            _dtNIPPO.Columns.Add("YMD")
            _dtNIPPO.Columns.Add("KENMEIID")
            _dtNIPPO.Columns.Add("KENMEIEDA")
            _dtNIPPO.Columns.Add("KENMEI")
            _dtNIPPO.Columns.Add("TANTO")
            _dtNIPPO.Columns.Add("GCD")
            _dtNIPPO.Columns.Add("GNAME")
            _dtNIPPO.Columns.Add("KINGAKU")
            _dtNIPPO.Columns.Add("TIME")
            _dtNIPPO.Columns.Add("BIKOU")
            _dtNIPPO.Columns.Add("NAMAE")
            _dtNIPPO.Columns.Add("ROOTNO")
            _dtNIPPO.Columns.Add("AUTONO")
        End If

        Call SetDG_GAINIPPO()

    End Sub

    Private Sub cmbGAICHU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGAICHU.SelectedIndexChanged
        If cmbGAICHU.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Takes the text between the first and second colon of the "code:name" item as the vendor
        ' name.
        txtGAINAME.Text = cmbGAICHU.SelectedItem.ToString.Split(CChar(":")).GetValue(1)
    End Sub


    ''' <summary>
    ''' Resets the inputs so the next btnADD inserts a new row. Selecting vendor index 0 fires the
    ''' change handler, which fills txtGAINAME, so the name is blanked again last.
    ''' </summary>
    Private Sub clearCtrl()

        txtNAME.Text = ""
        txtKINGAKU.Text = ""
        txtBIKOU.Text = ""
        chkUPDATE.Checked = False
        lblAUTONO.Text = ""
        numTIME.Value = 0
        If cmbBUNRUI.Items.Count > 0 Then
            cmbBUNRUI.SelectedIndex = 0
        End If
        If cmbGAICHU.Items.Count > 0 Then
            cmbGAICHU.SelectedIndex = 0
        End If
        txtGAINAME.Text = ""
    End Sub
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        clearCtrl()
    End Sub

    Private Sub btnJUCHUADD_Click(sender As Object, e As EventArgs) Handles btnJUCHUADD.Click
    End Sub
    ''' <summary>
    ''' Builds the nine grid columns and shows the _dtNIPPO rows that belong to the current project.
    ''' </summary>
    Private Sub SetDG_GAINIPPO()

        Dim i As Integer = 0
        Dim wCol(99) As pubModule.ColData

        wCol(i).setProperty("YMD", "作業日", 70, pubModule.ColData.TYPES.str, False, True, False)
        i += 1
        wCol(i).setProperty("ROOTNO", "登録先分類ｺｰﾄﾞ", 80, pubModule.ColData.TYPES.str, True, True, True)
        i += 1
        wCol(i).setProperty("GCD", "外注ｺｰﾄﾞ", 110, pubModule.ColData.TYPES.str, False, True, False)
        i += 1
        wCol(i).setProperty("GNAME", "外注先名称", 110, pubModule.ColData.TYPES.str, True, True, True)
        i += 1
        wCol(i).setProperty("NAMAE", "作業内容名称", 200, pubModule.ColData.TYPES.str, True, True, False)
        i += 1
        wCol(i).setProperty("KINGAKU", "作業金額", 80, pubModule.ColData.TYPES.str, False, True, False)
        i += 1
        wCol(i).setProperty("TIME", "作業時間", 80, pubModule.ColData.TYPES.str, False, True, False)
        i += 1
        wCol(i).setProperty("BIKOU", "備考", 200, pubModule.ColData.TYPES.str, False, True, False)
        i += 1
        wCol(i).setProperty("AUTONO", "ｼｽﾃﾑID", 60, pubModule.ColData.TYPES.str, True, False, False)
        i += 1

        ' i is 9 after the last column, so the 100-slot array is trimmed to nine entries.
        ReDim Preserve wCol(i - 1)

        Dim dt As New DataTable

        Try

            Dim dtGrid As New DataTable

            Dim aryDgCol(wCol.Length - 1) As String
            Dim aryDgColName(wCol.Length - 1) As String

            ' dtGrid has only these nine columns, so ImportRow copies the matching fields by name
            ' and drops the rest, such as KENMEI and TANTO.
            For i = 0 To wCol.Length - 1
                dtGrid.Columns.Add(wCol(i).COLNAME)
                aryDgCol(i) = wCol(i).GetColText
                aryDgColName(i) = wCol(i).COLNAME
            Next

            Dim motoCol As String = ""
            Dim whereStr As String = ""

            Dim dRow() As DataRow
            ' The filter uses the current text box values, not the fields set in Init.
            dRow = _dtNIPPO.Select("KENMEIID='" & txtKenmeiID.Text & "' AND KENMEIEDA='" & txtKENMEIEDA.Text & "'")
            For i = 0 To dRow.Length - 1
                dtGrid.ImportRow(dRow(i))
            Next

            pubModule.PTS.GridBind(dtGrid, DataGridView1, aryDgCol, True, True, aryDgColName, True, False, True)

        Catch ex As Exception
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.強調, ex.ToString, "外注実績データ取得エラー", "", "")
            pubModule.PTS.SaveLog(ex.ToString)
        End Try

    End Sub




    ''' <summary>
    ''' Index 0 is the placeholder. Any other category copies its name part into the work content
    ''' box.
    ''' </summary>
    Private Sub cmbBUNRUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBUNRUI.SelectedIndexChanged
        If cmbBUNRUI.SelectedIndex <= 0 Then
            Exit Sub
        End If
        txtNAME.Text = cmbBUNRUI.SelectedItem.ToString.Split(CChar(":")).GetValue(1)
    End Sub
End Class
