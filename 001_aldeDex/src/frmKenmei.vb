Imports PTSClass2005.PTSClass

Public Class frmKenmei
    ''' <summary>
    ''' Caption list for a column layout, one "caption,width" string per entry with an optional
    ''' third field name. BindKOUJIKoumoku fills it and BindHYOUSHI resets it to 100 empty slots.
    ''' </summary>
    Private _ColName() As String
    Private _KENMEIID As String = ""

    ''' <summary>
    ''' Holds the active KENMEIM rows, meaning those whose DELMARK is null or empty. It is reloaded
    ''' after the form loads and after each save, delete and copy. BindKenmei filters this copy in
    ''' memory instead of querying again, and btnADD_Click counts its rows for the 体験 limit.
    ''' </summary>
    Private _dtKenmei As New DataTable
    ''' <summary>
    ''' Holds the cover rows that GetMainData returned for the record most recently loaded through
    ''' the SEL button.
    ''' </summary>
    Private _dtHyoshi As New DataTable
    ''' <summary>
    ''' Prepares the form before InitOriginal fills the combos. clsCtrl runs here while cmbJUCHU may
    ''' still have no items, which is why clsCtrl guards its SelectedIndex assignment with an item
    ''' count.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubModule.pubNew(Me, Nothing)
        clsCtrl()
    End Sub
    ''' <summary>
    ''' Disables the form while the wait dialog is up, so no button can fire against half-filled
    ''' combos or an empty grid before loading finishes.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'ｳｪｲﾄダイアログ表示
        Dim dlg As New Waitdialog
        dlg.Show()
        ' Refresh paints the dialog immediately, because the loading calls that follow run on the
        ' UI thread and would otherwise block the first paint.
        dlg.Refresh()
        Me.Enabled = False

        Init()
        InitOriginal()

        Me.Enabled = True
        dlg.Close()
    End Sub
    ''' <summary>
    ''' Turns a set of KENMEIM rows into the main list grid. It builds a DataTable whose columns
    ''' come from the ColData definitions, copies each source row into it by column name, and hands
    ''' it to PTS.GridBind. Every caller passes rows already sorted by AUTONO descending, so the
    ''' newest record appears first.
    ''' </summary>
    Private Sub BindData(ByVal drMain() As DataRow)
        ' The array is sized for 100 definitions as scratch space. To add a column, add another
        ' setProperty call followed by n = n + 1; the ReDim below then trims the array to the
        ' columns actually defined.
        Dim col(99) As pubModule.ColData
        Dim n As Integer = 0
        col(n).setProperty("IID", "件名ID", 70, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1
        col(n).setProperty("EDA", "枝番", 50, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1
        col(n).setProperty("NAMAE", "件名名称", 200, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1
        col(n).setProperty("JUSHO", "住所", 200, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1
        col(n).setProperty("KOUKI", "工期", 170, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1
        col(n).setProperty("AUTONO", "ｼｽﾃﾑID", 60, pubModule.ColData.TYPES.str, False, True, False)
        n = n + 1

        ' After the last increment, n equals the number of defined columns, so the upper bound is
        ' n - 1. With the six columns above, col keeps indexes 0 to 5.
        ReDim Preserve col(n - 1)

        Try
            Dim dt As New DataTable

            ' clms holds the header text from GetColText and names holds the field names. Index i
            ' in both arrays refers to the same column, and GridBind receives them side by side.
            Dim clms() As String = New String(col.Length - 1) {}
            Dim names() As String = New String(col.Length - 1) {}
            For i As Integer = 0 To col.Length - 1
                dt.Columns.Add(col(i).COLNAME)
                clms(i) = col(i).GetColText
                names(i) = col(i).COLNAME
            Next
            'データを抽出し、dgridviewに表示する　-------------------
            For r As Integer = 0 To drMain.Length - 1
                Dim drow As DataRow
                drow = dt.NewRow
                For c As Integer = 0 To col.Length - 1
                    Select Case col(c).COLNAME
                        Case "###"
                            drow(col(c).COLNAME) = (CDec(drMain(r)("TANKA").ToString) * CDec(drMain(r)("ZANSU").ToString)).ToString("#,##0.0")
                        Case "###"
                        Case "KOUKI"
                            ' KOUKI is not stored as a column; it is composed for display. A
                            ' KOUKIS of "A" and a KOUKIE of "B" show as "A～B", and two empty
                            ' values show as "～" alone.
                            drow(col(c).COLNAME) = drMain(r)("KOUKIS").ToString & "～" & drMain(r)("KOUKIE").ToString
                        ' Every other column is read from the source row under the same name. A
                        ' source row that lacks such a column makes the DataRow indexer throw, and
                        ' the Catch below reports that as a load error.
                        Case Else
                            drow(col(c).COLNAME) = drMain(r)(col(c).COLNAME).ToString
                    End Select
                Next

                dt.Rows.Add(drow)
            Next
            PTS.GridBind(dt, DataGridView1, clms, True, True, names, True, False, True)
        Catch ex As Exception
            ' The message box shows only ex.Message, while the log receives ex.ToString, which
            ' includes the stack trace.
            PTS.ShowMsg(MsgType.Err, ex.Message, "件名データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clearing also empties lblAUTONO, so the next press of the ADD button inserts a new record
    ''' instead of updating the one that was loaded.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsCtrl()

    End Sub

    ''' <summary>
    ''' Reacts only to clicks on button columns in data rows; RowIndex is -1 for the header row. The
    ''' SEL button loads the clicked record into the editor and its related grids, and the DEL
    ''' button marks the record as deleted after confirmation.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then

            Dim AUTONO As String = ""
            Dim NAME As String = ""
            Dim KAIHATSUSHABANGO As String = ""
            Dim IID As String = ""
            ' These cells are read by position, but AUTONO is read by name. The positions
            ' therefore depend on the column layout that GridBind produces, and reordering the
            ' columns in BindData changes which values end up in NAME, KAIHATSUSHABANGO and IID.
            NAME = DataGridView1.Rows(e.RowIndex).Cells(3).Value
            KAIHATSUSHABANGO = DataGridView1.Rows(e.RowIndex).Cells(1).Value
            IID = DataGridView1.Rows(e.RowIndex).Cells(2).Value
            Dim cmd As String = ""
            Dim err As String = ""
            Dim dt As New DataTable
            AUTONO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    ' The DELMARK condition returns nothing for a record already marked deleted,
                    ' so the editor is left unchanged when the row count is zero.
                    cmd = "SELECT KENMEIM WHERE AUTONO=" & AUTONO & " AND (DELMARK IS NULL OR DELMARK='')"
                    dt = pubModule.QueryDTData(cmd, err)
                    If dt.Rows.Count > 0 Then
                        '見積書の情報を取得し、フォームの情報にセットしてEDITモードに
                        lblAUTONO.Text = AUTONO
                        txtID.Text = dt.Rows(0)("IID").ToString
                        txtEDA.Text = dt.Rows(0)("EDA").ToString
                        txtNAME.Text = dt.Rows(0)("NAMAE").ToString
                        txtFURIGANA.Text = dt.Rows(0)("FURIGANA").ToString

                        txtYUBIN.Text = dt.Rows(0)("YUBIN").ToString
                        txtJUSHO.Text = dt.Rows(0)("JUSHO").ToString
                        txtTEL.Text = dt.Rows(0)("TEL").ToString
                        txtKOUKIS.Text = dt.Rows(0)("KOUKIS").ToString
                        txtKOUKIE.Text = dt.Rows(0)("KOUKIE").ToString
                        txtBIKOU.Text = dt.Rows(0)("BIKOU").ToString
                        txtKINGAKU.Text = dt.Rows(0)("TKINGAKU").ToString
                        txtDATE.Text = dt.Rows(0)("MDATE").ToString
                        ' Combo items have the form "code:name", so the code before the colon is
                        ' compared with the stored TSAKI. For example, an item "3:X" matches a
                        ' TSAKI of "3". If no item matches, the current selection stays as it is.
                        For i As Integer = 0 To cmbJUCHU.Items.Count - 1
                            If cmbJUCHU.Items(i).ToString.Split(":").GetValue(0) = dt.Rows(0)("TSAKI").ToString Then
                                ' Setting SelectedIndex raises cmbJUCHU_SelectedIndexChanged,
                                ' which writes the name part of the item into TextBox1. The
                                ' assignment after the loop then replaces that text, so TextBox1
                                ' ends up holding the stored TSAKI value unchanged.
                                cmbJUCHU.SelectedIndex = i
                                Exit For
                            End If
                        Next
                        TextBox1.Text = dt.Rows(0)("TSAKI").ToString
                        Dim dtMain As New DataTable
                        ' dtMain is fetched once and passed to each later step. Each call consumes
                        ' the result of the one before it (dtMain, then dtMITU, then dtKoji, then
                        ' DataGridView2), so the order of these calls must stay as it is.
                        dtMain = pubModule.GetMainDT(txtID.Text, txtEDA.Text)
                        Dim dtMITU As New DataTable
                        Dim mituFlg As Boolean = False
                        dtMITU = pubModule.BindMitumori(txtID.Text, txtEDA.Text, Nothing, Nothing, dtMain, mituFlg)
                        Dim dtKoji As New DataTable
                        dtKoji = pubModule.BindKK(dtMITU, txtID.Text, txtEDA.Text, Nothing, dtMain, pubModule.HOJOMODE.URINE, CType(1, MARUMEKETA), CType(1, MARUMEKETA))
                        pubModule.BindKK(dtKoji, Me.DataGridView2, False, False, False)

                        BindHYOUSHI(txtID.Text, txtEDA.Text, dtMain)

                    End If
                ' Deletion takes two confirmations when the record's MITU_ table has active rows,
                ' and one confirmation otherwise.
                Case "DEL"
                    If PTS.ShowMsg(MsgType.Delete, "", "", "システムID：" & AUTONO, NAME) = Windows.Forms.DialogResult.Yes Then
                        '見積もりデータがあるか？
                        cmd = "SELECT MITU_" & KAIHATSUSHABANGO & "-" & IID
                        cmd &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                        dt = pubModule.QueryDTData(cmd, err)
                        ' Kousin starts as Yes so that a record without detail rows is deleted
                        ' after the first confirmation alone.
                        Dim Kousin As DialogResult = Windows.Forms.DialogResult.Yes
                        If dt.Rows.Count > 0 Then
                            Kousin = MessageBox.Show("見積りデータがある件名です。すべて削除してもよろしいですか？", "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        End If
                            If Kousin = Windows.Forms.DialogResult.Yes Then
                                ' The record is marked rather than removed: DELMARK becomes '1'.
                                ' Every list query in this form skips rows that have a DELMARK, so
                                ' the record disappears from the grid.
                                cmd = "UPDATE"
                                cmd &= " KENMEIM"
                                cmd &= " (DELMARK) VALUES ('1')"
                                cmd &= " WHERE AUTONO=" & AUTONO
                                dt = pubModule.QueryDTData(cmd, err)
                                ' QueryDTData reports success by setting err to "OK". Any other
                                ' text is treated as the error message.
                                If err = "OK" Then
                                    PTS.ShowMsg(MsgType.Info, "削除しました。", Application.ProductName, "", "")
                                    ' The list is reloaded from the server so the grid no longer
                                    ' shows the marked record. The editor fields are not cleared
                                    ' here.
                                    cmd = "SELECT KENMEIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO DESC"
                                    _dtKenmei = pubModule.QueryDTData(cmd, err)
                                    Dim dr() As DataRow = _dtKenmei.Select("", "AUTONO DESC")
                                    BindData(dr)
                                Else
                                    PTS.ShowMsg(MsgType.Err, "エラーが発生しました！ " & err, Application.ProductName, "", "")
                                End If
                            Else
                                PTS.ShowMsg(MsgType.Info, "削除をキャンセルしました。", "件名削除処理", "", "")
                            End If
                    End If
                Case Else
            End Select

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        txtID.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' In the 体験 run mode the number of active records is capped at three. Because the count comes
    ''' from _dtKenmei, deleting a record frees a slot. The check runs before CallExec chooses
    ''' between insert and update, so at the cap, saving changes to an existing record is refused as
    ''' well.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Select Case pubModule._Run_mode
            Case pubModule.RunMode.体験
                If _dtKenmei.Rows.Count >= 3 Then
                    PTS.ShowMsg(MsgType.Err, "試用版ご利用の場合、件名登録数は３件までになります。", "試用版制限", "", "")
                    Exit Sub
                End If
            ' The 標準 mode has no limit, and any other mode also falls through to the save.
            Case pubModule.RunMode.標準
        End Select

        CallExec()
    End Sub
    ''' <summary>
    ''' Fills the staff and destination combos from _dtSHAIN and _dtTSAKIM, then loads the active
    ''' record list into the grid. It runs only from frm_Load, so the combos keep these entries
    ''' until the form is opened again.
    ''' </summary>
    Private Sub InitOriginal()
        Me.Text = "件名情報　登録･修正フォーム"

        Dim drMain() As DataRow
        Dim ret As String
        Dim cmd As String = ""
        Dim i As Integer

        ret = ""
        cmbF_TANTO.Items.Clear()
        cmbTANTO.Items.Clear()

        ' The filter combo starts with a "-" entry, which BindKenmei treats as no staff filter.
        ' cmbTANTO has no such entry, so its items line up one-to-one with the staff rows.
        cmbF_TANTO.Items.Add("-:絞り込みなし")

        For i = 0 To _dtSHAIN.Rows.Count - 1
            cmbF_TANTO.Items.Add(_dtSHAIN.Rows(i)("IID").ToString & ":" & _dtSHAIN.Rows(i)("NAMAE").ToString)
            cmbTANTO.Items.Add(_dtSHAIN.Rows(i)("IID").ToString & ":" & _dtSHAIN.Rows(i)("NAMAE").ToString)
        Next
        For i = 0 To cmbTANTO.Items.Count - 1
            ' Preselects the staff entry whose code, the part before the colon, equals _TANTOCD.
            ' CallExec saves this selection as SHAIN.
            If _TANTOCD = cmbTANTO.Items(i).ToString.Split(":").GetValue(0) Then
                cmbTANTO.SelectedIndex = i
                Exit For
            End If
        Next
        '提出先
        cmbTSAKI.Items.Clear()
        ' cmbTSAKI is used for filtering, and its "-" entry means no filter. cmbJUCHU is used for
        ' editing, and its index 0 entry is the one that clsCtrl and btnJUCHU_Click select to
        ' reset it.
        cmbTSAKI.Items.Add("-:絞り込みなし")
        For i = 0 To _dtTSAKIM.Rows.Count - 1
            cmbTSAKI.Items.Add(_dtTSAKIM.Rows(i)("IID").ToString & ":" & _dtTSAKIM.Rows(i)("NAMAE").ToString)
        Next
        cmbJUCHU.Items.Clear()
        cmbJUCHU.Items.Add("-:未定")
        For i = 0 To _dtTSAKIM.Rows.Count - 1
            cmbJUCHU.Items.Add(_dtTSAKIM.Rows(i)("IID").ToString & ":" & _dtTSAKIM.Rows(i)("NAMAE").ToString)
        Next

        If ret.Split(":").GetValue(0) = "NG" Then
            PTS.ShowMsg(MsgType.Err, "サーバーと接続できません。サーバープログラムを確認して再起動してください。", "接続エラー", "", "")
            Exit Sub
        Else

            ' Checking chkAuto runs its handler, which locks txtID. New records therefore get a
            ' generated ID unless the user unchecks the box.
            chkAuto.Checked = True
            'アクティブ中の最新件名をデータグリッドビューにセット
            cmd = "SELECT KENMEIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO DESC"
            _dtKenmei = pubModule.QueryDTData(cmd, ret)
            drMain = _dtKenmei.Select("", "AUTONO DESC")
            BindData(drMain)

        End If

    End Sub
    ''' <summary>
    ''' Saves the editor fields to KENMEIM. An empty lblAUTONO means INSERT and a filled one means
    ''' UPDATE of that AUTONO; both share one column list. After a successful save it makes sure the
    ''' record's MITU_IID-EDA table exists and clears the editor. The list is then reloaded, both
    ''' after success and after a handled exception.
    ''' </summary>
    Private Sub CallExec()
        Dim dtrs() As DataRow
        Dim cmd As String = ""
        Dim AUTONO As String = lblAUTONO.Text
        Dim IID As String = ""
        Dim FURIGANA As String = ""
        Dim EDA As String = ""
        Dim dt As New DataTable
        Dim NAMAE As String = ""
        Dim YUBIN As String = ""
        Dim JUSHO As String = ""
        Dim TEL As String = ""
        Dim BIKOU As String = ""
        Dim KIGEN As String = ""
        Dim KOUKIE As String = ""
        Dim KOUKIS As String = ""
        Dim TANTO As String = ""
        Dim TSAKI As String = ""
        Dim ret As String = ""
        Dim MDATE As String = ""
        Dim KINGAKU As String = ""
        Dim NEBIKI As String = ""
        Dim TKINGAKU As String = ""

        Try
            IID = txtID.Text
            NAMAE = txtNAME.Text
            FURIGANA = txtFURIGANA.Text
            YUBIN = txtYUBIN.Text
            JUSHO = txtJUSHO.Text
            TEL = txtTEL.Text
            BIKOU = txtBIKOU.Text
            ' YKIGEN is set to today's date as yyyyMMdd on every save, including updates, so the
            ' stored value is always overwritten.
            KIGEN = Now.ToString("yyyyMMdd")
            EDA = txtEDA.Text
            If EDA = "" Then
                EDA = "1"
            End If
            MDATE = txtDATE.Text
            KOUKIS = txtKOUKIS.Text
            KOUKIE = txtKOUKIE.Text
            ' KINGAKU and TKINGAKU both take the value from txtKINGAKU, so after a save the two
            ' columns hold the same text.
            TKINGAKU = txtKINGAKU.Text
            KINGAKU = txtKINGAKU.Text

            TSAKI = TextBox1.Text
            ' TANTO defaults to _TANTOCD and is replaced by the code part of the cmbTANTO
            ' selection whenever one is selected.
            TANTO = _TANTOCD

            If cmbTANTO.SelectedIndex >= 0 Then
                TANTO = cmbTANTO.SelectedItem.ToString.Split(":").GetValue(0)
            End If
            If AUTONO <> "" Then
                '件名IDの変更をチェックする。
                If PTS.ShowMsg(MsgType.Update, "", "", "システムID:" & AUTONO, NAMAE) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                cmd = "UPDATE"
                '保存されている値引きはそのまま残す
                NEBIKI = pubModule.QueryDTData("SELECT KENMEIM WHERE AUTONO=" & AUTONO, ret).Rows(0)("NEBIKI").ToString
            Else
                cmd = "INSERT"
                '自動ID作成がONの場合件名IDをKYYMM--としてKYYMM0000-9999までの最終NOを取得して採番する
                If chkAuto.Checked Then
                    Dim dtID As New DataTable
                    Dim Ym As String = "K" & Now.ToString("yy") & Now.ToString("MM")
                    dtID = pubModule.QueryDTData("SELECT KENMEIM WHERE IID>'" & Ym & "0000' AND IID<'" & Ym & "9999' ORDER BY IID DESC", ret)
                    If dtID.Rows.Count > 0 Then
                        ' Substring(5) removes the 5-character prefix. CInt needs the rest of the
                        ' ID to be numeric; otherwise the exception goes to the Catch below.
                        IID = Ym & (CInt(dtID.Rows(0)("IID").ToString.Substring(5)) + 1).ToString("0000")
                    Else
                        IID = Ym & "0001"
                    End If
                    EDA = "1"

                End If
            End If
            ' One statement text serves both commands, because cmd already starts with "UPDATE" or
            ' "INSERT". Free-text fields have their single quotes doubled so the quotes stay
            ' inside the string literal.
            cmd &= " KENMEIM (IID,EDA,NAMAE,FURIGANA,YUBIN,JUSHO,TEL,KOUKIS,KOUKIE,YKIGEN,BIKOU,SHAIN,TSAKI,MDATE,KINGAKU,NEBIKI,TKINGAKU) VALUES ("
            cmd &= "'" & IID & "',"
            cmd &= "'" & EDA & "',"
            cmd &= "'" & NAMAE.Replace("'", "''") & "',"
            cmd &= "'" & FURIGANA.Replace("'", "''") & "',"
            cmd &= "'" & YUBIN.Replace("'", "''") & "',"
            cmd &= "'" & JUSHO.Replace("'", "''") & "',"
            cmd &= "'" & TEL.Replace("'", "''") & "',"
            cmd &= "'" & KOUKIS & "',"
            cmd &= "'" & KOUKIE & "',"
            cmd &= "'" & KIGEN & "',"
            cmd &= "'" & BIKOU.Replace("'", "''") & "',"
            cmd &= "'" & TANTO & "',"
            cmd &= "'" & TSAKI & "',"
            cmd &= "'" & MDATE & "',"
            cmd &= "'" & KINGAKU & "',"
            cmd &= "'" & NEBIKI & "',"
            cmd &= "'" & TKINGAKU & "')"

            If AUTONO <> "" Then cmd &= " WHERE AUTONO=" & AUTONO
            dt = pubModule.QueryDTData(cmd, ret)
            ' On failure the server's status text is shown and the editor keeps its contents,
            ' because clsCtrl runs only on success.
            If ret <> "OK" Then
                PTS.ShowMsg(MsgType.Err, ret, Me.Text, "", "")
            Else

                Dim dtMITU As New DataTable
                ' Each record has its own detail table, named MITU_ followed by IID, "-" and EDA.
                ' When the SELECT status contains ERR051, the table is created with the column
                ' list below and then selected again.
                cmd = "SELECT MITU_" & IID & "-" & EDA
                cmd &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                cmd &= " ORDER BY VIEWNO"
                dtMITU = pubModule.QueryDTData(cmd, ret)
                If ret.IndexOf("ERR051") > -1 Then
                    cmd = "CREATE MITU_" & IID & "-" & EDA
                    cmd &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
                    cmd &= ",HOJOMODE,TMPNO,RITSU"
                    cmd &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR"
                    cmd &= ",PLUSTANKA,SHAIN,DELMARK"
                    cmd &= ",YOBI1,YOBI2,CHG,INDATE,UDATE"
                    cmd &= ",RO,BU,HO,H1,H2,H3,ROWNO"

                    dt = pubModule.QueryDTData(cmd, ret)

                    cmd = "SELECT MITU_" & IID & "-" & EDA
                    cmd &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    cmd &= " ORDER BY VIEWNO"
                    dtMITU = pubModule.QueryDTData(cmd, ret)
                End If

                PTS.ShowMsg(MsgType.Info, "件名情報を登録しました。", My.Application.Info.ProductName, "", "")
                ' Clearing lblAUTONO and the fields means the next save starts as a fresh INSERT.
                lblAUTONO.Text = ""
                clsCtrl()
            End If
        Catch ex As Exception
            PTS.ShowMsg(MsgType.Err, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try
        ' The query orders by AUTONO ascending, and Select then re-sorts the rows by AUTONO
        ' descending, so the grid order matches the other callers of BindData.
        cmd = "SELECT KENMEIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
        _dtKenmei = pubModule.QueryDTData(cmd, ret)
        dtrs = _dtKenmei.Select("", "AUTONO DESC")
        BindData(dtrs)
    End Sub

    ''' <summary>
    ''' Returns the editor to its empty state. The branch number is set to "1" and lblAUTONO is
    ''' emptied, which makes the next CallExec an INSERT. Binding a new empty DataTable clears both
    ''' detail grids.
    ''' </summary>
    Private Sub clsCtrl()
        txtID.Text = ""
        txtNAME.Text = ""
        txtFURIGANA.Text = ""
        txtYUBIN.Text = ""
        txtJUSHO.Text = ""
        txtTEL.Text = ""
        txtEDA.Text = "1"
        txtKOUKIS.Text = ""
        txtKOUKIE.Text = ""
        txtBIKOU.Text = ""
        txtDATE.Text = ""
        txtKINGAKU.Text = ""
        cmbF_TANTO.Text = ""
        ' Selecting index 0 raises cmbJUCHU_SelectedIndexChanged, which copies the name part of
        ' that first item into TextBox1.
        If cmbJUCHU.Items.Count > 0 Then cmbJUCHU.SelectedIndex = 0
        lblAUTONO.Text = ""
        TreeView1.Nodes.Clear()
        Dim dt As New DataTable
        Me.dgHYOUSHI.DataSource = dt
        Me.DataGridView2.DataSource = dt
    End Sub

    Private Sub btnADDTANTO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim p As New frmShain
        p.FormView = True
        p.WindowState = FormWindowState.Normal

        p.Show()

    End Sub

    ''' <summary>
    ''' With automatic numbering on, txtID is both disabled and read-only. On insert CallExec
    ''' replaces its value with a generated ID, but on update the loaded ID is still written.
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        If chkAuto.Checked Then
            txtID.Enabled = False
            txtID.ReadOnly = True
        Else
            txtID.Enabled = True
            txtID.ReadOnly = False


        End If
    End Sub


    ''' <summary>
    ''' Pressing Enter passes the sending control to PTS.NextFocus, and every other key is left
    ''' alone. The KeyDown handlers below follow the same pattern for their own controls.
    ''' </summary>
    Private Sub txtBIKOU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBIKOU.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub


    Private Sub txtFURIGANA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFURIGANA.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub


    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtJUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtTEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTEL.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtYUBIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYUBIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtEDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEDA.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtKIGEN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtKOUKIE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOUKIE.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    Private Sub txtKOUKIS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOUKIS.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub

    ''' <summary>
    ''' Copies the record currently shown in the editor to a new key. Answering Yes keeps the IID
    ''' and uses the next branch number; answering No and then Yes generates a new IID with branch
    ''' 1; any other answer cancels. It then copies the KENMEIM row, the HYOUSHIM rows and the
    ''' detail rows from the source key to the target key.
    ''' </summary>
    Private Sub btnCOPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOPY.Click
        'データグリッドビューで選択中のデータを項目にセットする。

        Dim dtrs() As DataRow
        Dim dtMain As DataTable
        Dim cmd As String = ""
        ' ioID and EDA hold the source key taken from the editor. IID and ioEDA become the target
        ' key, and each copy step below reads from the source and writes to the target.
        Dim EDA As String = txtEDA.Text
        Dim ioID As String = txtID.Text
        Dim IID As String = txtID.Text

        Dim ioEDA As String = ""
        Dim err As String = ""
        Dim dt As New DataTable
        Dim dtKenmei As New DataTable
        Dim Msg As String = ""
        '枝番号を増やしてコピーする
        Msg = "枝番を増加してコピーしますか？" & vbCrLf & "　(入力済みのデータはすべて新しいIDでコピーされます)"
        Dim result As DialogResult = MessageBox.Show(Msg, "件名データコピー確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            'コピーデータ枝番を作成の場合、指定された件名の最終枝番を取得し子番号+１を枝番号にする。
            lblAUTONO.Text = ""
            If EDA <> "" Then
                If IsNumeric(EDA) Then
                    ' Deleted branches are not filtered out, so the new branch number follows the
                    ' last row of any branch. For example, existing branches 1 and 2 give 3. If no
                    ' row exists for the IID, the method stops and nothing is copied.
                    cmd = "SELECT KENMEIM WHERE IID='" & IID & "' ORDER BY EDA"
                    dtKenmei = pubModule.QueryDTData(cmd, err)
                    If dtKenmei.Rows.Count = 0 Then Exit Sub
                    txtEDA.Text = CInt(dtKenmei.Rows(dtKenmei.Rows.Count - 1)("EDA").ToString) + 1
                Else
                    ' A non-numeric or empty branch in the editor makes the target branch "1"
                    ' under the same IID.
                    txtEDA.Text = "1"
                End If
            Else
                txtEDA.Text = "1"
            End If
            ioEDA = txtEDA.Text
        ElseIf result = Windows.Forms.DialogResult.No Then
            'コピーデータ新規の場合新しくIIDから採番
            Msg = "新しく件名IDを作成してコピーしますか？" & vbCrLf & "　「いいえ」でコピーをキャンセルします。"
            result = MessageBox.Show(Msg, "件名データコピー確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
            Else
                Exit Sub
            End If
            Dim dtID As New DataTable
            ' Uses the same month-prefixed numbering as CallExec: the highest suffix of this month
            ' plus 1, or 0001 when there is none.
            Dim Ym As String = "K" & Now.ToString("yy") & Now.ToString("MM")
            dtID = pubModule.QueryDTData("SELECT KENMEIM WHERE IID>'" & Ym & "0000' AND IID<'" & Ym & "9999' ORDER BY IID DESC", err)
            If dtID.Rows.Count > 0 Then
                IID = Ym & (CInt(dtID.Rows(0)("IID").ToString.Substring(5)) + 1).ToString("0000")
            Else
                IID = Ym & "0001"
            End If
            ioEDA = "1"

        End If
        Dim PBAR As New Waitdialog
        PBAR.Show()
        PBAR.Refresh()
        PBAR.StatusMes = "件名データのコピー中です・・・"
        PBAR.Refresh()
        '件名データのコピー
        cmd = "SELECT KENMEIM WHERE IID='" & ioID & "' AND EDA='" & EDA & "'"
        dtKenmei = pubModule.QueryDTData(cmd, err)
        If dtKenmei.Rows.Count > 0 Then
            cmd = "INSERT"
            cmd &= " KENMEIM (IID,EDA,NAMAE,FURIGANA,YUBIN,JUSHO,TEL,KOUKIS,KOUKIE,YKIGEN,BIKOU"
            cmd &= ",SHAIN,TSAKI,MDATE,KINGAKU,NEBIKI,TKINGAKU) VALUES ("
            cmd &= "'" & IID & "',"
            cmd &= "'" & ioEDA & "',"
            cmd &= "'" & dtKenmei.Rows(0)("NAMAE").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(0)("FURIGANA").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(0)("YUBIN").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(0)("JUSHO").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(0)("TEL").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(0)("KOUKIS").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("KOUKIE").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("YKIGEN").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("BIKOU").ToString.Replace("'", "''") & "',"
            cmd &= "'" & _TANTOCD & "',"
            cmd &= "'" & dtKenmei.Rows(0)("TSAKI").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("MDATE").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("KINGAKU").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("NEBIKI").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(0)("TKINGAKU").ToString & "')"

            dt = pubModule.QueryDTData(cmd, err)
        End If
        '表紙データのコピー
        PBAR.StatusMes = "表紙データのコピー中です・・・"
        PBAR.Refresh()
        ' Every HYOUSHIM row under the source key is copied with the target key. The select has no
        ' DELMARK condition, and AUTONO is not among the inserted columns.
        cmd = "SELECT HYOUSHIM WHERE KENMEIID='" & ioID & "' AND KENMEIEDA='" & EDA & "'"
        dtKenmei = pubModule.QueryDTData(cmd, err)
        For i As Integer = 0 To dtKenmei.Rows.Count - 1
            cmd = "INSERT"
            cmd &= " HYOUSHIM ("
            cmd &= "KENMEIID,KENMEIEDA,HYOUSHINO,MDATE,TSAKICD,TSAKI,TSAKITANTO,MTANTO,KINGAKU) VALUES ("
            cmd &= "'" & IID & "',"
            cmd &= "'" & ioEDA & "',"
            cmd &= "'" & dtKenmei.Rows(i)("HYOUSHINO").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(i)("MDATE").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(i)("TSAKICD").ToString & "',"
            cmd &= "'" & dtKenmei.Rows(i)("TSAKI").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(i)("TSAKITANTO").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(i)("MTANTO").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtKenmei.Rows(i)("KINGAKU").ToString & "')"

            dt = pubModule.QueryDTData(cmd, err)
        Next
        '見積り明細のコピー
        PBAR.StatusMes = "見積り明細データのコピー中です・・・"
        PBAR.Refresh()
        dtMain = pubModule.GetMainDT(IID, ioEDA)
        dtMain = pubModule.GetMainDT(ioID, EDA)
        ' Each detail row of the source record is inserted into the target's MITU_ table, with the
        ' columns listed in the same order as their values.
        For i As Integer = 0 To dtMain.Rows.Count - 1
            cmd = "INSERT"
            cmd &= " " & "MITU_" & IID & "-" & ioEDA & " ("
            cmd &= "KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWNO,BIKOU"
            cmd &= ",HOJOMODE,TMPNO,RITSU,VIEWTANKA,VIEWKINGAKU"

            cmd &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2"
            cmd &= ",RO,BU,HO,H1,H2,H3,ROWNO"
            cmd &= ",INDATE,UDATE"

            cmd &= ") VALUES ("
            cmd &= "'" & dtMain.Rows(i)("KID").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("ROOTNO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("BUNRUICD").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("ZID").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("NAMAE").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtMain.Rows(i)("KIKAKU").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtMain.Rows(i)("SURYO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("TANI").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtMain.Rows(i)("TANKA").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("KINGAKU").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("VIEWNO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("BIKOU").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtMain.Rows(i)("HOJOMODE").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("TMPNO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("RITSU").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("VIEWTANKA").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("VIEWKINGAKU").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("GENKA").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("GENKAR").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("URINE").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("URINER").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("SSURYO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("SURYOR").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("PLUSTANKA").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("SHAIN").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("DELMARK").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("YOBI1").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("YOBI2").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("RO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("BU").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("HO").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("H1").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("H2").ToString.Replace("'", "''") & "',"
            cmd &= "'" & dtMain.Rows(i)("H3").ToString & "',"
            cmd &= "'" & dtMain.Rows(i)("ROWNO").ToString & "',"
            ' INDATE receives the current time formatted by Now.ToString in the current culture,
            ' and UDATE receives an empty string.
            cmd &= "'" & Now.ToString & "',"
            cmd &= "'" & "'" & ")"

            dt = pubModule.QueryDTData(cmd, err)
        Next
        PBAR.Close()
        PTS.ShowMsg(MsgType.Info, "コピー終了です。", "件名コピー終了", "", "")
        ' After all three copy stages, the list is reloaded and re-sorted by AUTONO descending, as
        ' CallExec does.
        cmd = "SELECT KENMEIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
        _dtKenmei = pubModule.QueryDTData(cmd, err)
        dtrs = _dtKenmei.Select("", "AUTONO DESC")
        BindData(dtrs)
    End Sub

    ''' <summary>
    ''' Builds TreeView1 from the rows that BindKK returns. Rows with an empty OYAID become root
    ''' nodes, and other rows are added under TreeView1.Nodes at the index given by OYAID. That
    ''' index must point to a root node that has already been added; otherwise the exception is
    ''' caught and reported.
    ''' </summary>
    Private Sub BindKOUJIKoumoku(ByVal KENMEIID As String, ByVal EDA As String)
        Dim SelectCmd As String = ""
        Dim cmd As String = ""
        Dim CommaKINGAKU As String = " ＜見積り金額："
        Dim KOMMA As String = "＞"


        _ColName = New String(99) {}
        Dim n As Integer = 0
        _ColName(n) = "項目名称１,100"
        n += 1
        _ColName(n) = "項目名称２,100"
        n += 1
        _ColName(n) = "金　額:,90"
        n += 1
        _ColName(n) = "区分,50"
        n += 1
        _ColName(n) = "項目No,50"
        n += 1
        _ColName(n) = "親ID,50"
        n += 1
        _ColName(n) = "ｼｽﾃﾑID,60,AUTONO"
        ' Here n was not incremented after the last entry, so the upper bound n keeps all 7
        ' captions. This differs from the col(n - 1) pattern used elsewhere.
        ReDim Preserve _ColName(n)
        Dim dtKoji As New DataTable


        dtKoji = pubModule.BindKK(Nothing, KENMEIID, EDA, Nothing, Nothing, pubModule.HOJOMODE.URINE, CType(1, MARUMEKETA), CType(1, MARUMEKETA))

        Try
            Dim koumokuName As String
            Dim kingaku As String
            Me.TreeView1.Nodes.Clear()
            For i As Integer = 0 To dtKoji.Rows.Count - 1
                kingaku = ""
                koumokuName = ""
                Dim KKK As Integer
                ' CInt rounds fractional amounts, and a value outside the Integer range throws
                ' into the Catch. For example, a KINGAKU of 12345 and a HOJOKINGAKU of 500 give
                ' the node text "name ＜見積り金額：12,345(500)＞".
                If IsNumeric(dtKoji.Rows(i)("KINGAKU").ToString) Then
                    KKK = CInt(dtKoji.Rows(i)("KINGAKU").ToString)
                    kingaku = KKK.ToString("#,##0")
                End If
                If IsNumeric(dtKoji.Rows(i)("HOJOKINGAKU").ToString) Then
                    KKK = CInt(dtKoji.Rows(i)("HOJOKINGAKU").ToString)
                    koumokuName = KKK.ToString("#,##0")
                End If
                If dtKoji.Rows(i)("OYAID").ToString = "" Then
                    TreeView1.Nodes.Add(dtKoji.Rows(i)("NAMAE").ToString & CommaKINGAKU & kingaku & "(" & koumokuName & ")" & KOMMA)
                Else
                    TreeView1.Nodes(CInt(dtKoji.Rows(i)("OYAID").ToString)).Nodes.Add(dtKoji.Rows(i)("NAMAE").ToString & CommaKINGAKU & kingaku & "(" & koumokuName & ")" & KOMMA)
                End If
            Next
            TreeView1.ExpandAll()
        Catch ex As Exception
            PTS.ShowMsg(MsgType.Err, ex.ToString, "工事項目データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills dgHYOUSHI with the covers returned by GetMainData for the given record, sorted by
    ''' HYOUSHINO. Each row gets the staff name and the amount, discount and total formatted through
    ''' PTS.CKanmaI.
    ''' </summary>
    Private Sub BindHYOUSHI(ByVal KENMEIID As String, ByVal EDA As String, ByVal dtMain As DataTable)
        'データグリッドビューに見積り表紙情報をセットする
        Dim col(99) As pubModule.ColData
        Dim n As Integer = 0
        ' _ColName is reset to 100 empty slots here and is not filled again by this method.
        _ColName = New String(99) {}
        Dim i As Integer = 0
        col(n).setProperty("HYOUSHINO", "表紙No", 70, pubModule.ColData.TYPES.str, True, True, True)
        n = n + 1
        col(n).setProperty("MDATE", "見積り日", 90, pubModule.ColData.TYPES.str, True, True, True)
        n = n + 1
        col(n).setProperty("TSAKI", "提出先", 140, pubModule.ColData.TYPES.str, True, True, True)
        n = n + 1
        col(n).setProperty("TANTO", "見積り担当者", 100, pubModule.ColData.TYPES.str, True, True, False)
        n = n + 1
        col(n).setProperty("KINGAKU", "金額", 90, pubModule.ColData.TYPES.strRight, False, True, False)
        n = n + 1
        col(n).setProperty("NEBIKI", "値引き", 90, pubModule.ColData.TYPES.strRight, False, True, False)
        n = n + 1
        col(n).setProperty("TOTAL", "合計", 90, pubModule.ColData.TYPES.strRight, False, True, False)
        n = n + 1


        col(n).setProperty("AUTONO", "ｼｽﾃﾑID", 60, pubModule.ColData.TYPES.str, True, False, False)
        n = n + 1
        ReDim Preserve col(n - 1)

        Try
            Dim dt As New DataTable
            Dim clms() As String = New String(col.Length - 1) {}
            Dim names() As String = New String(col.Length - 1) {}
            For i = 0 To col.Length - 1
                dt.Columns.Add(col(i).COLNAME)
                clms(i) = col(i).GetColText
                names(i) = col(i).COLNAME
            Next

            Dim proName As String = ""
            Dim koumoku As String = ""
            _dtHyoshi = pubModule.GetMainData(AddMode.HYOUSHI, KENMEIID, EDA, dtMain)
            Dim drHyoshi() As DataRow = _dtHyoshi.Select("", "HYOUSHINO")
            For iR = 0 To drHyoshi.Length - 1

                Dim bmrow As DataRow
                bmrow = dt.NewRow
                bmrow("HYOUSHINO") = drHyoshi(iR)("HYOUSHINO").ToString
                bmrow("TSAKI") = drHyoshi(iR)("TSAKI").ToString
                bmrow("TANTO") = getShainName(drHyoshi(iR)("MTANTO").ToString)
                bmrow("MDATE") = drHyoshi(iR)("MDATE").ToString
                bmrow("KINGAKU") = PTS.CKanmaI(drHyoshi(iR)("KINGAKU").ToString)
                bmrow("NEBIKI") = PTS.CKanmaI(drHyoshi(iR)("NEBIKI").ToString)
                ' TOTAL is the amount minus the discount when both are numeric. For example, 10000
                ' and 1500 give 8500 before formatting. If only the amount is numeric, TOTAL is
                ' the amount itself; if the amount is not numeric, TOTAL is "0".
                If IsNumeric(bmrow("KINGAKU")) Then
                    If IsNumeric(bmrow("NEBIKI")) Then
                        bmrow("TOTAL") = PTS.CKanmaI((CDec(bmrow("KINGAKU").ToString) - CDec(bmrow("NEBIKI"))))
                    Else
                        bmrow("TOTAL") = PTS.CKanmaI((bmrow("KINGAKU").ToString))
                    End If
                Else
                    bmrow("TOTAL") = "0"
                End If
                bmrow("AUTONO") = drHyoshi(iR)("AUTONO").ToString
                dt.Rows.Add(bmrow)
            Next

            PTS.GridBind(dt, dgHYOUSHI, clms, False, True, names, False, False, True)
        Catch ex As Exception
            PTS.ShowMsg(MsgType.Err, ex.ToString, "表紙データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)

        End Try
    End Sub

    Private Sub btnF_KENMEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF_KENMEI.Click

        BindKenmei()

    End Sub

    ''' <summary>
    ''' Filters the cached _dtKenmei in memory by destination, staff and the start of the furigana.
    ''' The cover checks use all active HYOUSHIM rows, loaded once per call. Matching rows are
    ''' copied into a clone of the cache and shown newest first.
    ''' </summary>
    Private Sub BindKenmei()

        Dim i As Integer
        Dim TANTO As String = "-"
        Dim Tsaki As String = "-"
        Dim FURIGANA As String = ""
        Dim dt As DataTable
        Dim drKenmei() As DataRow
        Dim IID As String
        Dim EDA As String
        Dim kanjiName As String
        Dim flg As Boolean
        '表紙担当者条件があるか

        If cmbF_TANTO.SelectedIndex >= 0 Then
            ' The "-" code from the placeholder entry, or no selection at all, leaves TANTO as
            ' "-", which turns the staff check off.
            TANTO = cmbF_TANTO.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        If cmbTSAKI.SelectedIndex >= 0 Then
            Tsaki = cmbTSAKI.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        '振り仮名で絞り込み
        FURIGANA = txtF_KENMEI.Text

        dt = New DataTable
        ' Clone copies only the schema. ImportRow below adds the matching rows to it.
        dt = _dtKenmei.Clone
        '表紙は全件名の有効なものから絞り込む
        Dim err As String = ""
        Dim dtHyoshi As DataTable = pubModule.QueryDTData("SELECT HYOUSHIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')", err)

        For i = 0 To _dtKenmei.Rows.Count - 1

            IID = _dtKenmei.Rows(i)("IID").ToString
            EDA = _dtKenmei.Rows(i)("EDA").ToString
            kanjiName = _dtKenmei.Rows(i)("NAMAE").ToString

            flg = True
            If dtHyoshi.Rows.Count > 0 AndAlso Not Tsaki = "-" Then
                ' A record passes this check when at least one of its covers has a TSAKICD equal
                ' to the selected code.
                drKenmei = dtHyoshi.Select("KENMEIID='" & IID & "' AND KENMEIEDA='" & EDA & "' AND TSAKICD='" & Tsaki & "'")
                If drKenmei.Length > 0 Then
                    flg = True
                Else
                    flg = False
                End If
            End If
            If dtHyoshi.Rows.Count > 0 AndAlso Not TANTO = "-" Then
                ' MTANTO is matched as the code followed by a colon. For example, a code of 12
                ' matches "12:..." but not "123:...".
                drKenmei = dtHyoshi.Select("KENMEIID='" & IID & "' AND KENMEIEDA='" & EDA & "' AND MTANTO LIKE '" & TANTO & ":*'")
                If drKenmei.Length > 0 Then
                    flg = True
                Else
                    flg = False
                End If
            End If

            If _dtKenmei.Rows.Count > 0 AndAlso Not FURIGANA = "" Then
                ' The furigana filter is a prefix match. String.StartsWith with a single string
                ' argument compares using the current culture.
                If _dtKenmei.Rows(i)("FURIGANA").ToString.StartsWith(FURIGANA) Then
                    flg = True
                Else
                    flg = False
                End If
            End If
            If flg Then
                dt.ImportRow(_dtKenmei.Rows(i))
            End If
        Next
        BindData(dt.Select("", "AUTONO DESC"))

    End Sub

    Private Sub txtNAME_KanaCommitted(ByVal e As aldeDex.KanaEventArgs) Handles txtNAME.KanaCommitted

        ' txtFURIGANA builds up across commits and starts empty again only here, in clsCtrl, or
        ' when the SEL button loads a record.
        If e.Cancel Then
            ' Discard the entire kana string composed thus far since we were supposed to
            ' cancel the composition according to the kana building rules.
            txtFURIGANA.Text = String.Empty
        Else
            ' The current string of kana is valid.
            txtFURIGANA.Text = txtFURIGANA.Text & e.Kana
        End If

    End Sub

    Private Sub txtNAME_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub
    Private Sub cmbJUCHU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbJUCHU.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If

    End Sub


    ''' <summary>
    ''' The new destination form opens under the parent form. cmbJUCHU and cmbTSAKI are not
    ''' refilled, so new entries appear only after this form is reopened.
    ''' </summary>
    Private Sub btnJUCHUADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJUCHUADD.Click
        Dim p As Form = New FrmTsakiM()
        pubModule.ShowNewForm(Me.ParentForm, p)

    End Sub

    Private Sub btnJUCHU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJUCHU.Click
        ' Selecting index 0 raises the SelectedIndexChanged handler before the displayed text is
        ' blanked.
        If Me.cmbJUCHU.Items.Count > 0 Then Me.cmbJUCHU.SelectedIndex = 0
        Me.cmbJUCHU.Text = ""

    End Sub

    Private Sub btnTANTOADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTANTOADD.Click
        Dim p As Form = New frmShain()
        pubModule.ShowNewForm(Me.ParentForm, p)

    End Sub

    Private Sub btnTANTO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTANTO.Click
        If Me.cmbTANTO.Items.Count > 0 Then Me.cmbTANTO.SelectedIndex = 0
        Me.cmbTANTO.Text = ""

    End Sub

    Private Sub btnFFURI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFFURI.Click
        Me.txtF_KENMEI.Text = ""

    End Sub

    Private Sub btnFTANTO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTANTO.Click
        If Me.cmbF_TANTO.Items.Count > 0 Then Me.cmbF_TANTO.SelectedIndex = 0
        Me.cmbF_TANTO.Text = ""
    End Sub

    Private Sub btnFTSaKI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTSaKI.Click
        If Me.cmbTSAKI.Items.Count > 0 Then Me.cmbTSAKI.SelectedIndex = 0
        Me.cmbTSAKI.Text = ""

    End Sub

    ''' <summary>
    ''' Copies the name part of the selected "code:name" item into TextBox1, which CallExec saves as
    ''' TSAKI. Every item added in InitOriginal contains a colon, so GetValue(1) always has a second
    ''' part to read.
    ''' </summary>
    Private Sub cmbJUCHU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJUCHU.SelectedIndexChanged
        If cmbJUCHU.SelectedIndex >= 0 Then
            Me.TextBox1.Text = cmbJUCHU.SelectedItem.ToString.Split(":").GetValue(1)
        End If

    End Sub

End Class
